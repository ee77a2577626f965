<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InputEx
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.inpExLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.InpExButton = New System.Windows.Forms.Button()
        Me.txtInp = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmdCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.inpExLayout.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'inpExLayout
        '
        Me.inpExLayout.BackColor = System.Drawing.SystemColors.Control
        Me.inpExLayout.ColumnCount = 2
        Me.inpExLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 117.0!))
        Me.inpExLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.inpExLayout.Controls.Add(Me.InpExButton, 1, 0)
        Me.inpExLayout.Controls.Add(Me.txtInp, 0, 0)
        Me.inpExLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inpExLayout.Location = New System.Drawing.Point(0, 0)
        Me.inpExLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.inpExLayout.Name = "inpExLayout"
        Me.inpExLayout.RowCount = 1
        Me.inpExLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.inpExLayout.Size = New System.Drawing.Size(158, 27)
        Me.inpExLayout.TabIndex = 1
        '
        'InpExButton
        '
        Me.InpExButton.BackColor = System.Drawing.Color.Fuchsia
        Me.InpExButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InpExButton.Location = New System.Drawing.Point(117, 0)
        Me.InpExButton.Margin = New System.Windows.Forms.Padding(0)
        Me.InpExButton.Name = "InpExButton"
        Me.InpExButton.Size = New System.Drawing.Size(41, 27)
        Me.InpExButton.TabIndex = 1
        Me.InpExButton.TabStop = False
        Me.InpExButton.Text = "..."
        Me.InpExButton.UseVisualStyleBackColor = False
        '
        'txtInp
        '
        Me.txtInp.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtInp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInp.Location = New System.Drawing.Point(0, 0)
        Me.txtInp.Margin = New System.Windows.Forms.Padding(0)
        Me.txtInp.Multiline = True
        Me.txtInp.Name = "txtInp"
        Me.txtInp.Size = New System.Drawing.Size(117, 27)
        Me.txtInp.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdCopy, Me.cmdPaste, Me.cmdCut})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(125, 70)
        '
        'cmdCopy
        '
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(124, 22)
        Me.cmdCopy.Text = "コピー"
        '
        'cmdPaste
        '
        Me.cmdPaste.Name = "cmdPaste"
        Me.cmdPaste.Size = New System.Drawing.Size(124, 22)
        Me.cmdPaste.Text = "貼り付け"
        '
        'cmdCut
        '
        Me.cmdCut.Name = "cmdCut"
        Me.cmdCut.Size = New System.Drawing.Size(124, 22)
        Me.cmdCut.Text = "切り取り"
        '
        'InputEx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.inpExLayout)
        Me.Name = "InputEx"
        Me.Size = New System.Drawing.Size(158, 27)
        Me.inpExLayout.ResumeLayout(False)
        Me.inpExLayout.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents inpExLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents InpExButton As System.Windows.Forms.Button
    Public WithEvents txtInp As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmdCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdCut As System.Windows.Forms.ToolStripMenuItem
End Class
