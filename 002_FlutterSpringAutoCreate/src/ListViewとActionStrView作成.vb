Imports FlutterSpringAutoCreate.Module2_Consts
Imports FlutterSpringAutoCreate.Module3
Imports FlutterSpringAutoCreate.Module4_Utils
Public Class ListViewとActionStrView作成
    Sub ListViewとActionStrView作成()
        Dim h As Object
        Dim KEY1 As Object
        Dim line_s As Object
        Dim ky検索後表示項目数 As Object
        Dim ky検索後表示年月 As Object
        Dim ky検索後表示年月2 As Object
        Dim ky検索後表示項目数2 As Object
        Dim row上 As Object
        Dim row下 As Object
        Dim td検索項目上TD As Object
        Dim td検索項目下TD As Object
        Dim ky2検索後表示項目数 As Object
        Dim ky2検索後表示項目数2 As Object
        Dim td検索後表示項目上TD2 As Object
        Dim td検索後表示項目下TD2 As Object
        Dim COL21 As Object
        Dim cells樹 As Object
        Dim taffy() As Object
        Dim BIKO As Object
        Dim cells項 As Object
        Dim cells填 As Object
        Dim cells年月 As Object
        Dim it As Object
        Dim textactionstr As Object
        Dim RetListstr As Object
        Dim wk_Db定義 As JSP項目値作成
        Dim WK_DB_NAME As Object
        Dim WK_DB_NAME2 As Object
        ' The camel-cased name from C1 is used as the output folder, the file name prefix and the
        ' template variable name in h4.
        line_s = キャメル変換(Cells(1, 3), False)
        COL21 = 画像項目ファイル項目あり()
        ReDim taffy(0)
        wk_Db定義 = New JSP項目値作成

        Dim My2レコードタイプ As Object = ""
        WK_DB_NAME = DBコード項目Array作成(C_idx検索項目順配列, "SRCH", "LS")
        For KEY1 = 1 To UBound(C_idx検索項目順配列, 1)
            h = C_idx検索項目順配列(KEY1)
            My2レコードタイプ = My2レコードタイプ & wk_Db定義.JSP項目値作成(h, "SRCH", "LS", WK_DB_NAME) & vbCrLf  '項目名のコード
        Next
        ky検索後表示項目数 = UBound(C_idx検索後表示項目順配列, 1)
        ky検索後表示項目数2 = 1
        ' Items are split over two header and data rows only when they exceed
        ' C_LIST_1Line_ITEM_SU; otherwise one row holds everything.
        If ky検索後表示項目数 > C_LIST_1Line_ITEM_SU Then
            ky検索後表示項目数2 = 2
        End If
        ' This is a ceiling division giving the number of items in the first row. For example, 7
        ' items over 2 rows gives Int(3.5) = 3, which is raised to 4.
        ky検索後表示年月 = Int(ky検索後表示項目数 / ky検索後表示項目数2)
        If (ky検索後表示年月 * ky検索後表示項目数2) < ky検索後表示項目数 Then
            ky検索後表示年月 = ky検索後表示年月 + 1
        End If

        ky2検索後表示項目数 = UBound(C_idx検索後Amend表示項目順配列, 1)
        ky2検索後表示項目数2 = 1
        If ky2検索後表示項目数 > C_LIST_1Line_ITEM_SU Then
            ky2検索後表示項目数2 = 2
        End If
        ky検索後表示年月2 = Int(ky2検索後表示項目数 / ky2検索後表示項目数2)
        If (ky検索後表示年月2 * ky2検索後表示項目数2) < ky2検索後表示項目数 Then
            ky検索後表示年月2 = ky検索後表示年月2 + 1
        End If

        '-------------------------------------------------
        ' List 作成する
        '-------------------------------------------------
        row上 = ""
        row下 = ""
        C_ROWSPAN = ""
        td検索項目上TD = 0
        td検索項目下TD = 0
        C_ROWSPAN = ""
        If ky検索後表示項目数2 > 1 Then
            C_ROWSPAN = " rowspan=""" & ky検索後表示項目数2 & """"
            row上 = row上 & vbTab & vbTab & vbTab & "<tr>" & vbCrLf
        End If
        row上 = row上 & hinagata_ListView_タイトルTD("№", "", "", "") & vbCrLf
        td検索項目上TD = td検索項目上TD + 1

        C_ROWSPAN = ""
        If ky2検索後表示項目数2 > 1 Then
            C_ROWSPAN = " rowspan=""" & ky2検索後表示項目数2 & """"
            row下 = row下 & vbTab & vbTab & vbTab & "<tr>" & vbCrLf
        End If
        row下 = row下 & hinagata_ListView_タイトルTD("№", "", "", "") & vbCrLf
        td検索項目下TD = td検索項目下TD + 1

        WK_DB_NAME = DBコード項目Array作成(C_idx検索後表示項目順配列, "", "タイトルTD")
        For KEY1 = 1 To UBound(C_idx検索後表示項目順配列, 1)
            ' The counter is already 1 after the № cell, so this stops after exactly ky検索後表示年月
            ' items. The rest go to the second row built below.
            If td検索項目上TD > ky検索後表示年月 Then Exit For
            C_ROWSPAN = ""
            ' When the item count is odd, the last cell of the first row spans both rows, so the
            ' second row has one cell fewer and both rows keep the same column count. For example,
            ' with 7 items the 4th cell spans 2 rows and the second row holds items 5 to 7.
            If (ky検索後表示年月 * ky検索後表示項目数2 <> ky検索後表示項目数) And (td検索項目上TD = ky検索後表示年月) Then
                C_ROWSPAN = " rowspan=""" & ky検索後表示項目数2 & """"
            End If
            h = C_idx検索後表示項目順配列(KEY1)
            row上 = row上 & wk_Db定義.JSP項目値作成(h, "", "タイトルTD", WK_DB_NAME) & vbCrLf
            td検索項目上TD = td検索項目上TD + 1
        Next

        C_ROWSPAN = ""
        If ky検索後表示項目数2 > 1 Then
            C_ROWSPAN = " rowspan=""" & ky検索後表示項目数2 & """"
        End If
        WK_DB_NAME2 = DBコード項目Array作成(C_idx検索後Amend表示項目順配列, "", "タイトルTD3")
        For KEY1 = 1 To UBound(C_idx検索後Amend表示項目順配列, 1)
            If td検索項目下TD > ky検索後表示年月2 Then Exit For
            C_ROWSPAN = ""
            If (ky検索後表示年月2 * ky2検索後表示項目数2 <> ky2検索後表示項目数) And (td検索項目下TD = ky検索後表示年月2) Then
                C_ROWSPAN = " rowspan=""" & ky2検索後表示項目数2 & """"
            End If
            h = C_idx検索後Amend表示項目順配列(KEY1)
            row下 = row下 & wk_Db定義.JSP項目値作成(h, "", "タイトルTD3", WK_DB_NAME2) & vbCrLf
            td検索項目下TD = td検索項目下TD + 1
        Next

        C_ROWSPAN = ""
        If ky検索後表示項目数2 > 1 Then
            C_ROWSPAN = " rowspan=""" & ky検索後表示項目数2 & """"
        End If

        row上 = row上 & hinagata_ListView_タイトルTD("操作", "", "", "") & vbCrLf

        If ky検索後表示項目数2 > 1 Then
            row上 = row上 & vbTab & vbTab & vbTab & "</tr>" & vbCrLf
        End If
        td検索項目上TD = td検索項目上TD + 1
        If ky2検索後表示項目数2 > 1 Then
            row下 = row下 & vbTab & vbTab & vbTab & "</tr>" & vbCrLf
        End If

        '----------------------------------------------------------------------
        ' 2行以上の場合、２行追加
        '----------------------------------------------------------------------
        WK_DB_NAME = DBコード項目Array作成(C_idx検索後表示項目順配列, "", "タイトルTD")
        If ky検索後表示項目数2 > 1 Then
            row上 = row上 & vbTab & vbTab & vbTab & "<tr>" & vbCrLf
            ' The second row continues from the first item not placed in the first row. Because
            ' the first-row count is rounded up, two rows always cover every item.
            For KEY1 = ky検索後表示年月 + 1 To UBound(C_idx検索後表示項目順配列, 1)
                h = C_idx検索後表示項目順配列(KEY1)
                C_ROWSPAN = ""

                row上 = row上 & wk_Db定義.JSP項目値作成(h, "", "タイトルTD", WK_DB_NAME) & vbCrLf
            Next
            row上 = row上 & vbTab & vbTab & vbTab & "</tr>" & vbCrLf
        End If
        C_ROWSPAN = ""
        WK_DB_NAME = DBコード項目Array作成(C_idx検索後Amend表示項目順配列, "", "タイトルTD3")
        If ky2検索後表示項目数2 > 1 Then
            row下 = row下 & vbTab & vbTab & vbTab & "<tr>" & vbCrLf
            td検索後表示項目下TD2 = 1
            For KEY1 = ky検索後表示年月2 + 1 To UBound(C_idx検索後Amend表示項目順配列, 1)
                h = C_idx検索後Amend表示項目順配列(KEY1)
                C_ROWSPAN = ""

                row下 = row下 & wk_Db定義.JSP項目値作成(h, "", "タイトルTD3", WK_DB_NAME) & vbCrLf
            Next
            row下 = row下 & vbTab & vbTab & vbTab & "</tr>" & vbCrLf
        End If
        C_ROWSPAN = ""

        '------------------------------------------------------------
        ' 一覧データ部
        '-------------------------------------------------
        BIKO = ""
        C_ROWSPAN = ""
        If ky検索後表示項目数2 > 1 Then
            C_ROWSPAN = " rowspan=""" & ky検索後表示項目数2 & """"
        End If
        ' The № data cell spans both rows when the items are split, matching the № header cell.
        BIKO = BIKO & "                <td align=""center""" & C_ROWSPAN & " bgcolor=""#FFFFFF"" th:text=""${status.count}""></td>" & vbCr & vbLf
        cells項 = ""
        C_ROWSPAN = ""
        If ky2検索後表示項目数2 > 1 Then
            C_ROWSPAN = " rowspan=""" & ky2検索後表示項目数2 & """"
        End If

        cells項 = cells項 & "                <td align=""center""" & C_ROWSPAN & " bgcolor=""#FFFFFF"" th:text=""${status.count}""></td>" & vbCr & vbLf
        td検索後表示項目上TD2 = 1
        WK_DB_NAME = DBコード項目Array作成(C_idx検索後表示項目順配列, "", "LV")
        For KEY1 = 1 To UBound(C_idx検索後表示項目順配列, 1)
            If td検索後表示項目上TD2 > ky検索後表示年月 Then Exit For

            C_ROWSPAN = ""
            If (ky検索後表示年月 * ky検索後表示項目数2 <> ky検索後表示項目数) And (td検索後表示項目上TD2 = ky検索後表示年月) Then
                C_ROWSPAN = " rowspan=""" & ky検索後表示項目数2 & """"
            End If
            h = C_idx検索後表示項目順配列(KEY1)
            BIKO = BIKO & wk_Db定義.JSP項目値作成(h, "", "LV", WK_DB_NAME) & vbCrLf
            td検索後表示項目上TD2 = td検索後表示項目上TD2 + 1
        Next

        td検索後表示項目下TD2 = 1
        WK_DB_NAME2 = DBコード項目Array作成(C_idx検索後Amend表示項目順配列, "", "LAV")
        For KEY1 = 1 To UBound(C_idx検索後Amend表示項目順配列, 1)
            If td検索後表示項目下TD2 > ky検索後表示年月2 Then Exit For

            C_ROWSPAN = ""
            If (ky検索後表示年月2 * ky2検索後表示項目数2 <> ky2検索後表示項目数) And (td検索後表示項目下TD2 = ky検索後表示年月2) Then
                C_ROWSPAN = " rowspan=""" & ky2検索後表示項目数2 & """"
            End If
            h = C_idx検索後Amend表示項目順配列(KEY1)
            cells項 = cells項 & wk_Db定義.JSP項目値作成(h, "", "LAV", WK_DB_NAME2) & vbCrLf
            td検索後表示項目下TD2 = td検索後表示項目下TD2 + 1
        Next

        cells樹 = ""
        If ky検索後表示項目数2 > 1 Then
            cells樹 = cells樹 & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf
            WK_DB_NAME = DBコード項目Array作成(C_idx検索後表示項目順配列, "", "LV")
            For KEY1 = ky検索後表示年月 + 1 To UBound(C_idx検索後表示項目順配列, 1)
                h = C_idx検索後表示項目順配列(KEY1)
                C_ROWSPAN = ""

                cells樹 = cells樹 & wk_Db定義.JSP項目値作成(h, "", "LV", WK_DB_NAME) & vbCrLf
            Next
            cells樹 = cells樹 & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf
        End If
        C_ROWSPAN = ""

        cells填 = ""
        If ky2検索後表示項目数2 > 1 Then
            cells填 = cells填 & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf
            WK_DB_NAME2 = DBコード項目Array作成(C_idx検索後Amend表示項目順配列, "", "LAV")
            For KEY1 = ky検索後表示年月2 + 1 To UBound(C_idx検索後Amend表示項目順配列, 1)
                h = C_idx検索後Amend表示項目順配列(KEY1)
                C_ROWSPAN = ""

                cells填 = cells填 & wk_Db定義.JSP項目値作成(h, "", "LAV", WK_DB_NAME2) & vbCrLf
            Next
            cells填 = cells填 & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf
        End If
        C_ROWSPAN = ""

        KEY1 = 10

        cells年月 = 0
        ' Rows are scanned from row 10 down until column 4 is blank. Column 5 holds an optional
        ' position number, and the largest one sizes taffy.
        Do While Cells(KEY1, 4) <> ""
            If (Cells(KEY1, 5) <> "") AndAlso Cells(KEY1, 5) > cells年月 Then
                cells年月 = CInt(Cells(KEY1, 5))
            End If
            KEY1 = KEY1 + 1
        Loop
        ' If no row has a position, taffy has upper bound 0, and every loop over 1 To
        ' UBound(taffy) produces empty output.
        ReDim taffy(cells年月)
        KEY1 = 10
        Do While Cells(KEY1, 4) <> ""
            If Cells(KEY1, 5) <> "" Then
                ' taffy is indexed by the position in column 5. A repeated position keeps the last
                ' row's name, and an unused position stays empty but is still emitted by the loops
                ' below.
                taffy(Cells(KEY1, 5)) = キャメル変換(Cells(KEY1, 4), False)
            End If
            KEY1 = KEY1 + 1
        Loop
        it = ""
        For KEY1 = 1 To UBound(taffy, 1)
            it = it & vbTab & vbTab & "<input type=""hidden"" name=""" & taffy(KEY1) & """ th:value=""''"">" & vbCrLf
        Next
        ' The trailing line break is dropped only when there is more than a bare line break, so an
        ' empty result stays empty.
        If Len(it) > Len(vbCrLf) Then
            it = Left(it, Len(it) - Len(vbCrLf))
        End If

        textactionstr = ""
        For KEY1 = 1 To UBound(taffy, 1)
            textactionstr = textactionstr & vbTab & vbTab & "document.frm3." & taffy(KEY1) & ".value = " & taffy(KEY1) & ";" & vbCrLf
        Next
        If Len(textactionstr) > Len(vbCrLf) Then
            textactionstr = Left(textactionstr, Len(textactionstr) - Len(vbCrLf))
        End If
        Dim taffy2 As Object = ""
        For KEY1 = 1 To UBound(taffy, 1)
            taffy2 = taffy2 & taffy(KEY1) & ","
        Next
        ' The final comma is dropped; an empty list stays empty.
        If taffy2 <> "" Then
            taffy2 = Left(taffy2, Len(taffy2) - 1)
        End If
        Dim h4 As Object = ""
        For KEY1 = 1 To UBound(taffy, 1)
            ' There is one quoted value expression per hidden key, in the same order as taffy2. h2
            ' below has the same count with empty values.
            h4 = h4 & " + '\'' + ${" & line_s & "." & taffy(KEY1) & "} + '\','"
        Next
        Dim h2 As Object = ""
        For KEY1 = 1 To UBound(taffy, 1)
            h2 = h2 & " + '\'\','"
        Next

        ' The rowspan is left set for the first header row while the list template is built.
        C_ROWSPAN = ""
        If ky検索後表示項目数2 > 1 Then
            C_ROWSPAN = " rowspan=""" & ky検索後表示項目数2 & """"
        End If

        ' ky検索後表示年月 + 2 counts the first header row's cells: №, the items and 操作. For example, 4
        ' items gives 6. ky検索後表示年月2 + 1 counts № plus the lower items.
        RetListstr = hinagata_List作成(UCase(Cells(2, 3)), line_s, My2レコードタイプ, row上, row下, BIKO, cells樹, cells項, cells填, taffy2, h4, ky検索後表示年月 + 2, ky検索後表示年月2 + 1, h2, COL21)
        フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\resources\templates\members\admin\" & line_s, line_s & "List.html", RetListstr)

        RetListstr = hinagata_ActionStr作成(it, taffy2, textactionstr)
        フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\resources\templates\members\admin\" & line_s, line_s & "ActionStr.html", RetListstr)

        wk_Db定義 = Nothing
    End Sub

End Class
