<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the sample's Form1 as a user does: settings chosen in its own controls, 設定を反映
''' clicked, keys raised on InputEx1.txtInp as the keyboard raises them (KeyDown, then KeyPress)
''' and focus moved off the control to validate.
''' </summary>
Public Class SampleForm
    Implements IDisposable

    Private Shared ReadOnly WndProcMethod As MethodInfo = _
        GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)

    Public ReadOnly Form As New InputEx_Sample.Form1

    Public Sub New()
        Form.Show()
        Application.DoEvents()
    End Sub

    Public ReadOnly Property Box() As TextBox
        Get
            Return Form.InputEx1.txtInp
        End Get
    End Property

    ''' <summary>
    ''' Chooses 入力モード, 入力桁数 and 初期値, then clicks 設定を反映.
    ''' </summary>
    Public Sub Apply(ByVal strMode As String, Optional ByVal strLength As String = "-5.2", _
                     Optional ByVal strValue As String = "")
        Form.cboInputMode.SelectedItem = strMode
        Form.txtLength.Text = strLength
        Form.txtValue.Text = strValue
        Form.cmdSet.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Types each character: a key down, then the character it gives.
    ''' </summary>
    Public Sub Type(ByVal strKeys As String)
        For Each chrKey As Char In strKeys
            Send(&H100, AscW(Char.ToUpper(chrKey)))
            Send(&H102, AscW(chrKey))
        Next
    End Sub

    ''' <summary>
    ''' A key that gives no character, such as Delete or an arrow.
    ''' </summary>
    Public Sub Press(ByVal key As Keys)
        Send(&H100, key)
    End Sub

    Private Sub Send(ByVal intMessage As Integer, ByVal intParam As Integer)
        WndProcMethod.Invoke(Box, New Object() {Message.Create(Box.Handle, intMessage, New IntPtr(intParam), IntPtr.Zero)})
    End Sub

    ''' <summary>
    ''' Moves focus to ステータス取得 and tells whether the control let it go.
    ''' </summary>
    Public Function Leave() As Boolean
        Form.cmdGet.Focus()
        Application.DoEvents()
        Return Not Form.InputEx1.ContainsFocus
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub
End Class
