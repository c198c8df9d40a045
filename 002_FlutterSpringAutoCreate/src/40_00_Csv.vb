''' <summary>
''' Generates the source of a Java CSV class from templates, using a table definition on the active
''' sheet. TblCsv作成 reads the program name from row 1, column 3. It gets two accumulated fragments
''' from 項目関連作成ForTblCsv, substitutes four token/value pairs into the main template and writes the
''' result as a Csv.java file. The helper walks the item rows and expands two part templates per
''' item.
''' </summary>
Public Class Csv作成
    Public Sub TblCsv作成()
        Dim A01_01_CsvTitleItmJpnNames, A01_02_CsvItms
        Dim rtn, wk2Arry(100, 2)

        ' Rows 1 to 4 hold a placeholder token in column 1 and its replacement in column 2; index
        ' 0 is unused.
        wk2Arry = New Object(100, 2) {}

        wk2Arry(1, 1) = "■{prg_name}■"
        wk2Arry(1, 2) = キャメル変換(Cells(1, 3))
        wk2Arry(2, 1) = "■{Prg_name}■"
        wk2Arry(2, 2) = キャメル変換(Cells(1, 3), True)
        項目関連作成ForTblCsv(A01_01_CsvTitleItmJpnNames, A01_02_CsvItms)
        wk2Arry(3, 1) = "■{01_01_CsvTitleItmJpnNames}■"
        wk2Arry(3, 2) = A01_01_CsvTitleItmJpnNames

        wk2Arry(4, 1) = "■{01_02_CsvItms}■"
        wk2Arry(4, 2) = A01_02_CsvItms

        rtn = hinagataグループ名指定のhinagata変換(hinagataCsv, "01_00_TblCsv.txt", wk2Arry)

        フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\csv", _
                         wk2Arry(2, 2) & "Csv.java", rtn)
    End Sub

    Private Sub 項目関連作成ForTblCsv( _
            ByRef A01_01_CsvTitleItmJpnNamesWK, _
            ByRef A01_02_CsvItmsWK)

        Dim wk
        Dim wk2Arry(100, 2)

        A01_01_CsvTitleItmJpnNamesWK = ""
        A01_02_CsvItmsWK = ""

        ' Item rows start at row 10, and the first empty cell in column 4 stops the loop, so with
        ' no items both outputs stay empty.
        wk = 10
        Do Until Cells(wk, 4) = ""
            ' Clears the previous row's pairs so that no stale replacement is carried over.
            ReDim wk2Arry(100, 2)
            wk2Arry(1, 1) = "■{item_name}■"
            wk2Arry(1, 2) = キャメル変換(Cells(wk, 4))
            wk2Arry(2, 1) = "■{ItmJpnName}■"
            wk2Arry(2, 2) = Trim(Cells(wk, 3))
            ' Column 7 values starting with BIGINT map to Long, values starting with DATE (such as
            ' "datetime") map to Date, and all others map to String.
            If Trim(Left(UCase(Cells(wk, 7)), 6)) = "BIGINT" Then
                wk2Arry(3, 1) = "■{DataType}■"
                wk2Arry(3, 2) = "Long"
            ElseIf Trim(UCase(Left(UCase(Cells(wk, 7)), 4))) = "DATE" Then
                wk2Arry(3, 1) = "■{DataType}■"
                wk2Arry(3, 2) = "Date"
            Else
                wk2Arry(3, 1) = "■{DataType}■"
                wk2Arry(3, 2) = "String"
            End If
            A01_01_CsvTitleItmJpnNamesWK = A01_01_CsvTitleItmJpnNamesWK & _
                hinagataグループ名指定のhinagata変換(hinagataCsv, "01_01_CsvTitleItmJpnName部品.txt", wk2Arry)
            A01_02_CsvItmsWK = 先頭以外に改行付加(A01_02_CsvItmsWK) & _
                hinagataグループ名指定のhinagata変換(hinagataCsv, "01_02_CsvItm部品.txt", wk2Arry) & vbCrLf
            ' A filled column 9 adds a second String item: the camel name plus "Name", with "名"
            ' appended to the label.
            If Cells(wk, 9) <> "" Then
                wk2Arry(1, 1) = "■{item_name}■"
                wk2Arry(1, 2) = キャメル変換(Cells(wk, 4)) & "Name"
                wk2Arry(2, 1) = "■{ItmJpnName}■"
                wk2Arry(2, 2) = Trim(Cells(wk, 3)) & "名"
                wk2Arry(3, 1) = "■{DataType}■"
                wk2Arry(3, 2) = "String"
                A01_01_CsvTitleItmJpnNamesWK = A01_01_CsvTitleItmJpnNamesWK & _
                    hinagataグループ名指定のhinagata変換(hinagataCsv, "01_01_CsvTitleItmJpnName部品.txt", wk2Arry)
                A01_02_CsvItmsWK = 先頭以外に改行付加(A01_02_CsvItmsWK) & _
                    hinagataグループ名指定のhinagata変換(hinagataCsv, "01_02_CsvItm部品.txt", wk2Arry) & vbCrLf
            End If
            wk = wk + 1
        Loop
        ' Drops the first and last character when the length is over 1, so ",a,b," becomes "a,b".
        If Len(A01_01_CsvTitleItmJpnNamesWK) > 1 Then
            A01_01_CsvTitleItmJpnNamesWK = Left(A01_01_CsvTitleItmJpnNamesWK, Len(A01_01_CsvTitleItmJpnNamesWK) - 1)
            A01_01_CsvTitleItmJpnNamesWK = Mid(A01_01_CsvTitleItmJpnNamesWK, 2)
        End If
    End Sub

End Class
