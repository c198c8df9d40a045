''' <summary>
''' Generates the detail-view HTML page for the active table sheet. Key columns, ordered by column
''' 5, are joined into one quoted expression string. Each display-ordered item becomes a row in "DV"
''' mode, and the template result is written to the table's own folder.
''' </summary>
Public Class DetailView作成
    Sub DetailView作成()

        Dim idx, i
        Dim DBテーブル名 As String = Cells(1, 3)
        Dim キャメルテーブル As Object = キャメル変換(DBテーブル名, False)

        '検索項目のキャメル変換名を一次元配列にセットしておき、modelKensで利用する
        Dim arrKensakuKeys(0)
        Dim jsp項目作成クラス As New JSP項目値作成

        idx = 10
        i = 0
        Do While Cells(idx, 4) <> ""
            If Cells(idx, 5) <> "" AndAlso Cells(idx, 5) > i Then
                i = CInt(Cells(idx, 5))
            End If
            idx = idx + 1
        Loop

        ReDim arrKensakuKeys(i)

        idx = 10
        Do While Cells(idx, 4) <> ""
            If Cells(idx, 5) <> "" Then
                arrKensakuKeys(Cells(idx, 5)) = キャメル変換(Cells(idx, 4), False)
            End If
            idx = idx + 1
        Loop

        ' Keys id and seq on table userInfo give " + '\'' + ${userInfo.id} + '\',' + '\'' +
        ' ${userInfo.seq} + '\','".
        Dim modelKens As String = ""
        For i = 1 To UBound(arrKensakuKeys)
            modelKens &= " + '\'' + ${" & キャメルテーブル & "." & arrKensakuKeys(i) & "} + '\','"
        Next i

        Dim htmlテーブル行 = ""

        Dim dbコード検索後表示項目順配列 As Object = DBコード項目Array作成(C_idx検索後表示項目順配列, "", "DV")

        ' Items come in the order of C_idx検索後表示項目順配列, starting at index 1.
        For i = 1 To UBound(C_idx検索後表示項目順配列)
            idx = C_idx検索後表示項目順配列(i)

            htmlテーブル行 &= jsp項目作成クラス.JSP項目値作成(idx, "", "DV", dbコード検索後表示項目順配列) & vbCrLf
        Next i

        htmlテーブル行 = hinagata_Detail作成(UCase(Cells(2, 3)), キャメルテーブル, modelKens, htmlテーブル行)

        フォルダ指定File出力(C_BASE_RESRC_TEMP_MEMBRS_DIR & "\" & キャメルテーブル, キャメルテーブル & "Detail.html", htmlテーブル行)

        jsp項目作成クラス = Nothing

    End Sub

End Class
