' Stand-in for GroupboxColorProject.GroupBoxColor, a control from a separate library that cannot
' be had here. It is a GroupBox that draws its frame in BorderLineColor, with only the members
' that Form1.Designer.vb uses.
Namespace Global.GroupboxColorProject
    Public Class GroupBoxColor
        Inherits GroupBox

        Private _BorderLineColor As Color = SystemColors.ControlDark

        Public Property BorderLineColor() As Color
            Set(ByVal value As Color)
                _BorderLineColor = value
                Invalidate()
            End Set
            Get
                Return _BorderLineColor
            End Get
        End Property

        ''' <summary>
        ''' Draws the frame through the middle of the caption line, then the caption over it.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim szText As Size = TextRenderer.MeasureText(Text, Font)
            Dim intTop As Integer = szText.Height \ 2
            e.Graphics.Clear(BackColor)
            Using penFrame As New Pen(_BorderLineColor)
                e.Graphics.DrawRectangle(penFrame, 0, intTop, Width - 1, Height - intTop - 1)
            End Using
            If Text.Length Then
                Dim rctText As New Rectangle(8, 0, szText.Width, szText.Height)
                Using brsBack As New SolidBrush(BackColor)
                    e.Graphics.FillRectangle(brsBack, rctText)
                End Using
                TextRenderer.DrawText(e.Graphics, Text, Font, rctText, _
                                      IIf(Enabled, ForeColor, SystemColors.GrayText))
            End If
        End Sub
    End Class
End Namespace
