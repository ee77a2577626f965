''' <summary>
''' One test a job of shared/JOBS.md, through the sample's Form1 hosting InputEx1.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Shows that choosing the mode or the range-check option turns the matching groups and bound
    ''' boxes on and off. txtMinimum stays disabled until cboRangeCheck is set to する. Moving to 文字列
    ''' swaps which settings group is enabled.
    ''' </summary>
    <Fact>
    Public Sub Job01_StartLoadsListsAndEnablesGroupsForMode()
        Using s As New SampleForm
            Assert.Equal(9, s.Form.cboInputMode.Items.Count)
            Assert.True(s.Form.grpSetNumeric.Enabled)
            Assert.False(s.Form.grpSetString.Enabled)
            Assert.False(s.Form.grpCalculate.Enabled)
            Assert.False(s.Form.txtMinimum.Enabled)
            s.Form.cboRangeCheck.SelectedItem = "する"
            Assert.True(s.Form.txtMinimum.Enabled)
            Assert.True(s.Form.txtMaximum.Enabled)
            s.Form.cboInputMode.SelectedItem = "文字列"
            Assert.True(s.Form.grpSetString.Enabled)
            Assert.False(s.Form.grpSetNumeric.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Job02_ApplyRefusesAnEmptyNameAndOtherwiseSetsEveryOption()
        Using s As New SampleForm
            s.Form.txtButtonName.Text = ""
            ' An empty button name makes 設定を反映 show a modal message instead of applying. Answer
            ' reads that message's text through CloseMessage and closes it, so the click does not
            ' block the test.
            Assert.Equal("ボタンの名前が不正です", SampleForm.Answer(AddressOf s.Form.cmdSet.PerformClick, AddressOf SampleForm.CloseMessage))
            s.Form.txtButtonName.Text = "cmdX"
            s.Form.txtButtonSize.Text = "25"
            s.Form.cboBottonColor.SelectedItem = "青色"
            s.Form.cboRangeCheck.SelectedItem = "する"
            s.Form.cboSelectText.SelectedItem = "選択状態"
            s.Form.cboIME.SelectedItem = "ひらがな"
            s.Form.cboCharacterCasing.SelectedItem = "大文字変換"
            s.Form.txtBaseValue.Text = "7"
            s.Form.cboRound.SelectedItem = "切上げ"
            ' The mode, length and initial value are chosen last because Apply clicks 設定を反映. Every
            ' option set above therefore reaches InputEx1 in the same click.
            s.Apply("計算式", "-6.3", "12.5")
            With s.Form.InputEx1
                Assert.Equal(Global.InputEx.InputEx.eInputMode.inpExColculate, .inpExMode)
                Assert.Equal(-6.3D, .inpExLength)
                Assert.True(.inpExRengeCheck)
                ' Neither bound is typed in this test, so 10 and 100 come from what the form
                ' already holds. RangeCheck tests rely on these same bounds.
                Assert.Equal(10D, .inpExMinimum)
                Assert.Equal(100D, .inpExMaximum)
                Assert.Equal(7D, .inpExBaseValue)
                Assert.Equal(Global.InputEx.InputEx.eRound.inpExRoundUp, .inpExRound)
                Assert.Equal(25, .inpExButtonSize)
                Assert.Equal(Color.Blue, .inpExButtonColor)
                Assert.Equal("cmdX", .inpExButtonName)
                Assert.Equal("cmdX", s.Button.Text)
                ' The forbidden characters and the minus colour below are not chosen here, so they
                ' show what the form applies by default.
                Assert.Equal("\,'".ToCharArray, .inpExInvalidCharacter)
                Assert.Equal(Global.InputEx.InputEx.eCharacterCast.inpExUpper, .inpExCharacterCasing)
                Assert.Equal(Color.Red, .inpExMinusNumberColor)
                Assert.Equal(Global.InputEx.InputEx.eSign.inpExYes, .inpExSelectText)
                Assert.Equal("12.5", .txtInp.Text)
                Assert.Equal(ImeMode.Hiragana, .ImeMode)
                ' After a successful apply, focus is in InputEx1. That is why the Job tests can
                ' call Type straight after Apply without focusing the control first.
                Assert.True(.ContainsFocus)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub Job03_StatusShowsTheFlagAndValueAndReadingClearsTheFlag()
        Using s As New SampleForm
            s.Apply("カンマなし数値")
            s.Type("42")
            ' Leave moves focus to cmdGet. That same focus change is what raises the flag that
            ' cmdGet then reads.
            Assert.True(s.Leave())
            s.Form.cmdGet.PerformClick()
            Assert.Equal("TextChangeプロパティ:True", s.Form.lblTextChang.Text)
            Assert.Equal("Valueプロパティ:42", s.Form.lblValue.Text)
            Assert.Equal("", s.Form.lblExTextCganged.Text)
            ' The second read shows False because the first read cleared the flag. No edit
            ' happened between the two reads.
            s.Form.cmdGet.PerformClick()
            Assert.Equal("TextChangeプロパティ:False", s.Form.lblTextChang.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Job04_NumberEntryKeepsToTheLengthAndEditsAtTheEnd()
        Using s As New SampleForm
            s.Apply("カンマなし数値")
            ' With the default length -5.2, the leading minus is taken. The sixth integer digit 6
            ' is dropped, and 7 and 8 fill the two decimals. Then 9, the letter a and the second
            ' minus are all refused, giving -12345.78.
            s.Type("-123456.789a-")
            Assert.Equal("-12345.78", s.Box.Text)
            ' The caret is at the end, so Left puts it between 7 and 8. Backspace removes the 7,
            ' and Delete then removes the 8, leaving -12345. with its point.
            s.Press(Keys.Left)
            s.Type(vbBack)
            s.Press(Keys.Delete)
            Assert.Equal("-12345.", s.Box.Text)
            Assert.True(s.Leave())
            Assert.Equal("-12345.", s.Form.InputEx1.inpExValue)
        End Using
    End Sub

    <Fact>
    Public Sub Job05_CommaNumberShowsSeparatorsAndMinusColour()
        Using s As New SampleForm
            s.Apply("カンマ付き数値")
            ' As in Job04, the 6 is dropped because the length allows five integer digits.
            ' Separators are added only in the shown text, so inpExValue below has none.
            s.Type("-123456.7")
            Assert.Equal("-12,345.7", s.Box.Text)
            Assert.Equal(Color.Red, s.Box.ForeColor)
            Assert.Equal(HorizontalAlignment.Right, s.Box.TextAlign)
            Assert.True(s.Leave())
            Assert.Equal("-12345.7", s.Form.InputEx1.inpExValue)
        End Using
    End Sub

    <Fact>
    Public Sub Job06_DateEntryFillsTheMaskAndRewritesOnLeaving()
        Using s As New SampleForm
            s.Form.cboSelectText.SelectedItem = "選択状態"
            s.Apply("短い日付")
            Assert.Equal("__/__/__", s.Box.Text)
            ' An untouched mask is let go, unlike a partly filled one, which RuleTests shows is
            ' held.
            Assert.True(s.Leave())
            s.Form.InputEx1.Focus()
            ' The 2 and 4 fill the first field, and the caret steps over the slash. The 1 is
            ' taken, but the 3 leaves the mask unchanged.
            s.Type("2413")
            Assert.Equal("24/1_/__", s.Box.Text)
            s.Type("205")
            Assert.Equal("24/12/05", s.Box.Text)
            Assert.True(s.Leave())
            Assert.Equal("24/12/05", s.Form.InputEx1.inpExValue)
        End Using
    End Sub

    <Fact>
    Public Sub Job07_TextEntryStopsAtTheLengthAndDropsForbiddenCharacters()
        Using s As New SampleForm
            s.Form.cboCharacterCasing.SelectedItem = "大文字変換"
            s.Apply("文字列", "5")
            ' The backslash and quote are dropped as forbidden characters, and the rest is
            ' upper-cased. Entry stops after five characters, so f and g never arrive.
            s.Type("a\b'cdefg")
            Assert.Equal("ABCDE", s.Box.Text)
            Assert.True(s.Leave())
            Assert.Equal("ABCDE", s.Form.InputEx1.inpExValue)
        End Using
    End Sub

    <Fact>
    Public Sub Job08_CalculateEvaluatesAndRoundsByTheChosenRule()
        Using s As New SampleForm
            s.Form.cboSelectText.SelectedItem = "選択状態"
            s.Apply("計算式", "-5.2")
            ' The x is refused while typing. The expression is evaluated only on leaving, and with
            ' two decimals 2/3 becomes 0.67.
            s.Type("2/3x")
            Assert.Equal("2/3", s.Box.Text)
            Assert.True(s.Leave())
            Assert.Equal("0.67", s.Box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Job09_RangeCheckKeepsFocusOutsideTheBounds()
        Using s As New SampleForm
            s.Form.cboRangeCheck.SelectedItem = "する"
            s.Apply("カンマなし数値")
            ' 5 is below the minimum of 10, so focus stays. Because focus never left, the next key
            ' goes into the same box, and the text becomes 50, which is inside 10 to 100.
            s.Type("5")
            Assert.False(s.Leave())
            s.Type("0")
            Assert.True(s.Leave())
        End Using
    End Sub

    <Fact>
    Public Sub Job10_InitialValueIsFormattedForTheMode()
        Using s As New SampleForm
            ' A -7.2 length admits seven integer digits and a minus. So -1234567.5 fits and is
            ' shown with separators.
            s.Apply("カンマ付き数値", "-7.2", "-1234567.5")
            Assert.Equal("-1,234,567.5", s.Box.Text)
            s.Apply("長い日付", , "24/2/5")
            Assert.Equal("2024/02/05", s.Box.Text)
            ' Length 5.2 does not allow a minus, as RuleTests shows, so -12.61 is blanked even
            ' though its digits fit.
            s.Apply("カンマなし数値", "5.2", "-12.61")
            Assert.Equal("", s.Box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Job11_FocusSelectsAllOrPlacesTheCaretAndEnterMovesOn()
        Using s As New SampleForm
            ' With the default select option in a number mode, focus puts the caret after the
            ' text, at 3.
            s.Apply("カンマなし数値", , "123")
            Assert.Equal(3, s.Box.SelectionStart)
            s.Type(vbCr)
            Assert.Same(s.Form.cmdGet, s.Form.ActiveControl)
            s.Form.InputEx1.Focus()
            ' HoldKey marks Shift as down in the X11 keyboard table, so Enter moves focus back to
            ' chkList instead of on. The Finally releases it so a failed assertion cannot leave
            ' Shift held for later tests.
            SampleForm.HoldKey(Keys.ShiftKey, True)
            Try
                s.Type(vbCr)
            Finally
                SampleForm.HoldKey(Keys.ShiftKey, False)
            End Try
            Assert.Same(s.Form.chkList, s.Form.ActiveControl)
        End Using
    End Sub

    <Fact>
    Public Sub Job12_ButtonTakesItsSizeAndClickOpensTheListThatSetsTheImeMode()
        Using s As New SampleForm
            ' The button size is not chosen here, so the width of 30 comes from the form's own
            ' size setting.
            s.Apply("文字列", "10")
            Assert.Equal(30, s.Button.Width)
            s.Button.PerformClick()
            Assert.Equal("ボタンがクリックされました", s.Form.lblButtonClick.Text)
            s.Form.chkList.Checked = True
            ' With chkList checked, the button opens a modal list instead of only reporting the
            ' click. DoubleClickHiragana picks its second row, which closes it and sets the IME
            ' mode.
            Assert.Equal("一覧表", SampleForm.Answer(AddressOf s.Button.PerformClick, AddressOf SampleForm.DoubleClickHiragana))
            Assert.Equal(ImeMode.Hiragana, s.Form.InputEx1.inpExImeMode)
        End Using
    End Sub

    <Fact>
    Public Sub Job13_ContextMenuCopiesCutsAndPastes()
        Using s As New SampleForm
            s.Apply("文字列", "10", "abcd")
            ' This selects bc. Cut then leaves ad, and pasting at the caret between a and d
            ' restores abcd from the clipboard.
            s.Box.Select(1, 2)
            s.ClickMenu("コピー")
            Assert.Equal("bc", Clipboard.GetText())
            s.ClickMenu("切り取り")
            Assert.Equal("ad", s.Box.Text)
            s.Box.Select(1, 0)
            s.ClickMenu("貼り付け")
            Assert.Equal("abcd", s.Box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Job14_EachChangeIsShownAsEditing()
        Using s As New SampleForm
            s.Apply("カンマなし数値")
            ' Reading the status first clears the label, so the text checked after typing can only
            ' come from the new edit.
            s.Form.cmdGet.PerformClick()
            Assert.Equal("", s.Form.lblExTextCganged.Text)
            s.Type("7")
            Assert.Equal("inpExTextCganged Events(編集中)", s.Form.lblExTextCganged.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Job15_GroupBoxesDrawTheirFramesInTheirColour()
        Using s As New SampleForm
            Using bmpShot As New Bitmap(s.Form.grpSet.Width, s.Form.grpSet.Height)
                s.Form.grpSet.DrawToBitmap(bmpShot, New Rectangle(Point.Empty, bmpShot.Size))
                ' The pixel at the left edge, halfway down, lies on the frame's left line below
                ' the caption. So its colour is the one grpSet draws its frame in.
                Assert.Equal(Color.Lime.ToArgb, bmpShot.GetPixel(0, bmpShot.Height \ 2).ToArgb)
            End Using
        End Using
    End Sub

End Class
