' Builds text for one form field (pull-down, checkbox, From-To pull-down or mail address) by
' filling a table whose rows pair a ■{...}■ marker string in column 1 with its value in column 2.
' Each function then picks a template file name from the screen kind code KBN and hands the table
' to hinagataグループ名指定のhinagata変換 together with hinagataResourcesViewParts. Any KBN a function does
' not handle yields an empty string. DBコード項目情報作成 finds the DBコード項目Array row that
' hinagata_DBプルダウンFromTo reads its large, middle and small level values from.
Option Explicit On
Option Infer Off

Partial Module Module3

    ''' <summary>
    ''' Returns the first row index i of DBコード項目Array where any of the three name slots (i, 2, 1..3)
    ''' equals 編集後項目名, or 0 when no row matches.
    ''' </summary>
    Public Function DBコード項目情報作成(ByRef 編集後項目名, ByRef DBコード項目Array)
        DBコード項目情報作成 = 0
        Dim i, j
        Dim flg = False
        ' Scanning starts at 1, so row 0 is never searched; for example a match only at (3, 2, 2)
        ' returns 3.
        For i = 1 To UBound(DBコード項目Array)
            For j = 1 To 3
                If DBコード項目Array(i, 2, j) = 編集後項目名 Then
                    flg = True
                    DBコード項目情報作成 = i
                    Exit For
                End If
            Next
            If flg = True Then Exit For
        Next
    End Function
    ''' <summary>
    ''' Fills rows 1 to 11 for every kind, adds rows 12 and 13 only for list kinds, and returns the
    ''' template result chosen by KBN.
    ''' </summary>
    Public Function hinagata_プルダウン(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef CODE_ID, ByRef ITEM_NAME, ByRef TD_PERCENT, ByRef COLSPAN, ByRef PRG_NAME)

        ' Row index where the ROWSPAN marker goes; LAV_PKEY also uses the row after it.
        Const C_ロウスパンDesignCol = 12

        ' Indexes run 0 to 13; rows 12 and 13 stay empty unless a list branch below fills them.
        Dim 項目名(13, 2)
        項目名(1, 1) = "■{ITEM_NAME_KANJI}■"
        項目名(2, 1) = "■{ITEM_HISSU}■"
        項目名(3, 1) = "■{CODE_ID}■"
        項目名(4, 1) = "■{ITEM_NAME}■"
        項目名(5, 1) = "■{SELECT_OPT}■"
        項目名(6, 1) = "■{TD_PERCENT}■"
        項目名(7, 1) = "■{COLSPAN}■"
        項目名(8, 1) = "■{ALL_SELECT}■"
        項目名(9, 1) = "■{DEFULT_VAL}■"

        項目名(10, 1) = "■{ITEM_NAME_BIG}■"
        項目名(1, 2) = ITEM_NAME_KANJI
        項目名(2, 2) = ITEM_HISSU
        項目名(3, 2) = CODE_ID
        項目名(4, 2) = ITEM_NAME
        項目名(5, 2) = "---未選択---"
        項目名(6, 2) = TD_PERCENT
        項目名(7, 2) = COLSPAN
        項目名(8, 2) = "全て"
        項目名(9, 2) = C_必須ディフォルト
        項目名(10, 2) = キャメル変換Forキャメル(ITEM_NAME, True)

        項目名(11, 1) = "■{PRG_NAME}■"
        項目名(11, 2) = PRG_NAME

        ' AV and LS use pull-down templates, while DV, LV and the LAV family use code-value
        ' display templates.
        If KBN = "AV" Then
            hinagata_プルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_プルダウン.txt", 項目名)
        ElseIf KBN = "DV" Then
            hinagata_プルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_DetailView_コード値.txt", 項目名)
        ElseIf KBN = "LS" Then
            hinagata_プルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_プルダウン.txt", 項目名)
        ElseIf KBN = "LV" Then
            項目名(C_ロウスパンDesignCol, 1) = "■{ROWSPAN}■"
            項目名(C_ロウスパンDesignCol, 2) = C_ROWSPAN
            hinagata_プルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListView_コード値.txt", 項目名)
        ElseIf KBN = "LAV_PKEY" Then
            項目名(C_ロウスパンDesignCol, 1) = "■{ROWSPAN}■"
            項目名(C_ロウスパンDesignCol, 2) = C_ROWSPAN
            項目名(C_ロウスパンDesignCol + 1, 1) = "■{C_JOIN_FORM}■"
            項目名(C_ロウスパンDesignCol + 1, 2) = C_JOIN_FORM
            ' LAV_PKEY is the only kind that also supplies C_JOIN_FORM, and it uses the HIDDEN
            ' variant of the list amend template.
            hinagata_プルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_コード値_HIDDEN.txt", 項目名)
        ElseIf KBN = "LAV" Or KBN = "LRV" Then
            項目名(C_ロウスパンDesignCol, 1) = "■{ROWSPAN}■"
            項目名(C_ロウスパンDesignCol, 2) = C_ROWSPAN
            hinagata_プルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_コード値.txt", 項目名)

        Else
            ' Any other KBN, including the checkbox and From-To kinds, returns an empty string.
            hinagata_プルダウン = ""
        End If
    End Function
    ''' <summary>
    ''' Same marker table pattern with ROW_ITEM_SU added; only the list search kind LS has a
    ''' template, so every other KBN returns an empty string.
    ''' </summary>
    Public Function hinagata_チェックボックス(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef CODE_ID, ByRef ITEM_NAME, ByRef ROW_ITEM_SU, ByRef TD_PERCENT, ByRef COLSPAN, ByRef PRG_NAME)

        ' The bound is 9, exactly the nine rows filled below.
        Dim 項目名(9, 2)
        項目名(1, 1) = "■{ITEM_NAME_KANJI}■"
        項目名(2, 1) = "■{ITEM_HISSU}■"
        項目名(3, 1) = "■{CODE_ID}■"
        項目名(4, 1) = "■{ITEM_NAME}■"
        項目名(5, 1) = "■{TD_PERCENT}■"
        項目名(6, 1) = "■{COLSPAN}■"
        項目名(7, 1) = "■{ROW_ITEM_SU}■"
        項目名(8, 1) = "■{ITEM_NAME_BIG}■"
        項目名(9, 1) = "■{PRG_NAME}■"

        項目名(1, 2) = ITEM_NAME_KANJI
        項目名(2, 2) = ITEM_HISSU
        項目名(3, 2) = CODE_ID
        項目名(4, 2) = ITEM_NAME
        項目名(5, 2) = TD_PERCENT
        項目名(6, 2) = COLSPAN
        項目名(7, 2) = ROW_ITEM_SU

        項目名(8, 2) = キャメル変換Forキャメル(ITEM_NAME, True)
        項目名(9, 2) = PRG_NAME


        If KBN = "LS" Then
            hinagata_チェックボックス = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_チェックボックス.txt", 項目名)
        Else

            hinagata_チェックボックス = ""
        End If
    End Function

    ''' <summary>
    ''' Builds a list search From-To pull-down whose level names, kanji names and conditions come
    ''' from the DBコード項目Array row that holds ITEM_NAME.
    ''' </summary>
    Public Function hinagata_DBプルダウンFromTo(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef CODE_ID, ByRef ITEM_NAME, ByRef TD_PERCENT, ByRef COLSPAN, ByRef 内容Array, ByRef DBコード項目Array, ByRef PRG_NAME)


        ' The table bound is 18, the highest row used (ITEM_NAME_BIG).

        Dim 項目名(18, 2)

        ' idx is 0 when ITEM_NAME is in no row's name slots, which selects the blank branch below.
        Dim idx = DBコード項目情報作成(ITEM_NAME, DBコード項目Array)

        項目名(1, 1) = "■{ITEM_NAME_KANJI}■"
        項目名(2, 1) = "■{ITEM_HISSU}■"
        項目名(3, 1) = "■{CODE_ID}■"
        項目名(4, 1) = "■{ITEM_NAME}■"
        項目名(5, 1) = "■{SELECT_OPT}■"
        項目名(6, 1) = "■{ALL_SELECT}■"
        項目名(7, 1) = "■{DEFULT_VAL}■"

        項目名(1, 2) = ITEM_NAME_KANJI
        項目名(2, 2) = ITEM_HISSU
        項目名(3, 2) = CODE_ID
        項目名(4, 2) = ITEM_NAME
        項目名(5, 2) = ""
        項目名(6, 2) = "指定なし"
        項目名(7, 2) = ""

        項目名(8, 1) = "■{LRG_ITEM_NAME}■"
        項目名(9, 1) = "■{MID_ITEM_NAME}■"
        項目名(10, 1) = "■{SML_ITEM_NAME}■"
        項目名(11, 1) = "■{LRG_ITEM_NAME_KANJI}■"
        項目名(12, 1) = "■{MID_ITEM_NAME_KANJI}■"
        項目名(13, 1) = "■{SML_ITEM_NAME_KANJI}■"
        項目名(14, 1) = "■{LRG_CONDITION}■"
        項目名(15, 1) = "■{MID_CONDITION}■"
        項目名(16, 1) = "■{SML_CONDITION}■"
        ' Plane 2 of the row supplies the large, middle and small names, plane 3 their kanji names
        ' and plane 4 their conditions, each in slots 1 to 3.
        If idx < 1 Then
            項目名(8, 2) = ""
            項目名(9, 2) = ""
            項目名(10, 2) = ""
            項目名(11, 2) = ""

            項目名(12, 2) = ""
            項目名(13, 2) = ""

            項目名(14, 2) = ""
            項目名(15, 2) = ""
            項目名(16, 2) = ""
        Else
            項目名(8, 2) = DBコード項目Array(idx, 2, 1)
            項目名(9, 2) = DBコード項目Array(idx, 2, 2)
            項目名(10, 2) = DBコード項目Array(idx, 2, 3)
            項目名(11, 2) = DBコード項目Array(idx, 3, 1)
            項目名(12, 2) = DBコード項目Array(idx, 3, 2)
            項目名(13, 2) = DBコード項目Array(idx, 3, 3)
            項目名(14, 2) = DBコード項目Array(idx, 4, 1)
            項目名(15, 2) = DBコード項目Array(idx, 4, 2)
            項目名(16, 2) = DBコード項目Array(idx, 4, 3)
        End If

        項目名(17, 1) = "■{PRG_NAME}■"
        項目名(17, 2) = PRG_NAME
        項目名(18, 1) = "■{ITEM_NAME_BIG}■"
        項目名(18, 2) = キャメル変換Forキャメル(ITEM_NAME, True)

        If KBN = "LS" Then

            ' The template depends on the level in 内容Array(3) and on which deeper levels exist;
            ' for example 大分類 with a middle name and an empty small name selects the 大中分類 large
            ' template.
            If 内容Array(3) = "大分類" And DBコード項目Array(idx, 2, 2) <> "" And DBコード項目Array(idx, 2, 3) <> "" Then
                hinagata_DBプルダウンFromTo = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中小分類_大プルダウンFromTo.txt", 項目名)
            ElseIf 内容Array(3) = "大分類" And DBコード項目Array(idx, 2, 2) <> "" And DBコード項目Array(idx, 2, 3) = "" Then
                hinagata_DBプルダウンFromTo = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中分類_大プルダウンFromTo.txt", 項目名)

            ElseIf 内容Array(3) = "大分類" Then
                hinagata_DBプルダウンFromTo = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大分類_大プルダウンFromTo.txt", 項目名)

            ElseIf 内容Array(3) = "中分類" And DBコード項目Array(idx, 2, 3) <> "" Then
                hinagata_DBプルダウンFromTo = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中小分類_中プルダウンFromTo.txt", 項目名)

            ElseIf 内容Array(3) = "中分類" Then
                hinagata_DBプルダウンFromTo = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中分類_中プルダウンFromTo.txt", 項目名)

            ElseIf 内容Array(3) = "小分類" Then
                ' 小分類 always uses the three-level template; a 内容Array(3) value other than the
                ' three levels assigns no result, so the function returns Nothing.
                hinagata_DBプルダウンFromTo = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中小分類_小プルダウンFromTo.txt", 項目名)

            End If
        Else
            hinagata_DBプルダウンFromTo = ""
        End If
    End Function
    ''' <summary>
    ''' From-To pull-down that fills only the seven basic markers and, unlike the other builders,
    ''' passes no PRG_NAME or ITEM_NAME_BIG.
    ''' </summary>
    Public Function hinagata_プルダウンFromTo(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef CODE_ID, ByRef ITEM_NAME, ByRef TD_PERCENT, ByRef COLSPAN)

        Dim 項目名(7, 2)
        項目名(1, 1) = "■{ITEM_NAME_KANJI}■"
        項目名(2, 1) = "■{ITEM_HISSU}■"
        項目名(3, 1) = "■{CODE_ID}■"
        項目名(4, 1) = "■{ITEM_NAME}■"
        項目名(5, 1) = "■{SELECT_OPT}■"
        項目名(6, 1) = "■{ALL_SELECT}■"
        項目名(7, 1) = "■{DEFULT_VAL}■"

        項目名(1, 2) = ITEM_NAME_KANJI
        項目名(2, 2) = ITEM_HISSU
        項目名(3, 2) = CODE_ID
        項目名(4, 2) = ITEM_NAME
        項目名(5, 2) = ""
        項目名(6, 2) = "指定なし"
        項目名(7, 2) = ""



        If KBN = "LS" Then
            hinagata_プルダウンFromTo = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_プルダウンFromTo.txt", 項目名)
        Else
            hinagata_プルダウンFromTo = ""
        End If
    End Function
    ''' <summary>
    ''' Builds a mail address field; AV, LS and the LAV family reuse the generic 通常項目01 templates,
    ''' while DV and LV have mail-specific ones.
    ''' </summary>
    Public Function hinagata_メールアドレスの書式(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef ITEM_NAME, ByRef ITEM_SIZE,
                            ByRef ITEM_MAX_SIZE, ByRef ITEM_ZOKUSEI, ByRef ITEM_KETA,
                            ByRef ITEM_LIKE, ByRef TD_PERCENT, ByRef COLSPAN, ByRef PRG_NAME)

        ' Rows 1 to 12 are always filled; row 13 carries ROWSPAN only for LV, LAV and LRV and
        ' stays empty otherwise.
        Dim 項目名(13, 2)
        項目名(1, 1) = "■{ITEM_NAME_KANJI}■"
        項目名(2, 1) = "■{ITEM_HISSU}■"
        項目名(3, 1) = "■{ITEM_NAME}■"
        項目名(4, 1) = "■{ITEM_SIZE}■"
        項目名(5, 1) = "■{ITEM_MAX_SIZE}■"
        項目名(6, 1) = "■{ITEM_ZOKUSEI}■"
        項目名(7, 1) = "■{ITEM_KETA}■"
        項目名(8, 1) = "■{ITEM_LIKE}■"
        項目名(9, 1) = "■{TD_PERCENT}■"
        項目名(10, 1) = "■{COLSPAN}■"
        項目名(11, 1) = "■{CLASS_NAME}■"


        項目名(1, 2) = ITEM_NAME_KANJI
        項目名(2, 2) = ITEM_HISSU
        項目名(3, 2) = ITEM_NAME
        項目名(4, 2) = ITEM_SIZE
        項目名(5, 2) = ITEM_MAX_SIZE
        項目名(6, 2) = ITEM_ZOKUSEI
        項目名(7, 2) = ITEM_KETA
        項目名(8, 2) = ITEM_LIKE
        項目名(9, 2) = TD_PERCENT
        項目名(10, 2) = COLSPAN
        項目名(11, 2) = C_CLASS_NAME


        項目名(12, 1) = "■{PRG_NAME}■"
        項目名(12, 2) = PRG_NAME


        ' CLASS_NAME in row 11 comes from the constant C_CLASS_NAME, not from a parameter.
        If KBN = "AV" Then
            hinagata_メールアドレスの書式 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_通常項目01.txt", 項目名)
        ElseIf KBN = "DV" Then
            hinagata_メールアドレスの書式 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_DetailView_メールアドレスの書式.txt", 項目名)
        ElseIf KBN = "LS" Then
            hinagata_メールアドレスの書式 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_通常項目01.txt", 項目名)
        ElseIf KBN = "LV" Then
            項目名(13, 1) = "■{ROWSPAN}■"
            項目名(13, 2) = C_ROWSPAN
            hinagata_メールアドレスの書式 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListView_メールアドレスの書式.txt", 項目名)
        ElseIf KBN = "LAV" Or KBN = "LRV" Then
            項目名(13, 1) = "■{ROWSPAN}■"
            項目名(13, 2) = C_ROWSPAN
            hinagata_メールアドレスの書式 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_通常項目01.txt", 項目名)

        Else
            hinagata_メールアドレスの書式 = ""
        End If
    End Function

End Module
