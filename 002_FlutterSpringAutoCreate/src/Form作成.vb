''' <summary>
''' Turns one table-definition sheet into Java form classes plus message-property text. TblForm作成
''' fills a placeholder table `ary`, where column 1 holds a ■{...}■ key and column 2 its value. It
''' first takes the program name and title from the sheet, then the per-item fragments built by
''' 項目関連作成ForTblForm and the lrg/mid/sml object fragments built by LrgmidsmlElements関連作成ForForm. It
''' then renders seven templates against that one table and writes each result to a file. Both
''' helpers must finish before any template is rendered, because they fill the ByRef variables that
''' `ary` copies. messagesProperties1WK and messagesProperties2WK are appended to, never reset, so a
''' caller can gather text over several calls.
''' </summary>
Public Class Form作成

    Sub TblForm作成(ByRef messagesProperties1WK, ByRef messagesProperties2WK)
        ' Each constant is a row index into ary. Rows 1 to 17 are used, row 0 stays empty, and
        ' rows 18 to 100 stay empty for the templates rendered here.
        Const prg_nameSmlKey As Integer = 1
        Const Prg_nameKey As Integer = 2
        Const TITLEKey As Integer = 3
        Const A01_01_importValidationsKey As Integer = 4
        Const A01_02_publicFixELEMENTSKey As Integer = 5
        Const A01_03_publicDbELEMENTSKey As Integer = 6
        Const A01_04_EntityItmsKey As Integer = 7
        Const A01_05_isCheckElesKey As Integer = 8
        Const A03_00_importValidationsKey As Integer = 9
        Const A03_00_publicFixELEMENTSKey As Integer = 10
        Const A03_00_publicDbELEMENTSKey As Integer = 11
        Const A03_02_EntityItmsKey As Integer = 12
        Const A03_03_isCheckElesKey As Integer = 13
        Const A01_06_ObjsKey As Integer = 14
        Const import_ObjsKey As Integer = 15
        Const element_NamesKey As Integer = 16
        Const A01_07_ImageFileItmHissuKey As Integer = 17
        Dim ary(100, 2)
        Dim A01_01_importValidations As Object
        Dim A01_02_publicFixELEMENTS As Object
        Dim A01_03_publicDbELEMENTS As Object
        Dim A01_04_EntityItms As Object
        Dim A01_05_isCheckEles As Object
        Dim A03_00_importValidations As Object
        Dim A03_00_publicFixELEMENTS As Object
        Dim A03_00_publicDbELEMENTS As Object
        Dim A03_02_EntityItms As Object
        Dim A03_03_isCheckEles As Object
        Dim A01_07_ImageFileItmHissu As Object

        Dim folderPath
        Dim fileName
        Dim work2
        Dim A01_06_Objs As Object
        Dim import_Objs As Object
        Dim element_Names As Object
        Dim 子テーブル主キーArray() As Object

        ReDim ary(100, 2)

        ' Row 1, column 3 of the sheet supplies the program name. It is converted twice: the False
        ' form goes under prg_name and the True form under Prg_name, which later builds the file
        ' names. Row 2, column 3 supplies the title, upper-cased.
        ary(prg_nameSmlKey, 1) = "■{prg_name}■"
        ary(prg_nameSmlKey, 2) = キャメル変換(Cells(1, 3), False)

        ary(Prg_nameKey, 1) = "■{Prg_name}■"
        ary(Prg_nameKey, 2) = キャメル変換(Cells(1, 3), True)

        ary(TITLEKey, 1) = "■{TITLE}■"
        ary(TITLEKey, 2) = UCase(Cells(2, 3))

        項目関連作成ForTblForm(A01_01_importValidations,
                               A01_02_publicFixELEMENTS,
                               A01_03_publicDbELEMENTS,
                               A01_04_EntityItms,
                               "", 'TblFormにはこれが存在しない
                               子テーブル主キーArray,
                               A01_05_isCheckEles,
                               A03_00_importValidations,
                               A03_00_publicFixELEMENTS,
                               A03_00_publicDbELEMENTS,
                               A03_02_EntityItms,
                               A03_03_isCheckEles,
                               messagesProperties1WK,
                               messagesProperties2WK,
                               A01_07_ImageFileItmHissu)

        ' These rows can only be filled after 項目関連作成ForTblForm returns, because its ByRef outputs
        ' are what get copied here. It is passed an empty string for the child-item argument.
        ary(A01_01_importValidationsKey, 1) = "■{01_01_importValidations}■"
        ary(A01_01_importValidationsKey, 2) = A01_01_importValidations
        ary(A01_02_publicFixELEMENTSKey, 1) = "■{01_02_publicFixELEMENTS}■"
        ary(A01_02_publicFixELEMENTSKey, 2) = A01_02_publicFixELEMENTS
        ary(A01_03_publicDbELEMENTSKey, 1) = "■{01_03_publicDbELEMENTS}■"
        ary(A01_03_publicDbELEMENTSKey, 2) = A01_03_publicDbELEMENTS
        ary(A01_04_EntityItmsKey, 1) = "■{01_04_EntityItms}■"
        ary(A01_04_EntityItmsKey, 2) = A01_04_EntityItms
        ary(A01_05_isCheckElesKey, 1) = "■{01_05_isCheckEles}■"
        ary(A01_05_isCheckElesKey, 2) = A01_05_isCheckEles

        ary(A03_00_importValidationsKey, 1) = "■{03_00_importValidations}■"
        ary(A03_00_importValidationsKey, 2) = A03_00_importValidations
        ary(A03_00_publicFixELEMENTSKey, 1) = "■{03_00_publicFixELEMENTS}■"
        ary(A03_00_publicFixELEMENTSKey, 2) = A03_00_publicFixELEMENTS
        ary(A03_00_publicDbELEMENTSKey, 1) = "■{03_00_publicDbELEMENTS}■"
        ary(A03_00_publicDbELEMENTSKey, 2) = A03_00_publicDbELEMENTS
        ary(A03_02_EntityItmsKey, 1) = "■{03_02_EntityItms}■"
        ary(A03_02_EntityItmsKey, 2) = A03_02_EntityItms
        ary(A03_03_isCheckElesKey, 1) = "■{03_03_isCheckEles}■"
        ary(A03_03_isCheckElesKey, 2) = A03_03_isCheckEles

        ' ChildFlg is False here, so the helper never walks 子テーブル主キーArray and every lrg/mid/sml
        ' level that has a key is emitted.
        LrgmidsmlElements関連作成ForForm(A01_06_Objs,
                                   import_Objs,
                                   element_Names,
                                   False,
                                   子テーブル主キーArray)

        ary(A01_06_ObjsKey, 1) = "■{01_06_Objs}■"
        ary(A01_06_ObjsKey, 2) = A01_06_Objs

        ary(import_ObjsKey, 1) = "■{import_Objs}■"
        ary(import_ObjsKey, 2) = import_Objs

        ary(element_NamesKey, 1) = "■{element_Names}■"
        ary(element_NamesKey, 2) = element_Names
        ary(A01_07_ImageFileItmHissuKey, 1) = "■{01_07_ImageFileItmHissu}■"
        ary(A01_07_ImageFileItmHissuKey, 2) = A01_07_ImageFileItmHissu
        ' Every output renders a template against the same full ary, and the name is the Prg_name
        ' value plus a suffix. If that value were "Abc", the files would be AbcForm.java,
        ' AbcInsUpdListForm.java, AbcSrchForm.java, SessionAbcSrchForm.java,
        ' SessionAbcSrchOrderForm.java, AbcFForm.java and AbcSrchFForm.java.
        work2 = hinagataグループ名指定のhinagata変換(hinagataForm, "01_00_01_TblForm.txt", ary)
        folderPath = "\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\form"
        fileName = ary(Prg_nameKey, 2) & "Form.java"
        Call フォルダ指定File出力(folderPath, fileName, work2)

        work2 = hinagataグループ名指定のhinagata変換(hinagataForm, "02_00_TblInsUpdListForm.txt", ary)
        folderPath = "\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\form"
        fileName = ary(Prg_nameKey, 2) & "InsUpdListForm.java"
        Call フォルダ指定File出力(folderPath, fileName, work2)

        work2 = hinagataグループ名指定のhinagata変換(hinagataForm, "03_00_TblSrchForm.txt", ary)
        folderPath = "\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\form"
        fileName = ary(Prg_nameKey, 2) & "SrchForm.java"
        Call フォルダ指定File出力(folderPath, fileName, work2)

        ' The two session forms put "Session" in front of the name but use the same placeholder
        ' table as the others.
        work2 = hinagataグループ名指定のhinagata変換(hinagataForm, "03_00_SessionTblSrchForm.txt", ary)
        folderPath = "\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\form"
        fileName = "Session" & ary(Prg_nameKey, 2) & "SrchForm.java"
        Call フォルダ指定File出力(folderPath, fileName, work2)

        work2 = hinagataグループ名指定のhinagata変換(hinagataForm, "03_00_SessionTblSrchOrderForm.txt", ary)
        folderPath = "\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\form"
        fileName = "Session" & ary(Prg_nameKey, 2) & "SrchOrderForm.java"
        Call フォルダ指定File出力(folderPath, fileName, work2)

        ' The last two files come from the hinagataFForm template group and go into the fform
        ' folder, not the form folder.
        work2 = hinagataグループ名指定のhinagata変換(hinagataFForm, "01_00_TblFForm.txt", ary)
        folderPath = "\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\fform"
        fileName = ary(Prg_nameKey, 2) & "FForm.java"
        Call フォルダ指定File出力(folderPath, fileName, work2)

        work2 = hinagataグループ名指定のhinagata変換(hinagataFForm, "03_00_TblSrchFForm.txt", ary)
        folderPath = "\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\fform"
        fileName = ary(Prg_nameKey, 2) & "SrchFForm.java"
        Call フォルダ指定File出力(folderPath, fileName, work2)

    End Sub

    ''' <summary>
    ''' Walks the item rows from row 10 and builds, in the ByRef outputs, the Java text for the
    ''' entity form (imports, fields, isCheck blocks) and for the search form, along with two blocks
    ''' of message-property lines. Per-row text is built in the loop. Text that needs the whole
    ''' table (validator imports, isCheck methods, the public ELEMENTS blocks) is rendered after the
    ''' loop from dictionaries and flags that the loop fills.
    ''' </summary>
    Private Sub 項目関連作成ForTblForm(ByRef A01_01_importValidationsWK,
                                        ByRef A01_02_publicFixELEMENTSWK,
                                        ByRef A01_03_publicDbELEMENTSWK,
                                        ByRef A01_04_EntityItmsWK,
                                        ByRef A01_04_EntityChildItmsWK,
                                        ByRef 子テーブル主キーArray(),
                                        ByRef A01_05_isCheckElesWK,
                                        ByRef A03_00_importValidationsWK,
                                        ByRef A03_00_publicFixELEMENTSWK,
                                        ByRef A03_00_publicDbELEMENTSWK,
                                        ByRef A03_02_EntityItmsWK,
                                        ByRef A03_03_isCheckElesWK,
                                        ByRef messagesProperties1WK,
                                        ByRef messagesProperties2WK,
                                        ByRef A01_07_ImageFileItmHissuWK)

        ' ary is the per-row placeholder table for field templates. Validation_childary is the
        ' small table for the templates rendered after the loop, and it is re-dimensioned before
        ' each use so that no earlier entry leaks into it.
        Dim ary(100, 2)
        Dim Validation_childary(100, 2)
        Dim i
        Dim 項目行数
        Dim 桁数WK
        Dim 変換後項目間隔
        Dim map As Scripting.Dictionary
        Dim validationsマップ As Scripting.Dictionary
        Dim validations_1マップ As Scripting.Dictionary
        Dim isCheck1マップ As Scripting.Dictionary
        Dim 検索関連属性ELEMENTS2につき1Map As Scripting.Dictionary
        Dim isCheck As Object
        Dim tblJpnName
        Dim tblJpnName1
        Dim vals As Object
        Dim entityPublicDbELEMENTS生成_f
        Dim entityPublicFixELEMENTS生成_f
        Dim srchPublicDbELEMENTS生成_f
        Dim srchPublicFixELEMENTS生成_f
        Dim entityPublicDbELEMENTS有_f
        Dim entityPublicFixELEMENTS有_f
        Dim srchPublicDbELEMENTS有_f
        Dim srchPublicFixELEMENTS有_f
        Dim vals1_WK, vals2_WK
        Dim vals1_1WK, vals1_2WK
        Dim vals2_1WK, vals2_2WK
        Dim vals3Chk_WK, vals3Chk_1WK
        Dim val3ChkFromToWK, val3Chk_WK, val3Chk_1WK
        Dim srchFormNames_WK
        Dim isImageFile

        ' Opens this table's section of the first message text with a "#" line holding the
        ' upper-cased title.
        messagesProperties1WK = messagesProperties1WK & "#" & UCase(Cells(2, 3)) & vbCrLf

        ' The two validation maps collect distinct validator names for entity and search imports.
        ' The other two map a camel-case item name to its placeholder values for the entity and
        ' search isCheck blocks.
        validationsマップ = New Scripting.Dictionary()
        validations_1マップ = New Scripting.Dictionary()
        isCheck1マップ = New Scripting.Dictionary()
        検索関連属性ELEMENTS2につき1Map = New Scripting.Dictionary()
        ' The 有_f flags record whether any row in the table needed a given ELEMENTS block. The
        ' 生成_f flags are reset on every row and only say whether the current row did.
        entityPublicDbELEMENTS有_f = False
        entityPublicFixELEMENTS有_f = False
        srchPublicDbELEMENTS有_f = False
        srchPublicFixELEMENTS有_f = False
        isImageFile = False

        項目行数 = 10 '項目行数をLengthにすると、DataFormatterのセットdefaultと相性が悪いので、今まで通り
        ' A pre-scan of all rows sets isImageFile if any column 10 starts with 画像 or ファイル. It must
        ' finish first, because the CheckHalfNotDirMoji decision in the main loop depends on the
        ' whole table, including rows after the current one.
        Do While Cells(項目行数, 4) <> ""
            ' Left with the prefix length is a prefix test, so any value that begins with 画像 or
            ' ファイル counts.
            If Left(Cells(項目行数, 10), Len("画像")) = "画像" Or Left(Cells(項目行数, 10), Len("ファイル")) = "ファイル" Then
                isImageFile = True
            End If
            項目行数 = 項目行数 + 1
        Loop

        ' ary is cleared once, not per row. Rows 1 to 7 are rewritten for each item, and slots 8
        ' to 10 are set only on some branches.
        ReDim ary(100, 2)
        項目行数 = 10
        Do While Cells(項目行数, 4) <> ""
            ' These per-row buffers restart empty for every item. val3Chk_WK, vals1_1WK,
            ' val3Chk_1WK, tblJpnName and srchFormNames_WK are not reset, so they keep growing
            ' across rows into the message text.
            entityPublicDbELEMENTS生成_f = False
            entityPublicFixELEMENTS生成_f = False
            vals1_WK = ""
            vals2_WK = ""
            srchPublicDbELEMENTS生成_f = False
            srchPublicFixELEMENTS生成_f = False
            vals2_1WK = ""
            vals3Chk_WK = ""

            ' Rows 1 to 5 hold the current item's names and initial value. The templates and 文字列変換
            ' calls below use them for this row.
            ary(1, 1) = "■{item_name}■"
            ary(1, 2) = キャメル変換(Cells(項目行数, 4), False)
            ary(2, 1) = "■{item_nameCol}■"
            ary(2, 2) = LCase(Trim(Cells(項目行数, 4)))
            ary(3, 1) = "■{Item_name}■"
            ary(3, 2) = キャメル変換(Cells(項目行数, 4), True)
            ary(4, 1) = "■{ItmJpnName}■"
            ary(4, 2) = Trim(Cells(項目行数, 3))
            ary(5, 1) = "■{initValue}■"
            ary(5, 2) = Trim(Cells(項目行数, 13))

            ' The entity and message part is skipped for rows whose column 3 is 登録日時 or 更新日時. Such
            ' rows can still reach the search part below if column 15 is set.
            If Cells(項目行数, 3) <> "登録日時" And Cells(項目行数, 3) <> "更新日時" Then
                If Trim(Cells(項目行数, 12)) <> "" Then '1列前が必須の場合
                    If Left(Cells(項目行数, 10), 5) <> "シーケンス" Then 'シーケンスはnullでもOK
                        ' Columns whose type starts with DATE (for example DATETIME, since only
                        ' four characters are compared) or with BIGINT get @NotNull. All other
                        ' types get @NotBlank, because @NotBlank in Bean Validation applies only
                        ' to character sequences.
                        If Trim(UCase(Left(Cells(項目行数, 7), 4))) <> "DATE" And Trim(Left(UCase(Cells(項目行数, 7)), 6)) <> "BIGINT" Then
                            vals1_WK = 先頭以外に改行付加(vals1_WK) & vbTab & "@NotBlank(groups={GroupOrder1.class})"
                        Else
                            vals1_WK = 先頭以外に改行付加(vals1_WK) & vbTab & "@NotNull(groups={GroupOrder1.class})"
                        End If
                    End If
                End If
                ' Type checks go to plain columns, and to column-9 conversion columns only when
                ' column 10 is exactly 検索・入力Ajax.
                If Cells(項目行数, 9) = "" Or (Cells(項目行数, 9) <> "" And (Cells(項目行数, 10) = "検索・入力Ajax")) Then
                    If Trim(Left(UCase(Cells(項目行数, 7)), 6)) = "BIGINT" Then
                        ' This adds one typeMismatch line to the second message text, with a key
                        ' of the form typeMismatch.<prg>Form.<item>, so that a binding failure
                        ' shows the Japanese item name.
                        val3Chk_WK = val3Chk_WK & "typeMismatch." & 文字列変換(キャメル変換(Cells(1, 3), False) & "Form.■{item_name}■=『■{ItmJpnName}■』は数字で入力してください", ary) & vbCrLf
                    ElseIf Trim(UCase(Left(Cells(項目行数, 7), 4))) = "DATE" Then
                        vals2_WK = 先頭以外に改行付加(vals2_WK) & vbTab & "@DateTimeFormat(pattern = ""yyyy/MM/dd"")"
                        val3Chk_WK = val3Chk_WK & "typeMismatch." & 文字列変換(キャメル変換(Cells(1, 3), False) & "Form.■{item_name}■=『■{ItmJpnName}■』は日付形式（yyyy/MM/dd）で入力してください", ary) & vbCrLf
                    Else
                        桁数WK = 属性の桁数算出(項目行数)
                        ' The @Size maximum comes from 属性の桁数算出 for this row. min = 0 lets an empty
                        ' value pass, so emptiness is left to the required check.
                        vals1_WK = 先頭以外に改行付加(vals1_WK) & vbTab & "@Size(min = 0, max = " & 桁数WK & ", groups={GroupOrder1.class})"
                    End If
                End If

                If Cells(項目行数, 9) <> "" Then '変換テーブルをkey項目に置き換える。
                    変換後項目間隔 = Split(Cells(項目行数, 9), ".", -1, vbBinaryCompare)
                    ' Column 9 is split on dots, and the number of parts picks the kind. "a.b.c.d"
                    ' gives UBound 3, which means a DB-backed element. "a.b" gives UBound 1, which
                    ' means a fixed element whose code is part 1 ("b"). Any other count sets
                    ' neither flag.
                    If UBound(変換後項目間隔) = 3 Then
                        entityPublicDbELEMENTS生成_f = True
                    ElseIf UBound(変換後項目間隔) = 1 Then '生成しない項目以外は、Classで作る
                        entityPublicFixELEMENTS生成_f = True
                        map = New Scripting.Dictionary()
                        map.Add("■{ItmJpnName}■", Trim(Cells(項目行数, 3)))
                        map.Add("■{Item_name}■", キャメル変換(Cells(項目行数, 4), True))
                        map.Add("■{item_name}■", キャメル変換(Cells(項目行数, 4), False))
                        map.Add("■{ELEMENTS_CODE}■", 変換後項目間隔(1))
                        ' The map key is the camel-case item name, so two rows that produce the
                        ' same name would make Dictionary.Add raise.
                        isCheck1マップ.Add(キャメル変換(Cells(項目行数, 4), False), map)
                    End If
                Else
                    If Trim(UCase(Left(Cells(項目行数, 7), 4))) <> "DATE" And Trim(Left(UCase(Cells(項目行数, 7)), 6)) <> "BIGINT" Then
                        ' validationsマップ collects the validator names the entity form uses.
                        ' They become its import lines in the loop below.
                        isCheck = チェック関数設定(項目行数, validationsマップ)
                        vals2_WK = 先頭以外に改行付加(vals2_WK) & isCheck
                        ' CheckHalfNotDirMoji is added only if some row of the table is an image
                        ' or file item, this row has a value in column 5, and this row is a
                        ' half-width type.
                        If isImageFile = True And Cells(項目行数, 5) <> "" And (Cells(項目行数, 10) = "半角" Or Cells(項目行数, 10) = "半角英数字記号") Then
                            vals2_WK = 先頭以外に改行付加(vals2_WK) & vbTab & "@CheckHalfNotDirMoji(groups={GroupOrder2.class})"
                            If validationsマップ.Exists("CheckHalfNotDirMoji") = False Then
                                validationsマップ.Add("CheckHalfNotDirMoji", "CheckHalfNotDirMoji")
                            End If
                        End If
                    End If
                End If

                ' Rows 6 and 7 carry this row's GroupOrder1 and GroupOrder2 annotation text into
                ' the field template chosen below.
                ary(6, 1) = "■{01_04_01_GroupOrder1s}■"
                ary(6, 2) = vals1_WK
                ary(7, 1) = "■{01_04_01_GroupOrder2s}■"
                ary(7, 2) = vals2_WK

                ' The field template is chosen in this order: DB element, then DATE type, then
                ' image, then file, then BIGINT, then the plain template. A DATE column that is
                ' also a DB element therefore takes the DB element branch.
                If entityPublicDbELEMENTS生成_f = True Then
                    If Trim(Left(UCase(Cells(項目行数, 7)), 6)) = "BIGINT" Then
                        ' For DB elements the usual checks are replaced by a comment line. The
                        ' only annotation kept is the null or blank check when column 12 marks the
                        ' item as required.
                        ary(6, 2) = "	//DbELEMENTSでのチェックはControllerで行う" & IIf(Cells(項目行数, 12) <> "", vbCrLf & vbTab & "@NotNull(groups={GroupOrder1.class})", "")
                        ary(7, 2) = ""
                        A01_04_EntityItmsWK = 先頭以外に改行付加(A01_04_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "01_04_04_EntityItmLong部品.txt", ary) & vbCrLf
                    Else
                        ary(6, 2) = "	//DbELEMENTSでのチェックはControllerで行う" & IIf(Cells(項目行数, 12) <> "", vbCrLf & vbTab & "@NotBlank(groups={GroupOrder1.class})", "")
                        A01_04_EntityItmsWK = 先頭以外に改行付加(A01_04_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "01_04_02_EntityItmForElement部品.txt", ary) & vbCrLf
                    End If
                ElseIf Trim(UCase(Left(Cells(項目行数, 7), 4))) = "DATE" Then
                    A01_04_EntityItmsWK = 先頭以外に改行付加(A01_04_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "01_04_03_EntityItmDate部品.txt", ary) & vbCrLf
                ElseIf Left(Cells(項目行数, 10), Len("画像")) = "画像" Then
                    ' Image and file items share one template, and ary(8) tells it which of the
                    ' two to render. Row 8 is overwritten later in the search part, so the value
                    ' is good only for these renders.
                    ary(8, 1) = "■{ImageFileOrFile}■"
                    ary(8, 2) = "ImageFile"
                    A01_04_EntityItmsWK = 先頭以外に改行付加(A01_04_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "01_04_05_ImageFileItm部品.txt", ary) & vbCrLf
                    If Trim(Cells(項目行数, 12)) <> "" Then '1列前が必須の場合
                        ' Required image and file items also add a block to A01_07, which
                        ' TblForm作成 places under its own placeholder.
                        A01_07_ImageFileItmHissuWK = 先頭以外に改行付加(A01_07_ImageFileItmHissuWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "01_07_01_ImageFileItmHissu部品.txt", ary) & vbCrLf
                    End If
                ElseIf Left(Cells(項目行数, 10), Len("ファイル")) = "ファイル" Then
                    ary(8, 1) = "■{ImageFileOrFile}■"
                    ary(8, 2) = "File"
                    A01_04_EntityItmsWK = 先頭以外に改行付加(A01_04_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "01_04_05_ImageFileItm部品.txt", ary) & vbCrLf
                    If Trim(Cells(項目行数, 12)) <> "" Then '1列前が必須の場合
                        A01_07_ImageFileItmHissuWK = 先頭以外に改行付加(A01_07_ImageFileItmHissuWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "01_07_01_ImageFileItmHissu部品.txt", ary) & vbCrLf
                    End If
                ElseIf Trim(Left(UCase(Cells(項目行数, 7)), 6)) = "BIGINT" Then
                    A01_04_EntityItmsWK = 先頭以外に改行付加(A01_04_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "01_04_04_EntityItmLong部品.txt", ary) & vbCrLf
                Else
                    A01_04_EntityItmsWK = 先頭以外に改行付加(A01_04_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "01_04_01_EntityItm部品.txt", ary) & vbCrLf
                End If

                ' Each entity item adds one label line to the first message text, keyed
                ' <prg>Form.<item>.
                tblJpnName = tblJpnName & 文字列変換(キャメル変換(Cells(1, 3), False) & "Form.■{item_name}■=『■{ItmJpnName}■』", ary) & vbCrLf

                ' Labels, and the BIGINT and DATE typeMismatch lines, are repeated for each list
                ' row index from 0 to LIST_MAXLINE - 1. With LIST_MAXLINE = 3 that gives keys
                ' FormList[0] to FormList[2] for this item.
                For i = 0 To CInt(LIST_MAXLINE) - 1
                    tblJpnName1 = tblJpnName1 & 文字列変換(キャメル変換(Cells(1, 3), False) & "FormList[" & i & "].■{item_name}■=『■{ItmJpnName}■』", ary) & vbCrLf
                    If Trim(Left(UCase(Cells(項目行数, 7)), 6)) = "BIGINT" Then
                        vals1_1WK = vals1_1WK & "typeMismatch." & 文字列変換(キャメル変換(Cells(1, 3), False) & "FormList[" & i & "].■{item_name}■=『■{ItmJpnName}■』は数字で入力してください", ary) & vbCrLf
                    ElseIf Trim(UCase(Left(Cells(項目行数, 7), 4))) = "DATE" Then
                        vals1_1WK = vals1_1WK & "typeMismatch." & 文字列変換(キャメル変換(Cells(1, 3), False) & "FormList[" & i & "].■{item_name}■=『■{ItmJpnName}■』は日付形式（yyyy/MM/dd）で入力してください", ary) & vbCrLf
                    End If
                Next
            End If

            ' A value in column 15 puts the item on the search form. The value FromTo splits it
            ' into a From field and a To field.
            If Cells(項目行数, 15) <> "" Then
                If Cells(項目行数, 9) = "" Or (Cells(項目行数, 9) <> "" And (Cells(項目行数, 10) = "検索・入力Ajax")) Then
                    ' For BIGINT search items only message lines are added: two for a FromTo pair,
                    ' one otherwise. @Size goes only to items that are neither DATE nor BIGINT.
                    If Trim(UCase(Left(Cells(項目行数, 7), 6))) = "BIGINT" Then
                        If Cells(項目行数, 15) = "FromTo" Then
                            val3Chk_1WK = val3Chk_1WK & "typeMismatch." & 文字列変換(キャメル変換(Cells(1, 3), False) & "SrchForm.■{item_name}■From=『■{ItmJpnName}■From』は数字で入力してください", ary) & vbCrLf
                            val3Chk_1WK = val3Chk_1WK & "typeMismatch." & 文字列変換(キャメル変換(Cells(1, 3), False) & "SrchForm.■{item_name}■To=『■{ItmJpnName}■To』は数字で入力してください", ary) & vbCrLf
                        Else
                            val3Chk_1WK = val3Chk_1WK & "typeMismatch." & 文字列変換(キャメル変換(Cells(1, 3), False) & "SrchForm.■{item_name}■=『■{ItmJpnName}■』は数字で入力してください", ary) & vbCrLf
                        End If
                    ElseIf Trim(UCase(Left(Cells(項目行数, 7), 4))) <> "DATE" Then
                        桁数WK = 属性の桁数算出(項目行数)
                        vals2_1WK = 先頭以外に改行付加(vals2_1WK) & vbTab & "@Size(min = 0, max = " & 桁数WK & ", groups={GroupOrder1.class})"
                    End If
                End If

                ' Same split of column 9 as above. Two-part search checkbox columns stay out
                ' of the map, because their code goes straight into the checkbox template
                ' below.
                If Cells(項目行数, 9) <> "" Then '変換テーブルをkey項目に置き換える。
                    変換後項目間隔 = Split(Cells(項目行数, 9), ".", -1, vbBinaryCompare)
                    If UBound(変換後項目間隔) = 3 Then
                        srchPublicDbELEMENTS生成_f = True
                    ElseIf UBound(変換後項目間隔) = 1 Then
                        ' Any two-part search column sets the flag, including checkboxes, so the
                        ' public fixed-ELEMENTS block is still emitted for them.
                        srchPublicFixELEMENTS生成_f = True
                        If Left(Cells(項目行数, 10), Len("検索チェックボックス")) <> "検索チェックボックス" Then
                            map = New Scripting.Dictionary()
                            map.Add("■{ItmJpnName}■", Trim(Cells(項目行数, 3)))
                            map.Add("■{Item_name}■", キャメル変換(Cells(項目行数, 4), True))
                            map.Add("■{item_name}■", キャメル変換(Cells(項目行数, 4), False))
                            map.Add("■{ELEMENTS_CODE}■", 変換後項目間隔(1))
                            検索関連属性ELEMENTS2につき1Map.Add(キャメル変換(Cells(項目行数, 4), False), map)
                        End If
                    End If
                Else
                    If Trim(UCase(Left(Cells(項目行数, 7), 4))) <> "DATE" And Trim(Left(UCase(Cells(項目行数, 7)), 6)) <> "BIGINT" Then
                        isCheck = チェック関数設定(項目行数, validations_1マップ)
                        vals3Chk_WK = 先頭以外に改行付加(vals3Chk_WK) & isCheck
                    End If
                End If
                ' Slots 8 and 9 are reused for the search annotations. This is safe because the
                ' image/file value in slot 8 was consumed by the entity template above.
                ary(8, 1) = "■{03_01_01_GroupOrder1s}■"
                ary(8, 2) = vals2_1WK
                ary(9, 1) = "■{03_01_01_GroupOrder2s}■"
                ary(9, 2) = vals3Chk_WK
                ' DATE is tested before the DB-element flag, so a DATE search column always gets a
                ' date template and date typeMismatch lines, one or two depending on FromTo.
                If Trim(UCase(Left(Cells(項目行数, 7), 4))) = "DATE" Then
                    If Cells(項目行数, 15) = "FromTo" Then
                        A03_02_EntityItmsWK = 先頭以外に改行付加(A03_02_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "03_02_01_EntityItmDateFromTo部品.txt", ary) & vbCrLf
                        val3Chk_1WK = val3Chk_1WK & "typeMismatch." & 文字列変換(キャメル変換(Cells(1, 3), False) & "SrchForm.■{item_name}■From=『■{ItmJpnName}■From』は日付形式（yyyy/MM/dd）で入力してください", ary) & vbCrLf
                        val3Chk_1WK = val3Chk_1WK & "typeMismatch." & 文字列変換(キャメル変換(Cells(1, 3), False) & "SrchForm.■{item_name}■To=『■{ItmJpnName}■To』は日付形式（yyyy/MM/dd）で入力してください", ary) & vbCrLf
                    Else
                        A03_02_EntityItmsWK = 先頭以外に改行付加(A03_02_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "03_02_04_EntityItmDate部品.txt", ary) & vbCrLf
                        val3Chk_1WK = val3Chk_1WK & "typeMismatch." & 文字列変換(キャメル変換(Cells(1, 3), False) & "SrchForm.■{item_name}■=『■{ItmJpnName}■』は日付形式（yyyy/MM/dd）で入力してください", ary) & vbCrLf
                    End If
                ElseIf srchPublicDbELEMENTS生成_f = True Then '事前に判断してるため
                    If Trim(Left(UCase(Cells(項目行数, 7)), 6)) = "BIGINT" Then
                        A03_02_EntityItmsWK = 先頭以外に改行付加(A03_02_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "03_01_06_EntityItmForElementLong部品.txt", ary) & vbCrLf
                    Else
                        A03_02_EntityItmsWK = 先頭以外に改行付加(A03_02_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "03_01_03_EntityItmForElement部品.txt", ary) & vbCrLf
                    End If
                Else
                    ' FromTo takes precedence over the checkbox and plain branches, and BIGINT
                    ' picks the numeric range template over the string range template.
                    If Cells(項目行数, 15) = "FromTo" Then
                        If Trim(UCase(Left(Cells(項目行数, 7), 6))) = "BIGINT" Then
                            A03_02_EntityItmsWK = 先頭以外に改行付加(A03_02_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "03_02_03_EntityItmNumFromTo部品.txt", ary) & vbCrLf
                        Else
                            A03_02_EntityItmsWK = 先頭以外に改行付加(A03_02_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "03_02_02_EntityItmStrFromTo部品.txt", ary) & vbCrLf
                        End If
                    ElseIf Left(Cells(項目行数, 10), Len("検索チェックボックス")) = "検索チェックボックス" Then
                        ary(10, 1) = "■{ELEMENTS_CODE}■"
                        ' AndAlso stops evaluation before UBound when column 9 is empty, so the
                        ' split result from an earlier row is never read. With column 9 "a.b" the
                        ' code is "b"; in every other case it is empty.
                        ary(10, 2) = If(Cells(項目行数, 9) <> "" AndAlso UBound(変換後項目間隔) = 1, 変換後項目間隔(1), "")
                        A03_02_EntityItmsWK = 先頭以外に改行付加(A03_02_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "03_01_04_EntityItm検索チェックボックス部品.txt", ary) & vbCrLf
                    Else
                        If Trim(Left(UCase(Cells(項目行数, 7)), 6)) = "BIGINT" Then
                            A03_02_EntityItmsWK = 先頭以外に改行付加(A03_02_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "03_01_05_EntityItmLong部品.txt", ary) & vbCrLf
                        Else
                            A03_02_EntityItmsWK = 先頭以外に改行付加(A03_02_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "03_01_02_EntityItm部品.txt", ary) & vbCrLf
                        End If
                    End If
                End If

                ' Each search item adds its label line, or From and To lines for a range, to the
                ' search-form part of the first message text.
                If Cells(項目行数, 15) = "FromTo" Then
                    srchFormNames_WK = srchFormNames_WK & 文字列変換(キャメル変換(Cells(1, 3), False) & "SrchForm.■{item_name}■From=『■{ItmJpnName}■From』", ary) & vbCrLf
                    srchFormNames_WK = srchFormNames_WK & 文字列変換(キャメル変換(Cells(1, 3), False) & "SrchForm.■{item_name}■To=『■{ItmJpnName}■To』", ary) & vbCrLf
                Else
                    srchFormNames_WK = srchFormNames_WK & 文字列変換(キャメル変換(Cells(1, 3), False) & "SrchForm.■{item_name}■=『■{ItmJpnName}■』", ary) & vbCrLf
                End If
            End If

            ' Per-row flags are folded into the table-wide flags, which are never set back to
            ' False within this call.
            If srchPublicDbELEMENTS生成_f = True Then
                srchPublicDbELEMENTS有_f = True
            End If
            If entityPublicDbELEMENTS生成_f = True Then
                entityPublicDbELEMENTS有_f = True
            End If
            If srchPublicFixELEMENTS生成_f = True Then
                srchPublicFixELEMENTS有_f = True
            End If
            If entityPublicFixELEMENTS生成_f = True Then
                entityPublicFixELEMENTS有_f = True
            End If

            項目行数 = 項目行数 + 1
        Loop

        ' The first message text gets entity labels, then search labels, then list labels. The
        ' second gets the typeMismatch lines in the order written here. Both are appended to the
        ' caller's text.
        messagesProperties1WK = messagesProperties1WK & tblJpnName & vals1_2WK & vals2_2WK & srchFormNames_WK & tblJpnName1

        messagesProperties2WK = messagesProperties2WK & val3Chk_WK & val3ChkFromToWK & vals3Chk_1WK & val3Chk_1WK & vals1_1WK

        ' For Each over a Scripting.Dictionary yields its keys in insertion order, so validator
        ' imports follow the order in which rows first used each validator.
        For Each vals In validationsマップ
            ReDim Validation_childary(100, 2)
            Validation_childary(1, 1) = "■{validation}■"
            Validation_childary(1, 2) = vals

            A01_01_importValidationsWK = 先頭以外に改行付加(A01_01_importValidationsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "01_01_importValidation部品.txt", Validation_childary)
        Next

        ' One isCheck block is written per fixed-element item, filled from the map stored
        ' above.
        For Each vals In isCheck1マップ
            ' The key from the loop fetches the stored map, and its four values fill the isCheck
            ' template for that fixed-element item.
            ReDim Validation_childary(100, 2)
            map = isCheck1マップ.Item(vals)
            Validation_childary(1, 1) = "■{ItmJpnName}■"
            Validation_childary(1, 2) = map.Item("■{ItmJpnName}■")
            Validation_childary(2, 1) = "■{Item_name}■"
            Validation_childary(2, 2) = map.Item("■{Item_name}■")
            Validation_childary(3, 1) = "■{item_name}■"
            Validation_childary(3, 2) = map.Item("■{item_name}■")
            Validation_childary(4, 1) = "■{ELEMENTS_CODE}■"
            Validation_childary(4, 2) = map.Item("■{ELEMENTS_CODE}■")
            A01_05_isCheckElesWK = 先頭以外に改行付加(A01_05_isCheckElesWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "01_05_isCheckEle部品.txt", Validation_childary)
        Next

        ' The table is re-dimensioned so that the ELEMENTS templates render without stale entries
        ' from the last isCheck item.
        ReDim Validation_childary(100, 2)

        ' Each public ELEMENTS block is rendered at most once per table, and only if at least one
        ' row needed it.
        If entityPublicDbELEMENTS有_f = True Then
            A01_03_publicDbELEMENTSWK = hinagataグループ名指定のhinagata変換(hinagataForm, "01_03_publicDbELEMENTS部品.txt", Validation_childary) & vbCrLf
        End If
        If entityPublicFixELEMENTS有_f = True Then
            A01_02_publicFixELEMENTSWK = hinagataグループ名指定のhinagata変換(hinagataForm, "01_02_publicFixELEMENTS部品.txt", Validation_childary) & vbCrLf
        End If

        ' Search-form validator imports come from validations_1マップ, which only the search branch
        ' fills.
        For Each vals In validations_1マップ
            ReDim Validation_childary(100, 2)
            Validation_childary(1, 1) = "■{validation}■"
            Validation_childary(1, 2) = vals

            A03_00_importValidationsWK = 先頭以外に改行付加(A03_00_importValidationsWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "03_01_01_importValidation部品.txt", Validation_childary)
        Next

        ' One search isCheck block is rendered for each two-part search item that is not a
        ' checkbox.
        For Each vals In 検索関連属性ELEMENTS2につき1Map
            ReDim Validation_childary(100, 2)
            map = 検索関連属性ELEMENTS2につき1Map.Item(vals)
            Validation_childary(1, 1) = "■{ItmJpnName}■"
            Validation_childary(1, 2) = map.Item("■{ItmJpnName}■")
            Validation_childary(2, 1) = "■{Item_name}■"
            Validation_childary(2, 2) = map.Item("■{Item_name}■")
            Validation_childary(3, 1) = "■{item_name}■"
            Validation_childary(3, 2) = map.Item("■{item_name}■")
            Validation_childary(4, 1) = "■{ELEMENTS_CODE}■"
            Validation_childary(4, 2) = map.Item("■{ELEMENTS_CODE}■")
            A03_03_isCheckElesWK = 先頭以外に改行付加(A03_03_isCheckElesWK) & hinagataグループ名指定のhinagata変換(hinagataForm, "03_03_isCheckEle部品.txt", Validation_childary)
        Next

        ReDim Validation_childary(100, 2)

        ' The search form uses the same 01_03 and 01_02 ELEMENTS templates as the entity form.
        If srchPublicDbELEMENTS有_f = True Then
            A03_00_publicDbELEMENTSWK = hinagataグループ名指定のhinagata変換(hinagataForm, "01_03_publicDbELEMENTS部品.txt", Validation_childary) & vbCrLf
        End If
        If srchPublicFixELEMENTS有_f = True Then
            A03_00_publicFixELEMENTSWK = hinagataグループ名指定のhinagata変換(hinagataForm, "01_02_publicFixELEMENTS部品.txt", Validation_childary) & vbCrLf
        End If

    End Sub

    ''' <summary>
    ''' Reads column 10 of row i and returns one or two tab-indented GroupOrder2 annotation lines,
    ''' with no leading line break. Each validator name it uses is added once to mapWk. If column 10
    ''' matches none of the listed values, it returns "" and leaves mapWk alone.
    ''' </summary>
    Private Function チェック関数設定(ByRef i As Integer, ByRef mapWk As Scripting.Dictionary)
        Dim GroupOrder2WK, GroupOrder2Spance
        Dim retJavaAnotation
        retJavaAnotation = ""
        GroupOrder2WK = ""
        GroupOrder2Spance = ""

        ' The exact value シーケンス(テーブル内SEQ数字) must be tested before the シーケンス prefix test below, or
        ' that branch would take it.
        If Cells(i, 10) = "シーケンス(テーブル内SEQ数字)" Then
            GroupOrder2WK = "CheckHalfDigit"
            GroupOrder2Spance = "先頭最後全角空白チェック"

        ElseIf Left(Cells(i, 10), 5) = "シーケンス" Or Cells(i, 10) = "半角英数字大文字のみ" Then
            GroupOrder2WK = "CheckHalfLetterDigitBig"
            GroupOrder2Spance = "先頭最後半角空白チェック"
        ElseIf Cells(i, 10) = "自動作成パスワード" Or Cells(i, 10) = "半角英数字" Then
            GroupOrder2WK = "CheckHalfLetterDigit"
            GroupOrder2Spance = "先頭最後半角空白チェック"
        ElseIf Cells(i, 10) = "半角" Or Cells(i, 10) = "画像" Or Cells(i, 10) = "ファイル" Then
            GroupOrder2WK = "CheckHalf"

        ElseIf Cells(i, 10) = "半角英数字記号" Then
            GroupOrder2WK = "CheckHalfLetterDigitKigou"
            GroupOrder2Spance = "先頭最後半角空白チェック"
        ElseIf Cells(i, 10) = "半角英字" Then
            GroupOrder2WK = "CheckHalfLetter"
            GroupOrder2Spance = "先頭最後半角空白チェック"

        ElseIf Cells(i, 10) = "半角英数字小文字のみ" Then
            GroupOrder2WK = "CheckHalfLetterDigitSmall"
            GroupOrder2Spance = "先頭最後半角空白チェック"
        ElseIf Cells(i, 10) = "半角英字大文字のみ" Then
            GroupOrder2WK = "CheckHalfLetterBig"
            GroupOrder2Spance = "先頭最後半角空白チェック"
        ElseIf Cells(i, 10) = "半角英字小文字のみ" Then
            GroupOrder2WK = "CheckHalfLetterSmall"
            GroupOrder2Spance = "先頭最後半角空白チェック"

        ElseIf Cells(i, 10) = "半角カタカナ数字" Then
            GroupOrder2WK = "CheckHalfKanaDigit"
            GroupOrder2Spance = "先頭最後半角空白チェック"
        ElseIf Cells(i, 10) = "半角数字" Then
            GroupOrder2WK = "CheckHalfDigit"
            GroupOrder2Spance = "先頭最後半角空白チェック"

        ElseIf Cells(i, 10) = "半角カタカナ" Then
            GroupOrder2WK = "CheckHalfKana"
            GroupOrder2Spance = "先頭最後半角空白チェック"

        ElseIf Cells(i, 10) = "全角" Then
            GroupOrder2WK = "CheckFull"
            GroupOrder2Spance = "先頭最後全角空白チェック"

        ElseIf Cells(i, 10) = "全角カタカナ" Then
            GroupOrder2WK = "CheckFullKana"
            GroupOrder2Spance = "先頭最後全角空白チェック"
        ElseIf Cells(i, 10) = "全角ひらがな" Then
            GroupOrder2WK = "CheckFullHira"
            GroupOrder2Spance = "先頭最後全角空白チェック"

        ElseIf Cells(i, 10) = "メールアドレスの書式" Then
            GroupOrder2WK = "CheckEmail"

        ElseIf Cells(i, 10) = "郵便番号（nnn-nnnn）" Then
            GroupOrder2WK = "CheckPost"
        ElseIf Cells(i, 10) = "電話番号（半角数値とハイホン）" Then
            GroupOrder2WK = "CheckTel"
        End If
        ' For example, 半角英数字 returns "@CheckHalfLetterDigit(...)", a line break and
        ' "@CheckHalfStartEndSpace(...)", and adds both names to mapWk.
        If GroupOrder2WK <> "" Then
            retJavaAnotation = vbTab & "@" & GroupOrder2WK & "(groups={GroupOrder2.class})" '最初は改行を入れない
            ' The Exists guard is needed because Dictionary.Add raises on a duplicate key, and
            ' many rows share one validator.
            If mapWk.Exists(GroupOrder2WK) = False Then
                mapWk.Add(GroupOrder2WK, GroupOrder2WK)
            End If
            If GroupOrder2Spance = "先頭最後半角空白チェック" Then
                retJavaAnotation = retJavaAnotation & vbCrLf & vbTab & "@CheckHalfStartEndSpace(groups={GroupOrder2.class})"
                If mapWk.Exists("CheckHalfStartEndSpace") = False Then
                    mapWk.Add("CheckHalfStartEndSpace", "CheckHalfStartEndSpace")
                End If
            ElseIf GroupOrder2Spance = "先頭最後全角空白チェック" Then
                retJavaAnotation = retJavaAnotation & vbCrLf & vbTab & "@CheckFullStartEndSpace(groups={GroupOrder2.class})"
                If mapWk.Exists("CheckFullStartEndSpace") = False Then
                    mapWk.Add("CheckFullStartEndSpace", "CheckFullStartEndSpace")
                End If
            End If
        End If
        Return retJavaAnotation
    End Function

    ''' <summary>
    ''' Builds the lrg/mid/sml related-object fields, their entity imports and the Ajax name fields
    ''' for each DB element of the table. Each result is a string of lines ending without a final
    ''' line break.
    ''' </summary>
    Private Sub LrgmidsmlElements関連作成ForForm(ByRef A01_06_ObjsWK, ByRef import_Objs, ByRef element_Names, ByRef ChildFlg, ByRef 子テーブル主キーArray)
        Dim ary(100, 2)
        Dim map As Scripting.Dictionary
        Dim masterMap As Scripting.Dictionary
        Dim work1, work2, work3
        Dim val, val1
        Dim summaryFlg
        Dim idx
        ' Only A01_06_ObjsWK starts empty here. import_Objs and element_Names are appended to
        ' whatever the caller passed in.
        A01_06_ObjsWK = ""
        ' The same key is used on テーブル内DbElement達マップ for per-table values and on DbElement達マップ for
        ' master values such as table and name fields.
        For Each val In テーブル内DbElement達マップ
            map = テーブル内DbElement達マップ.Item(val)
            ReDim ary(100, 2)
            masterMap = DbElement達マップ.Item(val)
            val1 = map.Item("分類WK")
            If ChildFlg = False Then
                ' The levels add up. 大分類 emits lrg only, 中分類 emits lrg and mid, and 小分類 emits lrg,
                ' mid and sml.
                If val1 = "大分類" Or val1 = "中分類" Or val1 = "小分類" Then
                    If map.Item("■{LrgKeyPk}■") <> "" Then '大分類lrg
                        ary(1, 1) = "■{LrgTbl}■"
                        ary(1, 2) = masterMap.Item("■{LrgTbl}■")
                        ary(2, 1) = "■{lrgKeyId}■"
                        ary(2, 2) = map.Item("■{lrgKeyId}■")
                        work1 = hinagataグループ名指定のhinagata変換(hinagataForm, "01_06_01_ObjLrg部品.txt", ary) & vbCrLf
                        A01_06_ObjsWK = A01_06_ObjsWK & work1

                        import_Objs = import_Objs & "import com.mireno.demo.entity." & masterMap.Item("■{LrgTbl}■") & ";" & vbCrLf
                    End If
                    ' The Ajax name field is independent of the key check above, so an element can
                    ' get a name field without an object field.
                    If map.Item("■{LrgKeyChk}■") = "検索・入力Ajax" Then
                        ary(1, 1) = "■{item_name}■"
                        ary(1, 2) = masterMap.Item("■{lrgName}■")
                        element_Names = element_Names & hinagataグループ名指定のhinagata変換(hinagataForm, "03_01_07_EntityName部品.txt", ary) & vbCrLf
                    End If
                End If

                If val1 = "中分類" Or val1 = "小分類" Then '中分類lrg
                    If map.Item("■{MidKeyPk}■") <> "" Then
                        ary(3, 1) = "■{MidTbl}■"
                        ary(3, 2) = masterMap.Item("■{MidTbl}■")
                        ary(4, 1) = "■{midKeyId}■"
                        ary(4, 2) = map.Item("■{midKeyId}■")
                        work2 = hinagataグループ名指定のhinagata変換(hinagataForm, "01_06_02_ObjMid部品.txt", ary) & vbCrLf
                        A01_06_ObjsWK = A01_06_ObjsWK & work2
                        import_Objs = import_Objs & "import com.mireno.demo.entity." & masterMap.Item("■{MidTbl}■") & ";" & vbCrLf
                    End If
                    If map.Item("■{MidKeyChk}■") = "検索・入力Ajax" Then
                        ' ary(1) is overwritten with item_name only after the lrg object template
                        ' has already used it.
                        ary(1, 1) = "■{item_name}■"
                        ary(1, 2) = masterMap.Item("■{midName}■")
                        element_Names = element_Names & hinagataグループ名指定のhinagata変換(hinagataForm, "03_01_07_EntityName部品.txt", ary) & vbCrLf
                    End If
                End If

                If val1 = "小分類" Then
                    If map.Item("■{SmlKeyPk}■") <> "" Then
                        ary(5, 1) = "■{SmlTbl}■"
                        ary(5, 2) = masterMap.Item("■{SmlTbl}■")
                        ary(6, 1) = "■{smlKeyId}■"
                        ary(6, 2) = map.Item("■{smlKeyId}■")
                        work3 = hinagataグループ名指定のhinagata変換(hinagataForm, "01_06_03_ObjSml部品.txt", ary) & vbCrLf
                        A01_06_ObjsWK = A01_06_ObjsWK & work3
                        import_Objs = import_Objs & "import com.mireno.demo.entity." & masterMap.Item("■{SmlTbl}■") & ";" & vbCrLf
                    End If
                    If map.Item("■{SmlKeyChk}■") = "検索・入力Ajax" Then
                        ary(1, 1) = "■{item_name}■"
                        ary(1, 2) = masterMap.Item("■{smlName}■")
                        element_Names = element_Names & hinagataグループ名指定のhinagata変換(hinagataForm, "03_01_07_EntityName部品.txt", ary) & vbCrLf
                    End If
                End If
            Else '子テーブルの場合
                ' In child mode a level is skipped when its lower-cased key column appears in
                ' 子テーブル主キーArray. The array is scanned in full each time, and the scan stops at the
                ' first match.
                If val1 = "大分類" Or val1 = "中分類" Or val1 = "小分類" Then
                    summaryFlg = False
                    For idx = 0 To UBound(子テーブル主キーArray)
                        If LCase(map.Item("■{lrgKeyIdCol}■")) = 子テーブル主キーArray(idx) Then
                            summaryFlg = True
                            Exit For
                        End If
                    Next
                    If summaryFlg = False Then
                        If map.Item("■{LrgKeyPk}■") <> "" Then '大分類lrg
                            ary(1, 1) = "■{LrgTbl}■"
                            ary(1, 2) = masterMap.Item("■{LrgTbl}■")
                            ary(2, 1) = "■{lrgKeyId}■"
                            ary(2, 2) = map.Item("■{lrgKeyId}■")
                            work1 = hinagataグループ名指定のhinagata変換(hinagataForm, "01_06_01_ObjLrg部品.txt", ary) & vbCrLf
                            A01_06_ObjsWK = A01_06_ObjsWK & work1
                            import_Objs = import_Objs & "import com.mireno.demo.entity." & masterMap.Item("■{LrgTbl}■") & ";" & vbCrLf
                        End If
                        If map.Item("■{LrgKeyChk}■") = "検索・入力Ajax" Then
                            ary(1, 1) = "■{item_name}■"
                            ary(1, 2) = masterMap.Item("■{lrgName}■")
                            element_Names = element_Names & hinagataグループ名指定のhinagata変換(hinagataForm, "03_01_07_EntityName部品.txt", ary) & vbCrLf
                        End If
                    End If
                End If
                If val1 = "中分類" Or val1 = "小分類" Then
                    summaryFlg = False
                    For idx = 0 To UBound(子テーブル主キーArray)
                        If LCase(map.Item("■{midKeyIdCol}■")) = 子テーブル主キーArray(idx) Then
                            summaryFlg = True
                            Exit For
                        End If
                    Next
                    If summaryFlg = False Then
                        If map.Item("■{MidKeyPk}■") <> "" Then '中分類lrg
                            ary(3, 1) = "■{MidTbl}■"
                            ary(3, 2) = masterMap.Item("■{MidTbl}■")
                            ary(4, 1) = "■{midKeyId}■"
                            ary(4, 2) = map.Item("■{midKeyId}■")
                            work2 = hinagataグループ名指定のhinagata変換(hinagataForm, "01_06_02_ObjMid部品.txt", ary) & vbCrLf
                            A01_06_ObjsWK = A01_06_ObjsWK & work2
                            import_Objs = import_Objs & "import com.mireno.demo.entity." & masterMap.Item("■{MidTbl}■") & ";" & vbCrLf
                        End If
                        If map.Item("■{MidKeyChk}■") = "検索・入力Ajax" Then
                            ary(1, 1) = "■{item_name}■"
                            ary(1, 2) = masterMap.Item("■{midName}■")
                            element_Names = element_Names & hinagataグループ名指定のhinagata変換(hinagataForm, "03_01_07_EntityName部品.txt", ary) & vbCrLf
                        End If
                    End If
                End If
                If val1 = "小分類" Then
                    summaryFlg = False
                    For idx = 0 To UBound(子テーブル主キーArray)
                        If LCase(map.Item("■{smlKeyIdCol}■")) = 子テーブル主キーArray(idx) Then
                            summaryFlg = True
                            Exit For
                        End If
                    Next
                    If summaryFlg = False Then
                        If map.Item("■{SmlKeyPk}■") <> "" Then
                            ary(5, 1) = "■{SmlTbl}■"
                            ary(5, 2) = masterMap.Item("■{SmlTbl}■")
                            ary(6, 1) = "■{smlKeyId}■"
                            ary(6, 2) = map.Item("■{smlKeyId}■")
                            work3 = hinagataグループ名指定のhinagata変換(hinagataForm, "01_06_03_ObjSml部品.txt", ary) & vbCrLf
                            A01_06_ObjsWK = A01_06_ObjsWK & work3
                            import_Objs = import_Objs & "import com.mireno.demo.entity." & masterMap.Item("■{SmlTbl}■") & ";" & vbCrLf
                        End If

                        If map.Item("■{SmlKeyChk}■") = "検索・入力Ajax" Then '小分類lrg
                            ary(1, 1) = "■{item_name}■"
                            ary(1, 2) = masterMap.Item("■{smlName}■")
                            element_Names = element_Names & hinagataグループ名指定のhinagata変換(hinagataForm, "03_01_07_EntityName部品.txt", ary) & vbCrLf
                        End If
                    End If
                End If

            End If
        Next
        ' The trailing CRLF (two characters) is cut from each output. For example, "x" & vbCrLf &
        ' "y" & vbCrLf becomes "x" & vbCrLf & "y". Empty strings are left as they are.
        If A01_06_ObjsWK <> "" Then
            A01_06_ObjsWK = Left(A01_06_ObjsWK, Len(A01_06_ObjsWK) - Len(vbCrLf))
        End If
        If import_Objs <> "" Then
            import_Objs = Left(import_Objs, Len(import_Objs) - Len(vbCrLf))
        End If
        If element_Names <> "" Then
            element_Names = Left(element_Names, Len(element_Names) - Len(vbCrLf))
        End If

    End Sub

End Class
