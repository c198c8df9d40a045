''' <summary>
''' Builds, from the code list sheet, a map of per-group substitution dictionaries used to fill
''' templates. A first pass walks rows from row 7 and starts a new group at each classified row
''' whose column 2 is filled. For each large, middle and small classification row it records
''' placeholder values and renders eight template parts from the hinagataControllerAdminComm group,
''' using the placeholders gathered so far. A second pass adds a one-entry dictionary holding the
''' Japanese name for each row with column 2 filled and column 10 blank. Both passes stop at the end
''' of the sheet array or after more than 1000 consecutive rows with empty column 1.
''' </summary>
Public Class DbElementsマップ作成

    ''' <summary>
    ''' Returns column 3 of the first row on a table sheet whose column 4 matches the item ID. Both
    ''' IDs come camel-cased from the callers, so the cells are camel-cased before comparing.
    ''' Returns "" when no sheet or row matches.
    ''' </summary>
    Private Function DbElementsマップ作成サブ(ByRef テーブルID, ByRef 分類名の項目ID)

        ' This is the default result; it is only overwritten on a match, so a missing table or
        ' item leaves "".
        DbElementsマップ作成サブ = ""

        Dim i
        For i = 1 To UBound(シート配列達)
            ' Skips ReadMe, the code list and every sheet whose name begins with ★, so only table
            ' sheets are searched.
            If (シート名配列達(i) <> "ReadMe" And シート名配列達(i) <> "コード一覧表" And シート名配列達(i) <> "★ひな形★" And シート名配列達(i) <> "★TOOL用コンスタント★" And Left(シート名配列達(i), 1) <> "★") Then
                Dim sName As String
                ' Row 1, column 3 of a table sheet holds the table ID that is compared with the
                ' caller's camel-cased テーブルID.
                sName = CellsOnIDX(i, 1, 3)

                If キャメル変換(sName) = テーブルID Then
                    Dim row
                    Dim sID As String

                    ' Item rows begin at row 10, and the scan stops at the first empty column 4,
                    ' so items below a gap in that column are never reached.
                    row = 10
                    Do While CellsOnIDX(i, row, 4) <> ""
                        sID = CellsOnIDX(i, row, 4)
                        If キャメル変換(sID) = 分類名の項目ID Then
                            ' Exit For leaves both loops, so the first matching row wins and no
                            ' later sheet is searched, even one whose ID camel-cases the same.
                            DbElementsマップ作成サブ = Trim(LCase(CellsOnIDX(i, row, 3)))
                            Exit For
                        End If
                        row = row + 1
                    Loop
                End If
            End If
        Next
    End Function

    Public Sub DbElementsマップ作成(ByRef DbElement達マップ As Scripting.Dictionary)

        ' The current row is always 項目始まり行 + i, so i counts rows below row 7.
        Const 項目始まり行 As Integer = 7
        Dim DbElement達 As New Scripting.Dictionary


        ' 分類WK stays "" until the first group opens, so it doubles as the "a group is open" flag;
        ' 分類WK2 is the map key of the open group.
        Dim 分類WK, 分類WK2 As Object
        ' Holds placeholder (column 1) and replacement (column 2) pairs for the template renderer;
        ' slots 1–2 are large, 3–4 middle and 5–6 small classification.
        Dim hinagataAryk(100, 2) As Object
        分類WK = ""
        分類WK2 = ""
        Dim i As Object
        Dim 項目行数cnt As Object

        i = 0
        項目行数cnt = 0
        ReDim hinagataAryk(100, 2)

        'シート配列を回す
        Do While 項目始まり行 + i <= UBound(シート配列達(コード一覧表IDX), 1)

            ' Only rows with a classification in column 7 are processed; other rows only count
            ' toward the blank-row limit.
            If CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 7) <> "" Then
                ' A filled column 2 opens a new group, so that row is expected to be the group's
                ' large classification row.
                If CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 2) <> "" Then

                    If 分類WK <> "" Then
                        ' The open group is stored before "分類WK" is added, and the later Add still
                        ' shows in the stored entry because the map holds the same dictionary
                        ' object. Dictionary.Add raises an error on an existing key, so two groups
                        ' with the same trimmed, lowercased column 2 stop the run.
                        DbElement達マップ.Add(分類WK2, DbElement達)
                        DbElement達.Add("分類WK", 分類WK)
                    End If
                    分類WK = "大分類"
                    分類WK2 = Trim(LCase(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 2)))

                    ' A fresh dictionary and an emptied placeholder array keep one group's values
                    ' out of the next.
                    DbElement達 = New Scripting.Dictionary
                    ReDim hinagataAryk(100, 2)

                End If

                If CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 7) = "大分類" Then
                    '大まず大分類へ。コメントを付加
                    分類WK = "大分類"
                    ' These slots stay set for the rest of the group, so middle and small
                    ' templates rendered later also get the large table placeholders replaced.
                    hinagataAryk(1, 1) = "■{lrgTbl}■"
                    hinagataAryk(1, 2) = キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8))
                    hinagataAryk(2, 1) = "■{LrgTbl}■"
                    hinagataAryk(2, 2) = キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8), True)

                    ' Each part is rendered immediately with only the placeholders gathered so
                    ' far; placeholders for classifications further down the group are not in the
                    ' array yet.
                    DbElement達.Add("02_01_01_LrgPackageEntity部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_01_01_LrgPackageEntity部品.txt", hinagataAryk))
                    DbElement達.Add("02_06_01_GetDbEleAryLrg部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_06_01_GetDbEleAryLrg部品.txt", hinagataAryk))
                    DbElement達.Add("02_17_02_01_isCheckLrg部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_17_02_01_isCheckLrg部品.txt", hinagataAryk))
                    DbElement達.Add("02_17_03_01_GetDbEleAryLrg部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_17_03_01_GetDbEleAryLrg部品.txt", hinagataAryk))
                    DbElement達.Add("02_20_01_LrgObjEmpty部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_20_01_LrgObjEmpty部品.txt", hinagataAryk))
                    DbElement達.Add("02_24_01_GetDbEleAryLrg部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_24_01_GetDbEleAryLrg部品.txt", hinagataAryk))
                    DbElement達.Add("02_26_02_01_isCheckLrg部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_26_02_01_isCheckLrg部品.txt", hinagataAryk))
                    DbElement達.Add("02_26_03_01_GetDbEleAryLrg部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_26_03_01_GetDbEleAryLrg部品.txt", hinagataAryk))


                    DbElement達.Add("■{lrgTbl}■", キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8)))
                    DbElement達.Add("■{LrgTbl}■", キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8), True))

                    DbElement達.Add("■{lrgName}■", キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 11)))
                    DbElement達.Add("■{LrgName}■", キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 11), True))
                    ' Looks up the display name on the table sheet named in column 8 for the item
                    ' in column 11, and gives "" when either is not found.
                    DbElement達.Add("■{LrgJpnName}■", DbElementsマップ作成サブ(キャメル変換(LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8)))), キャメル変換(LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 11))))))

                    DbElement達.Add("■{lrgItemCol}■", LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 10))))
                    DbElement達.Add("■{LrgTblZokusei}■", テーブル属性検出(LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8))), LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 10)))))
                    DbElement達.Add("■{LrgKeyId}■", キャメル変換(LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 10))), True))


                ElseIf CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 7) = "中分類" Then
                    分類WK = "中分類"
                    hinagataAryk(3, 1) = "■{midTbl}■"
                    hinagataAryk(3, 2) = キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8))
                    hinagataAryk(4, 1) = "■{MidTbl}■"
                    hinagataAryk(4, 2) = キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8), True)

                    DbElement達.Add("02_01_02_MidPackageEntity部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_01_02_MidPackageEntity部品.txt", hinagataAryk))
                    DbElement達.Add("02_06_02_GetDbEleAryLrgMid部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_06_02_GetDbEleAryLrgMid部品.txt", hinagataAryk))
                    DbElement達.Add("02_17_02_02_isCheckLrgMid部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_17_02_02_isCheckLrgMid部品.txt", hinagataAryk))
                    DbElement達.Add("02_17_03_02_GetDbEleAryLrgMid部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_17_03_02_GetDbEleAryLrgMid部品.txt", hinagataAryk))
                    DbElement達.Add("02_20_02_MidObjEmpty部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_20_02_MidObjEmpty部品.txt", hinagataAryk))
                    DbElement達.Add("02_24_02_GetDbEleAryLrgMid部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_24_02_GetDbEleAryLrgMid部品.txt", hinagataAryk))
                    DbElement達.Add("02_26_02_02_isCheckLrgMid部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_26_02_02_isCheckLrgMid部品.txt", hinagataAryk))
                    DbElement達.Add("02_26_03_02_GetDbEleAryLrgMid部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_26_03_02_GetDbEleAryLrgMid部品.txt", hinagataAryk))


                    DbElement達.Add("■{midTbl}■", キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8)))
                    DbElement達.Add("■{MidTbl}■", キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8), True))

                    DbElement達.Add("■{midName}■", キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 11)))
                    DbElement達.Add("■{MidName}■", キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 11), True))

                    DbElement達.Add("■{MidJpnName}■", DbElementsマップ作成サブ(キャメル変換(LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8)))), キャメル変換(LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 11))))))

                    ' The middle classification reads its key column from the row below; for
                    ' example, a 中分類 on row 12 takes column 10 of row 13.
                    DbElement達.Add("■{midItemCol}■", LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i + 1, 10))))
                    DbElement達.Add("■{MidTblZokusei}■", テーブル属性検出(LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8))), LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i + 1, 10)))))
                    DbElement達.Add("■{MidKeyId}■", キャメル変換(LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i + 1, 10))), True))

                    ' Skips that key row; with the increment at the loop end, the next row
                    ' examined is two below the 中分類 row.
                    i = i + 1
                ElseIf CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 7) = "小分類" Then
                    分類WK = "小分類"
                    hinagataAryk(5, 1) = "■{smlTbl}■"
                    hinagataAryk(5, 2) = キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8))
                    hinagataAryk(6, 1) = "■{SmlTbl}■"
                    hinagataAryk(6, 2) = キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8), True)

                    DbElement達.Add("02_01_03_SmlPackageEntity部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_01_03_SmlPackageEntity部品.txt", hinagataAryk))
                    DbElement達.Add("02_06_03_GetDbEleAryLrgMidSml部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_06_03_GetDbEleAryLrgMidSml部品.txt", hinagataAryk))
                    DbElement達.Add("02_17_02_03_isCheckLrgMidSml部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_17_02_03_isCheckLrgMidSml部品.txt", hinagataAryk))
                    DbElement達.Add("02_17_03_03_GetDbEleAryLrgMidSml部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_17_03_03_GetDbEleAryLrgMidSml部品.txt", hinagataAryk))
                    DbElement達.Add("02_20_03_SmlObjEmpty部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_20_03_SmlObjEmpty部品.txt", hinagataAryk))
                    DbElement達.Add("02_24_03_GetDbEleAryLrgMidSml部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_24_03_GetDbEleAryLrgMidSml部品.txt", hinagataAryk))
                    DbElement達.Add("02_26_02_03_isCheckLrgMidSml部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_26_02_03_isCheckLrgMidSml部品.txt", hinagataAryk))
                    DbElement達.Add("02_26_03_03_GetDbEleAryLrgMidSml部品", hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_26_03_03_GetDbEleAryLrgMidSml部品.txt", hinagataAryk))


                    DbElement達.Add("■{smlTbl}■", キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8)))
                    DbElement達.Add("■{SmlTbl}■", キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8), True))

                    DbElement達.Add("■{smlName}■", キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 11)))
                    DbElement達.Add("■{SmlName}■", キャメル変換(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 11), True))

                    DbElement達.Add("■{SmlJpnName}■", DbElementsマップ作成サブ(キャメル変換(LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8)))), キャメル変換(LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 11))))))

                    ' The small classification reads its key column two rows down; for example, a
                    ' 小分類 on row 20 uses column 10 of row 22.
                    DbElement達.Add("■{smlItemCol}■", LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i + 2, 10))))
                    DbElement達.Add("■{SmlTblZokusei}■", テーブル属性検出(LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 8))), LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i + 2, 10)))))
                    DbElement達.Add("■{SmlKeyId}■", キャメル変換(LCase(Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i + 2, 10))), True))

                    ' Skips both rows below the 小分類 row, so the scan resumes three rows below it.
                    i = i + 2
                End If
            End If

            ' After the skips above, this checks the last skipped row rather than the
            ' classification row itself.
            If CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 1) <> "" Then
                項目行数cnt = 0
            Else
                項目行数cnt = 項目行数cnt + 1
                ' More than 1000 consecutive rows with empty column 1 end the scan even when the
                ' sheet array is larger.
                If 項目行数cnt > 1000 Then
                    Exit Do
                End If
            End If

            i = i + 1
        Loop

        ' Stores the last open group, which the loop never stores because no later group start
        ' follows it.
        If 分類WK <> "" Then
            DbElement達マップ.Add(分類WK2, DbElement達)

            DbElement達.Add("分類WK", 分類WK)

        End If

        i = 0
        項目行数cnt = 0

        '日本語のマップを作成
        Dim dbename As Object

        ' The second pass restarts at row 7 with the blank counter reset, using the same stopping
        ' rules.
        Do While 項目始まり行 + i <= UBound(シート配列達(コード一覧表IDX), 1)

            '日本語名が入っていた
            If Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 10)) = "" Then
                ' Such rows get a dictionary holding only ■{LrgJpnName}■, taken from column 3.
                If Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 2)) <> "" Then
                    DbElement達 = New Scripting.Dictionary

                    '■{LrgJpnName}■
                    DbElement達.Add("■{LrgJpnName}■", Trim(CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 3)))

                    ' Unlike the first pass, the key is column 2 without Trim or LCase, and Add
                    ' raises an error if the map already holds that key.
                    dbename = CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 2)

                    DbElement達マップ.Add(dbename, DbElement達)
                End If
            End If

            If CellsOnIDX(コード一覧表IDX, 項目始まり行 + i, 1) <> "" Then
                項目行数cnt = 0
            Else
                項目行数cnt = 項目行数cnt + 1
                If 項目行数cnt > 1000 Then
                    Exit Do
                End If
            End If

            i = i + 1
        Loop

    End Sub
End Class
