''' <summary>
''' Generates four Flutter source files (consts.dart, main.dart, home.dart and elements.dart) by
''' filling templates from two template groups with values read from the workbook's sheets and
''' writing each result under the output folder. Each step fills repArr with pairs, the marker text
''' in column 1 and its replacement in column 2, passes it to hinagataグループ名指定のhinagata変換 together
''' with a template name, then hands the returned text to フォルダ指定File出力. The constants cached in the
''' C_ fields at the start must be loaded before the templates that use them are filled. home.dart
''' gathers one fragment per program sheet, and elements.dart is built line by line from the code
''' list sheet.
''' </summary>
Public Class FluttertemplateなどOtaasuke
    '概要：tepmplateフォルダ⇒それぞれのプロジェクトへの　環境に依存する固定ファイルのコピー
    Public Sub TemplateなどOtaasuke()


        ' Each value is read at a fixed row and column position of the constants sheet and kept in
        ' a shared field for later steps.
        C_SYSTEM_TITLE_KANJI = CellsForコンスタント(const_SYSTEM_TITLE_KANJI行, const_SYSTEM_TITLE_KANJI列)
        C_TEL_HYOUJI = CellsForコンスタント(const_TEL_HYOUJI行, const_TEL_HYOUJI列)
        C_HISSU_HYOUJI = CellsForコンスタント(const_HISSU_HYOUJI行, const_HISSU_HYOUJI列)
        C_COPYRIGHT_STR = CellsForコンスタント(const_COPYRIGHT_STR行, const_COPYRIGHT_STR列)
        C_LIST_1Line_ITEM_SU = CellsForコンスタント(const_LIST_1Line_ITEM_SU行, const_LIST_1Line_ITEM_SU列)
        C_FLUTTER_OWN_WEB_URL = CellsForコンスタント(const_FLUTTER_OWN_WEB_URL行, const_FLUTTER_OWN_WEB_URL列)

        C_BASE_DIR = "\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo"

        ' Only indexes 1 and up are filled, so row 0 and column 0 of the pair table stay unused.
        Dim repArr(100, 2)

        repArr(1, 1) = "■{flutter_own_web_url}■"
        repArr(1, 2) = C_FLUTTER_OWN_WEB_URL

        Dim data = hinagataグループ名指定のhinagata変換(hinagataUtilsFlutter, "01" & "_" & "00" & "_" & "consts.dart", repArr)
        フォルダ指定File出力("\作成先フォルダ\flutter_app\lib\utils", "consts.dart", data)

        '------------------------------------------------------------

        repArr = New Object(100, 2) {}
        repArr(1, 1) = "■{SYSTEM_TITLE_KANJI}■"
        repArr(1, 2) = C_SYSTEM_TITLE_KANJI

        ' The main template is stored as .txt but written out as main.dart with the system title
        ' filled in.
        data = hinagataグループ名指定のhinagata変換(hinagataLibFlutter, "01" & "_" & "00" & "_" & "main.txt", repArr)

        フォルダ指定File出力("\作成先フォルダ\flutter_app\lib", "main.dart", data)

        '------------------------------------------------------------
        C_MENU_DIR = ""

        repArr = New Object(100, 2) {}

        data = ""
        Dim menuMaps As Object = ""
        Dim menus As Object = ""
        Dim menuForms As Object = ""
        Dim menuPushs As Object = ""
        Dim [imports] As Object = ""

        Dim idx As Object
        ' Every sheet except the four fixed tool sheets is taken as a program sheet and adds one
        ' fragment to each of the five accumulators.
        For idx = 1 To UBound(シート配列達, 1)
            If シート名配列達(idx) <> "ReadMe" And
                シート名配列達(idx) <> "コード一覧表" And
                シート名配列達(idx) <> "★ひな形★" And
                シート名配列達(idx) <> "★TOOL用コンスタント★" Then

                repArr(1, 1) = "■{TITLE}■"
                repArr(2, 1) = "■{prg_name}■"
                repArr(3, 1) = "■{Prg_name}■"
                repArr(4, 1) = "■{URL_SUFFIX}■"
                repArr(5, 1) = "■{TITLE_KANRI}■"
                repArr(6, 1) = "■{TITLE_TOROKU}■"
                repArr(7, 1) = "■{TITLE_ICHIRAN}■"
                repArr(8, 1) = "■{table_name}■"

                ' TITLE is upper-cased, and the three derived titles append 管理, 登録 and 一覧 to it,
                ' so a title of 社員 gives 社員管理 for TITLE_KANRI.
                repArr(1, 2) = UCase(CellsOnIDX(idx, 2, 3))
                repArr(2, 2) = プログラム名作成2(CellsOnIDX(idx, 1, 3))
                repArr(3, 2) = キャメル変換(LCase(CellsOnIDX(idx, 1, 3)), True)
                repArr(4, 2) = UCase(Trim(CellsOnIDX(idx, 1, 15)))
                repArr(5, 2) = repArr(1, 2) & "管理"
                repArr(6, 2) = repArr(1, 2) & "登録"
                repArr(7, 2) = repArr(1, 2) & "一覧"
                repArr(8, 2) = LCase(CellsOnIDX(idx, 1, 3))  'table_name

                ' Fragments are joined with CRLF in sheet order, so the menus in home.dart follow
                ' the sheet order.
                [imports] = [imports] & hinagataグループ名指定のhinagata変換(hinagataLibFlutter, "02" & "_" & "05" & "_" & "import部品.txt", repArr) & Chr(13) & Chr(10)
                menuMaps = menuMaps & hinagataグループ名指定のhinagata変換(hinagataLibFlutter, "02" & "_" & "01" & "_" & "menu_map_部品.txt", repArr) & Chr(13) & Chr(10)
                menus = menus & hinagataグループ名指定のhinagata変換(hinagataLibFlutter, "02" & "_" & "02" & "_" & "menu_部品.txt", repArr) & Chr(13) & Chr(10)
                menuForms = menuForms & hinagataグループ名指定のhinagata変換(hinagataLibFlutter, "02" & "_" & "03" & "_" & "menu_form部品.txt", repArr) & Chr(13) & Chr(10)
                menuPushs = menuPushs & hinagataグループ名指定のhinagata変換(hinagataLibFlutter, "02" & "_" & "04" & "_" & "menu_push部品.txt", repArr) & Chr(13) & Chr(10)
            End If
        Next
        ' A new table is needed here; otherwise rows 6 to 8 left over from the loop would still be
        ' applied when home.txt is filled.
        repArr = New Object(100, 2) {}

        repArr(1, 1) = "■{MENU_MAPS}■"
        repArr(1, 2) = menuMaps
        repArr(2, 1) = "■{MENUS}■"
        repArr(2, 2) = menus
        repArr(3, 1) = "■{MENU_FORMS}■"
        repArr(3, 2) = menuForms
        repArr(4, 1) = "■{MENU_PUSHS}■"
        repArr(4, 2) = menuPushs
        repArr(5, 1) = "■{imports}■"
        repArr(5, 2) = [imports]

        data = hinagataグループ名指定のhinagata変換(hinagataLibFlutter, "02" & "_" & "00" & "_" & "home.txt", repArr)

        フォルダ指定File出力("\作成先フォルダ\flutter_app\lib", "home.dart", data)

        '------------------------------------------------------------
        'elements.dartを作る

        Dim eltmp As Object = ""
        idx = 0
        Dim kensu = 0
        ' Rows from 7 of the code list sheet are scanned until the sheet's last row.
        Do While 7 + idx <= UBound(シート配列達(コード一覧表IDX), 1)
            ' A row with columns 1, 2 and 4 all filled starts a new group: the previous group is
            ' closed with "],", then a comment from column 3 and the key from column 2 are
            ' written.
            If CellsOnIDX(コード一覧表IDX, 7 + idx, 1) <> "" And
                CellsOnIDX(コード一覧表IDX, 7 + idx, 2) <> "" And
                CellsOnIDX(コード一覧表IDX, 7 + idx, 4) <> "" Then

                If eltmp <> "" Then
                    eltmp = eltmp & "    ]," & Chr(13) & Chr(10)
                End If

                eltmp = eltmp & "    // " & CellsOnIDX(コード一覧表IDX, 7 + idx, 3) & Chr(13) & Chr(10)
                eltmp = eltmp & "    """ & CellsOnIDX(コード一覧表IDX, 7 + idx, 2) & """: [" & Chr(13) & Chr(10)
            End If
            ' Any row with column 4 filled adds a [column 4, column 5] entry. For example, rows
            ' (x,"sex","性別","1","男") and (,,,"2","女") give a sex group holding ["1","男"] and
            ' ["2","女"].
            If CellsOnIDX(コード一覧表IDX, 7 + idx, 4) <> "" Then

                kensu = 0
                eltmp = eltmp & "      [""" & CellsOnIDX(コード一覧表IDX, 7 + idx, 4) & """, """ & CellsOnIDX(コード一覧表IDX, 7 + idx, 5) & """]," & Chr(13) & Chr(10)
            Else
                ' The counter restarts at each entry row, so the scan stops early after more than
                ' 1000 rows in a row without a column 4 value.
                kensu = kensu + 1
                If kensu > 1000 Then
                    Exit Do
                End If
            End If
            idx = idx + 1
        Loop

        ' Only the last open group still needs its closing bracket, and nothing is added when no
        ' group was found.
        If eltmp <> "" Then
            eltmp = eltmp & "    ]," & Chr(13) & Chr(10)
        End If
        repArr = New Object(100, 2) {}
        repArr(1, 1) = "■{ELEMENTS_DATAS}■"
        repArr(1, 2) = eltmp
        data = hinagataグループ名指定のhinagata変換(hinagataUtilsFlutter, "02" & "_" & "00" & "_" & "elements.txt", repArr)

        フォルダ指定File出力("\作成先フォルダ\flutter_app\lib\utils", "elements.dart", data)


    End Sub
End Class
