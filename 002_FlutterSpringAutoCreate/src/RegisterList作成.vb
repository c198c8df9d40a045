''' <summary>
''' Generates a Thymeleaf list-page template for the table named on the sheet and writes it under
''' the members/admin templates folder. It first decides whether the columns in C_idxRegister表示項目順配列
''' fit one row or must wrap into two. It then builds the header cells, the first data row and an
''' optional second data row, with each cell produced by JSP項目値作成. C_ROWSPAN is shared state, reset
''' before every cell so that only the chosen cells span both rows. The three fragments are merged
''' by hinagata_RegisterList作成 before the file is written.
''' </summary>
Public Class RegisterList作成

    Public Sub RegisterList作成()
        Dim FldNo, Fld定義, キャメルテーブル, htmSrc, s, LineNo, htmSrc1, htmSrc2, DBコード配列, x, y, z, Gyo, 画像ファイルあり

        キャメルテーブル = キャメル変換(Cells(1, 3), False)

        画像ファイルあり = 画像項目ファイル項目あり()

        Dim basJsp As New JSP項目値作成

        'THは項目数に応じて2段にする。
        '作表行数　x
        '全体の項目数（データ項目＋操作列）　y
        '1段あたりの項目数変数　z を求める。

        y = UBound(C_idxRegister表示項目順配列)

        x = 1
        ' Two rows are used only when the item count exceeds C_LIST_1Line_ITEM_SU, so there is
        ' never a third row.
        If y > C_LIST_1Line_ITEM_SU Then
            x = 2
        End If
        ' z is y/x rounded up: with y = 7 and x = 2, Int gives 3, and since 3*2 < 7, z becomes 4
        ' and the second row holds items 5 to 7.
        z = Int(y / x)
        If z * x < y Then
            z = z + 1
        End If

        '-------------------------
        'データ項目のHTMLソース

        s = ""
        LineNo = 0

        C_ROWSPAN = ""
        ' When wrapping, the № column spans both header rows.
        If x > 1 Then
            C_ROWSPAN = " rowspan=""" & x & """"
            'タイトル行　1行目
            s = s & vbTab & vbTab & vbTab & "<tr>" & vbNewLine
        End If
        'タイトル行　1行目　id列
        s = s & hinagata_ListView_タイトルTD("№", "", "", "") & vbNewLine
        ' LineNo is 1 after the № cell, so the loop below emits items 1 through z and stops once
        ' LineNo passes z.
        LineNo = LineNo + 1

        'タイトルの改行分
        DBコード配列 = DBコード項目Array作成(C_idxRegister表示項目順配列, "", "タイトルTD2")

        For FldNo = 1 To UBound(C_idxRegister表示項目順配列)

            If LineNo > z Then Exit For

            C_ROWSPAN = ""
            ' When the rows are uneven (8 slots for 7 items), the last item on the first row spans
            ' both rows to fill the empty slot beneath it.
            If ((z * x) <> y) And (LineNo = z) Then C_ROWSPAN = " rowspan=""" & x & """"

            Fld定義 = C_idxRegister表示項目順配列(FldNo)
            s = s & basJsp.JSP項目値作成(Fld定義, "", "タイトルTD2", DBコード配列) & vbNewLine
            LineNo = LineNo + 1
        Next
        C_ROWSPAN = ""
        If x > 1 Then C_ROWSPAN = " rowspan=""" & x & """"
        'タイトル行　1段目
        s = s & hinagata_ListView_タイトルTD("操作", "", "", "") & vbNewLine

        If x > 1 Then
            s = s & vbTab & vbTab & vbTab & "</tr>" & vbNewLine
        End If

        LineNo = LineNo + 1

        DBコード配列 = DBコード項目Array作成(C_idxRegister表示項目順配列, "", "タイトルTD2")

        '２段目がある場合
        'タイトル行　2段目のHTML行
        If x > 1 Then
            s = s & vbTab & vbTab & vbTab & "<tr>" & vbNewLine
            Gyo = 1
            ' The second row takes the remaining items, z+1 to the end, with no rowspan.
            For FldNo = z + 1 To UBound(C_idxRegister表示項目順配列)
                Fld定義 = C_idxRegister表示項目順配列(FldNo)
                C_ROWSPAN = ""
                s = s & basJsp.JSP項目値作成(Fld定義, "", "タイトルTD2", DBコード配列) & vbNewLine
            Next
            s = s & vbTab & vbTab & vbTab & "</tr>" & vbNewLine
        End If

        '-------------------------
        'データ行のHTMLソース
        C_ROWSPAN = ""
        htmSrc1 = ""

        C_ROWSPAN = ""
        If x > 1 Then C_ROWSPAN = " rowspan=""" & x & """"

        ' The first data cell prints the Thymeleaf iteration count as the row number.
        htmSrc1 = htmSrc1 & "                <td align=""center""" & C_ROWSPAN & " bgcolor=""#FFFFFF"" th:text=""${status.count}""></td>" & vbCr & vbLf

        'データ行　1段目

        Gyo = 1
        DBコード配列 = DBコード項目Array作成(C_idxRegister表示項目順配列, "", "LRV")
        For FldNo = 1 To UBound(C_idxRegister表示項目順配列)
            If Gyo > z Then Exit For

            C_ROWSPAN = ""
            ' This uses the same rule as the header, so each data cell lines up under its title.
            If ((z * x) <> y) And (Gyo = z) Then C_ROWSPAN = " rowspan=""" & x & """"
            'データ行のセル作成(area)
            Fld定義 = C_idxRegister表示項目順配列(FldNo)

            htmSrc1 = htmSrc1 & basJsp.JSP項目値作成(Fld定義, "", "LRV", DBコード配列) & vbNewLine
            Gyo = Gyo + 1
        Next

        'デフォルト行は折返し項目数が１で空行
        htmSrc2 = ""

        '２段目がある場合
        If x > 1 Then

            htmSrc2 = htmSrc2 & vbTab & vbTab & vbTab & "<tr>" & vbNewLine
            'データ行　2段目
            Gyo = 1
            DBコード配列 = DBコード項目Array作成(C_idxRegister表示項目順配列, "", "LRV")
            For FldNo = z + 1 To UBound(C_idxRegister表示項目順配列)
                'データ行のセル作成(area)
                Fld定義 = C_idxRegister表示項目順配列(FldNo)
                C_ROWSPAN = ""
                htmSrc2 = htmSrc2 & basJsp.JSP項目値作成(Fld定義, "", "LRV", DBコード配列) & vbNewLine
            Next

            htmSrc2 = htmSrc2 & vbTab & vbTab & vbTab & "</tr>" & vbNewLine
        End If

        '------------

        C_ROWSPAN = ""
        If x > 1 Then C_ROWSPAN = " rowspan=""" & x & """"

        '----------------------

        '２つのhtmソースを統合してArea定義部分を生成---------------------

        htmSrc = hinagata_RegisterList作成(UCase(Cells(2, 3)), キャメルテーブル, s, htmSrc1, htmSrc2, 画像ファイルあり)

        フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\resources\templates\members\admin\" & キャメルテーブル, キャメルテーブル & "RegisterList.html", htmSrc)

        basJsp = Nothing
    End Sub

End Class
