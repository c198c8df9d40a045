' Generates the Dart source of a Flutter register/amend screen for the program named in sheet cell
' row 1, column 3, by filling text templates and writing the result to a file. The method first
' resets the shared module-level controller and request-field counters and arrays, then has a
' FlutterWidgets項目作成 instance build widget text for each display item. The shared arrays are then
' expanded through the hinagataAffairsFlutter template group by replacing ■{...}■ placeholders. A
' file-item check picks a multipart request body or a plain post body, and
' Flutter_hinagata_AmendRegister作成 joins every piece before the file is saved.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports NPOI.HPSF

Public Class FlutterAmendViewとRegisterView作成

    Public Sub FlutterAmendViewとRegisterView作成()

        Dim DBWork As FlutterWidgets項目作成


        Dim prgName As Object

        Dim prgNameSmall As Object

        ''ファイルマルチ項目の有り無し
        Dim Accept_Files As Object

        Dim idx検索後item As Object

        ' The raw name in row 1, column 3 is camel-cased for the Dart code, and the same cell is
        ' re-read later for placeholders and the output path.
        prgNameSmall = Cells(1, 3)
        prgName = キャメル変換(prgNameSmall)

        DBWork = New FlutterWidgets項目作成
        Accept_Files = 画像項目ファイル項目あり()

        ' Each counter is reset to 0 and its array shrunk to a single unused slot, because the
        ' loops below read these arrays from index 1 up to the counter. Without the reset, items
        ' from an earlier run would be emitted again.
        C_TextFormField用ControllerCnt = 0
        ReDim C_TextFormField用ControllerItems(C_TextFormField用ControllerCnt)
        C_TextFormField用ControllerForSrchCnt = 0
        ReDim C_TextFormField用ControllerForSrchItems(C_TextFormField用ControllerForSrchCnt)
        C_HttpResponseFromStreamCnt1 = 0
        ReDim C_HttpResponseFromStreamItems1(C_HttpResponseFromStreamCnt1)
        C_HttpResponseFromStreamCnt2 = 0
        ReDim C_HttpResponseFromStreamItems2(C_HttpResponseFromStreamCnt2)

        '「ダン明細クラス」変数入れる、、、


        Dim widgetText2 As Object = ""
        Dim dbCodeItemAry As Object

        ''DBのコード名、Item名項目配列の作成
        dbCodeItemAry = DBコード項目Array作成(C_idx検索後表示項目順配列, "", "AV")

        ' Widget text is concatenated in the order of the display-item array, so that array's
        ' order decides the field order in the generated screen.
        For idxI As Object = 1 To UBound(C_idx検索後表示項目順配列)
            idx検索後item = C_idx検索後表示項目順配列(idxI)
            ''idx 検索後表示項目順配列 の項目数分ループする
            widgetText2 = widgetText2 & DBWork.Flutter_hinagata_出力行(idx検索後item, "", "AV", dbCodeItemAry)
        Next

        Dim modelText(1, 2) As Object
        ReDim modelText(1, 2)
        Dim outText_田 As String = ""
        Dim outText_argFromForm As String = ""
        Dim outText_argInForm As String = ""
        Dim outText_田_フォーム作成時 As String = ""
        Dim outText_田_フォーム内作成時 As String = ""
        ' Each controller item is put through three templates: a declaration, an argument taken
        ' from the form, and an argument passed into the form. A count of 0 skips the loop and
        ' leaves all three strings empty.
        For i01 As Object = 1 To C_TextFormField用ControllerCnt
            modelText(1, 1) = "■{ITEM_NAME}■"
            modelText(1, 2) = C_TextFormField用ControllerItems(i01)
            outText_田 = outText_田 _
                & hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "1_02_TextFormField用Controller部品.txt", modelText) _
                & vbCrLf
            outText_argFromForm = outText_argFromForm _
                & hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "1_03_1_TextFormField用ControllerArgFromForm部品.txt", modelText) _
                & vbCrLf
            outText_argInForm = outText_argInForm _
                & hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "1_04_1_TextFormField用ControllerArgForForm部品.txt", modelText) _
                & vbCrLf
        Next
        If C_TextFormField用ControllerCnt <> 0 Then
            ' The trailing three characters, a comma plus CRLF, are trimmed from each argument
            ' list, so "a,\r\nb,\r\n" becomes "a,\r\nb". This assumes each argument template ends
            ' with a comma.
            outText_argFromForm = Left(outText_argFromForm, Len(outText_argFromForm) - (Len(",") + Len(vbCrLf)))
            outText_argInForm = Left(outText_argInForm, Len(outText_argInForm) - (Len(",") + Len(vbCrLf)))

            ' A two-column table of placeholder and replacement is used. ReDim without Preserve
            ' clears it, and row 4 stays empty here.
            ReDim modelText(4, 2)
            modelText(1, 1) = "■{PRG_NAME}■"
            modelText(1, 2) = キャメル変換(Cells(1, 3))
            modelText(2, 1) = "■{PRG_NAME_BIG}■"
            modelText(2, 2) = キャメル変換(Cells(1, 3), True)
            modelText(3, 1) = "■{TextFormField用ControllerArgs}■"
            modelText(3, 2) = outText_argFromForm
            outText_田_フォーム作成時 = hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "1_03_0_TextFormField用ControllerArgsFromForm部品.txt", modelText)
            modelText(3, 2) = outText_argInForm
            outText_田_フォーム内作成時 = hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "1_04_0_TextFormField用ControllerArgsForForm部品.txt", modelText)
        End If

        Dim outText_ファイル As String = ""
        Dim ModelResponseAffairs As String = ""

        ''hinagataRequestFilesAndFileds
        ReDim modelText(4, 2)
        ' The table is cleared again, and rows 1 to 3 are shared by every request template below.
        ' Row 4 is filled per item.
        modelText(1, 1) = "■{PRG_NAME}■"
        modelText(1, 2) = キャメル変換(Cells(1, 3))
        modelText(2, 1) = "■{PRG_NAME_BIG}■"
        modelText(2, 2) = キャメル変換(Cells(1, 3), True)
        modelText(3, 1) = "■{URL_SUFFIX}■"
        modelText(3, 2) = C_URL_SUFFIX

        If Accept_Files Then
            ''ファイル項目がある場合、、、
            outText_ファイル = hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "1_01_MultipartFile用import部品.txt", modelText)

            Dim outStr As String = ""
            Dim idxPk配列 As Object
            ' Primary-key fields go first in the multipart body, keeping the same order as the
            ' arguments before them.
            idxPk配列 = IdxPk列順配列作成("")
            '引数項目の前のデータを同じ並びで引き渡し
            For idxS As Object = 1 To UBound(idxPk配列)
                modelText(4, 1) = "■{ITEM_NAME}■"
                modelText(4, 2) = idxPk配列(idxS)
                outStr = outStr & hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "1_05_2_2_requestFields部品.txt", modelText) & vbCrLf
            Next
            For idxS As Object = 1 To C_HttpResponseFromStreamCnt1
                modelText(4, 1) = "■{ITEM_NAME}■"
                modelText(4, 2) = C_HttpResponseFromStreamItems1(idxS)
                ' The type tag picks the template: "MULTI" adds a file part, "int" and "Datetime"
                ' get typed field templates, and any other tag, including an empty one, becomes a
                ' plain text field.
                If C_HttpResponseFromStreamItems2(idxS) = "MULTI" Then
                    outStr = outStr & hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "1_05_2_1_requestFilesAdd部品.txt", modelText) & vbCrLf
                ElseIf C_HttpResponseFromStreamItems2(idxS) = "int" Then
                    outStr = outStr & hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "1_05_2_3_requestFields_int部品.txt", modelText) & vbCrLf
                ElseIf C_HttpResponseFromStreamItems2(idxS) = "Datetime" Then
                    outStr = outStr & hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "1_05_2_4_requestFields_DateTime部品.txt", modelText) & vbCrLf
                Else
                    outStr = outStr & hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "1_05_2_2_requestFields部品.txt", modelText) & vbCrLf

                End If
            Next
            ' The collected parts are wrapped into the stream-based response template.
            modelText(4, 1) = "■{requestFilesAndFields}■"
            modelText(4, 2) = outStr
            ModelResponseAffairs = hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "1_05_2_0_HttpResponseFromStream部品.txt", modelText)

        Else
            ''ファイル項目が無い場合、、、

            ModelResponseAffairs = hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "1_05_1_0_HttpPost部品.txt", modelText)

        End If

        Const ROW_AFFAIRS_ENG_NAME = 2
        ''システム名の取得
        Dim sys英数 As Object
        ' The system code comes from row 2, column 3 and is upper-cased.
        sys英数 = UCase(Cells(ROW_AFFAIRS_ENG_NAME, 3))

        ''Register View メイン import部分
        Dim outText_top As Object

        ' The assembled text goes to folder affairs\<lowercase name> as "<lowercase
        ' name>_register_amend.dart", so a program "Order" gives order_register_amend.dart.
        outText_top = Flutter_hinagata_AmendRegister作成(sys英数, prgName,
            widgetText2, outText_ファイル,
            outText_田,
            outText_田_フォーム作成時,
            outText_田_フォーム内作成時,
            ModelResponseAffairs)


        フォルダ指定File出力("\作成先フォルダ\" & "flutter_app\lib\affairs\" & LCase(Cells(1, 3)), LCase(Cells(1, 3)) & "_register_amend.dart", outText_top)


        ' The widget builder instance is released only after the output has been written.
        DBWork = Nothing

    End Sub

End Class
