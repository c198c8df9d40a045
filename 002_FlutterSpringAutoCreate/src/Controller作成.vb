' Generates three Java controller sources for one table from text templates. TblController作成
' resets the shared DbElementPackageEntitysMap and calls LrgmidsmlElements関連作成ForTblController and
' 項目関連作成ForTblController to produce code fragments. It loads those fragments and some worksheet
' cell values into arrayCopy as placeholder and replacement pairs. The same filled table is then
' passed to hinagataグループ名指定のhinagata変換 once per template group, and each result is written by
' フォルダ指定File出力. Order matters: the table is cleared after the first generator call, row 78 is
' rendered from the rows filled before it, and every output file name depends on row 2.
Partial Public Class Controller作成


    ''' <summary>
    ''' Takes no arguments and returns nothing. Its inputs are worksheet cells read through Cells,
    ''' values declared outside this method such as LIST_MAXLINE and the hinagata group values, and
    ''' whatever the two generator calls hand back.
    ''' </summary>
    Public Sub TblController作成()
        ' arrayCopy spans 0 to 200 by 0 to 2. Only rows 1 to 83 and columns 1 and 2 are filled:
        ' column 1 holds a ■{...}■ placeholder key and column 2 holds its replacement. Rows 84 to
        ' 200 stay Empty, so a new placeholder can be added as row 84 without resizing.
        Const RowMax = 200
        Const ColMax = 2
        Dim hinagataResult As Object
        Dim arrayCopy(RowMax, ColMax)
        Dim hinagataInsDoSubMethods(10, ColMax)
        ' Setting the module-level map to Nothing and then to a new Scripting.Dictionary means
        ' each run starts with no entries, so keys from an earlier table are not carried into this
        ' one. The reset happens before the generator call that follows.
        Module2_Consts.DbElementPackageEntitysMap = Nothing
        Module2_Consts.DbElementPackageEntitysMap = CreateObject("Scripting.Dictionary")

        ' These variables are not assigned in this method; their values come from the generator
        ' calls. OtherObjNamesCopyToCsv is passed to both generators, so rows 48 and 56 get
        ' whatever it holds after the second call. EleName, although declared here, is passed only
        ' to the second.
        Dim LrgmidsmlPackageEntitysStrForTblController As Object
        Dim AutowiredDbElements_02_04 As Object
        Dim DbEleAryFirstForComm As Object
        Dim DbEleArysForTblController As Object
        Dim DbEleAryFormSet As Object
        Dim checkAndEditLrgmidsmlFor_02_08_code As Object
        Dim checkAndEditLrgmidsmlFor_02_09_code_sub As Object
        Dim int_I_func_02_10_code As Object
        Dim _02_10_02_I_PLUS_func_code As Object
        Dim checkAndEditLrgmidsmlFor_02_11_code As Object
        Dim checkAndEditLrgmidsmlFor_02_16_method As Object
        Dim checkAndEditLrgmidsmlFor_02_17_00_method As Object
        Dim flgsTrue_02_17_01 As Object
        Dim isCheck_02_17_02 As Object
        Dim DbEleArys_02_17_03 As Object
        Dim LrgMidSmlObjEmptys_02_20_00 As Object
        Dim checkAndEditLrgmidsmlFor_02_21_code As Object
        Dim DbEleAryFirst_02_23 As Object
        Dim DbEleArys_02_24 As Object
        Dim DbEleAryFormSet_02_25 As Object
        Dim isCheck_02_26_02 As Object
        Dim DbEleArys_02_26_03 As Object
        Dim checkAndEditLrgmidsmlFor_02_28_code As Object
        Dim OtherObjNamesCopyToCsv As Object
        Dim checkPkForInsList_do_02_33 As Object
        Dim checkPkForIns_do_02_35 As Object
        Dim EleName As Object
        Dim checkPkForMethod_02_34 As Object
        Dim checkPkDupliForInsList_do As Object
        Dim int_I_func_02_10_code_sub As Object
        Dim _02_10_02_I_PLUS_func_code_sub As Object
        ' Every argument before the final flag receives a generated code fragment. The fragments
        ' are only read after this call returns, when they are copied into arrayCopy below.
        LrgmidsmlElements関連作成ForTblController(LrgmidsmlPackageEntitysStrForTblController, AutowiredDbElements_02_04, DbEleAryFirstForComm, DbEleArysForTblController, DbEleAryFormSet, checkAndEditLrgmidsmlFor_02_08_code, checkAndEditLrgmidsmlFor_02_09_code_sub, int_I_func_02_10_code, _02_10_02_I_PLUS_func_code, checkAndEditLrgmidsmlFor_02_11_code, checkAndEditLrgmidsmlFor_02_16_method, checkAndEditLrgmidsmlFor_02_17_00_method, flgsTrue_02_17_01, isCheck_02_17_02, DbEleArys_02_17_03, LrgMidSmlObjEmptys_02_20_00, checkAndEditLrgmidsmlFor_02_21_code, DbEleAryFirst_02_23, DbEleArys_02_24, DbEleAryFormSet_02_25, isCheck_02_26_02, DbEleArys_02_26_03, checkAndEditLrgmidsmlFor_02_28_code, OtherObjNamesCopyToCsv, checkPkForInsList_do_02_33, checkPkForIns_do_02_35, checkPkForMethod_02_34, checkPkDupliForInsList_do, int_I_func_02_10_code_sub, _02_10_02_I_PLUS_func_code_sub, False)
        ' ReDim without Preserve discards any contents and leaves every element Empty. As a
        ' result, the table is filled only from this point on, after the first generator has
        ' returned.
        ReDim arrayCopy(RowMax, ColMax)

        ' Like the first group, these variables only get values through 項目関連作成ForTblController,
        ' which runs after rows 1 to 30 are filled.
        Dim keyItms As Object
        Dim PKeySeqLen_02_02 As Object
        Dim AutowiredSeq_02_03 As Object
        Dim UploadItems_02_12 As Object
        Dim tblController_02_13_01_SeqKeyItm As Object
        Dim keyItmSeq_02_13 As Object
        Dim registerArgs_02_14_00 As Object
        Dim tblPrgame_02_15 As Object
        Dim tblPrgameInsDo_02_15 As Object
        Dim prmCommentOKeyItms As Object
        Dim reqPrmKeyItems As Object
        Dim PrmKeyItmArgs As Object
        Dim PrmKeyItmVals As Object
        Dim PrmKeyItmValsForFlutter As Object
        Dim updArgsForTblController As Object
        Dim OtherCopyPropertiesFromForm As Object
        Dim OtherCopyToListItms As Object
        Dim WhereMapValsForFindRyakusho As Object
        Dim ArgLsts As Object
        Dim keyItmValuesForMsg As Object
        Dim keyItmValuesForMsgUpd As Object
        Dim keyItmArgs As Object
        Dim keyItmFirst As Object
        Dim keyItmArgsForLogger As Object
        Dim tblRyakusho As Object
        Dim checkPkForUpdList_do_02_36 As Object
        Dim checkPkForUpd_do_02_39 As Object
        Dim makePassword_02_40 As Object
        Dim insList_NASHIMOARI1 As Object
        Dim insList_NASHIMOARI2 As Object
        Dim insList_NASHIMOARI3_02_41 As Object
        Dim insList_NASHIMOARI4s_02_42 As Object
        Dim insList_NASHIMOARI5s_02_43 As Object
        Dim insList_NASHIMOARI6_02_44 As Object
        Dim insList_NASHIMOARI7_02_45 As Object
        Dim insList_NASHIMOARI8s_02_46 As Object
        Dim insList_NASHIMOARI9s_02_47 As Object
        Dim delete_FileItems_From_modelMap_02_51_00 As Object


        ' Both name keys come from the cell in row 1, column 3, converted by キャメル変換 with the flag
        ' False for {prg_name} and True for {Prg_name}. Row 2's value also prefixes all three
        ' output file names.
        arrayCopy(1, 1) = "■{prg_name}■"
        arrayCopy(1, 2) = キャメル変換(Cells(1, 3), False)
        arrayCopy(2, 1) = "■{Prg_name}■"
        arrayCopy(2, 2) = キャメル変換(Cells(1, 3), True)
        arrayCopy(3, 1) = "■{TITLE}■"
        ' TITLE is the cell in row 2, column 3, trimmed and upper-cased. URL_SUFFIX is row 1,
        ' column 15, with the same two steps in the other order, which yields the same result.
        arrayCopy(3, 2) = Trim(UCase(Cells(2, 3)))
        arrayCopy(4, 1) = "■{URL_SUFFIX}■"
        arrayCopy(4, 2) = UCase(Trim(Cells(1, 15)))

        ' Rows 5 to 30 take their values directly from the first generator's outputs. No row
        ' checks for an empty fragment, so an empty output becomes an empty replacement value.
        arrayCopy(5, 1) = "■{02_01_00_LrgMidSmlPackageEntitys}■"
        arrayCopy(5, 2) = LrgmidsmlPackageEntitysStrForTblController
        arrayCopy(6, 1) = "■{02_04_AutowiredDbElements}■"
        arrayCopy(6, 2) = AutowiredDbElements_02_04
        arrayCopy(7, 1) = "■{02_05_GetDbEleAryFirst}■"
        arrayCopy(7, 2) = DbEleAryFirstForComm

        ' Keys ending in Tab3 or Tab4 pair a fragment with the same text passed through 左側タブを増やす
        ' with a count of 1, so a template can insert either form under its own key.
        arrayCopy(8, 1) = "■{02_05_GetDbEleAryFirstTab3}■"
        arrayCopy(8, 2) = 左側タブを増やす(DbEleAryFirstForComm, 1)

        arrayCopy(9, 1) = "■{02_06_GetDbEleArys}■"
        arrayCopy(9, 2) = DbEleArysForTblController
        arrayCopy(10, 1) = "■{02_06_GetDbEleArysTab3}■"
        arrayCopy(10, 2) = 左側タブを増やす(DbEleArysForTblController, 1)

        arrayCopy(11, 1) = "■{02_07_GetDbEleAryFormSet}■"
        arrayCopy(11, 2) = DbEleAryFormSet
        arrayCopy(12, 1) = "■{02_07_GetDbEleAryFormSetTab3}■"
        arrayCopy(12, 2) = 左側タブを増やす(DbEleAryFormSet, 1)

        arrayCopy(13, 1) = "■{02_08_checkAndEditLrgmidsmlFor}■"
        arrayCopy(13, 2) = checkAndEditLrgmidsmlFor_02_08_code
        arrayCopy(14, 1) = "■{02_09_checkAndEditLrgmidsmlFor}■"
        arrayCopy(14, 2) = checkAndEditLrgmidsmlFor_02_09_code_sub


        arrayCopy(15, 1) = "■{02_09_checkAndEditLrgmidsmlForTab4}■"
        arrayCopy(15, 2) = 左側タブを増やす(checkAndEditLrgmidsmlFor_02_09_code_sub, 1)

        arrayCopy(16, 1) = "■{02_10_int_I}■"
        arrayCopy(16, 2) = int_I_func_02_10_code

        arrayCopy(17, 1) = "■{02_11_checkAndEditLrgmidsmlFor}■"
        arrayCopy(17, 2) = checkAndEditLrgmidsmlFor_02_11_code

        arrayCopy(18, 1) = "■{02_16_checkAndEditLrgmidsmlForMethod}■"
        arrayCopy(18, 2) = checkAndEditLrgmidsmlFor_02_16_method

        arrayCopy(19, 1) = "■{02_17_00_checkAndEditLrgmidsmlForMethod}■"
        arrayCopy(19, 2) = checkAndEditLrgmidsmlFor_02_17_00_method

        arrayCopy(20, 1) = "■{02_17_01_00_flgsTrue}■"
        arrayCopy(20, 2) = flgsTrue_02_17_01

        arrayCopy(21, 1) = "■{02_17_02_isCheck}■"
        arrayCopy(21, 2) = isCheck_02_17_02

        arrayCopy(22, 1) = "■{02_17_03_GetDbEleArysk}■"
        arrayCopy(22, 2) = DbEleArys_02_17_03

        arrayCopy(23, 1) = "■{02_20_00_LrgMidSmlObjEmptys}■"
        arrayCopy(23, 2) = LrgMidSmlObjEmptys_02_20_00

        arrayCopy(24, 1) = "■{02_21_checkAndEditLrgmidsmlFor}■"
        arrayCopy(24, 2) = checkAndEditLrgmidsmlFor_02_21_code

        arrayCopy(25, 1) = "■{02_23_GetDbEleAryFirst}■"
        arrayCopy(25, 2) = DbEleAryFirst_02_23

        arrayCopy(26, 1) = "■{02_24_GetDbEleArys}■"
        arrayCopy(26, 2) = DbEleArys_02_24

        arrayCopy(27, 1) = "■{02_25_GetDbEleAryFormSet}■"
        arrayCopy(27, 2) = DbEleAryFormSet_02_25

        arrayCopy(28, 1) = "■{02_26_02_isCheck}■"
        arrayCopy(28, 2) = isCheck_02_26_02
        arrayCopy(29, 1) = "■{02_26_03_GetDbEleArys}■"
        arrayCopy(29, 2) = DbEleArys_02_26_03
        arrayCopy(30, 1) = "■{02_28_checkAndEditLrgmidsmlFor}■"
        arrayCopy(30, 2) = checkAndEditLrgmidsmlFor_02_28_code

        項目関連作成ForTblController(keyItms, PKeySeqLen_02_02, AutowiredSeq_02_03, UploadItems_02_12, tblController_02_13_01_SeqKeyItm, keyItmSeq_02_13, registerArgs_02_14_00, tblPrgame_02_15, tblPrgameInsDo_02_15, prmCommentOKeyItms, reqPrmKeyItems, PrmKeyItmArgs, PrmKeyItmVals, PrmKeyItmValsForFlutter, updArgsForTblController, OtherCopyPropertiesFromForm, OtherCopyToListItms, WhereMapValsForFindRyakusho, ArgLsts, OtherObjNamesCopyToCsv, keyItmValuesForMsg, keyItmValuesForMsgUpd, keyItmArgs, keyItmFirst, keyItmArgsForLogger, tblRyakusho, checkPkForUpdList_do_02_36, EleName, checkPkForUpd_do_02_39, makePassword_02_40, insList_NASHIMOARI1, insList_NASHIMOARI2, insList_NASHIMOARI3_02_41, insList_NASHIMOARI4s_02_42, insList_NASHIMOARI5s_02_43, insList_NASHIMOARI6_02_44, insList_NASHIMOARI7_02_45, insList_NASHIMOARI8s_02_46, insList_NASHIMOARI9s_02_47, False, delete_FileItems_From_modelMap_02_51_00)

        ' From here on, the values come from the second generator call, so these rows must stay
        ' after it. Moved above that call, they would store Empty.
        arrayCopy(31, 1) = "■{sortItemNames}■"
        arrayCopy(31, 2) = keyItms
        arrayCopy(32, 1) = "■{LIST_MAXLINE}■"
        ' LIST_MAXLINE is not declared in this method, so its value comes from elsewhere in the
        ' program rather than from either generator.
        arrayCopy(32, 2) = LIST_MAXLINE

        arrayCopy(33, 1) = "■{02_02_PKeySeqLen}■"
        arrayCopy(33, 2) = PKeySeqLen_02_02

        arrayCopy(34, 1) = "■{02_03_AutowiredSeq}■"
        arrayCopy(34, 2) = AutowiredSeq_02_03

        arrayCopy(35, 1) = "■{02_12_UploadItems}■"
        arrayCopy(35, 2) = UploadItems_02_12


        arrayCopy(36, 1) = "■{02_13_01_SeqKeyItm}■"
        arrayCopy(36, 2) = tblController_02_13_01_SeqKeyItm

        arrayCopy(37, 1) = "■{02_13_getKeyItmSeq}■"
        arrayCopy(37, 2) = keyItmSeq_02_13


        arrayCopy(38, 1) = "■{02_14_00_registerArgs}■"
        arrayCopy(38, 2) = registerArgs_02_14_00

        arrayCopy(39, 1) = "■{02_15_getTblPrgame}■"
        arrayCopy(39, 2) = tblPrgame_02_15

        arrayCopy(40, 1) = "■{02_15_getTblPrgameInsDo}■"
        arrayCopy(40, 2) = tblPrgameInsDo_02_15

        arrayCopy(41, 1) = "■{02_18_prmCommentKeyItms}■"
        arrayCopy(41, 2) = prmCommentOKeyItms

        arrayCopy(42, 1) = "■{02_19_ReqPrmKeyItms}■"
        arrayCopy(42, 2) = reqPrmKeyItems

        arrayCopy(43, 1) = "■{02_22_updateArgs}■"
        arrayCopy(43, 2) = updArgsForTblController


        arrayCopy(44, 1) = "■{OtherCopyPropertiesFromForm}■"
        arrayCopy(44, 2) = OtherCopyPropertiesFromForm

        arrayCopy(45, 1) = "■{02_29_Itms}■"
        arrayCopy(45, 2) = OtherCopyToListItms


        arrayCopy(46, 1) = "■{02_30_wheres}■"
        arrayCopy(46, 2) = WhereMapValsForFindRyakusho

        arrayCopy(47, 1) = "■{02_31_ArgLsts}■"
        arrayCopy(47, 2) = ArgLsts

        arrayCopy(48, 1) = "■{02_32_OtherObjNamesCopyToCsv}■"
        arrayCopy(48, 2) = OtherObjNamesCopyToCsv

        arrayCopy(49, 1) = "■{KeyItmValuesForMsg}■"
        arrayCopy(49, 2) = keyItmValuesForMsg

        arrayCopy(50, 1) = "■{KeyItmValuesForUpdMsg}■"
        arrayCopy(50, 2) = keyItmValuesForMsgUpd


        arrayCopy(51, 1) = "■{keyItmArgs}■"
        arrayCopy(51, 2) = keyItmArgs


        arrayCopy(52, 1) = "■{keyItmFirst}■"
        arrayCopy(52, 2) = keyItmFirst
        arrayCopy(53, 1) = "■{logForkeyItmArgs}■"
        arrayCopy(53, 2) = keyItmArgsForLogger
        arrayCopy(54, 1) = "■{tblRyakusho}■"
        arrayCopy(54, 2) = tblRyakusho


        arrayCopy(55, 1) = "■{02_10_02_I_PLUS}■"
        arrayCopy(55, 2) = _02_10_02_I_PLUS_func_code
        ' This row repeats both the key and the value of row 48, so whichever row the converter
        ' matches, ■{02_32_OtherObjNamesCopyToCsv}■ gets the same text.
        arrayCopy(56, 1) = "■{02_32_OtherObjNamesCopyToCsv}■"
        arrayCopy(56, 2) = OtherObjNamesCopyToCsv

        arrayCopy(57, 1) = "■{02_33_checkPkForInsList_do}■"
        arrayCopy(57, 2) = checkPkForInsList_do_02_33


        arrayCopy(58, 1) = "■{02_34_checkPkForMethod}■"
        arrayCopy(58, 2) = checkPkForMethod_02_34


        arrayCopy(59, 1) = "■{02_35_checkPkForIns_do}■"
        arrayCopy(59, 2) = checkPkForIns_do_02_35

        arrayCopy(60, 1) = "■{02_36_checkPkForUpdList_do}■"
        arrayCopy(60, 2) = checkPkForUpdList_do_02_36

        arrayCopy(61, 1) = "■{02_37_EleName}■"
        arrayCopy(61, 2) = EleName

        arrayCopy(62, 1) = "■{02_38_checkPkDupliForInsList_do}■"
        arrayCopy(62, 2) = checkPkDupliForInsList_do

        arrayCopy(63, 1) = "■{02_39_checkPkForUpd_do}■"
        arrayCopy(63, 2) = checkPkForUpd_do_02_39


        arrayCopy(64, 1) = "■{02_10_int_I_ListUpdSub}■"
        arrayCopy(64, 2) = int_I_func_02_10_code_sub
        arrayCopy(65, 1) = "■{02_10_02_I_PLUS_ListUpdSub}■"
        arrayCopy(65, 2) = _02_10_02_I_PLUS_func_code_sub

        arrayCopy(66, 1) = "■{02_40_makePassword}■"
        arrayCopy(66, 2) = makePassword_02_40

        arrayCopy(67, 1) = "■{02_40_02_makePassword}■"
        ' Row 67 holds the makePassword fragment from row 66 after 左側タブを増やす with a count of 1.
        arrayCopy(67, 2) = 左側タブを増やす(makePassword_02_40, 1)

        arrayCopy(68, 1) = "■{inslist_NASHIMOARI1}■"
        arrayCopy(68, 2) = insList_NASHIMOARI1

        arrayCopy(69, 1) = "■{inslist_NASHIMOARI2}■"
        arrayCopy(69, 2) = insList_NASHIMOARI2

        arrayCopy(70, 1) = "■{02_41_inslist_NASHIMOARI3}■"
        arrayCopy(70, 2) = insList_NASHIMOARI3_02_41
        arrayCopy(71, 1) = "■{02_42_inslist_NASHIMOARI4s}■"
        arrayCopy(71, 2) = insList_NASHIMOARI4s_02_42
        arrayCopy(72, 1) = "■{02_43_inslist_NASHIMOARI5s}■"
        arrayCopy(72, 2) = insList_NASHIMOARI5s_02_43
        arrayCopy(73, 1) = "■{02_44_inslist_NASHIMOARI6}■"
        arrayCopy(73, 2) = insList_NASHIMOARI6_02_44
        arrayCopy(74, 1) = "■{02_45_inslist_NASHIMOARI7}■"
        arrayCopy(74, 2) = insList_NASHIMOARI7_02_45
        arrayCopy(75, 1) = "■{02_46_inslist_NASHIMOARI8s}■"
        arrayCopy(75, 2) = insList_NASHIMOARI8s_02_46
        arrayCopy(76, 1) = "■{02_47_inslist_NASHIMOARI9s}■"
        arrayCopy(76, 2) = insList_NASHIMOARI9s_02_47
        arrayCopy(77, 1) = "■{02_44_inslist_NASHIMOARI6_1TabPlus}■"
        ' Row 77 holds the row 73 fragment after 左側タブを増やす with a count of 1, under its own key.
        arrayCopy(77, 2) = 左側タブを増やす(insList_NASHIMOARI6_02_44, 1)

        arrayCopy(78, 1) = "■{02_11_02_checkAndEditLrgmidsmlFor}■"
        ' Row 78 starts as an empty string, so its key exists even when the branch is skipped. The
        ' sub-template renders only if the row 17 fragment is non-blank after Trim; a fragment of
        ' three spaces trims to "" and row 78 stays empty. The render uses arrayCopy as filled so
        ' far, so the sub-template can use only keys from rows 1 to 78.
        arrayCopy(78, 2) = ""
        If Trim(checkAndEditLrgmidsmlFor_02_11_code) <> "" Then
            arrayCopy(78, 2) = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_11_02_checkAndEditLrgmidsmlFor部品.txt", arrayCopy)
        End If


        ' Rows 79 to 83 are set after row 78 is rendered, so they reach the three main templates
        ' but not the 02_11_02 sub-template.
        arrayCopy(79, 1) = "■{02_19_02_PrmKeyItmArgs}■"
        arrayCopy(79, 2) = PrmKeyItmArgs
        arrayCopy(80, 1) = "■{02_19_03_PrmKeyItmVals}■"
        arrayCopy(80, 2) = PrmKeyItmVals

        arrayCopy(81, 1) = "■{02_19_04_PrmKeyItmValsForFlutter}■"
        arrayCopy(81, 2) = PrmKeyItmValsForFlutter


        arrayCopy(82, 1) = "■{RequestBody}■"
        ' When 画像項目ファイル項目あり returns True, ■{RequestBody}■ is replaced with nothing; otherwise it
        ' is replaced with the Spring annotation @RequestBody. Because the test compares with
        ' True, any other return value takes the annotation branch.
        If 画像項目ファイル項目あり() = True Then
            arrayCopy(82, 2) = ""
        Else
            arrayCopy(82, 2) = "@RequestBody"
        End If

        arrayCopy(83, 1) = "■{02_51_00_Delete_FileItems_From_modelMap}■"
        arrayCopy(83, 2) = delete_FileItems_From_modelMap_02_51_00


        ' The three renders share one finished arrayCopy and differ only in template group,
        ' template file and target folder. Each result is written before hinagataResult is
        ' reassigned, so every render must stay right before its own write. The file name is row
        ' 2's value plus a suffix: if row 2 held Item, the files would be ItemCommController.java,
        ' ItemFlutterController.java and ItemPcController.java, in the admincomm, adminflutter and
        ' adminpc controller folders.
        hinagataResult = hinagataグループ名指定のhinagata変換(hinagataControllerAdminComm, "02_00_TblCommController.txt", arrayCopy)
        フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\controller\admincomm", arrayCopy(2, 2) & "CommController.java", hinagataResult)

        hinagataResult = hinagataグループ名指定のhinagata変換(hinagataControllerAdminFlutter, "02_00_TblFlutterController.txt", arrayCopy)
        フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\controller\adminflutter", arrayCopy(2, 2) & "FlutterController.java", hinagataResult)

        hinagataResult = hinagataグループ名指定のhinagata変換(hinagataControllerAdminPc, "02_00_TblPcController.txt", arrayCopy)
        フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\controller\adminpc", arrayCopy(2, 2) & "PcController.java", hinagataResult)

    End Sub


End Class
