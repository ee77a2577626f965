''' <summary>
''' Lets the user configure the InputEx1 control through combo boxes and text boxes, check those
''' settings, and apply them to the control. Form1_Load fills every combo box with subComboSet and
''' sets default values. The SelectedIndexChanged handlers enable or disable the setting groups and
''' the range boxes to suit the chosen mode. cmdSet_Click validates the inputs and then copies them
''' onto InputEx1, and cmdGet_Click reads its value back. Every Select Case compares against the
''' exact item texts given to subComboSet in Load, so the two must be changed together.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Returns the argument as a Decimal when IsNumeric accepts it, and 0 otherwise. For example,
    ''' "-12.61" gives -12.61 and "abc" gives 0. Callers treat 0 as failure, so a real input of "0"
    ''' cannot be told apart from non-numeric text.
    ''' </summary>
    Private Function fncNumericConvert(ByVal varCheckData) As Decimal
        If IsNumeric(varCheckData) = True Then
            ' The parameter has no declared type, so it arrives as Object and is converted
            ' implicitly to Decimal on return.
            Return varCheckData
        End If

        Return 0
    End Function
    ''' <summary>
    ''' Splits the "|"-separated list into the combo's items. For example, "赤|黒" gives two items
    ''' with "赤" selected.
    ''' </summary>
    Private Sub subComboSet(ByRef cboName As ComboBox, _
                            ByVal strList As String)

        Dim varAry() As String
        varAry = Split(strList, "|")

        ' DropDownList stops free typing, so Text is always one of the listed items, which every
        ' Select Case on these combos relies on.
        cboName.DropDownStyle = ComboBoxStyle.DropDownList
        cboName.Items.Clear()
        cboName.Items.AddRange(varAry)
        ' Clearing the items leaves no selection, so setting index 0 raises SelectedIndexChanged.
        ' This means the mode and range-check handlers already run during Load and set the initial
        ' enabled state.
        cboName.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form1_Load(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles MyBase.Load


        '------------------------------------------------------------------------
        '   設定関係を読込
        '------------------------------------------------------------------------

        '-----------------------------------
        '   [共通項目]
        '-----------------------------------
        '入力モードを選択
        subComboSet(cboInputMode, _
            "カンマなし数値|" & _
            "カンマ付き数値|" & _
            "短い日付|" & _
            "長い日付|" & _
            "短い日付+時間|" & _
            "長い日付+時間|" & _
            "文字列|" & _
            "複数行文字列|" & _
            "計算式")

        '入力桁数を設定
        txtLength.Text = -5.2

        ' Initial value that cmdSet_Click later assigns to inpExValue.
        txtValue.Text = "-12.61"

        '-----------------------------------
        '   [ボタン項目]
        '-----------------------------------
        'ボタンの幅を30に上書き
        txtButtonSize.Text = 30
        'ボタンの色
        subComboSet(cboBottonColor, "マゼンタ|青色|黄色|グレー")
        'ボタンの名前を指定(cmdInutExButton)
        txtButtonName.Text = "cmdInutExButton"

        '-----------------------------------
        '   [数値項目]
        '-----------------------------------
        '負の色
        subComboSet(cboMinusNumberColor, "赤|黒")

        '範囲チェック
        subComboSet(cboRangeCheck, "なし|する")
        ' These defaults, 10 and 100, pass the min < max check in cmdSet_Click when range checking
        ' is turned on.
        txtMinimum.Text = 10
        txtMaximum.Text = 100

        '-----------------------------------
        '   [計算式]
        '-----------------------------------
        txtBaseValue.Text = 100
        '四捨五入
        subComboSet(cboRound, "四捨五入|切捨て|切上げ")
        '-----------------------------------
        '   [文字項目]
        '-----------------------------------
        '禁止文字(\,')を設定
        txtInvalidCharacter.Text = "\,'"
        '文字変換
        subComboSet(cboCharacterCasing, "標準|大文字変換|小文字変換")

        '開始時の選択状態
        subComboSet(cboSelectText, "なし|選択状態")

        'imeモードを、使用禁止(Disable)にする
        subComboSet(cboIME, "使用禁止|ひらがな|半角カタカナ|Off")

        '複数行入力スクロールバー
        subComboSet(cboScrollBars, "なし|水平|垂直|両方")

        '操作結果を消す
        lblTextChang.Text = ""
        ' Result labels start empty so that only text written by later events or buttons appears.
        lblValue.Text = ""
        lblExTextCganged.Text = ""
        lblButtonClick.Text = ""
    End Sub

    '---------------------------------------------------------------
    '   ボタンクリック時のイベント
    '---------------------------------------------------------------
    Private Sub InputEx1_inpExClick(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles InputEx1.inpExClick
        ' When chkList is ticked, the click opens Form2 to choose an IME mode instead of reporting
        ' the click.
        If chkList.Checked = True Then

            Dim strSet As Object

            ' ShowDialog blocks until Form2 closes, so the Tag read below is taken after the
            ' dialog has finished.
            Form2.ShowDialog(Me)

            strSet = Me.Tag

            ' The Tag is compared against fixed mode names. Any other value falls through to the
            ' Else branch.
            If strSet = "Disable" Then
                InputEx1.inpExImeMode = System.Windows.Forms.ImeMode.Disable
            ElseIf strSet = "Hiragana" Then
                InputEx1.inpExImeMode = System.Windows.Forms.ImeMode.Hiragana
            ElseIf strSet = "Katakana" Then
                InputEx1.inpExImeMode = System.Windows.Forms.ImeMode.Katakana
            ElseIf strSet = "KatakanaHalf" Then
                InputEx1.inpExImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
            ElseIf strSet = "AlphaFull" Then
                InputEx1.inpExImeMode = System.Windows.Forms.ImeMode.AlphaFull
            Else
                ' For example, a Tag of "Off" or no Tag at all both end here with Alpha.
                InputEx1.inpExImeMode = System.Windows.Forms.ImeMode.Alpha
            End If
        Else
            lblButtonClick.Text = "ボタンがクリックされました"
        End If
    End Sub
    '---------------------------------------------------------------
    '   入力モード変更時のイベント
    '---------------------------------------------------------------
    Private Sub cboInputMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInputMode.SelectedIndexChanged

        ' Numeric and formula modes enable the numeric group; only formula mode also enables the
        ' calculation group and disables the negative colour. Date and string cases leave
        ' cboMinusNumberColor in whatever state it had before.
        Select Case cboInputMode.Text
            Case "カンマなし数値", "カンマ付き数値"
                '数値項目を有効
                grpSetNumeric.Enabled = True
                '文字項目を無効
                grpSetString.Enabled = False
                '計算式を無効
                grpCalculate.Enabled = False
                '負の色は有効
                cboMinusNumberColor.Enabled = True
            Case "計算式"
                '数値項目を有効
                grpSetNumeric.Enabled = True
                '文字項目を無効
                grpSetString.Enabled = False
                '計算式を有効
                grpCalculate.Enabled = True
                '負の色は無効
                cboMinusNumberColor.Enabled = False
            Case "短い日付", "長い日付", "短い日付+時間", "長い日付+時間"
                '数値項目を無効
                grpSetNumeric.Enabled = False
                '文字項目を無効
                grpSetString.Enabled = False
                '計算式を無効
                grpCalculate.Enabled = False

            Case "文字列", "複数行文字列"
                '数値項目を無効
                grpSetNumeric.Enabled = False
                '文字項目を有効
                grpSetString.Enabled = True
                '計算式を無効
                grpCalculate.Enabled = False

        End Select
    End Sub

    '---------------------------------------------------------------
    '   範囲チェック
    '---------------------------------------------------------------
    Private Sub cboRangeCheck_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRangeCheck.SelectedIndexChanged
        ' Only "する" enables the min and max boxes; "なし" or any other text disables them.
        Select Case cboRangeCheck.Text
            Case "する"
                txtMaximum.Enabled = True
                txtMinimum.Enabled = True
            Case Else
                txtMaximum.Enabled = False
                txtMinimum.Enabled = False
        End Select
    End Sub

    '---------------------------------------------------------------
    '   ステータスを表示
    '---------------------------------------------------------------
    Private Sub cmdGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGet.Click

        ' Reads the current properties back from InputEx1. The edit-event label is cleared so the
        ' next inpExTextCganged event shows up again.
        lblTextChang.Text = "TextChangeプロパティ:" & InputEx1.inpExTextChange.ToString
        lblValue.Text = "Valueプロパティ:" & InputEx1.inpExValue.ToString
        lblExTextCganged.Text = ""

    End Sub

    '---------------------------------------------------------------
    '   設定を反映
    '---------------------------------------------------------------
    Private Sub cmdSet_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles cmdSet.Click

        ' An empty strError means every check passed. Later checks overwrite earlier messages, so
        ' with a bad length and a bad range in numeric mode, only the range message is shown.
        Dim strError As String = ""

        With Me

            Dim strInputMode As String

            '-----------------------------------
            '   エラーチェック
            '-----------------------------------
            '[ボタンの名前]必須
            If .txtButtonName.Text.Length < 1 Then
                strError = "ボタンの名前が不正です"
                ' A missing button name skips all mode checks and jumps straight to the error
                ' display.
                GoTo setErrorExit
            End If
            strInputMode = .cboInputMode.Text

            Select Case strInputMode
                Case "カンマなし数値", "カンマ付き数値", "計算式"

                    '入力長
                    If fncNumericConvert(.txtLength.Text) = 0 Then
                        ' Only 0 is rejected here, and non-numeric text also converts to 0. For
                        ' example, the default -5.2 passes while "abc" and "0" fail.
                        strError = "入力桁数が不正です"
                    End If

                    '範囲チェックする時だけ
                    If cboRangeCheck.Text = "する" Then
                        Dim wk() As Decimal

                        ' ReDim wk(1) gives two slots: index 0 holds the minimum and index 1 the
                        ' maximum.
                        ReDim wk(1)

                        '数値チェック
                        wk(0) = fncNumericConvert(txtMinimum.Text)
                        wk(1) = fncNumericConvert(txtMaximum.Text)

                        ' The converted values are written back, so non-numeric input shows as
                        ' "0". These boxes are what get assigned to inpExMinimum and inpExMaximum
                        ' later.
                        txtMinimum.Text = wk(0).ToString
                        txtMaximum.Text = wk(1).ToString

                        ' The minimum must be strictly below the maximum. 10 and 100 pass, but two
                        ' blank boxes both become 0 and fail. "x" with 5 becomes 0 with 5 and
                        ' passes.
                        If wk(0) >= wk(1) Then
                            strError = "範囲指定が不正です"
                        End If

                    End If

                    '10進数へ変換
                    txtBaseValue.Text = fncNumericConvert(txtBaseValue.Text).ToString
                ' Date modes have no inputs to check.
                Case "短い日付", "長い日付", "短い日付+時間", "長い日付+時間"

                Case "文字列", "複数行文字列"
                    ' String modes need a length of at least 1. For example, the default -5.2 and
                    ' "0.5" both fail here, while "10" passes.
                    If fncNumericConvert(.txtLength.Text) < 1 Then
                        strError = "入力桁数が不正です"
                    End If
            End Select

            ' Reached both by the GoTo and by normal fall-through, so the error test below covers
            ' both paths.
            setErrorExit:

            '                               ↑
            '   エラーメッセージ格納変数が空の時は
            '   プロパティの更新に進む
            '                               ↓
            If strError.Length <> 0 Then
                MessageBox.Show(strError, "inpEx-Test", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' On error, control jumps past every property assignment and the Focus call,
                ' leaving InputEx1 unchanged.
                GoTo setExit
            End If

            With Me.InputEx1

                '-----------------------------------
                '   [共通項目]
                '-----------------------------------
                '入力モード
                Select Case cboInputMode.Text
                    Case "カンマなし数値"
                        ' Each numeric mode sends the range flag and limits. The min and max text
                        ' is passed as typed, and it was only normalized when range checking was
                        ' on.
                        .inpExMode = InputEx.InputEx.eInputMode.inpExNumber
                        .inpExRengeCheck = _
                            IIf(cboRangeCheck.Text = "する", True, False)
                        .inpExMinimum = txtMinimum.Text
                        .inpExMaximum = txtMaximum.Text
                    Case "カンマ付き数値"
                        .inpExMode = InputEx.InputEx.eInputMode.inpExNumberComma
                        .inpExRengeCheck = _
                            IIf(cboRangeCheck.Text = "する", True, False)
                        .inpExMinimum = txtMinimum.Text
                        .inpExMaximum = txtMaximum.Text
                    Case "計算式"
                        .inpExMode = InputEx.InputEx.eInputMode.inpExColculate
                        .inpExRengeCheck = _
                            IIf(cboRangeCheck.Text = "する", True, False)
                        .inpExMinimum = txtMinimum.Text
                        .inpExMaximum = txtMaximum.Text
                        .inpExBaseValue = txtBaseValue.Text
                        ' The list order 四捨五入, 切捨て, 切上げ maps to eRound 0, 1, 2, so reordering the
                        ' list changes which value is sent.
                        .inpExRound = cboRound.SelectedIndex
                    ' Date and string modes set only the mode; range, base value and rounding keep
                    ' their previous values on the control.
                    Case "短い日付"
                        .inpExMode = InputEx.InputEx.eInputMode.inpExSimpleDate
                    Case "長い日付"
                        .inpExMode = InputEx.InputEx.eInputMode.inpExFullDate
                    Case "短い日付+時間"
                        .inpExMode = InputEx.InputEx.eInputMode.inpExSimpleDateTime
                    Case "長い日付+時間"
                        .inpExMode = InputEx.InputEx.eInputMode.inpExFullDateTime
                    Case "文字列"
                        .inpExMode = InputEx.InputEx.eInputMode.inpExString
                    Case "複数行文字列"
                        .inpExMode = InputEx.InputEx.eInputMode.inpExMultilineString
                End Select

                '入力長
                'txtLength
                .inpExLength = txtLength.Text

                '-----------------------------------
                '   [ボタン項目]
                '-----------------------------------
                'ボタンサイズ
                .inpExButtonSize = Convert.ToInt16(fncNumericConvert(txtButtonSize.Text))

                '色
                Select Case cboBottonColor.Text
                    ' The colour names match the list given to cboBottonColor in Load; an
                    ' unmatched text leaves the button colour unchanged.
                    Case "マゼンタ"
                        .inpExButtonColor = Color.Magenta
                    Case "青色"
                        .inpExButtonColor = Color.Blue
                    Case "黄色"
                        .inpExButtonColor = Color.Yellow
                    Case "グレー"
                        .inpExButtonColor = Color.Gray
                End Select

                '名前
                .inpExButtonName = txtButtonName.Text

                '-----------------------------------
                '   [文字項目]
                '-----------------------------------
                '禁止文字
                .inpExInvalidCharacter = txtInvalidCharacter.Text

                '文字変換
                Select Case cboCharacterCasing.Text
                    ' Maps the three casing choices to eCharacterCast; the item texts must match
                    ' the list set in Load.
                    Case "標準"
                        .inpExCharacterCasing = _
                        InputEx.InputEx.eCharacterCast.inpExNomal
                    Case "大文字変換"
                        .inpExCharacterCasing = _
                        InputEx.InputEx.eCharacterCast.inpExUpper
                    Case "小文字変換"
                        .inpExCharacterCasing = _
                        InputEx.InputEx.eCharacterCast.inpExLower
                End Select

                '負の色
                If cboMinusNumberColor.Text = "赤" Then
                    ' Any choice other than "赤" gives black.
                    .inpExMinusNumberColor = Color.Red
                Else
                    .inpExMinusNumberColor = Color.Black
                End If

                '開始時の選択状態
                '   o 選択状態
                '   o なし
                If cboSelectText.Text = "なし" Then
                    ' Only "なし" turns initial selection off; every other item turns it on.
                    .inpExSelectText = InputEx.InputEx.eSign.inpExNo
                Else
                    .inpExSelectText = InputEx.InputEx.eSign.inpExYes
                End If

                '初期値
                .inpExValue = txtValue.Text

                'imeモード
                Select Case cboIME.Text
                    Case "使用禁止"
                        ' This sets the control's own ImeMode, not inpExImeMode, which the
                        ' button-click handler sets instead.
                        .ImeMode = System.Windows.Forms.ImeMode.Disable
                    Case "ひらがな"
                        .ImeMode = System.Windows.Forms.ImeMode.Hiragana
                    Case "半角カタカナ"
                        .ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
                    Case "Off"
                        .ImeMode = System.Windows.Forms.ImeMode.Off
                End Select

                'スクロールバー
                .inpExScrollBars = _
                    cboScrollBars.SelectedIndex
            End With
            ' Focus moves to the control only after a successful apply, so the new settings can be
            ' tried at once.
            Me.InputEx1.Focus()
            ' Target of the error GoTo, placed after Focus so that a failed validation does
            ' nothing more.
            setExit:
        End With

    End Sub

    '---------------------------------------------------------------
    '   内容が変更されていることを伝える
    '---------------------------------------------------------------
    Private Sub InputEx1_inpExTextCganged(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) Handles InputEx1.inpExTextCganged
        'イベントが発生したことを
        lblExTextCganged.Text = "inpExTextCganged Events(編集中)"
    End Sub

End Class
