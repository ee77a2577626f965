''' <summary>
''' The rules and error paths that the jobs rest on, through the sample's Form1 as in JobTests.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' Length 5.2 has no minus, so the leading minus is refused. The second point is refused too,
    ''' leaving 1.2.
    ''' </summary>
    <Fact>
    Public Sub NumberRefusesMinusWhenNotAllowedAndASecondPointOrAnyPointWithoutFraction()
        Using s As New SampleForm
            s.Apply("カンマなし数値", "5.2")
            s.Type("-1.2.")
            Assert.Equal("1.2", s.Box.Text)
            ' Length 5 has no fraction part, so the point is refused and 3.4 becomes 34.
            s.Apply("カンマなし数値", "5")
            s.Type("3.4")
            Assert.Equal("34", s.Box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub NumberReplacesASelectionAndClearsItWithBackspace()
        Using s As New SampleForm
            ' The -5.2 length is what lets the minus below replace a full selection.
            s.Apply("カンマ付き数値", "-5.2", "1234")
            s.Box.SelectAll()
            s.Type("9")
            Assert.Equal("9", s.Box.Text)
            s.Box.SelectAll()
            s.Type("-")
            Assert.Equal("-", s.Box.Text)
            s.Box.SelectAll()
            s.Type(vbBack)
            Assert.Equal("", s.Box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CommaNumberShowsMinusInTheChosenColour()
        Using s As New SampleForm
            ' Black is chosen here instead of the form's default red, which Job05 asserts.
            s.Form.cboMinusNumberColor.SelectedItem = "黒"
            s.Apply("カンマ付き数値")
            s.Type("-1234")
            Assert.Equal("-1,234", s.Box.Text)
            Assert.Equal(Color.Black, s.Box.ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub DateBlanksDigitsStepsOverSeparatorsAndKeepsFocusWhenIncomplete()
        Using s As New SampleForm
            s.Form.cboSelectText.SelectedItem = "選択状態"
            s.Apply("短い日付")
            ' Backspace blanks the last digit instead of removing it, so the mask keeps its
            ' length. Delete then blanks one more digit.
            s.Type("241205")
            s.Type(vbBack)
            Assert.Equal("24/12/0_", s.Box.Text)
            s.Press(Keys.Delete)
            Assert.Equal("24/12/__", s.Box.Text)
            ' A partly filled mask is not let go, and inpExValue stays empty.
            Assert.False(s.Leave())
            Assert.Equal("", s.Form.InputEx1.inpExValue)
            s.Box.Select(0, 0)
            ' Typing a separator moves the caret past the next slash, from 0 to 3, without
            ' changing the text.
            s.Type("/")
            Assert.Equal(3, s.Box.SelectionStart)
        End Using
    End Sub

    <Fact>
    Public Sub DateTimeMasksFillAndRewriteInTheModesFormat()
        Using s As New SampleForm
            s.Form.cboSelectText.SelectedItem = "選択状態"
            s.Apply("短い日付+時間")
            Assert.Equal("__/__/__ __:__", s.Box.Text)
            s.Apply("長い日付+時間")
            Assert.Equal("____/__/__ __:__", s.Box.Text)
            ' The twelve digits fill year, month, day, hour and minute in order. The caret steps
            ' over every slash, space and colon.
            s.Type("202412051205")
            Assert.Equal("2024/12/05 12:05", s.Box.Text)
            Assert.True(s.Leave())
            Assert.Equal("2024/12/05 12:05", s.Form.InputEx1.inpExValue)
        End Using
    End Sub

    <Fact>
    Public Sub TextPasteDropsForbiddenCharactersAndLineBreaksAndIsRefusedWhenTooLong()
        Using s As New SampleForm
            s.Apply("文字列", "6")
            ' The clipboard text holds a forbidden backslash, a line break and a tab among four
            ' letters.
            Clipboard.SetText("a\b" & vbCrLf & "c" & vbTab & "d")
            s.CtrlV()
            Assert.Equal("abcd", s.Box.Text)
            ' A second paste would make eight characters against the length of 6, so it is refused
            ' whole and the text stays abcd.
            s.ClickMenu("貼り付け")
            Assert.Equal("abcd", s.Box.Text)
            s.Apply("複数行文字列", "10")
            ' In multiline mode the line break and the tab are kept and only the backslash is
            ' dropped. The pasted text is then seven characters, within the length of 10.
            s.CtrlV()
            Assert.Equal("ab" & vbCrLf & "c" & vbTab & "d", s.Box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub MultilineTakesEnterShowsScrollBarsAndIsCutToTheLengthOnLeaving()
        Using s As New SampleForm
            s.Form.cboScrollBars.SelectedItem = "垂直"
            s.Apply("複数行文字列", "3")
            Assert.Equal(ScrollBars.Vertical, s.Box.ScrollBars)
            ' The carriage return adds a line instead of moving focus on. The text is then longer
            ' than 3 until leaving cuts it back to abc.
            s.Type("abc" & vbCr)
            Assert.True(s.Form.InputEx1.ContainsFocus)
            Assert.True(s.Leave())
            Assert.Equal("abc", s.Box.Text)
        End Using
    End Sub

    ''' <summary>
    ''' 2/3 is 0.666…. Half-up gives 0.67 and truncation gives 0.66. 切上げ also gives 0.67, and for
    ''' -2/3 it gives -0.67, so it rounds away from zero.
    ''' </summary>
    <Theory>
    <InlineData("四捨五入", "0.67", "-0.67")>
    <InlineData("切捨て", "0.66", "-0.66")>
    <InlineData("切上げ", "0.67", "-0.67")>
    Public Sub CalculateRoundsByEachChoice(ByVal strRound As String, ByVal strPlus As String, ByVal strMinus As String)
        Using s As New SampleForm
            s.Form.cboSelectText.SelectedItem = "選択状態"
            s.Form.cboRound.SelectedItem = strRound
            s.Apply("計算式", "-5.2")
            s.Type("2/3")
            Assert.True(s.Leave())
            Assert.Equal(strPlus, s.Box.Text)
            s.Form.InputEx1.Focus()
            s.Type("-2/3")
            Assert.True(s.Leave())
            Assert.Equal(strMinus, s.Box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CalculateReplacesAtAndRefusesBadResults()
        Using s As New SampleForm
            s.Form.cboSelectText.SelectedItem = "選択状態"
            s.Form.txtBaseValue.Text = "7"
            s.Apply("計算式", "5.2")
            ' @ is replaced by the base value 7, so 7*3 gives 21.
            s.Type("@*3")
            Assert.True(s.Leave())
            Assert.Equal("21", s.Box.Text)
            ' 1-2 gives -1, which length 5.2 cannot hold without a minus. 99999*9 gives 899991,
            ' six integer digits. 2+ does not evaluate. Each is held with its text untouched.
            For Each strExpression As String In New String() {"1-2", "99999*9", "2+"}
                s.Form.InputEx1.Focus()
                s.Type(strExpression)
                Assert.False(s.Leave())
                Assert.Equal(strExpression, s.Box.Text)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub RangeCheckTakesTheBoundsAndTheCalculatedResult()
        Using s As New SampleForm
            s.Form.cboSelectText.SelectedItem = "選択状態"
            s.Form.cboRangeCheck.SelectedItem = "する"
            ' Both bounds pass, so the range check includes 10 and 100 themselves.
            s.Apply("カンマなし数値", , "10")
            Assert.True(s.Leave())
            s.Apply("カンマなし数値", , "100")
            Assert.True(s.Leave())
            s.Apply("計算式")
            ' 5*40 is 200, above 100. Backspace at position 4 removes the final 0, and 5*4 gives
            ' 20, which passes.
            s.Type("5*40")
            Assert.False(s.Leave())
            s.Box.Select(4, 0)
            s.Type(vbBack)
            Assert.True(s.Leave())
            Assert.Equal("20", s.Box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub InitialValuesThatBreakTheLimitsAreBlanked()
        Using s As New SampleForm
            ' 123456 has six integer digits and 1.234 has three decimals, so both break length 5.2
            ' and are blanked.
            s.Apply("カンマなし数値", "5.2", "123456")
            Assert.Equal("", s.Box.Text)
            s.Apply("カンマなし数値", "5.2", "1.234")
            Assert.Equal("", s.Box.Text)
            s.Apply("文字列", "5", "abcdef")
            Assert.Equal("", s.Box.Text)
            ' A value that is not a date leaves the empty mask. In calculate mode the value is
            ' kept as given.
            s.Apply("短い日付", , "abc")
            Assert.Equal("__/__/__", s.Box.Text)
            s.Apply("計算式", , "12.5")
            Assert.Equal("12.5", s.Box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ApplyShowsEachLengthAndRangeError()
        Using s As New SampleForm
            ' Each refused Apply is read through its message box. A zero length is refused in a
            ' number mode, and a fractional length is refused in a text mode.
            Assert.Equal("入力桁数が不正です", SampleForm.Answer(Sub() s.Apply("カンマなし数値", "0"), AddressOf SampleForm.CloseMessage))
            Assert.Equal("入力桁数が不正です", SampleForm.Answer(Sub() s.Apply("文字列", "0.5"), AddressOf SampleForm.CloseMessage))
            s.Form.cboRangeCheck.SelectedItem = "する"
            s.Form.txtMinimum.Text = "100"
            s.Form.txtMaximum.Text = "100"
            Assert.Equal("範囲指定が不正です", SampleForm.Answer(Sub() s.Apply("計算式"), AddressOf SampleForm.CloseMessage))
            ' The refused applies leave InputEx1 in the number mode it had before.
            Assert.Equal(Global.InputEx.InputEx.eInputMode.inpExNumber, s.Form.InputEx1.inpExMode)
        End Using
    End Sub

    <Fact>
    Public Sub FocusSelectsAllOrPutsTheCaretAtTheStartOfText()
        Using s As New SampleForm
            s.Apply("文字列", "5", "abc")
            ' In a text mode, the default select option puts the caret before the text, unlike the
            ' number case in Job11.
            Assert.Equal(0, s.Box.SelectionStart)
            s.Form.cboSelectText.SelectedItem = "選択状態"
            s.Apply("文字列", "5", "abc")
            Assert.Equal(3, s.Box.SelectionLength)
        End Using
    End Sub

    <Fact>
    Public Sub ButtonSizeZeroHidesItAndTheListSetsNoImeModeOutsideTextModes()
        Using s As New SampleForm
            s.Form.txtButtonSize.Text = "0"
            s.Apply("カンマなし数値")
            Assert.False(s.Button.Visible)
            s.Form.chkList.Checked = True
            ' The list still opens and is answered, but outside the text modes its choice does not
            ' reach inpExImeMode.
            SampleForm.Answer(AddressOf s.Button.PerformClick, AddressOf SampleForm.DoubleClickHiragana)
            Assert.NotEqual(ImeMode.Hiragana, s.Form.InputEx1.inpExImeMode)
        End Using
    End Sub

End Class
