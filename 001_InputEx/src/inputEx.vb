' A user control that pairs a text box (txtInp) with a side button (InpExButton) in a two-column
' table (inpExLayout), plus a copy/cut/paste menu, and filters typing by input mode: signed and
' decimal numbers with optional thousands separators, masked dates and date-times, length-limited
' strings, or arithmetic expressions. Keystrokes are routed by mode to subNumericInput,
' subDateTimeInput, subStringInput or subCalculateInput; the number and date handlers snapshot
' text and selection into usrBufferEidt through subResultEdit and write results back through
' subFormatDisplay. All settings live in usrInputSecialParamater, and inpExMode and inpExLength
' should be set before inpExValue, because the value setter checks and formats against whatever
' mode and lengths are current. Validating checks ranges and lengths, parses dates or evaluates
' expressions through a shared DataTable, and cancels to keep focus when the text is unacceptable;
' the inpExValue getter returns a mode-specific normalized string.
<System.Drawing.ToolboxBitmap(GetType(InputEx), "inputEx.bmp")> _
Partial Public Class InputEx

    ''' <summary>
    ''' Holds every setting of the control; the property setters write into it and the key, format
    ''' and validation routines read it. shtIntegerLength doubles as the digit limit in number modes
    ''' and as the maximum text length in string modes, paste and Validating.
    ''' </summary>
    Private Structure usrInputSecialParamaterTag
        Dim eInputMode As eInputMode                            'インプットカスタムモードの列挙体
        Dim blnMinusInput As Boolean                            'ナンバーコントロールのマイナス許容
        Dim shtIntegerLength As Short                           '整数部桁数
        ''' <summary>
        ''' Declared as Decimal; it takes the digits after the point of inpExLength and is also the
        ''' power of 10 used to round an evaluated expression in Validating.
        ''' </summary>
        Dim shtFloatLength As Decimal                           '小数部桁数
        Dim strButtonName As String                             'ボタンのText
        Dim shtButtonSize As Short                              'ボタンの大きさ
        Dim clrMinusNumberColor As Color                        'マイナス表示の時の色
        ''' <summary>
        ''' inpExYes has the value 0, which is also the structure default, so a new control selects
        ''' its text on focus until this is set to inpExNo.
        ''' </summary>
        Dim eSelectText As eSign                                'フォーカス取得時に文字を選択するかどうか
        Dim eCharacterCasing As eCharacterCast                  'すべて大文字小文字のオプション
        Dim strDefaultText As String                            'デフォルト値
        ''' <summary>
        ''' Set True by accepted edits, cleared by reading inpExValue, so the caller can tell
        ''' whether the user changed the text since the value was last read.
        ''' </summary>
        Dim blnTextChangeCompel As Boolean                      'テキストチェンジを強制発生フラグ
        ''' <summary>
        ''' Read by Validating in number, comma and calculate modes only; string and date modes
        ''' ignore it.
        ''' </summary>
        Dim blnRengeCheck As Boolean                            '範囲チェックを行う場合
        Dim decMinimum As Decimal                               '範囲の下限個別
        Dim decMaximum As Decimal                               '範囲の上限個別
        ''' <summary>
        ''' Its text replaces every "@" in a calculate-mode expression before evaluation.
        ''' </summary>
        Dim decBaseValue As Decimal                             '計算式に特化した数字の置換え
        ''' <summary>
        ''' Stores an eRound value as Short; fncRoundValue selects its rounding rule from it.
        ''' </summary>
        Dim shtRound As Short                                   'コード丸めの指定
    End Structure

    ''' <summary>
    ''' Scratch snapshot filled by subResultEdit at the start of a keystroke; strLeftString &amp;
    ''' strSelectString &amp; strRightString equals strBuffer, and changes here reach the screen
    ''' only when passed to subFormatDisplay.
    ''' </summary>
    Private Structure usrBufferEidtTag
        Dim shtLength As Short                                  '入力後の文字列の長さ
        Dim strBuffer As String                                 '入力後の文字列
        Dim shtSelectLength As Short                            '選択中の長さ
        Dim strLeftString As String                             'カーソル左の文字列
        Dim strRightString As String                            'カーソル右の文字列
        ''' <summary>
        ''' Zero-based like SelectionStart, while Mid$ is one-based, so Mid$(strBuffer, shtCurosor,
        ''' 1) is the character left of the caret and Mid$(strBuffer, shtCurosor + 1, 1) the one to
        ''' its right.
        ''' </summary>
        Dim shtCurosor As Short                                 'カーソル位置
        Dim strSelectString As String                           '選択中の文字列
    End Structure

    ''' <summary>
    ''' Raised from InpExButton_Click with the button as sender.
    ''' </summary>
    Public Event inpExClick(ByVal sender As Object, ByVal e As System.EventArgs)        'btnの検出
    ''' <summary>
    ''' Raised on txtInp's TextChanged, so programmatic rewrites by subFormatDisplay and Validating
    ''' fire it as well as typing; the sender is txtInp.
    ''' </summary>
    Public Event inpExTextCganged(ByVal sender As Object, ByVal e As System.EventArgs)  'TEXTの検出


    ''' <summary>
    ''' Shared by all instances and created lazily on the first calculate-mode validation; its one
    ''' computed column gets a new expression for each evaluation.
    ''' </summary>
    Private Shared _dt As System.Data.DataTable                             'データテーブル
    Private usrInputSecialParamater As New usrInputSecialParamaterTag       ''コントロールの設定などに使用する構造体の変数
    Private usrBufferEidt As New usrBufferEidtTag                           'エディット時の文字列などの一時保持の構造体の変数
    ''' <summary>
    ''' Keystrokes matching these are dropped in KeyPress, pasted text loses them in string and
    ''' calculate modes, and inpExValue returns "0" or "" when the text contains one.
    ''' </summary>
    Private _InvalidCharacter As Char()                                     'Validat後エラーとなる文字

    ''' <summary>
    ''' Values 0 to 3 follow the order of ScrollBars None, Horizontal, Vertical, Both, which is why
    ''' inpExScrollBars assigns them to txtInp.ScrollBars directly.
    ''' </summary>
    Enum eScrollBars
        inpExNone = 0                                                       'スクロールバー無し
        inpExHorizontal = 1                                                 '横スクロールバーの表示
        inpExVertical = 2                                                   '縦スクロールバーの表示
        inpExBoth = 3                                                       '両方のスクロールバーの表示
    End Enum

    ''' <summary>
    ''' Yes is 0 and No is 1, the reverse of Boolean conversion, so compare against the members and
    ''' not with CBool.
    ''' </summary>
    Enum eSign                                                              'True/False値
        inpExNo = 1
        inpExYes = 0
    End Enum

    ''' <summary>
    ''' Modes 2 to 5 share the masked date editor; 6, 7 and 8 reach the Case Else branches of
    ''' several Select statements.
    ''' </summary>
    Enum eInputMode                                                         'インプールモード
        inpExNumber = 0                                                     '数値を指定
        inpExNumberComma = 1                                                 'カンマ付き数値
        inpExSimpleDate = 2                                                  '和暦表示の場合
        inpExFullDate = 3                                                    '西暦表示の場合
        inpExSimpleDateTime = 4                                                  '和暦表示の場合
        inpExFullDateTime = 5                                                    '西暦表示の場合
        inpExString = 6                                                     '文字列指定
        inpExMultilineString = 7                                            '複数行の文字列指定
        inpExColculate = 8                                          '四則演算
    End Enum

    ''' <summary>
    ''' Values 0, 1 and 2 follow CharacterCasing Normal, Upper, Lower, so the setter and Enter
    ''' assign them directly to txtInp.CharacterCasing.
    ''' </summary>
    Enum eCharacterCast
        inpExNomal                                                          '通常表示
        inpExUpper                                                          'すべて大文字表示
        inpExLower                                                          'すべて小文字表示
    End Enum
    
    ''' <summary>
    ''' Applied by fncRoundValue to an expression result already scaled by 10 to the number of
    ''' decimals.
    ''' </summary>
    Enum eRound                                                             'Roundオプションチェック用
        inpExRound = 0
        inpExRoundDown = 1
        inpExRoundUp = 2
    End Enum

    ''' <summary>
    ''' Sizes the layout columns once after the base layout, before any Resize has happened.
    ''' </summary>
    Protected Overrides Sub InitLayout()                                    'コントロール初期化時の処理

        MyBase.InitLayout()
        subButtonSizeRefresh()                                              '初期時レイアウトオプション設定
    End Sub

    ''' <summary>
    ''' Gives the button column exactly shtButtonSize pixels and the text box the rest; a 120-pixel
    ''' layout with size 24 gives 96 and 24. Called from InitLayout, Resize and the inpExButtonSize
    ''' setter.
    ''' </summary>
    Private Sub subButtonSizeRefresh()                                      'コントロールサイズ変更がおきた場合

        With Me.inpExLayout.ColumnStyles                                    'ボタンの大きさとテキストボックスの大きさをリサイズ
            .Item(0).SizeType = SizeType.Absolute
            .Item(0).Width = Me.inpExLayout.Width - usrInputSecialParamater.shtButtonSize
            .Item(1).SizeType = SizeType.Absolute
            .Item(1).Width = usrInputSecialParamater.shtButtonSize
        End With
        ' CBool(0) is False, so a size of 0 hides the button and any other value shows it.
        InpExButton.Visible = CBool(usrInputSecialParamater.shtButtonSize)
    End Sub

    ''' <summary>
    ''' Apart from the fields set here the structure keeps its defaults: mode inpExNumber, integer
    ''' and decimal lengths 0, minus not allowed, so until configured the control accepts no digits,
    ''' no point and no minus.
    ''' </summary>
    Public Sub New()

        InitializeComponent()
        ' Mono's TextBox has a ContextMenu of its own, which it would show instead of ContextMenuStrip1.
        txtInp.ContextMenu = Nothing

        ' An empty array rather than Nothing, so loops over the invalid characters run zero times.
        inpExInvalidCharacter = New Char() {}
        With usrInputSecialParamater                                        '使用している構造体すべての初期化
            .blnRengeCheck = False
            .decBaseValue = 0
        End With
    End Sub

    ''' <summary>
    ''' May be set to Nothing; the readers in this class test for Nothing before looping.
    ''' </summary>
    Public Property inpExInvalidCharacter() As Char()                       'Validat後エラーとなる文字
        Set(ByVal value As Char())
            _InvalidCharacter = value
        End Set
        Get
            Return _InvalidCharacter
        End Get
    End Property

    ''' <summary>
    ''' Hidden from the designer's property grid. The setter takes effect in string and multiline
    ''' modes only; in number and date modes Enter forces ImeMode.Disable anyway.
    ''' </summary>
    <ComponentModel.Browsable(False)> _
    Public Property inpExImeMode() As ImeMode                               'IMEモード
        Set(ByVal value As ImeMode)

            With usrInputSecialParamater
                Select Case .eInputMode
                    Case eInputMode.inpExString, eInputMode.inpExMultilineString
                        txtInp.ImeMode = value
                End Select
            End With
        End Set
        Get
            Return txtInp.ImeMode
        End Get
    End Property

    Public Property inpExReadOnly() As Boolean                              'ReadOnlyモード
        Set(ByVal value As Boolean)
            txtInp.ReadOnly = value
        End Set
        Get
            Return txtInp.ReadOnly
        End Get
    End Property

    ''' <summary>
    ''' Mirrored onto txtInp so the text box matches the control; the getter reports the control's
    ''' own color.
    ''' </summary>
    Public Overrides Property BackColor() As Color                       'BackColor
        Set(ByVal value As Color)
            MyBase.BackColor = value
            txtInp.BackColor = value
        End Set
        Get
            Return MyBase.BackColor
        End Get
    End Property

    Public Property inpExButtonColor() As Color                             'botonのBackColor
        Set(ByVal value As Color)
            InpExButton.BackColor = value
        End Set
        Get
            Return InpExButton.BackColor
        End Get
    End Property

    ''' <summary>
    ''' Stored and applied to the layout at once, so a change shows without waiting for a resize.
    ''' </summary>
    Public Property inpExButtonSize() As Short                              'ボタンの大きさのプロパティ
        Set(ByVal value As Short)
            usrInputSecialParamater.shtButtonSize = value
            subButtonSizeRefresh()
        End Set
        Get
            Return usrInputSecialParamater.shtButtonSize
        End Get
    End Property

    ''' <summary>
    ''' The structure keeps a copy, but the getter reads the button's Text.
    ''' </summary>
    Public Property inpExButtonName() As String                             'ボタンの文字列プロパティ
        Set(ByVal value As String)
            usrInputSecialParamater.strButtonName = value
            InpExButton.Text = value
        End Set
        Get
            Return InpExButton.Text
        End Get
    End Property

    ''' <summary>
    ''' Used by subFormatDisplay in comma mode only, when the formatted text starts with "-"; other
    ''' text is drawn Black.
    ''' </summary>
    Public Property inpExMinusNumberColor() As Color                        'マイナス表示の時の色
        Set(ByVal value As Color)
            usrInputSecialParamater.clrMinusNumberColor = value
        End Set
        Get
            Return usrInputSecialParamater.clrMinusNumberColor
        End Get
    End Property

    ''' <summary>
    ''' Only multiline mode keeps scroll bars, so the mode must be set first; a horizontal bar turns
    ''' word wrap off, since wrapped text never grows wider than the box. Any other mode forces
    ''' ScrollBars.None whatever value is passed.
    ''' </summary>
    Public Property inpExScrollBars() As eScrollBars                        'スクロールバーのオプションの処理
        Set(ByVal value As eScrollBars)

            If usrInputSecialParamater.eInputMode = eInputMode.inpExMultilineString Then
                Select Case value
                    Case eScrollBars.inpExHorizontal, eScrollBars.inpExBoth
                        txtInp.WordWrap = False
                    Case Else
                        txtInp.WordWrap = True
                End Select
                txtInp.ScrollBars = value
            Else
                txtInp.ScrollBars = ScrollBars.None
            End If
        End Set
        Get
            Return txtInp.ScrollBars
        End Get
    End Property

    ''' <summary>
    ''' Only stores the mode; the current text, alignment and IME state change on the next
    ''' inpExValue assignment or Enter.
    ''' </summary>
    Public Property inpExMode() As eInputMode                                      'インプットモードのプロパティ
        Set(ByVal value As eInputMode)
            usrInputSecialParamater.eInputMode = value

        End Set
        Get
            Return usrInputSecialParamater.eInputMode
        End Get
    End Property

    ''' <summary>
    ''' Packs three settings into one Decimal: the integer part is the count of integer digits, its
    ''' sign allows a minus, and the digits after the point are the count of decimals. For -7.2,
    ''' Split gives "-7" and "2", so minus is allowed, 7 integer digits and 2 decimals.
    ''' </summary>
    Public Property inpExLength() As Decimal                                'ナンバーコントロールの場合文字列の大きさ整数部分+小数部分
        Set(ByVal value As Decimal)

            Dim strInputData As String()
            Dim shtBuffer As Short
            strInputData = Split(value, ".")

            ' Values whose integer part has a magnitude of 15001 or more are ignored, leaving the
            ' previous settings in place; this keeps the next conversion inside Short.
            If Math.Abs(fncNumericConvert(strInputData(0))) < 15001 Then
                With usrInputSecialParamater
                    shtBuffer = fncNumericConvert(strInputData(0))              '数値変換して桁あふれだと気持ち悪いので
                    .blnMinusInput = IIf(shtBuffer < 0, True, False)
                    ' Stores the magnitude, the sign having already gone into blnMinusInput.
                    .shtIntegerLength = Int(Math.Abs(shtBuffer))
                    If strInputData.Length = 1 Then
                        .shtFloatLength = 0
                    Else
                        ' The text after the point is read as a number, so 5.1 gives one decimal;
                        ' a Decimal written as 5.10 keeps its scale and would give 10.
                        .shtFloatLength = fncNumericConvert(strInputData(1))    '数値変換して桁あふれだと気持ち悪いので
                    End If
                End With
            End If
        End Set
        Get
            ' Rebuilds the packed value from the fields, so 7 integer digits, 2 decimals and minus
            ' allowed read back as -7.2.
            Dim strInputData As String
            strInputData = IIf(usrInputSecialParamater.blnMinusInput, "-", "") & CStr(usrInputSecialParamater.shtIntegerLength) & "." & CStr(usrInputSecialParamater.shtFloatLength)
            Return CDec(strInputData)
        End Get
    End Property

    Public Property inpExSelectText() As eSign                              'フォーカス取得時に文字を選択するかどうか
        Set(ByVal value As eSign)
            usrInputSecialParamater.eSelectText = value
        End Set
        Get
            Return usrInputSecialParamater.eSelectText
        End Get
    End Property

    ''' <summary>
    ''' Lets the caller read or reset the change flag; reading inpExValue also resets it.
    ''' </summary>
    Public Property inpExTextChange() As Boolean                            'テキストの値を強制的に変更するフラグ
        Set(ByVal value As Boolean)
            usrInputSecialParamater.blnTextChangeCompel = value
        End Set
        Get
            Return usrInputSecialParamater.blnTextChangeCompel
        End Get
    End Property

    ''' <summary>
    ''' Applied to txtInp at once and reapplied on Enter in string and calculate modes.
    ''' </summary>
    Public Property inpExCharacterCasing() As eCharacterCast                ''すべて大文字小文字のオプション
        Set(ByVal value As eCharacterCast)
            usrInputSecialParamater.eCharacterCasing = value
            txtInp.CharacterCasing = value
        End Set
        Get
            Return usrInputSecialParamater.eCharacterCasing
        End Get
    End Property

    ''' <summary>
    ''' Returns True when at least one configured character occurs in the text; each character adds
    ''' at most one to the count however often it occurs. A Nothing or empty list gives False, and
    ''' Nothing or DBNull text is turned into "" first.
    ''' </summary>
    Private Function fncDatabaseInvalidCharacterCheck(ByVal varText As Object) As Boolean     'Validat後エラーとなる文字のチェック処理
        Dim strInputText As String
        Dim shtCnt As Short
        Dim Character As Char
        strInputText = fncStringConvert(varText)

        shtCnt = 0
        If inpExInvalidCharacter IsNot Nothing Then
            For Each Character In inpExInvalidCharacter
                shtCnt += IIf(strInputText.IndexOf(Character) < 0, 0, 1)
            Next
        End If
        Return IIf(shtCnt <> 0, True, False)
    End Function

    ''' <summary>
    ''' The setter normalizes the value and hands it to subTextBoxInitializeAndFormatingDisplay,
    ''' which displays it only if it fits the current mode and lengths. The getter trims the text,
    ''' returns a mode-specific form and clears the change flag as a side effect.
    ''' </summary>
    Public Property inpExValue() As String
        Set(ByVal value As String)
            subTextBoxInitializeAndFormatingDisplay(fncStringConvert(value))
        End Set
        Get
            Dim strValue As String = Trim(txtInp.Text)
            usrInputSecialParamater.blnTextChangeCompel = False
            Select Case usrInputSecialParamater.eInputMode
                ' Comma text is converted back to a plain number, so "-1,234.5" returns "-1234.5"
                ' and non-numeric text returns "0". Plain inpExNumber mode is not listed and
                ' reaches Case Else, returning the trimmed text.
                Case eInputMode.inpExNumberComma
                    strValue = fncNumericConvert(strValue)
                    If fncDatabaseInvalidCharacterCheck(strValue) Then
                        Return "0"
                    Else
                        Return strValue
                    End If
                ' Date modes strip the "_" placeholders and return "" for anything IsDate rejects,
                ' including an untouched mask, which becomes "//".
                Case eInputMode.inpExSimpleDate
                    strValue = subDateValueGet()
                    If IsDate(strValue) AndAlso Not fncDatabaseInvalidCharacterCheck(strValue) Then
                        Return CDate(strValue).ToString("yy/MM/dd")
                    Else
                        Return ""
                    End If

                Case eInputMode.inpExFullDate
                    strValue = subDateValueGet()
                    If IsDate(strValue) AndAlso Not fncDatabaseInvalidCharacterCheck(strValue) Then
                        Return CDate(strValue).ToString("yyyy/MM/dd")
                    Else
                        Return ""
                    End If

                Case eInputMode.inpExSimpleDateTime
                    strValue = subDateValueGet()
                    If IsDate(strValue) AndAlso Not fncDatabaseInvalidCharacterCheck(strValue) Then
                        Return CDate(strValue).ToString("yy/MM/dd HH:mm")
                    Else
                        Return ""
                    End If

                Case eInputMode.inpExFullDateTime
                    strValue = subDateValueGet()
                    If IsDate(strValue) AndAlso Not fncDatabaseInvalidCharacterCheck(strValue) Then
                        Return CDate(strValue).ToString("yyyy/MM/dd HH:mm")
                    Else
                        Return ""
                    End If

                ' Number, string, multiline and calculate text is returned unchanged unless it
                ' holds an invalid character.
                Case Else
                    If fncDatabaseInvalidCharacterCheck(strValue) Then
                        Return ""
                    Else
                        Return strValue
                    End If
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Bounds are inclusive in Validating: a value equal to inpExMinimum or inpExMaximum passes.
    ''' </summary>
    Public Property inpExRengeCheck() As Boolean                            '範囲指定チェック行うときのプロパティ
        Set(ByVal value As Boolean)
            usrInputSecialParamater.blnRengeCheck = value
        End Set
        Get
            Return usrInputSecialParamater.blnRengeCheck
        End Get
    End Property

    Public Property inpExMaximum() As Decimal                               '範囲指定上限のプロパティ
        Set(ByVal value As Decimal)
            usrInputSecialParamater.decMaximum = value
        End Set
        Get
            Return usrInputSecialParamater.decMaximum
        End Get
    End Property

    Public Property inpExMinimum() As Decimal                               '範囲指定下限のプロパティ
        Set(ByVal value As Decimal)
            usrInputSecialParamater.decMinimum = value
        End Set
        Get
            Return usrInputSecialParamater.decMinimum
        End Get
    End Property

    Public Property inpExBaseValue() As Decimal                             '四則演算の場合に置換えを行う文字列
        Set(ByVal value As Decimal)
            usrInputSecialParamater.decBaseValue = value
        End Set
        Get
            Return usrInputSecialParamater.decBaseValue
        End Get
    End Property

    ''' <summary>
    ''' Kept as Short in the structure; the getter converts it back to eRound.
    ''' </summary>
    Public Property inpExRound() As eRound                                 '丸め処理のプロパティ
        Set(ByVal value As eRound)
            usrInputSecialParamater.shtRound = value
        End Set
        Get
            Return usrInputSecialParamater.shtRound
        End Get
    End Property

    ''' <summary>
    ''' Removes every "_" placeholder of the date mask, so a fully typed mask keeps only digits and
    ''' separators; CompareMethod.Text makes no difference for this character.
    ''' </summary>
    Private Function subDateValueGet() As String                            '日付表示に特化した文字列の置換え
        Return Replace(txtInp.Text, "_", "", 1, -1, CompareMethod.Text)
    End Function

    ''' <summary>
    ''' Text that IsNumeric rejects, such as "", "-" or ".", yields 0. Callers that store the result
    ''' in Short narrow it implicitly.
    ''' </summary>
    Private Function fncNumericConvert(ByVal varCheckData As Object) As Decimal     'ナンバーコントロールの場合数値に変換
        If IsNumeric(varCheckData) Then
            Return CDec(varCheckData)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Nothing, DBNull, blank text and the literal words "Null" and "Empty" all become "".
    ''' </summary>
    Private Function fncStringConvert(ByVal varData As Object) As String            '文字列コントロールの場合文字列に変換
        If IsDBNull(varData) OrElse IsNothing(varData) Then
            Return ""
        End If
        Dim strCheckData As String
        Dim shtLength As Short
        strCheckData = Trim(varData.ToString)

        Select Case strCheckData
            Case "", "Null", "Empty"
                Return ""
        End Select

        ' Cuts the text at the first NUL character; a NUL at index 0 is not cut, since only an
        ' index above zero triggers the cut.
        shtLength = strCheckData.IndexOf(ControlChars.NullChar)
        If shtLength > 0 Then
            Return Trim(strCheckData.Substring(0, shtLength))
        Else
            Return strCheckData
        End If
    End Function

    ''' <summary>
    ''' Returns the rounded value as Long; a mode outside the three cases returns 0, the default of
    ''' the function.
    ''' </summary>
    Private Function fncRoundValue(ByVal decRoundVal As Decimal, ByVal shtMode As Short) As Long    '丸め処理のリアライズ
        Select Case shtMode
            Case eRound.inpExRound      '四捨五入
                ' Rounds half away from zero: 2.5 gives 3 and -2.5 gives -3.
                Return Math.Sign(decRoundVal) * Int(System.Math.Abs(decRoundVal) + 0.5)
            Case eRound.inpExRoundDown      '切捨て
                ' Fix truncates toward zero, so -2.7 gives -2.
                Return Fix(decRoundVal)
            ' Rounds away from zero: 2.1 gives 3, -2.1 gives -3, and a whole 2.0 stays 2.
            Case eRound.inpExRoundUp      '切上げ
                Dim decbuff As Decimal
                decbuff = System.Math.Abs(decRoundVal)
                If Int(decbuff) = decbuff Then
                    Return Math.Sign(decRoundVal) * Int(decbuff)
                Else
                    Return Math.Sign(decRoundVal) * (Int(decbuff) + 1)
                End If
        End Select
    End Function

    ''' <summary>
    ''' Writes edited or initial text into txtInp. Comma mode regroups the whole part and colors
    ''' negatives; both number modes then put the caret at the end, while other modes only set Text
    ''' and leave the caret to the caller.
    ''' </summary>
    Private Sub subFormatDisplay(ByVal strBuffer As String, Optional ByVal bln As Boolean = True)  'フォーマットされた文字列の整形作業中のコントロールへの表示
        Dim decBuffer As Decimal
        Dim strMarea1 As String
        Dim shtMinus As Short
        Dim shtPeriod As Short
        Dim strPeriod As String
        Select Case usrInputSecialParamater.eInputMode
            Case eInputMode.inpExNumberComma                                'カンマ付数値表示の場合
                shtMinus = 0
                ' A nonzero Length converts to True, so this just guards First against empty text.
                If strBuffer.Length Then                                    'マイナスの表示を行う場合色を紀だえるための処理
                    shtMinus = IIf(CStr(strBuffer.First) = "-", 1, 0)
                End If
                ' Text of fewer than four characters, not counting a leading minus, is shown as
                ' typed, e.g. "-123".
                If strBuffer.Length - shtMinus < 4 Then
                    strMarea1 = strBuffer
                Else
                    decBuffer = fncNumericConvert(strBuffer)                'セパレータ無しの表示
                    ' The whole part is regrouped by the format string, e.g. "-12345.6" gives a
                    ' sign, Fix -12345, then "12,345".
                    strMarea1 = IIf(shtMinus <> 0, "-", "") & Math.Abs(Fix(decBuffer)).ToString("#,##0")
                    ' InStr is one-based: in "-12345.6" the point is at 7, so Substring(6, 2)
                    ' yields ".6" and the result is "-12,345.6"; a trailing point, as in "1234.",
                    ' survives as "1,234.".
                    shtPeriod = InStr(1, strBuffer, ".")
                    If shtPeriod <> 0 Then
                        strPeriod = strBuffer.Substring(shtPeriod - 1, strBuffer.Length - shtPeriod + 1)
                        strMarea1 &= strPeriod
                    End If
                End If
                If strMarea1.Length Then
                    ' Negative text takes inpExMinusNumberColor; everything else is drawn Black.
                    txtInp.ForeColor = IIf(CStr(strMarea1.First) = "-", usrInputSecialParamater.clrMinusNumberColor, System.Drawing.Color.Black)
                Else
                    txtInp.ForeColor = System.Drawing.Color.Black
                End If
                txtInp.Text = strMarea1
                ' Caret at the end, because number editing happens only at the end of the text.
                txtInp.Select(txtInp.Text.Length, 0)
            Case eInputMode.inpExNumber                                     '数値のみで整数で表示の場合
                txtInp.Text = strBuffer
                txtInp.Select(txtInp.Text.Length, 0)
            ' Setting Text does not keep the caret, so subDateTimeInput and subClipboadPaste set
            ' the selection themselves afterwards.
            Case Else
                txtInp.Text = strBuffer
        End Select

    End Sub

    ''' <summary>
    ''' Shows a value only if it satisfies the current mode's limits, otherwise clears the field or
    ''' shows the empty date mask, then records the displayed text in strDefaultText.
    ''' </summary>
    Private Sub subTextBoxInitializeAndFormatingDisplay(ByVal strValue As String)    'テキストボックスを初期化して、デフォルトの値が制約に従っていればフォーマットを行った後に表示を行う
        Dim shtLength(1) As Short
        Dim strMinusCheck As String
        Dim decBuffer As Decimal

        Select Case usrInputSecialParamater.eInputMode                              '入力形式はなにか群でテキストの設定
            Case eInputMode.inpExNumber, eInputMode.inpExNumberComma
                ' Plain numbers are left-aligned, comma numbers right-aligned; Enter repeats this
                ' choice.
                txtInp.TextAlign = IIf(usrInputSecialParamater.eInputMode = eInputMode.inpExNumber, _
                                                                         HorizontalAlignment.Left, _
                                                                         HorizontalAlignment.Right)
                decBuffer = fncNumericConvert(strValue)

                ' Counts integer digits without sign: -12.5 gives Int(12.5) = 12, so 2 digits.
                shtLength(0) = CStr(Int(Math.Abs(decBuffer))).Length                '整数部の長さプロパティと比較小数点以下も同様
                strMinusCheck = CStr(decBuffer)
                ' Counts decimals from the one-based position of the point: "123.456" has it at 4,
                ' so 7 - 4 = 3 decimals.
                shtLength(1) = InStr(1, strMinusCheck, ".")
                If shtLength(1) <> 0 Then
                    shtLength(1) = strMinusCheck.Length - shtLength(1)
                End If

                ' Any failed check clears the field instead of cutting the value; with length 5.2,
                ' "123.456" is cleared because 3 decimals exceed 2.
                If strValue = "" Then                                               'デフォルトが未設定
                    subFormatDisplay("", False)
                ElseIf Not usrInputSecialParamater.blnMinusInput AndAlso decBuffer < 0 Then 'デフォルト値がマイナスなのにマイナス許容でない時
                    subFormatDisplay("", False)
                ElseIf usrInputSecialParamater.shtIntegerLength < shtLength(0) OrElse usrInputSecialParamater.shtFloatLength < shtLength(1) Then
                    subFormatDisplay("", False)
                Else
                    subFormatDisplay(fncStringConvert(strValue), False)             'テキストボックス設定時テキストフォーマットをオーバーライド
                End If
                strValue = txtInp.Text
            ' Dates that parse are shown in the mode's format; anything else shows the empty mask.
            Case eInputMode.inpExSimpleDate
                txtInp.TextAlign = HorizontalAlignment.Left
                If IsDate(strValue) Then
                    subFormatDisplay(Format(CDate(strValue), "yy/MM/dd"), False)
                    strValue = txtInp.Text
                Else
                    ' Each "_" marks a digit slot between fixed separators; subDateTimeInput
                    ' overwrites these slots and relies on the separators staying in place.
                    subFormatDisplay("__/__/__", False)
                    strValue = ""
                End If

            Case eInputMode.inpExFullDate
                txtInp.TextAlign = HorizontalAlignment.Left
                If IsDate(strValue) Then
                    subFormatDisplay(Format(CDate(strValue), "yyyy/MM/dd"), False)
                    strValue = txtInp.Text
                Else
                    subFormatDisplay("____/__/__", False)
                    strValue = ""
                End If

            Case eInputMode.inpExSimpleDateTime
                txtInp.TextAlign = HorizontalAlignment.Left
                If IsDate(strValue) Then
                    subFormatDisplay(Format(CDate(strValue), "yy/MM/dd HH:mm"), False)
                    strValue = txtInp.Text
                Else
                    subFormatDisplay("__/__/__ __:__", False)
                    strValue = ""
                End If

            Case eInputMode.inpExFullDateTime
                txtInp.TextAlign = HorizontalAlignment.Left
                If IsDate(strValue) Then
                    subFormatDisplay(Format(CDate(strValue), "yyyy/MM/dd HH:mm"), False)
                    strValue = txtInp.Text
                Else
                    subFormatDisplay("____/__/__ __:__", False)
                    strValue = ""
                End If

            ' An expression is not numeric, so a default such as "1+2" is shown as "0"; only plain
            ' numbers keep their value.
            Case eInputMode.inpExColculate
                txtInp.TextAlign = HorizontalAlignment.Left

                If 200 < strValue.Length Then
                    subFormatDisplay("", False)
                    strValue = ""
                Else
                    subFormatDisplay(CStr(fncNumericConvert(strValue)))             'テキストボックス設定時テキストフォーマットをオーバーライド
                    strValue = txtInp.Text
                End If

            ' String and multiline modes: a value longer than the integer length is discarded
            ' entirely, whereas Validating cuts typed text to that length.
            Case Else
                txtInp.TextAlign = HorizontalAlignment.Left                                     ' 横全体の表示ことがおきない
                If usrInputSecialParamater.shtIntegerLength < strValue.Length Then
                    subFormatDisplay("", False)
                    strValue = ""
                Else
                    subFormatDisplay(strValue)
                    strValue = txtInp.Text
                End If
        End Select
        ' Records what ended up on screen after formatting, or "" when a date mask was shown.
        usrInputSecialParamater.strDefaultText = strValue
    End Sub

    Private Sub InputEx_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        subButtonSizeRefresh()
    End Sub

    ''' <summary>
    ''' Applies per-mode alignment and IME state on focus, then either selects the whole text or
    ''' places the caret; number and date modes put it at the end, other modes at the start.
    ''' </summary>
    Private Sub inpEx_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter                               'フォーカス取得時
        Select Case usrInputSecialParamater.eInputMode                                              'モード毎の処理
            Case eInputMode.inpExNumber
                txtInp.TextAlign = HorizontalAlignment.Left
                ' Disables the IME so number and date modes receive plain characters in KeyPress.
                txtInp.ImeMode = ImeMode.Disable
                If usrInputSecialParamater.eSelectText = eSign.inpExYes Then
                    txtInp.SelectAll()
                Else
                    txtInp.Select(txtInp.Text.Length, 0)
                End If
            Case eInputMode.inpExNumberComma
                txtInp.TextAlign = HorizontalAlignment.Right
                txtInp.ImeMode = ImeMode.Disable
                If usrInputSecialParamater.eSelectText = eSign.inpExYes Then
                    txtInp.SelectAll()
                Else
                    txtInp.Select(txtInp.Text.Length, 0)
                End If
            Case eInputMode.inpExSimpleDate, eInputMode.inpExFullDate, eInputMode.inpExSimpleDateTime, eInputMode.inpExFullDateTime
                txtInp.TextAlign = HorizontalAlignment.Left
                txtInp.ImeMode = ImeMode.Disable
                If usrInputSecialParamater.eSelectText = eSign.inpExYes Then
                    txtInp.SelectAll()
                Else
                    txtInp.Select(txtInp.Text.Length, 0)
                End If
            ' String, multiline and calculate modes reapply the casing stored in the structure.
            Case Else
                txtInp.TextAlign = HorizontalAlignment.Left
                txtInp.CharacterCasing = usrInputSecialParamater.eCharacterCasing
                If usrInputSecialParamater.eSelectText = eSign.inpExYes Then
                    txtInp.SelectAll()
                Else
                    txtInp.Select(0, 0)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Handles keys that never reach KeyPress as characters: arrows in number modes, Delete, and
    ''' Ctrl+V.
    ''' </summary>
    Private Sub txtInp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInp.KeyDown '特殊キーを押した場合
        ' Blocking Left and Right in number modes keeps the caret at the end, where
        ' subNumericInput appends and removes characters.
        If (e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right) _
            And (usrInputSecialParamater.eInputMode = eInputMode.inpExNumber Or usrInputSecialParamater.eInputMode = eInputMode.inpExNumberComma) Then
            e.Handled = True
            Exit Sub
        ElseIf e.KeyCode = Keys.Delete Then                                                         'DELETEキーを押した場合
            Select Case usrInputSecialParamater.eInputMode
                Case eInputMode.inpExNumber, eInputMode.inpExNumberComma
                    subNumericInput("DEL")
                    e.Handled = True
                    Exit Sub
                Case eInputMode.inpExSimpleDate, eInputMode.inpExFullDate, eInputMode.inpExSimpleDateTime, eInputMode.inpExFullDateTime
                    subDateTimeInput("DEL")
                    e.Handled = True
                    Exit Sub
            End Select
            ' In string, multiline and calculate modes the TextBox deletes the character itself;
            ' only the change flag is set here.
            usrInputSecialParamater.blnTextChangeCompel = True
        ElseIf e.KeyCode = Keys.V And e.Control Then                                               'CTRL+Vを押した場合
            ' Mono's TextBox would paste on the key itself; the paste is left to KeyPress's character 22.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Decides per character whether the TextBox may insert it; setting e.Handled to True swallows
    ''' the character.
    ''' </summary>
    Private Sub txtInp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInp.KeyPress

        ' Enter moves focus to the next control, or the previous one with Shift held, except in
        ' multiline mode where it inserts a line break.
        If e.KeyChar = ControlChars.Cr Then                                                         'リターンキーの場合
            If usrInputSecialParamater.eInputMode <> eInputMode.inpExMultilineString Then
                Dim blnForward As Boolean                                                           'シフトキー状態取得変数
                blnForward = Not (System.Windows.Forms.Control.ModifierKeys = Keys.Shift)
                ' Arguments: tab-stop controls only, nested containers included, wrapping around
                ' at the end of the form.
                Me.TopLevelControl.SelectNextControl(Me, blnForward, True, True, True)
                e.Handled = True
            Else
                e.Handled = False
            End If
        Else
            ' Invalid characters are dropped before any mode handler sees them.
            Dim blnCharCheck As Boolean                                                             'Invalid charactor
            blnCharCheck = False
            If inpExInvalidCharacter IsNot Nothing Then
                For Each Character As Char In inpExInvalidCharacter
                    If e.KeyChar = Character Then
                        blnCharCheck = True
                    End If
                Next
            End If

            If blnCharCheck Then
                e.Handled = True
            Else
                Select Case usrInputSecialParamater.eInputMode
                    Case eInputMode.inpExNumber, eInputMode.inpExNumberComma
                        subNumericInput(e.KeyChar)
                        e.Handled = True
                        Exit Sub
                    Case eInputMode.inpExSimpleDate, eInputMode.inpExFullDate, eInputMode.inpExSimpleDateTime, eInputMode.inpExFullDateTime
                        subDateTimeInput(e.KeyChar)
                        e.Handled = True
                        Exit Sub
                End Select
                ' Ctrl+V arrives as character 22; number and date modes have already returned
                ' above, so only string, multiline and calculate modes paste here.
                If Asc(e.KeyChar) = 22 Then                                                         'CTRL+Vを押した場合
                    subClipboadPaste()
                    e.Handled = True
                Else
                    ' The handlers return True to swallow the character and False to let the
                    ' TextBox insert it.
                    If usrInputSecialParamater.eInputMode = eInputMode.inpExColculate Then          '四則演算の場合
                        e.Handled = subCalculateInput(e.KeyChar)
                    Else
                        e.Handled = subStringInput(e.KeyChar)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtInp_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtInp.MouseClick
        If usrInputSecialParamater.eInputMode = eInputMode.inpExNumber OrElse _
            usrInputSecialParamater.eInputMode = eInputMode.inpExNumberComma Then                   '数値にカーソルが移ることがおきないようにクリックイベントで再フォーカス
            txtInp.Select(txtInp.Text.Length, 0)
        End If
    End Sub
    ''' <summary>
    ''' Snapshots text and selection into usrBufferEidt; for "12345" with two characters selected
    ''' from index 1, the left part is "1", the selection "23", the right part "45" and the cursor
    ''' 1.
    ''' </summary>
    Private Sub subResultEdit()                                                                     '編集法補助
        With txtInp
            usrBufferEidt.strBuffer = .Text
            usrBufferEidt.shtLength = .TextLength
            usrBufferEidt.shtSelectLength = .SelectionLength
            usrBufferEidt.strSelectString = .SelectedText
            usrBufferEidt.strLeftString = usrBufferEidt.strBuffer.Substring(0, .SelectionStart)
            usrBufferEidt.strRightString = usrBufferEidt.strBuffer.Substring(.SelectionStart + usrBufferEidt.shtSelectLength, _
                                                                            usrBufferEidt.shtLength - .SelectionStart - usrBufferEidt.shtSelectLength)
            ' The same value as the length of strLeftString.
            usrBufferEidt.shtCurosor = .SelectionStart
        End With
    End Sub

    ''' <summary>
    ''' Number modes edit only at the end of the text; arrow keys and clicks keep the caret there.
    ''' Integer digits are counted without a leading minus and thousands separators.
    ''' </summary>
    Private Sub subNumericInput(ByVal strKeyChar As String)         '入力が数値コントロールのモードの場合のキー入力時トラップの処理
        Dim strMarea1 As String
        Dim shtBuffer As Short

        ' The snapshot must be taken before any decision, since the branches below compare against
        ' it.
        subResultEdit()
        Select Case strKeyChar
            ' Backspace and Delete both remove text: a selection is cut out, otherwise the last
            ' character goes, because the caret stays at the end; "12.5" becomes "12.".
            Case "DEL", vbBack                                      '特殊キー一部
                usrInputSecialParamater.blnTextChangeCompel = True
                If usrBufferEidt.shtSelectLength Then               '選択された文字列を削除する場合
                    If usrBufferEidt.shtLength = usrBufferEidt.shtSelectLength Then
                        subFormatDisplay("", True)
                    Else
                        subFormatDisplay(usrBufferEidt.strLeftString & usrBufferEidt.strRightString, True)
                    End If
                ElseIf usrBufferEidt.shtLength Then                 'カーソルの右一文字を消す場合
                    subFormatDisplay(usrBufferEidt.strBuffer.Substring(0, usrBufferEidt.shtLength - 1), True)
                Else
                    subFormatDisplay("", True)
                End If
            ' A minus is accepted only when allowed and when the field is empty or fully selected,
            ' and it then replaces everything; it cannot be added before existing digits.
            Case "-"
                If Not usrInputSecialParamater.blnMinusInput Then
                    Exit Sub
                End If
                If usrBufferEidt.shtLength = 0 Then
                    subFormatDisplay("-", True)
                    usrInputSecialParamater.blnTextChangeCompel = True
                ElseIf usrBufferEidt.shtLength = usrBufferEidt.shtSelectLength Then
                    subFormatDisplay("-", True)
                    usrInputSecialParamater.blnTextChangeCompel = True
                End If
            ' A point needs at least one decimal allowed. With a selection it goes in place of it,
            ' provided the selection held a point or both sides fit the limits; the lengths
            ' compared there include any sign and separators. Without a selection it is appended
            ' only if no point exists yet.
            Case "."
                If Not CBool(usrInputSecialParamater.shtFloatLength) Then
                    Exit Sub
                End If
                If usrBufferEidt.shtSelectLength Then                                                   '文字列が選択された場合

                    If InStr(1, usrBufferEidt.strSelectString, ".") Then
                        subFormatDisplay(usrBufferEidt.strLeftString & "." & usrBufferEidt.strRightString, True)
                        usrInputSecialParamater.blnTextChangeCompel = True
                    ElseIf usrInputSecialParamater.shtIntegerLength >= Len(usrBufferEidt.strLeftString) And _
                        usrInputSecialParamater.shtFloatLength >= Len(usrBufferEidt.strRightString) Then
                        subFormatDisplay(usrBufferEidt.strLeftString & "." & usrBufferEidt.strRightString, True)
                        usrInputSecialParamater.blnTextChangeCompel = True
                    End If
                ElseIf InStr(1, usrBufferEidt.strBuffer, ".") = 0 Then
                    subFormatDisplay(usrBufferEidt.strBuffer & ".", True)
                    usrInputSecialParamater.blnTextChangeCompel = True
                End If
            ' A digit is accepted only if one more still fits, so each count must be strictly
            ' below its limit.
            Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                If usrBufferEidt.shtSelectLength Then                                           '入力された文字を整形
                    ' With a selection the digits that would remain are counted, without sign and
                    ' separators, on each side of the point.
                    strMarea1 = (usrBufferEidt.strLeftString & usrBufferEidt.strRightString).Replace("-", "").Replace(",", "")
                    shtBuffer = InStr(1, strMarea1, ".")
                    If shtBuffer Then
                        If Strings.Left(strMarea1, shtBuffer - 1).Length < usrInputSecialParamater.shtIntegerLength AndAlso _
                           strMarea1.Length - shtBuffer < usrInputSecialParamater.shtFloatLength Then
                            subFormatDisplay(usrBufferEidt.strLeftString & strKeyChar & usrBufferEidt.strRightString, True)
                            usrInputSecialParamater.blnTextChangeCompel = True
                        End If
                    ElseIf strMarea1.Length < usrInputSecialParamater.shtIntegerLength Then
                        subFormatDisplay(usrBufferEidt.strLeftString & strKeyChar & usrBufferEidt.strRightString, True)
                        usrInputSecialParamater.blnTextChangeCompel = True
                    End If

                Else
                    ' Without a selection and with a point present, only decimals can grow: "12.5"
                    ' has length 4 and its point at 3, so 1 decimal; with 2 allowed "12.55" is
                    ' accepted and the next digit refused.
                    shtBuffer = InStr(1, usrBufferEidt.strBuffer, ".")
                    If shtBuffer Then
                        If usrBufferEidt.shtLength - shtBuffer < usrInputSecialParamater.shtFloatLength Then
                            subFormatDisplay(usrBufferEidt.strBuffer & strKeyChar, True)
                            usrInputSecialParamater.blnTextChangeCompel = True
                        End If
                    ElseIf usrBufferEidt.strBuffer.Replace("-", "").Replace(",", "").Length < usrInputSecialParamater.shtIntegerLength Then
                        subFormatDisplay(usrBufferEidt.strBuffer & strKeyChar, True)
                        usrInputSecialParamater.blnTextChangeCompel = True
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Returns True to swallow the character. Backspace and replacing a selection are accepted
    ''' whatever the length; otherwise a character is accepted while the text is shorter than the
    ''' integer length, so with a limit of 10 the eleventh is refused.
    ''' </summary>
    Private Function subStringInput(ByVal strKeyChar As String) As Boolean
        subResultEdit()

        Select Case strKeyChar
            Case vbBack
                '特殊キーの入力された場合
                usrInputSecialParamater.blnTextChangeCompel = True
                Return False
            Case Else
                If usrBufferEidt.shtSelectLength Then                                           '文字列が選択された場合

                    usrInputSecialParamater.blnTextChangeCompel = True
                    Return False
                End If
                If usrBufferEidt.shtLength < usrInputSecialParamater.shtIntegerLength Then    '文字長が一定に達しているかどうか

                    usrInputSecialParamater.blnTextChangeCompel = True
                    Return False
                Else
                    Return True
                End If
        End Select
    End Function

    Private Function subCalculateInput(ByVal strKeyChar As String) As Boolean                   '四則演算時のキー入力処理
        subResultEdit()
        Select Case strKeyChar
            Case vbBack
                usrInputSecialParamater.blnTextChangeCompel = True
                Return False
            Case Else
                ' InStr returns 0 when the character is absent from the list, hence the test below
                ' 1.
                If InStr(1, "@0123456789+-/*().", strKeyChar) < 1 Then
                    Return True
                ElseIf usrBufferEidt.shtSelectLength Then                                                           '文字列が選択された場合
                    usrInputSecialParamater.blnTextChangeCompel = True
                    Return False
                ElseIf usrBufferEidt.shtLength > 200 Then
                    ' Refusal starts once the text is longer than 200 characters, so typing can
                    ' reach 201.
                    Return True
                Else
                    usrInputSecialParamater.blnTextChangeCompel = True
                    Return False
                End If
        End Select
    End Function

    ''' <summary>
    ''' Returns True when a partly filled mask cannot become a real date. Empty fields take neutral
    ''' defaults: "24/1_/__" is checked as "2024/1/01 00:00:00" and passes, "24/13/__" fails on
    ''' month 13, and "24/02/31" fails.
    ''' </summary>
    Private Function subInputDateCheck(ByVal strBuffer As String) As Boolean                        '途中経過の日付のチェック処理
        Dim shtIndex As Short
        Dim shtReAssIndex As Short
        Dim strDateValue(5) As String
        Dim strCheckChar As String

        strDateValue(0) = ""
        strDateValue(1) = ""
        strDateValue(2) = ""
        strDateValue(3) = ""
        strDateValue(4) = ""
        strDateValue(5) = ""

        shtReAssIndex = 0

        ' Splits on the separators into year, month, day, hour, minute and second; "_" slots are
        ' skipped. The masks have at most four separators, so the seconds field stays empty.
        For shtIndex = 1 To Len(strBuffer)
            strCheckChar = Mid$(strBuffer, shtIndex, 1)
            Select Case strCheckChar
                Case "/", " ", ":"
                    shtReAssIndex += 1
                Case "_"
                Case Else
                    strDateValue(shtReAssIndex) &= strCheckChar
            End Select
        Next

        ' Years below 2000, such as the two-digit "24", have 2000 added; a four-digit year of 2000
        ' or more is kept.
        strDateValue(0) = IIf(fncNumericConvert(strDateValue(0)) < 2000, CStr(fncNumericConvert(strDateValue(0)) + 2000), strDateValue(0))
        ' Empty or zero month and day become "01", and empty or zero time fields become "00", so
        ' an unfinished field does not by itself make the date invalid.
        strDateValue(1) = IIf(CBool(fncNumericConvert(strDateValue(1))), strDateValue(1), "01")
        strDateValue(2) = IIf(CBool(fncNumericConvert(strDateValue(2))), strDateValue(2), "01")
        strDateValue(3) = IIf(CBool(fncNumericConvert(strDateValue(3))), strDateValue(3), "00")
        strDateValue(4) = IIf(CBool(fncNumericConvert(strDateValue(4))), strDateValue(4), "00")
        strDateValue(5) = IIf(CBool(fncNumericConvert(strDateValue(5))), strDateValue(5), "00")

        strCheckChar = strDateValue(0) & "/" & strDateValue(1) & "/" & strDateValue(2) & " " & _
                       strDateValue(3) & ":" & strDateValue(4) & ":" & strDateValue(5)
        ' The result is inverted: False means the digit may be kept.
        Return Not IsDate(strCheckChar)
    End Function
    ''' <summary>
    ''' True for the separators used by the date masks.
    ''' </summary>
    Private Function subDateInputSpliterCheck(ByVal strChar As String) As Boolean               '日付処理中にスペルを飛ばすキー入力処理
        Select Case strChar
            Case "/", " ", ":"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Edits the date mask in place: the text length stays fixed, digits overwrite "_" slots,
    ''' deletion writes "_" back, and separators are not changed.
    ''' </summary>
    Private Sub subDateTimeInput(ByVal strKeyChar As String)       '入力が日付コントロールのモードの場合のキー入力時トラップの処理
        Dim shtIndex As Short
        Dim shtBuffer As Short

        subResultEdit()

        Select Case strKeyChar
            ' Delete behaves like Backspace here; a selection turns its digits into "_" and keeps
            ' its separators.
            Case "DEL", vbBack                                      '特殊キー一部
                usrInputSecialParamater.blnTextChangeCompel = True
                If usrBufferEidt.shtSelectLength Then
                    For shtIndex = 1 To usrBufferEidt.shtSelectLength
                        If Not subDateInputSpliterCheck(Mid$(usrBufferEidt.strSelectString, shtIndex, 1)) Then
                            Mid$(usrBufferEidt.strSelectString, shtIndex, 1) = "_"
                        End If
                    Next
                    usrBufferEidt.strBuffer = usrBufferEidt.strLeftString & usrBufferEidt.strSelectString & usrBufferEidt.strRightString
                ElseIf usrBufferEidt.shtCurosor Then
                    ' Without a selection the character left of the caret becomes "_" and the
                    ' caret moves left over it.
                    If Not subDateInputSpliterCheck(Mid$(usrBufferEidt.strBuffer, usrBufferEidt.shtCurosor, 1)) Then   'カーソルの左一文字を消す場合
                        Mid$(usrBufferEidt.strBuffer, usrBufferEidt.shtCurosor, 1) = "_"
                        If usrBufferEidt.shtCurosor > 0 Then
                            usrBufferEidt.shtCurosor -= 1
                        End If
                        ' Digits to the right in the same field shift one place left: in
                        ' "24/12/31" with the caret after "1", the result is "24/2_/31" with the
                        ' caret at 3; a separator or "_" stops the shift.
                        For shtIndex = usrBufferEidt.shtCurosor + 1 To usrBufferEidt.strBuffer.Length - 1
                            If Not IsNumeric(usrBufferEidt.strBuffer.Substring(shtIndex, 1)) Then
                                Exit For
                            End If
                            Mid$(usrBufferEidt.strBuffer, shtIndex, 1) = usrBufferEidt.strBuffer.Substring(shtIndex, 1)
                            Mid$(usrBufferEidt.strBuffer, shtIndex + 1, 1) = "_"
                        Next
                    Else
                        ' If the character left of the caret is a separator, the caret just steps
                        ' before it and nothing is deleted.
                        txtInp.SelectionStart = usrBufferEidt.shtCurosor - 1
                        Exit Sub
                    End If
                End If
                ' Rewriting Text loses the caret, so it is set back from the snapshot.
                subFormatDisplay(usrBufferEidt.strBuffer, True)
                txtInp.SelectionStart = usrBufferEidt.shtCurosor
            ' Typing a separator jumps past the next matching separator, unless the caret already
            ' sits right after one; in "2_/__/__" with the caret at 1, "/" moves it to 3, the
            ' start of the month.
            Case "/", " ", ":"
                If usrBufferEidt.strLeftString.Length > 0 AndAlso subDateInputSpliterCheck(usrBufferEidt.strLeftString.Last) Then    '/キーを押された場合
                Else
                    shtBuffer = InStr(usrBufferEidt.shtCurosor + 1, usrBufferEidt.strBuffer, strKeyChar)
                    If shtBuffer <> 0 Then
                        ' InStr's one-based position equals the zero-based index just after the
                        ' separator.
                        txtInp.SelectionStart = shtBuffer
                    End If
                End If
            ' Digits need a free "_" slot or a selection; an existing digit must be deleted or
            ' selected before it can be overwritten.
            Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                usrInputSecialParamater.blnTextChangeCompel = True
                ' With a selection the digit fills its first slot and the rest become "_":
                ' selecting all of "24/12/31" and typing 5 gives "5_/__/__". This path does not
                ' run subInputDateCheck.
                If usrBufferEidt.shtSelectLength Then
                    For shtIndex = 1 To usrBufferEidt.shtSelectLength
                        If Not subDateInputSpliterCheck(Mid$(usrBufferEidt.strSelectString, shtIndex, 1)) Then
                            Mid$(usrBufferEidt.strSelectString, shtIndex, 1) = strKeyChar
                            strKeyChar = "_"
                        End If
                    Next
                    subFormatDisplay(usrBufferEidt.strLeftString & usrBufferEidt.strSelectString & usrBufferEidt.strRightString, True)
                    usrBufferEidt.shtCurosor += 1
                    ' If a separator follows the filled slot, the caret skips it to the start of
                    ' the next field.
                    If subDateInputSpliterCheck(Mid$(usrBufferEidt.strBuffer, usrBufferEidt.shtCurosor + 1, 1)) Then
                        usrBufferEidt.shtCurosor += 1
                    End If
                    txtInp.SelectionStart = usrBufferEidt.shtCurosor
                ElseIf Mid$(usrBufferEidt.strBuffer, usrBufferEidt.shtCurosor + 1, 1) = "_" Then
                    ' The digit is tried on a copy; if subInputDateCheck rejects the result, the
                    ' text stays as it was.
                    Mid$(usrBufferEidt.strBuffer, usrBufferEidt.shtCurosor + 1, 1) = strKeyChar
                    If Not subInputDateCheck(usrBufferEidt.strBuffer) Then
                        subFormatDisplay(usrBufferEidt.strBuffer, True)
                        ' In "24/1_/__" with the caret at 4, typing 2 gives "24/12/__" and the
                        ' caret lands at 6, past the "/"; typing 3 would give month 13 and be
                        ' refused.
                        If subDateInputSpliterCheck(Mid$(usrBufferEidt.strBuffer, usrBufferEidt.shtCurosor + 2, 1)) Then
                            txtInp.SelectionStart = usrBufferEidt.shtCurosor + 2
                        Else
                            txtInp.SelectionStart = usrBufferEidt.shtCurosor + 1
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Forwards the click to the host with the button as sender.
    ''' </summary>
    Private Sub InpExButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InpExButton.Click '実行ボタンが押された場合のイベント
        RaiseEvent inpExClick(sender, e)
    End Sub

    ''' <summary>
    ''' Forwards every text change to the host, including rewrites made by this control.
    ''' </summary>
    Private Sub txtInp_TextCgange(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInp.TextChanged '文字が変更された場合
        RaiseEvent inpExTextCganged(sender, e)
    End Sub

    ''' <summary>
    ''' Setting e.Cancel keeps focus in the control. Empty text, or a date mask with no digit,
    ''' skips all checks.
    ''' </summary>
    Private Sub InputEx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        ' Leaving is allowed unless a check below sets Cancel.
        e.Cancel = False
        Dim strBuffer As String = txtInp.Text
        Dim decBuffer As Decimal
        Dim strDateValue As String

        ' Empty text passes every mode unchecked.
        If strBuffer.Length < 1 Then Exit Sub
        Select Case usrInputSecialParamater.eInputMode
            Case eInputMode.inpExNumber, eInputMode.inpExNumberComma

                ' With range checking on, the number must lie within the bounds: with 0 to 100,
                ' "1,234" converts to 1234 and focus stays. Text that does not parse counts as 0.
                If usrInputSecialParamater.blnRengeCheck Then
                    decBuffer = fncNumericConvert(strBuffer)
                    If decBuffer < usrInputSecialParamater.decMinimum OrElse _
                        usrInputSecialParamater.decMaximum < decBuffer Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

            ' String modes never cancel; over-long text, e.g. from the context menu's cut or the
            ' TextBox's own editing, is cut to the integer length, so "abcdefg" with a limit of 5
            ' becomes "abcde".
            Case eInputMode.inpExString, eInputMode.inpExMultilineString                            '文字列入力形式はなにか群でテキストの設定
                If strBuffer.Length > usrInputSecialParamater.shtIntegerLength Then
                    txtInp.Text = strBuffer.Substring(0, usrInputSecialParamater.shtIntegerLength)
                End If

            Case eInputMode.inpExColculate

                ' The column needs some expression to be created as a computed column; the one row
                ' exists so Rows(0)(0) can read the result of whatever expression is assigned
                ' later.
                If _dt Is Nothing Then
                    _dt = New Data.DataTable
                    _dt.Columns.Add("Value", GetType(Decimal), "1+1")
                    _dt.Rows.Add(_dt.NewRow)
                End If

                ' Before evaluation every "@" becomes the base value, so with 100 as base "@*1.08"
                ' is evaluated as "100*1.08".
                Dim dcmbuff As Decimal
                Dim shtSign As Short

                '四則演算時@を置換える
                strBuffer = strBuffer.Replace("@", usrInputSecialParamater.decBaseValue.ToString)
                '計算式を解析し、計算結果を出してから四捨五入などを行う。
                Try
                    ' An expression the DataTable cannot parse or compute throws, and the Catch
                    ' below keeps focus in the control.
                    _dt.Columns(0).Expression = strBuffer
                    dcmbuff = CDec(_dt.Rows(0)(0))
                    ' Scales to the decimal places, rounds by inpExRound and scales back: 108.456
                    ' with 2 decimals gives 10845.6, which is 10846 and 108.46 rounded or up, and
                    ' 10845 and 108.45 rounded down.
                    dcmbuff = (fncRoundValue(dcmbuff * (10 ^ usrInputSecialParamater.shtFloatLength), _
                                                usrInputSecialParamater.shtRound)) / (10 ^ usrInputSecialParamater.shtFloatLength)
                    ' The sign is set aside so the digit count below measures only the magnitude;
                    ' a negative result without minus allowed keeps focus.
                    shtSign = 1
                    If dcmbuff < 0 Then
                        If usrInputSecialParamater.blnMinusInput Then
                            shtSign = -1
                            dcmbuff *= -1
                        Else
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If

                    ' A whole part with more digits than allowed keeps focus: with a limit of 3,
                    ' 1234.5 gives "1234", four digits.
                    If Int(dcmbuff).ToString.Length > usrInputSecialParamater.shtIntegerLength Then
                        e.Cancel = True
                    ElseIf usrInputSecialParamater.blnRengeCheck Then
                        ' The range is checked on the signed value.
                        decBuffer = dcmbuff * shtSign
                        If decBuffer < usrInputSecialParamater.decMinimum OrElse _
                            usrInputSecialParamater.decMaximum < decBuffer Then
                            e.Cancel = True
                        End If
                    End If
                    ' On success the expression is replaced by its numeric result, so the field
                    ' shows a number afterwards.
                    If e.Cancel = False Then
                        txtInp.Text = (dcmbuff * shtSign).ToString
                    End If
                Catch ex As Exception
                    ' Any failure during evaluation, rounding or conversion keeps focus instead of
                    ' propagating.
                    e.Cancel = True
                    Exit Sub
                End Try

            ' Only the four date modes reach here, since number, string, multiline and calculate
            ' modes have their own cases.
            Case Else
                strDateValue = subDateValueGet()
                ' In date modes a mask with no digit counts as empty text. Otherwise the mask
                ' without "_" must parse as a date. It is then rewritten in the mode's format;
                ' otherwise leaving is cancelled.
                If Not strDateValue Like "*#*" Then Exit Sub
                If IsDate(strDateValue) Then
                    ' A date that parses is rewritten in the mode's format, so partly typed fields
                    ' come back in full, e.g. with two-digit month and day.
                    If usrInputSecialParamater.eInputMode = eInputMode.inpExSimpleDate Then
                        txtInp.Text = CDate(strDateValue).ToString("yy/MM/dd")

                    ElseIf usrInputSecialParamater.eInputMode = eInputMode.inpExFullDate Then
                        txtInp.Text = CDate(strDateValue).ToString("yyyy/MM/dd")

                    ElseIf usrInputSecialParamater.eInputMode = eInputMode.inpExSimpleDateTime Then
                        txtInp.Text = CDate(strDateValue).ToString("yy/MM/dd HH:mm")

                    Else ' = eInputMode.inpExFullDateTime
                        txtInp.Text = CDate(strDateValue).ToString("yyyy/MM/dd HH:mm")
                    End If
                Else
                    ' Digits that do not form a date keep focus in the control.
                    e.Cancel = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Copies only a selection; with nothing selected the clipboard is left as it was.
    ''' </summary>
    Private Sub cmdCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        If txtInp.SelectionLength > 0 Then
            System.Windows.Forms.Clipboard.SetDataObject(txtInp.SelectedText)
        End If
    End Sub

    ''' <summary>
    ''' Pastes clipboard text in string, multiline and calculate modes; returns False when text was
    ''' inserted and True when nothing was, because the clipboard held no text, the mode does not
    ''' paste, or the result would be too long.
    ''' </summary>
    Private Function subClipboadPaste() As Boolean
        Dim strBuffer As String
        ' Text formats only; images and other data are ignored.
        If Clipboard.GetDataObject.GetDataPresent(DataFormats.Text) Then                        'テキスト形式かどうか
            Select Case usrInputSecialParamater.eInputMode
                ' Number and date modes are not listed, so paste does nothing there.
                Case eInputMode.inpExString, eInputMode.inpExMultilineString, eInputMode.inpExColculate
                    strBuffer = Clipboard.GetDataObject.GetData("System.String", True)
                    If inpExInvalidCharacter IsNot Nothing Then
                        For Each Character As Char In inpExInvalidCharacter
                            strBuffer = strBuffer.Replace(CStr(Character), "")
                        Next
                    End If
                    ' Single-line string mode also strips line breaks, tabs, NUL and backspace
                    ' characters, so a pasted block becomes one line.
                    If usrInputSecialParamater.eInputMode = eInputMode.inpExString Then
                        strBuffer = strBuffer.Replace(vbCr, "")
                        strBuffer = strBuffer.Replace(vbLf, "")
                        strBuffer = strBuffer.Replace(vbNullChar, "")
                        strBuffer = strBuffer.Replace(vbTab, "")
                        strBuffer = strBuffer.Replace(vbBack, "")

                    End If
                    ' The snapshot supplies the selection that the pasted text replaces.
                    subResultEdit()
                    ' The length after pasting is current length minus selection plus pasted text;
                    ' with a limit of 10, 8 characters, 2 selected and 5 pasted gives 11, so
                    ' nothing is pasted rather than a cut-down part.
                    If usrBufferEidt.shtLength - usrBufferEidt.shtSelectLength + strBuffer.Length _
                        > usrInputSecialParamater.shtIntegerLength Then
                        Return True
                    Else
                        subFormatDisplay(usrBufferEidt.strLeftString & strBuffer & usrBufferEidt.strRightString, True)
                        ' The caret goes just after the pasted text, since rewriting Text loses
                        ' it.
                        txtInp.Select((usrBufferEidt.strLeftString & strBuffer).Length, 0)
                        usrInputSecialParamater.blnTextChangeCompel = True
                        Return False
                    End If
            End Select
        End If
        Return True
    End Function

    ''' <summary>
    ''' The result is not needed here; the same mode and length rules apply as for Ctrl+V.
    ''' </summary>
    Private Sub cmdPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPaste.Click
        subClipboadPaste()
    End Sub

    ''' <summary>
    ''' Works only on a selection.
    ''' </summary>
    Private Sub cmdCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCut.Click
        If txtInp.SelectionLength > 0 Then
            System.Windows.Forms.Clipboard.SetDataObject(txtInp.SelectedText)
            ' The TextBox removes the selection itself, without going through the mode handlers.
            txtInp.Cut()
        End If
    End Sub
End Class
