' Generates two Thymeleaf HTML templates for a table's admin list screen from the worksheet
' definition: a list page and an ActionStr page. The sub reads the table name from the sheet and
' builds search-field markup through JSP項目値作成. It then builds a header and data-row cells for two
' display blocks, the display items and the amend display items. Each block is split over two
' table rows once its item count exceeds C_LIST_1Line_ITEM_SU. The column rows are then scanned
' for primary keys to build hidden inputs, script assignments and link parameter fragments, and
' all the strings go to the hinagata builders and are written to files. C_ROWSPAN is shared module
' state, set just before each cell is generated, so its value at that moment decides whether that
' cell spans both rows.
Imports FlutterSpringAutoCreate.Module2_Consts
Imports FlutterSpringAutoCreate.Module3
Imports FlutterSpringAutoCreate.Module4_Utils
Public Class ListViewとActionStrView作成
    Sub ListViewとActionStrView作成()
        Dim h As Object
        Dim KEY1 As Object
        Dim キャメルテーブル As Object
        Dim ky検索後表示項目数 As Object
        Dim ky検索後表示1段目項目数 As Object
        Dim ky2検索後表示1段目項目数 As Object
        Dim ky検索後表示項目数2 As Object
        Dim row上 As Object
        Dim row下 As Object
        Dim td検索項目上TD As Object
        Dim td検索項目下TD As Object
        Dim ky2検索後表示項目数 As Object
        Dim ky2検索後表示項目数2 As Object
        Dim td検索後表示項目上TD2 As Object
        Dim td検索後表示項目下TD2 As Object
        Dim 画像ファイルあり As Object
        Dim listsLstMode3 As Object
        ' Filled from index 1 by primary-key order. Slot 0 is never read by the output loops.
        Dim 主キー配列() As Object
        Dim listsLstMode As Object
        Dim listsUpdMode2 As Object
        Dim listsUpdMode4 As Object
        Dim 主キー最大順番 As Object
        Dim jsPkeyParamsHidden As Object
        Dim textactionstr As Object
        Dim RetListstr As Object
        Dim jsp項目作成クラス As JSP項目値作成
        Dim DBコード配列 As Object
        Dim DBコード配列2 As Object
        ' The camel-cased name from C1 is used as the output folder, the file name prefix and the
        ' template variable name in hrefPkeyParams.
        キャメルテーブル = キャメル変換(Cells(1, 3), False)
        画像ファイルあり = 画像項目ファイル項目あり()
        ReDim 主キー配列(0)
        jsp項目作成クラス = New JSP項目値作成

        Dim 検索項目達 As Object = ""
        ' The code array is built once per item list and mode, then handed to every item call in
        ' the loop. It is rebuilt below whenever the list or the mode changes.
        DBコード配列 = DBコード項目Array作成(C_idx検索項目順配列, "SRCH", "LS")
        For KEY1 = 1 To UBound(C_idx検索項目順配列, 1)
            h = C_idx検索項目順配列(KEY1)
            検索項目達 = 検索項目達 & jsp項目作成クラス.JSP項目値作成(h, "SRCH", "LS", DBコード配列) & vbCrLf  '項目名のコード
        Next
        ' The order arrays are read from index 1, so UBound is the item count. The second variable
        ' is the number of table rows, 1 or 2.
        ky検索後表示項目数 = UBound(C_idx検索後表示項目順配列, 1)
        ky検索後表示項目数2 = 1
        If ky検索後表示項目数 > C_LIST_1Line_ITEM_SU Then
            ky検索後表示項目数2 = 2
        End If
        ' The first row gets the ceiling of count over rows. For 7 items in 2 rows, Int(3.5) is 3,
        ' 3*2 is less than 7, so the first row takes 4 and the second row 3.
        ky検索後表示1段目項目数 = Int(ky検索後表示項目数 / ky検索後表示項目数2)
        If (ky検索後表示1段目項目数 * ky検索後表示項目数2) < ky検索後表示項目数 Then
            ky検索後表示1段目項目数 = ky検索後表示1段目項目数 + 1
        End If

        ' The amend block is sized on its own, so the upper and lower blocks can have different
        ' row counts.
        ky2検索後表示項目数 = UBound(C_idx検索後Amend表示項目順配列, 1)
        ky2検索後表示項目数2 = 1
        If ky2検索後表示項目数 > C_LIST_1Line_ITEM_SU Then
            ky2検索後表示項目数2 = 2
        End If
        ky2検索後表示1段目項目数 = Int(ky2検索後表示項目数 / ky2検索後表示項目数2)
        If (ky2検索後表示1段目項目数 * ky2検索後表示項目数2) < ky2検索後表示項目数 Then
            ky2検索後表示1段目項目数 = ky2検索後表示1段目項目数 + 1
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
        ' With two rows, the № title cell spans both rows and the header opens its own first <tr>.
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

        DBコード配列 = DBコード項目Array作成(C_idx検索後表示項目順配列, "", "タイトルTD")
        For KEY1 = 1 To UBound(C_idx検索後表示項目順配列, 1)
            ' The counter is already 1 after the № cell, so this stops after exactly ky検索後表示1段目項目数
            ' items. The rest go to the second row built below.
            If td検索項目上TD > ky検索後表示1段目項目数 Then Exit For
            C_ROWSPAN = ""
            ' When the split is uneven, the last cell of the first row spans both rows to fill the
            ' gap left by the shorter second row. With 7 items, item 4 gets rowspan 2.
            If (ky検索後表示1段目項目数 * ky検索後表示項目数2 <> ky検索後表示項目数) And (td検索項目上TD = ky検索後表示1段目項目数) Then
                C_ROWSPAN = " rowspan=""" & ky検索後表示項目数2 & """"
            End If
            h = C_idx検索後表示項目順配列(KEY1)
            row上 = row上 & jsp項目作成クラス.JSP項目値作成(h, "", "タイトルTD", DBコード配列) & vbCrLf
            td検索項目上TD = td検索項目上TD + 1
        Next

        C_ROWSPAN = ""
        If ky検索後表示項目数2 > 1 Then
            C_ROWSPAN = " rowspan=""" & ky検索後表示項目数2 & """"
        End If
        DBコード配列2 = DBコード項目Array作成(C_idx検索後Amend表示項目順配列, "", "タイトルTD3")
        ' The lower header repeats the upper logic for the amend items, using the "タイトルTD3" mode
        ' and its own counter.
        For KEY1 = 1 To UBound(C_idx検索後Amend表示項目順配列, 1)
            If td検索項目下TD > ky2検索後表示1段目項目数 Then Exit For
            C_ROWSPAN = ""
            If (ky2検索後表示1段目項目数 * ky2検索後表示項目数2 <> ky2検索後表示項目数) And (td検索項目下TD = ky2検索後表示1段目項目数) Then
                C_ROWSPAN = " rowspan=""" & ky2検索後表示項目数2 & """"
            End If
            h = C_idx検索後Amend表示項目順配列(KEY1)
            row下 = row下 & jsp項目作成クラス.JSP項目値作成(h, "", "タイトルTD3", DBコード配列2) & vbCrLf
            td検索項目下TD = td検索項目下TD + 1
        Next

        ' The 操作 title cell is appended after the first-row items. With two rows it spans both
        ' rows like the № cell.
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
        DBコード配列 = DBコード項目Array作成(C_idx検索後表示項目順配列, "", "タイトルTD")
        ' The second header row holds the items after the first-row count, with no rowspan. With 7
        ' items these are items 5 to 7.
        If ky検索後表示項目数2 > 1 Then
            row上 = row上 & vbTab & vbTab & vbTab & "<tr>" & vbCrLf
            For KEY1 = ky検索後表示1段目項目数 + 1 To UBound(C_idx検索後表示項目順配列, 1)
                h = C_idx検索後表示項目順配列(KEY1)
                C_ROWSPAN = ""

                row上 = row上 & jsp項目作成クラス.JSP項目値作成(h, "", "タイトルTD", DBコード配列) & vbCrLf
            Next
            row上 = row上 & vbTab & vbTab & vbTab & "</tr>" & vbCrLf
        End If
        C_ROWSPAN = ""
        DBコード配列 = DBコード項目Array作成(C_idx検索後Amend表示項目順配列, "", "タイトルTD3")
        ' When the amend block has one row, row下 gets no second row and stays one row.
        If ky2検索後表示項目数2 > 1 Then
            row下 = row下 & vbTab & vbTab & vbTab & "<tr>" & vbCrLf
            td検索後表示項目下TD2 = 1
            For KEY1 = ky2検索後表示1段目項目数 + 1 To UBound(C_idx検索後Amend表示項目順配列, 1)
                h = C_idx検索後Amend表示項目順配列(KEY1)
                C_ROWSPAN = ""

                row下 = row下 & jsp項目作成クラス.JSP項目値作成(h, "", "タイトルTD3", DBコード配列) & vbCrLf
            Next
            row下 = row下 & vbTab & vbTab & vbTab & "</tr>" & vbCrLf
        End If
        C_ROWSPAN = ""

        '------------------------------------------------------------
        ' 一覧データ部
        '-------------------------------------------------
        listsLstMode = ""
        C_ROWSPAN = ""
        If ky検索後表示項目数2 > 1 Then
            C_ROWSPAN = " rowspan=""" & ky検索後表示項目数2 & """"
        End If
        ' The data-row № cell shows the loop counter ${status.count} and takes the same rowspan as
        ' its header.
        listsLstMode = listsLstMode & "                <td align=""center""" & C_ROWSPAN & " bgcolor=""#FFFFFF"" th:text=""${status.count}""></td>" & vbCr & vbLf
        listsUpdMode2 = ""
        C_ROWSPAN = ""
        If ky2検索後表示項目数2 > 1 Then
            C_ROWSPAN = " rowspan=""" & ky2検索後表示項目数2 & """"
        End If

        listsUpdMode2 = listsUpdMode2 & "                <td align=""center""" & C_ROWSPAN & " bgcolor=""#FFFFFF"" th:text=""${status.count}""></td>" & vbCr & vbLf
        td検索後表示項目上TD2 = 1
        DBコード配列 = DBコード項目Array作成(C_idx検索後表示項目順配列, "", "LV")
        ' The data cells follow the same split as the header, so each data cell lines up under its
        ' title cell, including the rowspan on the last first-row cell.
        For KEY1 = 1 To UBound(C_idx検索後表示項目順配列, 1)
            If td検索後表示項目上TD2 > ky検索後表示1段目項目数 Then Exit For

            C_ROWSPAN = ""
            If (ky検索後表示1段目項目数 * ky検索後表示項目数2 <> ky検索後表示項目数) And (td検索後表示項目上TD2 = ky検索後表示1段目項目数) Then
                C_ROWSPAN = " rowspan=""" & ky検索後表示項目数2 & """"
            End If
            h = C_idx検索後表示項目順配列(KEY1)
            listsLstMode = listsLstMode & jsp項目作成クラス.JSP項目値作成(h, "", "LV", DBコード配列) & vbCrLf
            td検索後表示項目上TD2 = td検索後表示項目上TD2 + 1
        Next

        td検索後表示項目下TD2 = 1
        DBコード配列2 = DBコード項目Array作成(C_idx検索後Amend表示項目順配列, "", "LAV")
        ' The amend data cells mirror the header split of the lower block and use the "LAV" mode.
        For KEY1 = 1 To UBound(C_idx検索後Amend表示項目順配列, 1)
            If td検索後表示項目下TD2 > ky2検索後表示1段目項目数 Then Exit For

            C_ROWSPAN = ""
            If (ky2検索後表示1段目項目数 * ky2検索後表示項目数2 <> ky2検索後表示項目数) And (td検索後表示項目下TD2 = ky2検索後表示1段目項目数) Then
                C_ROWSPAN = " rowspan=""" & ky2検索後表示項目数2 & """"
            End If
            h = C_idx検索後Amend表示項目順配列(KEY1)
            listsUpdMode2 = listsUpdMode2 & jsp項目作成クラス.JSP項目値作成(h, "", "LAV", DBコード配列2) & vbCrLf
            td検索後表示項目下TD2 = td検索後表示項目下TD2 + 1
        Next

        ' listsLstMode3 stays empty for a one-row layout. Otherwise it holds the second data row,
        ' indented one tab deeper than the header rows.
        listsLstMode3 = ""
        If ky検索後表示項目数2 > 1 Then
            listsLstMode3 = listsLstMode3 & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf
            DBコード配列 = DBコード項目Array作成(C_idx検索後表示項目順配列, "", "LV")
            For KEY1 = ky検索後表示1段目項目数 + 1 To UBound(C_idx検索後表示項目順配列, 1)
                h = C_idx検索後表示項目順配列(KEY1)
                C_ROWSPAN = ""

                listsLstMode3 = listsLstMode3 & jsp項目作成クラス.JSP項目値作成(h, "", "LV", DBコード配列) & vbCrLf
            Next
            listsLstMode3 = listsLstMode3 & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf
        End If
        C_ROWSPAN = ""

        listsUpdMode4 = ""
        If ky2検索後表示項目数2 > 1 Then
            listsUpdMode4 = listsUpdMode4 & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf
            DBコード配列2 = DBコード項目Array作成(C_idx検索後Amend表示項目順配列, "", "LAV")
            For KEY1 = ky2検索後表示1段目項目数 + 1 To UBound(C_idx検索後Amend表示項目順配列, 1)
                h = C_idx検索後Amend表示項目順配列(KEY1)
                C_ROWSPAN = ""

                listsUpdMode4 = listsUpdMode4 & jsp項目作成クラス.JSP項目値作成(h, "", "LAV", DBコード配列2) & vbCrLf
            Next
            listsUpdMode4 = listsUpdMode4 & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf
        End If
        C_ROWSPAN = ""

        ' KEY1 is reused here as a worksheet row number. Column definitions start at row 10.
        KEY1 = 10

        主キー最大順番 = 0
        ' Rows are scanned from row 10 down until column 4 is blank. Column 5 holds the primary-key
        ' order number, and the largest one sizes 主キー配列.
        Do While Cells(KEY1, 4) <> ""
            ' AndAlso skips the numeric comparison when column 5 is blank. Only rows with a key
            ' order can raise the maximum.
            If (Cells(KEY1, 5) <> "") AndAlso Cells(KEY1, 5) > 主キー最大順番 Then
                主キー最大順番 = CInt(Cells(KEY1, 5))
            End If
            KEY1 = KEY1 + 1
        Loop
        ' If no row has a key order, 主キー配列 has upper bound 0, and every loop over 1 To
        ' UBound(主キー配列) produces empty output.
        ReDim 主キー配列(主キー最大順番)
        ' A second pass is needed because the array can only be sized after the first pass has
        ' found the largest order.
        KEY1 = 10
        Do While Cells(KEY1, 4) <> ""
            If Cells(KEY1, 5) <> "" Then
                ' 主キー配列 is indexed by the key order in column 5. A repeated order keeps the last
                ' row's name, and an unused order stays empty but is still emitted by the loops
                ' below.
                主キー配列(Cells(KEY1, 5)) = キャメル変換(Cells(KEY1, 4), False)
            End If
            KEY1 = KEY1 + 1
        Loop
        jsPkeyParamsHidden = ""
        For KEY1 = 1 To UBound(主キー配列, 1)
            ' Each key becomes a hidden input with an empty Thymeleaf value, one per line in key
            ' order.
            jsPkeyParamsHidden = jsPkeyParamsHidden & vbTab & vbTab & "<input type=""hidden"" name=""" & 主キー配列(KEY1) & """ th:value=""''"">" & vbCrLf
        Next
        ' The final line break is cut only when something was produced, so an empty key list stays
        ' empty.
        If Len(jsPkeyParamsHidden) > Len(vbCrLf) Then
            jsPkeyParamsHidden = Left(jsPkeyParamsHidden, Len(jsPkeyParamsHidden) - Len(vbCrLf))
        End If

        textactionstr = ""
        For KEY1 = 1 To UBound(主キー配列, 1)
            ' Each key gets one script line that copies a same-named value into the matching field
            ' of frm3. With keys id and code, this gives "document.frm3.id.value = id;" and a line
            ' for code.
            textactionstr = textactionstr & vbTab & vbTab & "document.frm3." & 主キー配列(KEY1) & ".value = " & 主キー配列(KEY1) & ";" & vbCrLf
        Next
        If Len(textactionstr) > Len(vbCrLf) Then
            textactionstr = Left(textactionstr, Len(textactionstr) - Len(vbCrLf))
        End If
        Dim jsPkeyParams As Object = ""
        For KEY1 = 1 To UBound(主キー配列, 1)
            ' The keys are joined with commas and the trailing comma is removed, so keys id and
            ' code give "id,code". No keys gives an empty string.
            jsPkeyParams = jsPkeyParams & 主キー配列(KEY1) & ","
        Next
        If jsPkeyParams <> "" Then
            jsPkeyParams = Left(jsPkeyParams, Len(jsPkeyParams) - 1)
        End If
        Dim hrefPkeyParams As Object = ""
        For KEY1 = 1 To UBound(主キー配列, 1)
            ' There is one quoted value expression per hidden key, in the same order as jsPkeyParams. hrefBlankPkeyParams
            ' below has the same count with empty values.
            hrefPkeyParams = hrefPkeyParams & " + '\'' + ${" & キャメルテーブル & "." & 主キー配列(KEY1) & "} + '\','"
        Next
        Dim hrefBlankPkeyParams As Object = ""
        For KEY1 = 1 To UBound(主キー配列, 1)
            hrefBlankPkeyParams = hrefBlankPkeyParams & " + '\'\','"
        Next

        C_ROWSPAN = ""
        ' C_ROWSPAN is left set for the list builder, rowspan 2 for a split upper block and empty
        ' otherwise.
        If ky検索後表示項目数2 > 1 Then
            C_ROWSPAN = " rowspan=""" & ky検索後表示項目数2 & """"
        End If

        ' ky検索後表示1段目項目数 + 2 counts the first header row's cells: №, the items and 操作. For example, 4
        ' items gives 6. ky2検索後表示1段目項目数 + 1 counts № plus the lower items.
        RetListstr = hinagata_List作成(UCase(Cells(2, 3)), キャメルテーブル, 検索項目達, row上, row下, listsLstMode, listsLstMode3, listsUpdMode2, listsUpdMode4, jsPkeyParams, hrefPkeyParams, ky検索後表示1段目項目数 + 2, ky2検索後表示1段目項目数 + 1, hrefBlankPkeyParams, 画像ファイルあり)
        フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\resources\templates\members\admin\" & キャメルテーブル, キャメルテーブル & "List.html", RetListstr)

        ' The ActionStr page combines the hidden inputs, the comma-separated key list and the
        ' assignment lines. It is written next to the list page.
        RetListstr = hinagata_ActionStr作成(jsPkeyParamsHidden, jsPkeyParams, textactionstr)
        フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\resources\templates\members\admin\" & キャメルテーブル, キャメルテーブル & "ActionStr.html", RetListstr)

        jsp項目作成クラス = Nothing
    End Sub

End Class
