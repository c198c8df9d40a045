''' <summary>
''' Generates Java entity source files from a worksheet that defines a table. Tbl作成 fills a
''' two-column table of marker and replacement pairs, then hands it to hinagataグループ名指定のhinagata変換
''' and writes the result with フォルダ指定File出力. Before that it calls 項目関連作成ForTbl, which builds
''' fragments from the column rows starting at row 10, and LrgmidsmlElements関連作成ForTbl, which builds
''' fragments from the per-table element maps. Both helpers return their text through ByRef
''' parameters, so they must run before their values are stored in the table. When more than one key
''' column is marked, a key class file is also rendered from the same table.
''' </summary>
Public Class Entity作成

    ''====================================================
    ''     Entity 作成Tbl
    ''====================================================
    Public Sub Tbl作成()
        ' Holds the rendered template text; it is reused for the entity file and then for the key
        ' class file.
        Dim 変換後 As Object

        ' Set by 項目関連作成ForTbl to the number of rows with a non-blank column 5. For example, two
        ' marked rows give 2, which adds the import and @IdClass lines for the camel-cased title
        ' plus "PK" and writes the key file. A count of 0 or 1 leaves both placeholders as empty
        ' text.
        Dim PKCount As Object

        ' These receive fragments from 項目関連作成ForTbl. The onPrePersist and onPreUpdate parts stay
        ' empty text unless the sheet has the 登録日時 or 更新日時 rows.
        Dim A01_01_onPrePersistWK As Object
        Dim A01_02_onPreUpdateWK As Object
        Dim A01_03_EntityItmsWK As Object
        Dim A01_04_getEleNamesWK As Object
        Dim A01_01_TblPKEntityItmsWK As Object
        Dim A01_06_getIdWk As Object

        Dim A01_05_Objs As Object

        ' Column 1 holds the marker and column 2 its replacement. Filling starts at index 1, and
        ' rows 1 to 12 are used here.
        Dim 変換前Tbl(100, 2) As Object

        ''------------------------------------------------------------------------
        ''  EntityDtl作成
        ''------------------------------------------------------------------------
        変換前Tbl = New Object(100, 2) {}
        変換前Tbl(1, 1) = "■{prg_name}■"
        変換前Tbl(1, 2) = Module4_Utils.キャメル変換(Cells(1, 3), False)
        変換前Tbl(2, 1) = "■{Prg_name}■"
        変換前Tbl(2, 2) = Module4_Utils.キャメル変換(Cells(1, 3), True)
        変換前Tbl(3, 1) = "■{TITLE}■"
        変換前Tbl(3, 2) = Trim(UCase(Cells(2, 3)))

        項目関連作成ForTbl(A01_01_onPrePersistWK, A01_02_onPreUpdateWK, A01_03_EntityItmsWK, A01_04_getEleNamesWK, A01_01_TblPKEntityItmsWK, PKCount, A01_06_getIdWk)
        変換前Tbl(4, 1) = "■{01_01_onPrePersist}■"
        変換前Tbl(4, 2) = A01_01_onPrePersistWK

        変換前Tbl(5, 1) = "■{01_02_onPreUpdate}■"
        変換前Tbl(5, 2) = A01_02_onPreUpdateWK

        変換前Tbl(6, 1) = "■{01_03_EntityItms}■"
        変換前Tbl(6, 2) = A01_03_EntityItmsWK

        変換前Tbl(7, 1) = "■{01_04_getEleNames}■"
        変換前Tbl(7, 2) = A01_04_getEleNamesWK

        変換前Tbl(8, 1) = "■{01_01_TblPKEntityItms}■"
        変換前Tbl(8, 2) = A01_01_TblPKEntityItmsWK


        ' The Objs fragment comes from the element maps, not from the sheet rows, so it does not
        ' depend on PKCount.
        LrgmidsmlElements関連作成ForTbl(A01_05_Objs, False)

        変換前Tbl(9, 1) = "■{01_05_Objs}■"
        変換前Tbl(9, 2) = A01_05_Objs

        変換前Tbl(10, 1) = "■{import_PK}■"
        変換前Tbl(10, 2) = IIf(PKCount > 1, "import com.mireno.demo.entity.key." & Module4_Utils.キャメル変換(Cells(1, 3), True) & "PK;", "")

        変換前Tbl(11, 1) = "■{IdClass_PK}■"
        変換前Tbl(11, 2) = IIf(PKCount > 1, "@IdClass(" & Module4_Utils.キャメル変換(Cells(1, 3), True) & "PK.class)", "")

        変換前Tbl(12, 1) = "■{01_06_getId}■"
        変換前Tbl(12, 2) = A01_06_getIdWk


        変換後 = hinagataグループ名指定のhinagata変換(hinagataEntity, "01_00_Tbl.txt", 変換前Tbl)

        フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\entity", 変換前Tbl(2, 2) & ".java", 変換後)

        ''------------------------------------------------------------------------
        ''  EntityPk作成
        ''------------------------------------------------------------------------
        If PKCount > 1 Then
            変換後 = hinagataグループ名指定のhinagata変換(hinagataEntityKey, "01_00_TblPK.txt", 変換前Tbl)
            フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo\entity\key", 変換前Tbl(2, 2) & "PK.java", 変換後)
        End If

    End Sub

    Private Sub 項目関連作成ForTbl(ByRef A01_01_onPrePersistWK As Object, ByRef A01_02_onPreUpdateWK As Object, ByRef A01_03_EntityItmsWK As Object, ByRef A01_04_getEleNamesWK As Object, ByRef A01_01_TblPKEntityItmsWK As Object, ByRef PKCountWk As Object, ByRef A01_06_getIdWk As Object)

        ' Slots are overwritten for each row, not cleared. Slot 9 therefore keeps the
        ' ELEMENTS_CODE from the last row that set one.
        Dim 変換前I(100, 2) As Object
        Dim 変換前項目(100, 2) As Object

        Dim nowRow As Object
        Dim preSetInsDateWk As Object
        Dim PreSetUpdDate As Object
        ' Collects the camel-cased key names, each followed by ", ". The trailing separator is
        ' trimmed after the loop.
        Dim pkItemNameWk As Object
        ' Set only from the first key row; used by the single-key getId template.
        Dim pkZokusei As Object
        Dim PK_Item_name As Object
        Dim Arrayチェック As Object

        ''---------------------------------------
        ''   各項目繰り返し
        ''---------------------------------------
        PreSetUpdDate = ""
        ' The outputs start as empty text so that appending works and a missing part comes back as
        ' "". A01_06_getIdWk is always assigned after the loop.
        preSetInsDateWk = ""
        A01_01_onPrePersistWK = ""
        A01_02_onPreUpdateWK = ""
        A01_03_EntityItmsWK = ""
        A01_04_getEleNamesWK = ""
        A01_01_TblPKEntityItmsWK = ""
        ' Reset so the count reflects only this run of the sheet.
        PKCountWk = 0

        変換前I = New Object(100, 2) {}

        ' The loop stops at the first row whose column 4 is blank. Rows after a gap are not read.
        nowRow = 10 '各項目繰り返し
        Do Until Cells(nowRow, 4) = ""
            ''------------------------------
            ''  項目名
            ''------------------------------
            変換前I(1, 1) = "■{item_name}■"
            変換前I(1, 2) = Module4_Utils.キャメル変換(Cells(nowRow, 4), False)

            変換前I(2, 1) = "■{item_nameCol}■"
            変換前I(2, 2) = LCase(Trim(Cells(nowRow, 4)))

            変換前I(3, 1) = "■{Item_name}■"
            変換前I(3, 2) = Module4_Utils.キャメル変換(Cells(nowRow, 4), True)

            変換前I(4, 1) = "■{ItmJpnName}■"
            変換前I(4, 2) = Trim(Cells(nowRow, 3))

            ''------------------------------
            ''  @Id作成
            ''------------------------------
            変換前I(5, 1) = "■{@Id}■"
            変換前I(5, 2) = ""

            ' Any non-blank text in column 5 marks a key column and raises the count that decides
            ' single or composite key.
            If Trim(Cells(nowRow, 5)) <> "" Then
                変換前I(5, 2) = "@Id"
                PKCountWk = PKCountWk + 1
            End If

            ''------------------------------
            ''  Length,DataType
            ''------------------------------
            If Trim(Left(UCase(Cells(nowRow, 7)), 6)) = "BIGINT" Then
                変換前I(6, 1) = "■{length}■"
                変換前I(6, 2) = "length = 20,"

                変換前I(7, 1) = "■{DataType}■"
                変換前I(7, 2) = "Long"
            ElseIf Trim(UCase(Left(Cells(nowRow, 7), 4))) = "DATE" Then
                変換前I(6, 1) = "■{length}■"
                変換前I(6, 2) = ""

                変換前I(7, 1) = "■{DataType}■"
                変換前I(7, 2) = "Date"
            Else
                変換前I(6, 1) = "■{length}■"
                変換前I(6, 2) = "length = " & Module4_Utils.属性の桁数算出(nowRow) & ","
                変換前I(7, 1) = "■{DataType}■"
                変換前I(7, 2) = "String"
            End If

            変換前I(8, 1) = "■{nullable}■"
            ' Any non-blank text in column 6 means the column is required.
            If Trim(Cells(nowRow, 6)) <> "" Then
                変換前I(8, 2) = "nullable = false"
            Else
                変換前I(8, 2) = "nullable = true"
            End If


            ''------------------------------
            ''  出力帳票データ項目ターゲットデータ
            ''------------------------------
            If Trim(Cells(nowRow, 3)) = "登録日時" Then
                'テンプレートの読込
                変換前項目 = New Object(100, 2) {}
                変換前項目(1, 1) = "■{Insdt}■"
                変換前項目(1, 2) = Module4_Utils.キャメル変換(Cells(nowRow, 4), True)

                'テンプレートを変換する
                preSetInsDateWk = hinagataグループ名指定のhinagata変換(hinagataEntity, "01_01_02_PreSetInsDate部品.txt", 変換前項目)
            End If

            ' The date rows are found by the exact trimmed label in column 3. If the label
            ' repeats, the last matching row wins because the fragment is overwritten.
            If Trim(Cells(nowRow, 3)) = "更新日時" Then

                'テンプレートの読込
                変換前項目 = New Object(100, 2) {}
                変換前項目(1, 1) = "■{Updt}■"
                変換前項目(1, 2) = Module4_Utils.キャメル変換(Cells(nowRow, 4), True)

                ' The fragment is not used directly. It is later placed into 変換前I slots 10 and 11
                ' for the onPrePersist and onPreUpdate templates.
                PreSetUpdDate = hinagataグループ名指定のhinagata変換(hinagataEntity, "01_01_01_PreSetUpdDate部品.txt", 変換前項目)
            End If

            ' Every row adds one field fragment and one line break, in sheet order.
            A01_03_EntityItmsWK = A01_03_EntityItmsWK & hinagataグループ名指定のhinagata変換(hinagataEntity, "01_03_EntityItm部品.txt", 変換前I) & vbCrLf


            ' Key rows are rendered again with the key template group for the key class. Each
            ' fragment is followed by a blank line.
            If Trim(Cells(nowRow, 5)) <> "" Then

                ''PK項目あり場合 someがつくのでテンプレートを分ける
                A01_01_TblPKEntityItmsWK = A01_01_TblPKEntityItmsWK & hinagataグループ名指定のhinagata変換(hinagataEntityKey, "01_01_TblPKEntityItm部品.txt", 変換前I) & vbCrLf & vbCrLf

                ''------------------------------------
                ''  項目引数編集　最後に消すので繋げるだけ()
                ''------------------------------------
                pkItemNameWk = pkItemNameWk & Module4_Utils.キャメル変換(Cells(nowRow, 4), False) & ", "

                ''------------------------------------
                ''  PK項目が仮に１つの時
                ''------------------------------------
                If PKCountWk = 1 Then

                    'テーブル情報の設定
                    pkZokusei = 変換前I(7, 2)
                    ' Because PKCountWk was just incremented, this branch runs only for the first
                    ' key row.
                    PK_Item_name = Module4_Utils.キャメル変換(Cells(nowRow, 4), False)

                End If

            End If


            ''------------------------------
            ''  出力データ項目GetEleName作成
            ''------------------------------

            If Cells(nowRow, 9) <> "" Then

                ' Only a value with exactly two dot-separated parts yields a getEleName. For
                ' example, "abc.CODE" gives UBound 1 and code "CODE". "CODE" or "a.b.c" produces
                ' nothing.
                Arrayチェック = Split(Cells(nowRow, 9), ".", -1, vbBinaryCompare)

                If UBound(Arrayチェック) = 1 Then

                    変換前I(9, 1) = "■{ELEMENTS_CODE}■"
                    変換前I(9, 2) = Arrayチェック(1)

                    A01_04_getEleNamesWK = A01_04_getEleNamesWK & hinagataグループ名指定のhinagata変換(hinagataEntity, "01_04_getEleName部品.txt", 変換前I) & vbCrLf & vbCrLf
                End If
            End If

            ' The next row is read; the loop ends at the first blank column 4.
            nowRow = nowRow + 1
        Loop

        ' The guard matters because Left with a negative length raises an error when no key row
        ' exists. For example, "code, name, " becomes "code, name".
        If pkItemNameWk <> "" Then
            pkItemNameWk = Left(pkItemNameWk, Len(pkItemNameWk) - Len(", "))
        End If

        ''------------------------------------------------------------------------
        ''   getId 作成
        ''------------------------------------------------------------------------
        変換前項目 = New Object(100, 2) {}
        ' Exactly one key uses the single-key template with its type and name. Zero or several
        ' keys take the other branch, where the program name and the joined key names go into the
        ' composite template; with zero keys the argument text is empty.
        If PKCountWk = 1 Then
            変換前項目(1, 1) = "■{PK_zokusei}■"
            変換前項目(1, 2) = pkZokusei

            変換前項目(2, 1) = "■{PK_item_name}■"
            変換前項目(2, 2) = PK_Item_name

            A01_06_getIdWk = hinagataグループ名指定のhinagata変換(hinagataEntity, "01_06_01_getId部品.txt", 変換前項目) & vbCrLf
        Else
            変換前項目(1, 1) = "■{Prg_name}■"
            変換前項目(1, 2) = Module4_Utils.キャメル変換(Cells(1, 3), True)
            変換前項目(2, 1) = "■{prg_name}■"
            変換前項目(2, 2) = Module4_Utils.キャメル変換(Cells(1, 3), False)

            変換前項目(3, 1) = "■{keyItmArgs}■"
            変換前項目(3, 2) = pkItemNameWk

            A01_06_getIdWk = hinagataグループ名指定のhinagata変換(hinagataEntity, "01_06_02_getId部品.txt", 変換前項目) & vbCrLf
        End If


        ''------------------------------
        ''  置換後文字列の置換
        ''------------------------------
        変換前I(10, 1) = "■{01_01_PreSetInsDate}■"
        変換前I(10, 2) = preSetInsDateWk

        変換前I(11, 1) = "■{01_01_PreSetUpdDate}■"
        変換前I(11, 2) = PreSetUpdDate

        ' preSetInsDateWk holds the PreSetInsDate fragment. onPrePersist is built if either date row
        ' was found, but onPreUpdate only if the update date row was found. 変換前I still holds the
        ' last item row's values at this point.
        If PreSetUpdDate <> "" Or preSetInsDateWk <> "" Then

            ' Both date fragments are passed in slots 10 and 11. One of them may be empty text
            ' when only one date row exists.
            A01_01_onPrePersistWK = hinagataグループ名指定のhinagata変換(hinagataEntity, "01_01_00_onPrePersist部品.txt", 変換前I) & vbCrLf

            If PreSetUpdDate <> "" Then
                ' Reached only when a 更新日時 row produced a fragment.
                A01_02_onPreUpdateWK = hinagataグループ名指定のhinagata変換(hinagataEntity, "01_02_onPreUpdate部品.txt", 変換前I) & vbCrLf
            End If

        End If

    End Sub

    ''' <summary>
    ''' Loops over each table name in テーブル内DbElement達マップ and reads its 分類WK. The fragments are
    ''' cumulative: 大分類 gives the lrg fragment, 中分類 gives lrg and mid, and 小分類 gives lrg, mid and
    ''' sml. Key placeholders come from the per-table map, while table and item column names come
    ''' from Module2_Consts.DbElement達マップ. All fragments are joined in map order into A01_05_ObjsWK.
    ''' </summary>
    Private Sub LrgmidsmlElements関連作成ForTbl(ByRef A01_05_ObjsWK As Object, ByRef ManyToOneFoundFlg As Object)
        Dim A01_05_連番 As Object

        Dim 分類WK As Object
        Dim tableName As Object

        Dim lrgTimw As Object
        Dim midTimw As Object
        Dim smlTimw As Object

        ' The first map holds the current table's entry from テーブル内DbElement達マップ. The second holds
        ' the entry for the same table name in Module2_Consts.DbElement達マップ.
        Dim テーブル内DbElement達マップWk As Scripting.Dictionary
        Dim DbElement達マップWk As Scripting.Dictionary

        ' Recreated for each table so that slots filled for an earlier table do not leak into the
        ' next one.
        Dim 変換前I(100, 2) As Object

        Dim ManyToOneTblMarking As Object

        ManyToOneTblMarking = False

        ' Starts empty so that a map with no tables returns "", and the trim at the end is
        ' skipped.
        A01_05_ObjsWK = ""
        A01_05_連番 = False

        ''------------------------------------------------------------------------
        ''  AutoCreateTargetDbElements(  分類がTblでその下のelementの大中小を表示)
        ''
        ''テーブルごとにループ回し
        For Each tableName In テーブル内DbElement達マップ
            テーブル内DbElement達マップWk = テーブル内DbElement達マップ(tableName)
            A01_05_連番 = True

            変換前I = New Object(100, 2) {}
            変換前I(1, 1) = "■{prg_name}■"
            変換前I(1, 2) = Module4_Utils.キャメル変換(Cells(1, 3), False)

            変換前I(2, 1) = "■{Prg_name}■"
            変換前I(2, 2) = Module4_Utils.キャメル変換(Cells(1, 3), True)

            ' Key placeholders come from テーブル内DbElement達マップWk; table and item column values come from
            ' this second map for the same table name.
            DbElement達マップWk = Module2_Consts.DbElement達マップ(tableName)
            分類WK = テーブル内DbElement達マップWk("分類WK")

            ' A 小分類 table passes this test and the two below it, so it fills slots 3 to 14 and
            ' emits three fragments.
            If 分類WK = "大分類" Or 分類WK = "中分類" Or 分類WK = "小分類" Then
                ''------------------------------
                ''  lrg 取得
                ''------------------------------

                変換前I(3, 1) = "■{lrgKeyIdCol}■"
                変換前I(3, 2) = テーブル内DbElement達マップWk("■{lrgKeyIdCol}■")

                変換前I(4, 1) = "■{LrgTbl}■"
                変換前I(4, 2) = DbElement達マップWk("■{LrgTbl}■")

                変換前I(5, 1) = "■{lrgKeyId}■"
                変換前I(5, 2) = テーブル内DbElement達マップWk("■{lrgKeyId}■")


                変換前I(6, 1) = "■{lrgItemCol}■"
                変換前I(6, 2) = DbElement達マップWk("■{lrgItemCol}■")

                ' Each fragment ends with two line breaks, which leaves a blank line between
                ' fragments.
                lrgTimw = hinagataグループ名指定のhinagata変換(hinagataEntity, "01_05_01_ObjLrg部品.txt", 変換前I) & vbCrLf & vbCrLf

                A01_05_ObjsWK = A01_05_ObjsWK & lrgTimw
                If ManyToOneTblMarking = True And ManyToOneFoundFlg = False Then
                End If

            End If

            ' Slots 3 to 6 from the lrg step stay filled, so the mid template can use the lrg
            ' values as well.
            If 分類WK = "中分類" Or 分類WK = "小分類" Then
                ''------------------------------
                ''  mid 取得
                ''------------------------------

                変換前I(7, 1) = "■{midKeyIdCol}■"
                変換前I(7, 2) = テーブル内DbElement達マップWk("■{midKeyIdCol}■")

                変換前I(8, 1) = "■{MidTbl}■"
                変換前I(8, 2) = DbElement達マップWk("■{MidTbl}■")

                変換前I(9, 1) = "■{midKeyId}■"
                変換前I(9, 2) = テーブル内DbElement達マップWk("■{midKeyId}■")

                変換前I(10, 1) = "■{midItemCol}■"
                変換前I(10, 2) = DbElement達マップWk("■{midItemCol}■")

                midTimw = hinagataグループ名指定のhinagata変換(hinagataEntity, "01_05_02_ObjLrgMid部品.txt", 変換前I) & vbCrLf & vbCrLf

                A01_05_ObjsWK = A01_05_ObjsWK & midTimw

                If ManyToOneTblMarking = True And ManyToOneFoundFlg = False Then
                End If

            End If

            ' Only 小分類 reaches the sml step, and slots 3 to 10 are already filled.
            If 分類WK = "小分類" Then
                ''------------------------------
                ''  sml 取得
                ''------------------------------

                変換前I(11, 1) = "■{smlKeyIdCol}■"
                変換前I(11, 2) = テーブル内DbElement達マップWk("■{smlKeyIdCol}■")


                変換前I(12, 1) = "■{SmlTbl}■"
                変換前I(12, 2) = DbElement達マップWk("■{SmlTbl}■")

                変換前I(13, 1) = "■{smlKeyId}■"
                変換前I(13, 2) = テーブル内DbElement達マップWk("■{smlKeyId}■")


                変換前I(14, 1) = "■{smlItemCol}■"
                変換前I(14, 2) = DbElement達マップWk("■{smlItemCol}■")

                smlTimw = hinagataグループ名指定のhinagata変換(hinagataEntity, "01_05_03_ObjLrgMidSml部品.txt", 変換前I) & vbCrLf & vbCrLf

                A01_05_ObjsWK = A01_05_ObjsWK & smlTimw

            End If

            ''------------------------------
        Next tableName

        ' The check avoids a negative length in Left when no fragment was produced.
        If A01_05_ObjsWK <> "" Then
            ' Removes one line break from the end. For example, "X" followed by two line breaks
            ' becomes "X" followed by one.
            A01_05_ObjsWK = Left(A01_05_ObjsWK, Len(A01_05_ObjsWK) - Len(vbCrLf))
        End If

    End Sub
End Class
