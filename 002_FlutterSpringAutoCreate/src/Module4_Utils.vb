' Loads template files from folders beside the workbook and provides the helpers used to turn
' cached sheet rows into Java, resource, SQL and Flutter source text. HinagataReadAll fills
' module-level tables with template text. Callers pick one template by file name, apply ordered
' placeholder replacements to it, and pass the result to フォルダ指定File出力, which writes it under
' 作成先フォルダ. Sheet values are read through Cells and its variants, which index cached per-sheet
' arrays rather than a live workbook. The row-based builders treat row 10 onward as item rows and
' stop at the first blank column 4.
Option Explicit On
''' <summary>
''' Each hinagata array below is a table filled by HinagataRead. Row 0 is unused, column 1 holds a
''' file name and column 2 holds that file's text. hinagataグループ名指定のhinagata変換 looks templates up by
''' that file name.
''' </summary>
Module Module4_Utils

    '************** Hinagata Read
    Public hinagataControllerAdminComm As Object(,)
    Public hinagataControllerAdminFlutter As Object(,)
    Public hinagataControllerAdminPc As Object(,)
    Public hinagataCsv As Object(,)
    Public hinagataEntity As Object(,)
    Public hinagataEntityKey As Object(,)
    Public hinagataForm As Object(,)
    Public hinagataFForm As Object(,)
    Public hinagataRepository As Object(,)
    Public hinagataService As Object(,)
    Public hinagataServiceImpl As Object(,)
    Public hinagataUpload As Object(,)
    Public hinagataUtils As Object(,)
    Public hinagataResources As Object(,)
    Public hinagataResourcesMail As Object(,)
    Public hinagataResourcesView As Object(,)
    Public hinagataResourcesViewParts As Object(,)
    Public hinagataSql As Object(,)

    Public hinagataLibFlutter As Object(,)
    Public hinagataAffairsFlutter As Object(,)
    Public hinagataAffairsPartsFlutter As Object(,)
    Public hinagataFormFlutter As Object(,)
    Public hinagataUtilsFlutter As Object(,)

    ''' <summary>
    ''' The dummy argument is never read. Each call re-dimensions every table, so earlier contents
    ''' are replaced. The calls are independent of each other, so their order does not matter.
    ''' </summary>
    Public Sub HinagataReadAll(dummy)
        Call HinagataRead(hinagataControllerAdminComm, ActiveWorkbookPathを編集() & "\hinagata\java\controller\admincomm")
        Call HinagataRead(hinagataControllerAdminFlutter, ActiveWorkbookPathを編集() & "\hinagata\java\controller\adminflutter")
        Call HinagataRead(hinagataControllerAdminPc, ActiveWorkbookPathを編集() & "\hinagata\java\controller\adminpc")
        Call HinagataRead(hinagataCsv, ActiveWorkbookPathを編集() & "\hinagata\java\csv")
        Call HinagataRead(hinagataEntity, ActiveWorkbookPathを編集() & "\hinagata\java\entity")
        Call HinagataRead(hinagataEntityKey, ActiveWorkbookPathを編集() & "\hinagata\java\entity\key")
        Call HinagataRead(hinagataForm, ActiveWorkbookPathを編集() & "\hinagata\java\form")
        Call HinagataRead(hinagataFForm, ActiveWorkbookPathを編集() & "\hinagata\java\fform")
        Call HinagataRead(hinagataRepository, ActiveWorkbookPathを編集() & "\hinagata\java\repository")
        Call HinagataRead(hinagataService, ActiveWorkbookPathを編集() & "\hinagata\java\service")
        Call HinagataRead(hinagataServiceImpl, ActiveWorkbookPathを編集() & "\hinagata\java\service\impl")
        Call HinagataRead(hinagataUpload, ActiveWorkbookPathを編集() & "\hinagata\java\upload")
        Call HinagataRead(hinagataUtils, ActiveWorkbookPathを編集() & "\hinagata\java\utils")

        Call HinagataRead(hinagataResources, ActiveWorkbookPathを編集() & "\hinagata\resources")
        Call HinagataRead(hinagataResourcesMail, ActiveWorkbookPathを編集() & "\hinagata\resources\mail")
        Call HinagataRead(hinagataResourcesView, ActiveWorkbookPathを編集() & "\hinagata\resources\View")
        Call HinagataRead(hinagataResourcesViewParts, ActiveWorkbookPathを編集() & "\hinagata\resources\ViewParts")
        Call HinagataRead(hinagataSql, ActiveWorkbookPathを編集() & "\hinagata\sql")

        Call HinagataRead(hinagataLibFlutter, ActiveWorkbookPathを編集() & "\hinagata\flutter\lib")
        Call HinagataRead(hinagataAffairsFlutter, ActiveWorkbookPathを編集() & "\hinagata\flutter\lib\affairs")
        Call HinagataRead(hinagataAffairsPartsFlutter, ActiveWorkbookPathを編集() & "\hinagata\flutter\lib\affairsParts")
        Call HinagataRead(hinagataFormFlutter, ActiveWorkbookPathを編集() & "\hinagata\flutter\lib\form")
        Call HinagataRead(hinagataUtilsFlutter, ActiveWorkbookPathを編集() & "\hinagata\flutter\lib\utils")
    End Sub

    ''' <summary>
    ''' Wraps the required mark in an orange font tag for HTML views. The Flutter variant below
    ''' returns the same mark without markup.
    ''' </summary>
    Public Function 必須表示取得() As Object
        Return "<font color=""#FF6600"">" & C_HISSU_HYOUJI & "</font>"
    End Function

    Public Function Flutter必須表示取得() As Object
        Return C_HISSU_HYOUJI
    End Function

    ''' <summary>
    ''' Joins the digit count, the literal 文字 and the suffix. For example, 20 and "X" give "20文字X".
    ''' </summary>
    Public Function 文字桁表示取得(ByRef 桁数, ByRef 桁固定名) As Object
        Return 桁数 & "文字" & 桁固定名
    End Function

    ''' <summary>
    ''' The input width is 1.5 times the digit count, capped at 50. Math.Round rounds halves to
    ''' even, so 5 gives 8 (from 7.5), 3 gives 4 (from 4.5), and 40 gives 60, which is clamped to
    ''' 50.
    ''' </summary>
    Public Function 入力桁取得(ByRef 桁数) As Object
        入力桁取得 = Math.Round(桁数 * 1.5)
        If 入力桁取得 > 50 Then
            入力桁取得 = 50
        End If
    End Function

    ''' <summary>
    ''' Returns the trailing run of letters, digits and underscores that follows the last other
    ''' character. For "a.b.code_x" the scan finds "." at position 4 and returns Mid from 5, which
    ''' is "code_x". A value made only of such characters has no separator, so the result stays "".
    ''' </summary>
    Public Function GetCodeKey(ByRef コード値) As Object
        Dim wkLen
        Dim i

        GetCodeKey = ""
        If コード値 <> "" Then
            wkLen = Len(コード値)
            If wkLen > 0 Then
                ' Runs down to position 1, so only the last character is never tested.
                For i = wkLen - 1 To 1 Step -1
                    If Not ((Mid(コード値, i, 1) >= "A" And Mid(コード値, i, 1) <= "Z") Or
                       (Mid(コード値, i, 1) >= "a" And Mid(コード値, i, 1) <= "z") Or
                       (Mid(コード値, i, 1) >= "0" And Mid(コード値, i, 1) <= "9") Or
                       (Mid(コード値, i, 1) = "_")) Then
                        GetCodeKey = Mid(コード値, i + 1, wkLen - i)
                        Exit For
                    End If
                Next i
            End If
        End If
    End Function

    ''' <summary>
    ''' Reads from the active sheet's cached array. All the sheet readers below funnel into
    ''' CellsOnIDX.
    ''' </summary>
    Public Function Cells(ByRef 行 As Integer, ByRef 列 As Integer) As String
        Return CellsOnIDX(アクティブシートIDX, 行, 列)
    End Function

    Public Function CellsForコンスタント(ByRef 行 As Integer, ByRef 列 As Integer) As String
        Return CellsOnIDX(TOOL用コンスタントIDX, 行, 列)
    End Function

    ''' <summary>
    ''' The sheet name is turned into an index through シートIDXMap before the cached array is read.
    ''' </summary>
    Public Function CellsOnSheetName(ByRef sheetName As String, ByRef 行 As Integer, ByRef 列 As Integer) As String
        Return CellsOnIDX(シートIDXMap(sheetName), 行, 列)
    End Function

    Public Function CellsOnIDX(ByRef idx As Integer, ByRef 行 As Integer, ByRef 列 As Integer) As String
        ' An unset cell comes back as "" so callers can compare against "" without null checks.
        ' Other values are converted to String by the return type.
        If シート配列達(idx)(行, 列) Is Nothing Then
            CellsOnIDX = ""
        Else
            CellsOnIDX = シート配列達(idx)(行, 列)
        End If
    End Function

    ''' <summary>
    ''' Column 5 holds an item's key order number. The first pass finds the largest order so the
    ''' array can be sized, with slot 0 left unused.
    ''' </summary>
    Public Function 主キー列作成(ByRef 値のエリア名)
        Dim i As Object
        Dim wk As Object
        Dim j As Object
        Dim arr() As Object
        Dim wkStr As String

        i = 10
        wk = 0
        ' Item rows begin at row 10, and the list ends at the first row whose column 4 is blank.
        Do Until Cells(i, 4) = ""
            If Cells(i, 5) <> "" AndAlso Cells(i, 5) > wk Then
                wk = CInt(Cells(i, 5))
            End If
            i = i + 1
        Loop
        ReDim arr(wk)

        i = 10
        Do Until Cells(i, 4) = ""
            If Cells(i, 5) <> "" Then
                ' Each camel-cased column 4 name is stored at the slot given by its order number,
                ' so the output follows key order, not row order.
                arr(Cells(i, 5)) = キャメル変換(Cells(i, 4), False)
            End If
            i = i + 1
        Loop

        wkStr = ""
        ' For area "row" and keys user_id (order 1) and item_cd (order 2), the result is
        ' "row['userId']_row['itemCd']" once the leading "_" is stripped. An order number that is
        ' skipped leaves its slot empty, and that slot produces "['']".
        For j = 1 To UBound(arr)
            wkStr = wkStr & "_" & 値のエリア名 & "['" & arr(j) & "']"
        Next
        主キー列作成 = Mid(wkStr, Len("_") + 1)
    End Function


    ''' <summary>
    ''' Uses the same two passes as 主キー列作成 but returns the array itself. Index i holds the
    ''' camel-cased name of key number i, and index 0 is empty.
    ''' </summary>
    Public Function IdxPk列順配列作成(ByRef 値のエリア名)
        Dim i As Object
        Dim wk As Object
        Dim arr() As Object

        i = 10
        wk = 0
        Do Until Cells(i, 4) = ""
            If Cells(i, 5) <> "" AndAlso Cells(i, 5) > wk Then
                wk = CInt(Cells(i, 5))
            End If
            i = i + 1
        Loop
        ReDim arr(wk)

        i = 10
        Do Until Cells(i, 4) = ""
            If Cells(i, 5) <> "" Then
                arr(Cells(i, 5)) = キャメル変換(Cells(i, 4), False)
            End If
            i = i + 1
        Loop
        IdxPk列順配列作成 = arr
    End Function

    ''' <summary>
    ''' Groups code-linked search items into wkArray(group, part, level). Level 1 to 3 stands for
    ''' 大分類, 中分類 and 小分類. Part 1 holds the group header (code item name and pre-process name), part
    ''' 2 the camel item names, part 3 the display names, part 4 column 15 and part 5 the column 10
    ''' kind. Row 0 and part 0 are unused.
    ''' </summary>
    Public Function DBコード項目Array作成(ByRef idx検索項目順配列, ByRef SRCH区分, ByRef KBN)
        Dim i
        Dim j, m
        Dim idx
        Dim wk, wk3
        Dim wkItem
        Dim wkCodeArray
        Dim wkArray

        ReDim wkArray(UBound(idx検索項目順配列), 5, 3)

        ' Nothing is grouped unless the list has an upper bound above 1. Otherwise every slot of
        ' the returned array stays empty.
        If UBound(idx検索項目順配列) > 1 Then
            m = 0
            For i = 1 To UBound(idx検索項目順配列)
                If Not (IsDBNull(idx検索項目順配列(i)) Or IsNothing(idx検索項目順配列(i))) Then
                    ' Each entry is a comma-separated string whose first field is the sheet row
                    ' number.
                    wk3 = Split(idx検索項目順配列(i), ",")
                    idx = wk3(0)
                    If Cells(idx, 10) = "検索・入力プルダウン" Or Cells(idx, 10) = "検索・入力Ajax" Then
                        If Cells(idx, 9) <> "" Then
                            wkCodeArray = コード値指定内容照会(Cells(idx, 9))
                            ' Only specs with a non-empty second dot segment take part. A spec
                            ' with a single dot is excluded, because コード値指定内容照会 moves its second
                            ' segment to slot 4.
                            If wkCodeArray(2) <> "" Then
                                Dim 既存グループあり
                                既存グループあり = False
                                For j = 1 To m
                                    ' A 大分類 entry always starts a new group. Other levels join a
                                    ' group whose pre-process name matches, and if none matches
                                    ' they start one. In both cases the fields below are written
                                    ' to group m, the most recently started group.
                                    If wkCodeArray(3) <> "大分類" And wkArray(j, 1, 2) = wkCodeArray(4) Then
                                        既存グループあり = True
                                        Exit For
                                    End If
                                Next
                                If 既存グループあり = False Then
                                    m = m + 1
                                    wkArray(m, 1, 1) = wkCodeArray(1)
                                    wkArray(m, 1, 2) = wkCodeArray(4)
                                End If

                                wkItem = キャメル変換(Cells(idx, 4), False)
                                wk = 項目名日本語取得(idx)
                                ' For KBN values AV and DV, a non-empty C_TDインデントデータ column 5
                                ' replaces the display name taken from column 16 or column 3.
                                If (KBN = "AV" Or KBN = "DV") AndAlso C_TDインデントデータ(idx, 5) <> "" Then
                                    wk = C_TDインデントデータ(idx, 5)
                                End If

                                If wkCodeArray(3) = "大分類" Then
                                    ' Each level may only be filled after the levels above it and
                                    ' before those below it. A violation is reported with the row,
                                    ' but the entry is still stored.
                                    If wkArray(m, 2, 2) <> "" Or wkArray(m, 2, 3) <> "" Then
                                        Call MsgAndFile(CStr(idx & "行" & 9 & "列目：検索項目一致条件が（大分類／中分類／小分類）の順番になっていません。"), sw, MessageBoxIcon.Error)
                                    End If
                                    wkArray(m, 2, 1) = wkItem
                                    wkArray(m, 3, 1) = wk

                                    wkArray(m, 4, 1) = Cells(idx, 15)
                                    wkArray(m, 5, 1) = Cells(idx, 10)


                                ElseIf wkCodeArray(3) = "中分類" Then
                                    If wkArray(m, 2, 1) = "" Or wkArray(m, 2, 2) <> "" Or wkArray(m, 2, 3) <> "" Then
                                        Call MsgAndFile(CStr(idx & "行" & 9 & "列目：検索項目一致条件が（大分類／中分類／小分類）の順番になっていません。"), sw, MessageBoxIcon.Error)
                                    End If
                                    wkArray(m, 2, 2) = wkItem
                                    wkArray(m, 3, 2) = wk
                                    wkArray(m, 4, 2) = Cells(idx, 15)
                                    wkArray(m, 5, 2) = Cells(idx, 10)

                                ElseIf wkCodeArray(3) = "小分類" Then
                                    If wkArray(m, 2, 1) = "" Or wkArray(m, 2, 2) = "" Or wkArray(m, 2, 3) <> "" Then
                                        Call MsgAndFile(CStr(idx & "行" & 9 & "列目：検索項目一致条件が（大分類／中分類／小分類）の順番になっていません。"), sw, MessageBoxIcon.Error)
                                    End If
                                    wkArray(m, 2, 3) = wkItem
                                    wkArray(m, 3, 3) = wk
                                    wkArray(m, 4, 3) = Cells(idx, 15)
                                    wkArray(m, 5, 3) = Cells(idx, 10)
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End If

        DBコード項目Array作成 = wkArray
    End Function
    ''' <summary>
    ''' Splits the spec on "." into up to four 1-based parts, and any segments after the fourth are
    ''' dropped. "a.b.c.d" fills slots 1 to 4 in order. "abc" fills only slot 1.
    ''' </summary>
    Public Function コード値指定内容照会(ByRef コード値指定内容)
        Dim i
        Dim j
        Dim wk(4)
        wk(1) = "" '選択項目名
        wk(2) = "" '選択クラス
        wk(3) = "" '選択属性
        wk(4) = "" '事前処理名
        i = 1
        For j = 1 To Len(コード値指定内容)
            If Mid(コード値指定内容, j, 1) = "." Then
                i = i + 1
            ElseIf i <= 4 Then
                wk(i) = wk(i) & Mid(コード値指定内容, j, 1)
            End If
        Next
        ' When there is exactly one dot, the second segment is treated as the pre-process name.
        ' For example, "a.b" gives slot 1 "a" and slot 4 "b", with slots 2 and 3 blank.
        If i = 2 Then
            wk(4) = wk(2) '事前処理名
            wk(2) = ""
            wk(3) = ""
        End If
        コード値指定内容照会 = wk
    End Function
    Public Function 項目名インデント取得(ByRef j)
        項目名インデント取得 = ""
        If Cells(j, 17) <> "" Then
            項目名インデント取得 = Cells(j, 17)
        End If

    End Function

    ''' <summary>
    ''' A non-empty column 16 overrides the name in column 3.
    ''' </summary>
    Public Function 項目名日本語取得(ByRef j)
        項目名日本語取得 = Cells(j, 3)
        If Cells(j, 16) <> "" Then
            項目名日本語取得 = Cells(j, 16)
        End If
    End Function

    ''' <summary>
    ''' BIGINT is fixed at 20 digits. Any other type yields the number starting at its first digit:
    ''' "VARCHAR(30)" gives "30", "DECIMAL(10,2)" gives "10" because Val stops at the comma, and a
    ''' type with no digits gives "0".
    ''' </summary>
    Public Function 属性の桁数算出(ByRef 行) As Object
        Dim i, wk
        Dim s
        If 属性がBIGINT(行) = True Then
            属性の桁数算出 = "20"
        Else
            s = Cells(行, 7)
            s = Trim(s)
            wk = ""
            For i = 1 To Len(s)
                If Mid(s, i, 1) Like "#" Then
                    wk = Mid(s, i)
                    Exit For
                End If
            Next
            属性の桁数算出 = Val(wk).ToString
        End If

    End Function
    Public Function 属性がBIGINT(ByRef 行) As Object
        Dim w As String
        Dim a
        w = Cells(行, 7)
        ' The comparison ignores case and surrounding blanks. Only the prefix is tested, so any
        ' type that begins with BIGINT matches.
        a = IIf(Left(Trim(UCase(w)), 6) = "BIGINT", True, False)
        属性がBIGINT = a
    End Function
    Public Function 属性BIGINT確認(ByRef 属性) As Object
        Dim w
        Dim a
        w = UCase(属性)
        a = IIf(Left(Trim(w), 6) = "BIGINT", True, False)
        属性BIGINT確認 = a
    End Function
    Public Function 属性がDATE(ByRef 行) As Object
        Dim w As String
        Dim a
        w = Cells(行, 7)
        ' Only the first four characters are compared, so a type such as DATETIME also counts as
        ' DATE.
        a = IIf(Left(Trim(UCase(w)), 4) = "DATE", True, False)
        属性がDATE = a
    End Function
    Public Function 属性DATE確認(ByRef 属性) As Object
        Dim w
        Dim a
        w = UCase(属性)
        a = IIf(Left(Trim(w), 4) = "DATE", True, False)
        属性DATE確認 = a
    End Function

    ''' <summary>
    ''' Scans every sheet except the four fixed non-table sheets for one whose cell (1,3) names the
    ''' table, then returns the upper-cased column 7 type of the matching item. Only the sheet side
    ''' is lower-cased and trimmed, so callers must pass lower-case names. The first match wins, and
    ''' "" means the item was not found.
    ''' </summary>
    Public Function テーブル属性検出(ByRef テーブル名, ByRef 項目名) As Object
        Dim i, j
        Dim wk

        wk = ""
        ' The loop starts at 1, so index 0 of シート配列達 is never searched.
        For i = 1 To UBound(シート配列達)
            If シート名配列達(i) <> "ReadMe" And シート名配列達(i) <> "コード一覧表" And シート名配列達(i) <> "★ひな形★" And シート名配列達(i) <> "★TOOL用コンスタント★" Then ' シートを指定
                If Trim(LCase(CellsOnIDX(i, 1, 3))) = テーブル名 Then
                    j = 10
                    Do Until CellsOnIDX(i, j, 4) = ""
                        If Trim(LCase(CellsOnIDX(i, j, 4))) = 項目名 Then
                            wk = Trim(UCase(CellsOnIDX(i, j, 7)))
                            Exit Do
                        End If
                        j = j + 1
                    Loop
                    If wk <> "" Then
                        Exit For
                    End If
                End If
            End If
        Next

        Return wk


    End Function

    ''' <summary>
    ''' Every template and output path is built from the folder that contains エクセルファイル名.
    ''' </summary>
    Public Function ActiveWorkbookPathを編集() As String
        ActiveWorkbookPathを編集 = System.IO.Path.GetDirectoryName(エクセルファイル名)
    End Function

    ''' <summary>
    ''' Makes two passes over the folder listing: the first counts the entries so the table can be
    ''' sized, and the second fills it. ReDim discards whatever the table held before. For an empty
    ''' folder the upper bound is 0, so callers' loops from 1 do nothing.
    ''' </summary>
    Public Sub HinagataRead(ByRef hinagata As Object(,), ByRef DIR指定 As Object)
        Dim str As String
        Dim hinagataDir As String
        Dim i As Object

        hinagataDir = DIR指定 & "\"
        str = Dir(hinagataDir, vbNormal)
        i = 0
        Do Until str = ""
            If (GetAttr(hinagataDir & str) And vbNormal) = 0 Then
                i = i + 1
            End If
            str = Dir()     ' 次のファイル名を返す。
        Loop

        ReDim hinagata(i, 2)

        hinagataDir = DIR指定 & "\"
        str = Dir(hinagataDir, vbNormal)
        i = 0
        Do Until str = ""
            If (GetAttr(hinagataDir & str) And vbNormal) = 0 Then
                i = i + 1
                hinagata(i, 1) = str
                ' Templates are decoded as Shift_JIS. ReadLine removes each line ending and the
                ' loop re-joins lines with CRLF, so stored text always uses CRLF between lines.
                With New System.IO.StreamReader(hinagataDir & str, System.Text.Encoding.GetEncoding("shift_jis"))
                    Dim line As Object
                    Do While .Peek() > -1
                        line = .ReadLine()
                        hinagata(i, 2) = hinagata(i, 2) & line & vbCrLf
                    Loop
                    ' Dropping the final CRLF keeps a template from ending in an extra line break
                    ' once it is placed inside other text.
                    If Right(hinagata(i, 2), Len(vbCrLf)) = vbCrLf Then
                        hinagata(i, 2) = Left(hinagata(i, 2), Len(hinagata(i, 2)) - Len(vbCrLf))
                    End If
                    .Close()
                End With
            End If

            str = Dir()     ' 次のファイル名を返す。
        Loop
    End Sub


    ''' <summary>
    ''' Takes the first template whose file name matches, or "" if none does. Replacements are
    ''' applied row by row in order, so text inserted by an earlier row can be matched by a later
    ''' one. Rows with a blank key are skipped.
    ''' </summary>
    Function hinagataグループ名指定のhinagata変換(ByRef hinagataグループWK, ByRef hinagata名, ByRef 変更内容Array)
        Dim i As Object
        Dim str As Object

        str = ""

        For i = 1 To UBound(hinagataグループWK)
            If hinagataグループWK(i, 1) = hinagata名 Then
                str = hinagataグループWK(i, 2)
                Exit For
            End If
        Next
        For i = 1 To UBound(変更内容Array)
            If Trim(変更内容Array(i, 1)) <> "" Then

                ' An empty replacement first removes any line that holds only the key, so no blank
                ' line is left behind. For example, "a", "■X■", "b" on three lines become "a" and
                ' "b" on two lines.
                If Trim(変更内容Array(i, 2)) = "" Then
                    str = Replace(str, vbCrLf & 変更内容Array(i, 1) & vbCrLf, vbCrLf)
                End If
                str = Replace(str, 変更内容Array(i, 1), 変更内容Array(i, 2))
            End If
        Next
        hinagataグループ名指定のhinagata変換 = str
    End Function


    ''' <summary>
    ''' Applies every row's replacement in order, with no blank-key check and no line removal.
    ''' </summary>
    Function 文字列変換(ByRef 文字列, ByRef 変更内容Array)
        Dim i As Object
        Dim str As Object

        str = 文字列
        For i = 1 To UBound(変更内容Array)
            str = Replace(str, 変更内容Array(i, 1), 変更内容Array(i, 2))
        Next
        文字列変換 = str
    End Function

    ''' <summary>
    ''' Every line, including the first, gains the given number of tabs. For example, "a" and "b" on
    ''' two lines with 1 tab become each line prefixed by one tab. Empty input is returned
    ''' unchanged.
    ''' </summary>
    Public Function 左側タブを増やす(ByRef 文字列, ByRef 増加タブ数)
        Dim wk

        wk = 文字列
        If wk <> "" Then
            wk = Replace(wk, vbCrLf, vbCrLf & New String(vbTab, 増加タブ数))
            wk = New String(vbTab, 増加タブ数) & wk
        End If
        左側タブを増やす = wk
    End Function
    Public Function 左側空白を増やす(ByRef 文字列, ByRef 増加空白数)
        Dim wk

        wk = 文字列
        If wk <> "" Then
            wk = Replace(wk, vbCrLf, vbCrLf & New String(" "c, 増加空白数))
            wk = New String(" "c, 増加空白数) & wk
        End If
        左側空白を増やす = wk
    End Function

    Public Function プログラム名作成() As Object
        プログラム名作成 = キャメル変換(LCase(Cells(1, 3)), False)
    End Function
    Public Function プログラム名作成2(ByRef str) As Object
        プログラム名作成2 = キャメル変換(LCase(str), False)
    End Function

    ''' <summary>
    ''' Trims and lower-cases the input, then upper-cases the first letter of each "_" segment.
    ''' "USER_ITEM_CD" gives "userItemCd", or "UserItemCd" when is先頭大文字 is True. Empty segments from
    ''' doubled underscores leave nothing behind.
    ''' </summary>
    Public Function キャメル変換(ByRef str, Optional ByRef is先頭大文字 = False)
        キャメル変換 = キャメル変換Forキャメル(LCase(Trim(str)), is先頭大文字)
    End Function
    Public Function キャメル変換Forキャメル(ByRef str, ByRef is先頭大文字)
        Dim kk() As String, wk, j
        kk = Split(Trim(str), "_")
        For j = LBound(kk) To UBound(kk)
            wk = wk & UCase(Mid(kk(j), 1, 1)) & Mid(kk(j), 2, Len(kk(j)))
        Next
        If is先頭大文字 Then
            キャメル変換Forキャメル = wk
        Else
            キャメル変換Forキャメル = LCase(Mid(wk, 1, 1)) & Mid(wk, 2, Len(wk))
        End If
    End Function
    ''' <summary>
    ''' Strings of length 0 or 1 are returned unchanged. Longer ones gain a CRLF, and because the
    ''' argument is ByRef, a variable passed in is changed too.
    ''' </summary>
    Public Function 先頭以外に改行付加(ByRef wk)
        If Len(wk) > 1 Then
            wk = wk & vbCrLf
        End If
        先頭以外に改行付加 = wk
    End Function
    ''' <summary>
    ''' 出力フォルダ is appended directly to the workbook folder, so it must begin with "\". Every CR is
    ''' removed before writing, so the file gets LF line endings.
    ''' </summary>
    Public Sub フォルダ指定File出力(ByRef 出力フォルダ, ByRef 出力File名, ByRef 出力データ)
        Dim TextFile作成 As TextFile
        Dim Wrtout As String
        Call 作成先フォルダ以下のFolder作成(ActiveWorkbookPathを編集() & 出力フォルダ)
        TextFile作成 = New TextFile
        Wrtout = Replace(出力データ, Chr(13), "")
        Call TextFile作成.FileCreate(ActiveWorkbookPathを編集() & 出力フォルダ & "\" & 出力File名)
        Call TextFile作成.TextWrite(Wrtout)
        Call TextFile作成.FileCloseForMe()
    End Sub
    ''' <summary>
    ''' Expects Folder名 to contain 作成先フォルダ followed by one separator. That prefix is kept as the
    ''' starting parent, and each later segment is created in turn if missing.
    ''' </summary>
    Public Sub 作成先フォルダ以下のFolder作成(ByRef Folder名)
        'オブジェクト変数を作ります
        Dim par As String

        Dim wk As Object
        Dim wkFolder
        Dim i
        Dim FSO As New Scripting.FileSystemObject 'FSO

        wkFolder = Folder名
        If FSO.FolderExists(ActiveWorkbookPathを編集() & "\作成先フォルダ") = False Then
            Call FSO.CreateFolder(ActiveWorkbookPathを編集() & "\作成先フォルダ")
        End If

        ' The marker is seven characters long, so +7 keeps the separator that follows it and +8
        ' starts just after it. For "C:\w\作成先フォルダ\src/main", par becomes "C:\w\作成先フォルダ\" and the
        ' rest becomes "src\main".
        par = Left(wkFolder, InStr(1, wkFolder, "作成先フォルダ", CompareMethod.Binary) + 7)
        wkFolder = Replace(Mid(wkFolder, InStr(1, wkFolder, "作成先フォルダ", CompareMethod.Binary) + 8), "/", "\")

        wk = Split(wkFolder, "\")
        For i = 0 To UBound(wk)
            par = par & wk(i) & "\"
            If FSO.FolderExists(par) = False Then
                Call FSO.CreateFolder(par)
            End If
        Next


    End Sub
    ''' <summary>
    ''' Builds a key expression joined with + "~" + in key order. For mode upd_do, program user_mst
    ''' and keys user_id (1) and item_cd (2), the result is userMstForm.getUserId() + "~" +
    ''' userMstForm.getItemCd(). An unknown mode leaves the result empty.
    ''' </summary>
    Public Function PkDir作成(ByRef mode) As Object
        Dim i, j
        Dim wk変更内容Array(100, 2)
        Dim wkCnt As Object
        Dim wkPkDir As Object
        wkCnt = 0
        i = 10
        Do Until Cells(i, 4) = ""
            If Trim(Cells(i, 5)) <> "" Then
                wkCnt = wkCnt + 1
            End If
            i = i + 1
        Loop


        For j = 1 To wkCnt
            ReDim wk変更内容Array(100, 2)
            i = 10
            Do Until Cells(i, 4) = ""
                ' Str puts a leading space before positive numbers, which is why both sides are
                ' trimmed before comparing. Only orders 1 to the count of key rows are looked up.
                If Trim(Cells(i, 5)) = Trim(Str(j)) Then
                    wk変更内容Array(1, 1) = "■{prg_name}■"
                    wk変更内容Array(1, 2) = キャメル変換(Cells(1, 3), False)
                    wk変更内容Array(2, 1) = "■{item_name}■"
                    wk変更内容Array(2, 2) = キャメル変換(Cells(i, 4), False)
                    wk変更内容Array(3, 1) = "■{Item_name}■"
                    wk変更内容Array(3, 2) = キャメル変換(Cells(i, 4), True)
                    If mode = "ins_do" Then
                        ' In ins_do mode, a key whose column 10 starts with シーケンス uses the bare
                        ' item name instead of a getter.
                        If Left(Cells(i, 10), 5) = "シーケンス" Then
                            wkPkDir = wkPkDir & 文字列変換("■{item_name}■ + ""~"" + ", wk変更内容Array)
                        Else
                            wkPkDir = wkPkDir & 文字列変換("■{prg_name}■1.get■{Item_name}■() + ""~"" + ", wk変更内容Array)
                        End If
                    ElseIf mode = "upd_do" Then
                        wkPkDir = wkPkDir & 文字列変換("■{prg_name}■Form.get■{Item_name}■() + ""~"" + ", wk変更内容Array)
                    ElseIf mode = "updList_do" Then
                        wkPkDir = wkPkDir & 文字列変換("■{prg_name}■.get■{Item_name}■() + ""~"" + ", wk変更内容Array)
                    ElseIf mode = "del_do" Then
                        wkPkDir = wkPkDir & 文字列変換("■{item_name}■ + ""~"" + ", wk変更内容Array)
                    End If
                End If
                i = i + 1
            Loop
        Next
        ' Removes the separator that trails the last key.
        If Len(wkPkDir) > 1 Then
            wkPkDir = Left(wkPkDir, Len(wkPkDir) - Len(" + ""~"" + "))
        End If
        Return wkPkDir

    End Function

    Public Function 画像項目ファイル項目あり() As Object
        Dim i As Object
        画像項目ファイル項目あり = False
        i = 10
        Do Until Cells(i, 4) = ""
            ' Returns True as soon as any item row's column 10 starts with 画像 or ファイル.
            If Left(Cells(i, 10), Len("画像")) = "画像" Or Left(Cells(i, 10), Len("ファイル")) = "ファイル" Then
                画像項目ファイル項目あり = True
                Exit Do
            End If
            i = i + 1
        Loop
    End Function

    ''' <summary>
    ''' Shows a modal box and then writes the same text, with a prefix matching the box title,
    ''' through sw. sw must therefore be open when this is called.
    ''' </summary>
    Public Sub MsgAndFile(ByVal msg As String, ByVal sw As System.IO.StreamWriter, ByVal icon As System.Windows.Forms.MessageBoxIcon)
        If icon = MessageBoxIcon.Error Then
            MessageBox.Show(msg, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            sw.WriteLine("エラー：" & msg)
        ElseIf icon = MessageBoxIcon.Warning Then
            MessageBox.Show(msg, "ワーニング", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            sw.WriteLine("ワーニング：" & msg)
        ElseIf icon = MessageBoxIcon.Information Then
            MessageBox.Show(msg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
            sw.WriteLine("確認：" & msg)
        Else
            MessageBox.Show(msg)
            sw.WriteLine(msg)
        End If
        Return
    End Sub

    ''' <summary>
    ''' The counter is raised before ReDim Preserve, so it always equals the last filled index and
    ''' slot 0 stays unused.
    ''' </summary>
    Public Sub C_TextFormField用Controller編集(ByVal item As String)
        C_TextFormField用ControllerCnt += 1
        ReDim Preserve C_TextFormField用ControllerItems(C_TextFormField用ControllerCnt)
        C_TextFormField用ControllerItems(C_TextFormField用ControllerCnt) = item
    End Sub
    Public Sub C_TextFormField用ControllerForSrch編集(ByVal item As String)
        C_TextFormField用ControllerForSrchCnt += 1
        ReDim Preserve C_TextFormField用ControllerForSrchItems(C_TextFormField用ControllerForSrchCnt)
        C_TextFormField用ControllerForSrchItems(C_TextFormField用ControllerForSrchCnt) = item
    End Sub

    ''' <summary>
    ''' Adds to two arrays in parallel. Entries at the same index belong together only while both
    ''' counters move in step.
    ''' </summary>
    Public Sub C_HttpResponseFromStream編集(ByVal item As String, MULTI As String)
        C_HttpResponseFromStreamCnt1 += 1
        ReDim Preserve C_HttpResponseFromStreamItems1(C_HttpResponseFromStreamCnt1)

        C_HttpResponseFromStreamCnt2 += 1
        ReDim Preserve C_HttpResponseFromStreamItems2(C_HttpResponseFromStreamCnt2)

        C_HttpResponseFromStreamItems1(C_HttpResponseFromStreamCnt1) = item

        C_HttpResponseFromStreamItems2(C_HttpResponseFromStreamCnt2) = MULTI

    End Sub

End Module
