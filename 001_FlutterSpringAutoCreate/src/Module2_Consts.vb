Module Module2_Consts

    ''' <summary>
    ''' Output roots are fixed, so every run writes into the same folders.
    ''' </summary>
    Public Const C_BASE_SQL_DIR As String = "\作成先フォルダ\flutter-spring-mireno\sql"

    Public Const C_BASE_SRC_DEMO_DIR As String = "\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo"
    Public Const C_BASE_RESRC_DIR As String = "\作成先フォルダ\flutter-spring-mireno\src\main\resources"
    ''' <summary>
    ''' The next three paths are built from C_BASE_RESRC_DIR, so changing it moves all of them. For
    ''' example, the mail folder becomes C_BASE_RESRC_DIR &amp; "\templates\mail\members\admin".
    ''' </summary>
    Public Const C_BASE_RESRC_TEMP_DIR As String = C_BASE_RESRC_DIR & "\templates"
    Public Const C_BASE_RESRC_TEMP_MAIL_DIR As String = C_BASE_RESRC_TEMP_DIR & "\mail\members\admin"
    Public Const C_BASE_RESRC_TEMP_MEMBRS_DIR As String = C_BASE_RESRC_TEMP_DIR & "\members\admin"

    'view作成系は＿でつないだ後に同じ文字列があるため、その直後に@変換文字を入れる。
    Public Const C_META_CHARSET As String = "<meta charset=""UTF-8"">"
    Public Const C_SEQ_GET_TIMING As String = "後で取得"
    Public Const C_LIST_NUMBER_DISP As String = "№表示"

    Public Const C_DB_TABLE_TYPE As String = "InnoDB"


    Public Const C_IMAGE_OR_FILE_PK_DIR_SEPARATER As String = "~"
    ''' <summary>
    ''' Held as a String, so numeric use needs a conversion.
    ''' </summary>
    Public Const LIST_MAXLINE As String = "10"
    Public Const C_PAGENAVI_IMG As String = "IMAGE"

    'Sql, CSV類
    Public エクセルファイル名 As String

    Public シート名配列達() As String
    Public シート配列達() As Array 'シートの先頭のデータとシートの最初の行
    Public アクティブシートIDX As Integer
    Public TOOL用コンスタントIDX As Integer
    Public コード一覧表IDX As Integer
    Public シートIDXMap As Scripting.Dictionary

    Public sw As System.IO.StreamWriter
    Public DbElement達マップ As Scripting.Dictionary
    Public テーブル内DbElement達マップ As Scripting.Dictionary
    Public テーブル内通常Element項目名達マップ As Scripting.Dictionary
    Public DbElementPackageEntitysMap As Scripting.Dictionary
    Public Public_PK_シーケンス有無 As String
    ''' <summary>
    ''' Declared with no type, so this and the untyped fields below are Object.
    ''' </summary>
    Public C_SYSTEM_TITLE_KANJI
    '***********************************************************************************************************
    'テンプレートレイアウト関連
    Public C_BASE_DIR, C_ROOT_DIR, C_MENU_DIR
    Public C_ELEMENTS_IDX
    Public C_URL_SUFFIX
    Public C_TEL_HYOUJI, C_HISSU_HYOUJI, C_CREATE_USER_COMPLETEVIEW_JSP_FLAG
    Public C_COPYRIGHT_STR
    Public C_LIST_1Line_ITEM_SU
    Public C_FLUTTER_OWN_WEB_URL
    Public Const C_FLUTTER_LIB_DIR As String = "\作成先フォルダ\flutter_app\lib"
    Public C_idx詳細画面表示項目順配列
    Public C_idxAmend詳細画面表示項目順配列
    Public C_idx検索項目順配列
    Public C_idx検索後表示項目順配列
    Public C_idx検索後Amend表示項目順配列
    Public C_idxRegister表示項目順配列
    ''' <summary>
    ''' In VB.NET both names here are Integer, not only the last one.
    ''' </summary>
    Public C_maxIndent, C_maxj As Integer
    Public C_AmendMaxIndent, C_AmendMaxj As Integer
    Public C_TDインデントデータ
    Public C_DOWNLOADCSVFORFUNCSデータ
    Public C_DOWNLOADCSVFORCASESデータ
    Public C_DUMMY_ITEM_SQL_COUNT
    Public C_必須ディフォルト
    Public C_CLASS_NAME
    Public Const contStart列 As Integer = 10
    Public Const contテーブル設定MAX行 As Integer = 400
    Public C_ROWSPAN
    Public TBL略名Array()
    Public C_JOIN_FORM
    Public C_DBエレメントPGM
    Public C_DBJSエレメントPGM

    'KEY項目設定
    Public Const cont当テーブルID行 As Integer = 1
    Public Const cont当テーブルID列 As Integer = 3
    Public Const cont当テーブル略名行 As Integer = 1
    Public Const cont当テーブル略名列 As Integer = 5
    Public Const cont当テーブル名行 As Integer = 2
    Public Const cont当テーブル名列 As Integer = 3
    ''' <summary>
    ''' DBMS and schema share row 3 and differ only in column, 5 against 3.
    ''' </summary>
    Public Const cont当テーブルDBMS行 As Integer = 3
    Public Const cont当テーブルDBMS列 As Integer = 5
    Public Const cont当スキーマ名行 As Integer = 3
    Public Const cont当スキーマ名列 As Integer = 3
    Public Const cont項目番号列 As Integer = 2
    Public Const cont項目名日本語列 As Integer = 3
    Public Const cont項目名ID列 As Integer = 4
    Public Const contPK列 As Integer = 5
    Public Const contNULL不可列 As Integer = 6
    Public Const cont属性列 As Integer = 7
    Public Const cont項目説明列 As Integer = 8
    Public Const contコード値指定列 As Integer = 9
    Public Const cont項目チェック内容列 As Integer = 10
    Public Const cont桁固定指定列 As Integer = 11
    Public Const cont必須列 As Integer = 12
    Public Const cont必須ディフォルト列 As Integer = 13
    Public Const cont項目チェック内容開始行 As Integer = 10
    Public Const cont検索項目順 As Integer = 14
    Public Const cont検索項目一致条件 As Integer = 15
    Public Const cont特殊ロジック_Admin = 16
    '＜コード一覧表設定 .xlsm＞
    Public Const constコード一覧表No列 = 1
    Public Const constコード一覧表コードID列 = 2
    Public Const constコード一覧表コード日本語列 = 3
    Public Const constコード一覧表コード値列 = 4
    Public Const constコード一覧表コード意味列 = 5
    Public Const constコード一覧表コードselectなど列 = 6
    Public Const constコード一覧表コード大中小分類列 = 7
    Public Const constコード一覧表コードテーブルID列 = 8
    Public Const constコード一覧表コードテーブル略名列 = 9
    Public Const constコード一覧表コードKEY項目ID列 = 10
    Public Const constコード一覧表コード分類名の項目ID列 = 11

    ''' <summary>
    ''' Code list data starts at row 7. Rows above it hold headers and the parent-child setting at
    ''' row 2, column 12.
    ''' </summary>
    Public Const constコード一覧表開始行 = 7
    Public Const const親子設定行 = 2
    Public Const const親子設定列 = 12

    'TOOL用コンスタント.xlsm
    Public Const const_SYSTEM_TITLE_KANJI行 = 3
    Public Const const_SYSTEM_TITLE_KANJI列 = 13
    Public Const const_TEL_HYOUJI行 = 4
    Public Const const_TEL_HYOUJI列 = 13
    Public Const const_HISSU_HYOUJI行 = 5
    Public Const const_HISSU_HYOUJI列 = 13
    Public Const const_COPYRIGHT_STR行 = 6
    Public Const const_COPYRIGHT_STR列 = 13
    Public Const const_LIST_1Line_ITEM_SU行 = 7
    Public Const const_LIST_1Line_ITEM_SU列 = 13
    Public Const const_FLUTTER_OWN_WEB_URL行 = 9
    Public Const const_FLUTTER_OWN_WEB_URL列 = 13

    ''' <summary>
    ''' The block spans rows 3 to 37 and columns 1 to 9, which is 35 rows by 9 columns.
    ''' </summary>
    Public Const const項目チェック内容と必要パラメータ開始行 = 3
    Public Const const項目チェック内容と必要パラメータ開始列 = 1
    Public Const const項目チェック内容と必要パラメータ終了行 = 37
    Public Const const項目チェック内容と必要パラメータ終了列 = 9

    ''' <summary>
    ''' Each Items array has its own Cnt field next to it.
    ''' </summary>
    Public C_TextFormField用ControllerItems() As Object
    Public C_TextFormField用ControllerCnt As Integer
    Public C_HttpResponseFromStreamItems1() As Object
    Public C_HttpResponseFromStreamCnt1 As Integer
    Public C_HttpResponseFromStreamItems2() As Object
    Public C_HttpResponseFromStreamCnt2 As Integer
    Public C_TextFormField用ControllerForSrchItems() As Object
    Public C_TextFormField用ControllerForSrchCnt As Integer
End Module
