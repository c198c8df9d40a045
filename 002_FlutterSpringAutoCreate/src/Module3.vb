' Builds HTML view source from text templates. Each function fills a two-dimensional Object array:
' column 1 holds a ■{NAME}■ marker and column 2 holds the value for it. The function then passes
' that array, a resource group and a template file name to hinagataグループ名指定のhinagata変換 and returns
' its result. Page-level templates come from hinagataResourcesView, and the per-item cell and
' search-field templates come from hinagataResourcesViewParts. No function keeps state between
' calls; shared values come from the constants C_META_CHARSET, C_URL_SUFFIX, C_ROWSPAN,
' C_HISSU_HYOUJI and C_CLASS_NAME.
Imports System.Data.OleDb
Imports NPOI.HSSF.UserModel
Imports NPOI.OpenXmlFormats.Spreadsheet
Imports NPOI.SS.Formula.Functions
Imports NPOI.SS.Formula.PTG
Imports NPOI.SS.UserModel

Imports NPOI.SS.Util
Imports NPOI.XSSF.UserModel
Imports NPOI.XSSF.UserModel.Helpers
Imports NPOI.XSSF.Util
Imports System.Runtime.InteropServices
Imports System.Security
Imports System.Security.AccessControl
Imports VB = Microsoft.VisualBasic


