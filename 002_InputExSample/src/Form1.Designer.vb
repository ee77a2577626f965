<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.grpSet = New GroupboxColorProject.GroupBoxColor()
        Me.grpSetString = New GroupboxColorProject.GroupBoxColor()
        Me.cboScrollBars = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboIME = New System.Windows.Forms.ComboBox()
        Me.cboSelectText = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtInvalidCharacter = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboCharacterCasing = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.grpSetNumeric = New GroupboxColorProject.GroupBoxColor()
        Me.grpCalculate = New GroupboxColorProject.GroupBoxColor()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboRound = New System.Windows.Forms.ComboBox()
        Me.txtBaseValue = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtMaximum = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtMinimum = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboRangeCheck = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboMinusNumberColor = New System.Windows.Forms.ComboBox()
        Me.grpSetButton = New GroupboxColorProject.GroupBoxColor()
        Me.txtButtonName = New System.Windows.Forms.TextBox()
        Me.txtButtonSize = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboBottonColor = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.grpSetCommon = New GroupboxColorProject.GroupBoxColor()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtLength = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboInputMode = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkList = New System.Windows.Forms.CheckBox()
        Me.cmdGet = New System.Windows.Forms.Button()
        Me.cmdSet = New System.Windows.Forms.Button()
        Me.grpStatus = New GroupboxColorProject.GroupBoxColor()
        Me.lblButtonClick = New System.Windows.Forms.Label()
        Me.lblExTextCganged = New System.Windows.Forms.Label()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.lblTextChang = New System.Windows.Forms.Label()
        Me.InputEx1 = New InputEx.InputEx()
        Me.grpSet.SuspendLayout()
        Me.grpSetString.SuspendLayout()
        Me.grpSetNumeric.SuspendLayout()
        Me.grpCalculate.SuspendLayout()
        Me.grpSetButton.SuspendLayout()
        Me.grpSetCommon.SuspendLayout()
        Me.grpStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSet
        '
        Me.grpSet.BorderLineColor = System.Drawing.Color.Lime
        Me.grpSet.Controls.Add(Me.grpSetString)
        Me.grpSet.Controls.Add(Me.grpSetNumeric)
        Me.grpSet.Controls.Add(Me.grpSetButton)
        Me.grpSet.Controls.Add(Me.grpSetCommon)
        Me.grpSet.Location = New System.Drawing.Point(4, 12)
        Me.grpSet.Name = "grpSet"
        Me.grpSet.Size = New System.Drawing.Size(586, 402)
        Me.grpSet.TabIndex = 0
        Me.grpSet.TabStop = False
        Me.grpSet.Text = "設定関係"
        '
        'grpSetString
        '
        Me.grpSetString.BorderLineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grpSetString.Controls.Add(Me.cboScrollBars)
        Me.grpSetString.Controls.Add(Me.Label12)
        Me.grpSetString.Controls.Add(Me.Label11)
        Me.grpSetString.Controls.Add(Me.cboIME)
        Me.grpSetString.Controls.Add(Me.cboSelectText)
        Me.grpSetString.Controls.Add(Me.Label9)
        Me.grpSetString.Controls.Add(Me.txtInvalidCharacter)
        Me.grpSetString.Controls.Add(Me.Label7)
        Me.grpSetString.Controls.Add(Me.cboCharacterCasing)
        Me.grpSetString.Controls.Add(Me.Label6)
        Me.grpSetString.Location = New System.Drawing.Point(303, 152)
        Me.grpSetString.Name = "grpSetString"
        Me.grpSetString.Size = New System.Drawing.Size(269, 162)
        Me.grpSetString.TabIndex = 3
        Me.grpSetString.TabStop = False
        Me.grpSetString.Text = "文字項目"
        '
        'cboScrollBars
        '
        Me.cboScrollBars.FormattingEnabled = True
        Me.cboScrollBars.Location = New System.Drawing.Point(184, 130)
        Me.cboScrollBars.Name = "cboScrollBars"
        Me.cboScrollBars.Size = New System.Drawing.Size(76, 23)
        Me.cboScrollBars.TabIndex = 27
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Blue
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(12, 130)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(172, 23)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "複数行入力スクロールバー"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Blue
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(12, 102)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(83, 23)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "imeモード"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboIME
        '
        Me.cboIME.FormattingEnabled = True
        Me.cboIME.Location = New System.Drawing.Point(95, 102)
        Me.cboIME.Name = "cboIME"
        Me.cboIME.Size = New System.Drawing.Size(165, 23)
        Me.cboIME.TabIndex = 25
        '
        'cboSelectText
        '
        Me.cboSelectText.FormattingEnabled = True
        Me.cboSelectText.Location = New System.Drawing.Point(139, 74)
        Me.cboSelectText.Name = "cboSelectText"
        Me.cboSelectText.Size = New System.Drawing.Size(121, 23)
        Me.cboSelectText.TabIndex = 20
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Blue
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(12, 74)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(127, 23)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "開始時の文字選択"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtInvalidCharacter
        '
        Me.txtInvalidCharacter.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtInvalidCharacter.Location = New System.Drawing.Point(95, 18)
        Me.txtInvalidCharacter.Name = "txtInvalidCharacter"
        Me.txtInvalidCharacter.Size = New System.Drawing.Size(165, 22)
        Me.txtInvalidCharacter.TabIndex = 13
        Me.txtInvalidCharacter.Text = "txtInvalidCharacter"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Blue
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(12, 46)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(83, 23)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "文字変換"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboCharacterCasing
        '
        Me.cboCharacterCasing.FormattingEnabled = True
        Me.cboCharacterCasing.Location = New System.Drawing.Point(95, 46)
        Me.cboCharacterCasing.Name = "cboCharacterCasing"
        Me.cboCharacterCasing.Size = New System.Drawing.Size(165, 23)
        Me.cboCharacterCasing.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Blue
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(12, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 23)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "禁止文字"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpSetNumeric
        '
        Me.grpSetNumeric.BorderLineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grpSetNumeric.Controls.Add(Me.grpCalculate)
        Me.grpSetNumeric.Controls.Add(Me.txtMaximum)
        Me.grpSetNumeric.Controls.Add(Me.Label15)
        Me.grpSetNumeric.Controls.Add(Me.txtMinimum)
        Me.grpSetNumeric.Controls.Add(Me.Label14)
        Me.grpSetNumeric.Controls.Add(Me.Label13)
        Me.grpSetNumeric.Controls.Add(Me.cboRangeCheck)
        Me.grpSetNumeric.Controls.Add(Me.Label8)
        Me.grpSetNumeric.Controls.Add(Me.cboMinusNumberColor)
        Me.grpSetNumeric.Location = New System.Drawing.Point(8, 152)
        Me.grpSetNumeric.Name = "grpSetNumeric"
        Me.grpSetNumeric.Size = New System.Drawing.Size(280, 232)
        Me.grpSetNumeric.TabIndex = 3
        Me.grpSetNumeric.TabStop = False
        Me.grpSetNumeric.Text = "数値項目"
        '
        'grpCalculate
        '
        Me.grpCalculate.BorderLineColor = System.Drawing.Color.Red
        Me.grpCalculate.Controls.Add(Me.Label17)
        Me.grpCalculate.Controls.Add(Me.cboRound)
        Me.grpCalculate.Controls.Add(Me.txtBaseValue)
        Me.grpCalculate.Controls.Add(Me.Label16)
        Me.grpCalculate.Location = New System.Drawing.Point(13, 135)
        Me.grpCalculate.Name = "grpCalculate"
        Me.grpCalculate.Size = New System.Drawing.Size(256, 84)
        Me.grpCalculate.TabIndex = 27
        Me.grpCalculate.TabStop = False
        Me.grpCalculate.Text = "計算式"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Blue
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(6, 45)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(83, 23)
        Me.Label17.TabIndex = 30
        Me.Label17.Text = "端数処理"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboRound
        '
        Me.cboRound.FormattingEnabled = True
        Me.cboRound.Location = New System.Drawing.Point(89, 45)
        Me.cboRound.Name = "cboRound"
        Me.cboRound.Size = New System.Drawing.Size(158, 23)
        Me.cboRound.TabIndex = 29
        '
        'txtBaseValue
        '
        Me.txtBaseValue.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBaseValue.Location = New System.Drawing.Point(89, 18)
        Me.txtBaseValue.Name = "txtBaseValue"
        Me.txtBaseValue.Size = New System.Drawing.Size(158, 22)
        Me.txtBaseValue.TabIndex = 27
        Me.txtBaseValue.Text = "txtBaseValue"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Blue
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(6, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(83, 23)
        Me.Label16.TabIndex = 28
        Me.Label16.Text = "@の値"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMaximum
        '
        Me.txtMaximum.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMaximum.Location = New System.Drawing.Point(95, 101)
        Me.txtMaximum.Name = "txtMaximum"
        Me.txtMaximum.Size = New System.Drawing.Size(165, 22)
        Me.txtMaximum.TabIndex = 25
        Me.txtMaximum.Text = "txtMaximum"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Blue
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(12, 101)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(83, 23)
        Me.Label15.TabIndex = 26
        Me.Label15.Text = "最大値"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMinimum
        '
        Me.txtMinimum.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMinimum.Location = New System.Drawing.Point(95, 74)
        Me.txtMinimum.Name = "txtMinimum"
        Me.txtMinimum.Size = New System.Drawing.Size(165, 22)
        Me.txtMinimum.TabIndex = 23
        Me.txtMinimum.Text = "txtMinimum"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Blue
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(12, 74)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(83, 23)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "最小値"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Blue
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(12, 46)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(83, 23)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "範囲確認"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboRangeCheck
        '
        Me.cboRangeCheck.FormattingEnabled = True
        Me.cboRangeCheck.Location = New System.Drawing.Point(95, 46)
        Me.cboRangeCheck.Name = "cboRangeCheck"
        Me.cboRangeCheck.Size = New System.Drawing.Size(165, 23)
        Me.cboRangeCheck.TabIndex = 21
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Blue
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(12, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 23)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "負の色"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboMinusNumberColor
        '
        Me.cboMinusNumberColor.FormattingEnabled = True
        Me.cboMinusNumberColor.Location = New System.Drawing.Point(95, 18)
        Me.cboMinusNumberColor.Name = "cboMinusNumberColor"
        Me.cboMinusNumberColor.Size = New System.Drawing.Size(165, 23)
        Me.cboMinusNumberColor.TabIndex = 19
        '
        'grpSetButton
        '
        Me.grpSetButton.BorderLineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grpSetButton.Controls.Add(Me.txtButtonName)
        Me.grpSetButton.Controls.Add(Me.txtButtonSize)
        Me.grpSetButton.Controls.Add(Me.Label3)
        Me.grpSetButton.Controls.Add(Me.Label4)
        Me.grpSetButton.Controls.Add(Me.cboBottonColor)
        Me.grpSetButton.Controls.Add(Me.Label5)
        Me.grpSetButton.Location = New System.Drawing.Point(303, 24)
        Me.grpSetButton.Name = "grpSetButton"
        Me.grpSetButton.Size = New System.Drawing.Size(269, 112)
        Me.grpSetButton.TabIndex = 2
        Me.grpSetButton.TabStop = False
        Me.grpSetButton.Text = "ボタン項目"
        '
        'txtButtonName
        '
        Me.txtButtonName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtButtonName.Location = New System.Drawing.Point(95, 74)
        Me.txtButtonName.Name = "txtButtonName"
        Me.txtButtonName.Size = New System.Drawing.Size(165, 22)
        Me.txtButtonName.TabIndex = 11
        Me.txtButtonName.Text = "txtButtonName"
        '
        'txtButtonSize
        '
        Me.txtButtonSize.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtButtonSize.Location = New System.Drawing.Point(95, 18)
        Me.txtButtonSize.Name = "txtButtonSize"
        Me.txtButtonSize.Size = New System.Drawing.Size(165, 22)
        Me.txtButtonSize.TabIndex = 9
        Me.txtButtonSize.Text = "txtButtonSize"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Blue
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(12, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 23)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "サイズ"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Blue
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(12, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 23)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "色"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboBottonColor
        '
        Me.cboBottonColor.FormattingEnabled = True
        Me.cboBottonColor.Location = New System.Drawing.Point(95, 46)
        Me.cboBottonColor.Name = "cboBottonColor"
        Me.cboBottonColor.Size = New System.Drawing.Size(165, 23)
        Me.cboBottonColor.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Blue
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(12, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 23)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "名前"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpSetCommon
        '
        Me.grpSetCommon.BorderLineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grpSetCommon.Controls.Add(Me.txtValue)
        Me.grpSetCommon.Controls.Add(Me.Label10)
        Me.grpSetCommon.Controls.Add(Me.txtLength)
        Me.grpSetCommon.Controls.Add(Me.Label2)
        Me.grpSetCommon.Controls.Add(Me.cboInputMode)
        Me.grpSetCommon.Controls.Add(Me.Label1)
        Me.grpSetCommon.Location = New System.Drawing.Point(8, 24)
        Me.grpSetCommon.Name = "grpSetCommon"
        Me.grpSetCommon.Size = New System.Drawing.Size(280, 112)
        Me.grpSetCommon.TabIndex = 1
        Me.grpSetCommon.TabStop = False
        Me.grpSetCommon.Text = "共通項目"
        '
        'txtValue
        '
        Me.txtValue.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtValue.Location = New System.Drawing.Point(95, 74)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(165, 22)
        Me.txtValue.TabIndex = 21
        Me.txtValue.Text = "txtValue"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Blue
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(12, 74)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(83, 23)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "初期値"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtLength
        '
        Me.txtLength.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtLength.Location = New System.Drawing.Point(95, 46)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(165, 22)
        Me.txtLength.TabIndex = 5
        Me.txtLength.Text = "txtLength"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Blue
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(12, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 23)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "入力桁数"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboInputMode
        '
        Me.cboInputMode.FormattingEnabled = True
        Me.cboInputMode.Location = New System.Drawing.Point(95, 18)
        Me.cboInputMode.Name = "cboInputMode"
        Me.cboInputMode.Size = New System.Drawing.Size(165, 23)
        Me.cboInputMode.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Blue
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 23)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "入力モード"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkList
        '
        Me.chkList.AutoSize = True
        Me.chkList.Location = New System.Drawing.Point(786, 22)
        Me.chkList.Name = "chkList"
        Me.chkList.Size = New System.Drawing.Size(180, 19)
        Me.chkList.TabIndex = 2
        Me.chkList.Text = "ボタンクリックで一覧を表示"
        Me.chkList.UseVisualStyleBackColor = True
        '
        'cmdGet
        '
        Me.cmdGet.Location = New System.Drawing.Point(615, 142)
        Me.cmdGet.Name = "cmdGet"
        Me.cmdGet.Size = New System.Drawing.Size(130, 32)
        Me.cmdGet.TabIndex = 4
        Me.cmdGet.Text = "ｽﾃｰﾀｽ取得"
        Me.cmdGet.UseVisualStyleBackColor = True
        '
        'cmdSet
        '
        Me.cmdSet.Location = New System.Drawing.Point(615, 12)
        Me.cmdSet.Name = "cmdSet"
        Me.cmdSet.Size = New System.Drawing.Size(130, 36)
        Me.cmdSet.TabIndex = 1
        Me.cmdSet.Text = "設定を反映"
        Me.cmdSet.UseVisualStyleBackColor = True
        '
        'grpStatus
        '
        Me.grpStatus.BorderLineColor = System.Drawing.Color.Fuchsia
        Me.grpStatus.Controls.Add(Me.lblButtonClick)
        Me.grpStatus.Controls.Add(Me.lblExTextCganged)
        Me.grpStatus.Controls.Add(Me.lblValue)
        Me.grpStatus.Controls.Add(Me.lblTextChang)
        Me.grpStatus.Location = New System.Drawing.Point(615, 180)
        Me.grpStatus.Name = "grpStatus"
        Me.grpStatus.Size = New System.Drawing.Size(351, 146)
        Me.grpStatus.TabIndex = 5
        Me.grpStatus.TabStop = False
        Me.grpStatus.Text = "結果"
        '
        'lblButtonClick
        '
        Me.lblButtonClick.BackColor = System.Drawing.Color.White
        Me.lblButtonClick.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblButtonClick.Location = New System.Drawing.Point(6, 114)
        Me.lblButtonClick.Name = "lblButtonClick"
        Me.lblButtonClick.Size = New System.Drawing.Size(335, 19)
        Me.lblButtonClick.TabIndex = 6
        Me.lblButtonClick.Text = "lblButtonClick"
        '
        'lblExTextCganged
        '
        Me.lblExTextCganged.BackColor = System.Drawing.Color.White
        Me.lblExTextCganged.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExTextCganged.Location = New System.Drawing.Point(6, 81)
        Me.lblExTextCganged.Name = "lblExTextCganged"
        Me.lblExTextCganged.Size = New System.Drawing.Size(335, 21)
        Me.lblExTextCganged.TabIndex = 5
        Me.lblExTextCganged.Text = "lblExTextCganged"
        '
        'lblValue
        '
        Me.lblValue.BackColor = System.Drawing.Color.White
        Me.lblValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblValue.Location = New System.Drawing.Point(6, 17)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(335, 19)
        Me.lblValue.TabIndex = 4
        Me.lblValue.Text = "lblValue"
        '
        'lblTextChang
        '
        Me.lblTextChang.BackColor = System.Drawing.Color.White
        Me.lblTextChang.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTextChang.Location = New System.Drawing.Point(6, 51)
        Me.lblTextChang.Name = "lblTextChang"
        Me.lblTextChang.Size = New System.Drawing.Size(335, 21)
        Me.lblTextChang.TabIndex = 3
        Me.lblTextChang.Text = "lblTextChang"
        '
        'InputEx1
        '
        Me.InputEx1.inpExBaseValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.InputEx1.inpExButtonColor = System.Drawing.Color.Fuchsia
        Me.InputEx1.inpExButtonName = "..."
        Me.InputEx1.inpExButtonSize = CType(20, Short)
        Me.InputEx1.inpExCharacterCasing = InputEx.InputEx.eCharacterCast.inpExNomal
        Me.InputEx1.inpExImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.InputEx1.inpExInvalidCharacter = New Char(-1) {}
        Me.InputEx1.inpExLength = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.InputEx1.inpExMaximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.InputEx1.inpExMinimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.InputEx1.inpExMinusNumberColor = System.Drawing.Color.Empty
        Me.InputEx1.inpExMode = InputEx.InputEx.eInputMode.inpExNumber
        Me.InputEx1.inpExReadOnly = False
        Me.InputEx1.inpExRengeCheck = False
        Me.InputEx1.inpExRound = InputEx.InputEx.eRound.inpExRound
        Me.InputEx1.inpExScrollBars = InputEx.InputEx.eScrollBars.inpExNone
        Me.InputEx1.inpExSelectText = InputEx.InputEx.eSign.inpExYes
        Me.InputEx1.inpExTextChange = False
        Me.InputEx1.inpExValue = ""
        Me.InputEx1.Location = New System.Drawing.Point(664, 65)
        Me.InputEx1.Margin = New System.Windows.Forms.Padding(5)
        Me.InputEx1.Name = "InputEx1"
        Me.InputEx1.Size = New System.Drawing.Size(283, 27)
        Me.InputEx1.TabIndex = 3
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1003, 424)
        Me.Controls.Add(Me.grpStatus)
        Me.Controls.Add(Me.InputEx1)
        Me.Controls.Add(Me.chkList)
        Me.Controls.Add(Me.cmdGet)
        Me.Controls.Add(Me.cmdSet)
        Me.Controls.Add(Me.grpSet)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "InputExコントロール"
        Me.grpSet.ResumeLayout(False)
        Me.grpSetString.ResumeLayout(False)
        Me.grpSetString.PerformLayout()
        Me.grpSetNumeric.ResumeLayout(False)
        Me.grpSetNumeric.PerformLayout()
        Me.grpCalculate.ResumeLayout(False)
        Me.grpCalculate.PerformLayout()
        Me.grpSetButton.ResumeLayout(False)
        Me.grpSetButton.PerformLayout()
        Me.grpSetCommon.ResumeLayout(False)
        Me.grpSetCommon.PerformLayout()
        Me.grpStatus.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpSet As GroupboxColorProject.GroupBoxColor
    Friend WithEvents grpSetCommon As GroupboxColorProject.GroupBoxColor
    Friend WithEvents grpSetNumeric As GroupboxColorProject.GroupBoxColor
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboMinusNumberColor As System.Windows.Forms.ComboBox
    Friend WithEvents grpSetButton As GroupboxColorProject.GroupBoxColor
    Friend WithEvents txtButtonName As System.Windows.Forms.TextBox
    Friend WithEvents txtButtonSize As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboBottonColor As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtLength As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboInputMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpSetString As GroupboxColorProject.GroupBoxColor
    Friend WithEvents cboScrollBars As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboIME As System.Windows.Forms.ComboBox
    Friend WithEvents cboSelectText As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtInvalidCharacter As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboCharacterCasing As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents InputEx1 As InputEx.InputEx
    Friend WithEvents chkList As System.Windows.Forms.CheckBox
    Friend WithEvents cmdGet As System.Windows.Forms.Button
    Friend WithEvents cmdSet As System.Windows.Forms.Button
    Friend WithEvents grpStatus As GroupboxColorProject.GroupBoxColor
    Friend WithEvents lblExTextCganged As System.Windows.Forms.Label
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents lblTextChang As System.Windows.Forms.Label
    Friend WithEvents lblButtonClick As System.Windows.Forms.Label
    Friend WithEvents txtMaximum As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtMinimum As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboRangeCheck As System.Windows.Forms.ComboBox
    Friend WithEvents grpCalculate As GroupboxColorProject.GroupBoxColor
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboRound As System.Windows.Forms.ComboBox
    Friend WithEvents txtBaseValue As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label

End Class
