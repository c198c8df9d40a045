''' <summary>
''' Generates a Flutter detail-screen Dart file from the spreadsheet definition. Item rows give the
''' key columns, which are gathered in key order and fed both into a search-string expression and
''' into a key-setting template fragment. The widget text for each displayed item is then built in
''' "DV" mode by FlutterWidgets項目作成. All pieces are merged by Flutter_hinagata_Detail作成, and the
''' result is written under a folder named after the lowercased program name.
''' </summary>
Public Class FlutterDetailView作成


    Public Sub FlutterDetailView作成()
        Dim idx検索後item As Object

        Dim prgName As Object

        Dim pkeyOrderMax As Object

        Dim DBWork As FlutterWidgets項目作成

        prgName = キャメル変換(Cells(1, 3))

        ''検索コード項目の取得
        Dim DBkey() As Object
        ReDim DBkey(0)

        ''merge(検索)の印のある行を取得する
        Dim idxW行 As Object
        Dim 検索Stringうんぬん As String = ""
        Dim modelText(2, 2) As Object

        'キーの取得Strings
        DBWork = New FlutterWidgets項目作成

        ' First pass only finds the largest key order in column 5, reading down from row 10 until
        ' column 4 is blank, so DBkey can be sized.
        idxW行 = 10
        pkeyOrderMax = 0
        Do Until Cells(idxW行, 4) = ""
            If Cells(idxW行, 5) <> "" AndAlso Cells(idxW行, 5) > pkeyOrderMax Then
                pkeyOrderMax = CInt(Cells(idxW行, 5))
            End If
            idxW行 = idxW行 + 1
        Loop
        ReDim DBkey(pkeyOrderMax)

        idxW行 = 10
        ' Each camel-cased name lands at its key order, e.g. order 2 goes to DBkey(2); index 0
        ' stays unused.
        Do Until Cells(idxW行, 4) = ""
            If Cells(idxW行, 5) <> "" Then
                DBkey(Cells(idxW行, 5)) = キャメル変換(Cells(idxW行, 4))
            End If
            idxW行 = idxW行 + 1
        Loop

        Dim dbSrchStrings As Object = ""

        ReDim modelText(2, 2)


        ' With prgName "userMaster" and key "userId", this appends " + '\'' + ${userMaster.userId}
        ' + '\','".
        For idsx As Object = 1 To UBound(DBkey)
            modelText(1, 1) = "■{item_name}■"
            modelText(1, 2) = DBkey(idsx)
            modelText(2, 1) = "■{PRG_NAME}■"
            modelText(2, 2) = キャメル変換(Cells(1, 3))

            dbSrchStrings = dbSrchStrings & " + '\'' + ${" & prgName & "." & DBkey(idsx) & "} + '\','"

            検索Stringうんぬん = 検索Stringうんぬん & hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "2_03_FormPkeySet部品.txt", modelText) & vbCrLf

        Next

        ' Drops the final line break so the fragment block ends without a blank line.
        If 検索Stringうんぬん <> "" Then
            検索Stringうんぬん = Left(検索Stringうんぬん, Len(検索Stringうんぬん) - Len(vbCrLf))
        End If

        Dim detailWidgetsText As Object = ""

        Dim dbCodeItemAry As Object

        ''DBのコード名、Item名項目配列の作成
        dbCodeItemAry = DBコード項目Array作成(C_idx検索後表示項目順配列, "", "DV")
        For idxOWItemLoop As Object = 1 To UBound(C_idx検索後表示項目順配列)
            idx検索後item = C_idx検索後表示項目順配列(idxOWItemLoop)

            detailWidgetsText = detailWidgetsText _
                & DBWork.Flutter_hinagata_出力行(idx検索後item, "", "DV", dbCodeItemAry)

        Next

        Dim outText_all As Object

        outText_all = Flutter_hinagata_Detail作成(UCase(Cells(2, 3)), prgName,
            dbSrchStrings, detailWidgetsText,
            検索Stringうんぬん)

        フォルダ指定File出力("\作成先フォルダ\" & "flutter_app\lib\affairs\" & LCase(Cells(1, 3)), LCase(Cells(1, 3)) & "_detail.dart", outText_all)


        DBWork = Nothing


    End Sub

End Class