Partial Module Module3

    Private Const TBL略名col As Integer = 2

    ''' <summary>
    ''' Builds the list page, which carries the most markers (21): search fields, list titles and
    ''' rows for the list and update modes, primary-key parameter strings, count-line titles and the
    ''' multipart switch.
    ''' </summary>
    Public Function hinagata_List作成(ByRef TITLE As Object, ByRef PRG_NAME As Object, ByRef SEARCHS As Object, ByRef LIST_TITLES_LSTMODE As Object, ByRef LIST_TITLES_UPDMODE As Object, ByRef LISTS_LSTMODE As Object, ByRef LISTS_LSTMODE3 As Object, ByRef LISTS_UPDMODE2 As Object, ByRef LISTS_UPDMODE4 As Object, ByRef JS_PKEY_PARAMS As Object, ByRef HREF_PKEY_PARAMS As Object, ByRef COUNT_1_LINE_TITLE As Object, ByRef AMEND_COUNT_1_LINE_TITLE As Object, ByRef HREF_BRANK_PKEY_PARAMS As Object, ByRef 画像項目ファイル項目あり As Object) As Object
        ' New Object(21, 2) creates indices 0–21 by 0–2, and only rows 1–21 and columns 1–2 are
        ' filled, so row 0 and column 0 stay Nothing. A new marker needs a larger first bound, or
        ' assigning its row throws IndexOutOfRangeException.
        Dim hinagata(,) As Object = New Object(21, 2) {}
        hinagata(1, 1) = "■{META_CHARSET}■"
        hinagata(2, 1) = "■{TITLE}■"
        hinagata(3, 1) = "■{PRG_NAME}■"
        hinagata(4, 1) = "■{URL_SUFFIX}■"
        hinagata(5, 1) = "■{SEARCHS}■"
        hinagata(6, 1) = "■{LIST_TITLES_LSTMODE}■"
        hinagata(7, 1) = "■{LIST_TITLES_UPDMODE}■"
        hinagata(8, 1) = "■{LISTS_LSTMODE}■"
        hinagata(9, 1) = "■{LISTS_LSTMODE3}■"

        hinagata(10, 1) = "■{LISTS_UPDMODE2}■"
        hinagata(11, 1) = "■{LISTS_UPDMODE4}■"
        hinagata(12, 1) = "■{JS_PKEY_PARAMS}■"
        hinagata(13, 1) = "■{HREF_PKEY_PARAMS}■"
        hinagata(14, 1) = "■{COUNT_1_LINE_TITLE}■"
        hinagata(15, 1) = "■{NOT_FOUND_MOJI}■"
        hinagata(16, 1) = "■{ROWSPAN}■"
        hinagata(17, 1) = "■{PRG_NAME_BIG}■"
        hinagata(18, 1) = "■{C_HISSU_HYOUJI_ANNAI}■"
        hinagata(19, 1) = "■{HREF_BRANK_PKEY_PARAMS}■"
        hinagata(20, 1) = "■{AMEND_COUNT_1_LINE_TITLE}■"
        hinagata(21, 1) = "■{multipart}■"


        ' Values go in the same row numbers as their markers, so row 8 here pairs with
        ' ■{LISTS_LSTMODE}■ above; a mismatched row number pairs a value with the wrong marker.
        hinagata(1, 2) = C_META_CHARSET
        hinagata(2, 2) = TITLE '①
        hinagata(3, 2) = PRG_NAME '②
        hinagata(4, 2) = C_URL_SUFFIX '③＝④
        hinagata(5, 2) = SEARCHS 'SEARCHS
        hinagata(6, 2) = LIST_TITLES_LSTMODE 'LIST_TITLES
        hinagata(7, 2) = LIST_TITLES_UPDMODE 'LIST_TITLES
        hinagata(8, 2) = LISTS_LSTMODE 'LISTS
        hinagata(9, 2) = LISTS_LSTMODE3 'LISTS
        hinagata(10, 2) = LISTS_UPDMODE2 'LISTS
        hinagata(11, 2) = LISTS_UPDMODE4 'LISTS
        hinagata(12, 2) = JS_PKEY_PARAMS 'JS_PKEY_PARAMS
        hinagata(13, 2) = HREF_PKEY_PARAMS 'HREF_PKEY_PARAMS
        hinagata(14, 2) = COUNT_1_LINE_TITLE 'COUNT_1_LINE_TITLE
        ' NOT_FOUND_MOJI is a fixed message inside this function, not a parameter, so every
        ' generated list page gets the same no-data text.
        hinagata(15, 2) = "該当するデータがありませんでした。" 'NOT_FOUND_MOJI
        hinagata(16, 2) = C_ROWSPAN 'ROWSPAN
        ' PRG_NAME_BIG is not passed in; it is derived from PRG_NAME through キャメル変換Forキャメル with
        ' True as its second argument.
        hinagata(17, 2) = キャメル変換Forキャメル(PRG_NAME, True) 'C_PRG_NAME_BIG
        ' Only when C_HISSU_HYOUJI is exactly "*" does this give the orange-asterisk
        ' required-field notice; any other value, including "", gives an empty string.
        hinagata(18, 2) = If(C_HISSU_HYOUJI = "*", "<font color=""#FF6600"">*</font>は必須記入項目<br>", "") 'C_HISSU_HYOUJI_ANNAI
        hinagata(19, 2) = HREF_BRANK_PKEY_PARAMS 'C_HREF_BRANK_PKEY_PARAMS
        hinagata(20, 2) = AMEND_COUNT_1_LINE_TITLE 'C_AMEND_COUNT_1_LINE_TITLE
        ' When 画像項目ファイル項目あり equals True, the form gets enctype="multipart/form-data", which HTML
        ' forms need to upload files; otherwise the value is "". Both IIf branches are constant
        ' strings, so evaluating both has no side effect.
        hinagata(21, 2) = IIf(画像項目ファイル項目あり = True, " class=""text-center""  enctype=""multipart/form-data""", "")


        hinagata_List作成 = hinagataグループ名指定のhinagata変換(hinagataResourcesView, "1_hinagata_List.html.txt", hinagata)
    End Function

    ''' <summary>
    ''' Fills only the charset and three primary-key JavaScript strings; this template takes no
    ''' title or program name.
    ''' </summary>
    Public Function hinagata_ActionStr作成(ByRef JS_PKEY_PARAMS_HIDDEN As Object, ByRef JS_PKEY_PARAMS As Object, ByRef JS_PKEY_PARAMS_SET_VALUE As Object) As Object
        Dim hinagata(,) As Object = New Object(4, 2) {}
        hinagata(1, 1) = "■{META_CHARSET}■"
        hinagata(2, 1) = "■{JS_PKEY_PARAMS_HIDDEN}■"
        hinagata(3, 1) = "■{JS_PKEY_PARAMS}■"
        hinagata(4, 1) = "■{JS_PKEY_PARAMS_SET_VALUE}■"
        hinagata(1, 2) = C_META_CHARSET
        hinagata(2, 2) = JS_PKEY_PARAMS_HIDDEN
        hinagata(3, 2) = JS_PKEY_PARAMS
        hinagata(4, 2) = JS_PKEY_PARAMS_SET_VALUE

        hinagata_ActionStr作成 = hinagataグループ名指定のhinagata変換(hinagataResourcesView, "1_hinagata_ActionStr.html.txt", hinagata)
    End Function
    ''' <summary>
    ''' Detail-style register page: DETAILS arrives as already built markup, and the required-field
    ''' notice uses the same "*" test as the list page.
    ''' </summary>
    Public Function hinagata_AmendRegister作成(ByRef TITLE As Object, ByRef PRG_NAME As Object, ByRef DETAILS As Object) As Object
        Dim hinagata(,) As Object = New Object(8, 2) {}
        hinagata(1, 1) = "■{META_CHARSET}■"
        hinagata(2, 1) = "■{TITLE}■"
        hinagata(3, 1) = "■{PRG_NAME}■"
        hinagata(4, 1) = "■{URL_SUFFIX}■"
        hinagata(5, 1) = "■{C_HISSU_HYOUJI_ANNAI}■"
        hinagata(6, 1) = "■{DETAILS}■"
        hinagata(1, 2) = C_META_CHARSET
        hinagata(2, 2) = TITLE
        hinagata(3, 2) = PRG_NAME
        hinagata(4, 2) = C_URL_SUFFIX
        hinagata(5, 2) = If(C_HISSU_HYOUJI = "*", "<font color=""#FF6600"">*</font>は必須記入項目<br>", "")
        hinagata(6, 2) = DETAILS

        hinagata_AmendRegister作成 = hinagataグループ名指定のhinagata変換(hinagataResourcesView, "1_hinagata_AmendRegister.html.txt", hinagata)
    End Function

    ''' <summary>
    ''' Same five leading markers as the register page, plus JoinP and hidden_num.
    ''' </summary>
    Public Function hinagata_Amend作成(ByRef TITLE As Object, ByRef PRG_NAME As Object, ByRef 画像項目ファイル項目あり As Object) As Object
        Dim hinagata(,) As Object = New Object(7, 2) {}
        hinagata(1, 1) = "■{META_CHARSET}■"
        hinagata(2, 1) = "■{TITLE}■"
        hinagata(3, 1) = "■{PRG_NAME}■"
        hinagata(4, 1) = "■{URL_SUFFIX}■"
        hinagata(5, 1) = "■{multipart}■"


        hinagata(1, 2) = C_META_CHARSET
        hinagata(2, 2) = TITLE
        hinagata(3, 2) = PRG_NAME
        hinagata(4, 2) = C_URL_SUFFIX
        hinagata(5, 2) = IIf(画像項目ファイル項目あり = True, " class=""text-center""  enctype=""multipart/form-data""", "")

        ' JoinP and hidden_num always get empty strings here, so whatever the template places at
        ' those markers comes out blank for amend pages.
        hinagata(6, 1) = "■{JoinP}■"
        hinagata(6, 2) = ""
        hinagata(7, 1) = "■{hidden_num}■"
        hinagata(7, 2) = ""

        hinagata_Amend作成 = hinagataグループ名指定のhinagata変換(hinagataResourcesView, "1_hinagata_Amend.html.txt", hinagata)
    End Function
    ''' <summary>
    ''' Marker set and values are identical to hinagata_Amend作成; only the template file differs, so
    ''' a marker change in one usually needs the same change in the other.
    ''' </summary>
    Public Function hinagata_Register作成(ByRef TITLE As Object, ByRef PRG_NAME As Object, ByRef 画像項目ファイル項目あり As Object) As Object
        Dim hinagata(,) As Object = New Object(7, 2) {}
        hinagata(1, 1) = "■{META_CHARSET}■"
        hinagata(2, 1) = "■{TITLE}■"
        hinagata(3, 1) = "■{PRG_NAME}■"
        hinagata(4, 1) = "■{URL_SUFFIX}■"
        hinagata(5, 1) = "■{multipart}■"


        hinagata(1, 2) = C_META_CHARSET
        hinagata(2, 2) = TITLE
        hinagata(3, 2) = PRG_NAME
        hinagata(4, 2) = C_URL_SUFFIX
        hinagata(5, 2) = IIf(画像項目ファイル項目あり = True, " class=""text-center""  enctype=""multipart/form-data""", "")

        ' As in the amend page, JoinP and hidden_num are always given empty values.
        hinagata(6, 1) = "■{JoinP}■"
        hinagata(6, 2) = ""
        hinagata(7, 1) = "■{hidden_num}■"
        hinagata(7, 2) = ""

        hinagata_Register作成 = hinagataグループ名指定のhinagata変換(hinagataResourcesView, "1_hinagata_Register.html.txt", hinagata)
    End Function

    ''' <summary>
    ''' CSV upload page; TITLE_LABEL is filled directly from the argument with no conversion.
    ''' </summary>
    Public Function hinagata_UpCsv作成(ByRef TITLE As Object, PRG_NAME As Object, ByRef TITLE_LABEL As Object) As Object
        Dim hinagata(,) As Object = New Object(5, 2) {}
        hinagata(1, 1) = "■{META_CHARSET}■"
        hinagata(2, 1) = "■{TITLE}■"
        hinagata(3, 1) = "■{PRG_NAME}■"
        hinagata(4, 1) = "■{URL_SUFFIX}■"
        hinagata(5, 1) = "■{TITLE_LABEL}■"

        hinagata(1, 2) = C_META_CHARSET
        hinagata(2, 2) = TITLE
        hinagata(3, 2) = PRG_NAME
        hinagata(4, 2) = C_URL_SUFFIX
        hinagata(5, 2) = TITLE_LABEL

        hinagata_UpCsv作成 = hinagataグループ名指定のhinagata変換(hinagataResourcesView, "1_hinagata_UpCsv.html.txt", hinagata)
    End Function

    ''' <summary>
    ''' Detail page: HREF_PKEY_PARAMS and DETAILS are inserted as given, so any escaping has to
    ''' happen before the call.
    ''' </summary>
    Public Function hinagata_Detail作成(ByRef TITLE As Object, PRG_NAME As Object, ByRef HREF_PKEY_PARAMS As Object, ByRef DETAILS As Object) As Object
        Dim hinagata(,) As Object = New Object(6, 2) {}
        hinagata(1, 1) = "■{META_CHARSET}■"
        hinagata(2, 1) = "■{TITLE}■"
        hinagata(3, 1) = "■{PRG_NAME}■"
        hinagata(4, 1) = "■{URL_SUFFIX}■"
        hinagata(5, 1) = "■{HREF_PKEY_PARAMS}■"
        hinagata(6, 1) = "■{DETAILS}■"

        hinagata(1, 2) = C_META_CHARSET
        hinagata(2, 2) = TITLE
        hinagata(3, 2) = PRG_NAME
        hinagata(4, 2) = C_URL_SUFFIX
        hinagata(5, 2) = HREF_PKEY_PARAMS
        hinagata(6, 2) = DETAILS

        hinagata_Detail作成 = hinagataグループ名指定のhinagata変換(hinagataResourcesView, "1_hinagata_Detail.html.txt", hinagata)
    End Function

    ''' <summary>
    ''' Register-list page, a smaller variant of the list page: LIST_TITLES_REGISTER_MODE fills the
    ''' generic ■{LIST_TITLES}■ marker, and the notice and multipart rules match the list page.
    ''' </summary>
    Public Function hinagata_RegisterList作成(ByRef TITLE As Object, ByRef PRG_NAME As Object, ByRef LIST_TITLES_REGISTER_MODE As Object, ByRef LISTS_REGISTER_MODE2 As Object, ByRef LISTS_REGISTER_MODE4 As Object, ByRef 画像項目ファイル項目あり As Object) As Object
        Dim hinagata(,) As Object = New Object(10, 2) {}
        hinagata(1, 1) = "■{META_CHARSET}■"
        hinagata(2, 1) = "■{TITLE}■"
        hinagata(3, 1) = "■{PRG_NAME}■"
        hinagata(4, 1) = "■{URL_SUFFIX}■"
        hinagata(5, 1) = "■{C_HISSU_HYOUJI_ANNAI}■"
        hinagata(6, 1) = "■{LIST_TITLES}■"
        hinagata(7, 1) = "■{LISTS_REGISTER_MODE2}■"
        hinagata(8, 1) = "■{LISTS_REGISTER_MODE4}■"
        hinagata(9, 1) = "■{ROWSPAN}■"
        hinagata(10, 1) = "■{multipart}■"

        hinagata(1, 2) = C_META_CHARSET
        hinagata(2, 2) = TITLE '①
        hinagata(3, 2) = PRG_NAME '②
        hinagata(4, 2) = C_URL_SUFFIX '③＝④
        hinagata(5, 2) = If(C_HISSU_HYOUJI = "*", "<font color=""#FF6600"">*</font>は必須記入項目<br>", "")
        hinagata(6, 2) = LIST_TITLES_REGISTER_MODE 'LIST_TITLES
        hinagata(7, 2) = LISTS_REGISTER_MODE2 'LISTS
        hinagata(8, 2) = LISTS_REGISTER_MODE4 'LISTS
        hinagata(9, 2) = C_ROWSPAN 'ROWSPAN
        hinagata(10, 2) = IIf(画像項目ファイル項目あり = True, " class=""text-center""  enctype=""multipart/form-data""", "")


        hinagata_RegisterList作成 = hinagataグループ名指定のhinagata変換(hinagataResourcesView, "1_hinagata_RegisterList.html.txt", hinagata)
    End Function

    ''' <summary>
    ''' Builds one title cell for an item, adding spacing and a line break only when the related
    ''' parts are present.
    ''' </summary>
    Public Function hinagata_ListView_タイトルTD(ByRef ITEM_NAME_KANJI As Object, ByRef ITEM_HISSU As Object, ByRef ITEM_ZOKUSEI As Object, ByRef ITEM_KETA As Object) As Object
        Dim hinagata(,) As Object = New Object(7, 2) {}
        hinagata(1, 1) = "■{ITEM_NAME_KANJI}■"
        hinagata(2, 1) = "■{ROWSPAN}■"
        hinagata(3, 1) = "■{ITEM_HISSU_NBSP}■"
        hinagata(4, 1) = "■{ITEM_HISSU}■"
        hinagata(5, 1) = "■{BR}■"
        hinagata(6, 1) = "■{ITEM_ZOKUSEI}■"
        hinagata(7, 1) = "■{ITEM_KETA}■"

        hinagata(1, 2) = ITEM_NAME_KANJI
        hinagata(2, 2) = C_ROWSPAN
        ' The two &nbsp; entities appear only when ITEM_HISSU is non-empty; for example,
        ' ITEM_HISSU = "*" gives "&nbsp;&nbsp;" and ITEM_HISSU = "" gives "".
        hinagata(3, 2) = IIf(ITEM_HISSU = "", "", "&nbsp;&nbsp;")
        hinagata(4, 2) = ITEM_HISSU
        ' The break is dropped only when both ITEM_ZOKUSEI and ITEM_KETA are ""; for example,
        ' ITEM_ZOKUSEI = "" with ITEM_KETA = "10" still gives "<br/>". And is not
        ' short-circuiting, but both comparisons are side-effect free.
        hinagata(5, 2) = IIf(ITEM_ZOKUSEI = "" And ITEM_KETA = "", "", "<br/>")
        hinagata(6, 2) = ITEM_ZOKUSEI
        hinagata(7, 2) = ITEM_KETA

        hinagata_ListView_タイトルTD = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListView_タイトルTD.txt", hinagata)

    End Function

    ''' <summary>
    ''' Sortable title cell: the item's field name and display name are filled together with the
    ''' shared C_ROWSPAN.
    ''' </summary>
    Public Function hinagata_ListView_タイトルTD昇順降順(ByRef ITEM_NAME As Object, ByRef ITEM_NAME_KANJI As Object) As Object
        Dim hinagata(,) As Object = New Object(3, 2) {}
        hinagata(1, 1) = "■{ITEM_NAME}■"
        hinagata(1, 2) = ITEM_NAME
        hinagata(2, 1) = "■{ITEM_NAME_KANJI}■"
        hinagata(2, 2) = ITEM_NAME_KANJI
        hinagata(3, 1) = "■{ROWSPAN}■"
        hinagata(3, 2) = C_ROWSPAN

        hinagata_ListView_タイトルTD昇順降順 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListView_タイトルTD昇順降順.txt", hinagata)

    End Function

    ''' <summary>
    ''' Unlike the other cell builders, ROWSPAN comes from the argument rather than C_ROWSPAN, so
    ''' the caller sets the row span for each label cell.
    ''' </summary>
    Public Function hinagata_View_TD_ITEM_LBL(ByRef ITEM_NAME_KANJI As Object, ByRef TD_PERCENT As Object, ByRef ROWSPAN As Object) As Object
        Dim hinagata(,) As Object = New Object(3, 2) {}
        hinagata(1, 1) = "■{ITEM_NAME_KANJI}■"
        hinagata(2, 1) = "■{TD_PERCENT}■"
        hinagata(3, 1) = "■{ROWSPAN}■"

        hinagata(1, 2) = ITEM_NAME_KANJI
        hinagata(2, 2) = TD_PERCENT
        hinagata(3, 2) = ROWSPAN

        hinagata_View_TD_ITEM_LBL = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_View_TD_ITEM_LBL.txt", hinagata)

    End Function

    ''' <summary>
    ''' From–to search field for numeric items. It uses the same template file as
    ''' hinagata_通常項目FromTo01 but fills nine markers, with no ITEM_NAME_BIG value.
    ''' </summary>
    Public Function hinagata_数字項目FromTo01(ByRef KBN As Object, ByRef ITEM_NAME_KANJI As Object, ByRef ITEM_HISSU As Object, ByRef ITEM_NAME As Object, ByRef ITEM_SIZE As Object, ByRef ITEM_MAX_SIZE As Object, ByRef ITEM_ZOKUSEI As Object, ByRef ITEM_KETA As Object, ByRef ITEM_LIKE As Object) As Object
        Dim hinagata(,) As Object = New Object(9, 2) {}
        hinagata(1, 1) = "■{ITEM_NAME_KANJI}■"
        hinagata(2, 1) = "■{ITEM_HISSU}■"
        hinagata(3, 1) = "■{ITEM_NAME}■"
        hinagata(4, 1) = "■{ITEM_SIZE}■"
        hinagata(5, 1) = "■{ITEM_MAX_SIZE}■"
        hinagata(6, 1) = "■{ITEM_ZOKUSEI}■"
        hinagata(7, 1) = "■{ITEM_KETA}■"
        hinagata(8, 1) = "■{ITEM_LIKE}■"
        hinagata(9, 1) = "■{CLASS_NAME}■"

        hinagata(1, 2) = ITEM_NAME_KANJI '①
        hinagata(2, 2) = ITEM_HISSU 'ITEM_HISSU
        hinagata(3, 2) = ITEM_NAME 'ITEM_NAME
        hinagata(4, 2) = ITEM_SIZE
        hinagata(5, 2) = ITEM_MAX_SIZE
        hinagata(6, 2) = ITEM_ZOKUSEI
        hinagata(7, 2) = ITEM_KETA
        hinagata(8, 2) = ITEM_LIKE
        hinagata(9, 2) = C_CLASS_NAME

        ' KBN is compared with "LS" only; any other value skips the template and returns "", so
        ' non-list-search callers get no markup.
        If KBN = "LS" Then
            hinagata_数字項目FromTo01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_通常項目FromTo01.txt", hinagata)
        Else

            hinagata_数字項目FromTo01 = ""
        End If


    End Function


    ''' <summary>
    ''' From–to search field for ordinary items, with the same nine markers as the numeric version
    ''' plus ITEM_NAME_BIG.
    ''' </summary>
    Public Function hinagata_通常項目FromTo01(ByRef KBN As Object, ByRef ITEM_NAME_KANJI As Object, ByRef ITEM_HISSU As Object, ByRef ITEM_NAME As Object, ByRef ITEM_SIZE As Object, ByRef ITEM_MAX_SIZE As Object, ByRef ITEM_ZOKUSEI As Object, ByRef ITEM_KETA As Object, ByRef ITEM_LIKE As Object) As Object
        Dim hinagata(,) As Object = New Object(10, 2) {}
        hinagata(1, 1) = "■{ITEM_NAME_KANJI}■"
        hinagata(2, 1) = "■{ITEM_HISSU}■"
        hinagata(3, 1) = "■{ITEM_NAME}■"
        hinagata(4, 1) = "■{ITEM_SIZE}■"
        hinagata(5, 1) = "■{ITEM_MAX_SIZE}■"
        hinagata(6, 1) = "■{ITEM_ZOKUSEI}■"
        hinagata(7, 1) = "■{ITEM_KETA}■"
        hinagata(8, 1) = "■{ITEM_LIKE}■"
        hinagata(9, 1) = "■{CLASS_NAME}■"
        hinagata(10, 1) = "■{ITEM_NAME_BIG}■"

        hinagata(1, 2) = ITEM_NAME_KANJI '①
        hinagata(2, 2) = ITEM_HISSU 'ITEM_HISSU
        hinagata(3, 2) = ITEM_NAME 'ITEM_NAME
        hinagata(4, 2) = ITEM_SIZE
        hinagata(5, 2) = ITEM_MAX_SIZE
        hinagata(6, 2) = ITEM_ZOKUSEI
        hinagata(7, 2) = ITEM_KETA
        hinagata(8, 2) = ITEM_LIKE
        hinagata(9, 2) = C_CLASS_NAME
        ' ITEM_NAME_BIG is derived from ITEM_NAME through キャメル変換Forキャメル with True, just as
        ' PRG_NAME_BIG is derived in the list page.
        hinagata(10, 2) = キャメル変換Forキャメル(ITEM_NAME, True) 'ITEM_NAME_BIG

        ' Only KBN = "LS" produces markup; every other KBN returns "", so the array built above
        ' goes unused in that case.
        If KBN = "LS" Then
            hinagata_通常項目FromTo01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_通常項目FromTo01.txt", hinagata)
        Else

            hinagata_通常項目FromTo01 = ""
        End If


    End Function

End Module
