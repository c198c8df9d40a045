' Generates web-app source files by filling placeholder tables and rendering named templates
' through hinagataグループ名指定のhinagata変換, then writing each result with フォルダ指定File出力 under the
' flutter-spring-mireno output folder. TemplateなどOtaasuke runs first. It reads display constants,
' writes the login, header, template, footer and side HTML pages, builds Elements.java from the
' code list sheet, and then calls DbElementsController作成 and DbElementsService作成. Both builders
' scan the same code list rows, group them by column 2 and by the kind in column 7, and ask
' 公開区分保持確認 whether a table has an open-flag column. All input comes from the shared sheet arrays
' and module constants.
Imports FlutterSpringAutoCreate.Module2_Consts
Imports FlutterSpringAutoCreate.Module4_Utils

Public Class TemplateなどOtaasuke
    ''' <summary>
    ''' Entry point for the whole run, and the order of its steps matters. The constants read at the
    ''' top feed the HTML tables. The menu is assembled from every data sheet before side.html is
    ''' rendered. The two DbElements builders run last, and each makes its own pass over the code
    ''' list sheet. Every output is built fully in memory and written with one call per file.
    ''' </summary>
    Sub TemplateなどOtaasuke()
        '################################################
        C_SYSTEM_TITLE_KANJI = CellsForコンスタント(const_SYSTEM_TITLE_KANJI行, const_SYSTEM_TITLE_KANJI列)
        C_TEL_HYOUJI = CellsForコンスタント(const_TEL_HYOUJI行, const_TEL_HYOUJI列)
        C_HISSU_HYOUJI = CellsForコンスタント(const_HISSU_HYOUJI行, const_HISSU_HYOUJI列)
        C_COPYRIGHT_STR = CellsForコンスタント(const_COPYRIGHT_STR行, const_COPYRIGHT_STR列)
        C_LIST_1Line_ITEM_SU = CellsForコンスタント(const_LIST_1Line_ITEM_SU行, const_LIST_1Line_ITEM_SU列)


        ' Only the base path is stored here. Every write in this file builds its own path from
        ' literals that begin with the output folder name.
        C_BASE_DIR = "\作成先フォルダ\flutter-spring-mireno\" &
                     "src\main\java\com\mireno\demo"
        '#
        Dim hinagata変換_login_html(100, 2) As Object
        Dim login_html As Object

        ' These three pairs are the only values shared by the login, header, template and footer
        ' pages.
        hinagata変換_login_html(1, 1) = "■{META_CHARSET}■"
        hinagata変換_login_html(1, 2) = C_META_CHARSET
        hinagata変換_login_html(2, 1) = "■{COPYRIGHT_STR}■"
        hinagata変換_login_html(2, 2) = C_COPYRIGHT_STR
        hinagata変換_login_html(3, 1) = "■{SYSTEM_TITLE_KANJI}■"
        hinagata変換_login_html(3, 2) = C_SYSTEM_TITLE_KANJI
        ' Renders 0_hinagata_login.html.txt from the hinagataResourcesView group with the three
        ' pairs above. The result is the complete page text.
        login_html =
                            hinagataグループ名指定のhinagata変換(
                             hinagataResourcesView,
                             "0_hinagata_login.html.txt",
                             hinagata変換_login_html)
        ' login.html goes to the templates root. Header, template and footer below go to
        ' templates\members\admin. Their path literals are split at different slashes, but they
        ' join to those two folders.
        Call フォルダ指定File出力("\作成先フォルダ\" &
                                  "flutter-spring-mireno" &
                                  "\src\main\resources\" &
                                  "templates",
                                  "login.html", login_html)

        ' The same table and the same result variable are reused for the next three pages. Each
        ' page is therefore rendered and written before login_html is overwritten by the next
        ' render.
        login_html =
                            hinagataグループ名指定のhinagata変換(
                             hinagataResourcesView,
                             "0_header.html.txt",
                             hinagata変換_login_html)
        Call フォルダ指定File出力("\作成先フォルダ\" &
                                  "flutter-spring-mireno" &
                                  "\src\main\resources" &
                                  "\templates" &
                                  "\members\admin",
                                  "header.html", login_html)

        login_html =
                            hinagataグループ名指定のhinagata変換(
                             hinagataResourcesView,
                             "0_template.html.txt",
                             hinagata変換_login_html)
        ' template.html is written to the same admin folder as header.html.
        Call フォルダ指定File出力("\作成先フォルダ\" &
                                  "flutter-spring-mireno" &
                                  "\src\main\resources" &
                                  "\templates\members" &
                                  "\admin", "template.html",
                                  login_html)

        login_html =
                            hinagataグループ名指定のhinagata変換(
                             hinagataResourcesView,
                             "0_footer.html.txt",
                             hinagata変換_login_html)
        Call フォルダ指定File出力("\作成先フォルダ\" &
                                  "flutter-spring-mireno" &
                                  "\src\main\resources\" &
                                  "templates\members\" &
                                  "admin", "footer.html",
                                  login_html)

        C_MENU_DIR = ""

        ' The menu table keeps META_CHARSET in row 1 on every pass, while rows 2 to 9 are
        ' rewritten for each sheet. wk_menu_html and wk_menu_iup_html collect one rendered
        ' fragment per data sheet.
        Dim hinagata変換_menu_html(100, 2) As Object
        Dim menu_html As Object
        Dim wk_menu_html As Object
        Dim wk_menu_iup_html As Object

        hinagata変換_menu_html(1, 1) = "■{META_CHARSET}■"
        hinagata変換_menu_html(1, 2) = C_META_CHARSET
        wk_menu_html = ""
        wk_menu_iup_html = ""
        ' Visits every sheet from index 1 and skips only the four tool sheets, matched by exact
        ' name. Any other sheet, including one whose name starts with ★, yields a menu entry.
        ' Entries appear in sheet order.
        For i = 1 To UBound(シート配列達)
            If シート名配列達(i) <> "ReadMe" And
                シート名配列達(i) <> "コード一覧表" And
                シート名配列達(i) <> "★ひな形★" And
                シート名配列達(i) <> "★TOOL用コンスタント★" Then

                ' Both the tokens and the values of rows 2 to 9 are assigned on each pass. Nothing
                ' from the previous sheet remains in those rows when the fragments are rendered.
                hinagata変換_menu_html(2, 1) = "■{TITLE}■"
                hinagata変換_menu_html(3, 1) = "■{PRG_NAME}■"
                hinagata変換_menu_html(4, 1) = "■{URL_SUFFIX}■"
                hinagata変換_menu_html(5, 1) = "■{TITLE_KANRI}■"
                hinagata変換_menu_html(6, 1) = "■{TITLE_TOROKU}■"
                hinagata変換_menu_html(7, 1) = "■{TITLE_IKKATU_TOROKU}■"
                hinagata変換_menu_html(8, 1) = "■{TITLE_ICHIRAN}■"
                hinagata変換_menu_html(9, 1) = "■{TITLE_IUP}■"

                ' TITLE comes from row 2, column 3 of the current sheet, upper-cased, so a title
                ' "abc" becomes "ABC".
                hinagata変換_menu_html(2, 2) =
                    UCase(CellsOnIDX(i, 2, 3))
                ' PRG_NAME is built by プログラム名作成2 from row 1, column 3 of the sheet. 公開区分保持確認
                ' compares table names against this same cell.
                hinagata変換_menu_html(3, 2) =
                    プログラム名作成2(
                        CellsOnIDX(i, 1, 3))
                ' URL_SUFFIX is row 1, column 15, trimmed and then upper-cased, so " usr " gives
                ' "USR".
                hinagata変換_menu_html(4, 2) =
                    UCase(Trim(CellsOnIDX(i, 1, 15)))

                ' The five screen titles are TITLE plus a fixed suffix. With TITLE "ABC" they are
                ' "ABC管理", "ABC登録", "ABC一括登録", "ABC一覧" and "ABCアップロード". They read row 2's value,
                ' so row 2 must be set before them.
                hinagata変換_menu_html(5, 2) =
                    hinagata変換_menu_html(2, 2) & "管理"

                hinagata変換_menu_html(6, 2) =
                    hinagata変換_menu_html(2, 2) & "登録"

                hinagata変換_menu_html(7, 2) =
                    hinagata変換_menu_html(2, 2) & "一括登録"

                hinagata変換_menu_html(8, 2) =
                    hinagata変換_menu_html(2, 2) & "一覧"

                hinagata変換_menu_html(9, 2) =
                    hinagata変換_menu_html(2, 2) & "アップロード"

                ' Each data sheet adds one menu fragment and one upload-detail fragment, each
                ' followed by CR LF. Both are rendered from the same table state, so the two lists
                ' match entry for entry.
                wk_menu_html =
                    wk_menu_html &
                        hinagataグループ名指定のhinagata変換(
                         hinagataResourcesView,
                         "0_menu_部品.txt",
                         hinagata変換_menu_html) & vbCr & vbLf
                wk_menu_iup_html =
                    wk_menu_iup_html &
                        hinagataグループ名指定のhinagata変換(
                         hinagataResourcesView,
                         "0_menu_iup部品明細.txt",
                         hinagata変換_menu_html) & vbCr & vbLf
            End If
        Next

        ' The side menu table repeats the META_CHARSET pair and adds MENU_DETAILS, which holds the
        ' whole assembled menu.
        Dim hinagata変換_menu_all_html(100, 2) As Object
        hinagata変換_menu_all_html(1, 1) = "■{META_CHARSET}■"
        hinagata変換_menu_all_html(1, 2) = C_META_CHARSET
        hinagata変換_menu_all_html(2, 1) = "■{MENU_DETAILS}■"
        ' MENU_DETAILS is built in this order: all menu fragments, the upload title part, all
        ' upload detail fragments, then the upload header part, joined by CR LF. The right side is
        ' evaluated before the assignment, so the two inner renders see row 2's token with no
        ' value yet.
        hinagata変換_menu_all_html(2, 2) =
                                       wk_menu_html & vbCr & vbLf &
                                        hinagataグループ名指定のhinagata変換(
                                         hinagataResourcesView,
                                         "0_menu_iup部品タイトル.txt",
                                         hinagata変換_menu_all_html) & vbCr & vbLf &
                                       wk_menu_iup_html & vbCr & vbLf &
                                        hinagataグループ名指定のhinagata変換(
                                         hinagataResourcesView,
                                         "0_menu_iup部品ヘッダー.txt",
                                         hinagata変換_menu_all_html)

        '################################################
        menu_html =
                            hinagataグループ名指定のhinagata変換(
                             hinagataResourcesView,
                             "0_side.html.txt",
                             hinagata変換_menu_all_html)
        ' side.html is the only page that receives the assembled menu. It is written beside
        ' header.html in templates\members\admin.
        Call フォルダ指定File出力("\作成先フォルダ\" &
                                  "flutter-spring-mireno" & "\src\main\resources" &
                                  "\templates\members\admin", "side.html", menu_html)


        '################################################
        Dim wk_Elements_datas As Object
        ' cont counts consecutive rows whose column 4 is empty. It ends the scan once the sheet
        ' has run dry, instead of walking on to the array's upper bound.
        Dim cont As Integer
        wk_Elements_datas = ""
        cont = 0
        ' Rows are read from constコード一覧表開始行 up to the upper bound of the code list array. A row
        ' with columns 1, 2 and 4 all filled opens a new map entry named by column 2. A row that
        ' does not qualify still adds an item to the open entry when its column 4 is filled.
        For i = constコード一覧表開始行 To UBound(シート配列達(コード一覧表IDX))
            If CellsOnIDX(コード一覧表IDX, i, 1) <> "" And
                CellsOnIDX(コード一覧表IDX, i, 2) <> "" And
                CellsOnIDX(コード一覧表IDX, i, 4) <> "" Then
                ' An entry is closed only when the next one opens or after the loop, so each entry
                ' is emitted as one complete Java block. The first entry skips this step because
                ' nothing has been written yet.
                If wk_Elements_datas <> "" Then
                    ' Two closing lines end the entry. The "}" closes the instance initializer
                    ' block, and "}));" closes the anonymous class, the unmodifiableMap call and
                    ' the outer put.
                    wk_Elements_datas = wk_Elements_datas &
                                        vbTab & vbTab & vbTab & "}" & vbCr & vbLf
                    wk_Elements_datas = wk_Elements_datas &
                                        vbTab & vbTab & "}));" & vbCr & vbLf
                End If
                ' Each opened entry emits tab-indented Java. It starts with a // comment from
                ' column 3, then put("column 2", (Map<Object, String>)
                ' Collections.unmodifiableMap( wrapping an anonymous LinkedHashMap subclass.
                ' LinkedHashMap keeps insertion order, so the items appear in the generated map in
                ' sheet order.
                wk_Elements_datas = wk_Elements_datas &
                                    vbTab & vbTab & "// " &
                                    CellsOnIDX(コード一覧表IDX, i, 3) & vbCr & vbLf
                wk_Elements_datas = wk_Elements_datas &
                                    vbTab & vbTab & "put(""" &
                                    CellsOnIDX(コード一覧表IDX, i, 2) &
                                    """, (Map<Object, String>) Collections.unmodifiableMap(" & vbCr & vbLf
                wk_Elements_datas = wk_Elements_datas &
                                    vbTab & vbTab & vbTab & vbTab & "new LinkedHashMap<Object, String>() {" & vbCr & vbLf
                ' The anonymous subclass inherits Serializable from LinkedHashMap. The generated
                ' serialVersionUID field keeps the Java compiler from warning that it is missing.
                wk_Elements_datas = wk_Elements_datas &
                                    vbTab & vbTab & vbTab & "private static final long serialVersionUID = 1L;" & vbCr & vbLf
                wk_Elements_datas = wk_Elements_datas &
                                    vbTab & vbTab & vbTab &
                                     "{" & vbCr & vbLf
            End If
            ' Any row with column 4 filled adds put("column 4", "column 5"); inside the open
            ' initializer. Example: the rows (a, K1, L1, 1, A), (empty, empty, empty, 2, B) and
            ' (b, K2, L2, 1, C) give entry K1 with items 1→A and 2→B, then entry K2 with 1→C.
            If CellsOnIDX(コード一覧表IDX, i, 4) <> "" Then
                cont = 0
                wk_Elements_datas = wk_Elements_datas &
                                    vbTab & vbTab & vbTab & vbTab &
                                     "put(""" &
                                    CellsOnIDX(コード一覧表IDX, i, 4) & """, """ &
                                    CellsOnIDX(コード一覧表IDX, i, 5) & """);" & vbCr & vbLf
            Else
                ' The scan stops after more than 1000 consecutive rows with an empty column 4. Any
                ' filled column 4 resets the count to zero.
                cont = cont + 1
                If cont > 1000 Then
                    Exit For
                End If
            End If
        Next

        ' Closes the last open entry. If no row qualified, the string stays empty and
        ' ELEMENTS_DATAS is replaced by an empty string.
        If wk_Elements_datas <> "" Then
            wk_Elements_datas = wk_Elements_datas &
                                vbTab & vbTab & vbTab & "}" & vbCr & vbLf
            wk_Elements_datas = wk_Elements_datas &
                                vbTab & vbTab & "}));" & vbCr & vbLf
        End If

        Dim hinagata変換_Elements(100, 2) As Object
        Dim Elements As Object
        ' Elements.java is rendered from 01_00_Elements.txt in the hinagataUtils group with the
        ' single ELEMENTS_DATAS token. It is then written to the utils package folder.
        hinagata変換_Elements(1, 1) = "■{ELEMENTS_DATAS}■"
        hinagata変換_Elements(1, 2) = wk_Elements_datas
        Elements =
                            hinagataグループ名指定のhinagata変換(
                             hinagataUtils,
                             "01_00_Elements.txt",
                             hinagata変換_Elements)
        Call フォルダ指定File出力("\作成先フォルダ\" &
                                  "flutter-spring-mireno" &
                                  "\src\main\java\com\mireno\demo\utils",
                                  "Elements.java", Elements)
        '################################################
        DbElementsController作成()
        ' Runs after DbElementsController作成. The two builders share no variables, and each rescans
        ' the code list sheet on its own.
        DbElementsService作成()
    End Sub

    ''' <summary>
    ''' Builds the Comm, Flutter and Pc DbElements controllers from one shared set of sections. Code
    ''' list rows with column 7 set are grouped: a row with column 2 set starts a group, and the
    ''' 大分類, 中分類 and 小分類 rows in it fill slots of hinagata変換_DbElementsController. When the next
    ''' group starts, or after the last row, the finished group is rendered into key-value and Gets
    ''' fragments. All accumulated fragments are then merged into the final table.
    ''' </summary>
    Private Sub DbElementsController作成()
        Dim cont As Integer
        Dim hinagata変換_DbElementsController(100, 2) As Object
        Dim hinagata変換_midTbl(100, 2) As Object
        Dim wk_midtables As Object
        Dim wk_AutowiredRepositorys As Object
        Dim wk_DbElementsGets_01_03s As Object
        Dim wk_DbElementsGets_01_03 As Object
        Dim wk_MidKeyVal As Object
        Dim wk_SmlKeyVal As Object
        Dim wk_DbElementsGets_01_04s As Object
        Dim wk_DbElementsGets_01_04 As Object
        Dim wk_MidKeyVal2 As Object
        Dim wk_SmlKeyVal2 As Object
        Dim DbElementsController As Object
        Dim wkKbn As Object
        Dim wk_camel As Object
        Dim wkOpned As Object
        Dim wkSmlOpned As Object
        Dim wk_Opned As Object
        Dim wkOpenKbnItem As Object
        Dim wkSmlOpenKbnItem As Object

        wk_midtables = ""
        wk_AutowiredRepositorys = ""
        wk_DbElementsGets_01_03s = ""
        wk_DbElementsGets_01_03 = ""
        wk_MidKeyVal = ""
        wk_SmlKeyVal = ""
        wk_DbElementsGets_01_04s = ""
        wk_DbElementsGets_01_04 = ""
        wk_MidKeyVal2 = ""
        wk_SmlKeyVal2 = ""
        DbElementsController = ""
        wkKbn = ""
        wk_Opned = ""
        wkOpned = ""
        wkSmlOpned = ""
        wkOpenKbnItem = ""
        wkSmlOpenKbnItem = ""

        ' Here cont counts consecutive rows with an empty column 1, not column 4 as in the
        ' Elements scan.
        cont = 0

        ' Slot map of the per-group table. Slot 1 is the element name, 2 to 6 hold the mid table,
        ' keys and name, and 7 to 12 the small ones. Slots 13, 14, 18 and 19 take rendered
        ' key-value fragments, 15, 16 and 21 take parse expressions, and 17 is the map variable
        ' name. Slot 20 is the large name item, 22 to 24 are Long flags and 25 is the open-flag
        ' item.
        hinagata変換_DbElementsController = New Object(100, 2) {}

        ' The loop variable is advanced inside the body for 中分類 and 小分類 rows. The For statement
        ' then steps from the advanced value, so those blocks take two and three rows.
        For i = constコード一覧表開始行 To UBound(
                                 シート配列達(コード一覧表IDX))

            If CellsOnIDX(コード一覧表IDX, i, 7) <> "" Then
                ' A column 2 value marks a new group header. Before the header's own data is read,
                ' the previous group, if there is one, is rendered from the slots it filled. The
                ' header row then falls through to the kind checks below.
                If CellsOnIDX(コード一覧表IDX, i, 2) <> "" Then
                    '########################################
                    wk_DbElementsGets_01_03 = ""
                    wk_MidKeyVal = ""
                    wk_SmlKeyVal = ""
                    wk_DbElementsGets_01_04 = ""
                    wk_MidKeyVal2 = ""
                    wk_SmlKeyVal2 = ""
                    If wkKbn <> "" Then
                        ' Slot 17 switches between "map" and "map2", so one template yields two
                        ' variants. The map2 copy is passed through 左側タブを増やす with 1, which gives
                        ' it one more level of left indent than the map copy.
                        hinagata変換_DbElementsController(17, 1) = "■{map}■"

                        hinagata変換_DbElementsController(25, 1) = "■{OpenKbnItem}■"
                        If wkOpned = "あり" Then
                            ' Slot 25 holds the open-flag item for the mid fragment. The small
                            ' fragment below replaces it with wkSmlOpenKbnItem, so the mid renders
                            ' must come before the small ones.
                            hinagata変換_DbElementsController(25, 2) = wkOpenKbnItem

                            hinagata変換_DbElementsController(17, 2) = "map"
                            ' The mid key-value fragment is rendered for every group kind, 大分類
                            ' included. The template choice depends only on whether the mid
                            ' table's open flag was あり.
                            wk_MidKeyVal =
                                hinagataグループ名指定のhinagata変換(
                                    hinagataControllerAdminComm,
                                    "01_03_01_01_MidKeyValOpenkbnAri部品.txt",
                                    hinagata変換_DbElementsController)
                            hinagata変換_DbElementsController(17, 2) = "map2"
                            wk_MidKeyVal2 =
                                                           左側タブを増やす(
                                                            hinagataグループ名指定のhinagata変換(
                                                                hinagataControllerAdminComm,
                                                                "01_03_01_01_MidKeyValOpenkbnAri部品.txt",
                                                                hinagata変換_DbElementsController), 1)
                        Else
                            hinagata変換_DbElementsController(17, 2) = "map"
                            ' Any flag other than あり, including the なし returned when no open-flag
                            ' column was found, selects the Nashi template.
                            wk_MidKeyVal =
                                hinagataグループ名指定のhinagata変換(
                                    hinagataControllerAdminComm,
                                    "01_03_02_01_MidKeyValOpenkbnNashi部品.txt",
                                    hinagata変換_DbElementsController)
                            hinagata変換_DbElementsController(17, 2) = "map2"
                            wk_MidKeyVal2 =
                                                           左側タブを増やす(
                                                            hinagataグループ名指定のhinagata変換(
                                                                hinagataControllerAdminComm,
                                                                "01_03_02_01_MidKeyValOpenkbnNashi部品.txt",
                                                                hinagata変換_DbElementsController), 1)
                        End If

                        ' Small key-value fragments exist only when the deepest kind is 小分類. For
                        ' other groups, wk_SmlKeyVal and wk_SmlKeyVal2 keep the empty values set
                        ' at the start of this header branch.
                        If wkKbn = "小分類" Then
                            If wkSmlOpned = "あり" Then
                                hinagata変換_DbElementsController(25, 2) = wkSmlOpenKbnItem

                                hinagata変換_DbElementsController(17, 2) = "map"
                                wk_SmlKeyVal =
                                             hinagataグループ名指定のhinagata変換(
                                                 hinagataControllerAdminComm,
                                                 "01_03_01_02_SmlKeyValOpenkbnAri部品.txt",
                                                 hinagata変換_DbElementsController)
                                hinagata変換_DbElementsController(17, 2) = "map2"
                                wk_SmlKeyVal2 =
                                                           左側タブを増やす(
                                                            hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm,
                                                            "01_03_01_02_SmlKeyValOpenkbnAri部品.txt",
                                                            hinagata変換_DbElementsController), 1)
                            Else
                                hinagata変換_DbElementsController(17, 2) = "map"
                                wk_SmlKeyVal =
                                             hinagataグループ名指定のhinagata変換(
                                                 hinagataControllerAdminComm,
                                                 "01_03_02_02_SmlKeyValOpenkbnNashi部品.txt",
                                                 hinagata変換_DbElementsController)

                                hinagata変換_DbElementsController(17, 2) = "map2"
                                wk_SmlKeyVal2 =
                                                           左側タブを増やす(
                                                            hinagataグループ名指定のhinagata変換(
                                                             hinagataControllerAdminComm,
                                                             "01_03_02_02_SmlKeyValOpenkbnNashi部品.txt",
                                                                hinagata変換_DbElementsController), 1)
                            End If
                        End If
                        ' These four slots are set after all key-value renders. The Gets templates
                        ' rendered next can embed them, but the key-value renders above ran on a
                        ' table that did not yet hold them.
                        hinagata変換_DbElementsController(13, 1) =
                                "■{MidKeyVal_OpenkbnAriOrNashi}■"
                        hinagata変換_DbElementsController(13, 2) =
                                wk_MidKeyVal
                        hinagata変換_DbElementsController(14, 1) =
                                "■{SmlKeyVal_OpenkbnAriOrNashi}■"
                        hinagata変換_DbElementsController(14, 2) =
                                wk_SmlKeyVal
                        hinagata変換_DbElementsController(18, 1) =
                                "■{MidKeyVal_OpenkbnAriOrNashi_2}■"
                        hinagata変換_DbElementsController(18, 2) =
                                wk_MidKeyVal2
                        hinagata変換_DbElementsController(19, 1) =
                                "■{SmlKeyVal_OpenkbnAriOrNashi_2}■"
                        hinagata変換_DbElementsController(19, 2) =
                                wk_SmlKeyVal2
                        ' The deepest kind reached picks the Gets templates. A 大分類 group renders
                        ' only the 01_04 part, so wk_DbElementsGets_01_03s gains just a blank line for it.
                        ' 中分類 and deeper render both the 01_03 and the 01_04 parts. Any kind other
                        ' than 大分類 or 中分類 takes the LrgMidSml branch.
                        If wkKbn = "大分類" Then
                            wk_DbElementsGets_01_04 =
                                hinagataグループ名指定のhinagata変換(
                                        hinagataControllerAdminComm,
                                        "01_04_00_DbElementsGets_Lrg部品.txt",
                                        hinagata変換_DbElementsController)
                        ElseIf wkKbn = "中分類" Then
                            wk_DbElementsGets_01_03 =
                                hinagataグループ名指定のhinagata変換(
                                    hinagataControllerAdminComm,
                                    "01_03_00_DbElementsGets_LrgMid部品.txt",
                                    hinagata変換_DbElementsController)
                            wk_DbElementsGets_01_04 =
                                         hinagataグループ名指定のhinagata変換(
                                         hinagataControllerAdminComm,
                                         "01_04_00_DbElementsGets_LrgMid部品.txt",
                                         hinagata変換_DbElementsController)
                        Else
                            wk_DbElementsGets_01_03 =
                                hinagataグループ名指定のhinagata変換(
                                    hinagataControllerAdminComm,
                                    "01_03_00_DbElementsGets_LrgMidSml部品.txt",
                                    hinagata変換_DbElementsController)
                            wk_DbElementsGets_01_04 =
                                         hinagataグループ名指定のhinagata変換(
                                         hinagataControllerAdminComm,
                                         "01_04_00_DbElementsGets_LrgMidSml部品.txt",
                                         hinagata変換_DbElementsController)
                        End If

                        wk_DbElementsGets_01_03s =
                                    wk_DbElementsGets_01_03s &
                                    wk_DbElementsGets_01_03 & vbCr & vbLf
                        wk_DbElementsGets_01_04s =
                                   wk_DbElementsGets_01_04s &
                                   wk_DbElementsGets_01_04 & vbCr & vbLf
                    End If
                    ' Each group starts from a fresh table and cleared flags, so no slot leaks
                    ' from one group into the next. wkOpenKbnItem and wkSmlOpenKbnItem are not
                    ' cleared. They are only replaced when a table's open-flag result carries an
                    ' item after あり.
                    wkKbn = ""
                    wk_DbElementsGets_01_03 = ""
                    wk_DbElementsGets_01_04 = ""
                    wkOpned = ""
                    wkSmlOpned = ""
                    hinagata変換_DbElementsController = New Object(100, 2) {}
                End If
                ' Every 中分類 or 小分類 row adds one package/entity/repository part and one autowired
                ' repository part, keyed by the table name in column 8, whether or not it opens a
                ' group. 大分類 rows add neither.
                If CellsOnIDX(コード一覧表IDX, i, 7) = "中分類" Or
                        CellsOnIDX(コード一覧表IDX, i, 7) = "小分類" Then

                    '############################################
                    hinagata変換_midTbl = New Object(100, 2) {}
                    hinagata変換_midTbl(1, 1) = "■{midOrSmlTbl}■"
                    ' midOrSmlTbl is the camel form of column 8, lower-cased but not trimmed here.
                    ' MidOrSmlTbl upper-cases its first character, so a camel result "userInfo"
                    ' becomes "UserInfo".
                    hinagata変換_midTbl(1, 2) = キャメル変換(
                                                       LCase(
                                                       CellsOnIDX(コード一覧表IDX, i, 8)), False)
                    hinagata変換_midTbl(2, 1) = "■{MidOrSmlTbl}■"
                    wk_camel = キャメル変換(LCase(
                                                   CellsOnIDX(コード一覧表IDX, i, 8)), False)
                    hinagata変換_midTbl(2, 2) = UCase(Left(wk_camel, 1)) &
                                                Mid(wk_camel, 2)
                    wk_midtables =
                                 wk_midtables &
                                  hinagataグループ名指定のhinagata変換(
                                             hinagataControllerAdminComm,
                                             "01_01_PackageEntityRepository部品.txt",
                                             hinagata変換_midTbl) & vbCr & vbLf
                    wk_AutowiredRepositorys =
                                 wk_AutowiredRepositorys &
                                  hinagataグループ名指定のhinagata変換(
                                             hinagataControllerAdminComm,
                                             "01_02_AutowiredRepository部品.txt",
                                             hinagata変換_midTbl) & vbCr & vbLf
                End If
                ' A 大分類 row sets the element name from column 2, plus the large key's parse
                ' expression, Long flag and name item. It reads only its own row and does not
                ' advance the loop.
                If CellsOnIDX(コード一覧表IDX, i, 7) = "大分類" Then
                    wkKbn = "大分類"

                    hinagata変換_DbElementsController(1, 1) =
                                               "■{FM_ELEMENT_NM}■"
                    hinagata変換_DbElementsController(1, 2) =
                                               CellsOnIDX(コード一覧表IDX, i, 2)

                    hinagata変換_DbElementsController(15, 1) =
                                               "■{fmLrgKeyLongOrString}■"
                    ' 属性BIGINT確認 is applied to テーブル属性検出 with the column 8 table and the column 10
                    ' key, both trimmed and lower-cased. When it is True, the generated code
                    ' parses the key with Long.parseLong. Otherwise the plain string fmLrgKey is
                    ' used.
                    hinagata変換_DbElementsController(15, 2) =
                                               IIf(属性BIGINT確認(テーブル属性検出(
                                                Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                                                Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 10))))) = True,
                                                    "Long.parseLong(fmLrgKey)",
                                                    "fmLrgKey")

                    hinagata変換_DbElementsController(20, 1) = "■{LrgNameItm}■"
                    wk_camel = キャメル変換(
                            Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 11))), False)
                    hinagata変換_DbElementsController(20, 2) =
                            UCase(Left(wk_camel, 1)) & Mid(wk_camel, 2)

                    ' The same type test is emitted as the literal "true" or "false" for templates
                    ' that need a flag rather than an expression.
                    hinagata変換_DbElementsController(22, 1) = "■{LrgKeyLongKbn}■"
                    hinagata変換_DbElementsController(22, 2) =
                                  IIf(属性BIGINT確認(テーブル属性検出(
                 Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                 Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 10))))) = True, "true", "false")

                ElseIf CellsOnIDX(コード一覧表IDX, i, 7) = "中分類" Then
                    ' A 中分類 block spans two rows. Column 10 of this row is the large key used in
                    ' the mid table, and column 10 of the next row is the mid table's own key.
                    ' Both key types are looked up against this row's column 8 table.
                    wkKbn = "中分類"

                    hinagata変換_DbElementsController(2, 1) = "■{midTbl}■"
                    hinagata変換_DbElementsController(2, 2) =
                                               キャメル変換(
                                               Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))), False)
                    hinagata変換_DbElementsController(3, 1) = "■{MidTbl}■"
                    wk_camel = キャメル変換(
                                               Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))), False)
                    hinagata変換_DbElementsController(3, 2) =
                     UCase(Left(wk_camel, 1)) &
                    Mid(wk_camel, 2)

                    hinagata変換_DbElementsController(4, 1) = "■{LrgKeyForMidTbl}■"
                    wk_camel = キャメル変換(
                                               Trim(LCase(
                                               CellsOnIDX(コード一覧表IDX, i, 10))), False)
                    hinagata変換_DbElementsController(4, 2) =
                     UCase(Left(wk_camel, 1)) &
                    Mid(wk_camel, 2)

                    hinagata変換_DbElementsController(5, 1) = "■{MidKeyForMidTbl}■"
                    wk_camel = キャメル変換(
                                               Trim(LCase(
                                               CellsOnIDX(コード一覧表IDX, i + 1, 10))), False)
                    hinagata変換_DbElementsController(5, 2) =
                     UCase(Left(wk_camel, 1)) &
                    Mid(wk_camel, 2)

                    hinagata変換_DbElementsController(6, 1) = "■{MidNameItm}■"
                    wk_camel = キャメル変換(
                            Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 11))), False)
                    hinagata変換_DbElementsController(6, 2) =
                            UCase(Left(wk_camel, 1)) & Mid(wk_camel, 2)

                    ' 公開区分保持確認 returns "なし", or "あり" followed by an item name. The first two
                    ' characters become the flag and anything after them becomes the item, so "あり"
                    ' followed by X gives flag "あり" and item X. A bare "なし" leaves the earlier
                    ' item unchanged.
                    wk_Opned =
                        公開区分保持確認(
                        キャメル変換(
                                        Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))), False))
                    wkOpned = Left(wk_Opned, 2)
                    If Len(wk_Opned) > 2 Then
                        wkOpenKbnItem = Mid(wk_Opned, 3)
                    End If

                    hinagata変換_DbElementsController(16, 1) =
                                      "■{fmMidKeyLongOrString}■"
                    ' fmMidKey is parsed as Long only when the next row's column 10 key is BIGINT
                    ' in this row's table.
                    hinagata変換_DbElementsController(16, 2) =
                                       IIf(属性BIGINT確認(テーブル属性検出(
                         Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                         Trim(LCase(CellsOnIDX(コード一覧表IDX, i + 1, 10))))) = True,
                                           "Long.parseLong(fmMidKey)", "fmMidKey")

                    hinagata変換_DbElementsController(23, 1) = "■{MidKeyLongKbn}■"
                    hinagata変換_DbElementsController(23, 2) =
                                IIf(属性BIGINT確認(テーブル属性検出(
                         Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                         Trim(LCase(CellsOnIDX(コード一覧表IDX, i + 1, 10))))) = True, "true", "false")

                    ' Skips the block's second row so that it is not read again as a row of its
                    ' own.
                    i = i + 1
                ElseIf CellsOnIDX(コード一覧表IDX, i, 7) = "小分類" Then
                    ' A 小分類 block spans three rows. Column 10 of rows i, i + 1 and i + 2 gives the
                    ' large, mid and small keys, all typed against this row's column 8 table.
                    wkKbn = "小分類"

                    hinagata変換_DbElementsController(7, 1) = "■{smlTbl}■"
                    hinagata変換_DbElementsController(7, 2) =
                                               キャメル変換(
                                               Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))), False)

                    hinagata変換_DbElementsController(8, 1) = "■{SmlTbl}■"
                    wk_camel = キャメル変換(
                              Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))), False)
                    hinagata変換_DbElementsController(8, 2) =
                                   UCase(Left(wk_camel, 1)) & Mid(wk_camel, 2)

                    hinagata変換_DbElementsController(9, 1) = "■{LrgKeyForSmlTbl}■"
                    wk_camel = キャメル変換(Trim(LCase(
                                                    CellsOnIDX(コード一覧表IDX, i, 10))), False)
                    hinagata変換_DbElementsController(9, 2) =
                                               UCase(Left(wk_camel, 1)) &
                                               Mid(wk_camel, 2)

                    hinagata変換_DbElementsController(10, 1) = "■{MidKeyForSmlTbl}■"
                    wk_camel = キャメル変換(
                                               Trim(LCase(
                                               CellsOnIDX(コード一覧表IDX, i + 1, 10))), False)
                    hinagata変換_DbElementsController(10, 2) =
                     UCase(Left(wk_camel, 1)) &
                    Mid(wk_camel, 2)

                    hinagata変換_DbElementsController(11, 1) = "■{SmlKeyForSmlTbl}■"
                    wk_camel = キャメル変換(Trim(LCase(
                                                    CellsOnIDX(コード一覧表IDX, i + 2, 10))), False)
                    hinagata変換_DbElementsController(11, 2) =
                      UCase(Left(wk_camel, 1)) & Mid(wk_camel, 2)

                    hinagata変換_DbElementsController(12, 1) = "■{SmlNameItm}■"
                    wk_camel = キャメル変換(
                            Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 11))), False)
                    hinagata変換_DbElementsController(12, 2) =
                            UCase(Left(wk_camel, 1)) & Mid(wk_camel, 2)

                    wk_Opned =
                        公開区分保持確認(キャメル変換(
                       Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))), False))
                    wkSmlOpned = Left(wk_Opned, 2)
                    If Len(wk_Opned) > 2 Then
                        wkSmlOpenKbnItem = Mid(wk_Opned, 3)
                    End If

                    hinagata変換_DbElementsController(21, 1) =
                                               "■{fmSmlKeyLongOrString}■"
                    hinagata変換_DbElementsController(21, 2) =
                      IIf(属性BIGINT確認(テーブル属性検出(
                                               Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                                               Trim(LCase(CellsOnIDX(コード一覧表IDX, i + 2, 10))))) = True,
                                               "Long.parseLong(fmSmlKey)", "fmSmlKey")

                    hinagata変換_DbElementsController(24, 1) = "■{SmlKeyLongKbn}■"
                    hinagata変換_DbElementsController(24, 2) =
                                  IIf(属性BIGINT確認(テーブル属性検出(
                         Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                         Trim(LCase(CellsOnIDX(コード一覧表IDX, i + 2, 10))))) = True, "true", "false")

                    ' Skips the block's two extra rows.
                    i = i + 2
                End If
            End If
            ' The empty-row counter is tested on the last row of the block just read. The scan
            ' stops after more than 1000 consecutive rows with an empty column 1.
            If CellsOnIDX(コード一覧表IDX, i, 1) <> "" Then
                cont = 0
            Else
                cont = cont + 1
                If cont > 1000 Then
                    Exit For
                End If
            End If

        Next

        ' The last group never meets a following header, so it is rendered here with the same
        ' steps as in the loop. Without this block, the final group would be missing from every
        ' controller.
        If wkKbn <> "" Then
            hinagata変換_DbElementsController(17, 1) = "■{map}■"

            hinagata変換_DbElementsController(25, 1) = "■{OpenKbnItem}■"
            If wkOpned = "あり" Then
                hinagata変換_DbElementsController(25, 2) = wkOpenKbnItem

                hinagata変換_DbElementsController(17, 2) = "map"
                wk_MidKeyVal =
                    hinagataグループ名指定のhinagata変換(
                        hinagataControllerAdminComm,
                        "01_03_01_01_MidKeyValOpenkbnAri部品.txt",
                        hinagata変換_DbElementsController)
                hinagata変換_DbElementsController(17, 2) = "map2"
                wk_MidKeyVal2 =
                                               左側タブを増やす(
                                                hinagataグループ名指定のhinagata変換(
                                                    hinagataControllerAdminComm,
                                                    "01_03_01_01_MidKeyValOpenkbnAri部品.txt",
                                                    hinagata変換_DbElementsController), 1)
            Else
                hinagata変換_DbElementsController(17, 2) = "map"
                wk_MidKeyVal =
                    hinagataグループ名指定のhinagata変換(
                        hinagataControllerAdminComm,
                        "01_03_02_01_MidKeyValOpenkbnNashi部品.txt",
                        hinagata変換_DbElementsController)
                hinagata変換_DbElementsController(17, 2) = "map2"
                wk_MidKeyVal2 =
                                               左側タブを増やす(
                                                hinagataグループ名指定のhinagata変換(
                                                    hinagataControllerAdminComm,
                                                    "01_03_02_01_MidKeyValOpenkbnNashi部品.txt",
                                                    hinagata変換_DbElementsController), 1)
            End If

            If wkKbn = "小分類" Then
                If wkSmlOpned = "あり" Then
                    hinagata変換_DbElementsController(25, 2) = wkSmlOpenKbnItem

                    hinagata変換_DbElementsController(17, 2) = "map"
                    wk_SmlKeyVal =
                                 hinagataグループ名指定のhinagata変換(
                                     hinagataControllerAdminComm,
                                     "01_03_01_02_SmlKeyValOpenkbnAri部品.txt",
                                     hinagata変換_DbElementsController)
                    hinagata変換_DbElementsController(17, 2) = "map2"
                    wk_SmlKeyVal2 =
                                                   左側タブを増やす(
                                                    hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm,
                                                    "01_03_01_02_SmlKeyValOpenkbnAri部品.txt",
                                                    hinagata変換_DbElementsController), 1)
                Else
                    hinagata変換_DbElementsController(17, 2) = "map"
                    wk_SmlKeyVal =
                                 hinagataグループ名指定のhinagata変換(
                                     hinagataControllerAdminComm,
                                     "01_03_02_02_SmlKeyValOpenkbnNashi部品.txt",
                                     hinagata変換_DbElementsController)
                    hinagata変換_DbElementsController(17, 2) = "map2"
                    wk_SmlKeyVal2 =
                                                   左側タブを増やす(
                                                    hinagataグループ名指定のhinagata変換(
                                                     hinagataControllerAdminComm,
                                                     "01_03_02_02_SmlKeyValOpenkbnNashi部品.txt",
                                                        hinagata変換_DbElementsController), 1)
                End If
            End If
            hinagata変換_DbElementsController(13, 1) =
                    "■{MidKeyVal_OpenkbnAriOrNashi}■"
            hinagata変換_DbElementsController(13, 2) =
                    wk_MidKeyVal
            hinagata変換_DbElementsController(14, 1) =
                    "■{SmlKeyVal_OpenkbnAriOrNashi}■"
            hinagata変換_DbElementsController(14, 2) =
                    wk_SmlKeyVal
            hinagata変換_DbElementsController(18, 1) =
                    "■{MidKeyVal_OpenkbnAriOrNashi_2}■"
            hinagata変換_DbElementsController(18, 2) =
                    wk_MidKeyVal2
            hinagata変換_DbElementsController(19, 1) =
                    "■{SmlKeyVal_OpenkbnAriOrNashi_2}■"
            hinagata変換_DbElementsController(19, 2) =
                    wk_SmlKeyVal2

            If wkKbn = "大分類" Then
                wk_DbElementsGets_01_04 =
                                    hinagataグループ名指定のhinagata変換(
                                            hinagataControllerAdminComm,
                                            "01_04_00_DbElementsGets_Lrg部品.txt",
                                            hinagata変換_DbElementsController)
            ElseIf wkKbn = "中分類" Then
                wk_DbElementsGets_01_03 =
                    hinagataグループ名指定のhinagata変換(
                        hinagataControllerAdminComm,
                        "01_03_00_DbElementsGets_LrgMid部品.txt",
                        hinagata変換_DbElementsController)
                wk_DbElementsGets_01_04 =
                                 hinagataグループ名指定のhinagata変換(
                                 hinagataControllerAdminComm,
                                 "01_04_00_DbElementsGets_LrgMid部品.txt",
                                 hinagata変換_DbElementsController)
            Else
                wk_DbElementsGets_01_03 =
                    hinagataグループ名指定のhinagata変換(
                        hinagataControllerAdminComm,
                        "01_03_00_DbElementsGets_LrgMidSml部品.txt",
                        hinagata変換_DbElementsController)
                wk_DbElementsGets_01_04 =
                                 hinagataグループ名指定のhinagata変換(
                                 hinagataControllerAdminComm,
                                 "01_04_00_DbElementsGets_LrgMidSml部品.txt",
                                 hinagata変換_DbElementsController)
            End If

            wk_DbElementsGets_01_03s =
                        wk_DbElementsGets_01_03s &
                        wk_DbElementsGets_01_03 & vbCr & vbLf
            wk_DbElementsGets_01_04s =
                       wk_DbElementsGets_01_04s &
                       wk_DbElementsGets_01_04 & vbCr & vbLf
        End If

        ' The final table replaces the per-group one and holds only the four accumulated sections.
        ' Slots left over from the last group are dropped with it.
        hinagata変換_DbElementsController = New Object(100, 2) {}
        hinagata変換_DbElementsController(1, 1) = "■{01_01_PackageEntityRepositorys}■"
        hinagata変換_DbElementsController(1, 2) = wk_midtables
        hinagata変換_DbElementsController(2, 1) = "■{01_02_AutowiredRepositorys}■"
        hinagata変換_DbElementsController(2, 2) = wk_AutowiredRepositorys
        hinagata変換_DbElementsController(3, 1) =
            "■{01_03_00_DbElementsGets}■"
        hinagata変換_DbElementsController(3, 2) =
            wk_DbElementsGets_01_03s
        hinagata変換_DbElementsController(4, 1) =
            "■{01_04_00_DbElementsGets}■"
        hinagata変換_DbElementsController(4, 2) =
            wk_DbElementsGets_01_04s

        ' The same four sections are rendered against three template groups, Comm, Flutter and Pc.
        ' The three controllers share their generated data but differ in their templates, and each
        ' is written to its own controller subfolder.
        DbElementsController =
            hinagataグループ名指定のhinagata変換(
             hinagataControllerAdminComm,
             "01_00_DbElementsCommController.txt",
             hinagata変換_DbElementsController)
        Call フォルダ指定File出力("\作成先フォルダ\" &
                                  "flutter-spring-mireno" &
                                  "\src\main\java\com\mireno\demo" &
                                  "\controller\admincomm",
                                  "DbElementsCommController.java",
                                  DbElementsController)

        DbElementsController =
            hinagataグループ名指定のhinagata変換(
             hinagataControllerAdminFlutter,
             "01_00_DbElementsFlutterController.txt",
             hinagata変換_DbElementsController)

        Call フォルダ指定File出力("\作成先フォルダ\" &
                                  "flutter-spring-mireno" &
                                  "\src\main\java\com\mireno\demo" &
                                  "\controller\adminflutter",
                                  "DbElementsFlutterController.java",
                                  DbElementsController)

        DbElementsController =
            hinagataグループ名指定のhinagata変換(
             hinagataControllerAdminPc,
             "01_00_DbElementsPcController.txt",
             hinagata変換_DbElementsController)

        Call フォルダ指定File出力("\作成先フォルダ\" &
                                  "flutter-spring-mireno" &
                                  "\src\main\java\com\mireno\demo" &
                                  "\controller\adminpc",
                                  "DbElementsPcController.java",
                                  DbElementsController)
    End Sub

    '######################################
    Private Sub DbElementsService作成()

        ' Builds DbElementsService and DbElementsServiceImpl with the same group scan as the
        ' controller builder, but with a wider slot map. While a group's rows are read, each row
        ' renders its isCheck parts at once. The group's GetDbEleAry parts are rendered when the
        ' next header arrives or after the last row. hinagata変換_DbElementsServiceImpl is reset and
        ' reused, first as scratch for per-row repository parts and then for the final Impl
        ' render.
        Dim cont As Integer
        Dim wk_isCheckLrg As Object = ""
        Dim wk_GetDbEleArys_DbElementsService As Object = ""
        Dim wk_GetDbEleAryLrg_DbElementsService As Object = ""
        Dim DbElementsService As Object
        Dim DbElementsServiceImpl As Object
        Dim wk_DbEleSmlPKs_DbElementsServiceImpl As Object
        Dim wk_PackageEntityRepositorys_DbElementsServiceImpl As Object
        Dim privateFinalRepositorys_DbElementsServiceImpl As Object
        Dim wk_isCheckLrg_DbElementsServiceImpl As Object
        Dim wk_GetDbEleArys_DbElementsServiceImpl As Object
        Dim wk_GetDbEleAryLrg_DbElementsServiceImpl As Object
        Dim wk_LrgKeyVal As Object
        Dim wk_MidKeyVal As Object
        Dim wk_SmlKeyVal As Object
        Dim wkKbn As Object
        Dim wk_camel As Object
        Dim wkOpned As Object
        Dim wkMidOpned As Object
        Dim wkSmlOpned As Object
        Dim wk_Opned As Object
        Dim wkOpenKbnItem As Object
        Dim wkMidOpenKbnItem As Object
        Dim wkSmlOpenKbnItem As Object
        Dim hinagata変換_DbElementsService(100, 2) As Object
        Dim hinagata変換_DbElementsServiceImpl(100, 2) As Object

        wk_DbEleSmlPKs_DbElementsServiceImpl = ""
        wk_PackageEntityRepositorys_DbElementsServiceImpl = ""
        privateFinalRepositorys_DbElementsServiceImpl = ""
        wk_isCheckLrg_DbElementsServiceImpl = ""
        wk_GetDbEleArys_DbElementsServiceImpl = ""
        wk_GetDbEleAryLrg_DbElementsServiceImpl = ""
        wk_LrgKeyVal = ""
        wk_MidKeyVal = ""
        wk_SmlKeyVal = ""
        DbElementsService = ""
        DbElementsServiceImpl = ""
        wkKbn = ""
        wk_Opned = ""
        wkOpned = ""
        wkMidOpned = ""
        wkSmlOpned = ""
        wkOpenKbnItem = ""
        wkMidOpenKbnItem = ""
        wkSmlOpenKbnItem = ""

        cont = 0

        ' Per-group slots: 1 to 7 hold the large table, 8 the large key-value fragment, 9 to 19
        ' the mid table, 20 the mid key-value fragment, 21 to 35 the small table, 36 the small
        ' key-value fragment and 37 the open-flag item. Each key fills a camel slot, a Key slot, a
        ' capitalized slot and a Long-or-String slot.
        hinagata変換_DbElementsService = New Object(100, 2) {}
        For i = constコード一覧表開始行 To UBound(
                                 シート配列達(コード一覧表IDX))

            If CellsOnIDX(コード一覧表IDX, i, 7) <> "" Then
                ' At a header row, the previous group's GetDbEleAry parts are flushed before the
                ' new group's rows fill the table. The key-value strings are cleared first, so a
                ' shallower group does not carry a deeper group's fragments into slots 20 and 36.
                If CellsOnIDX(コード一覧表IDX, i, 2) <> "" Then
                    '############################################
                    wk_GetDbEleAryLrg_DbElementsServiceImpl = ""
                    wk_LrgKeyVal = ""
                    wk_MidKeyVal = ""
                    wk_SmlKeyVal = ""

                    If wkKbn <> "" Then
                        ' Slot 37 is set to the large, then the mid, then the small open-flag
                        ' item, each just before its own あり render. Each assignment replaces the
                        ' one before, so each render must run before the next kind's item is
                        ' written.
                        hinagata変換_DbElementsService(37, 1) = "■{OpenKbnItem}■"
                        If wkKbn = "大分類" Or
                            wkKbn = "中分類" Or
                                wkKbn = "小分類" Then
                            If wkOpned = "あり" Then
                                hinagata変換_DbElementsService(37, 2) = wkOpenKbnItem
                                wk_LrgKeyVal =
                                    hinagataグループ名指定のhinagata変換(
                                        hinagataServiceImpl,
                                        "01_04_01_01_LrgKeyValOpenkbnAri部品.txt",
                                        hinagata変換_DbElementsService)
                            Else
                                wk_LrgKeyVal =
                                    hinagataグループ名指定のhinagata変換(
                                        hinagataServiceImpl,
                                        "01_04_01_01_LrgKeyValOpenkbnNashi部品.txt",
                                        hinagata変換_DbElementsService)
                            End If
                        End If
                        If wkKbn = "中分類" Or wkKbn = "小分類" Then
                            If wkMidOpned = "あり" Then
                                hinagata変換_DbElementsService(37, 2) = wkMidOpenKbnItem
                                wk_MidKeyVal =
                                             hinagataグループ名指定のhinagata変換(
                                                 hinagataServiceImpl,
                                                 "01_04_01_02_MidKeyValOpenkbnAri部品.txt",
                                                 hinagata変換_DbElementsService)
                            Else
                                wk_MidKeyVal =
                                             hinagataグループ名指定のhinagata変換(
                                                 hinagataServiceImpl,
                                                 "01_04_01_02_MidKeyValOpenkbnNashi部品.txt",
                                                 hinagata変換_DbElementsService)
                            End If
                        End If
                        If wkKbn = "小分類" Then
                            If wkSmlOpned = "あり" Then
                                hinagata変換_DbElementsService(37, 2) = wkSmlOpenKbnItem
                                wk_SmlKeyVal =
                                             hinagataグループ名指定のhinagata変換(
                                                 hinagataServiceImpl,
                                                 "01_04_01_03_SmlKeyValOpenkbnAri部品.txt",
                                                 hinagata変換_DbElementsService)
                            Else
                                wk_SmlKeyVal =
                                             hinagataグループ名指定のhinagata変換(
                                                 hinagataServiceImpl,
                                                 "01_04_01_03_SmlKeyValOpenkbnNashi部品.txt",
                                                 hinagata変換_DbElementsService)
                            End If
                        End If

                        ' While rows were read, slots 8, 20 and 36 held the 01_03 open-flag parts
                        ' used by the isCheck renders. Here they are replaced with the 01_04
                        ' key-value parts, which only the GetDbEleAry renders below see.
                        hinagata変換_DbElementsService(8, 1) =
                                    "■{LrgKeyVal_OpenkbnAriOrNashi}■"
                        hinagata変換_DbElementsService(8, 2) =
                            wk_LrgKeyVal

                        hinagata変換_DbElementsService(20, 1) =
                                    "■{MidKeyVal_OpenkbnAriOrNashi}■"
                        hinagata変換_DbElementsService(20, 2) =
                            wk_MidKeyVal

                        hinagata変換_DbElementsService(36, 1) =
                                    "■{SmlKeyVal_OpenkbnAriOrNashi}■"
                        hinagata変換_DbElementsService(36, 2) =
                            wk_SmlKeyVal

                        'create GetDbEleAryLrg
                        If wkKbn = "大分類" Or
                    wkKbn = "中分類" Or
                        wkKbn = "小分類" Then

                            ' The GetDbEleAry parts nest by depth. Every group renders the Lrg
                            ' part, 中分類 and 小分類 groups add the LrgMid part, and 小分類 groups add the
                            ' LrgMidSml part. A 小分類 group therefore adds three parts to each
                            ' output, each followed by CR LF.
                            wk_GetDbEleAryLrg_DbElementsService =
                                      hinagataグループ名指定のhinagata変換(
                                          hinagataService,
                                          "02_02_01_GetDbEleAryLrg部品.txt",
                                          hinagata変換_DbElementsService) & vbCr & vbLf
                            wk_GetDbEleAryLrg_DbElementsServiceImpl =
                                      hinagataグループ名指定のhinagata変換(
                                          hinagataServiceImpl,
                                          "01_04_00_GetDbEleAryLrg部品.txt",
                                          hinagata変換_DbElementsService) & vbCr & vbLf
                        End If
                        'create GetDbEleAryLrgMid
                        'create GetDbEleAryLrgMidSml

                        If wkKbn = "中分類" Or
                        wkKbn = "小分類" Then
                            wk_GetDbEleAryLrg_DbElementsService =
                              wk_GetDbEleAryLrg_DbElementsService &
                              hinagataグループ名指定のhinagata変換(
                                  hinagataService,
                                  "02_02_02_GetDbEleAryLrgMid部品.txt",
                                  hinagata変換_DbElementsService) & vbCr & vbLf
                            wk_GetDbEleAryLrg_DbElementsServiceImpl =
                              wk_GetDbEleAryLrg_DbElementsServiceImpl &
                              hinagataグループ名指定のhinagata変換(
                                  hinagataServiceImpl,
                                  "01_04_00_GetDbEleAryLrgMid部品.txt",
                                  hinagata変換_DbElementsService) & vbCr & vbLf
                        End If
                        If wkKbn = "小分類" Then
                            wk_GetDbEleAryLrg_DbElementsService =
                          wk_GetDbEleAryLrg_DbElementsService &
                          hinagataグループ名指定のhinagata変換(
                              hinagataService,
                              "02_02_03_GetDbEleAryLrgMidSml部品.txt",
                              hinagata変換_DbElementsService) & vbCr & vbLf
                            wk_GetDbEleAryLrg_DbElementsServiceImpl =
                          wk_GetDbEleAryLrg_DbElementsServiceImpl &
                          hinagataグループ名指定のhinagata変換(
                              hinagataServiceImpl,
                              "01_04_00_GetDbEleAryLrgMidSml部品.txt",
                              hinagata変換_DbElementsService) & vbCr & vbLf
                        End If
                        ' wk_GetDbEleArys_DbElementsService collects the parts rendered from
                        ' hinagataService, which fill ■{02_02_GetDbEleArys}■ of DbElementsService.
                        ' wk_GetDbEleArys_DbElementsServiceImpl collects the hinagataServiceImpl parts
                        ' for the Impl.
                        wk_GetDbEleArys_DbElementsService =
                                wk_GetDbEleArys_DbElementsService &
                                wk_GetDbEleAryLrg_DbElementsService
                        wk_GetDbEleArys_DbElementsServiceImpl =
                                wk_GetDbEleArys_DbElementsServiceImpl &
                                wk_GetDbEleAryLrg_DbElementsServiceImpl
                    End If
                    ' Unlike the controller builder, this resets the kind to 大分類 rather than to
                    ' empty. A header whose column 7 is none of the three kinds is therefore still
                    ' flushed as a 大分類 group at the next header.
                    wkKbn = "大分類"
                    wkOpned = ""
                    wkMidOpned = ""
                    wkSmlOpned = ""
                    hinagata変換_DbElementsService = New Object(100, 2) {}
                End If
                ' 中分類 and 小分類 rows each add one DbEleSmlPK part, named by the capitalized camel
                ' form of column 8.
                If CellsOnIDX(コード一覧表IDX, i, 7) = "中分類" Or
                        CellsOnIDX(コード一覧表IDX, i, 7) = "小分類" Then
                    '############################################
                    hinagata変換_DbElementsServiceImpl = New Object(100, 2) {}
                    hinagata変換_DbElementsServiceImpl(1, 1) =
                                    "■{MidOrSmlTbl}■"
                    wk_camel = キャメル変換(
                                  LCase(CellsOnIDX(コード一覧表IDX, i, 8)), False)
                    hinagata変換_DbElementsServiceImpl(1, 2) =
                     UCase(Left(wk_camel, 1)) &
                     Mid(wk_camel, 2)

                    wk_DbEleSmlPKs_DbElementsServiceImpl =
                        wk_DbEleSmlPKs_DbElementsServiceImpl &
                            hinagataグループ名指定のhinagata変換(
                             hinagataServiceImpl,
                             "01_01_DbEleSmlPK部品.txt",
                             hinagata変換_DbElementsServiceImpl) & vbCr & vbLf
                End If
                'Gets並び順対応
                If CellsOnIDX(コード一覧表IDX, i, 7) = "大分類" Or
                        CellsOnIDX(コード一覧表IDX, i, 7) = "中分類" Or
                            CellsOnIDX(コード一覧表IDX, i, 7) = "小分類" Then
                    '############################################
                    hinagata変換_DbElementsServiceImpl = New Object(100, 2) {}
                    ' Rows of all three kinds add an entity/repository import part and a private
                    ' final repository part. The scratch table is rebuilt for each row. tbl and
                    ' Tbl repeat lrgMidOrSmlTbl and LrgMidOrSmlTbl, so a template can use either
                    ' token.
                    hinagata変換_DbElementsServiceImpl(1, 1) = "■{lrgMidOrSmlTbl}■"
                    hinagata変換_DbElementsServiceImpl(1, 2) =
                    キャメル変換(LCase(CellsOnIDX(コード一覧表IDX, i, 8)), False)
                    hinagata変換_DbElementsServiceImpl(2, 1) = "■{LrgMidOrSmlTbl}■"
                    wk_camel =
                    キャメル変換(LCase(CellsOnIDX(コード一覧表IDX, i, 8)), False)
                    hinagata変換_DbElementsServiceImpl(2, 2) =
                    UCase(Left(wk_camel, 1)) & Mid(wk_camel, 2)

                    hinagata変換_DbElementsServiceImpl(3, 1) = "■{tbl}■"
                    hinagata変換_DbElementsServiceImpl(3, 2) =
                    hinagata変換_DbElementsServiceImpl(1, 2)

                    hinagata変換_DbElementsServiceImpl(4, 1) = "■{Tbl}■"
                    hinagata変換_DbElementsServiceImpl(4, 2) =
                    hinagata変換_DbElementsServiceImpl(2, 2)

                    wk_PackageEntityRepositorys_DbElementsServiceImpl =
                        wk_PackageEntityRepositorys_DbElementsServiceImpl &
                            hinagataグループ名指定のhinagata変換(
                             hinagataServiceImpl,
                             "01_02_PackageEntityRepository部品.txt",
                             hinagata変換_DbElementsServiceImpl) & vbCr & vbLf

                    privateFinalRepositorys_DbElementsServiceImpl =
                           privateFinalRepositorys_DbElementsServiceImpl &
                            hinagataグループ名指定のhinagata変換(
                             hinagataServiceImpl,
                             "02_02_privateFinalRepository部品.txt",
                             hinagata変換_DbElementsServiceImpl) & vbCr & vbLf
                End If

                ' A 大分類 row fills slots 1 to 8 from its own row and renders its isCheck parts
                ' immediately. It reads no following rows and does not advance the loop.
                If CellsOnIDX(コード一覧表IDX, i, 7) = "大分類" Then
                    wkKbn = "大分類"
                    hinagata変換_DbElementsService(1, 1) = "■{lrgTbl}■"
                    hinagata変換_DbElementsService(1, 2) =
                                 キャメル変換(
                                Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))), False)
                    hinagata変換_DbElementsService(2, 1) = "■{LrgTbl}■"
                    wk_camel = キャメル変換(
                                 Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))), False)
                    hinagata変換_DbElementsService(2, 2) =
                     UCase(Left(wk_camel, 1)) &
                     Mid(wk_camel, 2)

                    hinagata変換_DbElementsService(3, 1) = "■{lrgKeyForLrgTbl}■"
                    hinagata変換_DbElementsService(3, 2) =
                         キャメル変換(Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 10))), False)

                    ' Slot 4 receives the camel key from slot 3 whichever way the BIGINT test
                    ' turns out. The key's type is carried by slot 6.
                    hinagata変換_DbElementsService(4, 1) = "■{lrgKeyForLrgTblKey}■"
                    hinagata変換_DbElementsService(4, 2) =
                        IIf(属性BIGINT確認(テーブル属性検出(
                        Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                            Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 10))))) = True,
                         hinagata変換_DbElementsService(3, 2),
                         hinagata変換_DbElementsService(3, 2))

                    hinagata変換_DbElementsService(5, 1) = "■{LrgKeyForLrgTbl}■"
                    wk_camel = キャメル変換(
                            Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 10))), False)
                    hinagata変換_DbElementsService(5, 2) =
                            UCase(Left(wk_camel, 1)) &
                            Mid(wk_camel, 2)

                    hinagata変換_DbElementsService(6, 1) = "■{LrgKeyStringOrLongForLrgTbl}■"
                    ' Slot 6 is "Long" when 属性BIGINT確認 holds for the column 10 key of the column 8
                    ' table, and "String" otherwise.
                    hinagata変換_DbElementsService(6, 2) =
                                IIf(属性BIGINT確認(テーブル属性検出(
                         Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                         Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 10))))) = True, "Long", "String")

                    hinagata変換_DbElementsService(7, 1) = "■{LrgNameItm}■"
                    wk_camel = キャメル変換(
                            Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 11))), False)
                    hinagata変換_DbElementsService(7, 2) =
                            UCase(Left(wk_camel, 1)) & Mid(wk_camel, 2)

                    ' Same split as in the controller: the first two characters give the flag and
                    ' any remainder gives the item. wkOpenKbnItem is replaced only when text
                    ' follows the flag.
                    wk_Opned =
                        公開区分保持確認(
                        キャメル変換(
                        Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))), False))
                    wkOpned = Left(wk_Opned, 2)
                    If Len(wk_Opned) > 2 Then
                        wkOpenKbnItem = Mid(wk_Opned, 3)
                    End If

                    ' Slot 8 is cleared first, so the large isCheck parts get an empty key-value
                    ' fragment unless the flag is あり.
                    hinagata変換_DbElementsService(8, 1) =
                                    "■{LrgKeyVal_OpenkbnAriOrNashi}■"
                    hinagata変換_DbElementsService(8, 2) = ""

                    ' With the flag あり, slot 37 takes this table's item and slot 8 takes the
                    ' rendered 01_03 Ari part before the isCheck renders.
                    If wkOpned = "あり" Then
                        hinagata変換_DbElementsService(37, 1) =
                                    "■{OpenKbnItem}■"
                        hinagata変換_DbElementsService(37, 2) = wkOpenKbnItem
                        hinagata変換_DbElementsService(8, 2) =
                                hinagataグループ名指定のhinagata変換(
                                    hinagataServiceImpl,
                                    "01_03_01_01_LrgKeyValOpenkbnAri部品.txt",
                                    hinagata変換_DbElementsService)
                    End If

                    ' isCheck parts are rendered immediately, so they see only the slots filled so
                    ' far in this group. The service and Impl fragments accumulate side by side,
                    ' each followed by CR LF.
                    wk_isCheckLrg =
                             wk_isCheckLrg &
                             hinagataグループ名指定のhinagata変換(
                                 hinagataService,
                                 "02_01_01_isCheckLrg部品.txt",
                                 hinagata変換_DbElementsService) & vbCr & vbLf
                    wk_isCheckLrg_DbElementsServiceImpl =
                             wk_isCheckLrg_DbElementsServiceImpl &
                             hinagataグループ名指定のhinagata変換(
                                 hinagataServiceImpl,
                                 "01_03_00_isCheckLrg部品.txt",
                                 hinagata変換_DbElementsService) & vbCr & vbLf
                Else
                    ' A 中分類 block reads this row and the next. Its isCheck parts render with any
                    ' large slots already set earlier in the group, because the table is reset
                    ' only at headers.
                    If CellsOnIDX(コード一覧表IDX, i, 7) = "中分類" Then
                        wkKbn = "中分類"

                        hinagata変換_DbElementsService(9, 1) = "■{midTbl}■"
                        hinagata変換_DbElementsService(9, 2) =
                                          キャメル変換(Trim(LCase(
                                          CellsOnIDX(コード一覧表IDX, i, 8))), False)

                        hinagata変換_DbElementsService(10, 1) = "■{MidTbl}■"
                        wk_camel = キャメル変換(Trim(LCase(
                                           CellsOnIDX(コード一覧表IDX, i, 8))), False)
                        hinagata変換_DbElementsService(10, 2) =
                            UCase(Left(wk_camel, 1)) & Mid(wk_camel, 2)

                        hinagata変換_DbElementsService(11, 1) = "■{lrgKeyForMidTbl}■"
                        hinagata変換_DbElementsService(11, 2) =
                                キャメル変換(
                                Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 10))), False)

                        hinagata変換_DbElementsService(12, 1) = "■{lrgKeyForMidTblKey}■"
                        hinagata変換_DbElementsService(12, 2) =
                        IIf(属性BIGINT確認(テーブル属性検出(
                                 Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                                 Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 10))))) = True,
                                 hinagata変換_DbElementsService(11, 2),
                                 hinagata変換_DbElementsService(11, 2))

                        hinagata変換_DbElementsService(13, 1) = "■{LrgKeyForMidTbl}■"
                        wk_camel = キャメル変換(
                          Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 10))), False)
                        hinagata変換_DbElementsService(13, 2) =
                          UCase(Left(wk_camel, 1)) &
                          Mid(wk_camel, 2)

                        hinagata変換_DbElementsService(14, 1) = "■{LrgKeyStringOrLongForMidTbl}■"
                        hinagata変換_DbElementsService(14, 2) =
                           IIf(属性BIGINT確認(テーブル属性検出(
                                    Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                                    Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 10))))) = True,
                                    "Long", "String")

                        ' The mid key comes from column 10 of the following row, but its type is
                        ' looked up against this row's column 8 table. Slot 16 equals slot 15
                        ' either way.
                        hinagata変換_DbElementsService(15, 1) = "■{midKeyForMidTbl}■"
                        hinagata変換_DbElementsService(15, 2) =
                                  キャメル変換(
                                  Trim(LCase(CellsOnIDX(コード一覧表IDX, i + 1, 10))), False)

                        hinagata変換_DbElementsService(16, 1) = "■{midKeyForMidTblKey}■"
                        hinagata変換_DbElementsService(16, 2) =
                        IIf(属性BIGINT確認(テーブル属性検出(
                                 Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                                 Trim(LCase(CellsOnIDX(コード一覧表IDX, i + 1, 10))))) = True,
                                 hinagata変換_DbElementsService(15, 2),
                                 hinagata変換_DbElementsService(15, 2))

                        hinagata変換_DbElementsService(17, 1) = "■{MidKeyForMidTbl}■"
                        wk_camel = キャメル変換(
                          Trim(LCase(CellsOnIDX(コード一覧表IDX, i + 1, 10))), False)
                        hinagata変換_DbElementsService(17, 2) =
                          UCase(Left(wk_camel, 1)) &
                          Mid(wk_camel, 2)

                        hinagata変換_DbElementsService(18, 1) = "■{MidKeyStringOrLongForMidTbl}■"
                        hinagata変換_DbElementsService(18, 2) =
                                IIf(属性BIGINT確認(テーブル属性検出(
                                         Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                                         Trim(LCase(CellsOnIDX(コード一覧表IDX, i + 1, 10))))) = True,
                                          "Long", "String")

                        hinagata変換_DbElementsService(19, 1) = "■{MidNameItm}■"
                        wk_camel = キャメル変換(
                                Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 11))), False)
                        hinagata変換_DbElementsService(19, 2) =
                                UCase(Left(wk_camel, 1)) & Mid(wk_camel, 2)

                        wk_Opned =
                            公開区分保持確認(
                            キャメル変換(
                            Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))), False))
                        wkMidOpned = Left(wk_Opned, 2)
                        If Len(wk_Opned) > 2 Then
                            wkMidOpenKbnItem = Mid(wk_Opned, 3)
                        End If

                        hinagata変換_DbElementsService(20, 1) =
                                    "■{MidKeyVal_OpenkbnAriOrNashi}■"
                        hinagata変換_DbElementsService(20, 2) = ""

                        ' As for the large table, slot 20 gets the 01_03 Ari mid part only when
                        ' the mid flag is あり, with slot 37 set to the mid item first.
                        If wkMidOpned = "あり" Then
                            hinagata変換_DbElementsService(37, 1) =
                                        "■{OpenKbnItem}■"
                            hinagata変換_DbElementsService(37, 2) = wkMidOpenKbnItem
                            hinagata変換_DbElementsService(20, 2) =
                                hinagataグループ名指定のhinagata変換(
                                        hinagataServiceImpl,
                                        "01_03_01_02_MidKeyValOpenkbnAri部品.txt",
                                        hinagata変換_DbElementsService)
                        End If

                        wk_isCheckLrg =
                             wk_isCheckLrg &
                             hinagataグループ名指定のhinagata変換(
                                 hinagataService,
                                 "02_01_02_isCheckLrgMid部品.txt",
                                 hinagata変換_DbElementsService) & vbCr & vbLf
                        wk_isCheckLrg_DbElementsServiceImpl =
                             wk_isCheckLrg_DbElementsServiceImpl &
                             hinagataグループ名指定のhinagata変換(
                                 hinagataServiceImpl,
                                 "01_03_00_isCheckLrgMid部品.txt",
                                 hinagata変換_DbElementsService) & vbCr & vbLf
                        ' Skips the block's second row.
                        i = i + 1
                    Else
                        ' A 小分類 block reads three rows. Column 10 of rows i, i + 1 and i + 2 gives
                        ' the large, mid and small keys, all typed against this row's column 8
                        ' table. Its isCheck parts see any large and mid slots set earlier in the
                        ' group.
                        If CellsOnIDX(コード一覧表IDX, i, 7) = "小分類" Then
                            wkKbn = "小分類"

                            hinagata変換_DbElementsService(21, 1) = "■{smlTbl}■"
                            hinagata変換_DbElementsService(21, 2) =
                                   キャメル変換(Trim(LCase(
                                                           CellsOnIDX(コード一覧表IDX, i, 8))), False)

                            hinagata変換_DbElementsService(22, 1) = "■{SmlTbl}■"
                            wk_camel =
                              キャメル変換(Trim(LCase(
                                           CellsOnIDX(コード一覧表IDX, i, 8))), False)
                            hinagata変換_DbElementsService(22, 2) =
                            UCase(Left(wk_camel, 1)) & Mid(wk_camel, 2)

                            hinagata変換_DbElementsService(23, 1) = "■{lrgKeyForSmlTbl}■"
                            hinagata変換_DbElementsService(23, 2) =
                                キャメル変換(Trim(LCase(
                              CellsOnIDX(コード一覧表IDX, i, 10))), False)

                            hinagata変換_DbElementsService(24, 1) = "■{lrgKeyForSmlTblKey}■"
                            hinagata変換_DbElementsService(24, 2) =
                          IIf(属性BIGINT確認(テーブル属性検出(
                            Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                            Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 10))))) = True,
                                    hinagata変換_DbElementsService(23, 2),
                                    hinagata変換_DbElementsService(23, 2))

                            hinagata変換_DbElementsService(25, 1) = "■{LrgKeyForSmlTbl}■"
                            wk_camel = キャメル変換(
                                                       Trim(LCase(
                                                       CellsOnIDX(コード一覧表IDX, i, 10))), False)
                            hinagata変換_DbElementsService(25, 2) =
                                        UCase(Left(wk_camel, 1)) &
                                                       Mid(wk_camel, 2)

                            hinagata変換_DbElementsService(26, 1) = "■{LrgKeyStringOrLongForSmlTbl}■"
                            hinagata変換_DbElementsService(26, 2) =
                                IIf(属性BIGINT確認(テーブル属性検出(
                        Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                        Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 10))))) = True, "Long", "String")

                            hinagata変換_DbElementsService(27, 1) = "■{midKeyForSmlTbl}■"
                            hinagata変換_DbElementsService(27, 2) =
                                  キャメル変換(
                                  Trim(LCase(CellsOnIDX(コード一覧表IDX, i + 1, 10))), False)

                            hinagata変換_DbElementsService(28, 1) = "■{midKeyForSmlTblKey}■"
                            hinagata変換_DbElementsService(28, 2) =
                        IIf(属性BIGINT確認(テーブル属性検出(
                          Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                          Trim(LCase(CellsOnIDX(コード一覧表IDX, i + 1, 10))))) = True,
                                    hinagata変換_DbElementsService(27, 2),
                                    hinagata変換_DbElementsService(27, 2))

                            hinagata変換_DbElementsService(29, 1) = "■{MidKeyForSmlTbl}■"
                            wk_camel = キャメル変換(
                                               Trim(LCase(
                                               CellsOnIDX(コード一覧表IDX, i + 1, 10))), False)
                            hinagata変換_DbElementsService(29, 2) =
                             UCase(Left(wk_camel, 1)) &
                                               Mid(wk_camel, 2)

                            hinagata変換_DbElementsService(30, 1) = "■{MidKeyStringOrLongForSmlTbl}■"
                            hinagata変換_DbElementsService(30, 2) =
                                IIf(属性BIGINT確認(テーブル属性検出(
                        Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                        Trim(LCase(CellsOnIDX(コード一覧表IDX, i + 1, 10))))) = True, "Long", "String")

                            hinagata変換_DbElementsService(31, 1) = "■{smlKeyForSmlTbl}■"
                            hinagata変換_DbElementsService(31, 2) =
                                  キャメル変換(
                                  Trim(LCase(CellsOnIDX(コード一覧表IDX, i + 2, 10))), False)

                            hinagata変換_DbElementsService(32, 1) = "■{smlKeyForSmlTblKey}■"
                            hinagata変換_DbElementsService(32, 2) =
                        IIf(属性BIGINT確認(テーブル属性検出(
                          Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                          Trim(LCase(CellsOnIDX(コード一覧表IDX, i + 2, 10))))) = True,
                                    hinagata変換_DbElementsService(31, 2),
                                    hinagata変換_DbElementsService(31, 2))

                            hinagata変換_DbElementsService(33, 1) = "■{SmlKeyForSmlTbl}■"
                            wk_camel = キャメル変換(
                          Trim(LCase(CellsOnIDX(コード一覧表IDX, i + 2, 10))), False)
                            hinagata変換_DbElementsService(33, 2) =
                          UCase(Left(wk_camel, 1)) &
                          Mid(wk_camel, 2)

                            hinagata変換_DbElementsService(34, 1) = "■{SmlKeyStringOrLongForSmlTbl}■"
                            hinagata変換_DbElementsService(34, 2) =
                                 IIf(属性BIGINT確認(テーブル属性検出(
                        Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))),
                        Trim(LCase(CellsOnIDX(コード一覧表IDX, i + 2, 10))))) = True, "Long", "String")

                            hinagata変換_DbElementsService(35, 1) = "■{SmlNameItm}■"
                            wk_camel = キャメル変換(
                          Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 11))), False)
                            hinagata変換_DbElementsService(35, 2) =
                          UCase(Left(wk_camel, 1)) & Mid(wk_camel, 2)

                            wk_Opned =
                                公開区分保持確認(
                                キャメル変換(
                                 Trim(LCase(CellsOnIDX(コード一覧表IDX, i, 8))), False))
                            wkSmlOpned = Left(wk_Opned, 2)
                            If Len(wk_Opned) > 2 Then
                                wkSmlOpenKbnItem = Mid(wk_Opned, 3)
                            End If

                            hinagata変換_DbElementsService(36, 1) =
                                        "■{SmlKeyVal_OpenkbnAriOrNashi}■"
                            hinagata変換_DbElementsService(36, 2) = ""

                            ' Slot 36 gets the 01_03 Ari small part only when the small flag is
                            ' あり, with slot 37 set to the small item first.
                            If wkSmlOpned = "あり" Then
                                hinagata変換_DbElementsService(37, 1) =
                                            "■{OpenKbnItem}■"
                                hinagata変換_DbElementsService(37, 2) = wkSmlOpenKbnItem
                                hinagata変換_DbElementsService(36, 2) =
                                        hinagataグループ名指定のhinagata変換(
                                        hinagataServiceImpl,
                                        "01_03_01_03_SmlKeyValOpenkbnAri部品.txt",
                                        hinagata変換_DbElementsService)
                            End If


                            ' The LrgMidSml isCheck parts are the last per-row renders of a group.
                            ' They read all three kinds' slots that the group has filled.
                            wk_isCheckLrg =
                             wk_isCheckLrg &
                             hinagataグループ名指定のhinagata変換(
                                 hinagataService,
                                 "02_01_03_isCheckLrgMidSml部品.txt",
                                 hinagata変換_DbElementsService) & vbCr & vbLf
                            wk_isCheckLrg_DbElementsServiceImpl =
                             wk_isCheckLrg_DbElementsServiceImpl &
                             hinagataグループ名指定のhinagata変換(
                                 hinagataServiceImpl,
                                 "01_03_00_isCheckLrgMidSml部品.txt",
                                 hinagata変換_DbElementsService) & vbCr & vbLf
                            ' Skips the block's two extra rows.
                            i = i + 2
                        End If
                    End If
                End If
            End If
            ' As in the controller builder, the empty-row count is tested on the last row read. It
            ' stops the scan after more than 1000 consecutive rows with an empty column 1.
            If CellsOnIDX(コード一覧表IDX, i, 1) <> "" Then
                cont = 0
            Else
                cont = cont + 1
                If cont > 1000 Then
                    Exit For
                End If
            End If

        Next

        ' Final flush of the last group, with the same steps as at a header row. Without it, the
        ' last group's GetDbEleAry parts would be missing from both outputs. The scratch strings
        ' are cleared first, as in the in-loop flush.
        wk_GetDbEleAryLrg_DbElementsServiceImpl = ""
        wk_LrgKeyVal = ""
        wk_MidKeyVal = ""
        wk_SmlKeyVal = ""

        ' wkKbn holds one of the three kinds once any header or kind row has been read. If no row
        ' qualified, it is still empty and no GetDbEleAry part is rendered.
        If wkKbn = "大分類" Or
            wkKbn = "中分類" Or
                wkKbn = "小分類" Then

            hinagata変換_DbElementsService(37, 1) =
                        "■{OpenKbnItem}■"
            If wkOpned = "あり" Then
                hinagata変換_DbElementsService(37, 2) = wkOpenKbnItem
                wk_LrgKeyVal =
                        hinagataグループ名指定のhinagata変換(
                            hinagataServiceImpl,
                            "01_04_01_01_LrgKeyValOpenkbnAri部品.txt",
                            hinagata変換_DbElementsService)
            Else
                wk_LrgKeyVal =
                        hinagataグループ名指定のhinagata変換(
                            hinagataServiceImpl,
                            "01_04_01_01_LrgKeyValOpenkbnNashi部品.txt",
                            hinagata変換_DbElementsService)
            End If
        End If
        If wkKbn = "中分類" Or wkKbn = "小分類" Then
            If wkMidOpned = "あり" Then
                hinagata変換_DbElementsService(37, 2) = wkMidOpenKbnItem
                wk_MidKeyVal =
                        hinagataグループ名指定のhinagata変換(
                            hinagataServiceImpl,
                            "01_04_01_02_MidKeyValOpenkbnAri部品.txt",
                            hinagata変換_DbElementsService)
            Else
                wk_MidKeyVal =
                        hinagataグループ名指定のhinagata変換(
                            hinagataServiceImpl,
                            "01_04_01_02_MidKeyValOpenkbnNashi部品.txt",
                            hinagata変換_DbElementsService)
            End If
        End If

        If wkKbn = "小分類" Then
            If wkSmlOpned = "あり" Then
                hinagata変換_DbElementsService(37, 2) = wkSmlOpenKbnItem
                wk_SmlKeyVal =
                             hinagataグループ名指定のhinagata変換(
                             hinagataServiceImpl,
                             "01_04_01_03_SmlKeyValOpenkbnAri部品.txt",
                             hinagata変換_DbElementsService)
            Else
                wk_SmlKeyVal =
                             hinagataグループ名指定のhinagata変換(
                             hinagataServiceImpl,
                             "01_04_01_03_SmlKeyValOpenkbnNashi部品.txt",
                             hinagata変換_DbElementsService)
            End If
        End If

        ' These slots are assigned after the key-value renders, so only the GetDbEleAry renders
        ' below embed them.
        hinagata変換_DbElementsService(8, 1) =
                    "■{LrgKeyVal_OpenkbnAriOrNashi}■"
        hinagata変換_DbElementsService(8, 2) =
            wk_LrgKeyVal

        hinagata変換_DbElementsService(20, 1) =
                    "■{MidKeyVal_OpenkbnAriOrNashi}■"
        hinagata変換_DbElementsService(20, 2) =
            wk_MidKeyVal

        hinagata変換_DbElementsService(36, 1) =
                    "■{SmlKeyVal_OpenkbnAriOrNashi}■"
        hinagata変換_DbElementsService(36, 2) =
            wk_SmlKeyVal


        'create GetDbEleAryLrg
        If wkKbn = "大分類" Or
            wkKbn = "中分類" Or
                wkKbn = "小分類" Then

            wk_GetDbEleAryLrg_DbElementsService =
                      hinagataグループ名指定のhinagata変換(
                          hinagataService,
                          "02_02_01_GetDbEleAryLrg部品.txt",
                          hinagata変換_DbElementsService) & vbCr & vbLf
            wk_GetDbEleAryLrg_DbElementsServiceImpl =
                      hinagataグループ名指定のhinagata変換(
                          hinagataServiceImpl,
                          "01_04_00_GetDbEleAryLrg部品.txt",
                          hinagata変換_DbElementsService) & vbCr & vbLf
        End If
        'create GetDbEleAryLrgMid
        'create GetDbEleAryLrgMidSml

        If wkKbn = "中分類" Or wkKbn = "小分類" Then
            wk_GetDbEleAryLrg_DbElementsService =
              wk_GetDbEleAryLrg_DbElementsService &
              hinagataグループ名指定のhinagata変換(
                  hinagataService,
                  "02_02_02_GetDbEleAryLrgMid部品.txt",
                  hinagata変換_DbElementsService) & vbCr & vbLf
            wk_GetDbEleAryLrg_DbElementsServiceImpl =
              wk_GetDbEleAryLrg_DbElementsServiceImpl &
              hinagataグループ名指定のhinagata変換(
                  hinagataServiceImpl,
                  "01_04_00_GetDbEleAryLrgMid部品.txt",
                  hinagata変換_DbElementsService) & vbCr & vbLf
        End If
        If wkKbn = "小分類" Then
            wk_GetDbEleAryLrg_DbElementsService =
          wk_GetDbEleAryLrg_DbElementsService &
          hinagataグループ名指定のhinagata変換(
              hinagataService,
              "02_02_03_GetDbEleAryLrgMidSml部品.txt",
              hinagata変換_DbElementsService) & vbCr & vbLf
            wk_GetDbEleAryLrg_DbElementsServiceImpl =
          wk_GetDbEleAryLrg_DbElementsServiceImpl &
          hinagataグループ名指定のhinagata変換(
              hinagataServiceImpl,
              "01_04_00_GetDbEleAryLrgMidSml部品.txt",
              hinagata変換_DbElementsService) & vbCr & vbLf
        End If
        ' The last group's parts are appended after all earlier ones, which keeps sheet order in
        ' the generated service and Impl.
        wk_GetDbEleArys_DbElementsService =
            wk_GetDbEleArys_DbElementsService &
            wk_GetDbEleAryLrg_DbElementsService
        wk_GetDbEleArys_DbElementsServiceImpl =
            wk_GetDbEleArys_DbElementsServiceImpl &
            wk_GetDbEleAryLrg_DbElementsServiceImpl
        '#############################
        hinagata変換_DbElementsService = New Object(100, 2) {}
        ' The final service table is rebuilt, so no group slot reaches the outer template. It
        ' fills only rows 4 and 5, and rows 1 to 3 stay Nothing.
        hinagata変換_DbElementsService(4, 1) = "■{02_01_isChecks}■"
        hinagata変換_DbElementsService(4, 2) =
            wk_isCheckLrg
        hinagata変換_DbElementsService(5, 1) = "■{02_02_GetDbEleArys}■"
        hinagata変換_DbElementsService(5, 2) =
            wk_GetDbEleArys_DbElementsService
        DbElementsService =
                    hinagataグループ名指定のhinagata変換(
                             hinagataService,
                             "02_00_DbElementsService.txt",
                             hinagata変換_DbElementsService)
        Call フォルダ指定File出力("\作成先フォルダ\" &
                                  "flutter-spring-mireno" &
                                  "\src\main\java\com\mireno\demo" &
                                  "\service",
                                  "DbElementsService.java",
                                  DbElementsService)

        ' The Impl table gets five accumulated sections: small PK parts, entity/repository
        ' imports, private final repositories, isChecks and GetDbEleArys.
        hinagata変換_DbElementsServiceImpl = New Object(100, 2) {}
        hinagata変換_DbElementsServiceImpl(1, 1) = "■{01_01_DbEleSmlPKs}■"
        hinagata変換_DbElementsServiceImpl(1, 2) =
            wk_DbEleSmlPKs_DbElementsServiceImpl
        hinagata変換_DbElementsServiceImpl(2, 1) = "■{01_02_PackageEntityRepositorys}■"
        hinagata変換_DbElementsServiceImpl(2, 2) =
            wk_PackageEntityRepositorys_DbElementsServiceImpl
        hinagata変換_DbElementsServiceImpl(3, 1) = "■{02_02_privateFinalRepositorys}■"
        hinagata変換_DbElementsServiceImpl(3, 2) =
            privateFinalRepositorys_DbElementsServiceImpl
        hinagata変換_DbElementsServiceImpl(4, 1) = "■{01_03_isChecks}■"
        hinagata変換_DbElementsServiceImpl(4, 2) =
            wk_isCheckLrg_DbElementsServiceImpl
        hinagata変換_DbElementsServiceImpl(5, 1) = "■{01_04_GetDbEleArys}■"
        hinagata変換_DbElementsServiceImpl(5, 2) =
            wk_GetDbEleArys_DbElementsServiceImpl
        DbElementsServiceImpl =
                    hinagataグループ名指定のhinagata変換(
                             hinagataServiceImpl,
                             "01_00_DbElementsServiceImpl.txt",
                             hinagata変換_DbElementsServiceImpl)
        Call フォルダ指定File出力("\作成先フォルダ\" &
                                  "flutter-spring-mireno" &
                                  "\src\main\java\com\mireno\demo" &
                                  "\service\impl",
                                  "DbElementsServiceImpl.java",
                                  DbElementsServiceImpl)
    End Sub

    ''' <summary>
    ''' Checks whether the table named テーブル名 has a column tagged 4.OPN_KBN. Returns "あり" followed by
    ''' that column's name after キャメル変換 with True, or "なし" when nothing matches. Callers split the
    ''' result with Left 2 and Mid 3, so both markers must stay exactly two characters.
    ''' </summary>
    Public Function 公開区分保持確認(ByRef テーブル名 As Object) As Object
        Dim wk_公開区分 As Object = "なし"
        For i = 1 To UBound(シート配列達)
            ' Unlike the menu loop, this also skips every sheet whose name starts with ★, not only
            ' the four named sheets.
            If シート名配列達(i) <> "ReadMe" And
        シート名配列達(i) <> "コード一覧表" And
        シート名配列達(i) <> "★ひな形★" And
        シート名配列達(i) <> "★TOOL用コンスタント★" And
        Left(シート名配列達(i), 1) <> "★" Then
                ' The argument is compared with row 1, column 3 of each sheet after that cell is
                ' trimmed and lower-cased. The ByRef parameter is never assigned.
                If テーブル名 = Trim(LCase(CellsOnIDX(i, 1, 3))) Then
                    Dim j As Integer = 10
                    ' Column rows start at row 10 and run until the first row with an empty column
                    ' 4. A blank row inside the list ends the scan of that sheet.
                    Do While CellsOnIDX(i, j, 4) <> ""
                        If UCase(Trim(
                            CellsOnIDX(i, j, 9))) = "4.OPN_KBN" Then
                            ' Column 9 is trimmed and upper-cased before the comparison, so "
                            ' 4.opn_kbn" also matches. The item is column 4, trimmed, lower-cased
                            ' and passed through キャメル変換 with True.
                            wk_公開区分 = "あり" &
                                キャメル変換(
                                LCase(Trim(CellsOnIDX(i, j, 4))), True)
                            ' Exit For leaves the outer sheet loop from inside the Do loop, so the
                            ' first matching column of the first matching sheet wins.
                            Exit For
                        End If
                        j = j + 1
                    Loop
                End If
            End If
        Next
        ' "なし" is returned when no sheet's row-1 name matches or the matched sheet has no
        ' 4.OPN_KBN column before its first empty column 4.
        Return wk_公開区分
    End Function
End Class
