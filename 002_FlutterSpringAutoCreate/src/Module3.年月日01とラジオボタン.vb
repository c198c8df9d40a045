' Builds view-part source text for a date field and a radio-button field by filling "■{...}■"
' placeholders in a template. Each function fills a two-column table, with the placeholder in
' column 1 and its value in column 2. It then picks a template file from the view-parts resource
' group by the KBN screen code and hands both to hinagataグループ名指定のhinagata変換. Row 0 and column 0 of
' each table are never filled.
Partial Module Module3

    Public Function hinagata_年月日01(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef ITEM_NAME, ByRef TD_PERCENT, ByRef COLSPAN, ByRef PRG_NAME)
        Dim i(9, 2) As Object
        i(1, 1) = "■{ITEM_NAME_KANJI}■"
        i(2, 1) = "■{ITEM_HISSU}■"
        i(3, 1) = "■{ITEM_NAME}■"
        i(4, 1) = "■{TD_PERCENT}■"
        i(5, 1) = "■{COLSPAN}■"
        i(6, 1) = "■{CLASS_NAME}■"
        i(7, 1) = "■{PRG_NAME}■"
        i(8, 1) = "■{ITEM_NAME_BIG}■"

        i(1, 2) = ITEM_NAME_KANJI
        i(2, 2) = ITEM_HISSU
        i(3, 2) = ITEM_NAME
        i(4, 2) = TD_PERCENT
        i(5, 2) = COLSPAN
        ' CLASS_NAME and ITEM_NAME_BIG are not parameters: one comes from module-level
        ' C_CLASS_NAME, the other from ITEM_NAME passed through キャメル変換Forキャメル with True.
        i(6, 2) = C_CLASS_NAME
        i(7, 2) = PRG_NAME
        i(8, 2) = キャメル変換Forキャメル(ITEM_NAME, True)

        If KBN = "AV" Then
            hinagata_年月日01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_年月日01.txt", i)
        ElseIf KBN = "DV" Then
            hinagata_年月日01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_DetailView_年月日01.txt", i)
        ElseIf KBN = "LS" Then
            hinagata_年月日01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_年月日01.txt", i)
        ElseIf KBN = "LV" Then
            ' Slot 9 is filled only for list-view codes, so for AV, DV and LS it stays Nothing.
            i(9, 1) = "■{ROWSPAN}■"
            i(9, 2) = C_ROWSPAN
            hinagata_年月日01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListView_年月日01.txt", i)
        ElseIf (KBN = "LAV") Or (KBN = "LRV") Then
            i(9, 1) = "■{ROWSPAN}■"
            i(9, 2) = C_ROWSPAN
            hinagata_年月日01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_年月日01.txt", i)
        Else
            ' An unrecognised KBN returns an empty string without any template lookup.
            hinagata_年月日01 = ""
        End If

    End Function

    Public Function hinagata_ラジオボタン(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef CODE_ID, ByRef ITEM_NAME, ByRef ROW_ITEM_SU, ByRef TD_PERCENT, ByRef COLSPAN, ByRef PRG_NAME)

        ' The bounds leave room for slot 14 (ROWSPAN) and slot 15 (C_JOIN_FORM), which only some
        ' KBN branches fill.
        Dim i(15, 2) As Object
        i(1, 1) = "■{ITEM_NAME_KANJI}■"
        i(2, 1) = "■{ITEM_HISSU}■"
        i(3, 1) = "■{CODE_ID}■"
        i(4, 1) = "■{ITEM_NAME}■"
        i(5, 1) = "■{CHECK_OPT}■"
        i(6, 1) = "■{TD_PERCENT}■"
        i(7, 1) = "■{COLSPAN}■"
        i(8, 1) = "■{ALL_SELECT}■"
        i(9, 1) = "■{ROW_ITEM_SU}■"
        i(10, 1) = "■{MENU_DIR}■"
        i(11, 1) = "■{DEFULT_VAL}■"
        i(12, 1) = "■{ITEM_NAME_BIG}■"
        i(13, 1) = "■{PRG_NAME}■"

        i(1, 2) = ITEM_NAME_KANJI
        i(2, 2) = ITEM_HISSU
        i(3, 2) = CODE_ID
        i(4, 2) = ITEM_NAME
        ' CHECK_OPT depends on whether the field is required: a non-empty ITEM_HISSU gives "", and
        ' an empty one gives "未選択".
        If ITEM_HISSU <> "" Then
            i(5, 2) = ""
        Else
            i(5, 2) = "未選択"
        End If
        i(6, 2) = TD_PERCENT
        i(7, 2) = COLSPAN
        i(8, 2) = "全て"
        i(9, 2) = ROW_ITEM_SU
        i(10, 2) = C_MENU_DIR
        i(11, 2) = C_必須ディフォルト
        i(12, 2) = キャメル変換Forキャメル(ITEM_NAME, True)
        i(13, 2) = PRG_NAME

        If KBN = "AV" Then
            hinagata_ラジオボタン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_ラジオボタン.txt", i)
        ElseIf KBN = "DV" Then
            ' DV and LV use the shared コード値 templates instead of radio-specific ones.
            hinagata_ラジオボタン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_DetailView_コード値.txt", i)
        ElseIf KBN = "LS" Then
            hinagata_ラジオボタン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_ラジオボタン.txt", i)
        ElseIf KBN = "LV" Then
            i(14, 1) = "■{ROWSPAN}■"
            i(14, 2) = C_ROWSPAN
            hinagata_ラジオボタン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListView_コード値.txt", i)
        ElseIf KBN = "LAV_PKEY" Then
            i(14, 1) = "■{ROWSPAN}■"
            i(14, 2) = C_ROWSPAN

            i(15, 1) = "■{C_JOIN_FORM}■"
            i(15, 2) = C_JOIN_FORM

            hinagata_ラジオボタン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_コード値_HIDDEN.txt", i)
        ElseIf (KBN = "LAV") Or (KBN = "LRV") Then
            i(14, 1) = "■{ROWSPAN}■"
            i(14, 2) = C_ROWSPAN
            hinagata_ラジオボタン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_ラジオボタン.txt", i)
        Else
            hinagata_ラジオボタン = ""
        End If

    End Function

End Module
