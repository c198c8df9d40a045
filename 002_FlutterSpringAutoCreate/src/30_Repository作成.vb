''' <summary>
''' Generates a Java repository source file from a table-definition sheet. It reads the program
''' name, title and abbreviation from the header cells and the key items from the rows starting at
''' row 10, and fills a table of placeholder tokens and their replacement values. TblRepository作成
''' calls 項目関連作成ForTbl, which returns twelve ByRef results built by expanding per-key template
''' parts. It then picks a whole-file template by key count and writes the output. Both methods read
''' the same sheet through Cells, so the sheet that holds the table definition must be the one Cells
''' refers to when this runs.
''' </summary>
Public Class Repository作成
    Public Sub TblRepository作成()

        Dim hinagataJava(100, 2)
        Dim obj

        ' Column 1 of each row holds a placeholder token and column 2 its replacement value; rows
        ' 1 to 15 are filled, and row 0 and the remaining rows stay empty.
        hinagataJava = New Object(100, 2) {}

        hinagataJava(1, 1) = "■{prg_name}■"      'プログラム名
        hinagataJava(1, 2) = キャメル変換(Cells(1, 3), False)

        hinagataJava(2, 1) = "■{Prg_name}■"      'プログラム名
        hinagataJava(2, 2) = キャメル変換(Cells(1, 3), True)


        hinagataJava(3, 1) = "■{TITLE}■"      'プログラム名
        hinagataJava(3, 2) = Trim(UCase(Cells(2, 3)))

        hinagataJava(4, 1) = "■{tblRyakusho}■"     '略称
        hinagataJava(4, 2) = Trim(LCase(Cells(1, 5)))
        Dim A01_01_pkeysWK, A01_02_ParamPkeysWK, A01_01_pkeyForMidListsWK, A01_02_ParamPkeyForMidListsWK
        Dim A01_01_pkeyForSmlListsWK, A01_02_ParamPkeyForSmlListsWK, LrgKeyWK, MidKeyWK, PkeyDataTypeWK, PKCountWk
        Dim OrderByWK, findAllByOrderByWK
        項目関連作成ForTbl(A01_01_pkeysWK, A01_02_ParamPkeysWK, A01_01_pkeyForMidListsWK, A01_02_ParamPkeyForMidListsWK,
     A01_01_pkeyForSmlListsWK, A01_02_ParamPkeyForSmlListsWK, LrgKeyWK, MidKeyWK, PkeyDataTypeWK, PKCountWk, OrderByWK, findAllByOrderByWK)


        hinagataJava(5, 1) = "■{01_01_pkeys}■"
        hinagataJava(5, 2) = A01_01_pkeysWK

        hinagataJava(6, 1) = "■{01_02_ParamPkeys}■"
        hinagataJava(6, 2) = A01_02_ParamPkeysWK


        hinagataJava(7, 1) = "■{01_01_pkeyForMidLists}■"
        hinagataJava(7, 2) = A01_01_pkeyForMidListsWK

        hinagataJava(8, 1) = "■{01_02_ParamPkeyForMidLists}■"
        hinagataJava(8, 2) = A01_02_ParamPkeyForMidListsWK

        hinagataJava(9, 1) = "■{01_01_pkeyForSmlLists}■"
        hinagataJava(9, 2) = A01_01_pkeyForSmlListsWK

        hinagataJava(10, 1) = "■{01_02_ParamPkeyForSmlLists}■"
        hinagataJava(10, 2) = A01_02_ParamPkeyForSmlListsWK


        hinagataJava(11, 1) = "■{LrgKey}■"
        hinagataJava(11, 2) = LrgKeyWK

        hinagataJava(12, 1) = "■{MidKey}■"
        hinagataJava(12, 2) = MidKeyWK

        ' With a single key, the placeholder becomes that key's Java type (Long, Date or String).
        ' With a composite key, it becomes the converted program name plus "PK".
        If PKCountWk = 1 Then  'Pk1を外だし
            hinagataJava(13, 1) = "■{PkeyDataType}■"
            hinagataJava(13, 2) = PkeyDataTypeWK
        Else
            hinagataJava(13, 1) = "■{PkeyDataType}■"
            hinagataJava(13, 2) = キャメル変換(Cells(1, 3), True) & "PK"
        End If


        hinagataJava(14, 1) = "■{OrderBy}■"
        hinagataJava(14, 2) = OrderByWK

        hinagataJava(15, 1) = "■{findAllByOrderBy}■"
        hinagataJava(15, 2) = findAllByOrderByWK


        ' The key count picks the template: 1 or more than 3 uses the plain table template, 2 uses
        ' the Mid template and 3 uses the Sml template. With no key rows, PKCountWk is 0 and no
        ' file is written. Every branch writes to the same folder and file name.
        If PKCountWk = 1 Or PKCountWk > 3 Then
            obj = hinagataグループ名指定のhinagata変換(hinagataRepository, "01_00_TblRepository.txt", hinagataJava)

            フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\repository", hinagataJava(2, 2) & "Repository.java", obj)

        ElseIf PKCountWk = 2 Then
            obj = hinagataグループ名指定のhinagata変換(hinagataRepository, "02_00_DbEleMidRepository.txt", hinagataJava)

            フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\repository", hinagataJava(2, 2) & "Repository.java", obj)

        ElseIf PKCountWk = 3 Then

            obj = hinagataグループ名指定のhinagata変換(hinagataRepository, "03_00_DbEleSmlRepository.txt", hinagataJava)

            フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\repository", hinagataJava(2, 2) & "Repository.java", obj)
        End If


    End Sub

    ''' <summary>
    ''' Resets every output, counts the key rows, and then builds each output by walking the keys in
    ''' key-number order.
    ''' </summary>
    Private Sub 項目関連作成ForTbl(ByRef A01_01_pkeysWK, ByRef A01_02_ParamPkeysWK, ByRef A01_01_pkeyForMidListsWK, ByRef A01_02_ParamPkeyForMidListsWK,
     ByRef A01_01_pkeyForSmlListsWK, ByRef A01_02_ParamPkeyForSmlListsWK, ByRef LrgKeyWK, ByRef MidKeyWK, ByRef PkeyDataTypeWK, ByRef PKCountWk,
     ByRef OrderByWK, ByRef findAllByOrderByWK)
        Dim hinagataJava(100, 2)
        Dim i
        Dim A01_pk

        A01_01_pkeysWK = ""
        A01_02_ParamPkeysWK = ""
        A01_01_pkeyForMidListsWK = ""
        A01_02_ParamPkeyForMidListsWK = ""
        A01_01_pkeyForSmlListsWK = ""
        A01_02_ParamPkeyForSmlListsWK = ""
        LrgKeyWK = ""
        MidKeyWK = ""
        PkeyDataTypeWK = ""
        PKCountWk = 0
        OrderByWK = ""
        findAllByOrderByWK = ""

        ' Item rows start at row 10, and the scan stops at the first blank cell in column 4. Any
        ' non-blank column 5 counts as a key, even when it is not a number.
        i = 10
        Do While Cells(i, 4) <> ""
            If Trim(Cells(i, 5)) <> "" Then
                PKCountWk = PKCountWk + 1
            End If
            i = i + 1
        Loop

        ' The rows are matched by key number and not by row order, so the parts come out in the
        ' order 1, 2, 3. Str puts a space before a positive number, which Trim removes: Str(2) is
        ' " 2", which becomes "2". A number in 1..count that no row holds adds nothing, and two
        ' rows with the same number are both emitted in that pass.
        For A01_pk = 1 To PKCountWk
            ' A fresh array for each key stops values from the previous key carrying over.
            hinagataJava = New Object(100, 2) {}
            i = 10
            Do While Cells(i, 4) <> ""
                If Trim(Cells(i, 5)) = Trim(Str(A01_pk)) Then
                    'Pkeyの場合


                    OrderByWK = OrderByWK & キャメル変換(Cells(i, 4), False) & ","
                    findAllByOrderByWK = findAllByOrderByWK & キャメル変換(Cells(i, 4), True) & "Asc"

                    'item_name(pk1,pk2など)　nullcheck用
                    hinagataJava(1, 1) = "■{item_name}■"
                    hinagataJava(1, 2) = キャメル変換(Cells(i, 4), False)

                    'item_name(pk1,pk2など)　setter用
                    hinagataJava(2, 1) = "■{Item_name}■"
                    hinagataJava(2, 2) = キャメル変換(Cells(i, 4), True)

                    hinagataJava(3, 1) = "■{tblRyakusho}■" '略称
                    hinagataJava(3, 2) = Trim(LCase(Cells(1, 5)))

                    ' Only the leading characters of the type in column 7 are compared, so any
                    ' type that begins with DATE maps to Date, and every type other than BIGINT or
                    ' DATE maps to String.
                    If Trim(Left(UCase(Cells(i, 7)), 6)) = "BIGINT" Then
                        hinagataJava(4, 1) = "■{DataType}■"
                        hinagataJava(4, 2) = "Long"
                    ElseIf Trim(UCase(Left(Cells(i, 7), 4))) = "DATE" Then
                        hinagataJava(4, 1) = "■{DataType}■"
                        hinagataJava(4, 2) = "Date"
                    Else
                        hinagataJava(4, 1) = "■{DataType}■"
                        hinagataJava(4, 2) = "String"
                    End If

                    ' Key 1 supplies PkeyDataType and LrgKey, and key 2 supplies MidKey; later
                    ' keys set neither.
                    If A01_pk = 1 Then
                        PkeyDataTypeWK = hinagataJava(4, 2)
                        LrgKeyWK = キャメル変換(Cells(i, 4), True)
                    Else
                        If A01_pk = 2 Then
                            MidKeyWK = キャメル変換(Cells(i, 4), True)
                        End If
                    End If

                    A01_01_pkeysWK = A01_01_pkeysWK & hinagataグループ名指定のhinagata変換(hinagataRepository, "01_01_pkey部品.txt", hinagataJava)
                    A01_02_ParamPkeysWK = A01_02_ParamPkeysWK & hinagataグループ名指定のhinagata変換(hinagataRepository, "01_02_ParamPkey部品.txt", hinagataJava)
                    ' The Mid lists take only key 1 and the Sml lists take keys 1 and 2, so each
                    ' list holds the leading keys one level above its own.
                    If A01_pk <= 1 Then
                        A01_01_pkeyForMidListsWK = A01_01_pkeyForMidListsWK & hinagataグループ名指定のhinagata変換(hinagataRepository, "01_01_pkey部品.txt", hinagataJava)
                        A01_02_ParamPkeyForMidListsWK = A01_02_ParamPkeyForMidListsWK & hinagataグループ名指定のhinagata変換(hinagataRepository, "01_02_ParamPkey部品.txt", hinagataJava)
                    End If
                    If A01_pk <= 2 Then
                        A01_01_pkeyForSmlListsWK = A01_01_pkeyForSmlListsWK & hinagataグループ名指定のhinagata変換(hinagataRepository, "01_01_pkey部品.txt", hinagataJava)
                        A01_02_ParamPkeyForSmlListsWK = A01_02_ParamPkeyForSmlListsWK & hinagataグループ名指定のhinagata変換(hinagataRepository, "01_02_ParamPkey部品.txt", hinagataJava)
                    End If
                End If
                i = i + 1
            Loop

        Next

        ' The concatenated pkey parts lose their last 4 characters and their first character,
        ' while the Param parts below lose their last 1 and first 1. The Len > 1 guard leaves an
        ' empty result empty instead of passing a negative length to Left.
        If Len(A01_01_pkeysWK) > 1 Then
            A01_01_pkeysWK = Left(A01_01_pkeysWK, Len(A01_01_pkeysWK) - 4)
            A01_01_pkeysWK = Mid(A01_01_pkeysWK, 2)
        End If

        If Len(A01_02_ParamPkeysWK) > 1 Then
            A01_02_ParamPkeysWK = Left(A01_02_ParamPkeysWK, Len(A01_02_ParamPkeysWK) - 1)
            A01_02_ParamPkeysWK = Mid(A01_02_ParamPkeysWK, 2)
        End If
        If Len(A01_01_pkeyForMidListsWK) > 1 Then
            A01_01_pkeyForMidListsWK = Left(A01_01_pkeyForMidListsWK, Len(A01_01_pkeyForMidListsWK) - 4)
            A01_01_pkeyForMidListsWK = Mid(A01_01_pkeyForMidListsWK, 2)
        End If

        If Len(A01_02_ParamPkeyForMidListsWK) > 1 Then
            A01_02_ParamPkeyForMidListsWK = Left(A01_02_ParamPkeyForMidListsWK, Len(A01_02_ParamPkeyForMidListsWK) - 1)
            A01_02_ParamPkeyForMidListsWK = Mid(A01_02_ParamPkeyForMidListsWK, 2)
        End If

        If Len(A01_01_pkeyForSmlListsWK) > 1 Then
            A01_01_pkeyForSmlListsWK = Left(A01_01_pkeyForSmlListsWK, Len(A01_01_pkeyForSmlListsWK) - 4)
            A01_01_pkeyForSmlListsWK = Mid(A01_01_pkeyForSmlListsWK, 2)
        End If

        If Len(A01_02_ParamPkeyForSmlListsWK) > 1 Then
            A01_02_ParamPkeyForSmlListsWK = Left(A01_02_ParamPkeyForSmlListsWK, Len(A01_02_ParamPkeyForSmlListsWK) - 1)
            A01_02_ParamPkeyForSmlListsWK = Mid(A01_02_ParamPkeyForSmlListsWK, 2)
        End If

        ' Example: the keys shopCd and itemNo give "shopCd,itemNo,", which becomes "order by
        ' shopCd,itemNo". With no keys, the value stays empty.
        If OrderByWK <> "" Then
            OrderByWK = "order by " & Left(OrderByWK, Len(OrderByWK) - 1)
        End If
    End Sub

End Class
