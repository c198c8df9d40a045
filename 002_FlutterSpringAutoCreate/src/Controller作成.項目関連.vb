Imports VB = Microsoft.VisualBasic

Partial Public Class Controller作成
    ''' <summary>
    ''' Every parameter is an Object passed ByRef and used as a text slot for the caller. 親子フラグ is
    ''' the only one read as an input, and it is compared with True near the end.
    ''' </summary>
    Private Sub 項目関連作成ForTblController(ByRef sortItemNamesWK As Object, ByRef A02_02_PKeySeqLenWK As Object, ByRef A02_03_AutowiredSeqWK As Object, ByRef A02_12_UploadItemsWK As Object, ByRef A02_13_01_SeqKeyItmWK As Object, ByRef A02_13_getKeyItmSeqWK As Object, ByRef A02_14_00_registerArgsWK As Object, ByRef A02_15_getTblPrgameWK As Object, ByRef A02_15_getTblPrgameInsDoWK As Object, ByRef A02_18_prmCommentKeyItmsWK As Object, ByRef A02_19_ReqPrmKeyItmsWK As Object, ByRef A02_19_02_PrmKeyItmArgsWK As Object, ByRef A02_19_03_PrmKeyItmValsWK As Object, ByRef A02_19_04_PrmKeyItmValsForFlutterWK As Object, ByRef A02_22_updateArgsWK As Object, ByRef OtherCopyPropertiesFromFormWK As Object, ByRef A02_29_ItmsWK As Object, ByRef A02_30_wheresWK As Object, ByRef A02_31_ArgLstsWK As Object, ByRef A02_32_OtherObjNamesCopyToCsvWk As Object, ByRef KeyItmValuesForMsgWK As Object, ByRef KeyItmValuesForUpdMsgWK As Object, ByRef keyItmArgsWK As Object, ByRef keyItmFirstWK As Object, ByRef logForkeyItmArgsWK As Object, ByRef tblRyakushoWK As Object, ByRef A02_36_checkPkForUpdList_doWk As Object, ByRef A02_37_EleNameWk As Object, ByRef A02_39_checkPkForUpd_doWk As Object, ByRef A02_40_makePasswordWk As Object, ByRef inslist_NASHIMOARI1Wk As Object, ByRef inslist_NASHIMOARI2Wk As Object, ByRef A02_41_inslist_NASHIMOARI3Wk As Object, ByRef A02_42_inslist_NASHIMOARI4sWk As Object, ByRef A02_43_inslist_NASHIMOARI5sWk As Object, ByRef A02_44_inslist_NASHIMOARI6Wk As Object, ByRef A02_45_inslist_NASHIMOARI7Wk As Object, ByRef A02_46_inslist_NASHIMOARI8sWk As Object, ByRef A02_47_inslist_NASHIMOARI9sWk As Object, ByRef 親子フラグ As Object, ByRef A02_51_00_Delete_FileItems_From_modelMapWk As Object)
        Dim line
        Dim keyItm1
        ' Only columns 1 and 2 of these 101 x 3 tables are used: column 1 holds a ■{...}■ token
        ' and column 2 holds the text for it. Row 0 and column 0 stay unused.
        Dim TXT2(100, 2) As Object
        Dim tmplate2(100, 2) As Object
        ' These accumulators get text only from image or file rows. If there are none, they stay
        ' unset and the final wrapping steps for them are skipped.
        Dim inslist_NASHIMOARI4sWk
        Dim inslist_NASHIMOARI5sWk
        Dim inslist_NASHIMOARI8sWk
        Dim inslist_NASHIMOARI9sWk
        sortItemNamesWK = ""
        A02_02_PKeySeqLenWK = ""
        A02_03_AutowiredSeqWK = ""
        A02_12_UploadItemsWK = ""
        A02_13_01_SeqKeyItmWK = ""
        A02_13_getKeyItmSeqWK = ""
        A02_14_00_registerArgsWK = ""
        Dim Args_get_do_prm As Object = ""
        Dim Args_update_prms As Object = ""
        A02_15_getTblPrgameWK = "" '部品項目作成するたびに、初期化してないと、増えてきてエラーになる!!
        A02_15_getTblPrgameInsDoWK = "" '部品項目作成するたびに、初期化してないと、増えてきてエラーになる!!
        Dim Args_get_do_prms As Object = ""
        Dim Args_get_do_prmsForLog As Object = ""
        Dim KeyItmArgsForLogWK As Object = ""
        A02_18_prmCommentKeyItmsWK = ""
        A02_19_ReqPrmKeyItmsWK = ""
        A02_19_02_PrmKeyItmArgsWK = ""
        A02_19_03_PrmKeyItmValsWK = ""
        A02_19_04_PrmKeyItmValsForFlutterWK = ""
        A02_22_updateArgsWK = ""
        OtherCopyPropertiesFromFormWK = ""

        A02_29_ItmsWK = ""

        Dim countReplace_FileItm As Object = 0
        A02_30_wheresWK = ""
        A02_31_ArgLstsWK = ""
        A02_51_00_Delete_FileItems_From_modelMapWk = ""
        Dim Delete_FileItems_From_modelMapWk As Object = ""
        ' The four PkDir作成 results are computed once, before the loop. They are used only by
        ' tmplate2 for image and file rows.
        Dim pkDirIns_do = PkDir作成("ins_do")
        Dim pkDirUpd_do = PkDir作成("upd_do")
        Dim pkDirUpdList_do = PkDir作成("updList_do")
        Dim pkDirDel_do = PkDir作成("del_do")
        ' Row 1 holds the program name in column 3 and the table short name in column 5. Item rows
        ' begin at row 10.
        line = 10
        Do Until Cells(line, 4) = "" '行の列４がない場合は、行列全体ブランクだから終わり

            ' Each row appends a space, the quoted name and a comma. With items X and Y this gives
            ' ' "X", "Y",', which is trimmed after the loop to '"X", "Y"'.
            sortItemNamesWK = sortItemNamesWK & " """ & キャメル変換(Cells(line, 4), False) & ""","
            ' The table is recreated for every row, so sequence or type values from the previous
            ' row cannot leak into this one.
            TXT2 = New Object(100, 2) {}
            TXT2(1, 1) = "■{prg_name}■"
            TXT2(1, 2) = キャメル変換(Cells(1, 3), False)
            TXT2(2, 1) = "■{Prg_name}■"
            TXT2(2, 2) = キャメル変換(Cells(1, 3), True)
            TXT2(3, 1) = "■{KeyItm}■"
            TXT2(3, 2) = キャメル変換(Cells(line, 4), True)
            TXT2(4, 1) = "■{keyItm}■"
            TXT2(4, 2) = キャメル変換(Cells(line, 4), False)

            TXT2(5, 1) = "■{KeyItmLen}■"
            ' The length defaults to 20. It is computed only when column 7 has "(" after its first
            ' character; for example, "VARCHAR(12)" has it at position 8.
            TXT2(5, 2) = "20" 'デフォルト
            If InStr(Trim(UCase(Cells(line, 7))), "(") > 1 Then
                TXT2(5, 2) = 属性の桁数算出(line)
            End If
            ' Because of the A02_03_AutowiredSeqWK = "" guard, only the first row whose column 10
            ' starts with シーケンス produces the sequence parts, as long as that part gives non-empty
            ' text.
            If Cells(line, 10) <> "" And A02_03_AutowiredSeqWK = "" And Left(Cells(line, 10), 5) = "シーケンス" Then
                ' The 02_02 and 02_03 parts are built before rows 6 to 9 are filled, so only
                ' tokens 1 to 5 reach them. The getKeyItmSeq part further down also sees rows 6 to
                ' 9.
                A02_02_PKeySeqLenWK = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_02_PKeySeqLen部品.txt", TXT2)
                A02_03_AutowiredSeqWK = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_03_AutowiredSeq部品.txt", TXT2)
                If 属性がBIGINT(line) Then
                    A02_13_01_SeqKeyItmWK = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_13_03_SeqKeyItmLong部品.txt", TXT2)
                Else
                    A02_13_01_SeqKeyItmWK = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_13_01_SeqKeyItm部品.txt", TXT2)
                End If
                TXT2(6, 1) = "■{keyItmYymmddLen}■"
                TXT2(7, 1) = "■{KeyItmStartMojiSu}■"
                TXT2(8, 1) = "■{KeyItmstartMoji}■"
                TXT2(9, 1) = "■{KeyItmlastNum}■"
                ' Row 6 is the date length and row 7 is the count of leading characters (prefix
                ' plus date). Row 8 tells whether a prefix exists (あり or なし), and row 9 is the
                ' digits left over. For A+yymmdd with length 20 this gives 6, 7, あり and 20 - 7 =
                ' 13. If column 10 matches none of these forms, rows 6 to 9 keep their tokens with
                ' no values.
                If Cells(line, 10) = "シーケンス(A+yymmdd+数字)" Then
                    TXT2(6, 2) = "6"
                    TXT2(7, 2) = "7"
                    TXT2(8, 2) = "あり"
                    ' CInt throws if the length in row 5 is not numeric.
                    TXT2(9, 2) = CInt(TXT2(5, 2)) - 7
                ElseIf Cells(line, 10) = "シーケンス(A+yyyymmdd+数字)" Then
                    TXT2(6, 2) = "8"
                    TXT2(7, 2) = "9"
                    TXT2(8, 2) = "あり"
                    TXT2(9, 2) = CInt(TXT2(5, 2)) - 9
                ElseIf Cells(line, 10) = "シーケンス(yyyymmdd+数字)" Then
                    TXT2(6, 2) = "8"
                    TXT2(7, 2) = "8"
                    TXT2(8, 2) = "なし"
                    TXT2(9, 2) = CInt(TXT2(5, 2)) - 8
                ElseIf Cells(line, 10) = "シーケンス(yymmdd+数字)" Then
                    TXT2(6, 2) = "6"
                    TXT2(7, 2) = "6"
                    TXT2(8, 2) = "なし"
                    TXT2(9, 2) = CInt(TXT2(5, 2)) - 6
                ElseIf Cells(line, 10) = "シーケンス(A+数字)" Then
                    TXT2(6, 2) = "0"
                    TXT2(7, 2) = "1"
                    TXT2(8, 2) = "あり"
                    TXT2(9, 2) = CInt(TXT2(5, 2)) - 1
                ElseIf Cells(line, 10) = "シーケンス(テーブル内SEQ数字)" Then
                    TXT2(6, 2) = "0"
                    TXT2(7, 2) = "0"
                    TXT2(8, 2) = "なし"
                    TXT2(9, 2) = CInt(TXT2(5, 2)) - 0
                End If
                If 属性がBIGINT(line) Then
                    A02_13_getKeyItmSeqWK = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_13_04_getKeyItmSeqLong部品.txt", TXT2)
                Else
                    A02_13_getKeyItmSeqWK = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_13_02_getKeyItmSeq部品.txt", TXT2)
                End If
            End If
            ' Rows 6 and 7 are overwritten here, so any part that needs the sequence values has to
            ' be built above, before this point.
            TXT2(6, 1) = "■{Item_name}■"
            TXT2(6, 2) = キャメル変換(Cells(line, 4), True)

            TXT2(7, 1) = "■{item_name}■"
            TXT2(7, 2) = キャメル変換(Cells(line, 4), False)
            ' Column 5 blank means a non-key item. Of the blank-column-5 rows, the registration
            ' and update date-time rows add nothing in this block; key rows go to the Else branch.
            If Trim(Cells(line, 5)) = "" And Cells(line, 3) <> "登録日時" And Cells(line, 3) <> "更新日時" Then
                If Left(Cells(line, 10), Len("画像")) = "画像" Or Left(Cells(line, 10), Len("ファイル")) = "ファイル" Then
                    A02_12_UploadItemsWK = 先頭以外に改行付加(A02_12_UploadItemsWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_12_02_UploadItemImageFile部品.txt", TXT2)
                Else
                    A02_12_UploadItemsWK = 先頭以外に改行付加(A02_12_UploadItemsWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_12_01_UploadItem部品.txt", TXT2)
                End If
                ' Both branches add the same update argument. Only the Args part file differs for
                ' BIGINT.
                If 属性がBIGINT(line) Then
                    Args_get_do_prm = Args_get_do_prm & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_14_04_Args部品.txt", TXT2)
                    Args_update_prms = Args_update_prms & 文字列変換(" ■{prg_name}■Form.get■{Item_name}■(),", TXT2)
                Else
                    Args_get_do_prm = Args_get_do_prm & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_14_02_Args部品.txt", TXT2)
                    Args_update_prms = Args_update_prms & 文字列変換(" ■{prg_name}■Form.get■{Item_name}■(),", TXT2)
                End If
                If Cells(line, 10) = "自動作成パスワード" Then
                    A02_40_makePasswordWk = 先頭以外に改行付加(A02_40_makePasswordWk) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_40_makePassword部品.txt", TXT2)
                End If
                ' For each image or file row, the fixed inslist 1 and 2 strings and parts 3, 6 and
                ' 7 are overwritten, so the last such row wins. Parts 4, 5, 8, 9 and the delete
                ' list gain one entry per row.
                If Left(Cells(line, 10), Len("画像")) = "画像" Or Left(Cells(line, 10), Len("ファイル")) = "ファイル" Then
                    inslist_NASHIMOARI1Wk = StrDup(2, Chr(9)) & "List<String> inslist = new ArrayList<String>();"
                    inslist_NASHIMOARI2Wk = ", inslist"
                    A02_41_inslist_NASHIMOARI3Wk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_41_inslist_NASHIMOARI3部品.txt", TXT2)
                    A02_44_inslist_NASHIMOARI6Wk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_44_inslist_NASHIMOARI6部品.txt", TXT2)
                    A02_45_inslist_NASHIMOARI7Wk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_45_inslist_NASHIMOARI7部品.txt", TXT2)
                    ' A separate table is used here because rows 5 to 8 hold pkDir tokens, while
                    ' in TXT2 those rows hold the length and sequence data.
                    tmplate2 = New Object(100, 2) {}
                    tmplate2(1, 1) = "■{prg_name}■"
                    tmplate2(1, 2) = キャメル変換(Cells(1, 3), False)
                    tmplate2(2, 1) = "■{Prg_name}■"
                    tmplate2(2, 2) = キャメル変換(Cells(1, 3), True)
                    tmplate2(3, 1) = "■{Item_name}■"
                    tmplate2(3, 2) = キャメル変換(Cells(line, 4), True)
                    tmplate2(4, 1) = "■{item_name}■"
                    tmplate2(4, 2) = キャメル変換(Cells(line, 4), False)
                    tmplate2(5, 1) = "■{pkDirIns_do}■"
                    tmplate2(5, 2) = pkDirIns_do
                    tmplate2(6, 1) = "■{pkDirUpd_do}■"
                    tmplate2(6, 2) = pkDirUpd_do
                    tmplate2(7, 1) = "■{pkDirUpdList_do}■"
                    tmplate2(7, 2) = pkDirUpdList_do
                    tmplate2(8, 1) = "■{pkDirDel_do}■"
                    tmplate2(8, 2) = pkDirDel_do
                    inslist_NASHIMOARI4sWk = 先頭以外に改行付加(inslist_NASHIMOARI4sWk) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_42_01_inslist_NASHIMOARI4部品.txt", tmplate2)
                    inslist_NASHIMOARI5sWk = 先頭以外に改行付加(inslist_NASHIMOARI5sWk) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_43_01_inslist_NASHIMOARI5部品.txt", tmplate2)
                    inslist_NASHIMOARI8sWk = 先頭以外に改行付加(inslist_NASHIMOARI8sWk) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_46_01_inslist_NASHIMOARI8部品.txt", tmplate2)
                    inslist_NASHIMOARI9sWk = 先頭以外に改行付加(inslist_NASHIMOARI9sWk) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_47_01_inslist_NASHIMOARI9部品.txt", tmplate2)
                    Delete_FileItems_From_modelMapWk = 先頭以外に改行付加(Delete_FileItems_From_modelMapWk) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_51_01_Delete_FileItems_From_modelMap部品.txt", tmplate2)
                End If
            Else
                If Trim(Cells(line, 5)) <> "" Then

                    ' Key rows with a sequence type go into the register, key and log argument
                    ' lists with the same ArgsKeyItm part. They are not added to the upload items.
                    ' The Len check keeps Left from comparing a shorter value.
                    If Cells(line, 10) <> "" And Len(Cells(line, 10)) >= 5 And Left(Cells(line, 10), 5) = "シーケンス" Then
                        If 属性がBIGINT(line) Then
                            ' The leading space added to each Args_get_do_prm entry is removed
                            ' only once, from the very start, after the loop.
                            Args_get_do_prm = Args_get_do_prm & " " & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_14_05_ArgsKeyItm部品.txt", TXT2)
                            Args_get_do_prms = Args_get_do_prms & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_14_05_ArgsKeyItm部品.txt", TXT2)
                            Args_get_do_prmsForLog = Args_get_do_prmsForLog & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_14_05_ArgsKeyItm部品.txt", TXT2)
                        Else
                            Args_get_do_prm = Args_get_do_prm & " " & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_14_01_ArgsKeyItm部品.txt", TXT2)
                            Args_get_do_prms = Args_get_do_prms & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_14_01_ArgsKeyItm部品.txt", TXT2)
                            Args_get_do_prmsForLog = Args_get_do_prmsForLog & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_14_01_ArgsKeyItm部品.txt", TXT2)
                        End If
                    Else 'seq以外の場合
                        ' Non-sequence key rows are also uploaded. Register and log use the Args
                        ' part, while the key list uses ArgsKeyItm, so the lists can differ per
                        ' row.
                        A02_12_UploadItemsWK = 先頭以外に改行付加(A02_12_UploadItemsWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_12_01_UploadItem部品.txt", TXT2)
                        If 属性がBIGINT(line) Then
                            Args_get_do_prm = Args_get_do_prm & " " & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_14_04_Args部品.txt", TXT2)
                            Args_get_do_prms = Args_get_do_prms & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_14_05_ArgsKeyItm部品.txt", TXT2)
                            Args_get_do_prmsForLog = Args_get_do_prmsForLog & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_14_04_Args部品.txt", TXT2)
                        Else
                            Args_get_do_prm = Args_get_do_prm & " " & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_14_02_Args部品.txt", TXT2)
                            Args_get_do_prms = Args_get_do_prms & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_14_01_ArgsKeyItm部品.txt", TXT2)
                            Args_get_do_prmsForLog = Args_get_do_prmsForLog & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_14_02_Args部品.txt", TXT2)
                        End If

                    End If

                    ' Both branches append the same text.
                    If 属性がBIGINT(line) Then
                        Args_update_prms = Args_update_prms & 文字列変換(" ■{prg_name}■Form.get■{Item_name}■(),", TXT2)
                    Else
                        Args_update_prms = Args_update_prms & 文字列変換(" ■{prg_name}■Form.get■{Item_name}■(),", TXT2)
                    End If
                    ' Every key row appends to KeyItmArgsForLogWK as well as to Args_get_do_prms,
                    ' so the single length check after the loop covers all three lists.
                    KeyItmArgsForLogWK = KeyItmArgsForLogWK & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_14_03_ArgsItmLog部品.txt", TXT2)

                    A02_18_prmCommentKeyItmsWK = 先頭以外に改行付加(A02_18_prmCommentKeyItmsWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_18_01_prmCommentKeyItm部品.txt", TXT2)

                    ' Row 8 is borrowed for the key type (Long for BIGINT, otherwise String). It
                    ' is replaced by the table short name further down in this same row.
                    TXT2(8, 1) = "■{StringOrLong}■"
                    If 属性がBIGINT(line) Then
                        TXT2(8, 2) = "Long"
                    Else
                        TXT2(8, 2) = "String"
                    End If
                    A02_19_ReqPrmKeyItmsWK = 先頭以外に改行付加(A02_19_ReqPrmKeyItmsWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_19_01_ReqPrmKeyItm部品.txt", TXT2)
                    A02_19_02_PrmKeyItmArgsWK = 先頭以外に改行付加(A02_19_02_PrmKeyItmArgsWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_19_02_PrmKeyItmArg部品.txt", TXT2)
                    A02_19_03_PrmKeyItmValsWK = A02_19_03_PrmKeyItmValsWK & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_19_03_PrmKeyItmVal部品.txt", TXT2)
                    A02_19_04_PrmKeyItmValsForFlutterWK = A02_19_04_PrmKeyItmValsForFlutterWK & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_19_04_PrmKeyItmValForFlutter部品.txt", TXT2)
                    ' The first key row sets this only when the caller passed an empty value, and
                    ' later key rows leave it as is.
                    If keyItmFirstWK = "" Then
                        keyItmFirstWK = 文字列変換("■{item_name}■", TXT2)
                    End If
                    ' Each entry ends with ' + "," + ', which is nine characters. After the loop
                    ' exactly those nine are cut from the last entry, so the text ends with that
                    ' item's value.
                    KeyItmValuesForMsgWK = KeyItmValuesForMsgWK & 文字列変換("""『■{item_name}■』="" + ■{item_name}■ + "","" + ", TXT2)
                    KeyItmValuesForUpdMsgWK = KeyItmValuesForUpdMsgWK & 文字列変換("""『■{item_name}■』="" + ■{prg_name}■Form.get■{Item_name}■() + "","" + ", TXT2)

                End If

            End If
            If Cells(line, 3) <> "登録日時" And Cells(line, 3) <> "更新日時" And 属性がBIGINT(line) Then
            End If
            ' Every row adds one line to A02_29_ItmsWK. The registration and update date-time rows
            ' add only five tabs and "null,".
            If Cells(line, 3) <> "登録日時" And Cells(line, 3) <> "更新日時" Then
                If 属性がBIGINT(line) Then
                    A02_29_ItmsWK = 先頭以外に改行付加(A02_29_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_29_01_Itm部品.txt", TXT2)
                Else
                    A02_29_ItmsWK = 先頭以外に改行付加(A02_29_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_29_Itm部品.txt", TXT2)
                End If
            Else
                A02_29_ItmsWK = 先頭以外に改行付加(A02_29_ItmsWK) & vbTab & vbTab & vbTab & vbTab & vbTab & "null,"
            End If
            ' A column 9 value with exactly three dots, such as "a.b.c.d" (UBound 3), counts as
            ' one extra null slot, added after the loop.
            If Cells(line, 9) <> "" Then
                Dim LineCellsWK = Cells(line, 9)
                If UBound(Split(LineCellsWK, ".")) = 3 Then
                    countReplace_FileItm = countReplace_FileItm + 1
                End If
            End If

            ' Row 8 now holds the trimmed, lower-cased table short name. Row 9 defaults to empty
            ' and is set by the match kind.
            TXT2(8, 1) = "■{tblRyakusho}■"
            TXT2(8, 2) = Trim(LCase(Cells(1, 5)))
            TXT2(9, 1) = "■{EquOrLike}■"
            TXT2(9, 2) = ""
            ' For an exact match, checkbox search items use their own where and argument parts.
            ' Other items pick the Long argument part when column 7 starts with BIGINT. This check
            ' reads the column directly, not through 属性がBIGINT.
            If Cells(line, 15) = "完全一致" Then
                TXT2(9, 2) = "="
                If Left(Cells(line, 10), Len("検索チェックボックス")) = "検索チェックボックス" Then
                    A02_30_wheresWK = 先頭以外に改行付加(A02_30_wheresWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_30_04_whereItm検索チェックボックス部品.txt", TXT2)
                    A02_31_ArgLstsWK = 先頭以外に改行付加(A02_31_ArgLstsWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_31_04_ArgLstForWhere検索チェックボックス部品.txt", TXT2)
                Else
                    A02_30_wheresWK = 先頭以外に改行付加(A02_30_wheresWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_30_01_whereItm部品.txt", TXT2)
                    If Left(Trim(UCase(Cells(line, 7))), 6) = "BIGINT" Then
                        A02_31_ArgLstsWK = 先頭以外に改行付加(A02_31_ArgLstsWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_31_05_ArgLstForWhere検索Long部品.txt", TXT2)
                    Else
                        A02_31_ArgLstsWK = 先頭以外に改行付加(A02_31_ArgLstsWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_31_01_ArgLstForWhere部品.txt", TXT2)
                    End If
                End If

            ElseIf Cells(line, 15) = "前方一致" Then '   Like または集計が必要な場合 追加update時には、検索項目コピー処理とは別にセット
                TXT2(9, 2) = "like"
                A02_30_wheresWK = 先頭以外に改行付加(A02_30_wheresWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_30_01_whereItm部品.txt", TXT2)
                A02_31_ArgLstsWK = 先頭以外に改行付加(A02_31_ArgLstsWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_31_01_ArgLstForWhereLike部品.txt", TXT2)
            ElseIf Cells(line, 15) = "FromTo" Then
                If Cells(line, 10) = "タイムスタンプ" Then
                    A02_30_wheresWK = 先頭以外に改行付加(A02_30_wheresWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_30_02_whereEditDateFromTo部品.txt", TXT2)
                    A02_31_ArgLstsWK = 先頭以外に改行付加(A02_31_ArgLstsWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_31_02_ArgLstDateFromToForWhere部品.txt", TXT2)
                Else
                    A02_30_wheresWK = 先頭以外に改行付加(A02_30_wheresWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_30_03_whereFromToItm部品.txt", TXT2)
                    A02_31_ArgLstsWK = 先頭以外に改行付加(A02_31_ArgLstsWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_31_03_ArgLstForWhereFromTo部品.txt", TXT2)
                End If
            End If

            line = line + 1
        Loop

        ' The last character of the joined upload items is dropped, provided more than one
        ' character is present.
        If Len(A02_12_UploadItemsWK) > 1 Then
            A02_12_UploadItemsWK = VB.Left(A02_12_UploadItemsWK, Len(A02_12_UploadItemsWK) - 1)
        End If
        ' The trailing character and then the leading space are removed. Mid still runs when the
        ' list is empty and gives an empty string.
        If Len(Args_get_do_prm) > 1 Then
            Args_get_do_prm = VB.Left(Args_get_do_prm, Len(Args_get_do_prm) - 1)
        End If
        Args_get_do_prm = Mid(Args_get_do_prm, 2)
        ' TXT2 here is the table from the last row read (or the initial empty one if there were no
        ' rows), so those row tokens reach the following parts alongside rows 10 to 13.
        TXT2(10, 1) = "■{registerArgs}■"
        TXT2(10, 2) = Args_get_do_prm
        A02_14_00_registerArgsWK = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_14_00_registerArgs部品.txt", TXT2)


        ' This check is based only on Args_get_do_prms. The two log lists are filled by the same
        ' key rows, so each loses its trailing character and leading character together with it.
        If Len(Args_get_do_prms) > 1 Then
            Args_get_do_prms = VB.Left(Args_get_do_prms, Len(Args_get_do_prms) - 1)
            Args_get_do_prms = Mid(Args_get_do_prms, 2)
            Args_get_do_prmsForLog = VB.Left(Args_get_do_prmsForLog, Len(Args_get_do_prmsForLog) - 1)
            Args_get_do_prmsForLog = Mid(Args_get_do_prmsForLog, 2)
            KeyItmArgsForLogWK = VB.Left(KeyItmArgsForLogWK, Len(KeyItmArgsForLogWK) - 1)
            KeyItmArgsForLogWK = Mid(KeyItmArgsForLogWK, 2)
        End If
        ' Row 11 first carries the log variant for the InsDo part. It is then replaced with the
        ' plain key list before getTblPrgame is built, so the order of these steps matters.
        TXT2(11, 1) = "■{keyItmArgs}■"
        TXT2(11, 2) = Args_get_do_prmsForLog
        TXT2(12, 1) = "■{logForkeyItmArgs}■"
        TXT2(12, 2) = KeyItmArgsForLogWK
        A02_15_getTblPrgameInsDoWK = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_15_getTblPrgameInsDo部品.txt", TXT2)


        ' This removes the nine-character ' + "," + ' trailer left by the last key row.
        If Len(KeyItmValuesForMsgWK) > 9 Then
            KeyItmValuesForMsgWK = VB.Left(KeyItmValuesForMsgWK, Len(KeyItmValuesForMsgWK) - 9)
        End If
        TXT2(11, 1) = "■{keyItmArgs}■"
        TXT2(11, 2) = Args_get_do_prms
        TXT2(13, 1) = "■{KeyItmValuesForMsg}■"
        TXT2(13, 2) = KeyItmValuesForMsgWK


        A02_15_getTblPrgameWK = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_15_getTblPrgame部品.txt", TXT2)

        If Len(Args_update_prms) > 1 Then
            Args_update_prms = VB.Left(Args_update_prms, Len(Args_update_prms) - 1)
        End If
        Args_update_prms = Mid(Args_update_prms, 2)
        ' Row 13 is reused: the message values are replaced with the update arguments. The 02_36
        ' and 02_39 parts built below therefore see updateArgs in row 13.
        TXT2(13, 1) = "■{updateArgs}■"
        TXT2(13, 2) = Args_update_prms
        A02_22_updateArgsWK = 先頭以外に改行付加(A02_22_updateArgsWK) & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_22_updateArgs部品.txt", TXT2)

        ' The extra null slots go on one line. With a count of 2 the line is five tabs and
        ' "null,null,". The row variable is reused as the loop counter, since the row loop has
        ' finished.
        If countReplace_FileItm > 0 Then
            A02_29_ItmsWK = 先頭以外に改行付加(A02_29_ItmsWK) & vbTab & vbTab & vbTab & vbTab & vbTab
            For line = 1 To countReplace_FileItm
                A02_29_ItmsWK = A02_29_ItmsWK & "null,"
            Next
        End If

        ' When the flag is set, one more null line is added after any file slots.
        If 親子フラグ = True Then
            A02_29_ItmsWK = 先頭以外に改行付加(A02_29_ItmsWK) & vbTab & vbTab & vbTab & vbTab & vbTab & "null,"
        End If
        ' This drops the trailing comma of the last null or item entry.
        If Len(A02_29_ItmsWK) > 1 Then
            A02_29_ItmsWK = VB.Left(A02_29_ItmsWK, Len(A02_29_ItmsWK) - 1)
        End If

        ' The final comma and the leading space added by each entry are removed.
        If Len(sortItemNamesWK) > 1 Then
            sortItemNamesWK = VB.Left(sortItemNamesWK, Len(sortItemNamesWK) - 1)
            sortItemNamesWK = Mid(sortItemNamesWK, 2)
        End If

        If Len(KeyItmValuesForUpdMsgWK) > 9 Then
            KeyItmValuesForUpdMsgWK = VB.Left(KeyItmValuesForUpdMsgWK, Len(KeyItmValuesForUpdMsgWK) - 9)
        End If
        ' These copies give the caller the finished key argument list, the log list and the short
        ' name for use in other parts.
        keyItmArgsWK = Args_get_do_prms
        logForkeyItmArgsWK = KeyItmArgsForLogWK
        tblRyakushoWK = Trim(LCase(Cells(1, 5)))
        ' Both checkPk parts use the last row's tokens, with row 11 as the key list and row 13 as
        ' updateArgs.
        A02_36_checkPkForUpdList_doWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_36_checkPkForUpdList_do部品.txt", TXT2)
        A02_39_checkPkForUpd_doWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_39_checkPkForUpd_do部品.txt", TXT2)
        ' Each element gets a small table with only the program name and the element. Its part is
        ' appended to A02_37_EleNameWk with no separator and no reset.
        For Each keyItm1 In テーブル内通常Element項目名達マップ 'getKeyItm ORクエリーパラメータのエレメント値出力

            TXT2 = New Object(2, 2) {}

            TXT2(1, 1) = "■{prg_name}■"
            TXT2(1, 2) = キャメル変換(Cells(1, 3), False)
            TXT2(2, 1) = "■{Item}■"
            TXT2(2, 2) = keyItm1
            A02_37_EleNameWk = A02_37_EleNameWk & hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_37_EleName部品.txt", TXT2)
        Next

        ' One table serves all the wrapping steps, and rows 1 to 4 are overwritten from one step
        ' to the next. A later step can still see a row set by an earlier one, such as row 4 from
        ' the 9s step during the delete step.
        TXT2 = New Object(100, 2) {}
        If inslist_NASHIMOARI4sWk <> "" Then
            TXT2(1, 1) = "■{02_42_01_inslist_NASHIMOARI4}■"
            TXT2(1, 2) = inslist_NASHIMOARI4sWk
            A02_42_inslist_NASHIMOARI4sWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_42_inslist_NASHIMOARI4s部品.txt", TXT2)
        End If
        If inslist_NASHIMOARI5sWk <> "" Then
            TXT2(1, 1) = "■{02_43_01_inslist_NASHIMOARI5}■"
            TXT2(1, 2) = inslist_NASHIMOARI5sWk
            A02_43_inslist_NASHIMOARI5sWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_43_inslist_NASHIMOARI5s部品.txt", TXT2)
        End If
        If inslist_NASHIMOARI8sWk <> "" Then
            TXT2(1, 1) = "■{02_46_01_inslist_NASHIMOARI8}■"
            TXT2(1, 2) = inslist_NASHIMOARI8sWk
            TXT2(2, 1) = "■{Prg_name}■"
            TXT2(2, 2) = キャメル変換(Cells(1, 3), True)
            TXT2(3, 1) = "■{prg_name}■"
            TXT2(3, 2) = キャメル変換(Cells(1, 3), False)
            A02_46_inslist_NASHIMOARI8sWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_46_inslist_NASHIMOARI8s部品.txt", TXT2)
        End If
        If inslist_NASHIMOARI9sWk <> "" Then
            TXT2(1, 1) = "■{02_47_01_inslist_NASHIMOARI9}■"
            TXT2(1, 2) = inslist_NASHIMOARI9sWk
            TXT2(2, 1) = "■{prg_name}■"
            TXT2(2, 2) = キャメル変換(Cells(1, 3), False)
            TXT2(3, 1) = "■{keyItmArgs}■"
            TXT2(3, 2) = keyItmArgsWK
            ' KeyItmValuesForMsgWK has already lost its nine-character trailer by this point.
            TXT2(4, 1) = "■{KeyItmValuesForMsg}■"
            TXT2(4, 2) = KeyItmValuesForMsgWK
            A02_47_inslist_NASHIMOARI9sWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_47_inslist_NASHIMOARI9s部品.txt", TXT2)
        End If
        ' The delete wrapper is built only when at least one image or file row added an entry.
        If Delete_FileItems_From_modelMapWk <> "" Then
            TXT2(1, 1) = "■{02_51_01_Delete_FileItems_From_modelMap}■"
            TXT2(1, 2) = Delete_FileItems_From_modelMapWk
            TXT2(2, 1) = "■{Prg_name}■"
            TXT2(2, 2) = キャメル変換(Cells(1, 3), True)
            TXT2(3, 1) = "■{prg_name}■"
            TXT2(3, 2) = キャメル変換(Cells(1, 3), False)
            A02_51_00_Delete_FileItems_From_modelMapWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_51_00_Delete_FileItems_From_modelMap部品.txt", TXT2)
        End If
    End Sub

End Class
