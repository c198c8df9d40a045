' Builds text fragments for generated view code by filling template files with one field's
' settings. Each function fills a two-column array, with placeholder tokens in column 1 and their
' replacement values in column 2. It hands that array, the resource group
' hinagataResourcesViewParts and a template file name to hinagataグループ名指定のhinagata変換, and returns
' that call's result. The view-kind code KBN picks the template, and any code a function does not
' handle returns an empty string. The only other input is the constants read from Module2_Consts.
Option Explicit On
Partial Module Module3

    ''' <summary>
    ''' Returns the fragment for an ordinary field. Rows 1 to 12 are always filled. Row 13 (ROWSPAN)
    ''' is filled only on the LV, LAV and LRV branches, so for AV, DV and LS it stays unset.
    ''' </summary>
    Function hinagata_通常項目01(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef ITEM_NAME, ByRef ITEM_SIZE, ByRef ITEM_MAX_SIZE, ByRef ITEM_ZOKUSEI, ByRef ITEM_KETA, ByRef ITEM_LIKE, ByRef TD_PERCENT, ByRef COLSPAN, ByRef PRG_NAME)
        ' The bounds 13 and 2 allow indices 0 to 13 and 0 to 2. Every function here fills from
        ' index 1, so row 0 and column 0 are never assigned.
        Dim shainArray(13, 2)
        shainArray(1, 1) = "■{ITEM_NAME_KANJI}■"
        shainArray(2, 1) = "■{ITEM_HISSU}■"
        shainArray(3, 1) = "■{ITEM_NAME}■"
        shainArray(4, 1) = "■{ITEM_SIZE}■"
        shainArray(5, 1) = "■{ITEM_MAX_SIZE}■"
        shainArray(6, 1) = "■{ITEM_ZOKUSEI}■"
        shainArray(7, 1) = "■{ITEM_KETA}■"
        shainArray(8, 1) = "■{ITEM_LIKE}■"
        shainArray(9, 1) = "■{TD_PERCENT}■"
        shainArray(10, 1) = "■{COLSPAN}■"
        shainArray(11, 1) = "■{CLASS_NAME}■"
        shainArray(12, 1) = "■{PRG_NAME}■"
        shainArray(1, 2) = ITEM_NAME_KANJI
        shainArray(2, 2) = ITEM_HISSU
        shainArray(3, 2) = ITEM_NAME
        shainArray(4, 2) = ITEM_SIZE
        shainArray(5, 2) = ITEM_MAX_SIZE
        shainArray(6, 2) = ITEM_ZOKUSEI
        shainArray(7, 2) = ITEM_KETA
        shainArray(8, 2) = ITEM_LIKE
        shainArray(9, 2) = TD_PERCENT
        shainArray(10, 2) = COLSPAN
        ' CLASS_NAME comes from a module constant rather than a parameter, so every fragment built
        ' here gets the same class name.
        shainArray(11, 2) = Module2_Consts.C_CLASS_NAME
        shainArray(12, 2) = PRG_NAME
        If KBN = "AV" Then
            hinagata_通常項目01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_通常項目01.txt", shainArray)
        ElseIf KBN = "DV" Then
            hinagata_通常項目01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_DetailView_通常項目01.txt", shainArray)
        ElseIf KBN = "LS" Then
            hinagata_通常項目01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_通常項目01.txt", shainArray)
        ElseIf KBN = "LV" Then
            ' The ROWSPAN placeholder is added only for the list-type views, immediately before
            ' the call that uses it.
            shainArray(13, 1) = "■{ROWSPAN}■"
            shainArray(13, 2) = Module2_Consts.C_ROWSPAN
            hinagata_通常項目01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListView_通常項目01.txt", shainArray)
        ElseIf KBN = "LAV" Or KBN = "LRV" Then
            shainArray(13, 1) = "■{ROWSPAN}■"
            shainArray(13, 2) = Module2_Consts.C_ROWSPAN
            hinagata_通常項目01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_通常項目01.txt", shainArray)
        Else
            hinagata_通常項目01 = ""
        End If
    End Function
    ''' <summary>
    ''' Same inputs and array as hinagata_通常項目01. It differs only for AV and for LAV/LRV, which use
    ''' the "02" templates. DV, LS and LV still load the "01" templates, so output for those codes
    ''' matches hinagata_通常項目01.
    ''' </summary>
    Function hinagata_通常項目02(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef ITEM_NAME, ByRef ITEM_SIZE, ByRef ITEM_MAX_SIZE, ByRef ITEM_ZOKUSEI, ByRef ITEM_KETA, ByRef ITEM_LIKE, ByRef TD_PERCENT, ByRef COLSPAN, ByRef PRG_NAME)
        Dim shainArray(13, 2)
        shainArray(1, 1) = "■{ITEM_NAME_KANJI}■"
        shainArray(2, 1) = "■{ITEM_HISSU}■"
        shainArray(3, 1) = "■{ITEM_NAME}■"
        shainArray(4, 1) = "■{ITEM_SIZE}■"
        shainArray(5, 1) = "■{ITEM_MAX_SIZE}■"
        shainArray(6, 1) = "■{ITEM_ZOKUSEI}■"
        shainArray(7, 1) = "■{ITEM_KETA}■"
        shainArray(8, 1) = "■{ITEM_LIKE}■"
        shainArray(9, 1) = "■{TD_PERCENT}■"
        shainArray(10, 1) = "■{COLSPAN}■"
        shainArray(11, 1) = "■{CLASS_NAME}■"
        shainArray(12, 1) = "■{PRG_NAME}■"
        shainArray(1, 2) = ITEM_NAME_KANJI
        shainArray(2, 2) = ITEM_HISSU
        shainArray(3, 2) = ITEM_NAME
        shainArray(4, 2) = ITEM_SIZE
        shainArray(5, 2) = ITEM_MAX_SIZE
        shainArray(6, 2) = ITEM_ZOKUSEI
        shainArray(7, 2) = ITEM_KETA
        shainArray(8, 2) = ITEM_LIKE
        shainArray(9, 2) = TD_PERCENT
        shainArray(10, 2) = COLSPAN
        shainArray(11, 2) = Module2_Consts.C_CLASS_NAME
        shainArray(12, 2) = PRG_NAME
        If KBN = "AV" Then
            hinagata_通常項目02 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_通常項目02.txt", shainArray)
        ElseIf KBN = "DV" Then
            hinagata_通常項目02 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_DetailView_通常項目01.txt", shainArray)
        ElseIf KBN = "LS" Then
            hinagata_通常項目02 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_通常項目01.txt", shainArray)
        ElseIf KBN = "LV" Then
            shainArray(13, 1) = "■{ROWSPAN}■"
            shainArray(13, 2) = Module2_Consts.C_ROWSPAN
            hinagata_通常項目02 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListView_通常項目01.txt", shainArray)
        ElseIf KBN = "LAV" Or KBN = "LRV" Then
            shainArray(13, 1) = "■{ROWSPAN}■"
            shainArray(13, 2) = Module2_Consts.C_ROWSPAN
            hinagata_通常項目02 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_通常項目02.txt", shainArray)
        Else
            hinagata_通常項目02 = ""
        End If
    End Function
    ''' <summary>
    ''' Produces a hidden-field fragment only when KBN is exactly "LAV". Every other code, including
    ''' "LRV", returns an empty string, unlike the other functions in this module.
    ''' </summary>
    Function hinagata_通常項目_LAV_HIDDEN(ByRef KBN, ByRef ITEM_NAME, ByRef PRG_NAME)
        Dim shainArray(4, 2)
        shainArray(1, 1) = "■{ITEM_NAME}■"
        shainArray(2, 1) = "■{PRG_NAME}■"
        shainArray(1, 2) = ITEM_NAME
        shainArray(2, 2) = PRG_NAME
        ' Rows 3 and 4 are set only inside this branch. On the empty-string path the array is left
        ' with two filled rows and is never used.
        If KBN = "LAV" Then
            shainArray(3, 1) = "■{ROWSPAN}■"
            shainArray(3, 2) = Module2_Consts.C_ROWSPAN
            shainArray(4, 1) = "■{C_JOIN_FORM}■"
            shainArray(4, 2) = Module2_Consts.C_JOIN_FORM
            hinagata_通常項目_LAV_HIDDEN = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_通常項目HIDDEN.txt", shainArray)
        Else
            hinagata_通常項目_LAV_HIDDEN = ""
        End If
    End Function

    ''' <summary>
    ''' Same shape and rule as hinagata_通常項目_LAV_HIDDEN: only "LAV" yields output. The only
    ''' difference is the date_HIDDEN template file.
    ''' </summary>
    Function hinagata_通常項目_LAV_date_HIDDEN(ByRef KBN, ByRef ITEM_NAME, ByRef PRG_NAME)
        Dim shainArray(4, 2)
        shainArray(1, 1) = "■{ITEM_NAME}■"
        shainArray(2, 1) = "■{PRG_NAME}■"
        shainArray(1, 2) = ITEM_NAME
        shainArray(2, 2) = PRG_NAME
        If KBN = "LAV" Then
            shainArray(3, 1) = "■{ROWSPAN}■"
            shainArray(3, 2) = Module2_Consts.C_ROWSPAN
            shainArray(4, 1) = "■{C_JOIN_FORM}■"
            shainArray(4, 2) = Module2_Consts.C_JOIN_FORM
            hinagata_通常項目_LAV_date_HIDDEN = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_通常項目date_HIDDEN.txt", shainArray)
        Else
            hinagata_通常項目_LAV_date_HIDDEN = ""
        End If
    End Function
    ''' <summary>
    ''' Builds a from/to date fragment and produces output only for KBN "LS". AV, DV, LV and
    ''' anything else return an empty string.
    ''' </summary>
    Function hinagata_年月日FromTo02(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef ITEM_NAME)
        Dim shainArray(4, 2)
        shainArray(1, 1) = "■{ITEM_NAME_KANJI}■"
        shainArray(2, 1) = "■{ITEM_HISSU}■"
        shainArray(3, 1) = "■{ITEM_NAME}■"
        shainArray(4, 1) = "■{ITEM_NAME_BIG}■"
        shainArray(1, 2) = ITEM_NAME_KANJI
        shainArray(2, 2) = ITEM_HISSU
        shainArray(3, 2) = ITEM_NAME
        ' ITEM_NAME_BIG is the result of キャメル変換Forキャメル on ITEM_NAME with True. It is computed
        ' before the branch, so the call runs even when the function returns an empty string.
        shainArray(4, 2) = キャメル変換Forキャメル(ITEM_NAME, True)
        If KBN = "AV" Then
            hinagata_年月日FromTo02 = ""
        ElseIf KBN = "DV" Then
            hinagata_年月日FromTo02 = ""
        ElseIf KBN = "LS" Then
            hinagata_年月日FromTo02 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_年月日FromTo02.txt", shainArray)
        ElseIf KBN = "LV" Then
            hinagata_年月日FromTo02 = ""
        Else
            hinagata_年月日FromTo02 = ""
        End If
    End Function

    ''' <summary>
    ''' Date variant of the ordinary-field fragment. The array has 14 rows because the LAV/LRV
    ''' branch adds a FRM_NAME placeholder after ROWSPAN.
    ''' </summary>
    Function hinagata_通常項目date(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef ITEM_NAME, ByRef ITEM_SIZE, ByRef ITEM_MAX_SIZE, ByRef ITEM_ZOKUSEI, ByRef ITEM_KETA, ByRef ITEM_LIKE, ByRef TD_PERCENT, ByRef COLSPAN, ByRef PRG_NAME)
        Dim shainArray(14, 2)
        shainArray(1, 1) = "■{ITEM_NAME_KANJI}■"
        shainArray(2, 1) = "■{ITEM_HISSU}■"
        shainArray(3, 1) = "■{ITEM_NAME}■"
        shainArray(4, 1) = "■{ITEM_SIZE}■"
        shainArray(5, 1) = "■{ITEM_MAX_SIZE}■"
        shainArray(6, 1) = "■{ITEM_ZOKUSEI}■"
        shainArray(7, 1) = "■{ITEM_KETA}■"
        shainArray(8, 1) = "■{ITEM_LIKE}■"
        shainArray(9, 1) = "■{TD_PERCENT}■"
        shainArray(10, 1) = "■{COLSPAN}■"
        shainArray(11, 1) = "■{CLASS_NAME}■"
        shainArray(12, 1) = "■{PRG_NAME}■"
        shainArray(1, 2) = ITEM_NAME_KANJI
        shainArray(2, 2) = ITEM_HISSU
        shainArray(3, 2) = ITEM_NAME
        shainArray(4, 2) = ITEM_SIZE
        shainArray(5, 2) = ITEM_MAX_SIZE
        shainArray(6, 2) = ITEM_ZOKUSEI
        shainArray(7, 2) = ITEM_KETA
        shainArray(8, 2) = ITEM_LIKE
        shainArray(9, 2) = TD_PERCENT
        shainArray(10, 2) = COLSPAN
        shainArray(11, 2) = Module2_Consts.C_CLASS_NAME
        shainArray(12, 2) = PRG_NAME
        If KBN = "AV" Then
            hinagata_通常項目date = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_通常項目date.txt", shainArray)
        ElseIf KBN = "DV" Then
            ' For DV and LV, the template depends on ITEM_ZOKUSEI. Only the exact string "タイムスタンプ"
            ' selects the dateTime template, and any other value selects the date template. AV, LS
            ' and LAV/LRV never check this.
            If ITEM_ZOKUSEI = "タイムスタンプ" Then
                hinagata_通常項目date = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_DetailView_通常項目dateTime.txt", shainArray)
            Else
                hinagata_通常項目date = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_DetailView_通常項目date.txt", shainArray)
            End If
        ElseIf KBN = "LS" Then
            ' LS loads the AmendView date template, the same file as the AV branch, not a ListSrch
            ' file.
            hinagata_通常項目date = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_通常項目date.txt", shainArray)
        ElseIf KBN = "LV" Then
            shainArray(13, 1) = "■{ROWSPAN}■"
            shainArray(13, 2) = Module2_Consts.C_ROWSPAN
            If ITEM_ZOKUSEI = "タイムスタンプ" Then
                hinagata_通常項目date = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListView_通常項目dateTime.txt", shainArray)
            Else
                hinagata_通常項目date = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListView_通常項目date.txt", shainArray)
            End If
        ElseIf KBN = "LAV" Or KBN = "LRV" Then
            shainArray(13, 1) = "■{ROWSPAN}■"
            shainArray(13, 2) = Module2_Consts.C_ROWSPAN
            ' FRM_NAME defaults to "frmL" for LAV. For example, KBN = "LAV" leaves row 14 as
            ' "frmL", while KBN = "LRV" passes the check below and row 14 becomes "frm".
            shainArray(14, 1) = "■{FRM_NAME}■"
            shainArray(14, 2) = "frmL"
            If KBN = "LRV" Then
                ' Re-assigning the placeholder token keeps it the same. Only column 2 actually
                ' changes in this override.
                shainArray(14, 1) = "■{FRM_NAME}■"
                shainArray(14, 2) = "frm"
            End If
            ' LAV and LRV load the same template, so the FRM_NAME value set above is the only
            ' difference between their outputs.
            hinagata_通常項目date = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_通常項目date.txt", shainArray)
        Else
            hinagata_通常項目date = ""
        End If
    End Function
    ''' <summary>
    ''' Mirrors hinagata_年月日FromTo02 with the same four placeholders and the same rule that only
    ''' "LS" yields output. The only difference is the FromTo01 template file.
    ''' </summary>
    Function hinagata_年月日FromTo01(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef ITEM_NAME)
        Dim shainArray(4, 2)
        shainArray(1, 1) = "■{ITEM_NAME_KANJI}■"
        shainArray(2, 1) = "■{ITEM_HISSU}■"
        shainArray(3, 1) = "■{ITEM_NAME}■"
        shainArray(4, 1) = "■{ITEM_NAME_BIG}■"
        shainArray(1, 2) = ITEM_NAME_KANJI
        shainArray(2, 2) = ITEM_HISSU
        shainArray(3, 2) = ITEM_NAME
        ' As in the FromTo02 function, ITEM_NAME_BIG is computed for every KBN, although only the
        ' LS branch uses it.
        shainArray(4, 2) = キャメル変換Forキャメル(ITEM_NAME, True)
        If KBN = "AV" Then
            hinagata_年月日FromTo01 = ""
        ElseIf KBN = "DV" Then
            hinagata_年月日FromTo01 = ""
        ElseIf KBN = "LS" Then
            hinagata_年月日FromTo01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_年月日FromTo01.txt", shainArray)
        ElseIf KBN = "LV" Then
            hinagata_年月日FromTo01 = ""
        Else
            hinagata_年月日FromTo01 = ""
        End If
    End Function


End Module
