''' <summary>
''' Builds Flutter source text by filling named templates. Each function fills a two-column array
''' MapWK in which each row pairs a "■{KEY}■" marker with a value, then passes that array, a
''' template group and a template file name to hinagataグループ名指定のhinagata変換 and returns that
''' function's result. The per-item functions take a KBN code ("AV", "DV", "LS", "LV", plus
''' "DVForPK" for DB pulldowns), pick a template from hinagataAffairsPartsFlutter, and return an
''' empty string for codes they do not handle. Several also call C_TextFormField用Controller編集,
''' C_TextFormField用ControllerForSrch編集 or C_HttpResponseFromStream編集 and discard the result, so a
''' call has effects beyond its return value. The List, AmendRegister and Detail builders take
''' finished fragment strings as arguments and fill page templates from hinagataAffairsFlutter.
''' </summary>
Module FlutterModule3

    'テーブル_フォーマットExcel項目定義の列順定数
    Const TBL略名col = 2

    '''' <summary>
    '''' Flutter の 3_06_1_List_昇順降順項目部品.txt の変換
    '''' </summary>
    '''' <param name="ITEM_NAME"></param>
    '''' <returns></returns>
    Public Function Flutter_hinagata_ListView_昇順降順項目(ByRef ITEM_NAME)
        ' VB array bounds are inclusive, so MapWK(1, 2) has rows 0–1 and columns 0–2. Only row 1
        ' is filled, with the marker in column 1 and its value in column 2, so row 0 and column 0
        ' stay Nothing. Every map in this module uses the same layout, starting at row 1.
        Dim MapWK(1, 2) As Object '変換マップ

        ' ITEM_NAME is stored as given, with no case conversion; the functions that also need an
        ' upper-camel form add a separate ITEM_NAME_BIG row.
        MapWK(1, 1) = "■{ITEM_NAME}■" : MapWK(1, 2) = ITEM_NAME

        ' The template comes from the page-level group hinagataAffairsFlutter, not the parts group
        ' that the per-item functions use. The function's return value is exactly what
        ' hinagataグループ名指定のhinagata変換 returns.
        Flutter_hinagata_ListView_昇順降順項目 = hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "3_06_1_List_昇順降順項目部品.txt", MapWK)

    End Function

    '''' <summary>
    '''' Flutter の 3_06_2_List_昇順降順項目タイトル部品.txt の変換
    '''' </summary>
    '''' <returns></returns>
    Public Function Flutter_hinagata_ListView_昇順降順項目タイトル(ByRef ITEM_NAME, ByRef ITEM_NAME_KANJI)
        ' The title variant needs two rows: the identifier and the display name, so the template
        ' can hold both.
        Dim MapWK(2, 2) As Object '変換マップ

        ' Row 1 carries the identifier and row 2 the display name; both are stored unchanged.
        MapWK(1, 1) = "■{ITEM_NAME}■" : MapWK(1, 2) = ITEM_NAME
        MapWK(2, 1) = "■{ITEM_NAME_KANJI}■" : MapWK(2, 2) = ITEM_NAME_KANJI

        ' There is no KBN switch here, so every call fills the same 3_06_2 template.
        Flutter_hinagata_ListView_昇順降順項目タイトル = hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "3_06_2_List_昇順降順項目タイトル部品.txt", MapWK)

    End Function

    '''' <summary>
    '''' Flutter の 3_00_hinagata_List.txt の変換
    '''' </summary>
    '''' <param name="TITLE"></param>
    '''' <param name="PRG_NAME"></param>
    '''' <returns></returns>
    Public Function Flutter_hinagata_List作成(ByRef TITLE, ByRef PRG_NAME, ByRef contentWidgets_SrchItems, ByRef contentWidgets_ListItems, ByRef A1_02_TextFormField用ControllersForListWK, ByRef A3_01_ParamPkeys, ByRef A3_02_PKEY_PARAMS, ByRef A3_03_FormPkeySets, ByRef A3_04_0_TextFormField用ControllerArgsFromSrchFormWK, ByRef A3_05_0_TextFormField用ControllerArgsForSrchFormWK, ByRef A3_06_1_List_昇順降順項目, ByRef A3_06_2_List_昇順降順項目タイトル, ByRef A3_07_List_PKEY_PARAMs)
        ' All 19 rows are used. Adding a marker means raising the first bound; assigning row 20
        ' into MapWK(19, 2) would throw an index-out-of-range error at run time.
        Dim MapWK(19, 2) As Object '変換マップ

        ' C_META_CHARSET and C_URL_SUFFIX are read from outside this function rather than passed
        ' in, so every page built while they hold the same values gets the same charset and URL
        ' suffix.
        MapWK(1, 1) = "■{META_CHARSET}■" : MapWK(1, 2) = C_META_CHARSET
        MapWK(2, 1) = "■{TITLE}■" : MapWK(2, 2) = TITLE
        MapWK(3, 1) = "■{PRG_NAME}■" : MapWK(3, 2) = PRG_NAME
        MapWK(4, 1) = "■{URL_SUFFIX}■" : MapWK(4, 2) = C_URL_SUFFIX

        ' The search-area and list-area widget fragments arrive already built and are inserted
        ' unchanged.
        MapWK(5, 1) = "■{contentWidgets_SrchItems}■" : MapWK(5, 2) = contentWidgets_SrchItems
        MapWK(6, 1) = "■{contentWidgets_ListItems}■" : MapWK(6, 2) = contentWidgets_ListItems

        ' The marker keeps the leading digits (1_02_...). The parameter carries an A prefix and a
        ' WK suffix because a VB identifier cannot start with a digit, so marker and parameter
        ' must be kept matched by hand when either is renamed.
        MapWK(7, 1) = "■{1_02_TextFormField用ControllersForList}■" : MapWK(7, 2) = A1_02_TextFormField用ControllersForListWK
        MapWK(8, 1) = "■{3_01_ParamPkeys}■" : MapWK(8, 2) = A3_01_ParamPkeys
        MapWK(9, 1) = "■{3_02_PKEY_PARAMS}■" : MapWK(9, 2) = A3_02_PKEY_PARAMS
        MapWK(10, 1) = "■{3_03_FormPkeySets}■" : MapWK(10, 2) = A3_03_FormPkeySets

        ' The From-form and For-form controller argument fragments fill two separate markers.
        MapWK(11, 1) = "■{3_04_0_TextFormField用ControllerArgsFromSrchForm}■" : MapWK(11, 2) = A3_04_0_TextFormField用ControllerArgsFromSrchFormWK
        MapWK(12, 1) = "■{3_05_0_TextFormField用ControllerArgsForSrchForm}■" : MapWK(12, 2) = A3_05_0_TextFormField用ControllerArgsForSrchFormWK

        ' One argument feeds three rows: row 12 holds it unchanged, row 13 holds it passed through
        ' 左側空白を増やす with 8, and row 14 with 10. Rows 13 and 14 are recomputed on each call from the
        ' same string, so the three copies cannot drift apart.
        MapWK(13, 1) = "■{3_05_0_TextFormField用ControllerArgsForSrchForm_Add8Sp}■" : MapWK(13, 2) = 左側空白を増やす(A3_05_0_TextFormField用ControllerArgsForSrchFormWK, 8)
        MapWK(14, 1) = "■{3_05_0_TextFormField用ControllerArgsForSrchForm_Add10Sp}■" : MapWK(14, 2) = 左側空白を増やす(A3_05_0_TextFormField用ControllerArgsForSrchFormWK, 10)

        ' The two sort-item fragments, typically built by the two small functions above, are
        ' inserted as they are.
        MapWK(15, 1) = "■{3_06_1_List_昇順降順項目}■" : MapWK(15, 2) = A3_06_1_List_昇順降順項目
        MapWK(16, 1) = "■{3_06_2_List_昇順降順項目タイトル}■" : MapWK(16, 2) = A3_06_2_List_昇順降順項目タイトル

        ' The primary-key parameter fragment for the list is passed straight through.
        MapWK(17, 1) = "■{3_07_List_PKEY_PARAMs}■" : MapWK(17, 2) = A3_07_List_PKEY_PARAMs

        ' PRG_NAME_BIG is not a parameter. It is derived on each call with キャメル変換Forキャメル(PRG_NAME,
        ' True), so the template receives both PRG_NAME and this derived form from one argument.
        MapWK(18, 1) = "■{PRG_NAME_BIG}■" : MapWK(18, 2) = キャメル変換Forキャメル(PRG_NAME, True)
        ' The table name is read from row 1, column 3 of whatever sheet Cells refers to at call
        ' time and lowercased by LCase. For example, a cell holding "M_ITEM" yields "m_item". The
        ' output therefore depends on the active sheet when the call is made.
        MapWK(19, 1) = "■{table_name}■" : MapWK(19, 2) = LCase(Cells(1, 3))

        ' The page template 3_00_hinagata_List.txt is filled with all 19 rows in a single call.
        Flutter_hinagata_List作成 = hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "3_00_hinagata_List.txt", MapWK)

    End Function

    '''' <summary>
    '''' Flutter の 1_00_hinagata_RegisterAmend.txt の変換
    '''' </summary>
    '''' <param name="TITLE"></param>
    '''' <param name="PRG_NAME"></param>
    '''' <returns></returns>
    Public Function Flutter_hinagata_AmendRegister作成(ByRef TITLE, ByRef PRG_NAME, ByRef DETAILS, ByRef A1_01_MultipartFile用importWK, ByRef A1_02_TextFormField用ControllersWK, ByRef A1_03_0_TextFormField用ControllerArgsFromFormWK, ByRef A1_04_0_TextFormField用ControllerArgsForFormWK, ByRef A1_05_HttpPostOrHttpResponseFromStream)
        ' All 14 rows are filled; row 5's value is chosen by the If below.
        Dim MapWK(14, 2) As Object '変換マップ

        ' Charset, title, program name and URL suffix take the same first four rows as in the List
        ' and Detail builders.
        MapWK(1, 1) = "■{META_CHARSET}■" : MapWK(1, 2) = C_META_CHARSET
        MapWK(2, 1) = "■{TITLE}■" : MapWK(2, 2) = TITLE
        MapWK(3, 1) = "■{PRG_NAME}■" : MapWK(3, 2) = PRG_NAME
        MapWK(4, 1) = "■{URL_SUFFIX}■" : MapWK(4, 2) = C_URL_SUFFIX
        ' The marker is set in both branches, so it is always present. Its value is "*" only when
        ' C_HISSU_HYOUJI equals "*" exactly; any other value, including an empty string, leaves it
        ' empty.
        If C_HISSU_HYOUJI = "*" Then
            MapWK(5, 1) = "■{C_HISSU_HYOUJI_ANNAI}■" : MapWK(5, 2) = "*"
        Else
            MapWK(5, 1) = "■{C_HISSU_HYOUJI_ANNAI}■" : MapWK(5, 2) = ""
        End If
        ' DETAILS is the already-built body fragment, inserted unchanged.
        MapWK(6, 1) = "■{DETAILS}■" : MapWK(6, 2) = DETAILS
        ' The upper-camel program name is derived here as in the List builder, not passed in.
        MapWK(7, 1) = "■{PRG_NAME_BIG}■" : MapWK(7, 2) = キャメル変換Forキャメル(PRG_NAME, True)
        ' The multipart import fragment is passed in by the caller and inserted as given.
        MapWK(8, 1) = "■{1_01_MultipartFile用import}■" : MapWK(8, 2) = A1_01_MultipartFile用importWK
        MapWK(9, 1) = "■{1_02_TextFormField用Controllers}■" : MapWK(9, 2) = A1_02_TextFormField用ControllersWK
        MapWK(10, 1) = "■{1_03_TextFormField用ControllerArgsFromForm}■" : MapWK(10, 2) = A1_03_0_TextFormField用ControllerArgsFromFormWK

        ' The _Add8Sp marker is not a substring of the plain marker, nor the other way round,
        ' because each ends in "}■" right after a different word. So rows 11 and 12 cannot match
        ' each other's text. Row 11 holds the argument passed through 左側空白を増やす with 8, and row 12
        ' holds the raw argument.
        MapWK(11, 1) = "■{1_04_TextFormField用ControllerArgsForForm_Add8Sp}■" : MapWK(11, 2) = 左側空白を増やす(A1_04_0_TextFormField用ControllerArgsForFormWK, 8)
        MapWK(12, 1) = "■{1_04_TextFormField用ControllerArgsForForm}■" : MapWK(12, 2) = A1_04_0_TextFormField用ControllerArgsForFormWK

        ' The HTTP post or response fragment is passed in whole.
        MapWK(13, 1) = "■{1_05_HttpPostOrHttpResponseFromStream}■" : MapWK(13, 2) = A1_05_HttpPostOrHttpResponseFromStream

        ' The table name is read from the same cell as in the List builder, so both pages agree
        ' whenever the sheet is unchanged between calls.
        MapWK(14, 1) = "■{table_name}■" : MapWK(14, 2) = LCase(Cells(1, 3))

        ' The page template 1_00_hinagata_RegisterAmend.txt is filled from hinagataAffairsFlutter.
        Flutter_hinagata_AmendRegister作成 = hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "1_00_hinagata_RegisterAmend.txt", MapWK)

    End Function

    '''' <summary>
    '''' Flutter の 2_00_hinagata_Detail.txt の変換
    '''' </summary>
    '''' <param name="TITLE"></param>
    '''' <param name="PRG_NAME"></param>
    '''' <returns></returns>
    Public Function Flutter_hinagata_Detail作成(ByRef TITLE, PRG_NAME, ByRef HREF_PKEY_PARAMS, ByRef DETAILS, ByRef A2_03_FormPkeySets)
        ' PRG_NAME has no ByRef, so VB passes it ByVal, unlike the other parameters. Nothing in
        ' this function assigns a parameter, so the difference has no effect on the result.
        Dim MapWK(9, 2) As Object '変換マップ

        MapWK(1, 1) = "■{META_CHARSET}■" : MapWK(1, 2) = C_META_CHARSET
        MapWK(2, 1) = "■{TITLE}■" : MapWK(2, 2) = TITLE
        MapWK(3, 1) = "■{PRG_NAME}■" : MapWK(3, 2) = PRG_NAME
        MapWK(4, 1) = "■{URL_SUFFIX}■" : MapWK(4, 2) = C_URL_SUFFIX

        ' HREF_PKEY_PARAMS is passed through untouched; the caller builds the key parameter text.
        MapWK(5, 1) = "■{HREF_PKEY_PARAMS}■" : MapWK(5, 2) = HREF_PKEY_PARAMS
        MapWK(6, 1) = "■{DETAILS}■" : MapWK(6, 2) = DETAILS
        MapWK(7, 1) = "■{PRG_NAME_BIG}■" : MapWK(7, 2) = キャメル変換Forキャメル(PRG_NAME, True)
        MapWK(8, 1) = "■{table_name}■" : MapWK(8, 2) = LCase(Cells(1, 3))
        ' Row 9 carries the primary-key form settings fragment for the detail page.
        MapWK(9, 1) = "■{2_03_FormPkeySets}■" : MapWK(9, 2) = A2_03_FormPkeySets

        ' The detail page template is filled from hinagataAffairsFlutter; there is no KBN
        ' branching.
        Flutter_hinagata_Detail作成 = hinagataグループ名指定のhinagata変換(hinagataAffairsFlutter, "2_00_hinagata_Detail.txt", MapWK)

    End Function

    '''' <summary>
    '''' Flutter の 数字項目FromTo の変換
    '''' </summary>
    '''' <param name="ITEM_NAME_KANJI"></param>
    '''' <param name="ITEM_HISSU"></param>
    '''' <param name="ITEM_NAME"></param>
    ''''' <param name="ITEM_SIZE"></param>
    ''''' <param name="ITEM_MAX_SIZE"></param>
    '''' <param name="ITEM_ZOKUSEI"></param>
    '''' <param name="ITEM_KETA"></param>
    '''' <param name="ITEM_LIKE"></param>
    '''' <param name="PRG_NAME"></param>
    '''' <returns></returns>
    Public Function Flutter_hinagata_数字項目FromTo01(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef ITEM_NAME, ByRef ITEM_SIZE, ByRef ITEM_MAX_SIZE, ByRef ITEM_ZOKUSEI, ByRef ITEM_KETA, ByRef ITEM_LIKE, ByRef PRG_NAME)

        ' The 11 rows are filled for every KBN, even though only "LS" produces output.
        Dim MapWK(11, 2) As Object '変換マップ

        MapWK(1, 1) = "■{ITEM_NAME_KANJI}■" : MapWK(1, 2) = ITEM_NAME_KANJI
        MapWK(2, 1) = "■{ITEM_HISSU}■" : MapWK(2, 2) = ITEM_HISSU
        MapWK(3, 1) = "■{ITEM_NAME}■" : MapWK(3, 2) = ITEM_NAME
        MapWK(4, 1) = "■{ITEM_SIZE}■" : MapWK(4, 2) = ITEM_SIZE
        MapWK(5, 1) = "■{ITEM_MAX_SIZE}■" : MapWK(5, 2) = ITEM_MAX_SIZE
        MapWK(6, 1) = "■{ITEM_ZOKUSEI}■" : MapWK(6, 2) = ITEM_ZOKUSEI
        MapWK(7, 1) = "■{ITEM_KETA}■" : MapWK(7, 2) = ITEM_KETA
        MapWK(8, 1) = "■{ITEM_LIKE}■" : MapWK(8, 2) = ITEM_LIKE

        ' CLASS_NAME comes from C_CLASS_NAME, read from outside the function.
        MapWK(9, 1) = "■{CLASS_NAME}■" : MapWK(9, 2) = C_CLASS_NAME

        MapWK(10, 1) = "■{ITEM_NAME_BIG}■" : MapWK(10, 2) = キャメル変換Forキャメル(ITEM_NAME, True)
        MapWK(11, 1) = "■{PRG_NAME}■" : MapWK(11, 2) = PRG_NAME

        ' Only "LS" yields text. After filling the template, it registers two search controllers
        ' by appending "From" and "To" to ITEM_NAME; for example, ITEM_NAME "price" registers
        ' "priceFrom" and then "priceTo". The comparison is a late-bound string comparison, and
        ' under the default binary comparison "ls" does not match.
        If KBN = "LS" Then
            'Flutter数字ＦｒｏｍＴｏ用 変換
            Flutter_hinagata_数字項目FromTo01 = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_通常項目FromTo01.txt", MapWK)

            'Flutter TextFormField用ControllerForSrch の 編集
            C_TextFormField用ControllerForSrch編集(ITEM_NAME & "From")

            'Flutter TextFormField用ControllerForSrch の 編集
            C_TextFormField用ControllerForSrch編集(ITEM_NAME & "To")
        Else
            ' Any KBN other than "LS" returns an empty string and registers no controllers.
            Flutter_hinagata_数字項目FromTo01 = ""
        End If

    End Function

    '''' <summary>
    '''' Flutter の 通常項目FromTo の変換
    '''' </summary>
    '''' <param name="ITEM_NAME_KANJI"></param>
    '''' <param name="ITEM_HISSU"></param>
    '''' <param name="ITEM_NAME"></param>
    ''''' <param name="ITEM_SIZE"></param>
    ''''' <param name="ITEM_MAX_SIZE"></param>
    '''' <param name="ITEM_ZOKUSEI"></param>
    '''' <param name="ITEM_KETA"></param>
    '''' <param name="ITEM_LIKE"></param>
    '''' <param name="PRG_NAME"></param>
    '''' <returns></returns>
    Public Function Flutter_hinagata_通常項目FromTo01(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef ITEM_NAME, ByRef ITEM_SIZE, ByRef ITEM_MAX_SIZE, ByRef ITEM_ZOKUSEI, ByRef ITEM_KETA, ByRef ITEM_LIKE, ByRef PRG_NAME)

        ' The map layout is identical to the numeric From/To function above, row for row.
        Dim MapWK(11, 2) As Object '変換マップ

        ' Rows 1–8 copy the item attributes unchanged into their matching markers.
        MapWK(1, 1) = "■{ITEM_NAME_KANJI}■" : MapWK(1, 2) = ITEM_NAME_KANJI
        MapWK(2, 1) = "■{ITEM_HISSU}■" : MapWK(2, 2) = ITEM_HISSU
        MapWK(3, 1) = "■{ITEM_NAME}■" : MapWK(3, 2) = ITEM_NAME
        MapWK(4, 1) = "■{ITEM_SIZE}■" : MapWK(4, 2) = ITEM_SIZE
        MapWK(5, 1) = "■{ITEM_MAX_SIZE}■" : MapWK(5, 2) = ITEM_MAX_SIZE
        MapWK(6, 1) = "■{ITEM_ZOKUSEI}■" : MapWK(6, 2) = ITEM_ZOKUSEI
        MapWK(7, 1) = "■{ITEM_KETA}■" : MapWK(7, 2) = ITEM_KETA
        MapWK(8, 1) = "■{ITEM_LIKE}■" : MapWK(8, 2) = ITEM_LIKE

        ' CLASS_NAME is taken from C_CLASS_NAME, the same source as the numeric variant.
        MapWK(9, 1) = "■{CLASS_NAME}■" : MapWK(9, 2) = C_CLASS_NAME

        ' ITEM_NAME_BIG is derived from ITEM_NAME with the upper-camel flag True.
        MapWK(10, 1) = "■{ITEM_NAME_BIG}■" : MapWK(10, 2) = キャメル変換Forキャメル(ITEM_NAME, True)
        MapWK(11, 1) = "■{PRG_NAME}■" : MapWK(11, 2) = PRG_NAME

        ' The same template file and the same From/To controller pair are used as in
        ' Flutter_hinagata_数字項目FromTo01, so the two functions currently give identical output and
        ' side effects for the same arguments.
        If KBN = "LS" Then
            'Flutter数字ＦｒｏｍＴｏ用 変換
            Flutter_hinagata_通常項目FromTo01 = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_通常項目FromTo01.txt", MapWK)

            'Flutter TextFormField用ControllerForSrch の 編集
            C_TextFormField用ControllerForSrch編集(ITEM_NAME & "From")

            'Flutter TextFormField用ControllerForSrch の 編集
            C_TextFormField用ControllerForSrch編集(ITEM_NAME & "To")
        Else
            ' Any non-"LS" code returns an empty string.
            Flutter_hinagata_通常項目FromTo01 = ""
        End If


    End Function

    '''' <summary>
    '''' Flutter の 通常項目 の変換
    '''' </summary>
    '''' <param name="KBN"></param>
    '''' <param name="ITEM_NAME_KANJI"></param>
    '''' <param name="ITEM_HISSU"></param>
    '''' <param name="ITEM_NAME"></param>
    ''''' <param name="ITEM_SIZE"></param>
    ''''' <param name="ITEM_MAX_SIZE"></param>
    '''' <param name="ITEM_ZOKUSEI"></param>
    '''' <param name="ITEM_KETA"></param>
    '''' <param name="ITEM_LIKE"></param>
    '''' <param name="PRG_NAME"></param>
    '''' <returns></returns>
    Public Function Flutter_hinagata_通常項目01(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef ITEM_NAME, ByRef ITEM_SIZE, ByRef ITEM_MAX_SIZE, ByRef ITEM_ZOKUSEI, ByRef ITEM_KETA, ByRef ITEM_LIKE, ByRef TD_PERCENT, ByRef COLSPAN, ByRef PRG_NAME, ByRef StringOrLong)

        ' Row 13 is declared but not filled here. Unlike the From/To functions, there is no
        ' ITEM_NAME_BIG row.
        Dim MapWK(13, 2) As Object '変換マップ

        MapWK(1, 1) = "■{ITEM_NAME_KANJI}■" : MapWK(1, 2) = ITEM_NAME_KANJI
        MapWK(2, 1) = "■{ITEM_HISSU}■" : MapWK(2, 2) = ITEM_HISSU
        MapWK(3, 1) = "■{ITEM_NAME}■" : MapWK(3, 2) = ITEM_NAME
        MapWK(4, 1) = "■{ITEM_SIZE}■" : MapWK(4, 2) = ITEM_SIZE
        MapWK(5, 1) = "■{ITEM_MAX_SIZE}■" : MapWK(5, 2) = ITEM_MAX_SIZE
        MapWK(6, 1) = "■{ITEM_ZOKUSEI}■" : MapWK(6, 2) = ITEM_ZOKUSEI
        MapWK(7, 1) = "■{ITEM_KETA}■" : MapWK(7, 2) = ITEM_KETA
        MapWK(8, 1) = "■{ITEM_LIKE}■" : MapWK(8, 2) = ITEM_LIKE

        ' TD_PERCENT and COLSPAN are passed through as given.
        MapWK(9, 1) = "■{TD_PERCENT}■" : MapWK(9, 2) = TD_PERCENT
        MapWK(10, 1) = "■{COLSPAN}■" : MapWK(10, 2) = COLSPAN

        ' CLASS_NAME comes from C_CLASS_NAME, which is read from outside the function.
        MapWK(11, 1) = "■{CLASS_NAME}■" : MapWK(11, 2) = C_CLASS_NAME
        MapWK(12, 1) = "■{PRG_NAME}■" : MapWK(12, 2) = PRG_NAME

        ' "AV" fills the AmendView template, registers ITEM_NAME as a form controller, then calls
        ' C_HttpResponseFromStream編集 with "int" when StringOrLong is exactly "int" and ""
        ' otherwise. For example, "int" passes "int", while "String" passes "". Both IIf branches
        ' are constants, so evaluating both costs nothing.
        If KBN = "AV" Then
            '変換
            Flutter_hinagata_通常項目01 = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_通常項目01.txt", MapWK)

            'Flutter TextFormField用Controller の 編集
            C_TextFormField用Controller編集(ITEM_NAME)

            'Flutter Controllerに対するデータ設定
            C_HttpResponseFromStream編集(ITEM_NAME, IIf(StringOrLong = "int", "int", ""))
        ElseIf KBN = "DV" Then

            ' "DV" only fills a template and registers nothing.
            Flutter_hinagata_通常項目01 = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_DetailView_通常項目01.txt", MapWK)

        ElseIf KBN = "LS" Then
            '変換
            Flutter_hinagata_通常項目01 = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_通常項目01.txt", MapWK)

            'Flutter TextFormField用ControllerForSrch の 編集
            C_TextFormField用ControllerForSrch編集(ITEM_NAME)
        ElseIf KBN = "LV" Then

            ' Every LV template name in this module begins with hinagata_ListlView_, and a renamed
            ' template file must match that name exactly.
            Flutter_hinagata_通常項目01 = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListlView_通常項目01.txt", MapWK)

        Else

            ' Unknown KBN values, including "DVForPK", return an empty string here.
            Flutter_hinagata_通常項目01 = ""

        End If

    End Function

    ''' <summary>
    ''' Handles a year-month-day range item. It builds a five-row map but produces text only for
    ''' "LS", and unlike the FromTo01 functions it registers no controllers.
    ''' </summary>
    Public Function Flutter_hinagata_年月日FromTo02(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef ITEM_NAME, ByRef PRG_NAME)

        ' Only five rows are needed: display name, required mark, identifier, its upper-camel form
        ' and the program name.
        Dim MapWK(5, 2) As Object '変換マップ

        MapWK(1, 1) = "■{ITEM_NAME_KANJI}■" : MapWK(1, 2) = ITEM_NAME_KANJI
        MapWK(2, 1) = "■{ITEM_HISSU}■" : MapWK(2, 2) = ITEM_HISSU
        MapWK(3, 1) = "■{ITEM_NAME}■" : MapWK(3, 2) = ITEM_NAME
        ' ITEM_NAME_BIG is derived with キャメル変換Forキャメル, as in the FromTo01 functions.
        MapWK(4, 1) = "■{ITEM_NAME_BIG}■" : MapWK(4, 2) = キャメル変換Forキャメル(ITEM_NAME, True)

        MapWK(5, 1) = "■{PRG_NAME}■" : MapWK(5, 2) = PRG_NAME

        ' Each KBN has its own branch, but "AV", "DV" and "LV" all return an empty string.
        If KBN = "AV" Then

            Flutter_hinagata_年月日FromTo02 = ""

        ElseIf KBN = "DV" Then

            Flutter_hinagata_年月日FromTo02 = ""

        ElseIf KBN = "LS" Then

            ' The only branch that fills a template.
            Flutter_hinagata_年月日FromTo02 = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_年月日FromTo02.txt", MapWK)

        ElseIf KBN = "LV" Then

            Flutter_hinagata_年月日FromTo02 = ""

        Else
            ' Codes outside the four named ones also return an empty string.
            Flutter_hinagata_年月日FromTo02 = ""
        End If


    End Function


    '''' <summary>
    '''' Flutter の 日付項目 の変換
    '''' </summary>
    '''' <param name="ITEM_NAME_KANJI"></param>
    '''' <param name="ITEM_HISSU"></param>
    '''' <param name="ITEM_NAME"></param>
    ''''' <param name="ITEM_SIZE"></param>
    ''''' <param name="ITEM_MAX_SIZE"></param>
    '''' <param name="ITEM_ZOKUSEI"></param>
    '''' <param name="ITEM_KETA"></param>
    '''' <param name="ITEM_LIKE"></param>
    '''' <returns></returns>
    Public Function Flutter_hinagata_通常項目date(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef ITEM_NAME, ByRef ITEM_SIZE, ByRef ITEM_MAX_SIZE, ByRef ITEM_ZOKUSEI, ByRef ITEM_KETA, ByRef ITEM_LIKE, ByRef TD_PERCENT, ByRef COLSPAN, ByRef PRG_NAME)

        ' 14 rows are declared and rows 1–12 are filled.
        Dim MapWK(14, 2) As Object '変換マップ

        MapWK(1, 1) = "■{ITEM_NAME_KANJI}■" : MapWK(1, 2) = ITEM_NAME_KANJI
        MapWK(2, 1) = "■{ITEM_HISSU}■" : MapWK(2, 2) = ITEM_HISSU
        MapWK(3, 1) = "■{ITEM_NAME}■" : MapWK(3, 2) = ITEM_NAME
        MapWK(4, 1) = "■{ITEM_SIZE}■" : MapWK(4, 2) = ITEM_SIZE
        MapWK(5, 1) = "■{ITEM_MAX_SIZE}■" : MapWK(5, 2) = ITEM_MAX_SIZE
        MapWK(6, 1) = "■{ITEM_ZOKUSEI}■" : MapWK(6, 2) = ITEM_ZOKUSEI
        MapWK(7, 1) = "■{ITEM_KETA}■" : MapWK(7, 2) = ITEM_KETA
        MapWK(8, 1) = "■{ITEM_LIKE}■" : MapWK(8, 2) = ITEM_LIKE

        ' The table-cell width markers are passed through unchanged.
        MapWK(9, 1) = "■{TD_PERCENT}■" : MapWK(9, 2) = TD_PERCENT

        MapWK(10, 1) = "■{COLSPAN}■" : MapWK(10, 2) = COLSPAN

        ' CLASS_NAME and PRG_NAME fill rows 11 and 12.
        MapWK(11, 1) = "■{CLASS_NAME}■" : MapWK(11, 2) = C_CLASS_NAME
        MapWK(12, 1) = "■{PRG_NAME}■" : MapWK(12, 2) = PRG_NAME

        ' For "AV", the date template is filled and C_HttpResponseFromStream編集 is called with
        ' "Datetime". Unlike Flutter_hinagata_通常項目01, no C_TextFormField用Controller編集 call is
        ' made.
        If KBN = "AV" Then
            '変換
            Flutter_hinagata_通常項目date = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_通常項目date.txt", MapWK)

            'Flutter Controllerに対するデータ設定
            C_HttpResponseFromStream編集(ITEM_NAME, "Datetime")

        ElseIf KBN = "DV" Then

            ' A DetailView template with a time part is chosen only when ITEM_ZOKUSEI is exactly
            ' "タイムスタンプ"; any other attribute value gets the plain date template.
            If ITEM_ZOKUSEI = "タイムスタンプ" Then

                Flutter_hinagata_通常項目date = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_DetailView_通常項目dateTime.txt", MapWK)

            Else

                Flutter_hinagata_通常項目date = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_DetailView_通常項目date.txt", MapWK)

            End If


        ElseIf KBN = "LS" Then
            '変換
            Flutter_hinagata_通常項目date = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_通常項目date.txt", MapWK)

        ElseIf KBN = "LV" Then

            ' The same "タイムスタンプ" test chooses between the dateTime and date list templates.
            If ITEM_ZOKUSEI = "タイムスタンプ" Then

                Flutter_hinagata_通常項目date = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListlView_通常項目dateTime.txt", MapWK)

            Else
                Flutter_hinagata_通常項目date = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListlView_通常項目date.txt", MapWK)

            End If

        Else

            ' Codes other than the four handled ones return an empty string.
            Flutter_hinagata_通常項目date = ""

        End If

    End Function

    '''' <summary>
    '''' Flutter の ラジオボタン 項目 の変換
    '''' </summary>
    '''' <param name="ITEM_NAME_KANJI"></param>
    '''' <param name="ITEM_HISSU"></param>
    '''' <param name="CODE_ID"></param>
    '''' <param name="ITEM_NAME"></param>
    '''' <param name="TD_PERCENT"></param>
    '''' <param name="COLSPAN"></param>
    '''' <returns></returns>
    Public Function Flutter_hinagata_ラジオボタン(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef CODE_ID, ByRef ITEM_NAME, ByRef ROW_ITEM_SU, ByRef TD_PERCENT, ByRef COLSPAN, ByRef PRG_NAME)

        ' 15 rows are declared and rows 1–13 are filled.
        Dim MapWK(15, 2) As Object '変換マップ

        MapWK(1, 1) = "■{ITEM_NAME_KANJI}■" : MapWK(1, 2) = ITEM_NAME_KANJI
        MapWK(2, 1) = "■{ITEM_HISSU}■" : MapWK(2, 2) = ITEM_HISSU
        MapWK(3, 1) = "■{CODE_ID}■" : MapWK(3, 2) = CODE_ID
        MapWK(4, 1) = "■{ITEM_NAME}■" : MapWK(4, 2) = ITEM_NAME

        ' CHECK_OPT is "" when ITEM_HISSU is non-empty and "未選択" when it is empty. For example,
        ' ITEM_HISSU "*" gives "", while "" gives "未選択".
        MapWK(5, 1) = "■{CHECK_OPT}■" : MapWK(5, 2) = IIf(ITEM_HISSU <> "", "", "未選択")

        MapWK(6, 1) = "■{TD_PERCENT}■" : MapWK(6, 2) = TD_PERCENT

        MapWK(7, 1) = "■{COLSPAN}■" : MapWK(7, 2) = COLSPAN

        ' ALL_SELECT is a fixed label and does not depend on any argument.
        MapWK(8, 1) = "■{ALL_SELECT}■" : MapWK(8, 2) = "全て"

        ' ROW_ITEM_SU is passed through untouched; here it is a string for the template.
        MapWK(9, 1) = "■{ROW_ITEM_SU}■" : MapWK(9, 2) = ROW_ITEM_SU

        ' MENU_DIR comes from C_MENU_DIR, read from outside the function.
        MapWK(10, 1) = "■{MENU_DIR}■" : MapWK(10, 2) = C_MENU_DIR

        ' The marker is spelled DEFULT_VAL and must match the template's spelling exactly. Its
        ' value comes from C_必須ディフォルト.
        MapWK(11, 1) = "■{DEFULT_VAL}■" : MapWK(11, 2) = C_必須ディフォルト
        ' ITEM_NAME_BIG is derived from ITEM_NAME here rather than passed in.
        MapWK(12, 1) = "■{ITEM_NAME_BIG}■" : MapWK(12, 2) = キャメル変換Forキャメル(ITEM_NAME, True)
        MapWK(13, 1) = "■{PRG_NAME}■" : MapWK(13, 2) = PRG_NAME

        ' "AV" fills the radio template and calls C_HttpResponseFromStream編集 with an empty type,
        ' with no controller registration. "DV" and "LV" reuse the shared コード値 templates that
        ' Flutter_hinagata_プルダウン also uses.
        If KBN = "AV" Then
            '変換
            Flutter_hinagata_ラジオボタン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_ラジオボタン.txt", MapWK)

            'Flutter Controllerに対するデータ設定
            C_HttpResponseFromStream編集(ITEM_NAME, "")
        ElseIf KBN = "DV" Then
            '変換
            Flutter_hinagata_ラジオボタン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_DetailView_コード値.txt", MapWK)
        ElseIf KBN = "LS" Then
            '変換
            Flutter_hinagata_ラジオボタン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_ラジオボタン.txt", MapWK)
        ElseIf KBN = "LV" Then
            '変換
            Flutter_hinagata_ラジオボタン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListlView_コード値.txt", MapWK)
        Else

            ' Unhandled codes return an empty string.
            Flutter_hinagata_ラジオボタン = ""

        End If

    End Function

    '''' <summary>
    '''' Flutter の プルダウン 項目 の変換
    '''' </summary>
    '''' <param name="ITEM_NAME_KANJI"></param>
    '''' <param name="ITEM_HISSU"></param>
    '''' <param name="CODE_ID"></param>
    '''' <param name="ITEM_NAME"></param>
    '''' <param name="TD_PERCENT"></param>
    '''' <param name="COLSPAN"></param>
    '''' <param name="内容Array"></param>
    '''' <returns></returns>
    Public Function Flutter_hinagata_DBプルダウン(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef CODE_ID, ByRef ITEM_NAME, ByRef TD_PERCENT, ByRef COLSPAN, ByRef 内容Array, ByRef DBコード項目Array, ByRef PRG_NAME, ByRef ITEM_SIZE, ByRef ITEM_MAX_SIZE, ByRef StringOrLong)

        ' All 31 rows are filled; rows 10–18 and 24–26 get their values in later steps.
        Dim MapWK(31, 2) As Object '変換マップ
        ' DBコード項目情報 holds the row index returned by DBコード項目情報作成. A value below 1 is treated as "no
        ' entry", and any other value is used as the first index into DBコード項目Array.
        Dim DBコード項目情報 As Object
        ' The dictionary is fetched from DbElement達マップ by CODE_ID and provides the lrgName,
        ' midName and smlName values.
        Dim DbAjaxElementDictionary As Scripting.Dictionary

        ' The lookup runs before the map is filled, because rows 10–18 and the Ajax flags depend
        ' on its result.
        DBコード項目情報 = DBコード項目情報作成(ITEM_NAME, DBコード項目Array)

        MapWK(1, 1) = "■{ITEM_NAME_KANJI}■" : MapWK(1, 2) = ITEM_NAME_KANJI
        MapWK(2, 1) = "■{ITEM_HISSU}■" : MapWK(2, 2) = ITEM_HISSU
        MapWK(3, 1) = "■{CODE_ID}■" : MapWK(3, 2) = CODE_ID
        MapWK(4, 1) = "■{ITEM_NAME}■" : MapWK(4, 2) = ITEM_NAME

        ' SELECT_OPT receives "---未選択---" whether or not ITEM_HISSU is empty.
        MapWK(5, 1) = "■{SELECT_OPT}■" : MapWK(5, 2) = IIf(ITEM_HISSU <> "", "---未選択---", "---未選択---")

        MapWK(6, 1) = "■{TD_PERCENT}■" : MapWK(6, 2) = TD_PERCENT

        MapWK(7, 1) = "■{COLSPAN}■" : MapWK(7, 2) = COLSPAN

        MapWK(8, 1) = "■{ALL_SELECT}■" : MapWK(8, 2) = "全て"
        MapWK(9, 1) = "■{DEFULT_VAL}■" : MapWK(9, 2) = C_必須ディフォルト

        ' Keys for rows 10–18 are set unconditionally, so the markers exist even when the values
        ' below are blank.
        MapWK(10, 1) = "■{LRG_ITEM_NAME}■"
        MapWK(11, 1) = "■{MID_ITEM_NAME}■"
        MapWK(12, 1) = "■{SML_ITEM_NAME}■"
        MapWK(13, 1) = "■{LRG_ITEM_NAME_KANJI}■"
        MapWK(14, 1) = "■{MID_ITEM_NAME_KANJI}■"
        MapWK(15, 1) = "■{SML_ITEM_NAME_KANJI}■"
        MapWK(16, 1) = "■{LRG_CONDITION}■"
        MapWK(17, 1) = "■{MID_CONDITION}■"
        MapWK(18, 1) = "■{SML_CONDITION}■"

        ' When no entry is found (index < 1), all nine level name, display name and condition
        ' values become empty strings.
        If DBコード項目情報 < 1 Then
            MapWK(10, 2) = ""
            MapWK(11, 2) = ""
            MapWK(12, 2) = ""
            MapWK(13, 2) = ""
            MapWK(14, 2) = ""
            MapWK(15, 2) = ""
            MapWK(16, 2) = ""
            MapWK(17, 2) = ""
            MapWK(18, 2) = ""
        Else
            ' DBコード項目Array is indexed (entry, field, level). Field 2 holds identifiers, field 3
            ' display names, field 4 conditions and field 5 the input mode. Levels 1, 2 and 3 map
            ' to LRG, MID and SML. For example, (n, 2, 2) is the MID identifier of entry n.
            MapWK(10, 2) = DBコード項目Array(DBコード項目情報, 2, 1)

            MapWK(11, 2) = DBコード項目Array(DBコード項目情報, 2, 2)
            MapWK(12, 2) = DBコード項目Array(DBコード項目情報, 2, 3)

            ' Field 3 fills the three display-name markers, in large, middle, small order.
            MapWK(13, 2) = DBコード項目Array(DBコード項目情報, 3, 1)
            MapWK(14, 2) = DBコード項目Array(DBコード項目情報, 3, 2)
            MapWK(15, 2) = DBコード項目Array(DBコード項目情報, 3, 3)

            ' Field 4 fills the three condition markers, again in large, middle, small order.
            MapWK(16, 2) = DBコード項目Array(DBコード項目情報, 4, 1)
            MapWK(17, 2) = DBコード項目Array(DBコード項目情報, 4, 2)
            MapWK(18, 2) = DBコード項目Array(DBコード項目情報, 4, 3)
        End If

        MapWK(19, 1) = "■{PRG_NAME}■" : MapWK(19, 2) = PRG_NAME
        MapWK(20, 1) = "■{ITEM_NAME_BIG}■" : MapWK(20, 2) = キャメル変換Forキャメル(ITEM_NAME, True)

        ' Item(CODE_ID) is looked up without a prior Exists check, so the CODE_ID must already be
        ' a key of DbElement達マップ.
        DbAjaxElementDictionary = DbElement達マップ.Item(CODE_ID)
        MapWK(21, 1) = "■{lrgName}■" : MapWK(21, 2) = DbAjaxElementDictionary.Item("■{lrgName}■")
        MapWK(22, 1) = "■{midName}■" : MapWK(22, 2) = DbAjaxElementDictionary.Item("■{midName}■")
        MapWK(23, 1) = "■{smlName}■" : MapWK(23, 2) = DbAjaxElementDictionary.Item("■{smlName}■")
        ' The three SelKbn rows start empty, and each becomes "1" below only when its level's
        ' field-5 mode equals "検索・入力Ajax".
        MapWK(24, 1) = "■{lrgSelKbn}■" : MapWK(24, 2) = "" '次の行で設定
        MapWK(25, 1) = "■{midSelKbn}■" : MapWK(25, 2) = "" '次の行で設定
        MapWK(26, 1) = "■{smlSelKbn}■" : MapWK(26, 2) = "" '次の行で設定
        ' Level 1: large-category flag. For example, modes ("検索・入力Ajax", "", "") give lrgSelKbn
        ' "1" and leave the other two empty.
        If DBコード項目Array(DBコード項目情報, 5, 1) = "検索・入力Ajax" Then
            MapWK(24, 2) = "1"
        End If

        If DBコード項目Array(DBコード項目情報, 5, 2) = "検索・入力Ajax" Then
            MapWK(25, 2) = "1"
        End If

        If DBコード項目Array(DBコード項目情報, 5, 3) = "検索・入力Ajax" Then
            MapWK(26, 2) = "1"
        End If

        ' StringOrLong is passed through, and also drives the two wrapper rows below.
        MapWK(27, 1) = "■{StringOrLong}■" : MapWK(27, 2) = StringOrLong

        MapWK(28, 1) = "■{ITEM_SIZE}■" : MapWK(28, 2) = ITEM_SIZE
        MapWK(29, 1) = "■{ITEM_MAX_SIZE}■" : MapWK(29, 2) = ITEM_MAX_SIZE

        ' With "int", the mae and ura values are "CommUtils.chgToString(" and ")", so text placed
        ' between the two markers becomes CommUtils.chgToString(value). For any other type, both
        ' are empty and the value is left bare.
        MapWK(30, 1) = "■{chgToString_mae}■" : MapWK(30, 2) = IIf(StringOrLong = "int", "CommUtils.chgToString(", "")
        MapWK(31, 1) = "■{chgToString_ura}■" : MapWK(31, 2) = IIf(StringOrLong = "int", ")", "")


        ' The result is preset to an empty string, so any branch below that matches no category
        ' (for example, 内容Array(3) holding some other text) returns "".
        Flutter_hinagata_DBプルダウン = ""

        ' "AV" first splits on whether any level uses the Ajax mode, then on 内容Array(3) and on
        ' which of the middle and small identifiers are non-empty. The split decides between the
        ' 大中小, 大中 and single-level template families.
        If KBN = "AV" Then

            ' Or evaluates all three tests. A single Ajax level anywhere selects the Ajax template
            ' family for every level of this item.
            If DBコード項目Array(DBコード項目情報, 5, 1) = "検索・入力Ajax" Or DBコード項目Array(DBコード項目情報, 5, 2) = "検索・入力Ajax" Or DBコード項目Array(DBコード項目情報, 5, 3) = "検索・入力Ajax" Then

                ' For a large category with both middle and small identifiers present, the 大中小
                ' templates are used, and level 1's own mode chooses the Ajax or plain pulldown
                ' variant. The controller is registered only for the Ajax variant.
                If 内容Array(3) = "大分類" And DBコード項目Array(DBコード項目情報, 2, 2) <> "" And DBコード項目Array(DBコード項目情報, 2, 3) <> "" Then

                    If DBコード項目Array(DBコード項目情報, 5, 1) = "検索・入力Ajax" Then
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_DB_大中小分類Ajax含_大Ajax.txt", MapWK)

                        'Flutter TextFormField用Controller の 編集
                        C_TextFormField用Controller編集(ITEM_NAME)

                    Else
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_DB_大中小分類Ajax含_大プルダウン.txt", MapWK)

                    End If

                    ' The HTTP response setup is called on both sub-branches, with "int" only when
                    ' StringOrLong is exactly "int".
                    C_HttpResponseFromStream編集(ITEM_NAME, IIf(StringOrLong = "int", "int", ""))

                ElseIf 内容Array(3) = "大分類" And DBコード項目Array(DBコード項目情報, 2, 2) <> "" And DBコード項目Array(DBコード項目情報, 2, 3) = "" Then

                    ' Middle identifier present, small empty: the 大中 templates are used, again
                    ' switching on level 1's mode.
                    If DBコード項目Array(DBコード項目情報, 5, 1) = "検索・入力Ajax" Then
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_DB_大中分類Ajax含_大Ajax.txt", MapWK)

                        'Flutter TextFormField用Controller の 編集
                        C_TextFormField用Controller編集(ITEM_NAME)

                    Else
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_DB_大中分類Ajax含_大プルダウン.txt", MapWK)

                    End If

                    ' As above, the response setup runs whichever template was chosen.
                    C_HttpResponseFromStream編集(ITEM_NAME, IIf(StringOrLong = "int", "int", ""))

                ElseIf 内容Array(3) = "大分類" Then

                    '変換
                    Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_DB_大分類Ajax含_大Ajax.txt", MapWK)

                    'Flutter TextFormField用Controller の 編集
                    C_TextFormField用Controller編集(ITEM_NAME)

                    ' Large category with no middle identifier: the single-level Ajax template is
                    ' used and the controller is always registered, regardless of level 1's mode.
                    C_HttpResponseFromStream編集(ITEM_NAME, IIf(StringOrLong = "int", "int", ""))

                ElseIf 内容Array(3) = "中分類" And DBコード項目Array(DBコード項目情報, 2, 3) <> "" Then

                    ' A middle category with a small identifier uses the 大中小 middle templates,
                    ' switched by level 2's mode. Only the small identifier (field 2, level 3) is
                    ' checked here, not the middle one.
                    If DBコード項目Array(DBコード項目情報, 5, 2) = "検索・入力Ajax" Then
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_DB_大中小分類Ajax含_中Ajax.txt", MapWK)

                        'Flutter TextFormField用Controller の 編集
                        C_TextFormField用Controller編集(ITEM_NAME)

                    Else
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_DB_大中小分類Ajax含_中プルダウン.txt", MapWK)

                    End If

                    ' The response setup runs for both middle-category variants.
                    C_HttpResponseFromStream編集(ITEM_NAME, IIf(StringOrLong = "int", "int", ""))

                ElseIf 内容Array(3) = "中分類" Then

                    ' A middle category without a small identifier falls to the 大中 middle
                    ' templates, still switched by level 2's mode. For example, identifiers ("a",
                    ' "b", "") with level 2 in Ajax mode pick 大中分類Ajax含_中Ajax and register the
                    ' controller.
                    If DBコード項目Array(DBコード項目情報, 5, 2) = "検索・入力Ajax" Then
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_DB_大中分類Ajax含_中Ajax.txt", MapWK)

                        'Flutter TextFormField用Controller の 編集
                        C_TextFormField用Controller編集(ITEM_NAME)

                    Else
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_DB_大中分類Ajax含_中プルダウン.txt", MapWK)

                    End If

                    ' As in the other Ajax branches, the response setup follows the template
                    ' choice.
                    C_HttpResponseFromStream編集(ITEM_NAME, IIf(StringOrLong = "int", "int", ""))

                ElseIf 内容Array(3) = "小分類" Then

                    ' A small category always uses the 大中小 templates, switched by level 3's mode.
                    If DBコード項目Array(DBコード項目情報, 5, 3) = "検索・入力Ajax" Then
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_DB_大中小分類Ajax含_小Ajax.txt", MapWK)

                        'Flutter TextFormField用Controller の 編集
                        C_TextFormField用Controller編集(ITEM_NAME)

                    Else
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_DB_大中小分類Ajax含_小プルダウン.txt", MapWK)

                    End If

                    ' The response setup is the last call for the small-category case.
                    C_HttpResponseFromStream編集(ITEM_NAME, IIf(StringOrLong = "int", "int", ""))

                End If

            Else

                ' Without any Ajax level, the same category tests pick plain pulldown templates
                ' and no registration function is called.
                If 内容Array(3) = "大分類" And DBコード項目Array(DBコード項目情報, 2, 2) <> "" And DBコード項目Array(DBコード項目情報, 2, 3) <> "" Then

                    '変換
                    Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_DB_大中小分類_大プルダウン.txt", MapWK)

                ElseIf 内容Array(3) = "大分類" And DBコード項目Array(DBコード項目情報, 2, 2) <> "" And DBコード項目Array(DBコード項目情報, 2, 3) = "" Then

                    '変換
                    Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_DB_大中分類_大プルダウン.txt", MapWK)

                ElseIf 内容Array(3) = "大分類" Then

                    '変換
                    Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_DB_大分類_大プルダウン.txt", MapWK)

                ElseIf 内容Array(3) = "中分類" And DBコード項目Array(DBコード項目情報, 2, 3) <> "" Then

                    '変換
                    Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_DB_大中小分類_中プルダウン.txt", MapWK)

                ElseIf 内容Array(3) = "中分類" Then

                    '変換
                    Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_DB_大中分類_中プルダウン.txt", MapWK)

                ElseIf 内容Array(3) = "小分類" Then

                    '変換
                    Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_DB_大中小分類_小プルダウン.txt", MapWK)

                End If

            End If

        ElseIf KBN = "DVForPK" Then

            ' "DVForPK" depends only on 内容Array(3); identifiers and modes are ignored, and no
            ' registration is made.
            If 内容Array(3) = "大分類" Then
                '変換
                Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_DVForPKView_DB_分類_大コード値.txt", MapWK)
            ElseIf 内容Array(3) = "中分類" Then
                '変換
                Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_DVForPKView_DB_分類_中コード値.txt", MapWK)
            ElseIf 内容Array(3) = "小分類" Then
                '変換
                Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_DVForPKView_DB_分類_小コード値.txt", MapWK)
            End If

        ElseIf KBN = "DV" Then

            ' "DV" follows the same three-way category choice with DetailView templates.
            If 内容Array(3) = "大分類" Then
                '変換
                Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_DetailView_DB_分類_大コード値.txt", MapWK)
            ElseIf 内容Array(3) = "中分類" Then
                '変換
                Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_DetailView_DB_分類_中コード値.txt", MapWK)
            ElseIf 内容Array(3) = "小分類" Then
                '変換
                Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_DetailView_DB_分類_小コード値.txt", MapWK)
            End If

        ElseIf KBN = "LS" Then

            ' "LS" mirrors the "AV" decision tree with ListSrch templates. Ajax variants register
            ' through C_TextFormField用ControllerForSrch編集, and no HTTP response setup is called.
            If DBコード項目Array(DBコード項目情報, 5, 1) = "検索・入力Ajax" Or DBコード項目Array(DBコード項目情報, 5, 2) = "検索・入力Ajax" Or DBコード項目Array(DBコード項目情報, 5, 3) = "検索・入力Ajax" Then

                ' Large category with both middle and small identifiers: level 1's mode chooses
                ' Ajax (with a search controller) or pulldown.
                If 内容Array(3) = "大分類" And DBコード項目Array(DBコード項目情報, 2, 2) <> "" And DBコード項目Array(DBコード項目情報, 2, 3) <> "" Then

                    If DBコード項目Array(DBコード項目情報, 5, 1) = "検索・入力Ajax" Then
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_DB_大中小分類Ajax含_大Ajax.txt", MapWK)

                        'Flutter TextFormField用ControllerForSrch の 編集
                        C_TextFormField用ControllerForSrch編集(ITEM_NAME)

                    Else
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_DB_大中小分類Ajax含_大プルダウン.txt", MapWK)

                    End If

                ElseIf 内容Array(3) = "大分類" And DBコード項目Array(DBコード項目情報, 2, 2) <> "" And DBコード項目Array(DBコード項目情報, 2, 3) = "" Then

                    ' Middle identifier present, small empty: the 大中 search templates are used,
                    ' switched by level 1's mode.
                    If DBコード項目Array(DBコード項目情報, 5, 1) = "検索・入力Ajax" Then
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_DB_大中分類Ajax含_大Ajax.txt", MapWK)

                        'Flutter TextFormField用ControllerForSrch の 編集
                        C_TextFormField用ControllerForSrch編集(ITEM_NAME)

                    Else
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_DB_大中分類Ajax含_大プルダウン.txt", MapWK)

                    End If

                ElseIf 内容Array(3) = "大分類" Then

                    '変換
                    Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_DB_大分類Ajax含_大Ajax.txt", MapWK)

                    'Flutter TextFormField用ControllerForSrch の 編集
                    C_TextFormField用ControllerForSrch編集(ITEM_NAME)

                ElseIf 内容Array(3) = "中分類" And DBコード項目Array(DBコード項目情報, 2, 3) <> "" Then

                    ' A middle category with a small identifier uses the 大中小 search templates,
                    ' switched by level 2's mode.
                    If DBコード項目Array(DBコード項目情報, 5, 2) = "検索・入力Ajax" Then
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_DB_大中小分類Ajax含_中Ajax.txt", MapWK)

                        'Flutter TextFormField用ControllerForSrch の 編集
                        C_TextFormField用ControllerForSrch編集(ITEM_NAME)

                    Else
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_DB_大中小分類Ajax含_中プルダウン.txt", MapWK)

                    End If

                ElseIf 内容Array(3) = "中分類" Then

                    ' A middle category without a small identifier uses the 大中 search templates,
                    ' switched by level 2's mode.
                    If DBコード項目Array(DBコード項目情報, 5, 2) = "検索・入力Ajax" Then
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_DB_大中分類Ajax含_中Ajax.txt", MapWK)

                        'Flutter TextFormField用ControllerForSrch の 編集
                        C_TextFormField用ControllerForSrch編集(ITEM_NAME)

                    Else
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_DB_大中分類Ajax含_中プルダウン.txt", MapWK)

                    End If

                ElseIf 内容Array(3) = "小分類" Then

                    ' A small category is switched by level 3's mode; only the Ajax variant
                    ' registers a search controller.
                    If DBコード項目Array(DBコード項目情報, 5, 3) = "検索・入力Ajax" Then
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_DB_大中小分類Ajax含_小Ajax.txt", MapWK)

                        'Flutter TextFormField用ControllerForSrch の 編集
                        C_TextFormField用ControllerForSrch編集(ITEM_NAME)


                    Else
                        '変換
                        Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_DB_大中小分類Ajax含_小プルダウン.txt", MapWK)

                    End If

                End If

            Else

                ' Non-Ajax search: plain pulldown templates chosen by category and identifier
                ' presence, with no registration.
                If 内容Array(3) = "大分類" And DBコード項目Array(DBコード項目情報, 2, 2) <> "" And DBコード項目Array(DBコード項目情報, 2, 3) <> "" Then

                    '変換
                    Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_DB_大中小分類_大プルダウン.txt", MapWK)

                ElseIf 内容Array(3) = "大分類" And DBコード項目Array(DBコード項目情報, 2, 2) <> "" And DBコード項目Array(DBコード項目情報, 2, 3) = "" Then

                    '変換
                    Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_DB_大中分類_大プルダウン.txt", MapWK)

                ElseIf 内容Array(3) = "大分類" Then

                    '変換
                    Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_DB_大分類_大プルダウン.txt", MapWK)

                ElseIf 内容Array(3) = "中分類" And DBコード項目Array(DBコード項目情報, 2, 3) <> "" Then

                    '変換
                    Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_DB_大中小分類_中プルダウン.txt", MapWK)

                ElseIf 内容Array(3) = "中分類" Then

                    '変換
                    Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_DB_大中分類_中プルダウン.txt", MapWK)

                ElseIf 内容Array(3) = "小分類" Then

                    '変換
                    Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_DB_大中小分類_小プルダウン.txt", MapWK)

                End If

            End If

        ElseIf KBN = "LV" Then

            ' "LV" picks the list code-value template from the category alone.
            If 内容Array(3) = "大分類" Then
                '変換
                Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListlView_DB_分類_大コード値.txt", MapWK)
            ElseIf 内容Array(3) = "中分類" Then
                '変換
                Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListlView_DB_分類_中コード値.txt", MapWK)
            ElseIf 内容Array(3) = "小分類" Then
                '変換
                Flutter_hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListlView_DB_分類_小コード値.txt", MapWK)
            End If

        Else

            ' Any other KBN returns an empty string and skips every registration.
            Flutter_hinagata_DBプルダウン = ""

        End If

    End Function

    '''' <summary>
    '''' Flutter の プルダウン 項目 の変換
    '''' </summary>
    '''' <param name="ITEM_NAME_KANJI"></param>
    '''' <param name="ITEM_HISSU"></param>
    '''' <param name="CODE_ID"></param>
    '''' <param name="ITEM_NAME"></param>
    '''' <param name="TD_PERCENT"></param>
    '''' <param name="COLSPAN"></param>
    '''' <returns></returns>
    Public Function Flutter_hinagata_プルダウン(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef CODE_ID, ByRef ITEM_NAME, ByRef TD_PERCENT, ByRef COLSPAN, ByRef PRG_NAME, ByRef StringOrLong)

        ' 15 rows are declared and rows 1–14 are filled.
        Dim MapWK(15, 2) As Object '変換マップ

        MapWK(1, 1) = "■{ITEM_NAME_KANJI}■" : MapWK(1, 2) = ITEM_NAME_KANJI
        MapWK(2, 1) = "■{ITEM_HISSU}■" : MapWK(2, 2) = ITEM_HISSU

        MapWK(3, 1) = "■{CODE_ID}■" : MapWK(3, 2) = CODE_ID
        MapWK(4, 1) = "■{ITEM_NAME}■" : MapWK(4, 2) = ITEM_NAME

        ' Unlike the radio item, the empty-choice label here is the same whatever ITEM_HISSU
        ' holds.
        MapWK(5, 1) = "■{SELECT_OPT}■" : MapWK(5, 2) = "---未選択---"

        MapWK(6, 1) = "■{TD_PERCENT}■" : MapWK(6, 2) = TD_PERCENT
        MapWK(7, 1) = "■{COLSPAN}■" : MapWK(7, 2) = COLSPAN

        MapWK(8, 1) = "■{ALL_SELECT}■" : MapWK(8, 2) = "全て"

        MapWK(9, 1) = "■{DEFULT_VAL}■" : MapWK(9, 2) = C_必須ディフォルト
        MapWK(10, 1) = "■{ITEM_NAME_BIG}■" : MapWK(10, 2) = キャメル変換Forキャメル(ITEM_NAME, True)

        MapWK(11, 1) = "■{PRG_NAME}■" : MapWK(11, 2) = PRG_NAME

        ' StringOrLong feeds its own marker and also the two wrapper rows below.
        MapWK(12, 1) = "■{StringOrLong}■" : MapWK(12, 2) = StringOrLong

        ' The wrapper rows work as in the DB pulldown: "int" produces CommUtils.chgToString( ... )
        ' around the value, and any other type leaves both rows empty.
        MapWK(13, 1) = "■{chgToString_mae}■" : MapWK(13, 2) = IIf(StringOrLong = "int", "CommUtils.chgToString(", "")
        MapWK(14, 1) = "■{chgToString_ura}■" : MapWK(14, 2) = IIf(StringOrLong = "int", ")", "")

        ' Only "AV" has a side effect: the HTTP response setup, typed "int" or "". No form
        ' controller is registered here.
        If KBN = "AV" Then
            '変換
            Flutter_hinagata_プルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_プルダウン.txt", MapWK)

            'Flutter Controllerに対するデータ設定
            C_HttpResponseFromStream編集(ITEM_NAME, IIf(StringOrLong = "int", "int", ""))

        ElseIf KBN = "DV" Then
            '変換
            Flutter_hinagata_プルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_DetailView_コード値.txt", MapWK)

        ElseIf KBN = "LS" Then

            '変換
            Flutter_hinagata_プルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_プルダウン.txt", MapWK)

        ElseIf KBN = "LV" Then
            '変換
            Flutter_hinagata_プルダウン = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListlView_コード値.txt", MapWK)
        Else

            ' Unhandled codes return an empty string.
            Flutter_hinagata_プルダウン = ""

        End If

    End Function

    '''' <summary>
    '''' Flutter の チェックボックス 項目 の変換
    '''' </summary>
    '''' <param name="ITEM_NAME_KANJI"></param>
    '''' <param name="ITEM_HISSU"></param>
    '''' <param name="CODE_ID"></param>
    '''' <param name="ITEM_NAME"></param>
    '''' <param name="TD_PERCENT"></param>
    '''' <param name="COLSPAN"></param>
    '''' <returns></returns>
    Public Function Flutter_hinagata_チェックボックス(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef CODE_ID, ByRef ITEM_NAME, ByRef ROW_ITEM_SU, ByRef TD_PERCENT, ByRef COLSPAN, ByRef PRG_NAME)

        ' 10 rows, all filled, whatever KBN is.
        Dim MapWK(10, 2) As Object '変換マップ

        MapWK(1, 1) = "■{ITEM_NAME_KANJI}■" : MapWK(1, 2) = ITEM_NAME_KANJI
        MapWK(2, 1) = "■{ITEM_HISSU}■" : MapWK(2, 2) = ITEM_HISSU
        MapWK(3, 1) = "■{CODE_ID}■" : MapWK(3, 2) = CODE_ID
        MapWK(4, 1) = "■{ITEM_NAME}■" : MapWK(4, 2) = ITEM_NAME

        MapWK(5, 1) = "■{TD_PERCENT}■" : MapWK(5, 2) = TD_PERCENT
        MapWK(6, 1) = "■{COLSPAN}■" : MapWK(6, 2) = COLSPAN

        ' ROW_ITEM_SU is passed through for the template's per-row layout.
        MapWK(7, 1) = "■{ROW_ITEM_SU}■" : MapWK(7, 2) = ROW_ITEM_SU

        MapWK(8, 1) = "■{ITEM_NAME_BIG}■" : MapWK(8, 2) = キャメル変換Forキャメル(ITEM_NAME, True)
        MapWK(9, 1) = "■{PRG_NAME}■" : MapWK(9, 2) = PRG_NAME

        ' ALL_SELECT is the fixed "全て" label, as in the radio and pulldown items.
        MapWK(10, 1) = "■{ALL_SELECT}■" : MapWK(10, 2) = "全て"

        ' Checkboxes produce text only in the list search view, and no controller is registered.
        If KBN = "LS" Then
            '変換
            Flutter_hinagata_チェックボックス = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_チェックボックス.txt", MapWK)
        Else
            ' Any other code returns an empty string.
            Flutter_hinagata_チェックボックス = ""
        End If

    End Function

    '''' <summary>
    '''' Flutter の メールアドレスの書式（タグ使用） 項目 の変換
    '''' </summary>
    '''' <param name="KBN"></param>
    '''' <param name="ITEM_NAME_KANJI"></param>
    '''' <param name="ITEM_HISSU"></param>
    '''' <param name="ITEM_NAME"></param>
    '''' <param name="TD_PERCENT"></param>
    '''' <param name="COLSPAN"></param>
    '''' <returns></returns>
    Public Function Flutter_hinagata_メールアドレスの書式(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef ITEM_NAME, ByRef ITEM_SIZE, ByRef ITEM_MAX_SIZE, ByRef ITEM_ZOKUSEI, ByRef ITEM_KETA, ByRef ITEM_LIKE, ByRef TD_PERCENT, ByRef COLSPAN, ByRef PRG_NAME)

        ' 13 rows are declared and rows 1–12 are filled, with the same layout as
        ' Flutter_hinagata_通常項目01.
        Dim MapWK(13, 2) As Object '変換マップ

        MapWK(1, 1) = "■{ITEM_NAME_KANJI}■" : MapWK(1, 2) = ITEM_NAME_KANJI
        MapWK(2, 1) = "■{ITEM_HISSU}■" : MapWK(2, 2) = ITEM_HISSU
        MapWK(3, 1) = "■{ITEM_NAME}■" : MapWK(3, 2) = ITEM_NAME
        MapWK(4, 1) = "■{ITEM_SIZE}■" : MapWK(4, 2) = ITEM_SIZE
        MapWK(5, 1) = "■{ITEM_MAX_SIZE}■" : MapWK(5, 2) = ITEM_MAX_SIZE
        MapWK(6, 1) = "■{ITEM_ZOKUSEI}■" : MapWK(6, 2) = ITEM_ZOKUSEI
        MapWK(7, 1) = "■{ITEM_KETA}■" : MapWK(7, 2) = ITEM_KETA
        MapWK(8, 1) = "■{ITEM_LIKE}■" : MapWK(8, 2) = ITEM_LIKE

        MapWK(9, 1) = "■{TD_PERCENT}■" : MapWK(9, 2) = TD_PERCENT
        MapWK(10, 1) = "■{COLSPAN}■" : MapWK(10, 2) = COLSPAN

        MapWK(11, 1) = "■{CLASS_NAME}■" : MapWK(11, 2) = C_CLASS_NAME
        MapWK(12, 1) = "■{PRG_NAME}■" : MapWK(12, 2) = PRG_NAME


        ' "AV" and "LS" reuse the 通常項目01 templates and controller registrations; "DV" and "LV" use
        ' their own mail-address templates. The AV HTTP response type is always "", with no int
        ' check.
        If KBN = "AV" Then
            '変換
            Flutter_hinagata_メールアドレスの書式 = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_通常項目01.txt", MapWK)

            'Flutter TextFormField用Controller の 編集
            C_TextFormField用Controller編集(ITEM_NAME)

            'Flutter Controllerに対するデータ設定
            C_HttpResponseFromStream編集(ITEM_NAME, "")
        ElseIf KBN = "DV" Then
            '変換
            Flutter_hinagata_メールアドレスの書式 = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_DetailView_メールアドレスの書式.txt", MapWK)

        ElseIf KBN = "LS" Then
            '変換
            Flutter_hinagata_メールアドレスの書式 = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListSrch_通常項目01.txt", MapWK)

            'Flutter TextFormField用ControllerForSrch の 編集
            C_TextFormField用ControllerForSrch編集(ITEM_NAME)

        ElseIf KBN = "LV" Then
            '変換
            Flutter_hinagata_メールアドレスの書式 = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListlView_メールアドレスの書式.txt", MapWK)

        Else

            ' Codes outside the four handled ones return an empty string.
            Flutter_hinagata_メールアドレスの書式 = ""

        End If

    End Function

    '''' <summary>
    '''' Flutter の 画像01 項目 の変換
    '''' </summary>
    '''' <param name="ITEM_NAME_KANJI"></param>
    '''' <param name="ITEM_NAME"></param>
    '''' <param name="TD_PERCENT"></param>
    '''' <param name="COLSPAN"></param>
    '''' <returns></returns>
    Public Function Flutter_hinagata_画像01(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_NAME, ByRef BASE_USER_DIR, ByRef PRG_NAME, ByRef PRM_KEYS_DIR, ByRef TD_PERCENT, ByRef COLSPAN, ByRef 必須, ByRef ITEM_NAME_BIG)

        ' All 13 rows are filled; rows 8–13 depend on the primary-key list and on 必須.
        Dim MapWK(13, 2) As Object '変換マップ

        MapWK(1, 1) = "■{ITEM_NAME_KANJI}■" : MapWK(1, 2) = ITEM_NAME_KANJI
        MapWK(2, 1) = "■{ITEM_NAME}■" : MapWK(2, 2) = ITEM_NAME
        MapWK(3, 1) = "■{BASE_USER_DIR}■" : MapWK(3, 2) = BASE_USER_DIR
        MapWK(4, 1) = "■{PRG_NAME}■" : MapWK(4, 2) = PRG_NAME
        MapWK(5, 1) = "■{PRM_KEYS_DIR}■" : MapWK(5, 2) = PRM_KEYS_DIR
        MapWK(6, 1) = "■{TD_PERCENT}■" : MapWK(6, 2) = TD_PERCENT
        MapWK(7, 1) = "■{COLSPAN}■" : MapWK(7, 2) = COLSPAN

        ' The loop starts at 1, so index 0 of the array returned by IdxPk列順配列作成 is never read.
        Dim pkeyItemNames = IdxPk列順配列作成("")

        ' Three versions of the same key expression are built in step: one from the form fields,
        ' one from a list element map and one from the detail map.
        Dim pkeyItems As String = ""
        Dim pkeyItemsForListView As String = ""
        Dim pkeyItemsForDetailView As String = ""

        ' Each key appends one piece to each string. If UBound is 0 the loop does not run and all
        ' three strings stay empty.
        For a = 1 To UBound(pkeyItemNames)

            ' Each piece ends with ' + "~"'. For example, PRG_NAME "user" and key "id" append
            ' '_userForm.id + "~"'.
            pkeyItems = pkeyItems & "_" & PRG_NAME & "Form." & pkeyItemNames(a) & " + " & """" & "~" & """"
            ' The list piece reads the key from element['...'] with a leading space, e.g. '
            ' element['id'] + "~"'.
            pkeyItemsForListView = pkeyItemsForListView & " element['" & pkeyItemNames(a) & "'] + " & """" & "~" & """"
            ' The detail piece reads the key through the form's resDetailMapForm map, e.g.
            ' '_userForm.resDetailMapForm['id'] + "~"'.
            pkeyItemsForDetailView = pkeyItemsForDetailView & "_" & PRG_NAME & "Form." & "resDetailMapForm['" & pkeyItemNames(a) & "'] + " & """" & "~" & """"

        Next

        ' Left with a negative length raises an error, so trimming only runs when text exists. All
        ' three strings grow together, so testing pkeyItems alone is enough.
        If Len(pkeyItems) > 1 Then
            ' Removes the trailing three-character '"~"' from each string. For example,
            ' '_userForm.id + "~"' becomes '_userForm.id + '.
            pkeyItems = Left(pkeyItems, Len(pkeyItems) - Len("""" & "~" & """"))
            pkeyItemsForListView = Left(pkeyItemsForListView, Len(pkeyItemsForListView) - Len("""" & "~" & """"))
            pkeyItemsForDetailView = Left(pkeyItemsForDetailView, Len(pkeyItemsForDetailView) - Len("""" & "~" & """"))
        End If

        ' The form-field key expression fills PKEY_ITEM_NAME_VALUES.
        MapWK(8, 1) = "■{PKEY_ITEM_NAME_VALUES}■"
        MapWK(8, 2) = pkeyItems

        MapWK(9, 1) = "■{DELETE_CHECKBOX}■"

        ' A required item gets no delete control. An optional one gets a Dart snippet that shows a
        ' CheckboxListTile only while the field is not empty; it sets the field's "Del" value to
        ' "1" or "0" inside setState, and otherwise shows a zero-height SizedBox.
        If 必須 = True Then
            MapWK(9, 2) = ""
        Else
            ' The snippet is a self-invoking Dart closure ending in "})()," so it can sit directly
            ' in a widget list. The fixed leading spaces set its indentation in the output.
            MapWK(9, 2) = "            (() {" & vbCrLf &
                          "              Widget _contentWidget;" & vbCrLf &
                          "              if (_" & PRG_NAME & "Form." & ITEM_NAME & ".isNotEmpty) {" & vbCrLf &
                          "                //チェックボックス" & vbCrLf &
                          "                _contentWidget = Column(" & vbCrLf &
                          "                  children: [CheckboxListTile(" & vbCrLf &
                          "                    activeColor: Colors.orange," & vbCrLf &
                          "                    title: const Text(""" & ITEM_NAME_KANJI & "を削除"")," & vbCrLf &
                          "                    controlAffinity: ListTileControlAffinity.leading," & vbCrLf &
                          "                    value: _" & PRG_NAME & "Form." & ITEM_NAME & "Del==""1""?true:false," & vbCrLf &
                          "                    onChanged: (value) {" & vbCrLf &
                          "                      setState(() {" & vbCrLf &
                          "                        _" & PRG_NAME & "Form." & ITEM_NAME & "Del = (value==true?""1"":""0"");" & vbCrLf &
                          "                      });" & vbCrLf &
                          "                    }" & vbCrLf &
                          "                )]);" & vbCrLf &
                          "              } else {" & vbCrLf &
                          "                // ダミー" & vbCrLf &
                          "                _contentWidget = const SizedBox(" & vbCrLf &
                          "                  height : 0.0," & vbCrLf &
                          "                );" & vbCrLf &
                          "              }" & vbCrLf &
                          "              return _contentWidget;" & vbCrLf &
                          "            })(),"
        End If

        ' ITEM_NAME_BIG is taken from the caller here, not derived with キャメル変換Forキャメル.
        MapWK(10, 1) = "■{ITEM_NAME_BIG}■" : MapWK(10, 2) = ITEM_NAME_BIG

        ' The list and detail key expressions fill their own markers.
        MapWK(11, 1) = "■{PKEY_ITEM_NAME_VALUES_LISTVIEW}■" : MapWK(11, 2) = pkeyItemsForListView
        MapWK(12, 1) = "■{PKEY_ITEM_NAME_VALUES_DETAILVIEW}■" : MapWK(12, 2) = pkeyItemsForDetailView

        ' The required mark is whatever Flutter必須表示取得 returns when 必須 is True; otherwise it is
        ' empty.
        MapWK(13, 1) = "■{ITEM_HISSU}■" : MapWK(13, 2) = IIf(必須 = True, Flutter必須表示取得(), "")

        ' "AV" calls the HTTP response setup with the type "MULTI" and registers no text
        ' controller.
        If KBN = "AV" Then

            Flutter_hinagata_画像01 = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_画像01.txt", MapWK)

            'Flutter Controllerに対するデータ設定
            C_HttpResponseFromStream編集(ITEM_NAME, "MULTI")

        ElseIf KBN = "DV" Then

            Flutter_hinagata_画像01 = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_DetailView_画像01.txt", MapWK)

        ElseIf KBN = "LS" Then
            ' The search view has no image field, so "LS" returns an empty string.
            Flutter_hinagata_画像01 = ""
        ElseIf KBN = "LV" Then

            ' The list view uses the list-element key expression filled above.
            Flutter_hinagata_画像01 = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListlView_画像01.txt", MapWK)

        Else

            ' Any other code returns an empty string.
            Flutter_hinagata_画像01 = ""

        End If

    End Function

    '''' <summary>
    '''' Flutter の ファイル 項目 の変換
    '''' </summary>
    '''' <param name="ITEM_NAME_KANJI"></param>
    '''' <param name="ITEM_NAME"></param>
    '''' <param name="TD_PERCENT"></param>
    '''' <param name="COLSPAN"></param>
    '''' <returns></returns>
    Public Function Flutter_hinagata_ファイル(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_NAME, ByRef BASE_USER_DIR, ByRef PRG_NAME, ByRef PRM_KEYS_DIR, ByRef TD_PERCENT, ByRef COLSPAN, ByRef 必須, ByRef ITEM_NAME_BIG)

        ' 15 rows, all filled. Rows 1–10 and 13–15 match the image item's map, and rows 11–12 add
        ' the error-check markers.
        Dim MapWK(15, 2) As Object '変換マップ

        MapWK(1, 1) = "■{ITEM_NAME_KANJI}■" : MapWK(1, 2) = ITEM_NAME_KANJI
        MapWK(2, 1) = "■{ITEM_NAME}■" : MapWK(2, 2) = ITEM_NAME
        MapWK(3, 1) = "■{BASE_USER_DIR}■" : MapWK(3, 2) = BASE_USER_DIR
        MapWK(4, 1) = "■{PRG_NAME}■" : MapWK(4, 2) = PRG_NAME
        MapWK(5, 1) = "■{PRM_KEYS_DIR}■" : MapWK(5, 2) = PRM_KEYS_DIR
        MapWK(6, 1) = "■{TD_PERCENT}■" : MapWK(6, 2) = TD_PERCENT
        MapWK(7, 1) = "■{COLSPAN}■" : MapWK(7, 2) = COLSPAN

        ' The primary-key string building below matches Flutter_hinagata_画像01 step for step; a
        ' change to one likely needs the same change in the other.
        Dim pkeyItemNames = IdxPk列順配列作成("")

        Dim pkeyItems As String = ""
        Dim pkeyItemsForListView As String = ""
        Dim pkeyItemsForDetailView As String = ""

        ' One piece is added per key from index 1, in the same three forms as the image item.
        For a = 1 To UBound(pkeyItemNames)

            pkeyItems = pkeyItems & "_" & PRG_NAME & "Form." & pkeyItemNames(a) & " + " & """" & "~" & """"
            pkeyItemsForListView = pkeyItemsForListView & " element['" & pkeyItemNames(a) & "'] + " & """" & "~" & """"
            pkeyItemsForDetailView = pkeyItemsForDetailView & "_" & PRG_NAME & "Form." & "resDetailMapForm['" & pkeyItemNames(a) & "'] + " & """" & "~" & """"

        Next

        ' The same guard and three-character trim as the image item.
        If Len(pkeyItems) > 1 Then
            pkeyItems = Left(pkeyItems, Len(pkeyItems) - Len("""" & "~" & """"))
            pkeyItemsForListView = Left(pkeyItemsForListView, Len(pkeyItemsForListView) - Len("""" & "~" & """"))
            pkeyItemsForDetailView = Left(pkeyItemsForDetailView, Len(pkeyItemsForDetailView) - Len("""" & "~" & """"))
        End If

        MapWK(8, 1) = "■{PKEY_ITEM_NAME_VALUES}■"
        MapWK(8, 2) = pkeyItems

        MapWK(9, 1) = "■{DELETE_CHECKBOX}■"

        ' The delete-checkbox snippet matches the image item's and is likewise omitted when 必須 is
        ' True.
        If 必須 = True Then
            MapWK(9, 2) = ""
        Else
            ' Apart from the item names substituted into it, the snippet text is identical to the
            ' image item's.
            MapWK(9, 2) = "            (() {" & vbCrLf &
                          "              Widget _contentWidget;" & vbCrLf &
                          "              if (_" & PRG_NAME & "Form." & ITEM_NAME & ".isNotEmpty) {" & vbCrLf &
                          "                //チェックボックス" & vbCrLf &
                          "                _contentWidget = Column(" & vbCrLf &
                          "                  children: [CheckboxListTile(" & vbCrLf &
                          "                    activeColor: Colors.orange," & vbCrLf &
                          "                    title: const Text(""" & ITEM_NAME_KANJI & "を削除"")," & vbCrLf &
                          "                    controlAffinity: ListTileControlAffinity.leading," & vbCrLf &
                          "                    value: _" & PRG_NAME & "Form." & ITEM_NAME & "Del==""1""?true:false," & vbCrLf &
                          "                    onChanged: (value) {" & vbCrLf &
                          "                      setState(() {" & vbCrLf &
                          "                        _" & PRG_NAME & "Form." & ITEM_NAME & "Del = (value==true?""1"":""0"");" & vbCrLf &
                          "                      });" & vbCrLf &
                          "                    }" & vbCrLf &
                          "                )]);" & vbCrLf &
                          "              } else {" & vbCrLf &
                          "                // ダミー" & vbCrLf &
                          "                _contentWidget = const SizedBox(" & vbCrLf &
                          "                  height : 0.0," & vbCrLf &
                          "                );" & vbCrLf &
                          "              }" & vbCrLf &
                          "              return _contentWidget;" & vbCrLf &
                          "            })(),"
        End If

        ' ITEM_NAME_BIG is supplied by the caller and also builds the check...Hissu names below.
        MapWK(10, 1) = "■{ITEM_NAME_BIG}■" : MapWK(10, 2) = ITEM_NAME_BIG

        ' Both error markers are keyed before the If, so they exist even when their values are
        ' empty.
        MapWK(11, 1) = "■{hasErrors_Hissu_or}■"
        MapWK(12, 1) = "■{hasErrors_Hissu}■"

        ' Only required files get the error-check text, written as Thymeleaf attribute text.
        If 必須 = True Then

            ' For example, ITEM_NAME_BIG "Photo" gives "#fields.hasErrors('checkPhotoHissu') or ".
            MapWK(11, 2) = "#fields.hasErrors('check" & ITEM_NAME_BIG & "Hissu') or "
            MapWK(12, 2) = "                      <div th:if=""${#fields.hasErrors('check" & ITEM_NAME_BIG & "Hissu')}"" th:errors=""*{check" & ITEM_NAME_BIG & "Hissu}"" th:errorclass=""font-s-red-form""></div>"

        Else

            ' For optional files, both error markers become empty strings.
            MapWK(11, 2) = ""
            MapWK(12, 2) = ""

        End If

        ' The list and detail key expressions go in rows 13 and 14.
        MapWK(13, 1) = "■{PKEY_ITEM_NAME_VALUES_LISTVIEW}■" : MapWK(13, 2) = pkeyItemsForListView
        MapWK(14, 1) = "■{PKEY_ITEM_NAME_VALUES_DETAILVIEW}■" : MapWK(14, 2) = pkeyItemsForDetailView

        ' The required mark is filled by the same rule as the image item.
        MapWK(15, 1) = "■{ITEM_HISSU}■" : MapWK(15, 2) = IIf(必須 = True, Flutter必須表示取得(), "")

        ' "AV" registers the item for the HTTP response setup with "MULTI", as the image item
        ' does.
        If KBN = "AV" Then

            Flutter_hinagata_ファイル = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_AmendView_ファイル.txt", MapWK)

            'Flutter Controllerに対するデータ設定
            C_HttpResponseFromStream編集(ITEM_NAME, "MULTI")

        ElseIf KBN = "DV" Then

            Flutter_hinagata_ファイル = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_DetailView_ファイル.txt", MapWK)

        ElseIf KBN = "LS" Then
            ' The search view has no file field, so "LS" returns an empty string.
            Flutter_hinagata_ファイル = ""
        ElseIf KBN = "LV" Then

            Flutter_hinagata_ファイル = hinagataグループ名指定のhinagata変換(hinagataAffairsPartsFlutter, "hinagata_ListlView_ファイル.txt", MapWK)

        Else

            ' Unhandled codes return an empty string.
            Flutter_hinagata_ファイル = ""

        End If

    End Function

End Module
