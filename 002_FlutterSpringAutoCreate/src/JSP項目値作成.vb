''' <summary>
''' Generates the page markup for one field row of a definition sheet: either a table heading cell
''' or the input and display markup for that field. The function reads row j's cells and looks up
''' the row's check type in the constant table to get a data type, a numeric flag and a CSS class.
''' Title kinds of KBN return a heading cell at once. Every other kind is routed by data type,
''' column 7 type, search mode and KBN to a hinagata_ template, and the results are appended to
''' val3. In AV views where column 5 is set, it emits an insert-mode version and a display version
''' inside Thymeleaf th:block elements that test mode, plus a hidden th:field. The label cells built
''' from the shared C_TDインデントデータ table then replace the ■{TD_ITEM_LBL}■ placeholder. The function
''' also assigns the shared C_URL_SUFFIX, C_必須ディフォルト and C_CLASS_NAME values, so anything that reads
''' them for this row must run after this call.
''' </summary>
Public Class JSP項目値作成
    ''' <summary>
    ''' Returns the generated text for row j. SRCH区分 equal to "SRCH" in any case marks a search
    ''' screen. KBN picks the variant: タイトルTD, タイトルTD2 and タイトルTD3 produce headings, and LS, AV, DV,
    ''' LV, LAV, LRV and other values are passed on to the templates or change the branching below.
    ''' DBコード項目Array is not read here. It is only handed to the DB pulldown templates.
    ''' </summary>
    Function JSP項目値作成(ByRef j, ByRef SRCH区分, ByRef KBN, ByRef DBコード項目Array)
        ' All locals are untyped, so they start Empty on every call and can hold text, numbers or
        ' the array from コード値指定内容照会. val3 accumulates the output. val2 holds the text "true" or
        ' "false". num_flg stays Empty unless the matched constant row marks the type as numeric.
        Dim tmp_val1, val1, val2, val3, val4, val5, tag_name_t, wk, 属性長, データタイプ, tag_name_d, wk_title2, tmp_del, wk_width, tag_size, i, num_flg
        ' Both values are pure whitespace. tmp_del indents the th:block open and close lines, and
        ' tag_size indents the hidden inputs placed inside those blocks, so the emitted lines
        ' align with the template output.
        tmp_del = "			  "
        tag_size = "				"
        ' Row 1 column 15, trimmed and uppercased, goes into the shared C_URL_SUFFIX on every
        ' call, whatever the row.
        C_URL_SUFFIX = UCase(Trim(Cells(1, 15)))
        ' wk comes from row 1 column 3, lowercased and then camel-converted with False. It is the
        ' same for every row and is passed as the trailing argument to most templates below.
        wk = キャメル変換(LCase(Cells(1, 3)), False)
        属性長 = 属性の桁数算出(j)

        ' This is reset to empty on each call, so a search row never carries over the previous
        ' row's default. Only non-search rows take a value from column 13.
        C_必須ディフォルト = ""
        ' These are the defaults. val1 keeps the "以内" length suffix and val2 leaves the required
        ' mark off. Only non-search rows can change them, through columns 11 and 12.
        val1 = "以内"
        val2 = "false"

        ' Column 4 is converted twice. The False form becomes the form field name used in th:field
        ' and in every template call. The True form, val4, is used only by the image and file
        ' templates.
        tag_name_t = キャメル変換(Cells(j, 4), False)
        val4 = キャメル変換(Cells(j, 4), True)

        val5 = "" 'SearchはLabel IDにしない場合
        ' On search screens column 15 supplies val5 and columns 11 to 13 are ignored. The same
        ' column is compared with "FromTo" later to ask for a range pair of inputs.
        If UCase(SRCH区分) = "SRCH" Then
            val5 = Cells(j, 15)
        Else
            If Cells(j, 11) = "○" Then
                val1 = "" 'Mark（以内）を外す項目 at.2021.08.26
            End If

            If Cells(j, 12) = "○" Then
                val2 = "true" 'Markを表示する項目
            End If

            C_必須ディフォルト = Cells(j, 13)
        End If

        ' C_CLASS_NAME is cleared here and set again only by the lookup below. A matching constant
        ' row with △ in column 9 gives form-eng, ○ gives form-jpn, and anything else leaves it
        ' empty.
        C_CLASS_NAME = ""
        val3 = ""
        ' Looks up the field's check type (column 10) in constant rows 3 to 37, and the first
        ' exact match wins. If nothing matches, データタイプ stays empty: no title is made and no
        ' input markup is added, only the label replacement.
        For i = const項目チェック内容と必要パラメータ開始行 To const項目チェック内容と必要パラメータ終了行
            ' This is an exact comparison, so column 10 text that differs in spacing or width from
            ' the constant table leaves データタイプ empty.
            If Cells(j, 10) = CellsForコンスタント(i, 1) Then
                データタイプ = CellsForコンスタント(i, 8)
                ' The type counts as numeric when column 3 or 4 of the matched constant row holds
                ' ○. num_flg then makes FromTo searches use hinagata_数字項目FromTo01 rather than
                ' hinagata_通常項目FromTo01.
                If CellsForコンスタント(i, 3) = "○" Or CellsForコンスタント(i, 4) = "○" Then
                    num_flg = "○"
                End If
                If CellsForコンスタント(i, 9) = "△" Then ' 2023.02.17
                    C_CLASS_NAME = " class=""form-eng"" "
                    Exit For
                End If
                If CellsForコンスタント(i, 9) = "○" Then
                    C_CLASS_NAME = " class=""form-jpn"" "
                    Exit For
                End If
                Exit For
            End If
        Next


        ' The three title kinds return only a heading cell, and the ■{TD_ITEM_LBL}■ replacement at
        ' the end is never applied to them. Only the eleven data types listed below produce a
        ' heading. Any other type, including an unmatched one, returns "".
        If KBN = "タイトルTD" Or KBN = "タイトルTD2" Or KBN = "タイトルTD3" Then
            val3 = ""
            If データタイプ = "通常項目01" Or
                データタイプ = "年月日01" Or
                データタイプ = "検索ラジオボタン・入力プルダウン" Or
                データタイプ = "検索チェックボックス・入力プルダウン" Or
                データタイプ = "検索プルダウン・入力ラジオボタン" Or
                データタイプ = "検索ラジオボタン・入力ラジオボタン" Or
                データタイプ = "検索プルダウン・入力プルダウン" Or
                データタイプ = "検索・入力Ajax" Or
                データタイプ = "メールアドレスの書式" Or
                データタイプ = "ファイル" Or
                データタイプ = "画像01" Then

                ' タイトルTD passes the field name and the Japanese label to the sortable heading
                ' template. No required mark or length hint is added.
                If KBN = "タイトルTD" Then
                    val3 = hinagata_ListView_タイトルTD昇順降順(tag_name_t, 項目名日本語取得(j))
                ElseIf KBN = "タイトルTD2" Then
                    ' For タイトルTD2, a plain field whose check type does not start with the five
                    ' characters シーケンス also gets the column 10 text and a length hint. The hint is
                    ' left out when 属性長 is "0" or empty. For example, with 属性長 "20" and column 11
                    ' blank, the call is 文字桁表示取得("20", "以内"). With ○ in column 11 it is
                    ' 文字桁表示取得("20", "").
                    If データタイプ = "通常項目01" And Left(Cells(j, 10), 5) <> "シーケンス" Then
                        ' IIf is an ordinary function call, so both of its branches are evaluated:
                        ' 必須表示取得() runs even when the mark is not shown. val2 = True converts the
                        ' text "true" to Boolean, so the mark appears only when column 12 set val2
                        ' to "true".
                        val3 = hinagata_ListView_タイトルTD(項目名日本語取得(j), IIf(val2 = True, 必須表示取得(), ""), Cells(j, 10), IIf(属性長 = "0" Or 属性長 = "", "", 文字桁表示取得(属性長, val1)))
                    Else
                        val3 = hinagata_ListView_タイトルTD(項目名日本語取得(j), IIf(val2 = True, 必須表示取得(), ""), "", "")
                    End If
                ElseIf KBN = "タイトルTD3" Then
                    ' For タイトルTD3, a row with column 5 filled gets the bare label, with no
                    ' required mark, check text or length hint, ahead of every other test.
                    If Trim(Cells(j, 5)) <> "" Then
                        '20210825 start
                        val3 = hinagata_ListView_タイトルTD(項目名日本語取得(j), "", "", "")
                        '20210825 start end

                    ElseIf データタイプ = "通常項目01" And Left(Cells(j, 10), 5) <> "シーケンス" Then
                        val3 = hinagata_ListView_タイトルTD(項目名日本語取得(j), IIf(val2 = True, 必須表示取得(), ""), Cells(j, 10), IIf(属性長 = "0" Or 属性長 = "", "", 文字桁表示取得(属性長, val1)))

                    Else
                        val3 = hinagata_ListView_タイトルTD(項目名日本語取得(j), IIf(val2 = True, 必須表示取得(), ""), "", "")
                    End If
                End If
            End If

            JSP項目値作成 = val3


        Else
            ' Rows whose column 3 says 登録日時 or 更新日時 produce nothing in AV, LAV and LRV views. In
            ' every other view they fall through to the normal handling below.
            If Cells(j, 3) = "登録日時" Or
                Cells(j, 3) = "更新日時" Then
                If KBN = "AV" Or
                    KBN = "LAV" Or
                    KBN = "LRV" Then
                    JSP項目値作成 = ""
                    Exit Function
                End If
            End If

            Dim w_maxIndent,
                w_intLen2,
                x_文字インデント
            ' The per-level width is chosen so that a full-width field always totals 18. With
            ' C_maxIndent 3 it is 6 × 3, with 2 it is 9 × 2, and with any other value, such as 1,
            ' it stays 18 × 1.
            w_maxIndent = 18
            If C_maxIndent = 3 Then
                w_maxIndent = 6
            ElseIf C_maxIndent = 2 Then
                w_maxIndent = 9
            End If

            ' LV, LAV and LRV, as well as rows past the first dimension of C_TDインデントデータ, get two
            ' empty label cells joined by CRLF. In every other case the label text comes from
            ' columns 1 and 3 of that row, with rowspans from columns 2 and 4, and a blank column
            ' emits no cell at that position.
            If KBN = "LV" Or KBN = "LAV" Or KBN = "LRV" Or
                j > UBound(C_TDインデントデータ) Then

                tag_name_d = tag_name_d & hinagata_View_TD_ITEM_LBL("", w_maxIndent, "") & Chr(13) & Chr(10)
                tag_name_d = tag_name_d & hinagata_View_TD_ITEM_LBL("", w_maxIndent, "")
            Else
                If C_TDインデントデータ(j, 1) <> "" Then
                    tag_name_d = tag_name_d & hinagata_View_TD_ITEM_LBL(C_TDインデントデータ(j, 1), w_maxIndent, " rowspan=" & C_TDインデントデータ(j, 2)) & Chr(13) & Chr(10)
                End If
                If C_TDインデントデータ(j, 3) <> "" Then
                    tag_name_d = tag_name_d & hinagata_View_TD_ITEM_LBL(C_TDインデントデータ(j, 3), w_maxIndent, " rowspan=" & C_TDインデントデータ(j, 4))

                End If
            End If

            ' A blank or non-numeric indent falls back to level 1, the widest span.
            If 項目名インデント取得(j) <> "" And IsNumeric(項目名インデント取得(j)) Then
                x_文字インデント = CInt(項目名インデント取得(j))
            Else
                x_文字インデント = 1
            End If


            ' w_intLen2 is the width per level multiplied by the number of levels the field spans.
            ' For example, C_maxIndent 3 with indent 2 gives 6 × (3 − 2 + 1) = 12 and wk_width
            ' "colspan=2". Indent 3 gives 6 and an empty wk_width.
            w_intLen2 = w_maxIndent * ((C_maxIndent - x_文字インデント) + 1)

            ' No colspan attribute is written when the field sits at the deepest level, because it
            ' then fills exactly one cell.
            wk_width = IIf(C_maxIndent = x_文字インデント, "", "colspan=" & C_maxIndent - x_文字インデント + 1)

            wk_title2 = 項目名日本語取得(j)

            ' AV and DV views prefer column 5 of the indent table as the shown label. AndAlso
            ' keeps the index from being read when j lies beyond the table.
            If KBN = "AV" Or KBN = "DV" Then
                If j <= UBound(C_TDインデントデータ) AndAlso C_TDインデントデータ(j, 5) <> "" Then
                    wk_title2 = C_TDインデントデータ(j, 5)
                End If
            End If

            ' Plain fields branch on the column 7 database type: TEXT or VAR-prefixed text types,
            ' then DATE, TIMESTAMP or DATETIME, then everything else. Long text is handled first.
            If データタイプ = "通常項目01" Then

                ' Text longer than 100 takes this branch. For example, VARCHAR with 属性長 "200"
                ' gives Val 200, so it qualifies. Unlike shorter text, non-search rows here use
                ' hinagata_通常項目02, and there is no insert and display split, no LAV hidden field
                ' and no sequence handling.
                If (UCase(Cells(j, 7)) = "TEXT" Or UCase(Left(Cells(j, 7), 3)) = "VAR") And Val(属性長) > 100 Then
                    ' A search row asking for FromTo gets a range pair, chosen by num_flg. The
                    ' long-text and short-text branches make the same choice here.
                    If UCase(SRCH区分) = "SRCH" And Cells(j, 15) = "FromTo" Then
                        If num_flg = "○" Then
                            val3 = val3 & hinagata_数字項目FromTo01(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), 文字桁表示取得(属性長, val1), val5)
                        Else
                            val3 = val3 & hinagata_通常項目FromTo01(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), 文字桁表示取得(属性長, val1), val5)
                        End If
                    Else
                        If UCase(SRCH区分) = "SRCH" Then
                            ' Search rows without FromTo use hinagata_通常項目01, and the layout
                            ' values w_intLen2, wk_width and wk are passed to it, which the FromTo
                            ' templates do not receive.
                            val3 = val3 & hinagata_通常項目01(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), 文字桁表示取得(属性長, val1), val5, w_intLen2, wk_width, wk)
                        Else
                            val3 = val3 & hinagata_通常項目02(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), 文字桁表示取得(属性長, val1), val5, w_intLen2, wk_width, wk)

                        End If

                    End If
                Else
                    ' Short text covers TEXT and VAR-prefixed types whose Val(属性長) is 100 or less,
                    ' including 0 when no length is set.
                    If UCase(Cells(j, 7)) = "TEXT" Or UCase(Left(Cells(j, 7), 3)) = "VAR" Then
                        If UCase(SRCH区分) = "SRCH" And Cells(j, 15) = "FromTo" Then
                            If num_flg = "○" Then
                                val3 = val3 & hinagata_数字項目FromTo01(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), 文字桁表示取得(属性長, val1), val5)
                            Else
                                val3 = val3 & hinagata_通常項目FromTo01(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), 文字桁表示取得(属性長, val1), val5)
                            End If

                            'th:if="{mode == 'ins'}入れない-start
                        ElseIf KBN <> "AV" Or Cells(j, 5) = "" Then
                            ' This branch is reached when the view is not AV or column 5 is empty.
                            ' LRV rows whose check type starts with シーケンス add nothing at all. LAV
                            ' rows with column 5 set, or with a sequence type, get only the
                            ' hidden-field template.
                            If (KBN = "LRV" And Left(Cells(j, 10), 5) = "シーケンス") = False Then

                                If KBN = "LAV" And (Cells(j, 5) <> "" Or Left(Cells(j, 10), 5) = "シーケンス") Then
                                    val3 = val3 & hinagata_通常項目_LAV_HIDDEN(KBN, tag_name_t, wk)
                                Else

                                    val3 = val3 & hinagata_通常項目01(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), 文字桁表示取得(属性長, val1), val5, w_intLen2, wk_width, wk)
                                End If
                            End If

                            'th:if="{mode == 'ins'}入れる-start
                        ElseIf Left(Cells(j, 10), 5) = "シーケンス" Then
                            ' In AV with column 5 set, a sequence field renders nothing when mode
                            ' is 'ins'. In every other mode it shows the DV display form, with an
                            ' empty length hint and label, together with a hidden th:field so the
                            ' value stays in the form.
                            val3 = val3 & tmp_del & "<th:block th:if=""${mode != 'ins'}"">" & Chr(13) & Chr(10)
                            val3 = val3 & hinagata_通常項目01("DV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), "", "", w_intLen2, wk_width, wk)

                            val3 = val3 & Chr(13) & Chr(10) & tag_size & "<input type=""hidden"" th:field=""*{" & tag_name_t & "}""/>" & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                        Else
                            ' Other AV rows with column 5 set get two blocks. When mode is 'ins',
                            ' the editable template is rendered. In every other mode, the DV
                            ' display and a hidden th:field take its place, so the field can be
                            ' entered only when inserting.
                            val3 = val3 & tmp_del & "<th:block th:if=""${mode == 'ins'}"">" & Chr(13) & Chr(10)
                            val3 = val3 & hinagata_通常項目01(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), 文字桁表示取得(属性長, val1), val5, w_intLen2, wk_width, wk)
                            val3 = val3 & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                            val3 = val3 & tmp_del & "<th:block th:if=""${mode != 'ins'}"">" & Chr(13) & Chr(10)

                            val3 = val3 & hinagata_通常項目01("DV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), 文字桁表示取得(属性長, val1), val5, w_intLen2, wk_width, wk)

                            val3 = val3 & Chr(13) & Chr(10) & tag_size & "<input type=""hidden"" th:field=""*{" & tag_name_t & "}""/>" & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)

                            'th:if="{mode == 'ins'}入れない-end

                        End If
                    Else
                        ' Date-like column types are compared after uppercasing, so "date" and
                        ' "Timestamp" match too.
                        If UCase(Cells(j, 7)) = "DATE" Or
                            UCase(Cells(j, 7)) = "TIMESTAMP" Or
                            UCase(Cells(j, 7)) = "DATETIME" Then
                            If UCase(SRCH区分) = "SRCH" And Cells(j, 15) = "FromTo" Then
                                ' A date range search uses its own template, which takes no
                                ' length, check type or layout values.
                                val3 = val3 & hinagata_年月日FromTo02(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t)
                            Else
                                ' A zero length is replaced by 10 before 入力桁取得 and the template
                                ' receive it, so date inputs always get a non-zero size.
                                If 属性長 = 0 Then 属性長 = 10
                                If KBN <> "AV" Or Cells(j, 5) = "" Then
                                    '                                LAV_date_PKEY

                                    If KBN = "LAV" And Cells(j, 5) <> "" Then
                                        ' This mirrors the text branch, except that only column 5
                                        ' leads to the hidden-only template here. A sequence check
                                        ' type makes no difference for dates.
                                        val3 = val3 & hinagata_通常項目_LAV_date_HIDDEN(KBN, tag_name_t, wk)
                                    Else

                                        ' Date inputs pass "" for both the length hint and the
                                        ' search label, whatever columns 11 and 15 say.
                                        val3 = val3 & hinagata_通常項目date(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), "", "", w_intLen2, wk_width, wk)
                                    End If


                                    'th:if="{mode == 'ins'}入れる-start
                                Else
                                    val3 = val3 & tmp_del & "<th:block th:if=""${mode == 'ins'}"">" & Chr(13) & Chr(10)
                                    val3 = val3 & hinagata_通常項目date(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), "", "", w_intLen2, wk_width, wk)
                                    val3 = val3 & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                                    val3 = val3 & tmp_del & "<th:block th:if=""${mode != 'ins'}"">" & Chr(13) & Chr(10)

                                    ' The non-insert display of a date uses hinagata_通常項目01 with
                                    ' "DV", not the date template. Only the insert-mode block uses
                                    ' hinagata_通常項目date.
                                    val3 = val3 & hinagata_通常項目01("DV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), "", "", w_intLen2, wk_width, wk)

                                    val3 = val3 & Chr(13) & Chr(10) & tag_size & "<input type=""hidden"" th:field=""*{" & tag_name_t & "}""/>" & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                                    'th:if="{mode == 'ins'}入れない-end
                                End If
                            End If
                        Else
                            ' This covers other column types, such as numeric ones. They follow
                            ' the same routing as short text, but always pass "" for the length
                            ' hint and the search label.
                            If UCase(SRCH区分) = "SRCH" And Cells(j, 15) = "FromTo" Then
                                If num_flg = "○" Then
                                    val3 = val3 & hinagata_数字項目FromTo01(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), "", "")
                                Else
                                    val3 = val3 & hinagata_通常項目FromTo01(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), "", "")
                                End If
                            Else
                                'th:if="{mode == 'ins'}入れない-start
                                If KBN <> "AV" Or Cells(j, 5) = "" Then
                                    If (KBN = "LRV" And Left(Cells(j, 10), 5) = "シーケンス") = False Then
                                        '                                LAV_PKEY

                                        If KBN = "LAV" And (Cells(j, 5) <> "" Or Left(Cells(j, 10), 5) = "シーケンス") Then
                                            val3 = val3 & hinagata_通常項目_LAV_HIDDEN(KBN, tag_name_t, wk)
                                        Else
                                            val3 = val3 & hinagata_通常項目01(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), "", "", w_intLen2, wk_width, wk)
                                        End If
                                    End If


                                    'th:if="{mode == 'ins'}入れる-start
                                ElseIf Left(Cells(j, 10), 5) = "シーケンス" Then
                                    val3 = val3 & tmp_del & "<th:block th:if=""${mode != 'ins'}"">" & Chr(13) & Chr(10)
                                    val3 = val3 & hinagata_通常項目01("DV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), "", "", w_intLen2, wk_width, wk)
                                    val3 = val3 & Chr(13) & Chr(10) & tag_size & "<input type=""hidden"" th:field=""*{" & tag_name_t & "}""/>" & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)

                                Else
                                    val3 = val3 & tmp_del & "<th:block th:if=""${mode == 'ins'}"">" & Chr(13) & Chr(10)
                                    val3 = val3 & hinagata_通常項目01(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), "", "", w_intLen2, wk_width, wk)

                                    val3 = val3 & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)

                                    val3 = val3 & tmp_del & "<th:block th:if=""${mode != 'ins'}"">" & Chr(13) & Chr(10)

                                    val3 = val3 & hinagata_通常項目01("DV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, Cells(j, 10), "", "", w_intLen2, wk_width, wk)
                                    val3 = val3 & Chr(13) & Chr(10) & tag_size & "<input type=""hidden"" th:field=""*{" & tag_name_t & "}""/>" & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)

                                    'th:if="{mode == 'ins'}入れない-end

                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' Radio buttons on search and a pulldown on input. Column 9 is looked up first. If
                ' element 2 of the result is non-empty, the code value was given as a DB element,
                ' which this type does not accept. The error for row j, column 10 is reported
                ' through MsgAndFile and generation continues, using the DB pulldown for the
                ' non-LS views.
                If データタイプ = "検索ラジオボタン・入力プルダウン" Then
                    tmp_val1 = コード値指定内容照会(Cells(j, 9))
                    If tmp_val1(2) <> "" Then
                        MsgAndFile(j & "行" & 10 & "列：コード値にDBからのエレメントを指定した場合、" & vbCrLf &
                                   "項目チェック内容に「" & Cells(j, 10) & "」は指定できません。" & vbCrLf &
                                   "「検索・入力プルダウンまたは、検索・入力Ajax」を指定してください。" & vbCrLf &
                                   "PGMは正しく作成できません。が、処理は続行します。", sw, MessageBoxIcon.Error)

                    End If
                    ' Only the LS view uses radio buttons, with keys from GetCodeKey on column 9.
                    ' AV and every other view get a pulldown.
                    If KBN = "LS" Then
                        val3 = val3 & hinagata_ラジオボタン("LS", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, 属性長, w_intLen2, wk_width, wk)
                    ElseIf KBN = "AV" Then

                        ' In AV, column 5 decides between a single pulldown and the insert-only
                        ' pulldown paired with a DV display and a hidden field.
                        If Cells(j, 5) = "" Then 'date以外
                            If tmp_val1(2) <> "" Then
                                ' Element 4 of the lookup result and the whole result array are
                                ' passed to the DB pulldown, along with the input length values.
                                val3 = val3 & hinagata_DBプルダウン("AV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tmp_val1(4), tag_name_t, w_intLen2, wk_width, tmp_val1, DBコード項目Array, wk, 入力桁取得(属性長), 属性長)
                            Else
                                val3 = val3 & hinagata_プルダウン("AV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, w_intLen2, wk_width, wk)

                            End If

                        Else
                            If tmp_val1(2) <> "" Then
                                'th:if="{mode == 'ins'}入れない-start
                                val3 = val3 & tmp_del & "<th:block th:if=""${mode == 'ins'}"">" & Chr(13) & Chr(10)
                                val3 = val3 & hinagata_DBプルダウン("AV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tmp_val1(4), tag_name_t, w_intLen2, wk_width, tmp_val1, DBコード項目Array, wk, 入力桁取得(属性長), 属性長)

                                val3 = val3 & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                                val3 = val3 & tmp_del & "<th:block th:if=""${mode != 'ins'}"">" & Chr(13) & Chr(10)

                                val3 = val3 & hinagata_DBプルダウン("DV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tmp_val1(4), tag_name_t, w_intLen2, wk_width, tmp_val1, DBコード項目Array, wk, 入力桁取得(属性長), 属性長)

                                val3 = val3 & Chr(13) & Chr(10) & tag_size & "<input type=""hidden"" th:field=""*{" & tag_name_t & "}""/>" & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                                'th:if="{mode == 'ins'}入れない-end

                            Else
                                'th:if="{mode == 'ins'}入れない-start
                                val3 = val3 & tmp_del & "<th:block th:if=""${mode == 'ins'}"">" & Chr(13) & Chr(10)
                                val3 = val3 & hinagata_プルダウン("AV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, w_intLen2, wk_width, wk)

                                val3 = val3 & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                                val3 = val3 & tmp_del & "<th:block th:if=""${mode != 'ins'}"">" & Chr(13) & Chr(10)
                                val3 = val3 & hinagata_プルダウン("DV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, w_intLen2, wk_width, wk)

                                val3 = val3 & Chr(13) & Chr(10) & tag_size & "<input type=""hidden"" th:field=""*{" & tag_name_t & "}""/>" & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                                'th:if="{mode == 'ins'}入れない-end
                            End If
                        End If

                    Else
                        ' In LAV with column 5 set, the template is called with the kind
                        ' "LAV_PKEY" rather than KBN, in both the DB and the code-list variant.
                        If KBN = "LAV" And Cells(j, 5) <> "" Then
                            If tmp_val1(2) <> "" Then
                                val3 = val3 & hinagata_DBプルダウン("LAV_PKEY", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tmp_val1(4), tag_name_t, w_intLen2, wk_width, tmp_val1, DBコード項目Array, wk, 入力桁取得(属性長), 属性長)
                            Else
                                val3 = val3 & hinagata_プルダウン("LAV_PKEY", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, w_intLen2, wk_width, wk)
                            End If

                        Else
                            If tmp_val1(2) <> "" Then
                                val3 = val3 & hinagata_DBプルダウン(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tmp_val1(4), tag_name_t, w_intLen2, wk_width, tmp_val1, DBコード項目Array, wk, 入力桁取得(属性長), 属性長)

                            Else

                                val3 = val3 & hinagata_プルダウン(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, w_intLen2, wk_width, wk)
                            End If
                        End If

                    End If
                ElseIf データタイプ = "検索チェックボックス・入力プルダウン" Then
                    ' Checkboxes on search and a pulldown on input. Validation and routing are the
                    ' same as for the radio-search type above, except that the LS view calls
                    ' hinagata_チェックボックス.
                    tmp_val1 = コード値指定内容照会(Cells(j, 9))
                    If tmp_val1(2) <> "" Then

                        MsgAndFile(j & "行" & 10 & "列：コード値にDBからのエレメントを指定した場合、" & vbCrLf &
                                   "項目チェック内容に「" & Cells(j, 10) & "」は指定できません。" & vbCrLf &
                                   "「検索・入力プルダウンまたは、検索・入力Ajax」を指定してください。" & vbCrLf &
                                   "PGMは正しく作成できません。が、処理は続行します。", sw, MessageBoxIcon.Error)
                    End If
                    If KBN = "LS" Then
                        val3 = val3 & hinagata_チェックボックス("LS", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, 属性長, w_intLen2, wk_width, wk)
                    ElseIf KBN = "AV" Then
                        If Cells(j, 5) = "" Then 'date以外
                            If tmp_val1(2) <> "" Then
                                val3 = val3 & hinagata_DBプルダウン("AV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tmp_val1(4), tag_name_t, w_intLen2, wk_width, tmp_val1, DBコード項目Array, wk, 入力桁取得(属性長), 属性長)
                            Else
                                val3 = val3 & hinagata_プルダウン("AV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, w_intLen2, wk_width, wk)
                            End If
                        Else
                            If tmp_val1(2) <> "" Then
                                'th:if="{mode == 'ins'}入れない-start
                                val3 = val3 & tmp_del & "<th:block th:if=""${mode == 'ins'}"">" & Chr(13) & Chr(10)

                                val3 = val3 & hinagata_DBプルダウン("AV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tmp_val1(4), tag_name_t, w_intLen2, wk_width, tmp_val1, DBコード項目Array, wk, 入力桁取得(属性長), 属性長)
                                val3 = val3 & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                                val3 = val3 & tmp_del & "<th:block th:if=""${mode != 'ins'}"">" & Chr(13) & Chr(10)

                                val3 = val3 & hinagata_DBプルダウン("DV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tmp_val1(4), tag_name_t, w_intLen2, wk_width, tmp_val1, DBコード項目Array, wk, 入力桁取得(属性長), 属性長)

                                val3 = val3 & Chr(13) & Chr(10) & tag_size & "<input type=""hidden"" th:field=""*{" & tag_name_t & "}""/>" & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                                'th:if="{mode == 'ins'}入れない-end

                            Else
                                'th:if="{mode == 'ins'}入れない-start
                                val3 = val3 & tmp_del & "<th:block th:if=""${mode == 'ins'}"">" & Chr(13) & Chr(10)
                                val3 = val3 & hinagata_プルダウン("AV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, w_intLen2, wk_width, wk)

                                val3 = val3 & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                                val3 = val3 & tmp_del & "<th:block th:if=""${mode != 'ins'}"">" & Chr(13) & Chr(10)
                                val3 = val3 & hinagata_プルダウン("DV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, w_intLen2, wk_width, wk)

                                val3 = val3 & Chr(13) & Chr(10) & tag_size & "<input type=""hidden"" th:field=""*{" & tag_name_t & "}""/>" & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                                'th:if="{mode == 'ins'}入れない-end

                            End If
                        End If
                    Else
                        If KBN = "LAV" And Cells(j, 5) <> "" Then
                            If tmp_val1(2) <> "" Then
                                val3 = val3 & hinagata_DBプルダウン("LAV_PKEY", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tmp_val1(4), tag_name_t, w_intLen2, wk_width, tmp_val1, DBコード項目Array, wk, 入力桁取得(属性長), 属性長)

                            Else

                                val3 = val3 & hinagata_プルダウン("LAV_PKEY", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, w_intLen2, wk_width, wk)
                            End If
                        Else
                            If tmp_val1(2) <> "" Then
                                val3 = val3 & hinagata_DBプルダウン(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tmp_val1(4), tag_name_t, w_intLen2, wk_width, tmp_val1, DBコード項目Array, wk, 入力桁取得(属性長), 属性長)
                            Else
                                val3 = val3 & hinagata_プルダウン(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, w_intLen2, wk_width, wk)

                            End If

                        End If

                    End If

                ElseIf データタイプ = "検索プルダウン・入力ラジオボタン" Then
                    ' Pulldown on search and radio buttons on input. A DB element in column 9 is
                    ' still reported as an error, yet the search pulldowns below use it. A FromTo
                    ' search always calls the range pulldown with "LS", whatever KBN holds.
                    tmp_val1 = コード値指定内容照会(Cells(j, 9))
                    If tmp_val1(2) <> "" Then


                        MsgAndFile(j & "行" & 10 & "列：コード値にDBからのエレメントを指定した場合、" & vbCrLf &
                                       "項目チェック内容に「" & Cells(j, 10) & "」は指定できません。" & vbCrLf &
                                       "「検索・入力プルダウンまたは、検索・入力Ajax」を指定してください。" & vbCrLf &
                                       "PGMは正しく作成できません。が、処理は続行します。", sw, MessageBoxIcon.Error)

                    End If

                    If UCase(SRCH区分) = "SRCH" And Cells(j, 15) = "FromTo" Then
                        If tmp_val1(2) <> "" Then
                            val3 = val3 & hinagata_DBプルダウンFromTo("LS", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tmp_val1(4), tag_name_t, w_intLen2, wk_width, tmp_val1, DBコード項目Array, wk)
                        Else
                            val3 = val3 & hinagata_プルダウンFromTo("LS", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, w_intLen2, wk_width)
                        End If

                    Else
                        ' LS gets a pulldown, DB-backed when element 2 is set. AV and every other
                        ' view get radio buttons, which always use GetCodeKey and never the DB
                        ' result.
                        If KBN = "LS" Then
                            If tmp_val1(2) <> "" Then
                                val3 = val3 & hinagata_DBプルダウン("LS", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tmp_val1(4), tag_name_t, w_intLen2, wk_width, tmp_val1, DBコード項目Array, wk, 入力桁取得(属性長), 属性長)
                            Else
                                val3 = val3 & hinagata_プルダウン("LS", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, w_intLen2, wk_width, wk)
                            End If
                        ElseIf KBN = "AV" Then

                            If Cells(j, 5) = "" Then 'date以外
                                val3 = val3 & hinagata_ラジオボタン("AV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, 属性長, w_intLen2, wk_width, wk)
                            Else
                                'th:if="{mode == 'ins'}入れない-start
                                val3 = val3 & tmp_del & "<th:block th:if=""${mode == 'ins'}"">" & Chr(13) & Chr(10)

                                val3 = val3 & hinagata_ラジオボタン("AV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, 属性長, w_intLen2, wk_width, wk)

                                val3 = val3 & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                                val3 = val3 & tmp_del & "<th:block th:if=""${mode != 'ins'}"">" & Chr(13) & Chr(10)

                                val3 = val3 & hinagata_ラジオボタン("DV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, 属性長, w_intLen2, wk_width, wk)

                                val3 = val3 & Chr(13) & Chr(10) & tag_size & "<input type=""hidden"" th:field=""*{" & tag_name_t & "}""/>" & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)

                                'th:if="{mode == 'ins'}入れない-end
                            End If

                        Else
                            If KBN = "LAV" And Cells(j, 5) <> "" Then
                                val3 = val3 & hinagata_ラジオボタン("LAV_PKEY", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, 属性長, w_intLen2, wk_width, wk)

                            Else
                                val3 = val3 & hinagata_ラジオボタン(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, 属性長, w_intLen2, wk_width, wk)

                            End If
                        End If
                    End If
                ElseIf データタイプ = "検索ラジオボタン・入力ラジオボタン" Then
                    ' Radio buttons on both screens. Element 2 only raises the error, because
                    ' every branch below builds radio buttons from GetCodeKey on column 9.
                    tmp_val1 = コード値指定内容照会(Cells(j, 9))
                    If tmp_val1(2) <> "" Then

                        MsgAndFile(j & "行" & 10 & "列：コード値にDBからのエレメントを指定した場合、" & vbCrLf &
                                       "項目チェック内容に「" & Cells(j, 10) & "」は指定できません。" & vbCrLf &
                                       "「検索・入力プルダウンまたは、検索・入力Ajax」を指定してください。" & vbCrLf &
                                       "PGMは正しく作成できません。が、処理は続行します。", sw, MessageBoxIcon.Error)

                    End If

                    ' The usual split applies: outside AV, or with column 5 empty, a single radio
                    ' template is used, switching to "LAV_PKEY" for LAV rows with column 5 set. AV
                    ' rows with column 5 set get the insert-only version and the DV display with a
                    ' hidden field.
                    If KBN <> "AV" Or Cells(j, 5) = "" Then
                        If KBN = "LAV" And Cells(j, 5) <> "" Then
                            val3 = val3 & hinagata_ラジオボタン("LAV_PKEY", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, 属性長, w_intLen2, wk_width, wk)
                        Else
                            val3 = val3 & hinagata_ラジオボタン(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, 属性長, w_intLen2, wk_width, wk)
                        End If

                        'th:if="{mode == 'ins'}入れる-start
                    Else
                        val3 = val3 & tmp_del & "<th:block th:if=""${mode == 'ins'}"">" & Chr(13) & Chr(10)

                        val3 = val3 & hinagata_ラジオボタン(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, 属性長, w_intLen2, wk_width, wk)

                        val3 = val3 & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                        val3 = val3 & tmp_del & "<th:block th:if=""${mode != 'ins'}"">" & Chr(13) & Chr(10)

                        val3 = val3 & hinagata_ラジオボタン("DV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, 属性長, w_intLen2, wk_width, wk)

                        val3 = val3 & Chr(13) & Chr(10) & tag_size & "<input type=""hidden"" th:field=""*{" & tag_name_t & "}""/>" & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                        'th:if="{mode == 'ins'}入れない-end
                    End If

                ElseIf データタイプ = "検索プルダウン・入力プルダウン" Or
                    データタイプ = "検索・入力Ajax" Then

                    ' Pulldown on both screens, or Ajax. These are the types the error message
                    ' recommends, so a DB element in column 9 is accepted here without a message
                    ' and selects hinagata_DBプルダウン.
                    tmp_val1 = コード値指定内容照会(Cells(j, 9))

                    ' The FromTo range pulldown is called with "LS" here as well, and it takes
                    ' neither the input length values nor wk in its code-list form.
                    If UCase(SRCH区分) = "SRCH" And Cells(j, 15) = "FromTo" Then
                        If tmp_val1(2) <> "" Then
                            val3 = val3 & hinagata_DBプルダウンFromTo("LS", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tmp_val1(4), tag_name_t, w_intLen2, wk_width, tmp_val1, DBコード項目Array, wk)
                        Else
                            val3 = val3 & hinagata_プルダウンFromTo("LS", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, w_intLen2, wk_width)
                        End If

                    ElseIf KBN <> "AV" Or Cells(j, 5) = "" Then
                        If KBN = "LAV" And Cells(j, 5) <> "" Then
                            If tmp_val1(2) <> "" Then
                                val3 = val3 & hinagata_DBプルダウン("LAV_PKEY", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tmp_val1(4), tag_name_t, w_intLen2, wk_width, tmp_val1, DBコード項目Array, wk, 入力桁取得(属性長), 属性長)
                            Else
                                val3 = val3 & hinagata_プルダウン("LAV_PKEY", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, w_intLen2, wk_width, wk)
                            End If

                        Else
                            If tmp_val1(2) <> "" Then
                                val3 = val3 & hinagata_DBプルダウン(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tmp_val1(4), tag_name_t, w_intLen2, wk_width, tmp_val1, DBコード項目Array, wk, 入力桁取得(属性長), 属性長)
                            Else
                                val3 = val3 & hinagata_プルダウン(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, w_intLen2, wk_width, wk)
                            End If

                        End If

                    Else
                        If tmp_val1(2) <> "" Then
                            'th:if="{mode == 'ins'}入れない-start

                            val3 = val3 & tmp_del & "<th:block th:if=""${mode == 'ins'}"">" & Chr(13) & Chr(10)


                            ' In the AV insert block, this template gets KBN itself, which is "AV"
                            ' here. The non-insert block passes "DV".
                            val3 = val3 & hinagata_DBプルダウン(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tmp_val1(4), tag_name_t, w_intLen2, wk_width, tmp_val1, DBコード項目Array, wk, 入力桁取得(属性長), 属性長)

                            val3 = val3 & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                            val3 = val3 & tmp_del & "<th:block th:if=""${mode != 'ins'}"">" & Chr(13) & Chr(10)

                            val3 = val3 & hinagata_DBプルダウン("DV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tmp_val1(4), tag_name_t, w_intLen2, wk_width, tmp_val1, DBコード項目Array, wk, 入力桁取得(属性長), 属性長)

                            val3 = val3 & Chr(13) & Chr(10) & tag_size & "<input type=""hidden"" th:field=""*{" & tag_name_t & "}""/>" & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                            'th:if="{mode == 'ins'}入れない-end
                        Else
                            'th:if="{mode == 'ins'}入れない-start
                            val3 = val3 & tmp_del & "<th:block th:if=""${mode == 'ins'}"">" & Chr(13) & Chr(10)

                            val3 = val3 & hinagata_プルダウン(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, w_intLen2, wk_width, wk)

                            val3 = val3 & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                            val3 = val3 & tmp_del & "<th:block th:if=""${mode != 'ins'}"">" & Chr(13) & Chr(10)

                            val3 = val3 & hinagata_プルダウン("DV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), GetCodeKey(Cells(j, 9)), tag_name_t, w_intLen2, wk_width, wk)

                            val3 = val3 & Chr(13) & Chr(10) & tag_size & "<input type=""hidden"" th:field=""*{" & tag_name_t & "}""/>" & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                            'th:if="{mode == 'ins'}入れない-end
                        End If
                    End If

                ElseIf データタイプ = "メールアドレスの書式" Then
                    ' The email type follows the text routing without FromTo or sequence checks.
                    ' It passes "" as the check type but keeps the length hint and val5.
                    If KBN <> "AV" Or Cells(j, 5) = "" Then
                        If KBN = "LAV" And Cells(j, 5) <> "" Then
                            val3 = val3 & hinagata_通常項目_LAV_HIDDEN(KBN, tag_name_t, wk)
                        Else
                            ' In LAV with column 5 set, only the hidden field is emitted. Every
                            ' other case renders the email template with the current KBN.
                            val3 = val3 & hinagata_メールアドレスの書式(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, "", 文字桁表示取得(属性長, val1), val5, w_intLen2, wk_width, wk)
                        End If
                    Else

                        val3 = val3 & tmp_del & "<th:block th:if=""${mode == 'ins'}"">" & Chr(13) & Chr(10)
                        val3 = val3 & hinagata_メールアドレスの書式(KBN, wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, "", 文字桁表示取得(属性長, val1), val5, w_intLen2, wk_width, wk)

                        val3 = val3 & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)
                        val3 = val3 & tmp_del & "<th:block th:if=""${mode != 'ins'}"">" & Chr(13) & Chr(10)

                        val3 = val3 & hinagata_メールアドレスの書式("DV", wk_title2, IIf(val2 = True, 必須表示取得(), ""), tag_name_t, 入力桁取得(属性長), 属性長, "", 文字桁表示取得(属性長, val1), val5, w_intLen2, wk_width, wk)

                        val3 = val3 & Chr(13) & Chr(10) & tag_size & "<input type=""hidden"" th:field=""*{" & tag_name_t & "}""/>" & Chr(13) & Chr(10) & tmp_del & "</th:block>" & Chr(13) & Chr(10)

                    End If

                ElseIf データタイプ = "画像01" Then
                    ' The image and file templates receive val2 as raw text rather than the result
                    ' of 必須表示取得(), along with val4 and 主キー列作成(""). They get no insert and display
                    ' split.
                    val3 = val3 & hinagata_画像01(KBN, wk_title2, tag_name_t, "", wk, 主キー列作成(""), w_intLen2, wk_width, val2, val4)

                ElseIf データタイプ = "ファイル" Then
                    val3 = val3 & hinagata_ファイル(KBN, wk_title2, tag_name_t, "", wk, 主キー列作成(""), w_intLen2, wk_width, val2, val4)

                End If
            End If
            ' tag_name_d is empty only when the indent table path was taken and both column 1 and
            ' column 3 were blank. The LV, LAV and LRV path always adds at least a CRLF. Outputs
            ' without the placeholder are returned unchanged.
            If tag_name_d <> "" Then
                val3 = Replace(val3, "■{TD_ITEM_LBL}■", Chr(13) & Chr(10) & tag_name_d)
            Else
                val3 = Replace(val3, "■{TD_ITEM_LBL}■", "")

            End If
            ' The same value is returned for every non-title kind. It is empty when データタイプ matched
            ' nothing, or when a branch added no markup, for example an LRV sequence row.
            JSP項目値作成 = val3
        End If

    End Function
End Class
