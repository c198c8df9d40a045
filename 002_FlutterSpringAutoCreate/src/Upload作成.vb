''' <summary>
''' Generates the Java upload class source from the worksheet's item definitions. TblUpload作成 reads
''' the program name and title from the header cells, asks 項目関連作成ForTblUpload to build five text
''' blocks from the item rows starting at row 10, substitutes everything into the
''' 01_00_TblUpload.txt template of the hinagataUpload group and writes &lt;Prg_name&gt;Upload.java.
''' Per row, the item pass picks a field fragment and validation annotations from the type in column
''' 7, the element code in column 9, the input kind in column 10 and the required mark in column 12.
''' チェック関数設定 turns an input kind into annotation text and records each check name in a dictionary,
''' which later yields one import fragment per distinct check. Placeholders of the form ■{name}■ are
''' resolved from two-column arrays whose column 1 holds the placeholder and column 2 its value.
''' </summary>
Public Class Upload作成
    Public Sub TblUpload作成()

        ' Row n pairs a placeholder in column 1 with its value in column 2; rows 1 to 8 are filled
        ' here and row 0 is not used.
        Dim hinagata置き換え用ARR(100, 2) As Object
        Dim 変換後 As Object

        hinagata置き換え用ARR = New Object(100, 2) {}

        hinagata置き換え用ARR(1, 1) = "■{prg_name}■"
        ' Cell (1,3) holds the program name; the two placeholders differ only in the case of their
        ' first letter and take the False and True results of キャメル変換, and the True form also names
        ' the output file.
        hinagata置き換え用ARR(1, 2) = キャメル変換(Cells(1, 3), False)
        hinagata置き換え用ARR(2, 1) = "■{Prg_name}■"
        hinagata置き換え用ARR(2, 2) = キャメル変換(Cells(1, 3), True)
        hinagata置き換え用ARR(3, 1) = "■{TITLE}■"
        hinagata置き換え用ARR(3, 2) = UCase(Cells(2, 3))

        ' Each of these receives a block of generated text from the item pass, which appends to
        ' them by reference starting from empty.
        Dim A01_01_importValidations As Object
        Dim A01_02_EntityItms As Object
        Dim A01_03_isCheckEles As Object
        Dim A01_04_ImageFileItmHissu As Object
        Dim A01_02_SEQ_EntityItms As Object

        項目関連作成ForTblUpload(A01_01_importValidations, A01_02_EntityItms, A01_03_isCheckEles, A01_04_ImageFileItmHissu, A01_02_SEQ_EntityItms)

        ' Slots 4 to 8 can only be filled after the item pass has returned, because that call is
        ' what writes these five blocks.
        hinagata置き換え用ARR(4, 1) = "■{01_01_importValidations}■"
        hinagata置き換え用ARR(4, 2) = A01_01_importValidations
        hinagata置き換え用ARR(5, 1) = "■{01_02_EntityItms}■"
        hinagata置き換え用ARR(5, 2) = A01_02_EntityItms
        hinagata置き換え用ARR(6, 1) = "■{01_03_isCheckEles}■"
        hinagata置き換え用ARR(6, 2) = A01_03_isCheckEles
        hinagata置き換え用ARR(7, 1) = "■{01_04_ImageFileItmHissu}■"
        hinagata置き換え用ARR(7, 2) = A01_04_ImageFileItmHissu
        hinagata置き換え用ARR(8, 1) = "■{01_02_SEQ_EntityItms}■"
        hinagata置き換え用ARR(8, 2) = A01_02_SEQ_EntityItms

        変換後 = hinagataグループ名指定のhinagata変換(hinagataUpload, "01_00_TblUpload.txt", hinagata置き換え用ARR)

        フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\upload", hinagata置き換え用ARR(2, 2) & "Upload.java", 変換後)

    End Sub

    ''' <summary>
    ''' Makes two passes over the rows from row 10 up to the first row whose column 4 is empty. The
    ''' first pass only detects whether any input kind begins with 画像 or ファイル. The second builds a
    ''' field fragment per row and appends it to the entity or the sequence block, while two
    ''' dictionaries collect check names and element-code rows that are expanded into the import and
    ''' element-check blocks after the loop.
    ''' </summary>
    Private Sub 項目関連作成ForTblUpload(ByRef A01_01_importValidationsWK As Object, ByRef A01_02_EntityItmsWK As Object, ByRef A01_03_isCheckElesWK As Object, ByRef A01_04_ImageFileItmHissuWK As Object, ByRef A01_02_SEQ_EntityItmsWK As Object)
        Dim i As Object
        Dim バイト As Object
        Dim ELEMENTS_CODE配列 As Object
        Dim keyWk As Object
        Dim DbELEMENTS項目Flg As Object
        Dim Date項目Flg As Object
        Dim チェックString As Object
        Dim hinagata置き換え用ARR(100, 2) As Object
        Dim 部品置き換えARR As Object
        ' Keys are the check names used by any emitted annotation and each value equals its key,
        ' so the dictionary works as an ordered set for the import block.
        Dim チェック関数Map As New Scripting.Dictionary
        ' Keyed by the lower-initial camel item name; each value is a dictionary of the four
        ' placeholders for one element-check fragment.
        Dim チェック置き換えMap As New Scripting.Dictionary
        Dim map置き換えMapWk As Scripting.Dictionary
        Dim IsファイルItmExisted As Object


        ' The flag must be complete before the second pass, because the folder-name character
        ' check on a key item depends on whether any row, including later ones, is an image or
        ' file item.
        IsファイルItmExisted = False

        i = 10
        Do While Cells(i, 4) <> ""
            If Left(Cells(i, 10), Len("画像")) = "画像" Or Left(Cells(i, 10), Len("ファイル")) = "ファイル" Then
                IsファイルItmExisted = True
            End If
            i = i + 1
        Loop

        hinagata置き換え用ARR = New Object(100, 2) {}

        Dim map置き換えは As Object

        i = 10
        Do While Cells(i, 4) <> ""
            ' Per-row flags are reset here, but the replacement array is not, so a slot set for
            ' one row keeps its value until a later row overwrites it.
            DbELEMENTS項目Flg = False
            map置き換えは = False
            Date項目Flg = False
            チェックString = ""

            ' Slots 1 to 5 give the fragment templates both camel forms of the field name, the
            ' trimmed lower-case column name, the Japanese label and the initial value from column
            ' 13.
            hinagata置き換え用ARR(1, 1) = "■{item_name}■"
            hinagata置き換え用ARR(1, 2) = キャメル変換(Cells(i, 4), False)
            hinagata置き換え用ARR(2, 1) = "■{item_nameCol}■"
            hinagata置き換え用ARR(2, 2) = LCase(Trim(Cells(i, 4)))
            hinagata置き換え用ARR(3, 1) = "■{Item_name}■"
            hinagata置き換え用ARR(3, 2) = キャメル変換(Cells(i, 4), True)
            hinagata置き換え用ARR(4, 1) = "■{ItmJpnName}■"
            hinagata置き換え用ARR(4, 2) = Trim(Cells(i, 3))
            hinagata置き換え用ARR(5, 1) = "■{initValue}■"
            hinagata置き換え用ARR(5, 2) = Trim(Cells(i, 13))

            ' Sequence kinds skip validation and go to the separate sequence block; rows labelled
            ' 登録日時 or 更新日時 whose kind is not a sequence match neither branch and produce no field.
            If Cells(i, 3) <> "登録日時" And Cells(i, 3) <> "更新日時" And Left(Cells(i, 10), 5) <> "シーケンス" Then
                ' A non-blank column 12 marks the item required: string-like types get @NotBlank,
                ' DATE and BIGINT types get @NotNull. Type tests use the upper-cased prefix of
                ' column 7, so "datetime" counts as DATE and "bigint(20)" as BIGINT.
                If Trim(Cells(i, 12)) <> "" Then
                    If Trim(UCase(Left(Cells(i, 7), 4))) <> "DATE" And Trim(Left(UCase(Cells(i, 7)), 6)) <> "BIGINT" Then
                        チェックString = 先頭以外に改行付加(チェックString) & vbTab & 文字列変換("@NotBlank(message = ""『■{ItmJpnName}■』は必須入力です"")", hinagata置き換え用ARR)
                    Else

                        チェックString = 先頭以外に改行付加(チェックString) & vbTab & 文字列変換("@NotNull(message = ""『■{ItmJpnName}■』は必須入力です"")", hinagata置き換え用ARR)
                    End If
                End If

                ' Without an element code, BIGINT items get no format or length annotation. DATE
                ' items get a yyyy/MM/dd @DateTimeFormat and are routed to the date fragment;
                ' others get @Size from 属性の桁数算出, e.g. a result of 20 gives max = 20 and the
                ' message 『label』は20桁以下で入力してください.
                If Cells(i, 9) = "" Then
                    If Trim(Left(UCase(Cells(i, 7)), 6)) <> "BIGINT" Then
                        If Trim(UCase(Left(Cells(i, 7), 4))) = "DATE" Then
                            Date項目Flg = True
                            チェックString = 先頭以外に改行付加(チェックString) & vbTab & 文字列変換("@DateTimeFormat(pattern = ""yyyy/MM/dd"")", hinagata置き換え用ARR)
                        Else
                            バイト = 属性の桁数算出(i)
                            チェックString = 先頭以外に改行付加(チェックString) & vbTab & 文字列変換("@Size(min = 0, max = " & バイト & ", message = ""『■{ItmJpnName}■』は" & バイト & "桁以下で入力してください"")", hinagata置き換え用ARR)
                        End If
                    End If
                End If
                If Cells(i, 9) <> "" Then

                    ELEMENTS_CODE配列 = Split(Cells(i, 9), ".")

                    ' Four dot-separated parts (UBound 3) mark the row as a DbELEMENTS item, and
                    ' its checks are replaced below. Two parts (UBound 1) queue a Controller
                    ' element check; "X.Y" gives ELEMENTS_CODE "Y". Any other count adds neither.
                    If UBound(ELEMENTS_CODE配列) = 3 Then
                        DbELEMENTS項目Flg = True
                    ElseIf UBound(ELEMENTS_CODE配列) = 1 Then
                        ' The values are captured now because the element-check fragment is
                        ' generated after the loop; Scripting.Dictionary.Add raises an error on a
                        ' duplicate key, so two such rows must give different camel names.
                        map置き換えは = True
                        'Controllerの置き換え用のmap
                        map置き換えMapWk = New Scripting.Dictionary

                        map置き換えMapWk.Add("■{ItmJpnName}■", Trim(Cells(i, 3)))
                        map置き換えMapWk.Add("■{Item_name}■", キャメル変換(Cells(i, 4), True))
                        map置き換えMapWk.Add("■{item_name}■", キャメル変換(Cells(i, 4), False))
                        map置き換えMapWk.Add("■{ELEMENTS_CODE}■", ELEMENTS_CODE配列(1))

                        チェック置き換えMap.Add(キャメル変換(Cells(i, 4), False), map置き換えMapWk)
                    End If
                Else

                    ' Character-kind checks apply only to rows without an element code whose type
                    ' is neither DATE nor BIGINT; チェック関数設定 returns the annotation lines and
                    ' registers the check names it used.
                    If Trim(UCase(Left(Cells(i, 7), 4))) <> "DATE" And Trim(Left(UCase(Cells(i, 7)), 6)) <> "BIGINT" Then

                        チェックString = 先頭以外に改行付加(チェックString) & チェック関数設定(i, チェック関数Map)
                        ' When the table has any image or file item, a half-width key item (column
                        ' 5 set) also gets @CheckHalfNotDirMoji so its value can serve as a folder
                        ' name, and the check name is registered once for the import block.
                        If IsファイルItmExisted = True And Cells(i, 5) <> "" And (Cells(i, 10) = "半角" Or Cells(i, 10) = "半角英数字記号") Then
                            チェックString = 先頭以外に改行付加(チェックString) & vbTab & 文字列変換("@CheckHalfNotDirMoji(message = ""『■{ItmJpnName}■』は「\/:*?""<>|~」以外を入力してください。（画像、ファイルを画面上から入力した時、PKをフォルダ名にするため）"")", hinagata置き換え用ARR)

                            If チェック関数Map.Exists("CheckHalfNotDirMoji") = False Then
                                チェック関数Map.Add("CheckHalfNotDirMoji", "CheckHalfNotDirMoji")
                            End If
                        End If
                    End If
                End If
                ' Slot 6 takes the annotations built above. For DbELEMENTS rows it is
                ' overwritten below, which drops any @NotBlank or @NotNull already collected.
                hinagata置き換え用ARR(6, 1) = "■{Checks}■"
                hinagata置き換え用ARR(6, 2) = チェックString

                ' Element-code rows use the Long or element fragment by type, dates the date
                ' fragment, image and file kinds a shared fragment with slot 7 naming which,
                ' BIGINT the Long fragment, and everything else the plain fragment.
                If DbELEMENTS項目Flg = True Then
                    If Trim(Left(UCase(Cells(i, 7)), 6)) = "BIGINT" Then

                        ' The required annotation is rebuilt from the raw label without 文字列変換,
                        ' @NotNull for BIGINT and @NotBlank otherwise; without a column 12 mark
                        ' only the comment line remains.
                        hinagata置き換え用ARR(6, 2) = "	//DbELEMENTSでのチェックはControllerで行う" & IIf(Cells(i, 12) <> "", vbCrLf & vbTab & "@NotNull(message = ""『" & Trim(Cells(i, 3)) & "』は必須入力です"")", "")
                        A01_02_EntityItmsWK = 先頭以外に改行付加(A01_02_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataUpload, "01_02_05_EntityItmLong部品.txt", hinagata置き換え用ARR) & vbCrLf
                    Else
                        hinagata置き換え用ARR(6, 2) = "	//DbELEMENTSでのチェックはControllerで行う" & IIf(Cells(i, 12) <> "", vbCrLf & vbTab & "@NotBlank(message = ""『" & Trim(Cells(i, 3)) & "』は必須入力です"")", "")
                        A01_02_EntityItmsWK = 先頭以外に改行付加(A01_02_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataUpload, "01_02_02_EntityItmForElement部品.txt", hinagata置き換え用ARR) & vbCrLf
                    End If
                ElseIf Date項目Flg = True Then

                    A01_02_EntityItmsWK = 先頭以外に改行付加(A01_02_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataUpload, "01_02_03_EntityItmForDate部品.txt", hinagata置き換え用ARR) & vbCrLf
                Else
                    ' Image and file kinds are detected by prefix, matching the first pass, so
                    ' longer kind texts starting with these words are routed here too.
                    If Left(Cells(i, 10), Len("画像")) = "画像" Then
                        hinagata置き換え用ARR(7, 1) = "■{ImageFileOrFile}■"
                        hinagata置き換え用ARR(7, 2) = "ImageFile"
                        A01_02_EntityItmsWK = 先頭以外に改行付加(A01_02_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataUpload, "01_02_04_ImageFileItm部品.txt", hinagata置き換え用ARR) & vbCrLf
                        ' Required image or file items also add a fragment to the required-file
                        ' block used by the main template.
                        If Trim(Cells(i, 12)) <> "" Then
                            A01_04_ImageFileItmHissuWK = 先頭以外に改行付加(A01_04_ImageFileItmHissuWK) & hinagataグループ名指定のhinagata変換(hinagataUpload, "01_04_01_ImageFileItmHissu部品.txt", hinagata置き換え用ARR) & vbCrLf
                        End If

                    ElseIf Left(Cells(i, 10), Len("ファイル")) = "ファイル" Then

                        hinagata置き換え用ARR(7, 1) = "■{ImageFileOrFile}■"
                        hinagata置き換え用ARR(7, 2) = "File"
                        A01_02_EntityItmsWK = 先頭以外に改行付加(A01_02_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataUpload, "01_02_04_ImageFileItm部品.txt", hinagata置き換え用ARR) & vbCrLf
                        If Trim(Cells(i, 12)) <> "" Then
                            A01_04_ImageFileItmHissuWK = 先頭以外に改行付加(A01_04_ImageFileItmHissuWK) & hinagataグループ名指定のhinagata変換(hinagataUpload, "01_04_01_ImageFileItmHissu部品.txt", hinagata置き換え用ARR) & vbCrLf
                        End If
                    ElseIf Trim(Left(UCase(Cells(i, 7)), 6)) = "BIGINT" Then

                        A01_02_EntityItmsWK = 先頭以外に改行付加(A01_02_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataUpload, "01_02_05_EntityItmLong部品.txt", hinagata置き換え用ARR) & vbCrLf
                    Else

                        A01_02_EntityItmsWK = 先頭以外に改行付加(A01_02_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataUpload, "01_02_01_EntityItm部品.txt", hinagata置き換え用ARR) & vbCrLf
                    End If

                End If
            ElseIf Left(Cells(i, 10), 5) = "シーケンス" Then

                ' Sequence rows carry no validation; the Checks slot holds only a Java line
                ' comment with the label, and the fragment goes to the sequence block instead of
                ' the entity block.
                hinagata置き換え用ARR(6, 1) = "■{Checks}■"
                hinagata置き換え用ARR(6, 2) = "	// " & Trim(Cells(i, 3))

                If Trim(Left(UCase(Cells(i, 7)), 6)) = "BIGINT" Then
                    A01_02_SEQ_EntityItmsWK = 先頭以外に改行付加(A01_02_SEQ_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataUpload, "01_02_05_EntityItmLong部品.txt", hinagata置き換え用ARR) & vbCrLf
                Else

                    A01_02_SEQ_EntityItmsWK = 先頭以外に改行付加(A01_02_SEQ_EntityItmsWK) & hinagataグループ名指定のhinagata変換(hinagataUpload, "01_02_01_EntityItm部品.txt", hinagata置き換え用ARR) & vbCrLf
                End If

            End If
            i = i + 1
        Loop

        ' Each distinct check name yields one import fragment, in the order the names were first
        ' added to the dictionary.
        For Each keyWk In チェック関数Map
            部品置き換えARR = New Object(100, 2) {}
            部品置き換えARR(1, 1) = "■{validation}■"
            部品置き換えARR(1, 2) = keyWk
            A01_01_importValidationsWK = 先頭以外に改行付加(A01_01_importValidationsWK) & hinagataグループ名指定のhinagata変換(hinagataUpload, "01_01_importValidation部品.txt", 部品置き換えARR)
        Next

        ' Each element-code row yields one isCheckEle fragment from the placeholders saved during
        ' the loop, so its output does not depend on the current row.
        For Each keyWk In チェック置き換えMap
            部品置き換えARR = New Object(100, 2) {}

            map置き換えMapWk = チェック置き換えMap(keyWk)

            部品置き換えARR(1, 1) = "■{ItmJpnName}■"
            部品置き換えARR(1, 2) = map置き換えMapWk("■{ItmJpnName}■")

            部品置き換えARR(2, 1) = "■{Item_name}■"
            部品置き換えARR(2, 2) = map置き換えMapWk("■{Item_name}■")

            部品置き換えARR(3, 1) = "■{item_name}■"
            部品置き換えARR(3, 2) = map置き換えMapWk("■{item_name}■")

            部品置き換えARR(4, 1) = "■{ELEMENTS_CODE}■"
            部品置き換えARR(4, 2) = map置き換えMapWk("■{ELEMENTS_CODE}■")

            A01_03_isCheckElesWK = 先頭以外に改行付加(A01_03_isCheckElesWK) & hinagataグループ名指定のhinagata変換(hinagataUpload, "01_03_isCheckEle部品.txt", 部品置き換えARR)
        Next

    End Sub


    ''' <summary>
    ''' Maps the input kind in column 10 to a check annotation with its message, plus a half- or
    ''' full-width leading/trailing space check for most kinds. Returns tab-indented annotation
    ''' lines, or an empty string when the kind matches none of the listed values, and adds each
    ''' check name it emits to mapWk.
    ''' </summary>
    Private Function チェック関数設定(ByRef i As Integer, ByRef mapWk As Scripting.Dictionary) As Object
        Dim 戻り値 As Object
        Dim チェック関数 As Object
        Dim 引数 As Object
        Dim 先頭最後空白チェック As Object
        Dim ARR(100, 2) As Object

        戻り値 = ""
        チェック関数 = ""
        引数 = ""
        先頭最後空白チェック = ""

        ' The exact sequence kind is tested before the シーケンス prefix, so it gets CheckHalfDigit
        ' with the full-width space check instead of the upper-case letter-digit check.
        If Cells(i, 10) = "シーケンス(テーブル内SEQ数字)" Then
            チェック関数 = "CheckHalfDigit"
            引数 = "(message = ""『■{ItmJpnName}■』は半角数字で入力してください"")"
            先頭最後空白チェック = "先頭最後全角空白チェック"
        ElseIf Left(Cells(i, 10), 5) = "シーケンス" Or Cells(i, 10) = "半角英数字大文字のみ" Then
            チェック関数 = "CheckHalfLetterDigitBig"
            引数 = "(message = ""『■{ItmJpnName}■』は半角英数字を大文字で入力してください"")"
            先頭最後空白チェック = "先頭最後半角空白チェック"
        ElseIf Cells(i, 10) = "自動作成パスワード" Or Cells(i, 10) = "半角英数字" Then
            チェック関数 = "CheckHalfLetterDigit"
            引数 = "(message = ""『■{ItmJpnName}■』は半角英数字で入力してください"")"
            先頭最後空白チェック = "先頭最後半角空白チェック"
        ElseIf Cells(i, 10) = "半角" Or Cells(i, 10) = "画像" Or Cells(i, 10) = "ファイル" Then
            チェック関数 = "CheckHalf"
            引数 = "(message = ""『■{ItmJpnName}■』は半角で入力してください"")"
        ElseIf Cells(i, 10) = "半角英数字記号" Then
            チェック関数 = "CheckHalfLetterDigitKigou"
            引数 = "(message = ""『■{ItmJpnName}■』は半角英数字記号で入力してください"")"
            先頭最後空白チェック = "先頭最後半角空白チェック"
        ElseIf Cells(i, 10) = "半角英字" Then
            チェック関数 = "CheckHalfLetter"
            引数 = "(message = ""『■{ItmJpnName}■』は半角英字で入力してください"")"
            先頭最後空白チェック = "先頭最後半角空白チェック"
        ElseIf Cells(i, 10) = "半角英数字小文字のみ" Then
            チェック関数 = "CheckHalfLetterDigitSmall"
            引数 = "(message = ""『■{ItmJpnName}■』は半角英数字小文字のみで入力してください"")"
            先頭最後空白チェック = "先頭最後半角空白チェック"
        ElseIf Cells(i, 10) = "半角英字大文字のみ" Then
            チェック関数 = "CheckHalfLetterBig"
            引数 = "(message = ""『■{ItmJpnName}■』は半角英字大文字のみで入力してください"")"
            先頭最後空白チェック = "先頭最後半角空白チェック"
        ElseIf Cells(i, 10) = "半角英字小文字のみ" Then
            チェック関数 = "CheckHalfLetterSmall"
            引数 = "(message = ""『■{ItmJpnName}■』は半角英字小文字のみで入力してください"")"
            先頭最後空白チェック = "先頭最後半角空白チェック"
        ElseIf Cells(i, 10) = "半角カタカナ数字" Then
            チェック関数 = "CheckHalfKanaDigit"
            引数 = "(message = ""『■{ItmJpnName}■』は半角カタカナ数字で入力してください"")"
            先頭最後空白チェック = "先頭最後半角空白チェック"
        ElseIf Cells(i, 10) = "半角数字" Then
            チェック関数 = "CheckHalfDigit"
            引数 = "(message = ""『■{ItmJpnName}■』は半角数字で入力してください"")"
            先頭最後空白チェック = "先頭最後半角空白チェック"
        ElseIf Cells(i, 10) = "半角カタカナ" Then
            チェック関数 = "CheckHalfKana"
            引数 = "(message = ""『■{ItmJpnName}■』は半角カタカナで入力してください"")"
            先頭最後空白チェック = "先頭最後半角空白チェック"
        ElseIf Cells(i, 10) = "全角" Then
            チェック関数 = "CheckFull"
            引数 = "(message = ""『■{ItmJpnName}■』は全角で入力してください"")"
            先頭最後空白チェック = "先頭最後全角空白チェック"
        ElseIf Cells(i, 10) = "全角カタカナ" Then
            チェック関数 = "CheckFullKana"
            引数 = "(message = ""『■{ItmJpnName}■』は全角カタカナで入力してください"")"
            先頭最後空白チェック = "先頭最後全角空白チェック"
        ElseIf Cells(i, 10) = "全角ひらがな" Then
            チェック関数 = "CheckFullHira"
            引数 = "(message = ""『■{ItmJpnName}■』は全角ひらがなで入力してください"")"
            先頭最後空白チェック = "先頭最後全角空白チェック"
        ElseIf Cells(i, 10) = "メールアドレスの書式" Then
            チェック関数 = "CheckEmail"
            引数 = "(message = ""『■{ItmJpnName}■』はメールアドレスの書式で入力してください"")"
        ElseIf Cells(i, 10) = "郵便番号（nnn-nnnn）" Then
            チェック関数 = "CheckPost"
            引数 = "(message = ""『■{ItmJpnName}■』は郵便番号（nnn-nnnn）で入力してください"")"
        ElseIf Cells(i, 10) = "電話番号（半角数値とハイホン）" Then
            チェック関数 = "CheckTel"
            引数 = "(message = ""『■{ItmJpnName}■』は電話番号（半角数値とハイホン）で入力してください"")"
        End If

        ' Kinds that set no space-check value, such as 半角, 画像, ファイル, mail, postal code and phone,
        ' emit only the main annotation.
        If チェック関数 <> "" Then
            ARR = New Object(100, 2) {}
            ARR(1, 1) = "■{ItmJpnName}■"
            ARR(1, 2) = Trim(Cells(i, 3))

            戻り値 = "	@" & 文字列変換(チェック関数 & 引数, ARR)

            ' Registering only when absent lets many rows of the same kind share one import.
            If mapWk.Exists(チェック関数) = False Then
                mapWk.Add(チェック関数, チェック関数)
            End If

            If 先頭最後空白チェック = "先頭最後半角空白チェック" Then
                戻り値 = 戻り値 & vbCrLf & vbTab & 文字列変換("@CheckHalfStartEndSpace(message = ""『■{ItmJpnName}■』の先頭、末尾に半角空白を使用しないでください"")", ARR)

                If mapWk.Exists("CheckHalfStartEndSpace") = False Then
                    mapWk.Add("CheckHalfStartEndSpace", "CheckHalfStartEndSpace")
                End If
            ElseIf 先頭最後空白チェック = "先頭最後全角空白チェック" Then
                戻り値 = 戻り値 & vbCrLf & vbTab & 文字列変換("@CheckFullStartEndSpace(message = ""『■{ItmJpnName}■』の先頭、末尾に全角空白を使用しないでください"")", ARR)

                If mapWk.Exists("CheckFullStartEndSpace") = False Then
                    mapWk.Add("CheckFullStartEndSpace", "CheckFullStartEndSpace")
                End If
            End If

        End If
        ' Example: kind 全角 with label 氏名 returns a tab and @CheckFull(message =
        ' "『氏名』は全角で入力してください"), then a new line with @CheckFullStartEndSpace, and both names end up
        ' in mapWk.
        Return 戻り値
    End Function

End Class
