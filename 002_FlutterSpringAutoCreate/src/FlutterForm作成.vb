''' <summary>
''' Generates four Flutter form source files for one table from templates, driven by a worksheet.
''' Row 1 column 3 gives the name, row 2 column 3 the title, and each row from 10 down describes one
''' item. FlutterTblForm作成 is the entry point. It first has FlutterLrgmidsmlElements関連作成ForForm
''' collect classification fragments from the two element dictionaries, then has 項目関連作成ForTblForm
''' walk the item rows and fill the remaining fragment strings through ByRef arguments. Every
''' fragment and file body comes from hinagataグループ名指定のhinagata変換 over the hinagataFormFlutter group,
''' fed a table that pairs ■{...}■ markers with values.
''' </summary>
Public Class FlutterForm作成

    ''' <summary>
    ''' Entry point. It builds the marker table 変換後wk and renders the 01_00_form, 02_00_err_form,
    ''' 03_00_srch_form and 04_00_srch_err_form templates from that one table. Both helpers must run
    ''' before the table rows that copy their outputs are filled, because each assignment stores the
    ''' string value current at that moment. Filling the rows first would store the empty initial
    ''' strings.
    ''' </summary>
    Public Sub FlutterTblForm作成()
        ' Holds the rendered text of one file at a time and is reused for each of the four
        ' outputs.
        Dim 出力内容 As Object
        ' The leading two-digit group of each accumulator matches the numbering of the template
        ' files it is built from, and the rest picks the fragment slot. Every one of the 48 table
        ' rows is offered to all four main templates, not just the one with the same number. Each
        ' accumulator starts empty, so a section with no matching items is placed in the table as
        ' an empty string.
        Dim Wk01_03_00_publicDbELEMENTS_Wk As String = ""          'No 029
        Dim Wk01_03_01_publicDbELEMENTS_Wk As String = ""          'No 029
        Dim Wk01_03_02_publicDbELEMENTS_Wk As String = ""          'No 029
        Dim Wk01_03_03_publicDbELEMENTS_Wk As String = ""          'No 029
        Dim Wk01_03_04_publicDbELEMENTS_Wk As String = ""          'No 029
        Dim Wk01_04_00_Itms_Wk As String = ""                      'No 029
        Dim Wk01_04_01_Itms_Wk As String = ""                      'No 029
        Dim Wk01_04_02_Itms_Wk As String = ""                      'No 029
        Dim Wk01_04_03_Itms_Wk As String = ""                      'No 029
        Dim Wk01_04_04_Itms_Wk As String = ""                      'No 029
        Dim Wk01_05_00_forFormController_Wk As String = ""         'No 029
        Dim Wk01_06_00_fromFormController_Wk As String = ""        'No 029
        ' Filled by FlutterLrgmidsmlElements関連作成ForForm: the 01_08 slots receive element_Name
        ' fragments and the 01_09 slots receive Obj fragments, each joined by line breaks.
        Dim Wk01_08_00_Itms_Wk As String = ""
        Dim Wk01_08_01_Itms_Wk As String = ""
        Dim Wk01_08_02_Itms_Wk As String = ""
        Dim Wk01_08_03_Itms_Wk As String = ""
        Dim Wk01_09_00_Objs_Wk As String = ""
        Dim Wk01_09_01_Objs_Wk As String = ""
        Dim Wk01_09_02_Objs_Wk As String = ""
        Dim Wk01_09_03_Objs_Wk As String = ""

        ' Per-item fragments built from the 02_04 error templates, one group per item row that is
        ' not a 登録日時 or 更新日時 row.
        Dim Wk02_04_00_Itms_Wk As String = ""                      'No 029
        Dim Wk02_04_01_Itms_Wk As String = ""                      'No 029
        Dim Wk02_04_02_Itms_Wk As String = ""                      'No 029
        Dim Wk02_04_03_Itms_Wk As String = ""                      'No 029

        ' Search-side blocks. The publicDbELEMENTS and controller slots are rendered once after
        ' the row loop, while the 03_04 slots collect one group of fragments per row whose column
        ' 15 is filled.
        Dim Wk03_03_00_publicDbELEMENTS_Wk As String = ""          'No 029
        Dim Wk03_03_01_publicDbELEMENTS_Wk As String = ""          'No 029
        Dim Wk03_03_02_publicDbELEMENTS_Wk As String = ""          'No 029
        Dim Wk03_03_03_publicDbELEMENTS_Wk As String = ""          'No 029
        Dim Wk03_03_04_publicDbELEMENTS_Wk As String = ""          'No 029
        Dim Wk03_04_00_Itms_Wk As String = ""                      'No 029
        Dim Wk03_04_01_Itms_Wk As String = ""                      'No 029
        Dim Wk03_04_02_Itms_Wk As String = ""                      'No 029
        Dim Wk03_04_03_Itms_Wk As String = ""                      'No 029
        Dim Wk03_04_04_Itms_Wk As String = ""                      'No 029
        Dim Wk03_05_00_forFormController_Wk As String = ""         'No 029
        Dim Wk03_06_00_fromFormController_Wk As String = ""        'No 029
        ' Slots 00 to 02 come back as copies of the trimmed 01_08 values. Only slot 03 is built
        ' separately, from the 03_08_00_03 template.
        Dim Wk03_08_00_Itms_Wk As String = ""
        Dim Wk03_08_01_Itms_Wk As String = ""
        Dim Wk03_08_02_Itms_Wk As String = ""
        Dim Wk03_08_03_Itms_Wk As String = ""
        ' Search error fragments, added for every row with column 15 filled, whatever its type.
        Dim Wk04_04_00_Itms_Wk As String = ""                      'No 029
        Dim Wk04_04_01_Itms_Wk As String = ""                      'No 029
        Dim Wk04_04_02_Itms_Wk As String = ""                      'No 029
        Dim Wk04_04_03_Itms_Wk As String = ""                      'No 029
        ' 1-based marker table. Column 1 holds a ■{...}■ marker and column 2 its value. Rows 1 to
        ' 48 are filled; row 0, column 0 and rows 49 to 100 stay empty.
        Dim 変換後wk(,) As Object

        ' Runs first so its 12 ByRef outputs are final before rows 37 to 48 of the table copy
        ' them.
        FlutterLrgmidsmlElements関連作成ForForm(Wk01_08_00_Itms_Wk, Wk01_08_01_Itms_Wk, Wk01_08_02_Itms_Wk, Wk01_08_03_Itms_Wk _
            , Wk01_09_00_Objs_Wk, Wk01_09_01_Objs_Wk, Wk01_09_02_Objs_Wk, Wk01_09_03_Objs_Wk _
            , Wk03_08_00_Itms_Wk, Wk03_08_01_Itms_Wk, Wk03_08_02_Itms_Wk, Wk03_08_03_Itms_Wk)

        ' ReDim without Preserve gives a fresh 101 by 3 array. Rows 1 and 2 hold the name from row
        ' 1 column 3 in the two forms キャメル変換 returns for False and True, and row 3 holds the
        ' uppercased title. Later rows map each accumulator to its marker. Row 36 holds the
        ' lowercased name, which also becomes the prefix of every output file, so it must stay at
        ' index 36.
        ReDim 変換後wk(100, 2)
        変換後wk(1, 1) = "■{prg_name}■"                                           'No 000
        変換後wk(1, 2) = キャメル変換(Cells(1, 3), False)

        変換後wk(2, 1) = "■{Prg_name}■"                                           'No 000
        変換後wk(2, 2) = キャメル変換(Cells(1, 3), True)

        変換後wk(3, 1) = "■{TITLE}■"
        変換後wk(3, 2) = UCase(Cells(2, 3))

        項目関連作成ForTblForm(Wk01_03_00_publicDbELEMENTS_Wk, Wk01_03_01_publicDbELEMENTS_Wk, Wk01_03_02_publicDbELEMENTS_Wk, Wk01_03_03_publicDbELEMENTS_Wk, Wk01_03_04_publicDbELEMENTS_Wk _
            , Wk01_04_00_Itms_Wk, Wk01_04_01_Itms_Wk, Wk01_04_02_Itms_Wk, Wk01_04_03_Itms_Wk, Wk01_04_04_Itms_Wk _
            , Wk01_05_00_forFormController_Wk, Wk01_06_00_fromFormController_Wk _
            , Wk02_04_00_Itms_Wk, Wk02_04_01_Itms_Wk, Wk02_04_02_Itms_Wk, Wk02_04_03_Itms_Wk _
            , Wk03_03_00_publicDbELEMENTS_Wk, Wk03_03_01_publicDbELEMENTS_Wk, Wk03_03_02_publicDbELEMENTS_Wk, Wk03_03_03_publicDbELEMENTS_Wk, Wk03_03_04_publicDbELEMENTS_Wk _
            , Wk03_04_00_Itms_Wk, Wk03_04_01_Itms_Wk, Wk03_04_02_Itms_Wk, Wk03_04_03_Itms_Wk, Wk03_04_04_Itms_Wk _
            , Wk03_05_00_forFormController_Wk, Wk03_06_00_fromFormController_Wk _
            , Wk04_04_00_Itms_Wk, Wk04_04_01_Itms_Wk, Wk04_04_02_Itms_Wk, Wk04_04_03_Itms_Wk)

        変換後wk(4, 1) = "■{01_03_00_publicDbELEMENTS}■" 'No 029
        変換後wk(4, 2) = Wk01_03_00_publicDbELEMENTS_Wk  'No 029
        変換後wk(5, 1) = "■{01_03_01_publicDbELEMENTS}■" 'No 029
        変換後wk(5, 2) = Wk01_03_01_publicDbELEMENTS_Wk  'No 029
        変換後wk(6, 1) = "■{01_03_02_publicDbELEMENTS}■" 'No 029
        変換後wk(6, 2) = Wk01_03_02_publicDbELEMENTS_Wk  'No 029
        変換後wk(7, 1) = "■{01_03_03_publicDbELEMENTS}■" 'No 029
        変換後wk(7, 2) = Wk01_03_03_publicDbELEMENTS_Wk  'No 029
        変換後wk(8, 1) = "■{01_03_04_publicDbELEMENTS}■" 'No 029
        変換後wk(8, 2) = Wk01_03_04_publicDbELEMENTS_Wk  'No 029

        変換後wk(9, 1) = "■{01_04_00_Itms}■"
        変換後wk(9, 2) = Wk01_04_00_Itms_Wk
        変換後wk(10, 1) = "■{01_04_01_Itms}■"
        変換後wk(10, 2) = Wk01_04_01_Itms_Wk
        変換後wk(11, 1) = "■{01_04_02_Itms}■"
        変換後wk(11, 2) = Wk01_04_02_Itms_Wk
        変換後wk(12, 1) = "■{01_04_03_Itms}■"
        変換後wk(12, 2) = Wk01_04_03_Itms_Wk
        変換後wk(13, 1) = "■{01_04_04_Itms}■"
        変換後wk(13, 2) = Wk01_04_04_Itms_Wk
        変換後wk(14, 1) = "■{01_05_00_forFormController}■"
        変換後wk(14, 2) = Wk01_05_00_forFormController_Wk    'No 029
        変換後wk(15, 1) = "■{01_06_00_fromFormController}■"
        変換後wk(15, 2) = Wk01_06_00_fromFormController_Wk   'No 029

        変換後wk(16, 1) = "■{02_04_00_Itms}■"
        変換後wk(16, 2) = Wk02_04_00_Itms_Wk
        変換後wk(17, 1) = "■{02_04_01_Itms}■"
        変換後wk(17, 2) = Wk02_04_01_Itms_Wk
        変換後wk(18, 1) = "■{02_04_02_Itms}■"
        変換後wk(18, 2) = Wk02_04_02_Itms_Wk
        変換後wk(19, 1) = "■{02_04_03_Itms}■"
        変換後wk(19, 2) = Wk02_04_03_Itms_Wk

        変換後wk(20, 1) = "■{03_03_00_publicDbELEMENTS}■"  'No 029
        変換後wk(20, 2) = Wk03_03_00_publicDbELEMENTS_Wk   'No 029
        変換後wk(21, 1) = "■{03_03_01_publicDbELEMENTS}■"  'No 029
        変換後wk(21, 2) = Wk03_03_01_publicDbELEMENTS_Wk   'No 029
        変換後wk(22, 1) = "■{03_03_02_publicDbELEMENTS}■"  'No 029
        変換後wk(22, 2) = Wk03_03_02_publicDbELEMENTS_Wk   'No 029
        変換後wk(23, 1) = "■{03_03_03_publicDbELEMENTS}■"  'No 029
        変換後wk(23, 2) = Wk03_03_03_publicDbELEMENTS_Wk   'No 029
        変換後wk(24, 1) = "■{03_03_04_publicDbELEMENTS}■"  'No 029
        変換後wk(24, 2) = Wk03_03_04_publicDbELEMENTS_Wk   'No 029

        変換後wk(25, 1) = "■{03_04_00_Itms}■"
        変換後wk(25, 2) = Wk03_04_00_Itms_Wk
        変換後wk(26, 1) = "■{03_04_01_Itms}■"
        変換後wk(26, 2) = Wk03_04_01_Itms_Wk
        変換後wk(27, 1) = "■{03_04_02_Itms}■"
        変換後wk(27, 2) = Wk03_04_02_Itms_Wk
        変換後wk(28, 1) = "■{03_04_03_Itms}■"
        変換後wk(28, 2) = Wk03_04_03_Itms_Wk
        変換後wk(29, 1) = "■{03_04_04_Itms}■"
        変換後wk(29, 2) = Wk03_04_04_Itms_Wk

        変換後wk(30, 1) = "■{03_05_00_forFormController}■"
        変換後wk(30, 2) = Wk03_05_00_forFormController_Wk    'No 029
        変換後wk(31, 1) = "■{03_06_00_fromFormController}■"
        変換後wk(31, 2) = Wk03_06_00_fromFormController_Wk   'No 029

        変換後wk(32, 1) = "■{04_04_00_Itms}■"
        変換後wk(32, 2) = Wk04_04_00_Itms_Wk
        変換後wk(33, 1) = "■{04_04_01_Itms}■"
        変換後wk(33, 2) = Wk04_04_01_Itms_Wk
        変換後wk(34, 1) = "■{04_04_02_Itms}■"
        変換後wk(34, 2) = Wk04_04_02_Itms_Wk
        変換後wk(35, 1) = "■{04_04_03_Itms}■"
        変換後wk(35, 2) = Wk04_04_03_Itms_Wk

        変換後wk(36, 1) = "■{table_name}■"             'No 111
        変換後wk(36, 2) = LCase(Cells(1, 3))            'No 111

        変換後wk(37, 1) = "■{01_08_00_Itms}■"
        変換後wk(37, 2) = Wk01_08_00_Itms_Wk
        変換後wk(38, 1) = "■{01_08_01_Itms}■"
        変換後wk(38, 2) = Wk01_08_01_Itms_Wk
        変換後wk(39, 1) = "■{01_08_02_Itms}■"
        変換後wk(39, 2) = Wk01_08_02_Itms_Wk
        変換後wk(40, 1) = "■{01_08_03_Itms}■"
        変換後wk(40, 2) = Wk01_08_03_Itms_Wk

        変換後wk(41, 1) = "■{01_09_00_Objs}■"
        変換後wk(41, 2) = Wk01_09_00_Objs_Wk
        変換後wk(42, 1) = "■{01_09_01_Objs}■"
        変換後wk(42, 2) = Wk01_09_01_Objs_Wk
        変換後wk(43, 1) = "■{01_09_02_Objs}■"
        変換後wk(43, 2) = Wk01_09_02_Objs_Wk
        変換後wk(44, 1) = "■{01_09_03_Objs}■"
        変換後wk(44, 2) = Wk01_09_03_Objs_Wk

        変換後wk(45, 1) = "■{03_08_00_Itms}■"
        変換後wk(45, 2) = Wk03_08_00_Itms_Wk
        変換後wk(46, 1) = "■{03_08_01_Itms}■"
        変換後wk(46, 2) = Wk03_08_01_Itms_Wk
        変換後wk(47, 1) = "■{03_08_02_Itms}■"
        変換後wk(47, 2) = Wk03_08_02_Itms_Wk
        変換後wk(48, 1) = "■{03_08_03_Itms}■"
        変換後wk(48, 2) = Wk03_08_03_Itms_Wk

        出力内容 = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_00_form.txt", 変換後wk)
        ' Every file goes to the same lib\form folder, named after row 36's lowercased name. For a
        ' name cell holding Order_Item, this call writes order_item_form.dart and the next ones
        ' write order_item_err_form.dart, order_item_srch_form.dart and
        ' order_item_srch_err_form.dart.
        Call フォルダ指定File出力("\作成先フォルダ\flutter_app\lib\form", 変換後wk(36, 2) & "_form.dart", 出力内容)

        出力内容 = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_00_err_form.txt", 変換後wk)
        Call フォルダ指定File出力("\作成先フォルダ\flutter_app\lib\form", 変換後wk(36, 2) & "_err_form.dart", 出力内容)

        出力内容 = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_00_srch_form.txt", 変換後wk)
        ' The search form template receives the same full table as the others, so it can also use
        ' any 01_ or 02_ marker.
        Call フォルダ指定File出力("\作成先フォルダ\flutter_app\lib\form", 変換後wk(36, 2) & "_srch_form.dart", 出力内容)

        出力内容 = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "04_00_srch_err_form.txt", 変換後wk)
        Call フォルダ指定File出力("\作成先フォルダ\flutter_app\lib\form", 変換後wk(36, 2) & "_srch_err_form.dart", 出力内容)

    End Sub

    ''' <summary>
    ''' Walks the item rows and returns fragments through its ByRef arguments for the form (01), err
    ''' form (02), srch form (03) and srch err form (04) templates. Per-item fragments are appended
    ''' in sheet row order, so the generated code lists items as the sheet does. The controller and
    ''' publicDbELEMENTS outputs are assigned once after the loop rather than appended, and stay
    ''' untouched when their condition is not met.
    ''' </summary>
    Private Sub 項目関連作成ForTblForm(ByRef A01_03_00_publicDbELEMENTSWK As Object _
                                    , ByRef A01_03_01_publicDbELEMENTSWK As Object _
                                    , ByRef A01_03_02_publicDbELEMENTSWK As Object _
                                    , ByRef A01_03_03_publicDbELEMENTSWK As Object _
                                    , ByRef A01_03_04_publicDbELEMENTSWK As Object _
                                    , ByRef A01_04_00_ItmsWK As Object _
                                    , ByRef A01_04_01_ItmsWK As Object _
                                    , ByRef A01_04_02_ItmsWK As Object _
                                    , ByRef A01_04_03_ItmsWK As Object _
                                    , ByRef A01_04_04_ItmsWK As Object _
                                    , ByRef A01_05_00_forFormControllerWK As Object _
                                    , ByRef A01_06_00_fromFormControllerWK As Object _
                                    , ByRef A02_04_00_ItmsWK As Object _
                                    , ByRef A02_04_01_ItmsWK As Object _
                                    , ByRef A02_04_02_ItmsWK As Object _
                                    , ByRef A02_04_03_ItmsWK As Object _
                                    , ByRef A03_03_00_publicDbELEMENTSWK As Object _
                                    , ByRef A03_03_01_publicDbELEMENTSWK As Object _
                                    , ByRef A03_03_02_publicDbELEMENTSWK As Object _
                                    , ByRef A03_03_03_publicDbELEMENTSWK As Object _
                                    , ByRef A03_03_04_publicDbELEMENTSWK As Object _
                                    , ByRef A03_04_00_ItmsWK As Object _
                                    , ByRef A03_04_01_ItmsWK As Object _
                                    , ByRef A03_04_02_ItmsWK As Object _
                                    , ByRef A03_04_03_ItmsWK As Object _
                                    , ByRef A03_04_04_ItmsWK As Object _
                                    , ByRef A03_05_00_forFormControllerWK As Object _
                                    , ByRef A03_06_00_fromFormControllerWK As Object _
                                    , ByRef A04_04_00_ItmsWK As Object _
                                    , ByRef A04_04_01_ItmsWK As Object _
                                    , ByRef A04_04_02_ItmsWK As Object _
                                    , ByRef A04_04_03_ItmsWK As Object _
                                    )
        ' Current sheet row. Item rows start at 10, and the loop stops at the first row whose
        ' column 4 is blank, so a gap in column 4 hides every item below it.
        Dim wkrowElementplace
        ' These become True once any row carries a four-part dotted reference in column 9 and
        ' never go back to False. After the loop they decide whether the publicDbELEMENTS blocks
        ' are rendered for the form and for the search form.
        Dim publicDbFLAG
        Dim publicDbFLAGSrch
        ' Per-row versions of the same test, reset at the top of each loop pass.
        Dim DbElement指定FLAG
        Dim DbElement指定FLAGSrch
        ' Per-row marker table for item fragments. Rows 1 to 7 are rewritten for every item from
        ' the current row or the name cell, so nothing carries over between items even though the
        ' array is not cleared inside the loop.
        Dim 処理ひな型(100, 2) As Object          'ひな型変換
        ' Marker table for the blocks rendered once after the loop.
        Dim 処理forひな型(100, 2) As Object       'ひな型変換
        ' Form-side controller accumulators: the argument list plus two set-up lists built from
        ' the 01_05_02 and 01_06_02 template families.
        Dim 引数設定Wk As String = ""
        Dim 処理項目Wk As String = ""
        Dim 処理項目FromWk As String = ""
        ' Search-side equivalents, feeding the 03_05 and 03_06 controller blocks.
        Dim 引数設定SrchFromWk As String = ""
        Dim 処理項目SrchFromWk As String = ""
        Dim 処理項目SrchFromWkTo As String = ""

        publicDbFLAG = False
        publicDbFLAGSrch = False
        ReDim 処理ひな型(100, 2)

        wkrowElementplace = 10
        ' Column 4 is the item's column name and feeds item_name, item_nameCol and Item_name.
        ' Column 3 is the display name, used for ItmJpnName and for the 登録日時/更新日時 test below.
        Do While Cells(wkrowElementplace, 4) <> ""
            DbElement指定FLAG = False                                                                 'No 049
            DbElement指定FLAGSrch = False

            処理ひな型(1, 1) = "■{item_name}■"
            処理ひな型(1, 2) = キャメル変換(Cells(wkrowElementplace, 4), False)
            処理ひな型(2, 1) = "■{item_nameCol}■"
            処理ひな型(2, 2) = LCase(Trim(Cells(wkrowElementplace, 4)))
            処理ひな型(3, 1) = "■{Item_name}■"
            処理ひな型(3, 2) = キャメル変換(Cells(wkrowElementplace, 4), True)
            処理ひな型(4, 1) = "■{ItmJpnName}■"
            処理ひな型(4, 2) = Trim(Cells(wkrowElementplace, 3))
            処理ひな型(5, 1) = "■{initValue}■"
            処理ひな型(5, 2) = ""
            処理ひな型(6, 1) = "■{prg_name}■"
            処理ひな型(6, 2) = キャメル変換(Cells(1, 3), False)
            処理ひな型(7, 1) = "■{Prg_name}■"
            処理ひな型(7, 2) = キャメル変換(Cells(1, 3), True)

            ' Rows whose column 3 is 登録日時 or 更新日時 get no form fragment, no controller argument and
            ' no error fragment. Only the search section below can still emit fragments for them.
            If Cells(wkrowElementplace, 3) <> "登録日時" And Cells(wkrowElementplace, 3) <> "更新日時" Then
                If Cells(wkrowElementplace, 9) <> "" Then
                    ' Split returns one more element than there are periods, so UBound equals the
                    ' period count. "a.b.c.d" gives 3 and sets the flag, while "a.b.c" gives 2 and
                    ' "a.b.c.d.e" gives 4, both leaving it False.
                    If UBound(Split(Cells(wkrowElementplace, 9), ".", , vbBinaryCompare)) = 3 Then
                        'ピリオドが3件であればコードが入っていると判断  'No 122
                        DbElement指定FLAG = True                                                          'No 049
                    End If
                End If

                ' Branch order matters. This test comes first, so a row with a dotted reference
                ' takes the Long or String fragments even when column 7 says DATE or column 10
                ' starts with 画像 or ファイル.
                If DbElement指定FLAG = True Then
                    ' The first six characters of column 7, uppercased and trimmed, decide the
                    ' type, so "bigint" and "BIGINT(20)" both match. Anything else in this branch
                    ' gets the String fragments.
                    If Trim(Left(UCase(Cells(wkrowElementplace, 7)), 6)) = "BIGINT" Then
                        A01_04_00_ItmsWK = 先頭以外に改行付加(A01_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_00_ItmLong部品.txt", 処理ひな型)
                        A01_04_01_ItmsWK = 先頭以外に改行付加(A01_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_01_ItmLong部品.txt", 処理ひな型)
                        A01_04_02_ItmsWK = 先頭以外に改行付加(A01_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_02_ItmLong部品.txt", 処理ひな型)
                        A01_04_03_ItmsWK = 先頭以外に改行付加(A01_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_03_ItmLong部品.txt", 処理ひな型)
                        A01_04_04_ItmsWK = 先頭以外に改行付加(A01_04_04_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_04_ItmLong部品.txt", 処理ひな型)
                    Else
                        A01_04_00_ItmsWK = 先頭以外に改行付加(A01_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_01_00_ItmString部品.txt", 処理ひな型)
                        A01_04_01_ItmsWK = 先頭以外に改行付加(A01_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_01_01_ItmString部品.txt", 処理ひな型)
                        A01_04_02_ItmsWK = 先頭以外に改行付加(A01_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_01_02_ItmString部品.txt", 処理ひな型)
                        A01_04_03_ItmsWK = 先頭以外に改行付加(A01_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_01_03_ItmString部品.txt", 処理ひな型)
                        A01_04_04_ItmsWK = 先頭以外に改行付加(A01_04_04_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_01_04_ItmString部品.txt", 処理ひな型)
                    End If
                ElseIf Trim(UCase(Left(Cells(wkrowElementplace, 7), 4))) = "DATE" Then
                    ' The first four characters of column 7, uppercased and trimmed, must equal
                    ' DATE, so Date, DATE and DATETIME all land here.
                    A01_04_00_ItmsWK = 先頭以外に改行付加(A01_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_03_00_ItmDate部品.txt", 処理ひな型)
                    A01_04_01_ItmsWK = 先頭以外に改行付加(A01_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_03_01_ItmDate部品.txt", 処理ひな型)
                    A01_04_02_ItmsWK = 先頭以外に改行付加(A01_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_03_02_ItmDate部品.txt", 処理ひな型)
                    A01_04_03_ItmsWK = 先頭以外に改行付加(A01_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_03_03_ItmDate部品.txt", 処理ひな型)
                    A01_04_04_ItmsWK = 先頭以外に改行付加(A01_04_04_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_03_04_ItmDate部品.txt", 処理ひな型)
                ElseIf Left(Cells(wkrowElementplace, 10), Len("画像")) = "画像" _
                Or Left(Cells(wkrowElementplace, 10), Len("ファイル")) = "ファイル" Then
                    ' Image and file items are recognised by column 10 starting with 画像 or ファイル.
                    ' The Len of each literal sets how many characters are compared.
                    A01_04_00_ItmsWK = 先頭以外に改行付加(A01_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_04_00_ItmGazoFile部品.txt", 処理ひな型)
                    A01_04_01_ItmsWK = 先頭以外に改行付加(A01_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_04_01_ItmGazoFile部品.txt", 処理ひな型)
                    A01_04_02_ItmsWK = 先頭以外に改行付加(A01_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_04_02_ItmGazoFile部品.txt", 処理ひな型)
                    A01_04_03_ItmsWK = 先頭以外に改行付加(A01_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_04_03_ItmGazoFile部品.txt", 処理ひな型)
                    A01_04_04_ItmsWK = 先頭以外に改行付加(A01_04_04_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_04_04_ItmGazoFile部品.txt", 処理ひな型)
                Else
                    ' Remaining rows use the same BIGINT split as referenced rows: Long fragments
                    ' for BIGINT columns, and String fragments for every other type, including a
                    ' blank one.
                    If Trim(Left(UCase(Cells(wkrowElementplace, 7)), 6)) = "BIGINT" Then
                        A01_04_00_ItmsWK = 先頭以外に改行付加(A01_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_00_ItmLong部品.txt", 処理ひな型)
                        A01_04_01_ItmsWK = 先頭以外に改行付加(A01_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_01_ItmLong部品.txt", 処理ひな型)
                        A01_04_02_ItmsWK = 先頭以外に改行付加(A01_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_02_ItmLong部品.txt", 処理ひな型)
                        A01_04_03_ItmsWK = 先頭以外に改行付加(A01_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_03_ItmLong部品.txt", 処理ひな型)
                        A01_04_04_ItmsWK = 先頭以外に改行付加(A01_04_04_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_04_ItmLong部品.txt", 処理ひな型)
                    Else
                        A01_04_00_ItmsWK = 先頭以外に改行付加(A01_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_01_00_ItmString部品.txt", 処理ひな型)
                        A01_04_01_ItmsWK = 先頭以外に改行付加(A01_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_01_01_ItmString部品.txt", 処理ひな型)
                        A01_04_02_ItmsWK = 先頭以外に改行付加(A01_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_01_02_ItmString部品.txt", 処理ひな型)
                        A01_04_03_ItmsWK = 先頭以外に改行付加(A01_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_01_03_ItmString部品.txt", 処理ひな型)
                        A01_04_04_ItmsWK = 先頭以外に改行付加(A01_04_04_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_01_04_ItmString部品.txt", 処理ひな型)
                    End If
                End If

                ' And binds tighter than Or here, so the excluded rows are those whose column 10
                ' starts with シーケンス, rows with column 9 filled unless column 10 is 検索・入力Ajax, DATE
                ' types, and 画像/ファイル items. For example, a row with column 9 set still gets an
                ' argument when column 10 is 検索・入力Ajax, but not with any other column 10 value.
                ' Each included row adds one ItemArg fragment and one fragment to each set-up
                ' list.
                If Not (Left(Cells(wkrowElementplace, 10), 5) = "シーケンス" _
                    Or Cells(wkrowElementplace, 9) <> "" And Cells(wkrowElementplace, 10) <> "検索・入力Ajax" _
                    Or Trim(UCase(Left(Cells(wkrowElementplace, 7), 4))) = "DATE" _
                    Or Left(Cells(wkrowElementplace, 10), Len("画像")) = "画像" _
                    Or Left(Cells(wkrowElementplace, 10), Len("ファイル")) = "ファイル") Then
                    引数設定Wk = 先頭以外に改行付加(引数設定Wk) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_05_01_ItemArg部品.txt", 処理ひな型)
                    ' BIGINT rows use the Int set-up templates in both directions, and all other
                    ' rows use the plain ones.
                    If Trim(Left(UCase(Cells(wkrowElementplace, 7)), 6)) = "BIGINT" Then
                        処理項目Wk = 先頭以外に改行付加(処理項目Wk) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_05_02_ItemSetInt部品.txt", 処理ひな型)
                        処理項目FromWk = 先頭以外に改行付加(処理項目FromWk) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_06_02_ItemSetInt部品.txt", 処理ひな型)
                    Else
                        処理項目Wk = 先頭以外に改行付加(処理項目Wk) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_05_02_ItemSet部品.txt", 処理ひな型)
                        処理項目FromWk = 先頭以外に改行付加(処理項目FromWk) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_06_02_ItemSet部品.txt", 処理ひな型)
                    End If
                End If

                ' Error fragments: image and file items get the GazoFileErr set, and every other
                ' item gets the ItmErr set. Selection controls then get an extra ItmElemErr set
                ' appended after their ItmErr set.
                If Left(Cells(wkrowElementplace, 10), Len("画像")) = "画像" _
                Or Left(Cells(wkrowElementplace, 10), Len("ファイル")) = "ファイル" Then
                    A02_04_00_ItmsWK = 先頭以外に改行付加(A02_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_04_00_ItmGazoFileErr部品.txt", 処理ひな型)
                    A02_04_01_ItmsWK = 先頭以外に改行付加(A02_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_04_01_ItmGazoFileErr部品.txt", 処理ひな型)
                    A02_04_02_ItmsWK = 先頭以外に改行付加(A02_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_04_02_ItmGazoFileErr部品.txt", 処理ひな型)
                    A02_04_03_ItmsWK = 先頭以外に改行付加(A02_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_04_03_ItmGazoFileErr部品.txt", 処理ひな型)
                Else
                    A02_04_00_ItmsWK = 先頭以外に改行付加(A02_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_00_ItmErr部品.txt", 処理ひな型)
                    A02_04_01_ItmsWK = 先頭以外に改行付加(A02_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_01_ItmErr部品.txt", 処理ひな型)
                    A02_04_02_ItmsWK = 先頭以外に改行付加(A02_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_02_ItmErr部品.txt", 処理ひな型)
                    A02_04_03_ItmsWK = 先頭以外に改行付加(A02_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_03_ItmErr部品.txt", 処理ひな型)

                    '入力用コントロール pulldown,radio選択必須チェック用
                    If Cells(wkrowElementplace, 10) = "検索ラジオボタン・入力プルダウン" Or _
                            Cells(wkrowElementplace, 10) = "検索チェックボックス・入力プルダウン" Or _
                            Cells(wkrowElementplace, 10) = "検索プルダウン・入力ラジオボタン" Or _
                            Cells(wkrowElementplace, 10) = "検索・入力ラジオボタン" Or _
                            Cells(wkrowElementplace, 10) = "検索・入力プルダウン" Or _
                            Cells(wkrowElementplace, 10) = "検索・入力Ajax" Then
                        ' The six column 10 values above add ItmElemErr fragments, including
                        ' 検索チェックボックス・入力プルダウン. The search error section reaches that value through
                        ' its checkbox branch instead.
                        A02_04_00_ItmsWK = 先頭以外に改行付加(A02_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_05_00_ItmElemErr部品.txt", 処理ひな型)
                        A02_04_01_ItmsWK = 先頭以外に改行付加(A02_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_05_01_ItmElemErr部品.txt", 処理ひな型)
                        A02_04_02_ItmsWK = 先頭以外に改行付加(A02_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_05_02_ItmElemErr部品.txt", 処理ひな型)
                        A02_04_03_ItmsWK = 先頭以外に改行付加(A02_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_05_03_ItmElemErr部品.txt", 処理ひな型)
                    End If
                End If
            End If

            '検索項目の場合の考慮
            If Cells(wkrowElementplace, 15) <> "" Then
                ' The search flag is computed on its own, not copied from DbElement指定FLAG. It is
                ' therefore also evaluated for 登録日時 and 更新日時 rows, which skip the input-side
                ' test.
                If Cells(wkrowElementplace, 9) <> "" Then
                    If UBound(Split(Cells(wkrowElementplace, 9), ".", , vbBinaryCompare)) = 3 Then
                        DbElement指定FLAGSrch = True
                    End If
                End If

                ' Search fragments are chosen in this order: dotted reference, then column 10
                ' starting with 検索チェックボックス, then DATE, then BIGINT, then String. For DATE, BIGINT
                ' and String, a column 15 of exactly FromTo picks the range templates, and any
                ' other non-blank value picks the single-value ones. For example, a DATE row with
                ' column 15 = FromTo and no column 9 gets the 03_04_03 ItmDateFormTo set.
                If DbElement指定FLAGSrch = True Then
                    If Trim(Left(UCase(Cells(wkrowElementplace, 7)), 6)) = "BIGINT" Then
                        A03_04_00_ItmsWK = 先頭以外に改行付加(A03_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_00_ItmLong部品.txt", 処理ひな型)
                        A03_04_01_ItmsWK = 先頭以外に改行付加(A03_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_01_ItmLong部品.txt", 処理ひな型)
                        A03_04_02_ItmsWK = 先頭以外に改行付加(A03_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_02_ItmLong部品.txt", 処理ひな型)
                        ' Referenced Long rows reuse the form's 01_ templates except slot 03,
                        ' which has its own 03_ template.
                        A03_04_03_ItmsWK = 先頭以外に改行付加(A03_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_02_03_ItmLong部品.txt", 処理ひな型)
                        A03_04_04_ItmsWK = 先頭以外に改行付加(A03_04_04_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_04_ItmLong部品.txt", 処理ひな型)
                    Else
                        ' Referenced String rows swap in 03_ templates for slots 01 to 03 and keep
                        ' the 01_ templates for slots 00 and 04.
                        A03_04_00_ItmsWK = 先頭以外に改行付加(A03_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_01_00_ItmString部品.txt", 処理ひな型)
                        A03_04_01_ItmsWK = 先頭以外に改行付加(A03_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_01_01_ItmString部品.txt", 処理ひな型)
                        A03_04_02_ItmsWK = 先頭以外に改行付加(A03_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_01_02_ItmString部品.txt", 処理ひな型)
                        A03_04_03_ItmsWK = 先頭以外に改行付加(A03_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_01_03_ItmString部品.txt", 処理ひな型)
                        A03_04_04_ItmsWK = 先頭以外に改行付加(A03_04_04_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_01_04_ItmString部品.txt", 処理ひな型)
                    End If
                ElseIf Left(Cells(wkrowElementplace, 10), Len("検索チェックボックス")) = "検索チェックボックス" Then
                    ' A checkbox search control wins over the column 7 type, so a DATE or BIGINT
                    ' row with such a column 10 still gets the checkbox fragments and ignores a
                    ' FromTo in column 15.
                    A03_04_00_ItmsWK = 先頭以外に改行付加(A03_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_07_01_00_検索チェックボックス部品.txt", 処理ひな型)
                    A03_04_01_ItmsWK = 先頭以外に改行付加(A03_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_07_01_01_検索チェックボックス部品.txt", 処理ひな型)
                    A03_04_02_ItmsWK = 先頭以外に改行付加(A03_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_07_01_02_検索チェックボックス部品.txt", 処理ひな型)
                    A03_04_03_ItmsWK = 先頭以外に改行付加(A03_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_07_01_03_検索チェックボックス部品.txt", 処理ひな型)
                    A03_04_04_ItmsWK = 先頭以外に改行付加(A03_04_04_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_07_01_04_検索チェックボックス部品.txt", 処理ひな型)
                ElseIf Trim(UCase(Left(Cells(wkrowElementplace, 7), 4))) = "DATE" Then
                    ' The comparison is exact, so "fromto" or "From To" falls through to the
                    ' single-value date templates.
                    If Cells(wkrowElementplace, 15) = "FromTo" Then
                        A03_04_00_ItmsWK = 先頭以外に改行付加(A03_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_03_00_ItmDateFormTo部品.txt", 処理ひな型)
                        A03_04_01_ItmsWK = 先頭以外に改行付加(A03_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_03_01_ItmDateFormTo部品.txt", 処理ひな型)
                        A03_04_02_ItmsWK = 先頭以外に改行付加(A03_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_03_02_ItmDateFormTo部品.txt", 処理ひな型)
                        A03_04_03_ItmsWK = 先頭以外に改行付加(A03_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_03_03_ItmDateFormTo部品.txt", 処理ひな型)
                        A03_04_04_ItmsWK = 先頭以外に改行付加(A03_04_04_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_03_04_ItmDateFormTo部品.txt", 処理ひな型)
                    Else
                        A03_04_00_ItmsWK = 先頭以外に改行付加(A03_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_03_00_ItmDate部品.txt", 処理ひな型)
                        A03_04_01_ItmsWK = 先頭以外に改行付加(A03_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_03_01_ItmDate部品.txt", 処理ひな型)
                        A03_04_02_ItmsWK = 先頭以外に改行付加(A03_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_03_02_ItmDate部品.txt", 処理ひな型)
                        A03_04_03_ItmsWK = 先頭以外に改行付加(A03_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_03_03_ItmDate部品.txt", 処理ひな型)
                        A03_04_04_ItmsWK = 先頭以外に改行付加(A03_04_04_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_03_04_ItmDate部品.txt", 処理ひな型)
                    End If
                ElseIf Trim(Left(UCase(Cells(wkrowElementplace, 7)), 6)) = "BIGINT" Then
                    ' BIGINT search items mirror the date handling. The non-range case reuses the
                    ' form's Long templates except slot 03.
                    If Cells(wkrowElementplace, 15) = "FromTo" Then
                        A03_04_00_ItmsWK = 先頭以外に改行付加(A03_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_02_00_ItmLongFormTo部品.txt", 処理ひな型)
                        A03_04_01_ItmsWK = 先頭以外に改行付加(A03_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_02_01_ItmLongFormTo部品.txt", 処理ひな型)
                        A03_04_02_ItmsWK = 先頭以外に改行付加(A03_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_02_02_ItmLongFormTo部品.txt", 処理ひな型)
                        A03_04_03_ItmsWK = 先頭以外に改行付加(A03_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_02_03_ItmLongFormTo部品.txt", 処理ひな型)
                        A03_04_04_ItmsWK = 先頭以外に改行付加(A03_04_04_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_02_04_ItmLongFormTo部品.txt", 処理ひな型)
                    Else
                        A03_04_00_ItmsWK = 先頭以外に改行付加(A03_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_00_ItmLong部品.txt", 処理ひな型)
                        A03_04_01_ItmsWK = 先頭以外に改行付加(A03_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_01_ItmLong部品.txt", 処理ひな型)
                        A03_04_02_ItmsWK = 先頭以外に改行付加(A03_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_02_ItmLong部品.txt", 処理ひな型)
                        A03_04_03_ItmsWK = 先頭以外に改行付加(A03_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_02_03_ItmLong部品.txt", 処理ひな型)
                        A03_04_04_ItmsWK = 先頭以外に改行付加(A03_04_04_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_02_04_ItmLong部品.txt", 処理ひな型)
                    End If
                Else
                    ' String is the default for every other type. Here too, only slot 03 of the
                    ' non-range case has a search-specific template.
                    If Cells(wkrowElementplace, 15) = "FromTo" Then
                        A03_04_00_ItmsWK = 先頭以外に改行付加(A03_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_01_00_ItmStringFormTo部品.txt", 処理ひな型)
                        A03_04_01_ItmsWK = 先頭以外に改行付加(A03_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_01_01_ItmStringFormTo部品.txt", 処理ひな型)
                        A03_04_02_ItmsWK = 先頭以外に改行付加(A03_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_01_02_ItmStringFormTo部品.txt", 処理ひな型)
                        A03_04_03_ItmsWK = 先頭以外に改行付加(A03_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_01_03_ItmStringFormTo部品.txt", 処理ひな型)
                        A03_04_04_ItmsWK = 先頭以外に改行付加(A03_04_04_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_01_04_ItmStringFormTo部品.txt", 処理ひな型)
                    Else
                        A03_04_00_ItmsWK = 先頭以外に改行付加(A03_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_01_00_ItmString部品.txt", 処理ひな型)
                        A03_04_01_ItmsWK = 先頭以外に改行付加(A03_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_01_01_ItmString部品.txt", 処理ひな型)
                        A03_04_02_ItmsWK = 先頭以外に改行付加(A03_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_01_02_ItmString部品.txt", 処理ひな型)
                        A03_04_03_ItmsWK = 先頭以外に改行付加(A03_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_04_01_03_ItmString部品.txt", 処理ひな型)
                        A03_04_04_ItmsWK = 先頭以外に改行付加(A03_04_04_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_04_01_04_ItmString部品.txt", 処理ひな型)
                    End If
                End If

                ' This repeats the form-side argument exclusion without the シーケンス clause, so a
                ' sequence column still gets a search argument unless another clause excludes it.
                ' The block runs for every row with column 15 filled, including 登録日時/更新日時 rows.
                If Not (Cells(wkrowElementplace, 9) <> "" And Cells(wkrowElementplace, 10) <> "検索・入力Ajax" _
                    Or Trim(UCase(Left(Cells(wkrowElementplace, 7), 4))) = "DATE" _
                    Or Left(Cells(wkrowElementplace, 10), Len("画像")) = "画像" _
                    Or Left(Cells(wkrowElementplace, 10), Len("ファイル")) = "ファイル") Then
                    ' Range items take the FormTo argument and set-up templates. Single-value
                    ' items reuse the form's 01_05/01_06 templates, and BIGINT picks the Int
                    ' variants in both cases.
                    If Cells(wkrowElementplace, 15) = "FromTo" Then
                        引数設定SrchFromWk = 先頭以外に改行付加(引数設定SrchFromWk) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_05_01_ItemArgFormTo部品.txt", 処理ひな型)
                        If Trim(Left(UCase(Cells(wkrowElementplace, 7)), 6)) = "BIGINT" Then
                            処理項目SrchFromWk = 先頭以外に改行付加(処理項目SrchFromWk) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_05_02_ItemSetIntFormTo部品.txt", 処理ひな型)
                            処理項目SrchFromWkTo = 先頭以外に改行付加(処理項目SrchFromWkTo) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_06_02_ItemSetIntFormTo部品.txt", 処理ひな型)
                        Else
                            処理項目SrchFromWk = 先頭以外に改行付加(処理項目SrchFromWk) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_05_02_ItemSetFormTo部品.txt", 処理ひな型)
                            処理項目SrchFromWkTo = 先頭以外に改行付加(処理項目SrchFromWkTo) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_06_02_ItemSetFormTo部品.txt", 処理ひな型)
                        End If
                    Else
                        引数設定SrchFromWk = 先頭以外に改行付加(引数設定SrchFromWk) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_05_01_ItemArg部品.txt", 処理ひな型)
                        If Trim(Left(UCase(Cells(wkrowElementplace, 7)), 6)) = "BIGINT" Then
                            処理項目SrchFromWk = 先頭以外に改行付加(処理項目SrchFromWk) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_05_02_ItemSetInt部品.txt", 処理ひな型)
                            処理項目SrchFromWkTo = 先頭以外に改行付加(処理項目SrchFromWkTo) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_06_02_ItemSetInt部品.txt", 処理ひな型)
                        Else
                            処理項目SrchFromWk = 先頭以外に改行付加(処理項目SrchFromWk) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_05_02_ItemSet部品.txt", 処理ひな型)
                            処理項目SrchFromWkTo = 先頭以外に改行付加(処理項目SrchFromWkTo) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_06_02_ItemSet部品.txt", 処理ひな型)
                        End If
                    End If
                End If

                ' Range rows get the ItmErrFormTo set, and DATE ranges get a second DateFormToErr
                ' set appended after it, so a DATE FromTo row adds two fragments to each 04_04
                ' slot.
                If Cells(wkrowElementplace, 15) = "FromTo" Then
                    A04_04_00_ItmsWK = 先頭以外に改行付加(A04_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "04_04_00_ItmErrFormTo部品.txt", 処理ひな型)
                    A04_04_01_ItmsWK = 先頭以外に改行付加(A04_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "04_04_01_ItmErrFormTo部品.txt", 処理ひな型)
                    A04_04_02_ItmsWK = 先頭以外に改行付加(A04_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "04_04_02_ItmErrFormTo部品.txt", 処理ひな型)
                    A04_04_03_ItmsWK = 先頭以外に改行付加(A04_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "04_04_03_ItmErrFormTo部品.txt", 処理ひな型)
                    If Trim(UCase(Left(Cells(wkrowElementplace, 7), 4))) = "DATE" Then
                        A04_04_00_ItmsWK = 先頭以外に改行付加(A04_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "04_08_00_00_ItmDateFormToErr部品.txt", 処理ひな型)
                        A04_04_01_ItmsWK = 先頭以外に改行付加(A04_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "04_08_01_00_ItmDateFormToErr部品.txt", 処理ひな型)
                        A04_04_02_ItmsWK = 先頭以外に改行付加(A04_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "04_08_02_00_ItmDateFormToErr部品.txt", 処理ひな型)
                        A04_04_03_ItmsWK = 先頭以外に改行付加(A04_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "04_08_03_00_ItmDateFormToErr部品.txt", 処理ひな型)
                    End If
                Else
                    ' Single-value rows reuse the err form's 02_04_00 to 02 templates, and only
                    ' slot 03 takes a search-specific template.
                    A04_04_00_ItmsWK = 先頭以外に改行付加(A04_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_00_ItmErr部品.txt", 処理ひな型)
                    A04_04_01_ItmsWK = 先頭以外に改行付加(A04_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_01_ItmErr部品.txt", 処理ひな型)
                    A04_04_02_ItmsWK = 先頭以外に改行付加(A04_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_02_ItmErr部品.txt", 処理ひな型)
                    A04_04_03_ItmsWK = 先頭以外に改行付加(A04_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "04_04_03_ItmErr部品.txt", 処理ひな型)
                    ' This is a prefix test, so 検索チェックボックス・入力プルダウン and any other value starting
                    ' with 検索チェックボックス land here. That is why the ElseIf list below has only five
                    ' of the six values used on the form side.
                    If Left(Cells(wkrowElementplace, 10), Len("検索チェックボックス")) = "検索チェックボックス" Then
                        A04_04_00_ItmsWK = 先頭以外に改行付加(A04_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "04_07_00_00_ItmErrチェックボックス部品.txt", 処理ひな型)
                        A04_04_01_ItmsWK = 先頭以外に改行付加(A04_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "04_07_01_00_ItmErrチェックボックス部品.txt", 処理ひな型)
                        A04_04_02_ItmsWK = 先頭以外に改行付加(A04_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "04_07_02_00_ItmErrチェックボックス部品.txt", 処理ひな型)
                        A04_04_03_ItmsWK = 先頭以外に改行付加(A04_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "04_07_03_00_ItmErrチェックボックス部品.txt", 処理ひな型)
                    ElseIf Cells(wkrowElementplace, 10) = "検索ラジオボタン・入力プルダウン" Or _
                            Cells(wkrowElementplace, 10) = "検索プルダウン・入力ラジオボタン" Or _
                            Cells(wkrowElementplace, 10) = "検索・入力ラジオボタン" Or _
                            Cells(wkrowElementplace, 10) = "検索・入力プルダウン" Or _
                            Cells(wkrowElementplace, 10) = "検索・入力Ajax" Then
                        A04_04_00_ItmsWK = 先頭以外に改行付加(A04_04_00_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_05_00_ItmElemErr部品.txt", 処理ひな型)
                        A04_04_01_ItmsWK = 先頭以外に改行付加(A04_04_01_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_05_01_ItmElemErr部品.txt", 処理ひな型)
                        A04_04_02_ItmsWK = 先頭以外に改行付加(A04_04_02_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "02_04_05_02_ItmElemErr部品.txt", 処理ひな型)
                        A04_04_03_ItmsWK = 先頭以外に改行付加(A04_04_03_ItmsWK) & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "04_04_05_03_ItmElemErr部品.txt", 処理ひな型)
                    End If
                End If
            End If

            ' Latch this row's flags into the table-wide ones. Nothing inside the loop resets
            ' those to False.
            If DbElement指定FLAGSrch = True Then
                publicDbFLAGSrch = True
            End If
            If DbElement指定FLAG = True Then
                publicDbFLAG = True
            End If
            wkrowElementplace = wkrowElementplace + 1
        Loop

        ' Shared marker table for the after-loop blocks. Rows 1 to 3 hold the two name forms and
        ' the uppercased title. Rows 4 to 6 are filled first for the form side and later
        ' overwritten for the search side.
        ReDim 処理forひな型(100, 2)
        処理forひな型(1, 1) = "■{prg_name}■"
        処理forひな型(1, 2) = キャメル変換(Cells(1, 3), False)
        処理forひな型(2, 1) = "■{Prg_name}■"
        処理forひな型(2, 2) = キャメル変換(Cells(1, 3), True)
        処理forひな型(3, 1) = "■{TITLE}■"
        処理forひな型(3, 2) = UCase(Cells(2, 3))

        ' Skipped when no row produced an argument, which leaves the controller outputs as the
        ' caller passed them. The guard also keeps Left from getting a length of -1, which would
        ' throw. Len - 1 drops only the final character of the joined arguments: a 20-character
        ' text keeps its first 19.
        If 引数設定Wk <> "" Then
            処理forひな型(4, 1) = "■{01_05_01_ItemArgs}■"
            処理forひな型(4, 2) = Left(引数設定Wk, Len(引数設定Wk) - 1)
            処理forひな型(5, 1) = "■{01_05_02_ItemSets}■"
            処理forひな型(5, 2) = 処理項目Wk
            処理forひな型(6, 1) = "■{01_06_02_ItemSets}■"
            処理forひな型(6, 2) = 処理項目FromWk
            ' Both controller blocks see the same rows 1 to 6, so they share one argument list and
            ' both set-up lists.
            A01_05_00_forFormControllerWK = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_05_00_forFormController部品.txt", 処理forひな型)
            A01_06_00_fromFormControllerWK = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_06_00_fromFormController部品.txt", 処理forひな型)
        End If

        ' This runs before the search section overwrites rows 4 to 6. These blocks therefore see
        ' the form-side argument and set-up values when any row produced them, and Nothing in
        ' those rows otherwise.
        If publicDbFLAG = True Then
            A01_03_00_publicDbELEMENTSWK = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_03_00_publicDbELEMENTS部品.txt", 処理forひな型)
            A01_03_01_publicDbELEMENTSWK = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_03_01_publicDbELEMENTS部品.txt", 処理forひな型)
            A01_03_02_publicDbELEMENTSWK = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_03_02_publicDbELEMENTS部品.txt", 処理forひな型)
            A01_03_03_publicDbELEMENTSWK = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_03_03_publicDbELEMENTS部品.txt", 処理forひな型)
            A01_03_04_publicDbELEMENTSWK = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_03_04_publicDbELEMENTS部品.txt", 処理forひな型)
        End If

        ' Rows 4 to 6 are reused under 03_ markers. The 01_ markers set above are replaced, not
        ' kept, so anything rendered after this point sees only the search values.
        If 引数設定SrchFromWk <> "" Then
            処理forひな型(4, 1) = "■{03_05_01_ItemArgs}■"
            処理forひな型(4, 2) = Left(引数設定SrchFromWk, Len(引数設定SrchFromWk) - 1)
            処理forひな型(5, 1) = "■{03_05_02_ItemSets}■"
            処理forひな型(5, 2) = 処理項目SrchFromWk
            処理forひな型(6, 1) = "■{03_06_02_ItemSets}■"
            処理forひな型(6, 2) = 処理項目SrchFromWkTo
            A03_05_00_forFormControllerWK = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_05_00_forFormController部品.txt", 処理forひな型)
            A03_06_00_fromFormControllerWK = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_06_00_fromFormController部品.txt", 処理forひな型)
        End If

        ' When 引数設定SrchFromWk was empty, rows 4 to 6 still hold the form-side values or Nothing.
        ' Apart from slot 03, these are the same templates the form's publicDbELEMENTS blocks use.
        If publicDbFLAGSrch = True Then
            A03_03_00_publicDbELEMENTSWK = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_03_00_publicDbELEMENTS部品.txt", 処理forひな型)
            A03_03_01_publicDbELEMENTSWK = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_03_01_publicDbELEMENTS部品.txt", 処理forひな型)
            A03_03_02_publicDbELEMENTSWK = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_03_02_publicDbELEMENTS部品.txt", 処理forひな型)
            A03_03_03_publicDbELEMENTSWK = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_03_03_publicDbELEMENTS部品.txt", 処理forひな型)
            A03_03_04_publicDbELEMENTSWK = hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_03_04_publicDbELEMENTS部品.txt", 処理forひな型)
        End If
    End Sub

    ''' <summary>
    ''' Visits each key of テーブル内DbElement達マップ. For entries whose 分類WK is 大分類, 中分類 or 小分類, it emits
    ''' Obj fragments for each level with a filled key pk, and element_Name fragments for each level
    ''' whose check value is 検索・入力Ajax. Fragments are joined with vbCrLf and the last one is
    ''' trimmed. The search slots 00 to 02 end up as copies of the form's.
    ''' </summary>
    Private Sub FlutterLrgmidsmlElements関連作成ForForm(ByRef A01_08_00_ItmsWK As Object _
                                    , ByRef A01_08_01_ItmsWK As Object _
                                    , ByRef A01_08_02_ItmsWK As Object _
                                    , ByRef A01_08_03_ItmsWK As Object _
                                    , ByRef A01_09_00_ObjsWK As Object _
                                    , ByRef A01_09_01_ObjsWK As Object _
                                    , ByRef A01_09_02_ObjsWK As Object _
                                    , ByRef A01_09_03_ObjsWK As Object _
                                    , ByRef A03_08_00_ItmsWK As Object _
                                    , ByRef A03_08_01_ItmsWK As Object _
                                    , ByRef A03_08_02_ItmsWK As Object _
                                    , ByRef A03_08_03_ItmsWK As Object _
                                    )
        ' Current key of テーブル内DbElement達マップ. The same key is then looked up in DbElement達マップ.
        Dim dBELEMENTWK
        Dim 分類種類WK                                                                                   'No 105
        ' ElT supplies the classification type and the per-level key pk, key id and check values.
        ' EO supplies the per-level names.
        Dim ElT As Scripting.Dictionary                              '// add ver2.0　No 076
        Dim EO As Scripting.Dictionary                               '// add ver2.0　No 076
        Dim 処理ひな型(100, 2) As Object

        For Each dBELEMENTWK In テーブル内DbElement達マップ
            ElT = テーブル内DbElement達マップ(dBELEMENTWK)
            ' A fresh marker table per entry, so one entry's row 2 value never reaches the next.
            ' Within an entry, row 2 is rewritten before each level's fragments.
            ReDim 処理ひな型(100, 2)
            処理ひな型(1, 1) = "■{prg_name}■"
            処理ひな型(1, 2) = キャメル変換(Cells(1, 3), False)

            EO = DbElement達マップ(dBELEMENTWK)
            分類種類WK = ElT("分類WK")

            ' 分類の場合プルダウン変換変数を出力
            If 分類種類WK = "大分類" Or 分類種類WK = "中分類" Or 分類種類WK = "小分類" Then
                ' The large level applies to all three classification types. A 中分類 entry also runs
                ' the middle block, and a 小分類 entry runs both further blocks. So a 小分類 entry with
                ' all three pk values filled adds three Obj fragments to each 09 slot, in the
                ' order large, middle, small.
                If ElT("■{LrgKeyPk}■") <> "" Then
                    処理ひな型(2, 1) = "■{keyId}■"
                    処理ひな型(2, 2) = ElT("■{lrgKeyId}■")
                    A01_09_00_ObjsWK = A01_09_00_ObjsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_09_00_00_Obj部品.txt", 処理ひな型) & vbCrLf
                    A01_09_01_ObjsWK = A01_09_01_ObjsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_09_00_01_Obj部品.txt", 処理ひな型) & vbCrLf      'No 005
                    A01_09_02_ObjsWK = A01_09_02_ObjsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_09_00_02_Obj部品.txt", 処理ひな型) & vbCrLf      'No 005
                    A01_09_03_ObjsWK = A01_09_03_ObjsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_09_00_03_Obj部品.txt", 処理ひな型) & vbCrLf      'No 005
                End If
                ' Ajax-checked levels add name fragments to all four 01_08 slots and to 03_08_03.
                ' The other search slots are copied from the form after the loop.
                If ElT("■{LrgKeyChk}■") = "検索・入力Ajax" Then
                    処理ひな型(2, 1) = "■{item_name}■"
                    処理ひな型(2, 2) = EO("■{lrgName}■")
                    A01_08_00_ItmsWK = A01_08_00_ItmsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_08_00_00_element_Name部品.txt", 処理ひな型) & vbCrLf
                    A01_08_01_ItmsWK = A01_08_01_ItmsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_08_00_01_element_Name部品.txt", 処理ひな型) & vbCrLf
                    A01_08_02_ItmsWK = A01_08_02_ItmsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_08_00_02_element_Name部品.txt", 処理ひな型) & vbCrLf
                    A01_08_03_ItmsWK = A01_08_03_ItmsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_08_00_03_element_Name部品.txt", 処理ひな型) & vbCrLf

                    '連動SES分類名Nonform内項目
                    A03_08_03_ItmsWK = A03_08_03_ItmsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_08_00_03_element_Name部品.txt", 処理ひな型) & vbCrLf
                End If
            End If

            '// Modify ver2.15 S
            If 分類種類WK = "中分類" Or 分類種類WK = "小分類" Then
                ' プルダウン変換変数出力
                If ElT("■{MidKeyPk}■") <> "" Then
                    処理ひな型(2, 1) = "■{keyId}■"
                    処理ひな型(2, 2) = ElT("■{midKeyId}■")
                    A01_09_00_ObjsWK = A01_09_00_ObjsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_09_00_00_Obj部品.txt", 処理ひな型) & vbCrLf
                    A01_09_01_ObjsWK = A01_09_01_ObjsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_09_00_01_Obj部品.txt", 処理ひな型) & vbCrLf      'No 005
                    A01_09_02_ObjsWK = A01_09_02_ObjsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_09_00_02_Obj部品.txt", 処理ひな型) & vbCrLf      'No 005
                    A01_09_03_ObjsWK = A01_09_03_ObjsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_09_00_03_Obj部品.txt", 処理ひな型) & vbCrLf      'No 005
                End If
                If ElT("■{MidKeyChk}■") = "検索・入力Ajax" Then
                    処理ひな型(2, 1) = "■{item_name}■"
                    処理ひな型(2, 2) = EO("■{midName}■")
                    A01_08_00_ItmsWK = A01_08_00_ItmsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_08_00_00_element_Name部品.txt", 処理ひな型) & vbCrLf
                    A01_08_01_ItmsWK = A01_08_01_ItmsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_08_00_01_element_Name部品.txt", 処理ひな型) & vbCrLf
                    A01_08_02_ItmsWK = A01_08_02_ItmsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_08_00_02_element_Name部品.txt", 処理ひな型) & vbCrLf
                    A01_08_03_ItmsWK = A01_08_03_ItmsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_08_00_03_element_Name部品.txt", 処理ひな型) & vbCrLf

                    '連動SES分類名Nonform内項目
                    A03_08_03_ItmsWK = A03_08_03_ItmsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_08_00_03_element_Name部品.txt", 処理ひな型) & vbCrLf
                End If
            End If
            ' The small level is reached only by 小分類 entries, always after their large and middle
            ' fragments.
            If 分類種類WK = "小分類" Then
                ' プルダウン変換変数出力
                If ElT("■{SmlKeyPk}■") <> "" Then
                    処理ひな型(2, 1) = "■{keyId}■"
                    処理ひな型(2, 2) = ElT("■{smlKeyId}■")
                    A01_09_00_ObjsWK = A01_09_00_ObjsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_09_00_00_Obj部品.txt", 処理ひな型) & vbCrLf
                    A01_09_01_ObjsWK = A01_09_01_ObjsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_09_00_01_Obj部品.txt", 処理ひな型) & vbCrLf      'No 005
                    A01_09_02_ObjsWK = A01_09_02_ObjsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_09_00_02_Obj部品.txt", 処理ひな型) & vbCrLf      'No 005
                    A01_09_03_ObjsWK = A01_09_03_ObjsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_09_00_03_Obj部品.txt", 処理ひな型) & vbCrLf      'No 005
                End If
                If ElT("■{SmlKeyChk}■") = "検索・入力Ajax" Then
                    処理ひな型(2, 1) = "■{item_name}■"
                    処理ひな型(2, 2) = EO("■{smlName}■")
                    A01_08_00_ItmsWK = A01_08_00_ItmsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_08_00_00_element_Name部品.txt", 処理ひな型) & vbCrLf
                    A01_08_01_ItmsWK = A01_08_01_ItmsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_08_00_01_element_Name部品.txt", 処理ひな型) & vbCrLf
                    A01_08_02_ItmsWK = A01_08_02_ItmsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_08_00_02_element_Name部品.txt", 処理ひな型) & vbCrLf
                    A01_08_03_ItmsWK = A01_08_03_ItmsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "01_08_00_03_element_Name部品.txt", 処理ひな型) & vbCrLf

                    '連動SES分類名Nonform内項目
                    A03_08_03_ItmsWK = A03_08_03_ItmsWK & hinagataグループ名指定のhinagata変換(hinagataFormFlutter, "03_08_00_03_element_Name部品.txt", 処理ひな型) & vbCrLf
                End If
            End If
            '// Modify ver2.15 E

        Next
        ' The caller passes empty strings and every append ends in vbCrLf, so each non-empty slot
        ' ends in one. Removing Len(vbCrLf), which is 2 characters, drops just that final break:
        ' "A" & vbCrLf & "B" & vbCrLf becomes "A" & vbCrLf & "B". The empty check keeps Left from
        ' getting a negative length.
        If A01_08_00_ItmsWK <> "" Then
            A01_08_00_ItmsWK = Left(A01_08_00_ItmsWK, Len(A01_08_00_ItmsWK) - Len(vbCrLf))
        End If
        If A01_08_01_ItmsWK <> "" Then
            A01_08_01_ItmsWK = Left(A01_08_01_ItmsWK, Len(A01_08_01_ItmsWK) - Len(vbCrLf))
        End If
        If A01_08_02_ItmsWK <> "" Then
            A01_08_02_ItmsWK = Left(A01_08_02_ItmsWK, Len(A01_08_02_ItmsWK) - Len(vbCrLf))
        End If
        If A01_08_03_ItmsWK <> "" Then
            A01_08_03_ItmsWK = Left(A01_08_03_ItmsWK, Len(A01_08_03_ItmsWK) - Len(vbCrLf))
        End If
        If A01_09_00_ObjsWK <> "" Then
            A01_09_00_ObjsWK = Left(A01_09_00_ObjsWK, Len(A01_09_00_ObjsWK) - Len(vbCrLf))
        End If
        If A01_09_01_ObjsWK <> "" Then
            A01_09_01_ObjsWK = Left(A01_09_01_ObjsWK, Len(A01_09_01_ObjsWK) - Len(vbCrLf))
        End If
        If A01_09_02_ObjsWK <> "" Then
            A01_09_02_ObjsWK = Left(A01_09_02_ObjsWK, Len(A01_09_02_ObjsWK) - Len(vbCrLf))
        End If
        If A01_09_03_ObjsWK <> "" Then
            A01_09_03_ObjsWK = Left(A01_09_03_ObjsWK, Len(A01_09_03_ObjsWK) - Len(vbCrLf))
        End If
        If A03_08_03_ItmsWK <> "" Then
            A03_08_03_ItmsWK = Left(A03_08_03_ItmsWK, Len(A03_08_03_ItmsWK) - Len(vbCrLf))
        End If
        ' Search slots 00 to 02 are overwritten with the already trimmed form values, replacing
        ' whatever the caller passed, while slot 03 keeps its own fragments. These copies must
        ' follow the trimming above, or the search slots would keep the trailing vbCrLf.
        A03_08_00_ItmsWK = A01_08_00_ItmsWK
        A03_08_01_ItmsWK = A01_08_01_ItmsWK
        A03_08_02_ItmsWK = A01_08_02_ItmsWK
    End Sub
End Class
