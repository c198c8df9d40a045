''' <summary>
''' Generates a Java service interface and its implementation for one table described on the active
''' worksheet by filling placeholder tokens in template files. TblService作成 builds a two-column
''' token/value array: token text in column 1, replacement in column 2. The header values come from
''' the top cells, and about thirty code fragments come back from 項目関連作成ForTblService through ByRef
''' arguments. That method scans the item rows from row 10 down while column 4 is non-empty. For
''' rows whose column 9 splits into four dot-separated parts, it calls DBエレメント項目処理, which adds
''' repository, lookup and check fragments for the referenced large/medium/small classification.
''' Most list fragments are built as " item," pieces and trimmed of the leading space and trailing
''' comma at the end, so that trim depends on the pieces keeping that shape.
''' </summary>
Public Class Service作成

    ''' <summary>
    ''' The same buf is rendered twice, first with the interface template group and then with the
    ''' implementation group. The output file names come from buf(2,2), the capitalised camel form
    ''' of cell C1. For example, if キャメル変換 returns "Item" for it, the files are ItemService.java and
    ''' ItemServiceImpl.java.
    ''' </summary>
    Public Sub TblService作成()
        ' These work variables are filled by the ByRef call below and then copied into buf rows 6
        ' to 36 in the same order they are passed.
        Dim 変換後
        Dim A02_01_PackageRepositorysWK
        Dim A02_02_privateFinalRepositorysWK
        Dim A01_01_ParamPkeysWK
        Dim registerDataTypeItmArgsWK
        Dim A02_01_ParamPkeysWK
        Dim A02_03_PKeySeqLenWK
        Dim logRegisterItmsWK
        Dim logRegisterItmArgsWK
        Dim registerItmArgsWK
        Dim A02_04_01_getDbSeq01WK
        Dim A02_04_02_getDbSeq02WK
        Dim logRegisterForInsUpdListFormItmArgsWK
        Dim A02_05_01_flgsTrueWK
        Dim A02_05_02_isCheckWK
        Dim registerForInsUpdListFormItmArgsWK
        Dim keyItmArgsWK
        Dim logForkeyItmArgsWK
        Dim findByPkForFormItmArgsWK
        Dim keyItmsWK
        Dim A02_06_isCheckElesWK
        Dim A02_07_01_setItemsWK
        Dim logUpdateFornsUpdListFormItmArgsWK
        Dim getKeyItmArgsWK
        Dim A02_07_02_setItemsWK
        Dim A02_08_variablesPutItmsWK
        Dim A02_09_01_setDbObjWk
        Dim import_ObjsWK
        Dim A02_10_CheckPkeyRecWk
        Dim inslist_NASHIMOARIWk
        Dim A02_11_ImageOrFileWriteWk
        Dim findAllByOrderByWK

        ' Only rows 1 to 36 and columns 1 and 2 are used, so row 0, column 0 and rows 37 to 100
        ' stay Nothing.
        Dim buf(100, 2)

        buf = New Object(100, 2) {}
        '●前準備

        buf(1, 1) = "■{prg_name}■"
        ' The False/True flag produces the two spellings used for the lowercase token {prg_name}
        ' and the capitalised token {Prg_name}, both from the table name in C1.
        buf(1, 2) = キャメル変換(Cells(1, 3), False)
        buf(2, 1) = "■{Prg_name}■"
        buf(2, 2) = キャメル変換(Cells(1, 3), True)
        buf(3, 1) = "■{TITLE}■"
        ' The title in C2 is trimmed and upper-cased, and the abbreviation in E1 is trimmed and
        ' lower-cased.
        buf(3, 2) = Trim(UCase(Cells(2, 3)))
        buf(4, 1) = "■{tblRyakusho}■"
        buf(4, 2) = Trim(LCase(Cells(1, 5)))
        buf(5, 1) = "■{URL_SUFFIX}■"
        ' The URL suffix from O1 is upper-cased, and the same cell feeds {URL_SUFFIX} again inside
        ' the callee's per-row buffers.
        buf(5, 2) = UCase(Trim(Cells(1, 15)))

        項目関連作成ForTblService(A02_01_PackageRepositorysWK,
                A02_02_privateFinalRepositorysWK,
                A01_01_ParamPkeysWK,
                registerDataTypeItmArgsWK,
                A02_01_ParamPkeysWK,
                A02_03_PKeySeqLenWK,
                logRegisterItmsWK,
                logRegisterItmArgsWK,
                registerItmArgsWK,
                A02_04_01_getDbSeq01WK,
                A02_04_02_getDbSeq02WK,
                logRegisterForInsUpdListFormItmArgsWK,
                A02_05_01_flgsTrueWK,
                A02_05_02_isCheckWK,
                registerForInsUpdListFormItmArgsWK,
                keyItmArgsWK,
                logForkeyItmArgsWK,
                findByPkForFormItmArgsWK,
                keyItmsWK,
                A02_06_isCheckElesWK,
                A02_07_01_setItemsWK,
                logUpdateFornsUpdListFormItmArgsWK,
                getKeyItmArgsWK,
                A02_07_02_setItemsWK,
                A02_08_variablesPutItmsWK,
                A02_09_01_setDbObjWk,
                import_ObjsWK,
                A02_10_CheckPkeyRecWk,
                inslist_NASHIMOARIWk,
                A02_11_ImageOrFileWriteWk,
                findAllByOrderByWK)


        ' The callee resets most of these outputs to "" but not setDbObj, import_Objs,
        ' inslist_NASHIMOARI or ImageOrFileWrite. Those arrive here as Empty when no row
        ' contributes to them, and Empty concatenates as an empty string.
        buf(6, 1) = "■{02_01_PackageRepositorys}■"
        buf(6, 2) = A02_01_PackageRepositorysWK
        buf(7, 1) = "■{02_02_privateFinalRepositorys}■"
        buf(7, 2) = A02_02_privateFinalRepositorysWK
        ' Rows 8 and 10 receive identical text, because the callee copies the trimmed A02_01
        ' parameter list into A01_01 for the interface template.
        buf(8, 1) = "■{01_01_ParamPkeys}■"
        buf(8, 2) = A01_01_ParamPkeysWK
        buf(9, 1) = "■{registerDataTypeItmArgs}■"
        buf(9, 2) = registerDataTypeItmArgsWK
        buf(10, 1) = "■{02_01_ParamPkeys}■"
        buf(10, 2) = A02_01_ParamPkeysWK
        ' PKeySeqLen is set only by the first row whose column 10 starts with シーケンス. It stays ""
        ' when no such row exists.
        buf(11, 1) = "■{02_03_PKeySeqLen}■"
        buf(11, 2) = A02_03_PKeySeqLenWK
        buf(12, 1) = "■{logRegisterItms}■"
        buf(12, 2) = logRegisterItmsWK
        buf(13, 1) = "■{logRegisterItmArgs}■"
        buf(13, 2) = logRegisterItmArgsWK
        buf(14, 1) = "■{registerItmArgs}■"
        buf(14, 2) = registerItmArgsWK
        buf(15, 1) = "■{02_04_01_getDbSeq01}■"
        buf(15, 2) = A02_04_01_getDbSeq01WK
        buf(16, 1) = "■{02_04_02_getDbSeq02}■"
        buf(16, 2) = A02_04_02_getDbSeq02WK

        buf(17, 1) = "■{logRegisterForInsUpdListFormItmArgs}■"
        buf(17, 2) = logRegisterForInsUpdListFormItmArgsWK
        buf(18, 1) = "■{02_05_01_flgsTrue}■"
        buf(18, 2) = A02_05_01_flgsTrueWK
        buf(19, 1) = "■{02_05_02_isCheck}■"
        buf(19, 2) = A02_05_02_isCheckWK
        buf(20, 1) = "■{registerForInsUpdListFormItmArgs}■"
        buf(20, 2) = registerForInsUpdListFormItmArgsWK
        buf(21, 1) = "■{keyItmArgs}■"
        buf(21, 2) = keyItmArgsWK
        buf(22, 1) = "■{logForkeyItmArgs}■"
        buf(22, 2) = logForkeyItmArgsWK
        buf(23, 1) = "■{findByPkForFormItmArgs}■"
        buf(23, 2) = findByPkForFormItmArgsWK
        buf(24, 1) = "■{keyItms}■"
        buf(24, 2) = keyItmsWK
        buf(25, 1) = "■{02_06_isCheckEles}■"
        buf(25, 2) = A02_06_isCheckElesWK
        buf(26, 1) = "■{02_07_01_setItems}■"
        buf(26, 2) = A02_07_01_setItemsWK
        buf(27, 1) = "■{logUpdateFornsUpdListFormItmArgs}■"
        buf(27, 2) = logUpdateFornsUpdListFormItmArgsWK
        buf(28, 1) = "■{getKeyItmArgs}■"
        buf(28, 2) = getKeyItmArgsWK
        buf(29, 1) = "■{02_07_02_setItems}■"
        buf(29, 2) = A02_07_02_setItemsWK
        buf(30, 1) = "■{02_08_variablesPutItms}■"
        buf(30, 2) = A02_08_variablesPutItmsWK
        buf(31, 1) = "■{02_09_01_setDbObj}■"
        buf(31, 2) = A02_09_01_setDbObjWk
        buf(32, 1) = "■{import_Objs}■"
        buf(32, 2) = import_ObjsWK
        buf(33, 1) = "■{02_10_CheckPkeyRec}■"
        buf(33, 2) = A02_10_CheckPkeyRecWk
        buf(34, 1) = "■{inslist_NASHIMOARI}■"
        ' inslist_NASHIMOARI is either Empty or the fixed text ", List<String> inslist", set
        ' whenever at least one row is an image or file column.
        buf(34, 2) = inslist_NASHIMOARIWk
        buf(35, 1) = "■{02_11_ImageOrFileWrite}■"
        buf(35, 2) = A02_11_ImageOrFileWriteWk
        buf(36, 1) = "■{findAllByOrderBy}■"
        buf(36, 2) = findAllByOrderByWK

        変換後 = hinagataグループ名指定のhinagata変換(hinagataService, "01_00_TblService.txt", buf)
        フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\service", buf(2, 2) & "Service.java", 変換後)

        変換後 = hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_00_TblServiceImpl.txt", buf)
        フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\service\impl", buf(2, 2) & "ServiceImpl.java", 変換後)
    End Sub


    ''' <summary>
    ''' Builds every fragment in two ordered passes over the item rows. The first pass handles only
    ''' key columns, in key-number order. The second handles every row in sheet order and may call
    ''' DBエレメント項目処理 for classification references. After both passes, the lists are trimmed,
    ''' reference fragments are appended, and the primary-key duplicate check is rendered unless a
    ''' key column is a sequence. The order matters: pkDirWk must be complete before the second pass
    ''' uses it for image or file rows.
    ''' </summary>
    Private Sub 項目関連作成ForTblService(ByRef A02_01_PackageRepositorysWK As Object,
            ByRef A02_02_privateFinalRepositorysWK As Object,
            ByRef A01_01_ParamPkeysWK As Object,
            ByRef registerDataTypeItmArgsWK As Object,
            ByRef A02_01_ParamPkeysWK As Object,
            ByRef A02_03_PKeySeqLenWK As Object,
            ByRef logRegisterItmsWK As Object,
            ByRef logRegisterItmArgsWK As Object,
            ByRef registerItmArgsWK As Object,
            ByRef A02_04_01_getDbSeq01WK As Object,
            ByRef A02_04_02_getDbSeq02WK As Object,
            ByRef logRegisterForInsUpdListFormItmArgsWK As Object,
            ByRef A02_05_01_flgsTrueWK As Object,
            ByRef A02_05_02_isCheckWK As Object,
            ByRef registerForInsUpdListFormItmArgsWK As Object,
            ByRef keyItmArgsWK As Object,
            ByRef logForkeyItmArgsWK As Object,
            ByRef findByPkForFormItmArgsWK As Object,
            ByRef keyItmsWK As Object,
            ByRef A02_06_isCheckElesWK As Object,
            ByRef A02_07_01_setItemsWK As Object,
            ByRef logUpdateFornsUpdListFormItmArgsWK As Object,
            ByRef getKeyItmArgsWK As Object,
            ByRef A02_07_02_setItemsWK As Object,
            ByRef A02_08_variablesPutItmsWK As Object,
            ByRef A02_09_01_setDbObjWk As Object,
            ByRef import_ObjsWK As Object,
            ByRef A02_10_CheckPkeyRecWk As Object,
            ByRef inslist_NASHIMOARIWk As Object,
            ByRef A02_11_ImageOrFileWriteWk As Object,
            ByRef findAllByOrderByWK As Object
        )

        Dim i, j
        Dim buf(100, 2)
        Dim buf2(100, 2)
        Dim PkeyCnt
        Dim PKeyAUTO_INCREMENT
        ' keys stays Empty unless some row has a four-part column 9 reference, in which case it
        ' becomes "null," and is later prefixed to the findByPk argument list.
        Dim keys
        Dim DbElement達チェック As Scripting.Dictionary
        Dim getPkeysWk
        Dim pkeysJpnWk
        Dim 項目型
        Dim コード値Parts
        Dim pkDirWk
        ' These Sub-suffixed variables collect what DBエレメント項目処理 produces, so it can be appended
        ' after the row loop instead of interleaving with per-row arguments.
        Dim A02_11_02_ImageOrFileWriteItemWk
        Dim registerItmArgsWkSub
        Dim registerForInsUpdListFormItmArgsWkSub
        Dim findByPkForFormItmArgsWkSub2
        Dim findByPkForFormItmArgsWkSub3

        ' Every accumulator is built with repeated concatenation, so it must start from "" here.
        A02_01_PackageRepositorysWK = ""
        A02_02_privateFinalRepositorysWK = ""
        A01_01_ParamPkeysWK = ""
        registerDataTypeItmArgsWK = ""
        A02_01_ParamPkeysWK = ""
        A02_03_PKeySeqLenWK = ""
        logRegisterItmsWK = ""
        logRegisterItmArgsWK = ""
        registerItmArgsWK = ""
        A02_04_01_getDbSeq01WK = ""
        A02_04_02_getDbSeq02WK = ""
        logRegisterForInsUpdListFormItmArgsWK = ""
        A02_05_01_flgsTrueWK = ""
        A02_05_02_isCheckWK = ""
        registerForInsUpdListFormItmArgsWK = ""
        keyItmArgsWK = ""
        logForkeyItmArgsWK = ""
        findByPkForFormItmArgsWK = ""
        keyItmsWK = ""
        A02_06_isCheckElesWK = ""
        A02_07_01_setItemsWK = ""
        logUpdateFornsUpdListFormItmArgsWK = ""
        getKeyItmArgsWK = ""
        A02_07_02_setItemsWK = ""
        A02_08_variablesPutItmsWK = ""
        PKeyAUTO_INCREMENT = False
        findAllByOrderByWK = ""

        ' Counts key columns: a row is a key when its column 5, which holds its key order number,
        ' is non-blank. Scanning stops at the first row whose column 4 is empty.
        PkeyCnt = 0
        i = 10
        Do While Cells(i, 4) <> ""
            If Trim(Cells(i, 5)) <> "" Then
                PkeyCnt = PkeyCnt + 1
            End If
            i = i + 1
        Loop

        ' For each key number j, rows are rescanned and the row whose column 5 equals j is picked.
        ' This way, key fragments follow the key numbering rather than row order.
        For j = 1 To PkeyCnt
            buf = New Object(100, 2) {}
            i = 10
            Do While Cells(i, 4) <> ""
                ' Str gives a leading space for positive numbers, for example Str(2) is " 2", so
                ' both sides are trimmed before comparing. If the numbers skip a value, for
                ' example 1 and 3 with a count of 2, the row numbered 3 is never picked.
                If Trim(Cells(i, 5)) = Trim(Str(j)) Then
                    buf(1, 1) = "■{prg_name}■"
                    buf(1, 2) = キャメル変換(Cells(1, 3), False)
                    buf(2, 1) = "■{item_name}■": buf(2, 2) = キャメル変換(Cells(i, 4), False)
                    buf(3, 1) = "■{Item_name}■": buf(3, 2) = キャメル変換(Cells(i, 4), True)

                    ' Maps the SQL type in column 7 to a Java type by prefix. BIGINT gives Long,
                    ' anything starting with DATE (so DATETIME too) gives Date, and everything
                    ' else gives String.
                    If Trim(Left(UCase(Cells(i, 7)), 6)) = "BIGINT" Then
                        buf(4, 1) = "■{DataType}■": buf(4, 2) = "Long"
                    ElseIf Trim(UCase(Left(Cells(i, 7), 4))) = "DATE" Then
                        buf(4, 1) = "■{DataType}■": buf(4, 2) = "Date"
                    Else
                        '↑以外は全て文字列とする
                        buf(4, 1) = "■{DataType}■": buf(4, 2) = "String"
                    End If

                    buf(5, 1) = "■{ItmJpnName}■": buf(5, 2) = Trim(Cells(i, 3))

                    ' Each key appends one rendered ParamPkey part. The joined text later loses
                    ' one character at each end and becomes both the 01_01 and 02_01 parameter
                    ' lists.
                    A02_01_ParamPkeysWK = A02_01_ParamPkeysWK & hinagataグループ名指定のhinagata変換(hinagataService, "01_01_ParamPkey部品.txt", buf)

                    'キー項目リスト
                    keyItmArgsWK = keyItmArgsWK & 文字列変換(" ■{item_name}■,", buf)

                    ' Key names are concatenated with no separator. For example, keys converting
                    ' to Id and Seq give "IdAscSeqAsc".
                    findAllByOrderByWK = findAllByOrderByWK & キャメル変換(Cells(i, 4), True) & "Asc"

                    ' Each key contributes "name:{}," for a log format string. getKeyItmArgs lists
                    ' the matching getter calls, and the two lists are trimmed the same way.
                    logForkeyItmArgsWK = logForkeyItmArgsWK & 文字列変換(" ■{item_name}■:{},", buf)
                    getKeyItmArgsWK = getKeyItmArgsWK & 文字列変換(" ■{prg_name}■.get■{Item_name}■(),", buf)
                    ' getPkeysWk and pkeysJpnWk are used only by the primary-key check template
                    ' rendered at the end of this method.
                    getPkeysWk = getPkeysWk & 文字列変換(" ■{prg_name}■Upload.get■{Item_name}■(),", buf)
                    ' Builds a Java string expression pairing each key's Japanese label from
                    ' column 3 with its Upload getter, so every key adds "『label』=" + getter + ","
                    ' + .
                    pkeysJpnWk = pkeysJpnWk & 文字列変換("""『■{ItmJpnName}■』="" + ■{prg_name}■Upload.get■{Item_name}■() + "","" + ", buf)
                    ' Each key adds a getter on ■{prg_name}■1 followed by + "~" +; the tail after
                    ' the last key is cut after the loop.
                    pkDirWk = pkDirWk & 文字列変換("■{prg_name}■1.get■{Item_name}■() + ""~"" + ", buf)

                End If
                i = i + 1
            Loop
        Next j

        ' pkDirWk stays Empty when there are no key columns. Len of Empty is 0, so the
        ' guard skips the trim. Otherwise the trim cuts the nine characters of the final ` + "~" + `
        ' after the last key.
        If Len(pkDirWk) > 1 Then
            pkDirWk = Left(pkDirWk, Len(pkDirWk) - Len(" + ""~"" + "))
        End If


        ' The second pass visits every row, key or not, and gives each a fresh buf, so values from
        ' a previous row cannot leak into the next template.
        i = 10
        Do While Cells(i, 4) <> ""
            buf = New Object(100, 2) {}
            buf(1, 1) = "■{prg_name}■": buf(1, 2) = キャメル変換(Cells(1, 3), False)
            buf(2, 1) = "■{Prg_name}■": buf(2, 2) = キャメル変換(Cells(1, 3), True)
            buf(3, 1) = "■{URL_SUFFIX}■": buf(3, 2) = UCase(Trim(Cells(1, 15)))
            buf(4, 1) = "■{Item_name}■": buf(4, 2) = キャメル変換(Cells(i, 4), True)
            buf(5, 1) = "■{item_name}■": buf(5, 2) = キャメル変換(Cells(i, 4), False)

            buf(6, 1) = "■{KeyItm}■": buf(6, 2) = キャメル変換(Cells(i, 4), True)
            buf(7, 1) = "■{keyItm}■": buf(7, 2) = キャメル変換(Cells(i, 4), False)
            ' Key length defaults to "20". When the type text contains "(" after its first
            ' character, for example VARCHAR(12), 属性の桁数算出 supplies the length instead.
            buf(8, 1) = "■{KeyItmLen}■": buf(8, 2) = "20"
            項目型 = Trim(UCase(Cells(i, 7)))
            If InStr(項目型, "(") > 1 Then
                buf(8, 2) = 属性の桁数算出(i)
            End If
            buf(9, 1) = "■{ItmJpnName}■": buf(9, 2) = Trim(Cells(i, 3))
            ' The A02_03 emptiness test limits sequence handling to the first sequence row,
            ' provided its template renders non-empty. Auto-increment is flagged only when that
            ' row is also a key, and that flag suppresses the duplicate-key check later.
            If (Cells(i, 10) <> "" And A02_03_PKeySeqLenWK = "") And Left(Cells(i, 10), 5) = "シーケンス" Then
                If Trim(Cells(i, 5)) <> "" Then
                    PKeyAUTO_INCREMENT = True
                End If
                A02_03_PKeySeqLenWK = hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_03_PKeySeqLen部品.txt", buf)

                ' The four sequence tokens are: the date-part length, the count of leading
                ' characters before the running number, whether a prefix letter exists, and the
                ' digits left for the number (key length minus leading characters). For example,
                ' with length 15 and A+yyyymmdd, the number gets 15 − 9 = 6 digits.
                buf(10, 1) = "■{keyItmYymmddLen}■"
                buf(11, 1) = "■{KeyItmStartMojiSu}■"
                buf(12, 1) = "■{KeyItmstartMoji}■"
                buf(13, 1) = "■{KeyItmlastNum}■"
                If Cells(i, 10) = "シーケンス(A+yymmdd+数字)" Then
                    buf(10, 2) = "6"
                    buf(11, 2) = "7"
                    buf(12, 2) = "あり"
                    ' CInt works on the key length from above. With the default "20", this case
                    ' gives 13 digits for the number. If column 10 starts with シーケンス but matches
                    ' none of these exact texts, the four tokens keep empty values.
                    buf(13, 2) = CInt(buf(8, 2)) - 7
                ElseIf Cells(i, 10) = "シーケンス(A+yyyymmdd+数字)" Then
                    buf(10, 2) = "8"
                    buf(11, 2) = "9"
                    buf(12, 2) = "あり"
                    buf(13, 2) = CInt(buf(8, 2)) - 9
                ElseIf Cells(i, 10) = "シーケンス(yyyymmdd+数字)" Then
                    buf(10, 2) = "8"
                    buf(11, 2) = "8"
                    buf(12, 2) = "なし"
                    buf(13, 2) = CInt(buf(8, 2)) - 8
                ElseIf Cells(i, 10) = "シーケンス(yymmdd+数字)" Then
                    buf(10, 2) = "6"
                    buf(11, 2) = "6"
                    buf(12, 2) = "なし"
                    buf(13, 2) = CInt(buf(8, 2)) - 6
                ElseIf Cells(i, 10) = "シーケンス(A+数字)" Then
                    buf(10, 2) = "0"
                    buf(11, 2) = "1"
                    buf(12, 2) = "あり"
                    buf(13, 2) = CInt(buf(8, 2)) - 1
                ElseIf Cells(i, 10) = "シーケンス(テーブル内SEQ数字)" Then
                    buf(10, 2) = "0"
                    buf(11, 2) = "0"
                    buf(12, 2) = "なし"
                    buf(13, 2) = CInt(buf(8, 2)) - 0
                End If

                ' Only the table-internal SEQ variant uses the Long templates. Every other
                ' sequence format uses the string-based templates.
                If Cells(i, 10) = "シーケンス(テーブル内SEQ数字)" Then
                    A02_04_01_getDbSeq01WK = hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_04_03_getDbSeq01Long部品.txt", buf)
                    A02_04_02_getDbSeq02WK = hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_04_04_getDbSeq02Long部品.txt", buf)
                Else
                    A02_04_01_getDbSeq01WK = hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_04_01_getDbSeq01部品.txt", buf)
                    A02_04_02_getDbSeq02WK = hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_04_02_getDbSeq02部品.txt", buf)
                End If
            End If

            項目型 = "String"
            If Left(Trim(UCase(Cells(i, 7))), 6) = "BIGINT" Then
                項目型 = "Long"
            ElseIf Left(Trim(UCase(Cells(i, 7))), 4) = "DATE" Then
                項目型 = "Date"
            End If

            ' Rows labelled 登録日時 or 更新日時 only pass new Date() into the two register lists. They
            ' skip every other fragment in the Else branch, including code-value and
            ' classification handling.
            If Cells(i, 3) = "登録日時" Or Cells(i, 3) = "更新日時" Then
                registerItmArgsWK = registerItmArgsWK & 文字列変換(" new Date(),", buf)
                registerForInsUpdListFormItmArgsWK = registerForInsUpdListFormItmArgsWK & 文字列変換(" new Date(),", buf)
            Else
                registerDataTypeItmArgsWK = registerDataTypeItmArgsWK & 文字列変換(" " & 項目型 & " " & "■{item_name}■,", buf)
                logRegisterItmsWK = logRegisterItmsWK & 文字列変換(" ■{item_name}■:{},", buf)
                logRegisterItmArgsWK = logRegisterItmArgsWK & 文字列変換(" ■{item_name}■,", buf)
                registerItmArgsWK = registerItmArgsWK & 文字列変換(" ■{item_name}■,", buf)
                ' Sequence columns pass their own local variable instead of an Upload getter. The
                ' Len check keeps Left from comparing a shorter text.
                If Cells(i, 10) <> "" And Len(Cells(i, 10)) >= 5 And Left(Cells(i, 10), 5) = "シーケンス" Then '項目名指定でSEQの項目名はUpload当てない
                    logRegisterForInsUpdListFormItmArgsWK = logRegisterForInsUpdListFormItmArgsWK & 文字列変換(" ■{item_name}■,", buf)
                    If 属性がBIGINT(i) Then
                        registerForInsUpdListFormItmArgsWK = registerForInsUpdListFormItmArgsWK & 文字列変換(" ■{item_name}■,", buf)
                    Else
                        registerForInsUpdListFormItmArgsWK = registerForInsUpdListFormItmArgsWK & 文字列変換(" ■{item_name}■,", buf)
                    End If
                Else
                    logRegisterForInsUpdListFormItmArgsWK = logRegisterForInsUpdListFormItmArgsWK & 文字列変換(" ■{prg_name}■Upload.get■{Item_name}■(),", buf)
                    If 属性がBIGINT(i) Then
                        registerForInsUpdListFormItmArgsWK = registerForInsUpdListFormItmArgsWK & 文字列変換(" ■{prg_name}■Upload.get■{Item_name}■(),", buf)
                    Else
                        registerForInsUpdListFormItmArgsWK = registerForInsUpdListFormItmArgsWK & 文字列変換(" ■{prg_name}■Upload.get■{Item_name}■(),", buf)
                    End If
                End If
                ' Every non-timestamp row adds its entity getter to the update log arguments,
                ' whatever its type.
                logUpdateFornsUpdListFormItmArgsWK = logUpdateFornsUpdListFormItmArgsWK & 文字列変換(" ■{prg_name}■.get■{Item_name}■(),", buf)
                If 属性がBIGINT(i) Then
                    findByPkForFormItmArgsWK = findByPkForFormItmArgsWK & 文字列変換(" ■{prg_name}■.get■{Item_name}■(),", buf)
                Else
                    ' For image or file columns, the findByPk argument list gets two extra
                    ' arguments after the getter. The row also sets the inslist parameter and adds
                    ' one write item built from a separate buffer.
                    If Left(Cells(i, 10), Len("画像")) = "画像" Or Left(Cells(i, 10), Len("ファイル")) = "ファイル" Then
                        findByPkForFormItmArgsWK = findByPkForFormItmArgsWK & 文字列変換(" ■{prg_name}■.get■{Item_name}■(), """", null,", buf)

                        inslist_NASHIMOARIWk = ", List<String> inslist"

                        buf2 = New Object(100, 2) {}
                        buf2(1, 1) = "■{prg_name}■": buf2(1, 2) = キャメル変換(Cells(1, 3), False)
                        buf2(2, 1) = "■{Item_name}■": buf2(2, 2) = キャメル変換(Cells(i, 4), True)
                        buf2(3, 1) = "■{item_name}■": buf2(3, 2) = キャメル変換(Cells(i, 4), False)
                        ' This reads pkDirWk, which is complete only because the key pass
                        ' above finishes before this row loop starts. Moving image or file
                        ' handling into the key loop would hand the template a partial key
                        ' expression.
                        buf2(4, 1) = "■{pkDir}■": buf2(4, 2) = pkDirWk
                        ' Items are chained through 先頭以外に改行付加 and wrapped once by
                        ' 02_11_ImageOrFileWrite after the loop.
                        A02_11_02_ImageOrFileWriteItemWk = 先頭以外に改行付加(A02_11_02_ImageOrFileWriteItemWk) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_11_02_ImageOrFileWriteItem部品.txt", buf2)
                    Else
                        findByPkForFormItmArgsWK = findByPkForFormItmArgsWK & 文字列変換(" ■{prg_name}■.get■{Item_name}■(),", buf)
                    End If
                End If

                ' Only non-key rows get setItem parts. With a column 9 value, they are added only
                ' when it is not a four-part reference; four-part references get their set parts
                ' from DBエレメント項目処理 instead. isCheckEle is added only for a non-empty,
                ' non-four-part column 9.
                If Trim(Cells(i, 5)) = "" Then
                    If Cells(i, 9) <> "" Then
                        コード値Parts = Split(Cells(i, 9), ".")
                        If UBound(コード値Parts) <> 3 Then
                            A02_07_01_setItemsWK = 先頭以外に改行付加(A02_07_01_setItemsWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_07_01_01_setItem部品.txt", buf)
                            A02_07_02_setItemsWK = 先頭以外に改行付加(A02_07_02_setItemsWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_07_02_01_setItem部品.txt", buf)
                            A02_06_isCheckElesWK = 先頭以外に改行付加(A02_06_isCheckElesWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_06_isCheckEle部品.txt", buf)
                        End If
                    Else
                        A02_07_01_setItemsWK = 先頭以外に改行付加(A02_07_01_setItemsWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_07_01_01_setItem部品.txt", buf)
                        A02_07_02_setItemsWK = 先頭以外に改行付加(A02_07_02_setItemsWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_07_02_01_setItem部品.txt", buf)
                    End If
                End If
                ' Every non-timestamp row adds the plain variablesPutItm part. A four-part
                ' reference then adds an object part, and any other non-empty column 9 adds the
                ' 02_08_03 part.
                A02_08_variablesPutItmsWK = 先頭以外に改行付加(A02_08_variablesPutItmsWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_08_01_variablesPutItm部品.txt", buf)

                If Cells(i, 9) <> "" Then
                    コード値Parts = Split(Cells(i, 9), ".")
                    If UBound(コード値Parts) = 3 Then

                        keys = "null,"
                        DbElement達チェック = DbElement達マップ.Item(コード値Parts(3))

                        buf2 = New Object(100, 2) {}
                        buf2(1, 1) = "■{prg_name}■": buf2(1, 2) = キャメル変換(Cells(1, 3), False)
                        buf2(2, 1) = "■{Item_name}■": buf2(2, 2) = キャメル変換(Cells(i, 4), True)
                        buf2(3, 1) = "■{item_name}■": buf2(3, 2) = キャメル変換(Cells(i, 4), False)
                        ' Part 2 selects which name pair from the element map fills
                        ' {dbEleName}/{DbEleName}. Any value other than 大分類 or 中分類 falls to the
                        ' small-classification names.
                        If コード値Parts(2) = "大分類" Then
                            buf2(4, 1) = "■{ItmObj}■": buf2(4, 2) = キャメル変換(Cells(i, 4), True)
                            buf2(5, 1) = "■{dbEleName}■": buf2(5, 2) = DbElement達チェック.Item("■{lrgName}■")
                            buf2(6, 1) = "■{DbEleName}■": buf2(6, 2) = DbElement達チェック.Item("■{LrgName}■")
                        ElseIf コード値Parts(2) = "中分類" Then
                            buf2(4, 1) = "■{ItmObj}■": buf2(4, 2) = キャメル変換(Cells(i, 4), True)
                            buf2(5, 1) = "■{dbEleName}■": buf2(5, 2) = DbElement達チェック.Item("■{midName}■")
                            buf2(6, 1) = "■{DbEleName}■": buf2(6, 2) = DbElement達チェック.Item("■{MidName}■")
                        Else
                            buf2(4, 1) = "■{ItmObj}■": buf2(4, 2) = キャメル変換(Cells(i, 4), True)
                            buf2(5, 1) = "■{dbEleName}■": buf2(5, 2) = DbElement達チェック.Item("■{smlName}■")
                            buf2(6, 1) = "■{DbEleName}■": buf2(6, 2) = DbElement達チェック.Item("■{SmlName}■")
                        End If
                        A02_08_variablesPutItmsWK = 先頭以外に改行付加(A02_08_variablesPutItmsWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_08_02_variablesPutObjItm部品.txt", buf2)

                        ' This call appends to the shared ByRef accumulators, so several reference
                        ' rows accumulate repository declarations, checks and set parts in row
                        ' order.
                        DBエレメント項目処理(コード値Parts, A02_01_PackageRepositorysWK, A02_02_privateFinalRepositorysWK,
                                registerItmArgsWkSub,
                                registerForInsUpdListFormItmArgsWkSub,
                                A02_05_01_flgsTrueWK,
                                A02_05_02_isCheckWK,
                                A02_07_01_setItemsWK,
                                A02_07_02_setItemsWK,
                                A02_09_01_setDbObjWk, findByPkForFormItmArgsWkSub2, findByPkForFormItmArgsWkSub3, import_ObjsWK)
                    Else
                        A02_08_variablesPutItmsWK = 先頭以外に改行付加(A02_08_variablesPutItmsWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_08_03_variablesPutItm部品.txt", buf)
                    End If
                End If

            End If
            i = i + 1
        Loop

        ' The wrapper template is rendered only when at least one image or file item exists.
        ' Otherwise A02_11 keeps its incoming value.
        If Len(A02_11_02_ImageOrFileWriteItemWk) > 1 Then
            buf2 = New Object(100, 2) {}
            buf2(1, 1) = "■{prg_name}■": buf2(1, 2) = キャメル変換(Cells(1, 3), False)
            buf2(2, 1) = "■{02_11_02_ImageOrFileWriteItem}■": buf2(2, 2) = A02_11_02_ImageOrFileWriteItemWk
            A02_11_ImageOrFileWriteWk = hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_11_ImageOrFileWrite部品.txt", buf2)
        End If

        ' Repository lookups are appended before the trim below, so the trailing comma of the last
        ' lookup is the one removed.
        registerItmArgsWK = registerItmArgsWK & registerItmArgsWkSub
        registerForInsUpdListFormItmArgsWK = registerForInsUpdListFormItmArgsWK & registerForInsUpdListFormItmArgsWkSub

        ' The trailing comma is dropped, but the leading space is kept, and the reference getters
        ' appended next begin with ", ". For example, "null," + " x.getA()," becomes "null,
        ' x.getA()".
        findByPkForFormItmArgsWK = keys & findByPkForFormItmArgsWK
        If Len(findByPkForFormItmArgsWK) > 1 Then
            findByPkForFormItmArgsWK = Left(findByPkForFormItmArgsWK, Len(findByPkForFormItmArgsWK) - 1)
        End If

        findByPkForFormItmArgsWK = findByPkForFormItmArgsWK & findByPkForFormItmArgsWkSub2 & findByPkForFormItmArgsWkSub3


        ' Each list loses its last character (the trailing comma) and its first (the leading
        ' space). For example, " id:{}, name:{}," becomes "id:{}, name:{}". The Len > 1 guard
        ' leaves empty lists untouched.
        If Len(registerItmArgsWK) > 1 Then
            registerItmArgsWK = Left(registerItmArgsWK, Len(registerItmArgsWK) - 1)
            registerItmArgsWK = Mid(registerItmArgsWK, 2)
        End If
        If Len(logRegisterForInsUpdListFormItmArgsWK) > 1 Then
            logRegisterForInsUpdListFormItmArgsWK = Left(logRegisterForInsUpdListFormItmArgsWK, Len(logRegisterForInsUpdListFormItmArgsWK) - 1)
            logRegisterForInsUpdListFormItmArgsWK = Mid(logRegisterForInsUpdListFormItmArgsWK, 2)
        End If
        If Len(registerForInsUpdListFormItmArgsWK) > 1 Then
            registerForInsUpdListFormItmArgsWK = Left(registerForInsUpdListFormItmArgsWK, Len(registerForInsUpdListFormItmArgsWK) - 1)
            registerForInsUpdListFormItmArgsWK = Mid(registerForInsUpdListFormItmArgsWK, 2)
        End If
        If Len(registerDataTypeItmArgsWK) > 1 Then
            registerDataTypeItmArgsWK = Left(registerDataTypeItmArgsWK, Len(registerDataTypeItmArgsWK) - 1)
            registerDataTypeItmArgsWK = Mid(registerDataTypeItmArgsWK, 2)
        End If
        If Len(logRegisterItmsWK) > 1 Then
            logRegisterItmsWK = Left(logRegisterItmsWK, Len(logRegisterItmsWK) - 1)
            logRegisterItmsWK = Mid(logRegisterItmsWK, 2)
        End If
        If Len(logRegisterItmArgsWK) > 1 Then
            logRegisterItmArgsWK = Left(logRegisterItmArgsWK, Len(logRegisterItmArgsWK) - 1)
            logRegisterItmArgsWK = Mid(logRegisterItmArgsWK, 2)
        End If
        If Len(logUpdateFornsUpdListFormItmArgsWK) > 1 Then
            logUpdateFornsUpdListFormItmArgsWK = Left(logUpdateFornsUpdListFormItmArgsWK, Len(logUpdateFornsUpdListFormItmArgsWK) - 1)
            logUpdateFornsUpdListFormItmArgsWK = Mid(logUpdateFornsUpdListFormItmArgsWK, 2)
        End If

        If Len(A02_01_ParamPkeysWK) > 1 Then
            A02_01_ParamPkeysWK = Left(A02_01_ParamPkeysWK, Len(A02_01_ParamPkeysWK) - 1)
            A02_01_ParamPkeysWK = Mid(A02_01_ParamPkeysWK, 2)
        End If
        ' The interface and the implementation share the same trimmed key parameter list.
        A01_01_ParamPkeysWK = A02_01_ParamPkeysWK

        If Len(keyItmArgsWK) > 1 Then
            keyItmArgsWK = Left(keyItmArgsWK, Len(keyItmArgsWK) - 1)
            keyItmArgsWK = Mid(keyItmArgsWK, 2)
        End If
        If Len(logForkeyItmArgsWK) > 1 Then
            logForkeyItmArgsWK = Left(logForkeyItmArgsWK, Len(logForkeyItmArgsWK) - 1)
            logForkeyItmArgsWK = Mid(logForkeyItmArgsWK, 2)
        End If
        If Len(getKeyItmArgsWK) > 1 Then
            getKeyItmArgsWK = Left(getKeyItmArgsWK, Len(getKeyItmArgsWK) - 1)
            getKeyItmArgsWK = Mid(getKeyItmArgsWK, 2)
        End If

        If Len(getPkeysWk) > 1 Then
            getPkeysWk = Left(getPkeysWk, Len(getPkeysWk) - 1)
            getPkeysWk = Mid(getPkeysWk, 2)
        End If
        If Len(pkeysJpnWk) > 1 Then
            ' The cut removes the final "," + , so the expression ends with the last getter
            ' followed by " + ". It is not trimmed at the front.
            pkeysJpnWk = Left(pkeysJpnWk, Len(pkeysJpnWk) - Len(""","" + "))
        End If

        ' A sequence-generated key cannot collide on input, so no duplicate-key check is produced
        ' and the method ends here.
        If PKeyAUTO_INCREMENT = True Then A02_10_CheckPkeyRecWk = "" : Exit Sub

        ' The check template sees only the two key-derived tokens, not the table-level tokens used
        ' elsewhere.
        buf2 = New Object(100, 2) {}
        buf2(1, 1) = "■{getPkeys}■": buf2(1, 2) = getPkeysWk
        buf2(2, 1) = "■{PkeysJpn}■": buf2(2, 2) = pkeysJpnWk
        A02_10_CheckPkeyRecWk = hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_10_CheckPkeyRec部品.txt", buf2)
    End Sub

    ''' <summary>
    ''' エレメント名 is the four-part split of column 9. Part 3 keys two maps: DbElement達マップ holds the
    ''' referenced element's table and name tokens, and the table-internal map holds this table's
    ''' key columns and flags for that element. The table-internal map's 分類WK fills buf
    ''' cumulatively: large fills rows 5–10, medium adds 11–16, and small adds 17–22. Part 2 then
    ''' picks which level's repository, lookup, check and set parts are emitted.
    ''' </summary>
    Private Sub DBエレメント項目処理(ByRef エレメント名 As Object, ByRef A02_01_PackageRepositorysWK As Object,
            ByRef A02_02_privateFinalRepositorysWK As Object,
            ByRef registerItmArgsWKSub As Object,
            ByRef registerForInsUpdListFormItmArgsWKSub As Object,
            ByRef A02_05_01_flgsTrueWK As Object,
            ByRef A02_05_02_isCheckWK As Object,
            ByRef A02_07_01_setItemsWK As Object,
            ByRef A02_07_02_setItemsWK As Object,
            ByRef A02_09_01_setDbObjWk As Object,
            ByRef findByPkForFormItmArgsWKSub2 As Object,
            ByRef findByPkForFormItmArgsWKSub3 As Object,
            ByRef import_ObjsWK As Object
        )
        Dim DbElement達チェック As Scripting.Dictionary
        Dim テーブル内DbElement達マップWk As Scripting.Dictionary
        Dim buf(100, 2)

        DbElement達チェック = DbElement達マップ.Item(エレメント名(3))
        テーブル内DbElement達マップWk = Module2_Consts.テーブル内DbElement達マップ.Item(エレメント名(3))
        ' 分類WK comes from this table's own map, so a medium reference still gets the large-level
        ' key tokens its lookup needs.
        Dim 分類WK = テーブル内DbElement達マップWk.Item("分類WK")
        buf = New Object(100, 2) {}
        buf(1, 1) = "■{prg_name}■": buf(1, 2) = キャメル変換(Cells(1, 3), False)

        If 分類WK = "大分類" Or 分類WK = "中分類" Or 分類WK = "小分類" Then
            buf(5, 1) = "■{LrgKeyNm}■": buf(5, 2) = テーブル内DbElement達マップWk.Item("■{LrgKeyNm}■")
            buf(6, 1) = "■{lrgKeyId}■": buf(6, 2) = テーブル内DbElement達マップWk.Item("■{lrgKeyId}■")
            buf(7, 1) = "■{LrgKeyId}■": buf(7, 2) = テーブル内DbElement達マップWk.Item("■{LrgKeyId}■")
            buf(8, 1) = "■{LrgTbl}■": buf(8, 2) = DbElement達チェック.Item("■{LrgTbl}■")
            buf(9, 1) = "■{lrgTbl}■": buf(9, 2) = DbElement達チェック.Item("■{lrgTbl}■")
            buf(10, 1) = "■{DBLrgKeyId}■": buf(10, 2) = DbElement達チェック.Item("■{LrgKeyId}■")
        End If
        If 分類WK = "中分類" Or 分類WK = "小分類" Then
            buf(11, 1) = "■{MidKeyNm}■": buf(11, 2) = テーブル内DbElement達マップWk.Item("■{MidKeyNm}■")
            buf(12, 1) = "■{midKeyId}■": buf(12, 2) = テーブル内DbElement達マップWk.Item("■{midKeyId}■")
            buf(13, 1) = "■{MidKeyId}■": buf(13, 2) = テーブル内DbElement達マップWk.Item("■{MidKeyId}■")
            buf(14, 1) = "■{MidTbl}■": buf(14, 2) = DbElement達チェック.Item("■{MidTbl}■")
            buf(15, 1) = "■{midTbl}■": buf(15, 2) = DbElement達チェック.Item("■{midTbl}■")
            buf(16, 1) = "■{DBMidKeyId}■": buf(16, 2) = DbElement達チェック.Item("■{MidKeyId}■")
        End If
        If 分類WK = "小分類" Then
            buf(17, 1) = "■{SmlKeyNm}■": buf(17, 2) = テーブル内DbElement達マップWk.Item("■{SmlKeyNm}■")
            buf(18, 1) = "■{smlKeyId}■": buf(18, 2) = テーブル内DbElement達マップWk.Item("■{smlKeyId}■")
            buf(19, 1) = "■{SmlKeyId}■": buf(19, 2) = テーブル内DbElement達マップWk.Item("■{SmlKeyId}■")
            buf(20, 1) = "■{SmlTbl}■": buf(20, 2) = DbElement達チェック.Item("■{SmlTbl}■")
            buf(21, 1) = "■{smlTbl}■": buf(21, 2) = DbElement達チェック.Item("■{smlTbl}■")
            buf(22, 1) = "■{DBSmlKeyId}■": buf(22, 2) = DbElement達チェック.Item("■{SmlKeyId}■")
        End If


        If エレメント名(2) = "大分類" Then

            ' Rows 2 to 4 name the key and the repository table for the selected level only. The
            ' shared repository templates are therefore rendered once per reference row.
            buf(2, 1) = "■{keyId}■": buf(2, 2) = テーブル内DbElement達マップWk.Item("■{lrgKeyId}■")
            buf(3, 1) = "■{Tbl}■": buf(3, 2) = DbElement達チェック.Item("■{LrgTbl}■")
            buf(4, 1) = "■{tbl}■": buf(4, 2) = DbElement達チェック.Item("■{lrgTbl}■")

            A02_01_PackageRepositorysWK = 先頭以外に改行付加(A02_01_PackageRepositorysWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_01_PackageRepository部品.txt", buf)
            A02_02_privateFinalRepositorysWK = 先頭以外に改行付加(A02_02_privateFinalRepositorysWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_02_privateFinalRepository部品.txt", buf)
            ' Lookups start on a new line indented by five tabs, and each keeps its trailing comma
            ' for the final trim in the caller. The large level passes one key, medium two, and
            ' small three.
            registerItmArgsWKSub = registerItmArgsWKSub & vbNewLine & vbTab & vbTab & vbTab & vbTab & vbTab &
                    文字列変換(" ■{tbl}■Repository.findByPrimaryKey(■{lrgKeyId}■),", buf)

            ' The form variant takes key values from the Upload object's getters instead of local
            ' variables.
            registerForInsUpdListFormItmArgsWKSub = registerForInsUpdListFormItmArgsWKSub & vbNewLine & vbTab & vbTab & vbTab & vbTab & vbTab &
                    文字列変換(" ■{tbl}■Repository.findByPrimaryKey(" &
                    IIf(属性BIGINT確認(DbElement達チェック.Item("■{LrgTblZokusei}■")) = True,
                    "■{prg_name}■Upload.get■{LrgKeyId}■()),",
                    "■{prg_name}■Upload.get■{LrgKeyId}■()),"), buf)
            A02_05_01_flgsTrueWK = 先頭以外に改行付加(A02_05_01_flgsTrueWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_05_01_flgsTrue部品.txt", buf)
            A02_05_02_isCheckWK = 先頭以外に改行付加(A02_05_02_isCheckWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_05_02_01_isCheckLrg部品.txt", buf)

            A02_07_01_setItemsWK = 先頭以外に改行付加(A02_07_01_setItemsWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_07_01_02_setDbLrgObj部品.txt", buf)
            A02_07_02_setItemsWK = 先頭以外に改行付加(A02_07_02_setItemsWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_07_02_02_setDbLrgObj部品.txt", buf)
            ' When the large key is marked in LrgKeyPk, three things happen: the entity object is
            ' set, its getter joins the findByPk arguments, and an import line for the entity
            ' class is added. Each addition starts with ", " to continue the caller's list.
            If テーブル内DbElement達マップWk.Item("■{LrgKeyPk}■") <> "" Then
                A02_09_01_setDbObjWk = 先頭以外に改行付加(A02_09_01_setDbObjWk) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_09_01_01_setDbLrgObj部品.txt", buf)
                findByPkForFormItmArgsWKSub2 = findByPkForFormItmArgsWKSub2 & ", " & キャメル変換(Cells(1, 3), False) & ".get" & テーブル内DbElement達マップWk.Item("■{LrgKeyId}■") & "Obj()"
                import_ObjsWK = import_ObjsWK & "import com.mireno.demo.entity." & DbElement達チェック.Item("■{LrgTbl}■") & ";" & vbNewLine
            End If
            ' Keys flagged "検索・入力Ajax" also pass the object's display name, with an empty string
            ' when the object is empty.
            If テーブル内DbElement達マップWk.Item("■{LrgKeyChk}■") = "検索・入力Ajax" Then
                findByPkForFormItmArgsWKSub3 = findByPkForFormItmArgsWKSub3 & 文字列変換(", ObjectUtils.isEmpty(■{prg_name}■.get■{LrgKeyId}■Obj())?"""":■{prg_name}■.get■{LrgKeyId}■Obj().get" & DbElement達チェック.Item("■{LrgName}■") & "()", buf)
            End If

        ElseIf エレメント名(2) = "中分類" Then

            buf(2, 1) = "■{keyId}■": buf(2, 2) = テーブル内DbElement達マップWk.Item("■{midKeyId}■")
            buf(3, 1) = "■{Tbl}■": buf(3, 2) = DbElement達チェック.Item("■{MidTbl}■")
            buf(4, 1) = "■{tbl}■": buf(4, 2) = DbElement達チェック.Item("■{midTbl}■")

            A02_01_PackageRepositorysWK = 先頭以外に改行付加(A02_01_PackageRepositorysWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_01_PackageRepository部品.txt", buf)
            A02_02_privateFinalRepositorysWK = 先頭以外に改行付加(A02_02_privateFinalRepositorysWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_02_privateFinalRepository部品.txt", buf)


            registerItmArgsWKSub = registerItmArgsWKSub & vbNewLine & vbTab & vbTab & vbTab & vbTab & vbTab &
                    文字列変換(" ■{tbl}■Repository.findByPrimaryKey(■{lrgKeyId}■,■{midKeyId}■),", buf)

            registerForInsUpdListFormItmArgsWKSub = registerForInsUpdListFormItmArgsWKSub & vbNewLine & vbTab & vbTab & vbTab & vbTab & vbTab &
                    文字列変換(" ■{tbl}■Repository.findByPrimaryKey(" &
                    IIf(属性BIGINT確認(DbElement達チェック.Item("■{LrgTblZokusei}■")) = True,
                    "■{prg_name}■Upload.get■{LrgKeyId}■(),",
                    "■{prg_name}■Upload.get■{LrgKeyId}■(),") &
                    IIf(属性BIGINT確認(DbElement達チェック.Item("■{MidTblZokusei}■")) = True,
                    "■{prg_name}■Upload.get■{MidKeyId}■()),",
                    "■{prg_name}■Upload.get■{MidKeyId}■()),"), buf)

            A02_05_01_flgsTrueWK = 先頭以外に改行付加(A02_05_01_flgsTrueWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_05_01_flgsTrue部品.txt", buf)
            A02_05_02_isCheckWK = 先頭以外に改行付加(A02_05_02_isCheckWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_05_02_02_isCheckLrgMid部品.txt", buf)
            A02_07_01_setItemsWK = 先頭以外に改行付加(A02_07_01_setItemsWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_07_01_03_setDbLrgMidObj部品.txt", buf)
            A02_07_02_setItemsWK = 先頭以外に改行付加(A02_07_02_setItemsWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_07_02_03_setDbLrgMidObj部品.txt", buf)

            ' The medium level repeats the large-level pattern with the Mid tokens and templates.
            If テーブル内DbElement達マップWk.Item("■{MidKeyPk}■") <> "" Then
                A02_09_01_setDbObjWk = 先頭以外に改行付加(A02_09_01_setDbObjWk) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_09_01_02_setDbLrgMidObj部品.txt", buf)
                findByPkForFormItmArgsWKSub2 = findByPkForFormItmArgsWKSub2 & ", " & キャメル変換(Cells(1, 3), False) & ".get" & テーブル内DbElement達マップWk.Item("■{MidKeyId}■") & "Obj()"
                import_ObjsWK = import_ObjsWK & "import com.mireno.demo.entity." & DbElement達チェック.Item("■{MidTbl}■") & ";" & vbNewLine
            End If
            If テーブル内DbElement達マップWk.Item("■{MidKeyChk}■") = "検索・入力Ajax" Then
                findByPkForFormItmArgsWKSub3 = findByPkForFormItmArgsWKSub3 & 文字列変換(", ObjectUtils.isEmpty(■{prg_name}■.get■{MidKeyId}■Obj())?"""":■{prg_name}■.get■{MidKeyId}■Obj().get" & DbElement達チェック.Item("■{MidName}■") & "()", buf)
            End If


        ElseIf エレメント名(2) = "小分類" Then

            ' The small level appends no flgsTrue part and has no SmlKeyPk test, so it never adds
            ' a setDbObj part, an object getter or an import line.
            buf(2, 1) = "■{keyId}■": buf(2, 2) = テーブル内DbElement達マップWk.Item("■{smlKeyId}■")
            buf(3, 1) = "■{Tbl}■": buf(3, 2) = DbElement達チェック.Item("■{SmlTbl}■")
            buf(4, 1) = "■{tbl}■": buf(4, 2) = DbElement達チェック.Item("■{smlTbl}■")

            A02_01_PackageRepositorysWK = 先頭以外に改行付加(A02_01_PackageRepositorysWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_01_PackageRepository部品.txt", buf)
            A02_02_privateFinalRepositorysWK = 先頭以外に改行付加(A02_02_privateFinalRepositorysWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_02_privateFinalRepository部品.txt", buf)

            registerItmArgsWKSub = registerItmArgsWKSub & vbNewLine & vbTab & vbTab & vbTab & vbTab & vbTab &
                    文字列変換(" ■{tbl}■Repository.findByPrimaryKey(■{lrgKeyId}■,■{midKeyId}■,■{smlKeyId}■),", buf)

            registerForInsUpdListFormItmArgsWKSub = registerForInsUpdListFormItmArgsWKSub & vbNewLine & vbTab & vbTab & vbTab & vbTab & vbTab &
                    文字列変換(" ■{tbl}■Repository.findByPrimaryKey(" &
                    IIf(属性BIGINT確認(DbElement達チェック.Item("■{LrgTblZokusei}■")) = True,
                    "■{prg_name}■Upload.get■{LrgKeyId}■(),",
                    "■{prg_name}■Upload.get■{LrgKeyId}■(),") &
                    IIf(属性BIGINT確認(DbElement達チェック.Item("■{MidTblZokusei}■")) = True,
                    "■{prg_name}■Upload.get■{MidKeyId}■(),",
                    "■{prg_name}■Upload.get■{MidKeyId}■(),") &
                    IIf(属性BIGINT確認(DbElement達チェック.Item("■{SmlTblZokusei}■")) = True,
                    "■{prg_name}■Upload.get■{SmlKeyId}■()),",
                    "■{prg_name}■Upload.get■{SmlKeyId}■()),"), buf)

            A02_05_02_isCheckWK = 先頭以外に改行付加(A02_05_02_isCheckWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_05_02_03_isCheckLrgMidSml部品.txt", buf)
            A02_07_01_setItemsWK = 先頭以外に改行付加(A02_07_01_setItemsWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_07_01_04_setDbLrgMidSmlObj部品.txt", buf)
            A02_07_02_setItemsWK = 先頭以外に改行付加(A02_07_02_setItemsWK) & hinagataグループ名指定のhinagata変換(hinagataServiceImpl, "02_07_02_04_setDbLrgMidSmlObj部品.txt", buf)
            If テーブル内DbElement達マップWk.Item("■{SmlKeyChk}■") = "検索・入力Ajax" Then
                findByPkForFormItmArgsWKSub3 = findByPkForFormItmArgsWKSub3 & 文字列変換(", ObjectUtils.isEmpty(■{prg_name}■.get■{SmlKeyId}■Obj())?"""":■{prg_name}■.get■{SmlKeyId}■Obj().get" & DbElement達チェック.Item("■{SmlName}■") & "()", buf)
            End If
        End If


    End Sub

End Class
