' Generates the Dart source for a Flutter list screen from the active worksheet and writes it out
' as <name>_list.dart. The program name comes from cell (1,3). Search-form and result-list
' fragments come from FlutterWidgets項目作成, once for each item in the global search and display
' order arrays. Primary-key fragments come from rows 10 onward. Each fragment is a template file
' whose ■{...}■ tokens are replaced through hinagataグループ名指定のhinagata変換, and the joined pieces are
' handed to Flutter_hinagata_List作成 for the final text.
Option Explicit On
Imports FlutterSpringAutoCreate.Module2_Consts
Imports FlutterSpringAutoCreate.Module4_Utils
Imports FlutterSpringAutoCreate.FlutterModule3

Public Class FlutterListView作成

    ''' <summary>
    ''' Builds every fragment in turn from worksheet cells and global arrays, then writes one file;
    ''' it returns nothing.
    ''' </summary>
    Sub FlutterListView作成()
        Dim i, base, listStr, srchItemStr, showItemStr, dbCodeItemAry

        base = キャメル変換(Cells(1, 3))

        Dim ファイル項目あり = 画像項目ファイル項目あり()

        Dim pkeyItemAryWk(0, 2) As Object
        Dim w1 As FlutterWidgets項目作成 = New FlutterWidgets項目作成()

        ' テーブル作成時グローバル変数初期化
        C_TextFormField用ControllerCnt = 0
        ' The counters and arrays are globals, so they are reset at the start of each screen;
        ' counts read further down therefore cannot carry over from an earlier run.
        ReDim C_TextFormField用ControllerItems(C_TextFormField用ControllerCnt)
        C_TextFormField用ControllerForSrchCnt = 0
        ReDim C_TextFormField用ControllerForSrchItems(C_TextFormField用ControllerForSrchCnt)
        C_HttpResponseFromStreamCnt1 = 0
        ReDim C_HttpResponseFromStreamItems1(C_HttpResponseFromStreamCnt1)
        C_HttpResponseFromStreamCnt2 = 0
        ReDim C_HttpResponseFromStreamItems2(C_HttpResponseFromStreamCnt2)

        Dim idx検索順Wk As Integer
        srchItemStr = ""

        ' The code-item lookup is built for the search order with "SRCH"/"LS" here, and is rebuilt
        ' for the display order before the list rows are generated.
        dbCodeItemAry = DBコード項目Array作成(C_idx検索項目順配列, "SRCH", "LS")

        For idx検索順Wk = 1 To UBound(C_idx検索項目順配列)
            i = C_idx検索項目順配列(idx検索順Wk)
            srchItemStr = srchItemStr & w1.Flutter_hinagata_出力行(i, "SRCH", "LS", dbCodeItemAry)
        Next

        Dim hinagataAffairsForSrchFlutterLS(1, 2) As Object
        ReDim hinagataAffairsForSrchFlutterLS(1, 2)
        Dim idx As Integer

        Dim textEditingControllerStr As String = ""
        Dim tfcArgsFromSrchStr As String = "", tfcArgsForSrchStr As String = "", tfcArgsStr As String = "", tfcArgsForSrchWithPageStr As String = ""

        For idx = 1 To C_TextFormField用ControllerForSrchCnt
            ' Token row 1 is overwritten on each pass, so each template is filled with just the
            ' current controller name.
            hinagataAffairsForSrchFlutterLS(1, 1) = "■{ITEM_NAME}■"
            hinagataAffairsForSrchFlutterLS(1, 2) = C_TextFormField用ControllerForSrchItems(idx)
            textEditingControllerStr = textEditingControllerStr & hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "1_02_TextFormField用Controller部品.txt", hinagataAffairsForSrchFlutterLS) & vbCrLf
            tfcArgsFromSrchStr = tfcArgsFromSrchStr & hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "3_04_1_TextFormField用ControllerArgFromSrchForm部品.txt", hinagataAffairsForSrchFlutterLS) & vbCrLf
            tfcArgsForSrchStr = tfcArgsForSrchStr & hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "3_05_1_TextFormField用ControllerArgForSrchForm部品.txt", hinagataAffairsForSrchFlutterLS) & vbCrLf
        Next

        If C_TextFormField用ControllerForSrchCnt <> 0 Then
            ' Each piece ends in a comma plus the appended vbCrLf, so cutting three characters
            ' drops only the final separator, e.g. "a,\r\nb,\r\n" becomes "a,\r\nb". It runs only
            ' when at least one controller exists.
            tfcArgsFromSrchStr = Left(tfcArgsFromSrchStr, Len(tfcArgsFromSrchStr) - Len("," & vbCrLf))
            tfcArgsForSrchStr = Left(tfcArgsForSrchStr, Len(tfcArgsForSrchStr) - Len("," & vbCrLf))

            Dim hinagataAffairsForSrchFlutterLSSet(4, 2) As Object
            hinagataAffairsForSrchFlutterLSSet(1, 1) = "■{PRG_NAME}■"
            hinagataAffairsForSrchFlutterLSSet(1, 2) = キャメル変換(Cells(1, 3))
            hinagataAffairsForSrchFlutterLSSet(2, 1) = "■{PRG_NAME_BIG}■"
            hinagataAffairsForSrchFlutterLSSet(2, 2) = キャメル変換(Cells(1, 3), True)

            ' Slot 3 is reused: first filled with the from-search arguments for one template, then
            ' replaced with the for-search arguments for the next.
            hinagataAffairsForSrchFlutterLSSet(3, 1) = "■{TextFormField用ControllerArgs}■"
            hinagataAffairsForSrchFlutterLSSet(3, 2) = tfcArgsFromSrchStr
            tfcArgsStr = hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "3_04_0_TextFormField用ControllerArgsFromSrchForm部品.txt", hinagataAffairsForSrchFlutterLSSet)
            hinagataAffairsForSrchFlutterLSSet(3, 2) = tfcArgsForSrchStr
            tfcArgsForSrchWithPageStr = hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "3_05_0_TextFormField用ControllerArgsForSrchForm部品.txt", hinagataAffairsForSrchFlutterLSSet)

        End If

        Dim idx検索後項目順AryLast As Object = UBound(C_idx検索後表示項目順配列)

        showItemStr = ""

        dbCodeItemAry = DBコード項目Array作成(C_idx検索後表示項目順配列, "", "LV")


        For idx検索順Wk = 1 To UBound(C_idx検索後表示項目順配列)
            i = C_idx検索後表示項目順配列(idx検索順Wk)
            showItemStr = showItemStr & w1.Flutter_hinagata_出力行(i, "", "LV", dbCodeItemAry)
        Next

        Dim sortableStr As String = ""
        For idx検索順Wk = 1 To UBound(C_idx検索後表示項目順配列)
            i = C_idx検索後表示項目順配列(idx検索順Wk)
            ' No code-item lookup is passed here, since these sort-key rows do not use one.
            sortableStr = sortableStr & w1.Flutter_hinagata_出力行(i, "", "昇順降順項目", "")
        Next
        ' Mid from position 2 with length Len−2 strips the first and last character, e.g. ",a,b,"
        ' becomes "a,b". The string must be at least two characters long, meaning at least one
        ' display item.
        sortableStr = Mid(sortableStr, 2, Len(sortableStr) - (Len(",") + 1))

        Dim titlesStr As String = ""
        For idx検索順Wk = 1 To UBound(C_idx検索後表示項目順配列)
            i = C_idx検索後表示項目順配列(idx検索順Wk)
            titlesStr = titlesStr & w1.Flutter_hinagata_出力行(i, "", "昇順降順項目タイトル", "")
        Next
        titlesStr = Mid(titlesStr, 2, Len(titlesStr) - (Len(",") + 1))

        Dim pkeyOrderMax As Integer = 0
        i = 10
        ' Key rows start at row 10 and stop at the first blank column 4. Column 5 holds the key
        ' order, and rows with it blank are not keys.
        Do Until Cells(i, 4) = ""
            If Cells(i, 5) <> "" AndAlso CInt(Cells(i, 5)) > pkeyOrderMax Then
                pkeyOrderMax = CInt(Cells(i, 5))
            End If
            i = i + 1
        Loop


        ' The array is sized to the highest order number, with index 0 unused. A repeated order
        ' number lets the later row overwrite the earlier one.
        ReDim pkeyItemAryWk(pkeyOrderMax, 2)

        i = 10
        Do Until Cells(i, 4) = ""
            If Cells(i, 5) <> "" Then
                pkeyItemAryWk(Cells(i, 5), 1) = キャメル変換(Cells(i, 4))
                ' Only a BIGINT column type maps to int; every other type becomes String.
                pkeyItemAryWk(Cells(i, 5), 2) = IIf(UCase(Cells(i, 7)) = "BIGINT", "int", "String")
            End If
            i = i + 1
        Loop


        Dim pkeyItemListStr As String, paramPkeysListStr As String, pkeyMapListStr As String, listPkeyParamsStr As String
        pkeyItemListStr = ""
        paramPkeysListStr = ""
        pkeyMapListStr = ""
        listPkeyParamsStr = ""

        Dim hinagataAffairsParamItomFlutter(3, 2) As Object

        For i = 1 To UBound(pkeyItemAryWk)
            hinagataAffairsParamItomFlutter(1, 1) = "■{item_name}■"
            hinagataAffairsParamItomFlutter(1, 2) = pkeyItemAryWk(i, 1)
            hinagataAffairsParamItomFlutter(2, 1) = "■{DataType}■"
            hinagataAffairsParamItomFlutter(2, 2) = pkeyItemAryWk(i, 2)
            hinagataAffairsParamItomFlutter(3, 1) = "■{PRG_NAME}■"
            hinagataAffairsParamItomFlutter(3, 2) = キャメル変換(Cells(1, 3))

            ' An int key picks the Long-param template; any other key uses the plain one.
            If hinagataAffairsParamItomFlutter(2, 2) = "int" Then
                listPkeyParamsStr &= hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "3_07_List_PKEY_Long_PARAM部品.txt", hinagataAffairsParamItomFlutter)
            Else
                listPkeyParamsStr &= hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "3_07_List_PKEY_PARAM部品.txt", hinagataAffairsParamItomFlutter)
            End If

            ' The type is forced to String after the list-param piece is built, so the three
            ' templates below always see String regardless of the column type.
            hinagataAffairsParamItomFlutter(2, 2) = "String"

            pkeyItemListStr = pkeyItemListStr & hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "3_01_ParamPkey部品.txt", hinagataAffairsParamItomFlutter)
            paramPkeysListStr = paramPkeysListStr & hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "3_02_PKEY_PARAM部品.txt", hinagataAffairsParamItomFlutter)
            pkeyMapListStr = pkeyMapListStr & hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "3_03_FormPkeySet部品.txt", hinagataAffairsParamItomFlutter) & vbCrLf

        Next

        ' Trimming happens only when at least one key exists. Three lists lose their first and
        ' last character, and the map list loses its trailing vbCrLf.
        If pkeyItemListStr <> "" Then
            pkeyItemListStr = Mid(pkeyItemListStr, 2, Len(pkeyItemListStr) - (Len(",") + 1))
            paramPkeysListStr = Mid(paramPkeysListStr, 2, Len(paramPkeysListStr) - (Len(",") + 1))
            pkeyMapListStr = Left(pkeyMapListStr, Len(pkeyMapListStr) - Len(vbCrLf))
            listPkeyParamsStr = Mid(listPkeyParamsStr, 2, Len(listPkeyParamsStr) - (Len(",") + 1))
        End If

        ' Cell (2,3) is upper-cased and passed first, alongside all assembled fragments.
        listStr = Flutter_hinagata_List作成(UCase(Cells(2, 3)),
           base,
           srchItemStr,
           showItemStr,
           textEditingControllerStr,
           pkeyItemListStr,
           paramPkeysListStr,
           pkeyMapListStr,
           tfcArgsStr,
           tfcArgsForSrchWithPageStr,
           sortableStr,
           titlesStr,
           listPkeyParamsStr
        )

        フォルダ指定File出力("\作成先フォルダ\flutter_app\lib\affairs\" & LCase(Cells(1, 3)),
                        LCase(Cells(1, 3)) & "_list.dart",
                        listStr
                        )

        w1 = Nothing

    End Sub


End Class
