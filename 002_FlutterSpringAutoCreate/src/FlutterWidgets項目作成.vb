' Turns definition row j of the active sheet into a Flutter widget snippet and returns it as text,
' or returns an empty string when the row yields nothing. Each call reads sheet-wide values from
' row 1 and the row's own columns, and sets the shared C_URL_SUFFIX and C_必須ディフォルト. It then looks
' up column 10 in the constant table to find the widget kind, and hands the row's values to the
' matching builder. KBN selects which builder variant is produced. For KBN "AV" rows whose column
' 5 is filled, most kinds are wrapped in a Dart if/else on the form's messageForm.mode, so insert
' modes and other modes get different variants. SRCH区分 and column 15 drive the search-only
' behaviour.
Imports NPOI.SS.UserModel
Imports NPOI.HSSF.Extractor
Imports NPOI.XSSF.UserModel
Imports NPOI.HSSF.UserModel

''' <summary>
''' Holds the single row-to-snippet entry point; it declares no fields and works only through the
''' sheet accessors and the shared builder functions.
''' </summary>
Public Class FlutterWidgets項目作成
    ''' <summary>
    ''' Returns the snippet for row j. SRCH区分 is compared with "SRCH" after upper-casing. KBN is
    ''' compared case-sensitively with "AV", "LS", "昇順降順項目" and "昇順降順項目タイトル"; any other value is
    ''' passed to the builders as it stands. DBコード項目Array is only forwarded to
    ''' Flutter_hinagata_DBプルダウン.
    ''' </summary>
    Public Function Flutter_hinagata_出力行(ByRef j, ByRef SRCH区分, ByRef KBN, ByRef DBコード項目Array)

        ' Widget kind taken from column 8 of the matching constant-table row. When no row matches
        ' it stays Nothing, no branch below applies, and the function returns an empty string.
        Dim コンスタント

        'URL作成
        C_URL_SUFFIX = UCase(Trim(Cells(1, 15)))

        'キャメルケース変換
        Dim prgName
        ' Program name used in the emitted Dart identifiers, taken from row 1 column 3 and
        ' lowercased before conversion. It is reread on every call. C_URL_SUFFIX above is also set
        ' on every call, even when the function later returns empty.
        prgName = キャメル変換(LCase(Cells(1, 3)), False)

        ' Attribute length of the row; feeds both 入力桁取得 and 文字桁表示取得 below and is also passed
        ' unchanged to most builders.
        Dim 属性長
        属性長 = 属性の桁数算出(j)

        Dim c必須
        Dim c桁固定名
        Dim colspan
        Dim itemNameBig
        Dim itemName
        Dim tdPercent

        ' Reset on every call, so a search row, which never reads column 13, does not keep the
        ' previous row's default.
        C_必須ディフォルト = ""
        ' Suffix of the length hint (N文字以内); cleared below only for non-search forms whose column 11 holds ○.
        c桁固定名 = "以内"
        ' Kept as the text "true" or "false". Each IIf below compares it with True to decide
        ' whether Flutter必須表示取得() is passed, while the image and file builders receive the text
        ' itself.
        c必須 = "false"
        ' Camel-cased column 4 with False; this is the field name handed to every builder.
        itemName = キャメル変換(Cells(j, 4), False)
        ' Same source as itemName; only the second argument of キャメル変換 differs, and only the
        ' image and file builders use it.
        itemNameBig = キャメル変換(Cells(j, 4), True)

        Dim 項目名日本語
        Dim SRCH検索文字条件コード
        ' Stays empty except on search forms, where it holds column 15; the value "FromTo" in that
        ' column also selects the range builders below.
        SRCH検索文字条件コード = ""

        '大文字変換
        Select Case UCase(SRCH区分)
            ' Search forms ignore columns 11 to 13. Other forms read the length-suffix marker, the
            ' required marker and the default from those columns.
            Case "SRCH"
                SRCH検索文字条件コード = Cells(j, 15)
            Case Else
                If Cells(j, 11) = "○" Then
                    ' A ○ in column 11 drops the 以内 suffix, so 文字桁表示取得 receives an empty second
                    ' argument.
                    c桁固定名 = ""
                End If
                If Cells(j, 12) = "○" Then
                    c必須 = "true"
                End If
                C_必須ディフォルト = Cells(j, 13)
        End Select

        ' Both branches give "String", so a BIGINT column is handled like every other type here.
        Dim LongOrString
        Select Case UCase(Cells(j, 7))
            Case "BIGINT"
                LongOrString = "String"
            Case Else
                LongOrString = "String"
        End Select

        Dim コンスタントテーブル_行
        Dim Flutter_hinagata_出力行_外枠
        ' Accumulates the snippet; each branch appends to it and ends its last line with vbCrLf.
        Flutter_hinagata_出力行_外枠 = ""

        ' Set to ○ only when the matched constant row has ○ in column 3 or 4; it then picks the
        ' numeric FromTo builder over the plain one.
        Dim 入力ルール１

        Dim code_key_value

        ' Linear scan of the constant table between the two bound constants, comparing column 10
        ' of row j with column 1. Exit For keeps the first match, so a duplicate key later in the
        ' table is never read.
        For コンスタントテーブル_行 = const項目チェック内容と必要パラメータ開始行 To const項目チェック内容と必要パラメータ終了行 Step 1
            If Cells(j, 10) = CellsForコンスタント(コンスタントテーブル_行, 1) Then
                コンスタント = CellsForコンスタント(コンスタントテーブル_行, 8)
                If CellsForコンスタント(コンスタントテーブル_行, 3) = "○" Or CellsForコンスタント(コンスタントテーブル_行, 4) = "○" Then
                    入力ルール１ = "○"
                End If
                Exit For
            End If
        Next

        '◆末尾の必須対象とならない項目名
        If (Cells(j, 3) = "登録日時" Or Cells(j, 3) = "更新日時") And KBN = "AV" Then
            ' Rows whose column 3 is exactly 登録日時 or 更新日時 produce nothing for KBN "AV", whatever
            ' their widget kind.
            Flutter_hinagata_出力行 = ""
            Exit Function
        End If

        '◆昇順降順
        If (KBN = "昇順降順項目" Or KBN = "昇順降順項目タイトル") Then
            ' Sort rows return before 項目名日本語取得 runs. Only the listed kinds yield a sort entry; any
            ' other kind, including an unmatched one, yields an empty string. The title variant
            ' also passes column 3.
            Flutter_hinagata_出力行_外枠 = ""
            If (コンスタント = "通常項目01" Or
                    コンスタント = "年月日01" Or
                    コンスタント = "検索ラジオボタン・入力プルダウン" Or
                    コンスタント = "検索チェックボックス・入力プルダウン" Or
                    コンスタント = "検索プルダウン・入力ラジオボタン" Or
                    コンスタント = "検索ラジオボタン・入力ラジオボタン" Or
                    コンスタント = "検索プルダウン・入力プルダウン" Or
                    コンスタント = "検索・入力Ajax" Or
                    コンスタント = "メールアドレスの書式" Or
                    コンスタント = "ファイル" Or
                    コンスタント = "画像01") Then
                If KBN = "昇順降順項目" Then
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_ListView_昇順降順項目(itemName)
                Else
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_ListView_昇順降順項目タイトル(itemName, Cells(j, 3))
                End If
            End If
            Flutter_hinagata_出力行 = Flutter_hinagata_出力行_外枠
            Exit Function
        End If

        項目名日本語 = 項目名日本語取得(j)

        ' Each branch below appends to the accumulator, and the result is returned at the end; a
        ' kind not named in any branch returns empty.
        If コンスタント = "通常項目01" Then

            ' Date-like column types are compared upper-cased. A search row with FromTo gets the
            ' range builder; any other row gets the single date field, with Cells(j, 10) and two
            ' empty strings.
            If UCase(Cells(j, 7)) = "DATE" Or UCase(Cells(j, 7)) = "TIMESTAMP" Or UCase(Cells(j, 7)) = "DATETIME" Then
                If UCase(SRCH区分) = "SRCH" And Cells(j, 15) = "FromTo" Then
                    '   日付-年月日FromTO（範囲検索）値項目
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_年月日FromTo02(KBN, 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), itemName, prgName) & vbCrLf
                Else
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_通常項目date(KBN, 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), itemName, 入力桁取得(属性長), 属性長, Cells(j, 10), "", "", tdPercent, colspan, prgName) & vbCrLf
                End If
            Else
                ' Non-date range search uses the numeric builder when 入力ルール１ is ○ and the plain
                ' builder otherwise.
                If UCase(SRCH区分) = "SRCH" And Cells(j, 15) = "FromTo" Then
                    If (入力ルール１ = "○") Then
                        '   数字項目-FROMTO（範囲検索）値項目
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_数字項目FromTo01(KBN, 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), itemName, 入力桁取得(属性長), 属性長, Cells(j, 10), 文字桁表示取得(属性長, c桁固定名), SRCH検索文字条件コード, prgName) & vbCrLf
                    Else
                        '   通常項目008-FROMTO（範囲検索）値項目
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_通常項目FromTo01(KBN, 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), itemName, 入力桁取得(属性長), 属性長, Cells(j, 10), 文字桁表示取得(属性長, c桁固定名), SRCH検索文字条件コード, prgName) & vbCrLf
                    End If
                Else
                    '通常項目
                    If (KBN <> "AV" Or Cells(j, 5) = "") Then
                        ' Emits a single widget for every KBN except "AV", and for "AV" when
                        ' column 5 is empty.
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_通常項目01(KBN, 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), itemName, 入力桁取得(属性長), 属性長, Cells(j, 10), 文字桁表示取得(属性長, c桁固定名), SRCH検索文字条件コード, tdPercent, colspan, prgName, LongOrString) & vbCrLf
                    ElseIf Left(Cells(j, 10), 5) <> "シーケンス" Then
                        ' "AV" with column 5 filled emits a Dart if/else: modes 'ins' and 'ins_do'
                        ' get the AV variant, other modes the DV variant. With prgName "abc", the
                        ' first line is "    if (_abcForm.messageForm.mode == 'ins' ||
                        ' _abcForm.messageForm.mode == 'ins_do') {". Rows whose column 10 starts
                        ' with the five characters シーケンス skip this and emit nothing.
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & _
                        "    if (_" & prgName & "Form.messageForm.mode == 'ins' || _" & prgName & "Form.messageForm.mode == 'ins_do') {" & vbCrLf
                        '編集のときは必須を無視する
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_通常項目01(KBN, 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), itemName, 入力桁取得(属性長), 属性長, Cells(j, 10), 文字桁表示取得(属性長, c桁固定名), SRCH検索文字条件コード, tdPercent, colspan, prgName, LongOrString), 2) & vbCrLf
                        ' Both builder outputs go through 左側空白を増やす with 2 before they are placed
                        ' between the braces. The opening, else and closing lines are fixed text,
                        ' so all three must stay in this order for the Dart to balance.
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & "    } else { " & vbCrLf
                        '編集のときは必須を無視する
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_通常項目01("DV", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), itemName, 入力桁取得(属性長), 属性長, Cells(j, 10), 文字桁表示取得(属性長, c桁固定名), SRCH検索文字条件コード, tdPercent, colspan, prgName, LongOrString), 2) & vbCrLf
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & "    }" & vbCrLf
                    End If
                End If
            End If

        ElseIf (コンスタント = "検索ラジオボタン・入力プルダウン") Then
            ' code_key_value comes from column 9. A non-empty element 2 marks a DB-sourced code
            ' list; in that case element 4 and the whole array go to the DB pulldown builder,
            ' while the static builders use GetCodeKey on column 9.
            code_key_value = コード値指定内容照会(Cells(j, 9))
            If code_key_value(2) <> "" Then
                ' Radio and checkbox kinds cannot take a DB-sourced list. MsgAndFile reports this
                ' with sw and vbCritical, and generation continues, so the row is still emitted.
                ' The "10列" in the message is fixed text, not computed.
                MsgAndFile(j & "行" & 10 & "列：コード値にDBからのエレメントを指定した場合、" & vbCrLf & "項目チェック内容に「" & Cells(j, 10) & "」は指定できません。" & vbCrLf & "「検索・入力プルダウンまたは、検索・入力Ajax」を指定してください。" & vbCrLf & "PGMは正しく作成できません。が、処理は続行します。", sw, vbCritical)
            End If
            ' The list variant shows radios; the input variants show a pulldown, DB-based or
            ' code-based.
            If KBN = "LS" Then
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_ラジオボタン("LS", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, 属性長, tdPercent, colspan, prgName) & vbCrLf
            ElseIf (KBN <> "AV" Or Cells(j, 5) = "") Then
                If (code_key_value(2) <> "") Then
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_DBプルダウン(KBN, 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), code_key_value(4), itemName, tdPercent, colspan, code_key_value, DBコード項目Array, prgName, 入力桁取得(属性長), 属性長, LongOrString) & vbCrLf
                Else
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_プルダウン(KBN, 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, tdPercent, colspan, prgName, LongOrString) & vbCrLf
                End If
            Else
                ' Insert modes get the AV pulldown; other modes get DV, or DVForPK when the list
                ' is DB-sourced.
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & _
                "    if (_" & prgName & "Form.messageForm.mode == 'ins' || _" & prgName & "Form.messageForm.mode == 'ins_do') {" & vbCrLf
                If (code_key_value(2) <> "") Then
                    '編集のときは表示項目
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_DBプルダウン("AV", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), code_key_value(4), itemName, tdPercent, colspan, code_key_value, DBコード項目Array, prgName, 入力桁取得(属性長), 属性長, LongOrString), 2) & vbCrLf
                Else
                    '編集のときは表示項目
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_プルダウン("AV", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, tdPercent, colspan, prgName, LongOrString), 2) & vbCrLf
                End If
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & "    } else { " & vbCrLf
                If (code_key_value(2) <> "") Then
                    '新規のときは入力項目
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_DBプルダウン("DVForPK", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), code_key_value(4), itemName, tdPercent, colspan, code_key_value, DBコード項目Array, prgName, 入力桁取得(属性長), 属性長, LongOrString), 2) & vbCrLf
                Else
                    '新規のときは入力項目
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_プルダウン("DV", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, tdPercent, colspan, prgName, LongOrString), 2) & vbCrLf
                End If
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & "    }" & vbCrLf
            End If


        ElseIf (コンスタント = "検索チェックボックス・入力プルダウン") Then
            code_key_value = コード値指定内容照会(Cells(j, 9))
            If code_key_value(2) <> "" Then
                MsgAndFile(j & "行" & 10 & "列：コード値にDBからのエレメントを指定した場合、" & vbCrLf & "項目チェック内容に「" & Cells(j, 10) & "」は指定できません。" & vbCrLf & "「検索・入力プルダウンまたは、検索・入力Ajax」を指定してください。" & vbCrLf & "PGMは正しく作成できません。が、処理は続行します。", sw, vbCritical)
            End If
            If KBN = "LS" Then
                ' Same layout as the radio-search kind above, except that the list variant shows
                ' checkboxes.
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_チェックボックス("LS", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, 属性長, tdPercent, colspan, prgName) & vbCrLf
            ElseIf (KBN <> "AV" Or Cells(j, 5) = "") Then
                If (code_key_value(2) <> "") Then
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_DBプルダウン(KBN, 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), code_key_value(4), itemName, tdPercent, colspan, code_key_value, DBコード項目Array, prgName, 入力桁取得(属性長), 属性長, LongOrString) & vbCrLf
                Else
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_プルダウン(KBN, 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, tdPercent, colspan, prgName, LongOrString) & vbCrLf
                End If
            Else
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & _
                "    if (_" & prgName & "Form.messageForm.mode == 'ins' || _" & prgName & "Form.messageForm.mode == 'ins_do') {" & vbCrLf
                If code_key_value(2) <> "" Then
                    '編集のときは表示項目
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_DBプルダウン("AV", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), code_key_value(4), itemName, tdPercent, colspan, code_key_value, DBコード項目Array, prgName, 入力桁取得(属性長), 属性長, LongOrString), 2) & vbCrLf
                Else
                    '編集のときは表示項目
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_プルダウン("AV", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, tdPercent, colspan, prgName, LongOrString), 2) & vbCrLf
                End If
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & "    } else { " & vbCrLf
                If code_key_value(2) <> "" Then
                    '新規のときは入力項目
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_DBプルダウン("DVForPK", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), code_key_value(4), itemName, tdPercent, colspan, code_key_value, DBコード項目Array, prgName, 入力桁取得(属性長), 属性長, LongOrString), 2) & vbCrLf
                Else
                    '新規のときは入力項目
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_プルダウン("DV", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, tdPercent, colspan, prgName, LongOrString), 2) & vbCrLf
                End If
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & "    }" & vbCrLf
            End If


        ElseIf (コンスタント = "検索プルダウン・入力ラジオボタン") Then
            code_key_value = コード値指定内容照会(Cells(j, 9))
            If code_key_value(2) <> "" Then
                MsgAndFile(j & "行" & 10 & "列：コード値にDBからのエレメントを指定した場合、" & vbCrLf & "項目チェック内容に「" & Cells(j, 10) & "」は指定できません。" & vbCrLf & "「検索・入力プルダウンまたは、検索・入力Ajax」を指定してください。" & vbCrLf & "PGMは正しく作成できません。が、処理は続行します。", sw, vbCritical)
            End If
            ' A range search produces nothing for this kind.
            If UCase(SRCH区分) = "SRCH" And Cells(j, 15) = "FromTo" Then
            Else

                ' Here the roles swap: the list variant gets a pulldown, DB-based or code-based,
                ' and the input variants get radios, with the same insert/other split for "AV"
                ' rows with column 5 filled.
                If KBN = "LS" Then
                    If code_key_value(2) <> "" Then
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_DBプルダウン("LS", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), code_key_value(4), itemName, tdPercent, colspan, code_key_value, DBコード項目Array, prgName, 入力桁取得(属性長), 属性長, LongOrString) & vbCrLf
                    Else
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_プルダウン("LS", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, tdPercent, colspan, prgName, LongOrString) & vbCrLf
                    End If
                Else
                    If (KBN <> "AV" Or Cells(j, 5) = "") Then
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_ラジオボタン(KBN, 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, 属性長, tdPercent, colspan, prgName) & vbCrLf
                    Else
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & _
                        "    if (_" & prgName & "Form.messageForm.mode == 'ins' || _" & prgName & "Form.messageForm.mode == 'ins_do') {" & vbCrLf
                        '編集のときは表示項目
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_ラジオボタン("AV", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, 属性長, tdPercent, colspan, prgName), 2) & vbCrLf
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & "    } else { " & vbCrLf
                        '新規のときは入力項目
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_ラジオボタン("DV", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, 属性長, tdPercent, colspan, prgName), 2) & vbCrLf
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & "    }" & vbCrLf
                    End If
                End If
            End If

        ElseIf (コンスタント = "検索ラジオボタン・入力ラジオボタン") Then
            code_key_value = コード値指定内容照会(Cells(j, 9))

            If code_key_value(2) <> "" Then
                MsgAndFile(j & "行" & 10 & "列：コード値にDBからのエレメントを指定した場合、" & vbCrLf & "項目チェック内容に「" & Cells(j, 10) & "」は指定できません。" & vbCrLf & "「検索・入力プルダウンまたは、検索・入力Ajax」を指定してください。" & vbCrLf & "PGMは正しく作成できません。が、処理は続行します。", sw, vbCritical)
            End If

            '検索
            If (KBN <> "AV" Or Cells(j, 5) = "") Then
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_ラジオボタン(KBN, 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, 属性長, tdPercent, colspan, prgName) & vbCrLf
            Else
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & _
                "    if (_" & prgName & "Form.messageForm.mode == 'ins' || _" & prgName & "Form.messageForm.mode == 'ins_do') {" & vbCrLf
                '編集のときは表示項目
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_ラジオボタン("AV", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, 属性長, tdPercent, colspan, prgName), 2) & vbCrLf
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & "    } else { " & vbCrLf

                '新規のときは入力項目
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_ラジオボタン("DV", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, 属性長, tdPercent, colspan, prgName), 2) & vbCrLf
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & "    }" & vbCrLf
            End If

        ElseIf (コンスタント = "検索プルダウン・入力プルダウン" Or コンスタント = "検索・入力Ajax") Then
            ' No warning here, because these kinds accept DB-sourced lists; a range search again
            ' yields nothing.
            code_key_value = コード値指定内容照会(Cells(j, 9))
            If UCase(SRCH区分) = "SRCH" And Cells(j, 15) = "FromTo" Then
            Else
                '検索
                If (KBN <> "AV" Or Cells(j, 5) = "") Then
                    If code_key_value(2) <> "" Then
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_DBプルダウン(KBN, 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), code_key_value(4), itemName, tdPercent, colspan, code_key_value, DBコード項目Array, prgName, 入力桁取得(属性長), 属性長, LongOrString) & vbCrLf
                    Else
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_プルダウン(KBN, 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, tdPercent, colspan, prgName, LongOrString) & vbCrLf
                    End If
                Else
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & _
                    "    if (_" & prgName & "Form.messageForm.mode == 'ins' || _" & prgName & "Form.messageForm.mode == 'ins_do') {" & vbCrLf
                    If (code_key_value(2) <> "") Then
                        '編集のときは表示項目
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_DBプルダウン("AV", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), code_key_value(4), itemName, tdPercent, colspan, code_key_value, DBコード項目Array, prgName, 入力桁取得(属性長), 属性長, LongOrString), 2) & vbCrLf
                    Else
                        '編集のときは表示項目
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_プルダウン("AV", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, tdPercent, colspan, prgName, LongOrString), 2) & vbCrLf
                    End If
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & "    } else { " & vbCrLf
                    If (code_key_value(2) <> "") Then
                        '新規のときは入力項目
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_DBプルダウン("DVForPK", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), code_key_value(4), itemName, tdPercent, colspan, code_key_value, DBコード項目Array, prgName, 入力桁取得(属性長), 属性長, LongOrString), 2) & vbCrLf
                    Else
                        '新規のときは入力項目
                        Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_プルダウン("DV", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), GetCodeKey(Cells(j, 9)), itemName, tdPercent, colspan, prgName, LongOrString), 2) & vbCrLf
                    End If
                    Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & "    }" & vbCrLf

                End If
            End If

        ElseIf (コンスタント = "メールアドレスの書式") Then


            If (KBN <> "AV" Or Cells(j, 5) = "") Then
                ' Mail rows pass an empty string where other builders take Cells(j, 10), and they
                ' use the plain AV/DV split.
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_メールアドレスの書式(KBN, 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), itemName, 入力桁取得(属性長), 属性長, "", 文字桁表示取得(属性長, c桁固定名), SRCH検索文字条件コード, tdPercent, colspan, prgName) & vbCrLf
            Else
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & _
                "    if (_" & prgName & "Form.messageForm.mode == 'ins' || _" & prgName & "Form.messageForm.mode == 'ins_do') {" & vbCrLf
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_メールアドレスの書式("AV", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), itemName, 入力桁取得(属性長), 属性長, "", 文字桁表示取得(属性長, c桁固定名), SRCH検索文字条件コード, tdPercent, colspan, prgName), 2) & vbCrLf
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & "    } else { " & vbCrLf
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & 左側空白を増やす(Flutter_hinagata_メールアドレスの書式("DV", 項目名日本語, IIf(c必須 = True, Flutter必須表示取得(), ""), itemName, 入力桁取得(属性長), 属性長, "", 文字桁表示取得(属性長, c桁固定名), SRCH検索文字条件コード, tdPercent, colspan, prgName), 2) & vbCrLf
                Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & "    }" & vbCrLf
            End If

        ElseIf (コンスタント = "画像01") Then
            ' Image and file rows have no insert/edit split and receive the required flag and
            ' itemNameBig directly.
            Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_画像01(KBN, 項目名日本語, itemName, "", prgName, 主キー列作成(""), tdPercent, colspan, c必須, itemNameBig) & vbCrLf
        ElseIf (コンスタント = "ファイル") Then
            ' Same call shape as the image row; only the builder differs.
            Flutter_hinagata_出力行_外枠 = Flutter_hinagata_出力行_外枠 & Flutter_hinagata_ファイル(KBN, 項目名日本語, itemName, "", prgName, 主キー列作成(""), tdPercent, colspan, c必須, itemNameBig) & vbCrLf
        End If
        ' Returns the accumulated text, which is empty when the kind matched no branch or when a
        ' range search skipped it.
        Flutter_hinagata_出力行 = Flutter_hinagata_出力行_外枠

    End Function

End Class
