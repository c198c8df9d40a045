''' <summary>
''' Builds one DDL script from the workbook's table-definition sheets and writes it to the SQL
''' folder, skipping sheets named ReadMe or コード一覧表 and any sheet whose name starts with ★. A first
''' pass settles one schema name. A second pass turns each sheet's column rows into a
''' drop-and-create statement. The joined statements and the schema name then fill the
''' create_dbkaz_DDL.sql_部品.txt template.
''' </summary>
Public Class DDL文作成Otaasuke
    Sub DDL文作成()

        Dim シートidx, idx, j
        Dim テーブル定義, 項目定義, 主キー, sqls, テーブル名, スキーマ名, 主キー配列
        Dim 置換配列(,) As Object

        ' These shared constants are loaded here but not read again in this method.
        C_SYSTEM_TITLE_KANJI = CellsForコンスタント(const_SYSTEM_TITLE_KANJI行, const_SYSTEM_TITLE_KANJI列)
        C_TEL_HYOUJI = CellsForコンスタント(const_TEL_HYOUJI行, const_TEL_HYOUJI列)
        C_HISSU_HYOUJI = CellsForコンスタント(const_HISSU_HYOUJI行, const_HISSU_HYOUJI列)
        C_COPYRIGHT_STR = CellsForコンスタント(const_COPYRIGHT_STR行, const_COPYRIGHT_STR列)
        C_LIST_1Line_ITEM_SU = CellsForコンスタント(const_LIST_1Line_ITEM_SU行, const_LIST_1Line_ITEM_SU列)

        sqls = ""
        スキーマ名 = ""

        'スキーマ名の確認
        For シートidx = 1 To UBound(シート配列達, 1)
            If シート名配列達(シートidx) <> "ReadMe" And シート名配列達(シートidx) <> "コード一覧表" And シート名配列達(シートidx) <> "★ひな形★" And シート名配列達(シートidx) <> "★TOOL用コンスタント★" And Left(シート名配列達(シートidx), 1) <> "★" Then
                ' Row 3, column 3 holds the schema name, trimmed and lower-cased. The first
                ' non-blank value wins, and a later different value only raises a warning. A blank
                ' one is reported, but that sheet is still processed below.
                If Trim(LCase(CellsOnIDX(シートidx, 3, 3))) <> "" Then
                    If スキーマ名 <> "" And スキーマ名 <> Trim(LCase(CellsOnIDX(シートidx, 3, 3))) Then
                        MsgAndFile(シート名配列達(シートidx) & "シートのスキーマ名がほか(「" & スキーマ名 & "」)と違っていますが、同じとしてDDL文を作成します。", sw, MessageBoxIcon.Exclamation)
                    Else
                        スキーマ名 = Trim(LCase(CellsOnIDX(シートidx, 3, 3)))
                    End If
                Else
                    MsgAndFile("「" & シート名配列達(シートidx) & "」シートのスキーマ名が空白です。指定してください。", sw, MessageBoxIcon.Error)
                End If
            End If
        Next シートidx

        ' The fallback dbkz1 is used in every drop statement and in the output file name.
        If スキーマ名 = "" Then
            MsgAndFile("スキーマ名の指定がありません。仮に「dbkz1」として作成します。", sw, MessageBoxIcon.Exclamation)
            スキーマ名 = "dbkz1"
        End If

        'テーブルごとのDDL文作成
        For シートidx = 1 To UBound(シート配列達, 1)
            If シート名配列達(シートidx) <> "ReadMe" And シート名配列達(シートidx) <> "コード一覧表" And シート名配列達(シートidx) <> "★ひな形★" And シート名配列達(シートidx) <> "★TOOL用コンスタント★" And Left(シート名配列達(シートidx), 1) <> "★" Then
                テーブル定義 = ""
                項目定義 = ""
                テーブル名 = Trim(LCase(CellsOnIDX(シートidx, 1, 3)))
                テーブル定義 = テーブル定義 & "drop table if exists `" & スキーマ名 & "`.`" & テーブル名 & "`;" & Chr(13) & Chr(10)
                テーブル定義 = テーブル定義 & "CREATE TABLE `" & テーブル名 & "` (" & Chr(13) & Chr(10)

                ' Column rows start at row 10 and stop at the first blank cell in column 4. Column
                ' 4 gives the name, column 7 the type, and any text in column 6 makes the column
                ' NOT NULL.
                idx = 10
                Do While CellsOnIDX(シートidx, idx, 4) <> ""
                    項目定義 = 項目定義 & "  `" & LCase(CellsOnIDX(シートidx, idx, 4)) & "` " & Trim(LCase(CellsOnIDX(シートidx, idx, 7))) & IIf(Trim(LCase(CellsOnIDX(シートidx, idx, 6))) <> "", " NOT NULL", " NULL") & "," & Chr(13) & Chr(10)
                    idx = idx + 1
                Loop

                '主キーの最大順番を求める
                idx = 10
                j = 0
                Do While CellsOnIDX(シートidx, idx, 4) <> ""
                    If CellsOnIDX(シートidx, idx, 5) <> "" AndAlso CellsOnIDX(シートidx, idx, 5) > j Then
                        j = CInt(CellsOnIDX(シートidx, idx, 5))
                    End If
                    idx = idx + 1
                Loop

                ReDim 主キー配列(j)
                idx = 10
                Do While CellsOnIDX(シートidx, idx, 4) <> ""
                    If CellsOnIDX(シートidx, idx, 5) <> "" Then
                        主キー配列(CellsOnIDX(シートidx, idx, 5)) = LCase(CellsOnIDX(シートidx, idx, 4))
                    End If
                    idx = idx + 1
                Loop

                主キー = ""
                For j = 1 To UBound(主キー配列, 1)
                    主キー = 主キー & "`" & 主キー配列(j) & "`,"
                Next j

                ' Keys "`id`,`seq`," become "PRIMARY KEY  (`id`,`seq`)"; with no key, the last
                ' column's comma and line break are cut so the list closes. With no column either,
                ' the table is left out below.
                If 主キー <> "" Then
                    主キー = "  PRIMARY KEY  (" & Left(主キー, Len(主キー) - Len(",")) & ")" & vbCrLf
                    項目定義 = 項目定義 & 主キー
                ElseIf 項目定義 <> "" Then
                    項目定義 = Left(項目定義, Len(項目定義) - Len("," & vbCrLf)) & vbCrLf
                End If

                ' A sheet with no column rows yields no statement.
                If 項目定義 <> "" Then
                    sqls = sqls & テーブル定義 & 項目定義
                    sqls = sqls & ") ENGINE=" & C_DB_TABLE_TYPE & ";" & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                End If
            End If
        Next シートidx

        ' Rows 1 and 2 pair each template marker with its replacement; index 0 is unused.
        ReDim 置換配列(100, 2)
        置換配列(1, 1) = "■{DBNAME}■"
        置換配列(1, 2) = スキーマ名
        置換配列(2, 1) = "■{SQLS}■"
        置換配列(2, 2) = sqls

        ' The filled template replaces sqls and is saved as create_<schema>_DDL.sql.
        sqls = hinagataグループ名指定のhinagata変換(hinagataSql, "create_dbkaz_DDL.sql_部品.txt", 置換配列)

        フォルダ指定File出力(C_BASE_SQL_DIR, "create_" & スキーマ名 & "_DDL.sql", sqls)

    End Sub

End Class
