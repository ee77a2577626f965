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

    <Runtime.InteropServices.DllImport("libX11")> _
    Private Shared Function XOpenDisplay(ByVal ptrName As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' On a busy machine Mono's WinForms now and then fails to open the display at start, and
    ''' cannot try again in the same process; a connection opened before it prevents that.
    ''' </summary>
    Shared Sub New()
        For intTry As Integer = 1 To 50
            If XOpenDisplay(IntPtr.Zero) <> IntPtr.Zero Then Exit For
            Threading.Thread.Sleep(100)
        Next
    End Sub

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
    ''' Types each character: a key down, then the character it gives. Punctuation goes down as
    ''' one OEM key, since its key codes would read as Insert, Delete and the like.
    ''' </summary>
    Public Sub Type(ByVal strKeys As String)
        For Each chrKey As Char In strKeys
            Send(&H100, If(Char.IsLetterOrDigit(chrKey) OrElse chrKey <= " "c, AscW(Char.ToUpper(chrKey)), Keys.Oem8))
            Send(&H102, AscW(chrKey))
        Next
    End Sub

    ''' <summary>
    ''' A key that gives no character, such as Delete or an arrow.
    ''' </summary>
    Public Sub Press(ByVal key As Keys)
        Send(&H100, key)
    End Sub

    ''' <summary>
    ''' Ctrl+V: with Control held, V goes down and gives character 22.
    ''' </summary>
    Public Sub CtrlV()
        HoldKey(Keys.ControlKey, True)
        Try
            Send(&H100, Keys.V)
            Send(&H102, 22)
        Finally
            HoldKey(Keys.ControlKey, False)
        End Try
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

    ''' <summary>
    ''' The control's button.
    ''' </summary>
    Public ReadOnly Property Button() As Button
        Get
            Return Form.InputEx1.Controls(0).Controls.OfType(Of Button).Single
        End Get
    End Property

    ''' <summary>
    ''' Right-clicks the box (WM_CONTEXTMENU through its WndProc) and clicks the item in the menu
    ''' that opened. Mono's own TextBox menu runs a loop until it closes, so another thread closes it.
    ''' </summary>
    Public Sub ClickMenu(ByVal strText As String)
        Dim mnuMono As ContextMenu = GetType(Control).GetField("context_menu", _
            BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Box)
        If mnuMono IsNot Nothing Then
            Threading.ThreadPool.QueueUserWorkItem( _
                Sub()
                    Threading.Thread.Sleep(500)
                    Box.BeginInvoke(Sub() GetType(ContextMenu).GetMethod("Hide", _
                        BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(mnuMono, Nothing))
                End Sub)
        End If
        Send(&H7B, 0)
        Assert.True(Box.ContextMenuStrip.Visible, "InputEx's own menu did not open")
        Box.ContextMenuStrip.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = strText).PerformClick()
    End Sub

    ''' <summary>
    ''' Does the action while a timer waits for the modal form it opens and hands that form to
    ''' the answer, which closes it as a user would; returns what the answer read.
    ''' </summary>
    Public Shared Function Answer(ByVal action As Action, ByVal answerForm As Func(Of Form, String)) As String
        Dim strRead As String = Nothing
        Using tmrWait As New Timer With {.Interval = 100}
            AddHandler tmrWait.Tick, _
                Sub()
                    Dim frmModal As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                    If frmModal IsNot Nothing Then
                        tmrWait.Stop()
                        strRead = answerForm(frmModal)
                    End If
                End Sub
            tmrWait.Start()
            action()
        End Using
        Return strRead
    End Function

    ''' <summary>
    ''' Reads a message box's text and closes it with OK.
    ''' </summary>
    Public Shared Function CloseMessage(ByVal frmMessage As Form) As String
        Dim strText As String = frmMessage.GetType().GetField("msgbox_text", _
            BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frmMessage)
        frmMessage.Close()
        Return strText
    End Function

    ''' <summary>
    ''' Double-clicks the list's second row, Hiragana, which closes it; returns the list's title.
    ''' </summary>
    Public Shared Function DoubleClickHiragana(ByVal frmList As Form) As String
        Dim dgvList As DataGridView = frmList.Controls.OfType(Of DataGridView).Single
        dgvList.CurrentCell = dgvList.Rows(1).Cells(0)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic) _
            .Invoke(dgvList, New Object() {New DataGridViewCellEventArgs(0, 1)})
        Return frmList.Text
    End Function

    ''' <summary>
    ''' Holds a modifier key down or lets it go, as the X11 keyboard driver records it.
    ''' </summary>
    Public Shared Sub HoldKey(ByVal key As Keys, ByVal blnDown As Boolean)
        Dim objKeyboard As Object = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUIX11") _
            .GetField("Keyboard", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim bytState As Byte() = objKeyboard.GetType().GetField("key_state_table", _
            BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(objKeyboard)
        bytState(key) = If(blnDown, &H80, 0)
    End Sub

    ''' <summary>
    ''' Also runs the finalizers of the form's fonts now: libgdiplus frees a font that the finalizer
    ''' thread deletes while the next test creates fonts twice, which aborts Mono.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub
End Class
