' Turns the large, middle and small category settings of each table entry, plus the key columns
' listed on the worksheet from row 10 down, into filled-in text fragments returned through the
' ByRef parameters. A single Sub does the work in three passes. First, a loop over
' テーブル内DbElement達マップ appends one piece per category level to the A02 outputs and registers
' package-entity parts in DbElementPackageEntitysMap. Then a scan of the rows counts key columns
' and detects a sequence key, and a final stage renders the fixed pieces and nests the accumulated
' A02 text into wrapper templates. Every substitution goes through ary制御文字, a table of placeholder
' and value pairs that is rebuilt or partly overwritten between steps, so the order in which its
' slots are set decides what each template sees.
Option Strict Off
Option Explicit On

Partial Public Class Controller作成

    ''' <summary>
    ''' Callers pass variables that receive the results. The A02 ones are cleared at the start and
    ''' grown by appending; the B02 ones and A02_33/35 are cleared near the end and filled only
    ''' under the flag checks there. 親子フラグ switches on the key-list filter for
    ''' DbElementPackageEntitysMap. B02_10_02_I_PLUSWk and the two ListUpdSub outputs are assigned
    ''' only inside the final block, so when it is skipped the caller's values are left as they
    ''' were.
    ''' </summary>
    Private Sub LrgmidsmlElements関連作成ForTblController(ByRef A02_01_00_LrgMidSmlPackageEntitysWK As Object, ByRef B02_04_AutowiredDbElementsWk As Object, ByRef B02_05_GetDbEleAryFirstWk As Object, ByRef A02_06_GetDbEleArysWk As Object, ByRef B02_07_GetDbEleAryFormSetWk As Object, ByRef B02_08_checkAndEditLrgmidsmlForWk As Object, ByRef B02_09_checkAndEditLrgmidsmlForWk As Object, ByRef B02_10_int_IWk As Object, ByRef B02_10_02_I_PLUSWk As Object, ByRef B02_11_checkAndEditLrgmidsmlForWk As Object, ByRef B02_16_checkAndEditLrgmidsmlForMethodWk As Object, ByRef B02_17_00_checkAndEditLrgmidsmlForMethodWk As Object, ByRef A02_17_01_01_00_flgsTrueWk As Object, ByRef A02_17_02_isCheckWk As Object, ByRef A02_17_03_GetDbEleAryskWk As Object, ByRef A02_20_00_LrgMidSmlObjEmptysWK As Object, ByRef B02_21_checkAndEditLrgmidsmlForWk As Object, ByRef B02_23_GetDbEleAryFirstWk As Object, ByRef A02_24_GetDbEleArysWk As Object, ByRef B02_25_GetDbEleAryFormSetWk As Object, ByRef A02_26_02_isCheckWk As Object, ByRef A02_26_03_GetDbEleArysWk As Object, ByRef B02_28_checkAndEditLrgmidsmlForWk As Object, ByRef A02_32_OtherObjNamesCopyToCsvWk As Object, ByRef A02_33_checkPkForInsList_doWk As Object, ByRef A02_35_checkPkForIns_doWk As Object, ByRef A02_34_checkPkForMethodWk As Object, ByRef A02_38_checkPkDupliForInsList_doWk As Object, ByRef B02_10_int_I_ListUpdSubWk As Object, ByRef B02_10_02_I_PLUS_ListUpdSubWk As Object, 親子フラグ As Object)

        '共通変数宣言
        Dim int_I As Object, PkCountWk As Object
        Dim int_I2 As Object, int_j As Object
        Dim prg_nameFlg As Object
        ' ary制御文字 holds placeholder text in column 1 and its replacement in column 2, rows 1 to
        ' 100; index 0 is not filled here. ReDim without Preserve empties it, which is how later
        ' steps start from a clean table.
        Dim ary制御文字(,) As Object
        ReDim ary制御文字(100, 2)
        Dim aryDisp_1(,) As Object
        ReDim aryDisp_1(100, 2)
        Dim getPkeysForForm As Object, getPkeysForDupliChk As Object
        Dim keyItmLast As Object, keyItmLastJpn As Object
        Dim pk_シーケンス有 As Object
        Dim dbeleMapVar As Object
        Dim px_KeyIds As Object, px_KeyIds2 As Object
        Dim LrgKeyIdWk As Object, LrgKeyIdWk2 As Object
        Dim MidKeyIdWk As Object, MidKeyIdWk2 As Object
        Dim SmlKeyIdWk As Object, SmlKeyIdWk2 As Object

        ' The A02 accumulators must start empty because each is extended by concatenation on every
        ' pass of the table loop; A02_34 and A02_38 are instead assigned whole later.
        A02_01_00_LrgMidSmlPackageEntitysWK = ""
        A02_06_GetDbEleArysWk = ""
        A02_17_01_01_00_flgsTrueWk = ""
        A02_17_02_isCheckWk = ""
        A02_17_03_GetDbEleAryskWk = ""
        A02_20_00_LrgMidSmlObjEmptysWK = ""
        A02_24_GetDbEleArysWk = ""
        A02_26_02_isCheckWk = ""
        A02_26_03_GetDbEleArysWk = ""
        A02_32_OtherObjNamesCopyToCsvWk = ""

        ' pk_シーケンス有 becomes True only in the worksheet scan below; prg_nameFlg becomes True on the
        ' first table entry, so after the loop it tells whether テーブル内DbElement達マップ had any entries
        ' at all.
        pk_シーケンス有 = False
        prg_nameFlg = False


        ' For Each over a Scripting.Dictionary yields its keys; each key looks up the same entry
        ' in both テーブル内DbElement達マップ and DbElement達マップ, so the two dictionaries must share keys.
        For Each dbeleMapVar In テーブル内DbElement達マップ
            Dim テーブル内DbElement達マップWk As Scripting.Dictionary
            Dim DbElement達マップWk As Scripting.Dictionary
            Dim bunruiWk As Object
            テーブル内DbElement達マップWk = テーブル内DbElement達マップ(dbeleMapVar)
            prg_nameFlg = True
            ' Clearing per entry keeps slots 12 to 19 from a previous table, such as
            ' ■{DBLrgKeyId}■ or the select flags, out of this table's substitutions.
            ReDim ary制御文字(100, 2)

            ary制御文字(1, 1) = "■{prg_name}■"
            ' Slots 1 and 2 take the value at row 1, column 3, converted without and with the True
            ' argument, for the lower- and upper-initial spellings of the same placeholder.
            ary制御文字(1, 2) = キャメル変換(Cells(1, 3))
            ary制御文字(2, 1) = "■{Prg_name}■"
            ary制御文字(2, 2) = キャメル変換(Cells(1, 3), True)
            ary制御文字(3, 1) = "■{LrgKeyId}■"
            ary制御文字(3, 2) = ""
            ' Slots 3 to 11 copy the key id and key name values from this table's map under the
            ' same placeholder text, falling back to an empty string when the key is absent, so
            ' templates get a string for each of them.
            If テーブル内DbElement達マップWk.Exists("■{LrgKeyId}■") Then
                ary制御文字(3, 2) = テーブル内DbElement達マップWk("■{LrgKeyId}■")
            End If
            ary制御文字(4, 1) = "■{lrgKeyId}■"
            ary制御文字(4, 2) = ""
            If テーブル内DbElement達マップWk.Exists("■{lrgKeyId}■") Then
                ary制御文字(4, 2) = テーブル内DbElement達マップWk("■{lrgKeyId}■")
            End If
            ary制御文字(5, 1) = "■{MidKeyId}■"
            ary制御文字(5, 2) = ""
            If テーブル内DbElement達マップWk.Exists("■{MidKeyId}■") Then
                ary制御文字(5, 2) = テーブル内DbElement達マップWk("■{MidKeyId}■")
            End If
            ary制御文字(6, 1) = "■{midKeyId}■"
            ary制御文字(6, 2) = ""
            If テーブル内DbElement達マップWk.Exists("■{midKeyId}■") Then
                ary制御文字(6, 2) = テーブル内DbElement達マップWk("■{midKeyId}■")
            End If
            ary制御文字(7, 1) = "■{SmlKeyId}■"
            ary制御文字(7, 2) = ""
            If テーブル内DbElement達マップWk.Exists("■{SmlKeyId}■") Then
                ary制御文字(7, 2) = テーブル内DbElement達マップWk("■{SmlKeyId}■")
            End If
            ary制御文字(8, 1) = "■{smlKeyId}■"
            ary制御文字(8, 2) = ""
            If テーブル内DbElement達マップWk.Exists("■{smlKeyId}■") Then
                ary制御文字(8, 2) = テーブル内DbElement達マップWk("■{smlKeyId}■")
            End If
            ary制御文字(9, 1) = "■{LrgKeyNm}■"
            ary制御文字(9, 2) = ""
            If テーブル内DbElement達マップWk.Exists("■{LrgKeyNm}■") Then
                ary制御文字(9, 2) = テーブル内DbElement達マップWk("■{LrgKeyNm}■")
            End If
            ary制御文字(10, 1) = "■{MidKeyNm}■"
            ary制御文字(10, 2) = ""
            If テーブル内DbElement達マップWk.Exists("■{MidKeyNm}■") Then
                ary制御文字(10, 2) = テーブル内DbElement達マップWk("■{MidKeyNm}■")
            End If
            ary制御文字(11, 1) = "■{SmlKeyNm}■"
            ary制御文字(11, 2) = ""
            If テーブル内DbElement達マップWk.Exists("■{SmlKeyNm}■") Then
                ary制御文字(11, 2) = テーブル内DbElement達マップWk("■{SmlKeyNm}■")
            End If

            ' The parts dictionary supplies template text (keys ending in 部品) and the values for
            ' the names and DB key ids, while the table map supplies the category and the
            ' key-check settings.
            DbElement達マップWk = DbElement達マップ(dbeleMapVar)
            bunruiWk = テーブル内DbElement達マップWk("分類WK")
            ' The three category blocks below are cumulative: a 大分類 entry runs only the first, 中分類
            ' runs the first two, and 小分類 runs all three, so a 小分類 table adds a large, a middle
            ' and a small piece to each accumulator, in that order. Any other 分類WK value
            ' contributes nothing here or in the GetDbEleAry blocks.
            If bunruiWk = "大分類" Or bunruiWk = "中分類" Or bunruiWk = "小分類" Then
                ' With 親子フラグ off every large package-entity part is registered; with it on,
                ' px_KeyIds and px_KeyIds2 decide. Either way the part is still appended to
                ' A02_01_00 below, so the filter changes only the dictionary.
                If 親子フラグ = True Then

                    ' Each search compares this table's ■{LrgKeyId}■ with every listed id
                    ' converted with the True argument, stopping at the first match.
                    LrgKeyIdWk = False
                    For int_j = 0 To UBound(px_KeyIds)
                        If テーブル内DbElement達マップWk("■{LrgKeyId}■") = キャメル変換(px_KeyIds(int_j), True) Then
                            LrgKeyIdWk = True
                            Exit For
                        End If
                    Next int_j

                    LrgKeyIdWk2 = False
                    For int_j = 0 To UBound(px_KeyIds2)
                        If テーブル内DbElement達マップWk("■{LrgKeyId}■") = キャメル変換(px_KeyIds2(int_j), True) Then
                            LrgKeyIdWk2 = True
                            Exit For
                        End If
                    Next int_j
                    ' Because And binds tighter than Or, the test reads: not in px_KeyIds, and
                    ' either the category is 大分類 or the id is not in px_KeyIds2. For example, a
                    ' 中分類 table whose large id appears only in px_KeyIds2 is skipped, while a 大分類
                    ' table with the same id is registered.
                    If LrgKeyIdWk = False And (LrgKeyIdWk2 = True And bunruiWk = "大分類" Or LrgKeyIdWk2 = False) Then
                        ' The part text serves as both key and value, so a part shared by several
                        ' tables is stored once and Add never meets a duplicate key.
                        If DbElementPackageEntitysMap.Exists(DbElement達マップWk("02_01_01_LrgPackageEntity部品")) = False Then
                            DbElementPackageEntitysMap.Add(DbElement達マップWk("02_01_01_LrgPackageEntity部品"), DbElement達マップWk("02_01_01_LrgPackageEntity部品"))
                        End If
                    End If
                Else
                    If DbElementPackageEntitysMap.Exists(DbElement達マップWk("02_01_01_LrgPackageEntity部品")) = False Then
                        DbElementPackageEntitysMap.Add(DbElement達マップWk("02_01_01_LrgPackageEntity部品"), DbElement達マップWk("02_01_01_LrgPackageEntity部品"))
                    End If
                End If


                ' Each accumulator appends the new fragment after passing the text gathered so far
                ' through 先頭以外に改行付加; at this point slots 1 to 11 hold only this table's names and
                ' ids.
                A02_01_00_LrgMidSmlPackageEntitysWK = 先頭以外に改行付加(A02_01_00_LrgMidSmlPackageEntitysWK) & _
                    文字列変換(DbElement達マップWk("02_01_01_LrgPackageEntity部品"), ary制御文字)

                A02_17_01_01_00_flgsTrueWk = 先頭以外に改行付加(A02_17_01_01_00_flgsTrueWk) & _
                hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                    "02_17_01_01_01_flgsTrueLrg部品.txt", ary制御文字)
                ' Slot 17 is set after the large flgsTrue fragment is rendered, so that template
                ' cannot see ■{DBLrgKeyId}■, while every later template for this table, including
                ' the middle and small ones, can.
                ary制御文字(17, 1) = "■{DBLrgKeyId}■"
                ary制御文字(17, 2) = DbElement達マップWk("■{LrgKeyId}■")
                ' Slot 12 gets a name-check fragment only when the large key check is 検索・入力Ajax,
                ' and is otherwise empty; it is then substituted into the isCheck part. Slot 13 is
                ' refreshed only in the Ajax case, so otherwise it keeps whatever an earlier step
                ' left.
                ary制御文字(12, 1) = "■{If_LrgSelectFlg=false_Set_LrgName}■"
                ary制御文字(12, 2) = ""
                If テーブル内DbElement達マップWk("■{LrgKeyChk}■") = "検索・入力Ajax" Then
                    ary制御文字(13, 1) = "■{LrgName}■"
                    ary制御文字(13, 2) = DbElement達マップWk("■{LrgName}■")
                    ary制御文字(12, 2) = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                        "02_17_02_01_isCheckLrgName部品.txt", ary制御文字) & vbCrLf
                End If
                A02_17_02_isCheckWk = 先頭以外に改行付加(A02_17_02_isCheckWk) & _
                    文字列変換( _
                        DbElement達マップWk("02_17_02_01_isCheckLrg部品"), _
                        ary制御文字 _
                    )
                ' The ObjEmpty part is rendered with the same slot 12 as the isCheck part just
                ' above, because slot 12 is not reset in between.
                A02_20_00_LrgMidSmlObjEmptysWK = 先頭以外に改行付加(A02_20_00_LrgMidSmlObjEmptysWK) & _
                    文字列変換( _
                        DbElement達マップWk("02_20_01_LrgObjEmpty部品"), _
                        ary制御文字 _
                    )
                ' Slot 12 is rebuilt from the 02_26 name-check template before the 02_26 isCheck
                ' part, so the two isCheck outputs each get their own variant.
                ary制御文字(12, 1) = "■{If_LrgSelectFlg=false_Set_LrgName}■"
                ary制御文字(12, 2) = ""
                If テーブル内DbElement達マップWk("■{LrgKeyChk}■") = "検索・入力Ajax" Then
                    ary制御文字(13, 1) = "■{LrgName}■"
                    ary制御文字(13, 2) = DbElement達マップWk("■{LrgName}■")
                    ary制御文字(12, 2) = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                        "02_26_02_01_isCheckLrgName部品.txt", ary制御文字) & vbCrLf
                End If
                A02_26_02_isCheckWk = 先頭以外に改行付加(A02_26_02_isCheckWk) & _
                    文字列変換( _
                        DbElement達マップWk("02_26_02_01_isCheckLrg部品"), _
                        ary制御文字 _
                    )

                ' Slots 12 and 13 are then reused for the CSV name-copy template: the table
                ' placeholder takes the large key id from slot 3 and the name placeholder the
                ' large name, replacing the check values above.
                ary制御文字(12, 1) = "■{LrgMidSmlTbl}■"
                ary制御文字(12, 2) = ary制御文字(3, 2)

                ary制御文字(13, 1) = "■{LrgMidSmlName}■"
                ary制御文字(13, 2) = DbElement達マップWk("■{LrgName}■")
                A02_32_OtherObjNamesCopyToCsvWk = 先頭以外に改行付加(A02_32_OtherObjNamesCopyToCsvWk) & _
                hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                    "02_32_01_OtherObjNameCopyToCsv部品.txt", ary制御文字)
            End If

            ' Repeats the large-level sequence with the middle key id, name and parts; slot 17
            ' from the large block is still set here.
            If bunruiWk = "中分類" Or bunruiWk = "小分類" Then
                If 親子フラグ = True Then

                    MidKeyIdWk = False
                    For int_j = 0 To UBound(px_KeyIds)
                        If テーブル内DbElement達マップWk("■{MidKeyId}■") = キャメル変換(px_KeyIds(int_j), True) Then
                            MidKeyIdWk = True
                            Exit For
                        End If
                    Next int_j

                    MidKeyIdWk2 = False
                    For int_j = 0 To UBound(px_KeyIds2)
                        If テーブル内DbElement達マップWk("■{MidKeyId}■") = キャメル変換(px_KeyIds2(int_j), True) Then
                            MidKeyIdWk2 = True
                            Exit For
                        End If
                    Next int_j
                    ' Unlike the large test, the middle part is registered only when its id is in
                    ' neither list, whatever the category.
                    If MidKeyIdWk = False And MidKeyIdWk2 = False Then
                        If DbElementPackageEntitysMap.Exists(DbElement達マップWk("02_01_02_MidPackageEntity部品")) = False Then
                            DbElementPackageEntitysMap.Add(DbElement達マップWk("02_01_02_MidPackageEntity部品"), DbElement達マップWk("02_01_02_MidPackageEntity部品"))
                        End If
                    End If
                Else
                    If DbElementPackageEntitysMap.Exists(DbElement達マップWk("02_01_02_MidPackageEntity部品")) = False Then
                        DbElementPackageEntitysMap.Add(DbElement達マップWk("02_01_02_MidPackageEntity部品"), DbElement達マップWk("02_01_02_MidPackageEntity部品"))
                    End If
                End If

                A02_01_00_LrgMidSmlPackageEntitysWK = 先頭以外に改行付加(A02_01_00_LrgMidSmlPackageEntitysWK) & _
                    文字列変換(DbElement達マップWk("02_01_02_MidPackageEntity部品"), ary制御文字)

                A02_17_01_01_00_flgsTrueWk = 先頭以外に改行付加(A02_17_01_01_00_flgsTrueWk) & _
                    hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                    "02_17_01_01_02_flgsTrueMid部品.txt", ary制御文字)

                ary制御文字(18, 1) = "■{DBMidKeyId}■"
                ary制御文字(18, 2) = DbElement達マップWk("■{MidKeyId}■")

                ' As in the large block, slot 12 is either empty or the middle name-check
                ' fragment, and slot 13 changes only in the Ajax case.
                ary制御文字(12, 1) = "■{If_MidSelectFlg=false_Set_MidName}■"
                ary制御文字(12, 2) = ""
                If テーブル内DbElement達マップWk("■{MidKeyChk}■") = "検索・入力Ajax" Then
                    ary制御文字(13, 1) = "■{MidName}■"
                    ary制御文字(13, 2) = DbElement達マップWk("■{MidName}■")
                    ary制御文字(12, 2) = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                        "02_17_02_02_isCheckLrgMidName部品.txt", ary制御文字) & vbCrLf
                End If
                A02_17_02_isCheckWk = 先頭以外に改行付加(A02_17_02_isCheckWk) & _
                    文字列変換( _
                    DbElement達マップWk("02_17_02_02_isCheckLrgMid部品"), _
                    ary制御文字 _
                )
                A02_20_00_LrgMidSmlObjEmptysWK = 先頭以外に改行付加(A02_20_00_LrgMidSmlObjEmptysWK) & _
                    文字列変換( _
                    DbElement達マップWk("02_20_02_MidObjEmpty部品"), _
                    ary制御文字 _
                )
                ary制御文字(12, 1) = "■{If_MidSelectFlg=false_Set_MidName}■"
                ary制御文字(12, 2) = ""
                If テーブル内DbElement達マップWk("■{MidKeyChk}■") = "検索・入力Ajax" Then
                    ary制御文字(13, 1) = "■{MidName}■"
                    ary制御文字(13, 2) = DbElement達マップWk("■{MidName}■")
                    ary制御文字(12, 2) = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                        "02_26_02_02_isCheckLrgMidName部品.txt", ary制御文字) & vbCrLf
                End If
                A02_26_02_isCheckWk = 先頭以外に改行付加(A02_26_02_isCheckWk) & _
                    文字列変換( _
                    DbElement達マップWk("02_26_02_02_isCheckLrgMid部品"), _
                    ary制御文字 _
                )

                ' The CSV template is rendered again with the middle key id from slot 5 and the
                ' middle name, so a 中分類 table adds two CSV lines and a 小分類 table three.
                ary制御文字(12, 1) = "■{LrgMidSmlTbl}■"
                ary制御文字(12, 2) = ary制御文字(5, 2)

                ary制御文字(13, 1) = "■{LrgMidSmlName}■"
                ary制御文字(13, 2) = DbElement達マップWk("■{MidName}■")
                A02_32_OtherObjNamesCopyToCsvWk = 先頭以外に改行付加(A02_32_OtherObjNamesCopyToCsvWk) & _
                hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                    "02_32_01_OtherObjNameCopyToCsv部品.txt", ary制御文字)
            End If

            ' The small level mirrors the middle one; slots 17 and 18 from the earlier blocks are
            ' both available to its templates.
            If bunruiWk = "小分類" Then
                If 親子フラグ = True Then
                    SmlKeyIdWk = False
                    For int_j = 0 To UBound(px_KeyIds)
                        If テーブル内DbElement達マップWk("■{SmlKeyId}■") = キャメル変換(px_KeyIds(int_j), True) Then
                            SmlKeyIdWk = True
                            Exit For
                        End If
                    Next int_j

                    SmlKeyIdWk2 = False
                    For int_j = 0 To UBound(px_KeyIds2)
                        If テーブル内DbElement達マップWk("■{SmlKeyId}■") = キャメル変換(px_KeyIds2(int_j), True) Then
                            SmlKeyIdWk2 = True
                            Exit For
                        End If
                    Next int_j
                    ' Registered only when the small id is in neither key list.
                    If SmlKeyIdWk = False And SmlKeyIdWk2 = False Then
                        If DbElementPackageEntitysMap.Exists(DbElement達マップWk("02_01_03_SmlPackageEntity部品")) = False Then
                            DbElementPackageEntitysMap.Add(DbElement達マップWk("02_01_03_SmlPackageEntity部品"), DbElement達マップWk("02_01_03_SmlPackageEntity部品"))
                        End If

                    End If
                Else
                    If DbElementPackageEntitysMap.Exists(DbElement達マップWk("02_01_03_SmlPackageEntity部品")) = False Then
                        DbElementPackageEntitysMap.Add(DbElement達マップWk("02_01_03_SmlPackageEntity部品"), DbElement達マップWk("02_01_03_SmlPackageEntity部品"))
                    End If

                End If
                A02_01_00_LrgMidSmlPackageEntitysWK = 先頭以外に改行付加(A02_01_00_LrgMidSmlPackageEntitysWK) & _
                    文字列変換(DbElement達マップWk("02_01_03_SmlPackageEntity部品"), ary制御文字)
                A02_17_01_01_00_flgsTrueWk = 先頭以外に改行付加(A02_17_01_01_00_flgsTrueWk) & _
                    hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                    "02_17_01_01_03_flgsTrueSml部品.txt", ary制御文字)
                ary制御文字(19, 1) = "■{DBSmlKeyId}■"
                ary制御文字(19, 2) = DbElement達マップWk("■{SmlKeyId}■")

                ary制御文字(12, 1) = "■{If_SmlSelectFlg=false_Set_SmlName}■"
                ary制御文字(12, 2) = ""
                If テーブル内DbElement達マップWk("■{SmlKeyChk}■") = "検索・入力Ajax" Then
                    ary制御文字(13, 1) = "■{SmlName}■"
                    ary制御文字(13, 2) = DbElement達マップWk("■{SmlName}■")
                    ary制御文字(12, 2) = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                        "02_17_02_03_isCheckLrgMidSmlName部品.txt", ary制御文字) & vbCrLf
                End If
                A02_17_02_isCheckWk = 先頭以外に改行付加(A02_17_02_isCheckWk) & _
                    文字列変換( _
                    DbElement達マップWk("02_17_02_03_isCheckLrgMidSml部品"), _
                    ary制御文字 _
                )
                A02_20_00_LrgMidSmlObjEmptysWK = 先頭以外に改行付加(A02_20_00_LrgMidSmlObjEmptysWK) & _
                    文字列変換( _
                    DbElement達マップWk("02_20_03_SmlObjEmpty部品"), _
                    ary制御文字 _
                )
                ary制御文字(12, 1) = "■{If_SmlSelectFlg=false_Set_SmlName}■"
                ary制御文字(12, 2) = ""
                If テーブル内DbElement達マップWk("■{SmlKeyChk}■") = "検索・入力Ajax" Then
                    ary制御文字(13, 1) = "■{SmlName}■"
                    ary制御文字(13, 2) = DbElement達マップWk("■{SmlName}■")
                    ary制御文字(12, 2) = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                        "02_26_02_03_isCheckLrgMidSmlName部品.txt", ary制御文字) & vbCrLf
                End If
                A02_26_02_isCheckWk = 先頭以外に改行付加(A02_26_02_isCheckWk) & _
                    文字列変換( _
                    DbElement達マップWk("02_26_02_03_isCheckLrgMidSml部品"), _
                    ary制御文字 _
                )

                ' Slot 7 supplies the small key id for the third CSV line.
                ary制御文字(12, 1) = "■{LrgMidSmlTbl}■"
                ary制御文字(12, 2) = ary制御文字(7, 2)

                ary制御文字(13, 1) = "■{LrgMidSmlName}■"
                ary制御文字(13, 2) = DbElement達マップWk("■{SmlName}■")
                A02_32_OtherObjNamesCopyToCsvWk = 先頭以外に改行付加(A02_32_OtherObjNamesCopyToCsvWk) & _
                hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                    "02_32_01_OtherObjNameCopyToCsv部品.txt", ary制御文字)

            End If


            ' The three select-flag slots are reset for every table, so a value set for one table
            ' cannot carry into the next; they stay empty unless a branch below fills them.
            ary制御文字(14, 1) = "■{LrgSelectFlg}■"
            ary制御文字(14, 2) = ""
            ary制御文字(15, 1) = "■{MidSelectFlg}■"
            ary制御文字(15, 2) = ""
            ary制御文字(16, 1) = "■{SmlSelectFlg}■"
            ary制御文字(16, 2) = ""

            ' For 大分類 only the large flag can change: it becomes ", false" when the large key
            ' check is 検索・入力Ajax and otherwise stays empty.
            If bunruiWk = "大分類" Then
                If テーブル内DbElement達マップWk("■{LrgKeyChk}■") = "検索・入力Ajax" Then
                    ary制御文字(14, 2) = ", false"
                End If
                A02_06_GetDbEleArysWk = 先頭以外に改行付加(A02_06_GetDbEleArysWk) & _
                    文字列変換( _
                        DbElement達マップWk("02_06_01_GetDbEleAryLrg部品"), _
                        ary制御文字 _
                    )
                A02_17_03_GetDbEleAryskWk = 先頭以外に改行付加(A02_17_03_GetDbEleAryskWk) & _
                    文字列変換( _
                        DbElement達マップWk("02_17_03_01_GetDbEleAryLrg部品"), _
                        ary制御文字 _
                    )
                A02_24_GetDbEleArysWk = 先頭以外に改行付加(A02_24_GetDbEleArysWk) & _
                    文字列変換( _
                        DbElement達マップWk("02_24_01_GetDbEleAryLrg部品"), _
                        ary制御文字 _
                    )

                A02_26_03_GetDbEleArysWk = 先頭以外に改行付加(A02_26_03_GetDbEleArysWk) & _
                    文字列変換( _
                        DbElement達マップWk("02_26_03_01_GetDbEleAryLrg部品"), _
                        ary制御文字 _
                    )

            End If
            ' For 中分類 the flags are filled only if at least one of the two checks is 検索・入力Ajax;
            ' then each becomes ", false" for an Ajax check and ", true" otherwise. For example,
            ' large not Ajax and middle Ajax gives ", true" and ", false"; if neither is Ajax,
            ' both stay empty.
            If bunruiWk = "中分類" Then
                If テーブル内DbElement達マップWk("■{LrgKeyChk}■") = "検索・入力Ajax" Or _
                テーブル内DbElement達マップWk("■{MidKeyChk}■") = "検索・入力Ajax" Then
                    If テーブル内DbElement達マップWk("■{LrgKeyChk}■") = "検索・入力Ajax" Then
                        ary制御文字(14, 2) = ", false"
                    Else
                        ary制御文字(14, 2) = ", true"
                    End If

                    If テーブル内DbElement達マップWk("■{MidKeyChk}■") = "検索・入力Ajax" Then
                        ary制御文字(15, 2) = ", false"
                    Else
                        ary制御文字(15, 2) = ", true"
                    End If
                End If

                ' The four GetDbEleAry accumulators take the LrgMid variants and see the flags
                ' along with slots 12 and 13 as the middle CSV step left them.
                A02_06_GetDbEleArysWk = 先頭以外に改行付加(A02_06_GetDbEleArysWk) & _
                    文字列変換( _
                        DbElement達マップWk("02_06_02_GetDbEleAryLrgMid部品"), _
                        ary制御文字 _
                    )
                A02_17_03_GetDbEleAryskWk = 先頭以外に改行付加(A02_17_03_GetDbEleAryskWk) & _
                    文字列変換( _
                        DbElement達マップWk("02_17_03_02_GetDbEleAryLrgMid部品"), _
                        ary制御文字 _
                    )
                A02_24_GetDbEleArysWk = 先頭以外に改行付加(A02_24_GetDbEleArysWk) & _
                    文字列変換( _
                        DbElement達マップWk("02_24_02_GetDbEleAryLrgMid部品"), _
                        ary制御文字 _
                    )
                A02_26_03_GetDbEleArysWk = 先頭以外に改行付加(A02_26_03_GetDbEleArysWk) & _
                    文字列変換( _
                        DbElement達マップWk("02_26_03_02_GetDbEleAryLrgMid部品"), _
                        ary制御文字 _
                    )

            End If
            ' 小分類 follows the same rule over three checks: if any is 検索・入力Ajax, all three flags
            ' are set, Ajax ones to ", false" and the rest to ", true".
            If bunruiWk = "小分類" Then
                If テーブル内DbElement達マップWk("■{LrgKeyChk}■") = "検索・入力Ajax" Or _
                テーブル内DbElement達マップWk("■{MidKeyChk}■") = "検索・入力Ajax" Or _
                テーブル内DbElement達マップWk("■{SmlKeyChk}■") = "検索・入力Ajax" Then
                    If テーブル内DbElement達マップWk("■{LrgKeyChk}■") = "検索・入力Ajax" Then
                        ary制御文字(14, 2) = ", false"
                    Else
                        ary制御文字(14, 2) = ", true"
                    End If

                    If テーブル内DbElement達マップWk("■{MidKeyChk}■") = "検索・入力Ajax" Then
                        ary制御文字(15, 2) = ", false"
                    Else
                        ary制御文字(15, 2) = ", true"
                    End If

                    If テーブル内DbElement達マップWk("■{SmlKeyChk}■") = "検索・入力Ajax" Then
                        ary制御文字(16, 2) = ", false"
                    Else
                        ary制御文字(16, 2) = ", true"
                    End If

                End If
                A02_06_GetDbEleArysWk = 先頭以外に改行付加(A02_06_GetDbEleArysWk) & _
                    文字列変換( _
                        DbElement達マップWk("02_06_03_GetDbEleAryLrgMidSml部品"), _
                        ary制御文字 _
                    )
                A02_17_03_GetDbEleAryskWk = 先頭以外に改行付加(A02_17_03_GetDbEleAryskWk) & _
                    文字列変換( _
                        DbElement達マップWk("02_17_03_03_GetDbEleAryLrgMidSml部品"), _
                        ary制御文字 _
                    )
                A02_24_GetDbEleArysWk = 先頭以外に改行付加(A02_24_GetDbEleArysWk) & _
                    文字列変換( _
                        DbElement達マップWk("02_24_03_GetDbEleAryLrgMidSml部品"), _
                        ary制御文字 _
                    )

                A02_26_03_GetDbEleArysWk = 先頭以外に改行付加(A02_26_03_GetDbEleArysWk) & _
                    文字列変換( _
                        DbElement達マップWk("02_26_03_03_GetDbEleAryLrgMidSml部品"), _
                        ary制御文字 _
                    )

            End If
        Next

        ' The key scan reads rows from 10 down until column 4 is empty; column 5 holds a key
        ' number and column 10 may mark a sequence. The marker is reset to 無 first so a 有 from an
        ' earlier call does not remain.
        Public_PK_シーケンス有無 = "無"
        PkCountWk = 0
        int_I = 10
        Do Until Cells(int_I, 4) = ""

            ' A row counts as a sequence key only when column 10 begins with シーケンス, whose five
            ' characters match the Left length, and column 5 is not blank; a sequence note on a
            ' non-key row is ignored.
            If Cells(int_I, 10) <> "" And Left(Cells(int_I, 10), 5) = "シーケンス" Then
                If Trim(Cells(int_I, 5)) <> "" Then
                    pk_シーケンス有 = True
                    Public_PK_シーケンス有無 = "有"
                End If
            End If
            ' PkCountWk counts rows with a non-blank column 5, for example rows numbered 1 and 2
            ' give 2.
            If Trim(Cells(int_I, 5)) <> "" Then
                PkCountWk = PkCountWk + 1
            End If
            int_I = int_I + 1
        Loop

        ' For each key number from 1 to PkCountWk the rows are rescanned to find the row carrying
        ' that number, so key pieces are built in key-number order, not row order. Only numbers 1
        ' through the count are looked for, so keys must be numbered consecutively from 1 to be
        ' picked up.
        For int_I = 1 To PkCountWk
            ReDim ary制御文字(100, 2)          'ary制御文字()クリア
            int_I2 = 10
            Do Until Cells(int_I2, 4) = ""
                ' Str puts a leading space before non-negative numbers, as in " 1", so both sides
                ' are trimmed before comparing with the cell text.
                If Trim(Cells(int_I2, 5)) = Trim(Str(int_I)) Then

                    ary制御文字(1, 1) = "■{prg_name}■"
                    ary制御文字(1, 2) = キャメル変換(Cells(1, 3))

                    ary制御文字(2, 1) = "■{item_name}■"
                    ary制御文字(2, 2) = キャメル変換(Cells(int_I2, 4))

                    ary制御文字(3, 1) = "■{Item_name}■"
                    ary制御文字(3, 2) = キャメル変換(Cells(int_I2, 4), True)

                    ary制御文字(4, 1) = "■{ItmJpnName}■"
                    ary制御文字(4, 2) = Trim(Cells(int_I2, 3))

                    ' Each key adds a piece with a leading space and a trailing plus; for keys A
                    ' and B under program x the raw text is  xForm.getA() + ":" + xForm.getB() +
                    ' ":" + with the ending plus still attached.
                    getPkeysForDupliChk = getPkeysForDupliChk & _
                    文字列変換(" ■{prg_name}■Form.get■{Item_name}■() + "":"" +", ary制御文字)

                    ' Both branches append the same piece, a leading space, the getter call and a
                    ' trailing comma.
                    If 属性がBIGINT(int_I2) Then
                        getPkeysForForm = getPkeysForForm & _
                        文字列変換(" ■{prg_name}■Form.get■{Item_name}■(),", ary制御文字)
                    Else

                        getPkeysForForm = getPkeysForForm & _
                       文字列変換(" ■{prg_name}■Form.get■{Item_name}■(),", ary制御文字)
                    End If

                    ' Overwritten on every match, so after the loops these hold the item name and
                    ' column 3 label of the highest-numbered key found.
                    keyItmLast = 文字列変換("■{item_name}■", ary制御文字)
                    keyItmLastJpn = 文字列変換("■{ItmJpnName}■", ary制御文字)

                End If
                int_I2 = int_I2 + 1
            Loop          'int_I2

        Next int_I

        ' Trimming drops the final space and plus, then the leading space, so the two-key example
        ' becomes xForm.getA() + ":" + xForm.getB() + ":". The length guard skips trimming when no
        ' key was found and there is no text.
        If Len(getPkeysForDupliChk) > 1 Then
            getPkeysForDupliChk = Left(getPkeysForDupliChk, Len(getPkeysForDupliChk) - 2)
            getPkeysForDupliChk = Mid(getPkeysForDupliChk, 2)
        End If
        ' Here only the last comma and the leading space are removed, giving for example
        ' xForm.getA(), xForm.getB().
        If Len(getPkeysForForm) > 1 Then
            getPkeysForForm = Left(getPkeysForForm, Len(getPkeysForForm) - 1)
            getPkeysForForm = Mid(getPkeysForForm, 2)
        End If

        ReDim aryDisp_1(100, 2)

        ' Slots 1 to 6 are overwritten for the key-check templates. When PkCountWk is 0 the key
        ' loop never clears the table, so slots 7 and above still hold the last table entry's
        ' values; otherwise they are empty.
        ary制御文字(1, 1) = "■{prg_name}■"
        ary制御文字(1, 2) = キャメル変換(Cells(1, 3))
        ary制御文字(2, 1) = "■{Prg_name}■"
        ary制御文字(2, 2) = キャメル変換(Cells(1, 3), True)
        ary制御文字(3, 1) = "■{getPkeysForDupliChk}■"
        ary制御文字(3, 2) = getPkeysForDupliChk
        ary制御文字(4, 1) = "■{getPkeysForForm}■"
        ary制御文字(4, 2) = getPkeysForForm
        ary制御文字(5, 1) = "■{keyItmLast}■"
        ary制御文字(5, 2) = keyItmLast
        ary制御文字(6, 1) = "■{keyItmLastJpn}■"
        ary制御文字(6, 2) = keyItmLastJpn

        ' The method-level key check is always rendered, even when no key was found and the key
        ' strings are empty.
        A02_34_checkPkForMethodWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
            "02_34_checkPkForMethod部品.txt", ary制御文字)

        ' With a sequence key the insert-list duplicate check is blanked; otherwise it is rendered
        ' from the same key strings.
        If pk_シーケンス有 = False Then
            A02_38_checkPkDupliForInsList_doWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
           "02_38_checkPkDupliForInsList_do部品.txt", ary制御文字)
        Else
            A02_38_checkPkDupliForInsList_doWk = ""
        End If
        ' These outputs are cleared before the block below, so any piece it skips comes back as an
        ' empty string.
        B02_04_AutowiredDbElementsWk = ""
        B02_05_GetDbEleAryFirstWk = ""
        B02_07_GetDbEleAryFormSetWk = ""
        B02_08_checkAndEditLrgmidsmlForWk = ""
        B02_09_checkAndEditLrgmidsmlForWk = ""
        B02_10_int_IWk = ""
        B02_11_checkAndEditLrgmidsmlForWk = ""
        B02_16_checkAndEditLrgmidsmlForMethodWk = ""
        B02_17_00_checkAndEditLrgmidsmlForMethodWk = ""

        B02_21_checkAndEditLrgmidsmlForWk = ""
        B02_23_GetDbEleAryFirstWk = ""
        B02_25_GetDbEleAryFormSetWk = ""
        B02_28_checkAndEditLrgmidsmlForWk = ""
        A02_33_checkPkForInsList_doWk = ""
        A02_35_checkPkForIns_doWk = ""

        ' Runs when any table entry was processed or when there is no sequence key. Clearing the
        ' table means templates here see only the two program-name spellings until slots 3 onward
        ' are set further down.
        If prg_nameFlg = True Or pk_シーケンス有 = False Then
            ReDim ary制御文字(100, 2)
            ary制御文字(1, 1) = "■{prg_name}■"
            ary制御文字(1, 2) = キャメル変換(Cells(1, 3))
            ary制御文字(2, 1) = "■{Prg_name}■"
            ary制御文字(2, 2) = キャメル変換(Cells(1, 3), True)
            B02_10_int_IWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
            "02_10_int_I部品.txt", ary制御文字)
            B02_10_02_I_PLUSWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
            "02_10_02_I_PLUS部品.txt", ary制御文字)
            ' The insert key checks depend only on the sequence flag, so they are produced even
            ' when there are no table entries.
            If pk_シーケンス有 = False Then
                A02_33_checkPkForInsList_doWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                "02_33_checkPkForInsList_do部品.txt", ary制御文字)
                A02_35_checkPkForIns_doWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
               "02_35_checkPkForIns_do部品.txt", ary制御文字)
            Else
                A02_33_checkPkForInsList_doWk = ""
                A02_35_checkPkForIns_doWk = ""
            End If
            ' The remaining pieces are produced only when at least one table entry exists.
            If prg_nameFlg = True Then
                B02_10_int_I_ListUpdSubWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                    "02_10_int_I部品.txt", ary制御文字)

                B02_10_02_I_PLUS_ListUpdSubWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                    "02_10_02_I_PLUS部品.txt", ary制御文字)
                B02_04_AutowiredDbElementsWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                "02_04_AutowiredDbElements部品.txt", ary制御文字)
                B02_05_GetDbEleAryFirstWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                "02_05_GetDbEleAryFirst部品.txt", ary制御文字)
                B02_07_GetDbEleAryFormSetWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                "02_07_GetDbEleAryFormSet部品.txt", ary制御文字)
                B02_08_checkAndEditLrgmidsmlForWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                "02_08_checkAndEditLrgmidsmlFor部品.txt", ary制御文字)
                B02_09_checkAndEditLrgmidsmlForWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                "02_09_checkAndEditLrgmidsmlFor部品.txt", ary制御文字)
                B02_11_checkAndEditLrgmidsmlForWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                "02_11_checkAndEditLrgmidsmlFor部品.txt", ary制御文字)
                B02_16_checkAndEditLrgmidsmlForMethodWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                "02_16_checkAndEditLrgmidsmlForMethod部品.txt", ary制御文字)

                B02_21_checkAndEditLrgmidsmlForWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                "02_21_checkAndEditLrgmidsmlFor部品.txt", ary制御文字)
                B02_23_GetDbEleAryFirstWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                "02_23_GetDbEleAryFirst部品.txt", ary制御文字)
                B02_25_GetDbEleAryFormSetWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                "02_25_GetDbEleAryFormSet部品.txt", ary制御文字)
                B02_28_checkAndEditLrgmidsmlForWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                "02_28_checkAndEditLrgmidsmlFor部品.txt", ary制御文字)

                ' The collected ObjEmpty pieces enter the wrapper template through slot 3, and the
                ' result replaces A02_20_00 itself, so slot 3 must be read from the variable
                ' before this assignment.
                ary制御文字(3, 1) = "■{02_20_00_LrgMidSmlObjEmpty}■"
                ary制御文字(3, 2) = A02_20_00_LrgMidSmlObjEmptysWK
                A02_20_00_LrgMidSmlObjEmptysWK = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                    "02_20_00_LrgMidSmlObjEmptys部品.txt", ary制御文字)

                ' Slots 4 to 7 carry the flags, isCheck, first GetDbEleAry and per-table
                ' GetDbEleAry text into the method template. Slot 6 needs B02_05 rendered above,
                ' and slot 3 still holds the raw ObjEmpty pieces when this template is rendered.
                ary制御文字(4, 1) = "■{02_17_01_01_00_flgsTrue}■"
                ary制御文字(4, 2) = A02_17_01_01_00_flgsTrueWk

                ary制御文字(5, 1) = "■{02_17_02_isCheck}■"
                ary制御文字(5, 2) = A02_17_02_isCheckWk

                ary制御文字(6, 1) = "■{02_05_GetDbEleAryFirst}■"
                ary制御文字(6, 2) = B02_05_GetDbEleAryFirstWk

                ary制御文字(7, 1) = "■{02_17_03_GetDbEleArys}■"
                ary制御文字(7, 2) = A02_17_03_GetDbEleAryskWk
                B02_17_00_checkAndEditLrgmidsmlForMethodWk = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, _
                    "02_17_00_checkAndEditLrgmidsmlForMethod部品.txt", ary制御文字)
            End If
        End If
    End Sub

End Class
