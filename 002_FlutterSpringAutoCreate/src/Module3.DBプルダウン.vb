' Fills a table of placeholder/value pairs that describes one database-coded classification item,
' then picks one view template file for a screen kind and expands it with those pairs. The
' large/middle/small names, kanji labels and conditions come from a row that DBコード項目情報作成 finds in
' DBコード項目Array. The element names come from DbElement達マップ keyed by CODE_ID. Which template file is
' used depends on KBN, on the level held in 内容Array(3), on which lower levels have names, and on
' which levels are flagged "検索・入力Ajax". The chosen file name and the table go to
' hinagataグループ名指定のhinagata変換, and its result is returned.
Partial Module Module3
    ''' <summary>
    ''' Returns the expanded template text, or "" when KBN is not one of the listed cases or
    ''' 内容Array(3) is not 大分類, 中分類 or 小分類. DBコード項目Array is read as (row, field, level): field 2 is
    ''' the item names, 3 the kanji names, 4 the conditions and 5 the input-style flag, and level
    ''' 1/2/3 is large/middle/small, as the placeholder names filled from them show.
    ''' </summary>
    Function hinagata_DBプルダウン(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_HISSU, ByRef CODE_ID, ByRef ITEM_NAME, ByRef TD_PERCENT, ByRef COLSPAN, ByRef 内容Array, ByRef DBコード項目Array, ByRef PRG_NAME, ByRef ITEM_SIZE, ByRef ITEM_MAX_SIZE)
        ' Row index returned by DBコード項目情報作成 for ITEM_NAME; the same row is used for every
        ' DBコード項目Array read below.
        Dim 項目カウンタ
        ' Column 1 of each row is a placeholder token and column 2 is its replacement text. Rows 1
        ' to 32 are filled for every KBN. Rows 33 and 34 are filled only by the list cases that
        ' need ROWSPAN or C_JOIN_FORM. Row 0 and column 0 are left unused.
        Dim workAry(34, 2)

        項目カウンタ = DBコード項目情報作成(ITEM_NAME, DBコード項目Array)

        ''''   ４．１．HTML
        workAry(1, 1) = "■{ITEM_NAME_KANJI}■"
        workAry(2, 1) = "■{ITEM_HISSU}■"
        workAry(3, 1) = "■{CODE_ID}■"
        workAry(4, 1) = "■{ITEM_NAME}■"
        workAry(5, 1) = "■{SELECT_OPT}■"
        workAry(6, 1) = "■{TD_PERCENT}■"
        workAry(7, 1) = "■{COLSPAN}■"
        workAry(8, 1) = "■{ALL_SELECT}■"
        workAry(9, 1) = "■{DEFULT_VAL}■"

        workAry(1, 2) = ITEM_NAME_KANJI
        workAry(2, 2) = ITEM_HISSU
        workAry(3, 2) = CODE_ID
        workAry(4, 2) = ITEM_NAME
        ' SELECT_OPT gets the same unselected label on both branches, so a required item and an
        ' optional one produce the same text here.
        If ITEM_HISSU <> "" Then
            workAry(5, 2) = "---未選択---"
        Else
            workAry(5, 2) = "---未選択---"
        End If
        workAry(6, 2) = TD_PERCENT
        workAry(7, 2) = COLSPAN
        workAry(8, 2) = "全て" ' ISブラケット
        ' DEFULT_VAL always comes from the module constant C_必須ディフォルト, whatever ITEM_HISSU is.
        workAry(9, 2) = C_必須ディフォルト
        ' Tokens 10 to 18 carry the names, kanji names and conditions of the three classification
        ' levels taken from the found row.
        workAry(10, 1) = "■{LRG_ITEM_NAME}■"
        workAry(11, 1) = "■{MID_ITEM_NAME}■"
        workAry(12, 1) = "■{SML_ITEM_NAME}■"
        workAry(13, 1) = "■{LRG_ITEM_NAME_KANJI}■"
        workAry(14, 1) = "■{MID_ITEM_NAME_KANJI}■"
        workAry(15, 1) = "■{SML_ITEM_NAME_KANJI}■"
        workAry(16, 1) = "■{LRG_CONDITION}■"
        workAry(17, 1) = "■{MID_CONDITION}■"
        workAry(18, 1) = "■{SML_CONDITION}■"
        ' A counter below 1 means no row was found, so all nine level values are blanked rather
        ' than read from the array.
        If 項目カウンタ < 1 Then
            workAry(10, 2) = ""
            workAry(11, 2) = ""
            workAry(12, 2) = ""
            workAry(13, 2) = ""
            workAry(14, 2) = ""
            workAry(15, 2) = ""
            workAry(16, 2) = ""
            workAry(17, 2) = ""
            workAry(18, 2) = ""
        Else
            ' Each level value is taken from the same row. For example, the middle-level kanji
            ' name (token 14) is read from field 3, level 2.
            workAry(10, 2) = DBコード項目Array(項目カウンタ, 2, 1)
            workAry(11, 2) = DBコード項目Array(項目カウンタ, 2, 2)
            workAry(12, 2) = DBコード項目Array(項目カウンタ, 2, 3)
            workAry(13, 2) = DBコード項目Array(項目カウンタ, 3, 1)
            workAry(14, 2) = DBコード項目Array(項目カウンタ, 3, 2)
            workAry(15, 2) = DBコード項目Array(項目カウンタ, 3, 3)
            workAry(16, 2) = DBコード項目Array(項目カウンタ, 4, 1)
            workAry(17, 2) = DBコード項目Array(項目カウンタ, 4, 2)
            workAry(18, 2) = DBコード項目Array(項目カウンタ, 4, 3)
        End If

        ' PRG_NAME is also used below to build the per-row element ids in the list variants.
        workAry(19, 1) = "■{PRG_NAME}■"
        workAry(19, 2) = PRG_NAME
        workAry(20, 1) = "■{ITEM_NAME_BIG}■"
        ' ITEM_NAME_BIG gets the form of ITEM_NAME that キャメル変換Forキャメル returns when its flag is
        ' True.
        workAry(20, 2) = キャメル変換Forキャメル(ITEM_NAME, True)

        ' The dictionary is keyed by the same token strings used in workAry. Its three name
        ' entries become tokens 21 to 23 and also feed the element expressions built next.
        Dim dic As Scripting.Dictionary = DbElement達マップ(CODE_ID)
        workAry(21, 1) = "■{lrgName}■"
        workAry(21, 2) = dic("■{lrgName}■")
        workAry(22, 1) = "■{midName}■"
        workAry(22, 2) = dic("■{midName}■")
        workAry(23, 1) = "■{smlName}■"
        workAry(23, 2) = dic("■{smlName}■")

        ' Each level's element expression defaults to the JavaScript literal null. It is swapped
        ' for a getElementById lookup only for levels whose field-5 flag is "検索・入力Ajax", so the
        ' template gets either null or a DOM element.
        workAry(24, 1) = "■{lrgNameElement}■"
        workAry(24, 2) = "null"
        workAry(25, 1) = "■{midNameElement}■"
        workAry(25, 2) = "null"
        workAry(26, 1) = "■{smlNameElement}■"
        workAry(26, 2) = "null"
        ' For example, if the large level is flagged and the dictionary gives "lrgCd" for lrgName,
        ' token 24 becomes document.getElementById('lrgCd').
        If DBコード項目Array(項目カウンタ, 5, 1) = "検索・入力Ajax" Then
            workAry(24, 2) = "document.getElementById('" + dic("■{lrgName}■") + "')"
        End If
        If DBコード項目Array(項目カウンタ, 5, 2) = "検索・入力Ajax" Then
            workAry(25, 2) = "document.getElementById('" + dic("■{midName}■") + "')"
        End If
        If DBコード項目Array(項目カウンタ, 5, 3) = "検索・入力Ajax" Then
            workAry(26, 2) = "document.getElementById('" + dic("■{smlName}■") + "')"
        End If

        ' The list variants end with a comma because they are meant to sit inside an argument list
        ' in the template. Unflagged levels give "null,".
        workAry(27, 1) = "■{lrgNameElementForList}■"
        workAry(27, 2) = "null,"
        workAry(28, 1) = "■{midNameElementForList}■"
        workAry(28, 2) = "null,"
        workAry(29, 1) = "■{smlNameElementForList}■"
        workAry(29, 2) = "null,"
        If DBコード項目Array(項目カウンタ, 5, 1) = "検索・入力Ajax" Then
            ' The text puts together the id PRG_NAME + "FormList" + row index + "." + level name.
            ' The ${status.index} part stays literal in the output, and the backslash-quotes are
            ' also written out as they are. With PRG_NAME "abc" and lrgName "lrgCd" the value is
            ' document.getElementById(\'abcFormList' + ${status.index} + '.lrgCd\'),
            workAry(27, 2) = "document.getElementById(\'" + PRG_NAME + "FormList' + ${status.index} + '." + dic("■{lrgName}■") + "\'),"
        End If
        If DBコード項目Array(項目カウンタ, 5, 2) = "検索・入力Ajax" Then
            workAry(28, 2) = "document.getElementById(\'" + PRG_NAME + "FormList' + ${status.index} + '." + dic("■{midName}■") + "\'),"
        End If
        If DBコード項目Array(項目カウンタ, 5, 3) = "検索・入力Ajax" Then
            workAry(29, 2) = "document.getElementById(\'" + PRG_NAME + "FormList' + ${status.index} + '." + dic("■{smlName}■") + "\'),"
        End If

        ' objHissu is "1" for a required item and "" otherwise, so the template can test it as a
        ' flag.
        workAry(30, 1) = "■{objHissu}■"
        workAry(30, 2) = ""
        If ITEM_HISSU <> "" Then
            workAry(30, 2) = "1"
        End If

        ' Size and maximum size are passed through as given.
        workAry(31, 1) = "■{ITEM_SIZE}■"
        workAry(31, 2) = ITEM_SIZE
        workAry(32, 1) = "■{ITEM_MAX_SIZE}■"
        workAry(32, 2) = ITEM_MAX_SIZE

        ' Starting with "" means any case below that matches no level branch returns an empty
        ' string.
        hinagata_DBプルダウン = ""
        '２．２．List
        Select Case KBN
            ' Amend view. When any level is Ajax-flagged, the "Ajax含" template family is used.
            ' Otherwise the plain pulldown family is used.
            Case "AV" ' アマンドリストテーブル
                ' One Ajax level is enough to switch every level of this item to the Ajax-aware
                ' templates. Each level's own flag then decides between its Ajax file and its
                ' pulldown file.
                If DBコード項目Array(項目カウンタ, 5, 1) = "検索・入力Ajax" Or DBコード項目Array(項目カウンタ, 5, 2) = "検索・入力Ajax" Or DBコード項目Array(項目カウンタ, 5, 3) = "検索・入力Ajax" Then
                    ' For the large level, the span of the hierarchy is judged by whether names
                    ' exist. Middle and small names give 大中小, a middle name alone gives 大中, and
                    ' anything else falls to the large-only file.
                    If 内容Array(3) = "大分類" And DBコード項目Array(項目カウンタ, 2, 2) <> "" And DBコード項目Array(項目カウンタ, 2, 3) <> "" Then
                        If DBコード項目Array(項目カウンタ, 5, 1) = "検索・入力Ajax" Then
                            ' The large level is itself flagged Ajax, so its field is rendered as
                            ' an Ajax input rather than a pulldown.
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_DB_大中小分類Ajax含_大Ajax.txt", workAry)
                        Else
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_DB_大中小分類Ajax含_大プルダウン.txt", workAry)
                        End If
                    ElseIf 内容Array(3) = "大分類" And DBコード項目Array(項目カウンタ, 2, 2) <> "" And DBコード項目Array(項目カウンタ, 2, 3) = "" Then
                        If DBコード項目Array(項目カウンタ, 5, 1) = "検索・入力Ajax" Then
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_DB_大中分類Ajax含_大Ajax.txt", workAry)
                        Else
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_DB_大中分類Ajax含_大プルダウン.txt", workAry)
                        End If
                    ElseIf 内容Array(3) = "大分類" Then
                        ' Reached for a large level with no middle name, even when a small name
                        ' exists. Only the large-only Ajax file exists for that shape, so it is
                        ' used whatever the level-1 flag is.
                        hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_DB_大分類Ajax含_大Ajax.txt", workAry)
                    ElseIf 内容Array(3) = "中分類" And DBコード項目Array(項目カウンタ, 2, 3) <> "" Then
                        ' For the middle level, only the presence of a small name matters. For
                        ' example, with 内容Array(3) = "中分類", an empty small name and the level-2
                        ' flag set to "検索・入力Ajax", the file chosen is
                        ' hinagata_AmendView_DB_大中分類Ajax含_中Ajax.txt.
                        If DBコード項目Array(項目カウンタ, 5, 2) = "検索・入力Ajax" Then
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_DB_大中小分類Ajax含_中Ajax.txt", workAry)
                        Else
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_DB_大中小分類Ajax含_中プルダウン.txt", workAry)
                        End If
                    ElseIf 内容Array(3) = "中分類" Then
                        If DBコード項目Array(項目カウンタ, 5, 2) = "検索・入力Ajax" Then
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_DB_大中分類Ajax含_中Ajax.txt", workAry)
                        Else
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_DB_大中分類Ajax含_中プルダウン.txt", workAry)
                        End If
                    ElseIf 内容Array(3) = "小分類" Then
                        ' A small level always belongs to a three-level hierarchy, so only 大中小
                        ' files are chosen. The level-3 flag decides Ajax or pulldown.
                        If DBコード項目Array(項目カウンタ, 5, 3) = "検索・入力Ajax" Then
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_DB_大中小分類Ajax含_小Ajax.txt", workAry)
                        Else
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_DB_大中小分類Ajax含_小プルダウン.txt", workAry)
                        End If
                    End If
                ElseIf 内容Array(3) = "大分類" And DBコード項目Array(項目カウンタ, 2, 2) <> "" And DBコード項目Array(項目カウンタ, 2, 3) <> "" Then
                    ' No level is Ajax-flagged. The same name-presence checks as above choose
                    ' among the plain pulldown files.
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_DB_大中小分類_大プルダウン.txt", workAry)
                ElseIf 内容Array(3) = "大分類" And DBコード項目Array(項目カウンタ, 2, 2) <> "" And DBコード項目Array(項目カウンタ, 2, 3) = "" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_DB_大中分類_大プルダウン.txt", workAry)
                ElseIf 内容Array(3) = "大分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_DB_大分類_大プルダウン.txt", workAry)
                ElseIf 内容Array(3) = "中分類" And DBコード項目Array(項目カウンタ, 2, 3) <> "" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_DB_大中小分類_中プルダウン.txt", workAry)
                ElseIf 内容Array(3) = "中分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_DB_大中分類_中プルダウン.txt", workAry)
                ElseIf 内容Array(3) = "小分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_DB_大中小分類_小プルダウン.txt", workAry)
                End If

            ' Detail view ignores the Ajax flags and name presence. Only the level in 内容Array(3)
            ' picks one of three code-value files.
            Case "DV" ' 今のところ全項目に適用
                If 内容Array(3) = "大分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_DetailView_DB_分類_大コード値.txt", workAry)
                ElseIf 内容Array(3) = "中分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_DetailView_DB_分類_中コード値.txt", workAry)
                ElseIf 内容Array(3) = "小分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_DetailView_DB_分類_小コード値.txt", workAry)
                End If

            ' List search uses the same decision tree as the amend view, with ListSrch template
            ' files.
            Case "LS" ' リストサーチの列
                ' The same any-level Ajax test as the amend view. Only the file name prefix
                ' differs in this branch.
                If DBコード項目Array(項目カウンタ, 5, 1) = "検索・入力Ajax" Or DBコード項目Array(項目カウンタ, 5, 2) = "検索・入力Ajax" Or DBコード項目Array(項目カウンタ, 5, 3) = "検索・入力Ajax" Then
                    If 内容Array(3) = "大分類" And DBコード項目Array(項目カウンタ, 2, 2) <> "" And DBコード項目Array(項目カウンタ, 2, 3) <> "" Then
                        If DBコード項目Array(項目カウンタ, 5, 1) = "検索・入力Ajax" Then
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中小分類Ajax含_大Ajax.txt", workAry)
                        Else
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中小分類Ajax含_大プルダウン.txt", workAry)
                        End If
                    ElseIf 内容Array(3) = "大分類" And DBコード項目Array(項目カウンタ, 2, 2) <> "" And DBコード項目Array(項目カウンタ, 2, 3) = "" Then
                        If DBコード項目Array(項目カウンタ, 5, 1) = "検索・入力Ajax" Then
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中分類Ajax含_大Ajax.txt", workAry)
                        Else
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中分類Ajax含_大プルダウン.txt", workAry)
                        End If
                    ElseIf 内容Array(3) = "大分類" Then
                        hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大分類Ajax含_大Ajax.txt", workAry)
                    ElseIf 内容Array(3) = "中分類" And DBコード項目Array(項目カウンタ, 2, 3) <> "" Then
                        If DBコード項目Array(項目カウンタ, 5, 2) = "検索・入力Ajax" Then
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中小分類Ajax含_中Ajax.txt", workAry)
                        Else
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中小分類Ajax含_中プルダウン.txt", workAry)
                        End If
                    ElseIf 内容Array(3) = "中分類" Then
                        If DBコード項目Array(項目カウンタ, 5, 2) = "検索・入力Ajax" Then
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中分類Ajax含_中Ajax.txt", workAry)
                        Else
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中分類Ajax含_中プルダウン.txt", workAry)
                        End If
                    ElseIf 内容Array(3) = "小分類" Then
                        If DBコード項目Array(項目カウンタ, 5, 3) = "検索・入力Ajax" Then
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中小分類Ajax含_小Ajax.txt", workAry)
                        Else
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中小分類Ajax含_小プルダウン.txt", workAry)
                        End If
                    End If
                ElseIf 内容Array(3) = "大分類" And DBコード項目Array(項目カウンタ, 2, 2) <> "" And DBコード項目Array(項目カウンタ, 2, 3) <> "" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中小分類_大プルダウン.txt", workAry)
                ElseIf 内容Array(3) = "大分類" And DBコード項目Array(項目カウンタ, 2, 2) <> "" And DBコード項目Array(項目カウンタ, 2, 3) = "" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中分類_大プルダウン.txt", workAry)
                ElseIf 内容Array(3) = "大分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大分類_大プルダウン.txt", workAry)
                ElseIf 内容Array(3) = "中分類" And DBコード項目Array(項目カウンタ, 2, 3) <> "" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中小分類_中プルダウン.txt", workAry)
                ElseIf 内容Array(3) = "中分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中分類_中プルダウン.txt", workAry)
                ElseIf 内容Array(3) = "小分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListSrch_DB_大中小分類_小プルダウン.txt", workAry)
                End If

            ' Read-only list view. ROWSPAN is added before expansion because these list files take
            ' it, and the file is picked by level only.
            Case "LV" ' 一覧一般リストの修正
                ' Token 33 is filled only in the list cases. Other KBN values leave that slot
                ' unset when the table is passed on.
                workAry(33, 1) = "■{ROWSPAN}■"
                workAry(33, 2) = C_ROWSPAN
                If 内容Array(3) = "大分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListView_DB_分類_大コード値.txt", workAry)
                ElseIf 内容Array(3) = "中分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListView_DB_分類_中コード値.txt", workAry)
                ElseIf 内容Array(3) = "小分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListView_DB_分類_小コード値.txt", workAry)
                End If

            ' Primary-key column in the list amend view. The HIDDEN code-value files are used, and
            ' ROWSPAN and C_JOIN_FORM are supplied.
            Case "LAV_PKEY"
                workAry(33, 1) = "■{ROWSPAN}■"
                workAry(33, 2) = C_ROWSPAN
                ' C_JOIN_FORM is the only value placed in row 34, and only in this case.
                workAry(34, 1) = "■{C_JOIN_FORM}■"
                workAry(34, 2) = C_JOIN_FORM
                If 内容Array(3) = "大分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_分類_大コード値_HIDDEN.txt", workAry)
                ElseIf 内容Array(3) = "中分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_分類_中コード値_HIDDEN.txt", workAry)
                ElseIf 内容Array(3) = "小分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_分類_小コード値_HIDDEN.txt", workAry)
                End If

            ' List amend and LRV share this branch. ROWSPAN is added and then the same decision
            ' tree as the amend view is applied to the ListAmendView files.
            Case "LAV", "LRV" ' 一覧一般リストの修正
                workAry(33, 1) = "■{ROWSPAN}■"
                workAry(33, 2) = C_ROWSPAN
                ' The same any-level Ajax switch as the AV case. The per-level flags then choose
                ' Ajax or pulldown within the Ajax-aware family.
                If DBコード項目Array(項目カウンタ, 5, 1) = "検索・入力Ajax" Or DBコード項目Array(項目カウンタ, 5, 2) = "検索・入力Ajax" Or DBコード項目Array(項目カウンタ, 5, 3) = "検索・入力Ajax" Then
                    If 内容Array(3) = "大分類" And DBコード項目Array(項目カウンタ, 2, 2) <> "" And DBコード項目Array(項目カウンタ, 2, 3) <> "" Then
                        If DBコード項目Array(項目カウンタ, 5, 1) = "検索・入力Ajax" Then
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_大中小分類Ajax含_大Ajax.txt", workAry)
                        Else
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_大中小分類Ajax含_大プルダウン.txt", workAry)
                        End If
                    ElseIf 内容Array(3) = "大分類" And DBコード項目Array(項目カウンタ, 2, 2) <> "" And DBコード項目Array(項目カウンタ, 2, 3) = "" Then
                        If DBコード項目Array(項目カウンタ, 5, 1) = "検索・入力Ajax" Then
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_大中分類Ajax含_大Ajax.txt", workAry)
                        Else
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_大中分類Ajax含_大プルダウン.txt", workAry)
                        End If
                    ElseIf 内容Array(3) = "大分類" Then
                        hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_大分類Ajax含_大Ajax.txt", workAry)
                    ElseIf 内容Array(3) = "中分類" And DBコード項目Array(項目カウンタ, 2, 3) <> "" Then
                        If DBコード項目Array(項目カウンタ, 5, 2) = "検索・入力Ajax" Then
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_大中小分類Ajax含_中Ajax.txt", workAry)
                        Else
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_大中小分類Ajax含_中プルダウン.txt", workAry)
                        End If
                    ElseIf 内容Array(3) = "中分類" Then
                        If DBコード項目Array(項目カウンタ, 5, 2) = "検索・入力Ajax" Then
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_大中分類Ajax含_中Ajax.txt", workAry)
                        Else
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_大中分類Ajax含_中プルダウン.txt", workAry)
                        End If
                    ElseIf 内容Array(3) = "小分類" Then
                        If DBコード項目Array(項目カウンタ, 5, 3) = "検索・入力Ajax" Then
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_大中小分類Ajax含_小Ajax.txt", workAry)
                        Else
                            hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_大中小分類Ajax含_小プルダウン.txt", workAry)
                        End If
                    End If
                ElseIf 内容Array(3) = "大分類" And DBコード項目Array(項目カウンタ, 2, 2) <> "" And DBコード項目Array(項目カウンタ, 2, 3) <> "" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_大中小分類_大プルダウン.txt", workAry)
                ElseIf 内容Array(3) = "大分類" And DBコード項目Array(項目カウンタ, 2, 2) <> "" And DBコード項目Array(項目カウンタ, 2, 3) = "" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_大中分類_大プルダウン.txt", workAry)
                ElseIf 内容Array(3) = "大分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_大分類_大プルダウン.txt", workAry)
                ElseIf 内容Array(3) = "中分類" And DBコード項目Array(項目カウンタ, 2, 3) <> "" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_大中小分類_中プルダウン.txt", workAry)
                ElseIf 内容Array(3) = "中分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_大中分類_中プルダウン.txt", workAry)
                ElseIf 内容Array(3) = "小分類" Then
                    hinagata_DBプルダウン = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_DB_大中小分類_小プルダウン.txt", workAry)
                End If

            ' Any other screen kind produces no output.
            Case Else
                hinagata_DBプルダウン = ""
        End Select
        ' The result was assigned to the function name in every branch, so returning it gives the
        ' chosen expansion or the initial "".
        Return hinagata_DBプルダウン
    End Function
End Module
