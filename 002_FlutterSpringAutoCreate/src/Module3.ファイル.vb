' Builds the markup fragment for one file-type form item. It fills a 13-row table that pairs each
' ■{...}■ marker with its replacement, then passes that table and a template name chosen by KBN to
' hinagataグループ名指定のhinagata変換. The replacements are item names, directories, layout values, an
' expression joined from the key list given by Module4_Utils.IdxPk列順配列作成, a delete checkbox and
' required-field error markup. 必須 decides whether the checkbox or the error markup is produced.
' LAV and LRV rewrite several rows so that every field path points at one element of the form
' list.
Partial Module Module3

    ''' <summary>
    ''' Returns the converted template text, or an empty string for LS and for any code it does not
    ''' handle; every parameter is untyped and passed ByRef.
    ''' </summary>
    Public Function hinagata_ファイル(ByRef KBN, ByRef ITEM_NAME_KANJI, ByRef ITEM_NAME, ByRef BASE_USER_DIR, ByRef PRG_NAME, ByRef PRM_KEYS_DIR, ByRef TD_PERCENT, ByRef COLSPAN, ByRef 必須, ByRef ITEM_NAME_BIG)

        ' Rows 1 to 13 are used, with index 0 left empty; column 1 holds the marker and column 2
        ' its value, and row 13 is set only in the list branches.
        Dim vbhinagata_m(13, 2) As Object

        vbhinagata_m(1, 1) = "■{ITEM_NAME_KANJI}■" : vbhinagata_m(1, 2) = ITEM_NAME_KANJI
        vbhinagata_m(2, 1) = "■{ITEM_NAME}■" : vbhinagata_m(2, 2) = ITEM_NAME
        vbhinagata_m(3, 1) = "■{BASE_USER_DIR}■" : vbhinagata_m(3, 2) = BASE_USER_DIR
        vbhinagata_m(4, 1) = "■{PRG_NAME}■" : vbhinagata_m(4, 2) = PRG_NAME
        vbhinagata_m(5, 1) = "■{PRM_KEYS_DIR}■" : vbhinagata_m(5, 2) = PRM_KEYS_DIR
        vbhinagata_m(6, 1) = "■{TD_PERCENT}■" : vbhinagata_m(6, 2) = TD_PERCENT
        vbhinagata_m(7, 1) = "■{COLSPAN}■" : vbhinagata_m(7, 2) = COLSPAN

        Dim i As Object
        Dim pk As Object

        '主キー一覧を作成（スペースおよび空の場合は１行扱いのため除去）
        Dim Idx2 As Object = ""
        ' An empty Idx2 is passed, and the returned array is read from index 1 to UBound.
        pk = Module4_Utils.IdxPk列順配列作成(Idx2)

        Dim PKEY_ITEM_NAME_VALUES As Object = ""
        Dim PKEY_ITEM_NAME_LABEL_VALUES As Object = ""
        Dim Xpath_PKEY_PAGE_VALUES As Object = ""

        ' Three strings are built in parallel, each key followed by + "~". For key ID this gives
        ' *{ID} + "~", ${P.ID} + "~" and *{PFormList[__${status.index}__].ID} + "~", where P is
        ' PRG_NAME.
        For i = 1 To UBound(pk)
            PKEY_ITEM_NAME_VALUES &= "*{" & pk(i) & "} + """ & "~" & """" '★"\"の中のスペースも結果として戻る
            PKEY_ITEM_NAME_LABEL_VALUES &= "${" & PRG_NAME & "." & pk(i) & "} + """ & "~" & """" '★"\"の中のスペースも結果として戻る
            Xpath_PKEY_PAGE_VALUES &= "*{" & PRG_NAME & "FormList[__${status.index}__]." & pk(i) & "} + """ & "~" & """" '★"\"の中のスペースも結果として戻る
        Next

        ' When there are no keys all three strings stay empty, so only the first is tested;
        ' trimming then cuts the final three characters "~" from each.
        If Len(PKEY_ITEM_NAME_VALUES) > 1 Then
            PKEY_ITEM_NAME_VALUES = Left(PKEY_ITEM_NAME_VALUES, Len(PKEY_ITEM_NAME_VALUES) - Len("""" & "~" & """"))
            PKEY_ITEM_NAME_LABEL_VALUES = Left(PKEY_ITEM_NAME_LABEL_VALUES, Len(PKEY_ITEM_NAME_LABEL_VALUES) - Len("""" & "~" & """"))
            Xpath_PKEY_PAGE_VALUES = Left(Xpath_PKEY_PAGE_VALUES, Len(Xpath_PKEY_PAGE_VALUES) - Len("""" & "~" & """"))
        End If

        vbhinagata_m(8, 1) = "■{PKEY_ITEM_NAME_VALUES}■" : vbhinagata_m(8, 2) = PKEY_ITEM_NAME_VALUES

        vbhinagata_m(9, 1) = "■{DELETE_CHECKBOX}■"
        ' Required items get no delete checkbox; otherwise a label and a checkbox bound to
        ' ITEM_NAME & "Del" with value 1 are emitted.
        If 必須 = True Then
            '削除チェックボックスの場合
            vbhinagata_m(9, 2) = ""
        Else
            vbhinagata_m(9, 2) = "                      <label for=""" & ITEM_NAME & "Del"">" & ITEM_NAME_KANJI & "を削除</label> " & vbCrLf _
            & "                      <input type=""checkbox"" th:field=""*{" & ITEM_NAME & "Del}"" th:value=""1"" />" & vbCrLf _
            & "                      <br>"
        End If
        vbhinagata_m(10, 1) = "■{ITEM_NAME_BIG}■" : vbhinagata_m(10, 2) = ITEM_NAME_BIG

        vbhinagata_m(11, 1) = "■{hasErrors_Hissu_or}■"
        vbhinagata_m(12, 1) = "■{hasErrors_Hissu}■"

        If 必須 = True Then
            ' The clause ends in " or " so the template can put it in front of another condition;
            ' when the item is not required, both markers are replaced with nothing.
            vbhinagata_m(11, 2) = "#fields.hasErrors('check" & ITEM_NAME_BIG & "Hissu') or "
            vbhinagata_m(12, 2) = "                      <div th:if=""${#fields.hasErrors('check" & ITEM_NAME_BIG & "Hissu')}"" th:errors=""*{check" & ITEM_NAME_BIG & "Hissu}"" th:errorclass=""font-s-red-form""></div>"
        Else
            vbhinagata_m(11, 2) = ""
            vbhinagata_m(12, 2) = ""
        End If

        Dim rtn As Object

        If KBN = "AV" Then '項目修正

            rtn = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_ファイル.txt", vbhinagata_m)

        ElseIf KBN = "DV" Then '項目詳細

            rtn = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_DetailView_ファイル.txt", vbhinagata_m)

        ElseIf KBN = "LS" Then '一覧検索

            rtn = ""

        ElseIf KBN = "LV" Then '一覧表示

            '「■{PKEY_ITEM_NAME_VALUES}■」を上書き
            vbhinagata_m(8, 1) = "■{PKEY_ITEM_NAME_VALUES}■" : vbhinagata_m(8, 2) = PKEY_ITEM_NAME_LABEL_VALUES

            '[2021/01/24 90.26]
            vbhinagata_m(13, 1) = "■{ROWSPAN}■" : vbhinagata_m(13, 2) = C_ROWSPAN


            ' For LV, row 8 has already been replaced with the ${PRG_NAME.key} form, and row 13
            ' carries C_ROWSPAN.
            rtn = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListView_ファイル.txt", vbhinagata_m)


        ElseIf KBN = "LAV" Or KBN = "LRV" Then '一覧項目修正

            '「■{PKEY_ITEM_NAME_VALUES}■」を上書き
            vbhinagata_m(8, 1) = "■{PKEY_ITEM_NAME_VALUES}■" : vbhinagata_m(8, 2) = Xpath_PKEY_PAGE_VALUES

            ' In list rows, the label target and the bound field are prefixed with PRG_NAME &
            ' "FormList[__${status.index}__].", so each row binds its own list element through
            ' Thymeleaf preprocessing.
            If 必須 = True Then
                '削除チェックボックスの場合
                vbhinagata_m(9, 2) = ""
            Else
                vbhinagata_m(9, 2) = "                      <label for=""" & PRG_NAME & "FormList[__${status.index}__]." & ITEM_NAME & "Del"">" & ITEM_NAME_KANJI & "を削除</label> " & vbCrLf _
                & "                      <input type=""checkbox"" th:field=""*{" & PRG_NAME & "FormList[__${status.index}__]." & ITEM_NAME & "Del}"" th:value=""1"" />" & vbCrLf _
                & "                      <br>"
            End If

            vbhinagata_m(10, 1) = "■{ITEM_NAME_BIG}■" : vbhinagata_m(10, 2) = ITEM_NAME_BIG

            vbhinagata_m(11, 1) = "■{hasErrors_Hissu_or}■"
            vbhinagata_m(12, 1) = "■{hasErrors_Hissu}■"

            If 必須 = True Then
                ' The error check and the error div use the same indexed path, so errors are
                ' matched to the row being rendered.
                vbhinagata_m(11, 2) = "#fields.hasErrors('" & PRG_NAME & "FormList[__${status.index}__].check" & ITEM_NAME_BIG & "Hissu') or "
                vbhinagata_m(12, 2) = "                      <div th:if=""${#fields.hasErrors('" & PRG_NAME & "FormList[__${status.index}__].check" & ITEM_NAME_BIG & "Hissu')}"" th:errors=""*{" & PRG_NAME & "FormList[__${status.index}__].check" & ITEM_NAME_BIG & "Hissu}"" th:errorclass=""font-s-red-form""></div>"
            Else
                vbhinagata_m(11, 2) = ""
                vbhinagata_m(12, 2) = ""
            End If


            vbhinagata_m(13, 1) = "■{ROWSPAN}■" : vbhinagata_m(13, 2) = C_ROWSPAN



            ' Both list codes share every replacement and differ only in the template file.
            If KBN = "LAV" Then
                rtn = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_ファイル.txt", vbhinagata_m)
            Else '"LRV" (* 必須＝Ｆなので宿主デポでOK.)
                rtn = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListRegisterView_ファイル.txt", vbhinagata_m)
            End If


        Else
            rtn = ""

        End If

        Return rtn

    End Function

End Module
