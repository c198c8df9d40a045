' Builds the text for one image item on a generated screen by filling a preset template. It
' collects placeholder/value pairs in an array, then hands that array and a template file name to
' hinagataグループ名指定のhinagata変換. The value of KBN picks the template: AV, DV, LV, LAV or LRV. The
' primary-key expressions come from IdxPk列順配列作成 and are built in three forms, one per kind of
' view.
Option Strict Off
Option Explicit On

Imports System.text
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.XSSF.UserModel
Imports Microsoft.VisualBasic.FileIO
Imports VB = Microsoft.VisualBasic '起别名方便调用

Partial Module Module3

    ''' <summary>
    ''' All arguments are late-bound Objects, so comparisons such as KBN = "AV" and 必須 = True are
    ''' resolved at run time. The function returns the filled template text, or an empty string for
    ''' LS or any other KBN.
    ''' </summary>
    Function hinagata_画像01(ByRef KBN As Object,
                               ByRef ITEM_NAME_KANJI As Object,
                               ByRef ITEM_NAME As Object,
                               ByRef BASE_USER_DIR As Object,
                               ByRef PRG_NAME As Object,
                               ByRef PRM_KEYS_DIR As Object,
                               ByRef TD_PERCENT As Object,
                               ByRef COLSPAN As Object,
                               ByRef 必須 As Object,
                               ByRef ITEM_NAME_BIG As Object) As Object

        ' Row i holds one substitution, with the placeholder in column 1 and its value in column
        ' 2. Rows 1 to 13 are used, and row 0 and column 0 stay empty. Row 13 is set only for LV,
        ' LAV and LRV.
        Dim hinagataParts(13, 2) As Object

        hinagataParts(1, 1) = "■{ITEM_NAME_KANJI}■"
        hinagataParts(2, 1) = "■{ITEM_NAME}■"
        hinagataParts(3, 1) = "■{BASE_USER_DIR}■"
        hinagataParts(4, 1) = "■{PRG_NAME}■"
        hinagataParts(5, 1) = "■{PRM_KEYS_DIR}■"
        hinagataParts(6, 1) = "■{TD_PERCENT}■"
        hinagataParts(7, 1) = "■{COLSPAN}■"

        hinagataParts(1, 2) = ITEM_NAME_KANJI
        hinagataParts(2, 2) = ITEM_NAME
        hinagataParts(3, 2) = BASE_USER_DIR
        hinagataParts(4, 2) = PRG_NAME
        hinagataParts(5, 2) = PRM_KEYS_DIR
        hinagataParts(6, 2) = TD_PERCENT
        hinagataParts(7, 2) = COLSPAN

        Dim PKEY_ITEM_NAME_VALUES As Object
        Dim IDX_ITEM_NAME_VALUES As Object
        Dim Xpath_PKEY_PAGE_VALUES As Object
        Dim i As Object

        Dim keyArray As Object
        ' The loop below reads from index 1 up to UBound, so element 0 of the returned array is
        ' never used.
        keyArray = IdxPk列順配列作成("")

        PKEY_ITEM_NAME_VALUES = ""

        IDX_ITEM_NAME_VALUES = ""

        Xpath_PKEY_PAGE_VALUES = ""

        For i = 1 To UBound(keyArray)

            ' With keys A and B this builds *{A} + "~"*{B} + "~". The Left calls then trim the
            ' final three characters ("~"), giving *{A} + "~"*{B} + .
            PKEY_ITEM_NAME_VALUES = PKEY_ITEM_NAME_VALUES & "*{" & keyArray(i) & "} + " & Chr(34) & "~" & Chr(34)

            IDX_ITEM_NAME_VALUES = IDX_ITEM_NAME_VALUES & "${" & PRG_NAME & "." & keyArray(i) & "} + " & Chr(34) & "~" & Chr(34)

            Xpath_PKEY_PAGE_VALUES = Xpath_PKEY_PAGE_VALUES & "*{" & PRG_NAME & "FormList[__${status.index}__]." & keyArray(i) & "} + " & Chr(34) & "~" & Chr(34)
        Next

        ' If the key array has no elements from index 1 onward, all three strings stay empty. Then
        ' the check fails and no trimming happens, which avoids a negative length in Left.
        If Len(PKEY_ITEM_NAME_VALUES) > 1 Then
            PKEY_ITEM_NAME_VALUES = Left(PKEY_ITEM_NAME_VALUES, Len(PKEY_ITEM_NAME_VALUES) - Len(Chr(34) & "~" & Chr(34)))
            IDX_ITEM_NAME_VALUES = Left(IDX_ITEM_NAME_VALUES, Len(IDX_ITEM_NAME_VALUES) - Len(Chr(34) & "~" & Chr(34)))
            Xpath_PKEY_PAGE_VALUES = Left(Xpath_PKEY_PAGE_VALUES, Len(Xpath_PKEY_PAGE_VALUES) - Len(Chr(34) & "~" & Chr(34)))
        End If

        hinagataParts(8, 1) = "■{PKEY_ITEM_NAME_VALUES}■"
        hinagataParts(8, 2) = PKEY_ITEM_NAME_VALUES

        hinagataParts(9, 1) = "■{DELETE_CHECKBOX}■"
        ' A required item gets no delete checkbox. An optional one gets a label plus a checkbox
        ' bound to the form field named after ITEM_NAME with the suffix Del.
        If 必須 = True Then
            hinagataParts(9, 2) = ""
        Else
            hinagataParts(9, 2) = "                      <label for=""" & ITEM_NAME & "Del"">" & ITEM_NAME_KANJI & "を削除</label> " & vbNewLine &
                    "                      <input type=""checkbox"" th:field=""*{" & ITEM_NAME & "Del}"" th:value=""1"" />" & vbNewLine &
                    "                      <br>"
        End If

        hinagataParts(10, 1) = "■{ITEM_NAME_BIG}■"
        hinagataParts(10, 2) = ITEM_NAME_BIG

        hinagataParts(11, 1) = "■{hasErrors_Hissu_or}■"
        hinagataParts(12, 1) = "■{hasErrors_Hissu}■"
        ' The Hissu error checks are filled only for required items. The _or form ends in " or "
        ' so the template can chain it with other hasErrors conditions.
        If 必須 = True Then
            hinagataParts(11, 2) = "#fields.hasErrors('check" & ITEM_NAME_BIG & "Hissu') or "
            hinagataParts(12, 2) = "                      <div th:if=""${#fields.hasErrors('check" & ITEM_NAME_BIG & "Hissu')}"" th:errors=""*{check" & ITEM_NAME_BIG & "Hissu}"" th:errorclass=""font-s-red-form""></div>"
        Else
            hinagataParts(11, 2) = ""
            hinagataParts(12, 2) = ""
        End If

        If KBN = "AV" Then
            hinagata_画像01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_AmendView_画像01.txt", hinagataParts)
        ElseIf KBN = "DV" Then
            hinagata_画像01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_DetailView_画像01.txt", hinagataParts)
        ElseIf KBN = "LS" Then

            ' LS is recognised but gives no output for this item type.
            hinagata_画像01 = ""

        ElseIf KBN = "LV" Then

            ' The list view keeps the same placeholder but swaps in the ${PRG_NAME.key} form of
            ' the key expression.
            hinagataParts(8, 1) = "■{PKEY_ITEM_NAME_VALUES}■"
            hinagataParts(8, 2) = IDX_ITEM_NAME_VALUES
            hinagataParts(13, 1) = "■{ROWSPAN}■"
            hinagataParts(13, 2) = C_ROWSPAN
            hinagata_画像01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListView_画像01.txt", hinagataParts)

        ElseIf KBN = "LAV" Or KBN = "LRV" Then
            ' LAV and LRV fill the same placeholders as AV and DV. The field paths are indexed by
            ' the loop row, PRG_NAME followed by FormList[__${status.index}__], so each row binds
            ' to its own list element.
            hinagataParts(8, 1) = "■{PKEY_ITEM_NAME_VALUES}■"
            hinagataParts(8, 2) = Xpath_PKEY_PAGE_VALUES

            If 必須 = True Then
                hinagataParts(9, 2) = ""
            Else
                ' This rebuilds the same delete checkbox, but the label's for attribute and
                ' th:field both use the indexed list path.
                hinagataParts(9, 2) = "                      <label for=""" & PRG_NAME & "FormList[__${status.index}__]." & ITEM_NAME & "Del"">" & ITEM_NAME_KANJI & "を削除</label> " & vbNewLine &
                        "                      <input type=""checkbox"" th:field=""*{" & PRG_NAME & "FormList[__${status.index}__]." & ITEM_NAME & "Del}"" th:value=""1"" />" & vbNewLine &
                        "                      <br>"
            End If

            hinagataParts(10, 1) = "■{ITEM_NAME_BIG}■"
            hinagataParts(10, 2) = ITEM_NAME_BIG

            hinagataParts(11, 1) = "■{hasErrors_Hissu_or}■"
            hinagataParts(12, 1) = "■{hasErrors_Hissu}■"
            If 必須 = True Then
                ' The required-error expressions gain the same indexed prefix, so the error shown
                ' belongs to the row being rendered.
                hinagataParts(11, 2) = "#fields.hasErrors('" & PRG_NAME & "FormList[__${status.index}__].check" & ITEM_NAME_BIG & "Hissu') or "
                hinagataParts(12, 2) = "                      <div th:if=""${#fields.hasErrors('" & PRG_NAME & "FormList[__${status.index}__].check" & ITEM_NAME_BIG & "Hissu')}"" th:errors=""*{" & PRG_NAME & "FormList[__${status.index}__].check" & ITEM_NAME_BIG & "Hissu}"" th:errorclass=""font-s-red-form""></div>"
            Else
                hinagataParts(11, 2) = ""
                hinagataParts(12, 2) = ""
            End If

            hinagataParts(13, 1) = "■{ROWSPAN}■"
            ' The two list-edit kinds share everything up to here and differ only in the template
            ' file chosen below.
            hinagataParts(13, 2) = C_ROWSPAN
            If KBN = "LAV" Then
                hinagata_画像01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListAmendView_画像01.txt", hinagataParts)
            Else
                hinagata_画像01 = hinagataグループ名指定のhinagata変換(hinagataResourcesViewParts, "hinagata_ListRegisterView_画像01.txt", hinagataParts)
            End If
        Else
            ' Any unrecognised KBN gives an empty string rather than an error.
            hinagata_画像01 = ""
        End If

    End Function

End Module
