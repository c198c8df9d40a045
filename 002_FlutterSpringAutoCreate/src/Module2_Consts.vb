' Shared settings for the generator, with no methods of its own. It holds constant folder
' fragments and text snippets, fixed position numbers grouped in 行/列 pairs, and Public fields,
' arrays and Scripting dictionaries that other code fills and reads. Because a Module's members
' are shared, every caller in the process sees the same single copy of each value. Untyped fields
' stay Nothing and Integer fields stay 0 until something assigns them, so callers must set values
' before anything reads them.
Imports System.Drawing
Imports System.IO
Imports System.Net.Http
Imports System.Windows.Forms.LinkLabel
Imports Microsoft.VisualBasic.ApplicationServices
Imports Scripting

Module Module2_Consts

    '設定用定数
    Public C_SYSTEM_TITLE_KANJI
    ''' <summary>
    ''' Each fragment starts with a backslash and has none at the end. Prepending a base folder that
    ''' has no trailing separator gives exactly one separator, and any further segment needs its own
    ''' leading backslash.
    ''' </summary>
    Public Const C_BASE_SQL_DIR = "\作成先フォルダ\flutter-spring-mireno\sql"
    Public Const C_BASE_SRC_DEMO_DIR = "\作成先フォルダ\flutter-spring-mireno\src\main\java\com\mireno\demo"
    Public Const C_BASE_RESRC_DIR = "\作成先フォルダ\flutter-spring-mireno\src\main\resources"
    Public Const C_BASE_RESRC_TEMP_DIR = "\作成先フォルダ\flutter-spring-mireno\src\main\resources\templates"
    Public Const C_BASE_RESRC_TEMP_MAIL_DIR = "\作成先フォルダ\flutter-spring-mireno\src\main\resources\templates\mail\members\admin"
    Public Const C_BASE_RESRC_TEMP_MEMBRS_DIR = "\作成先フォルダ\flutter-spring-mireno\src\main\resources\templates\members\admin"
    ''' <summary>
    ''' The doubled quotes are VB escapes, so the stored text is &lt;meta charset="UTF-8"&gt; with
    ''' ordinary quote marks.
    ''' </summary>
    Public Const C_META_CHARSET = "<meta charset=""UTF-8"">"
    'Module2定数
    Public C_BASE_DIR
    Public Public_PK_シーケンス有無 As String
    Public Const C_SEQ_GET_TIMING = "後で取得"
    Public Const C_LIST_NUMBER_DISP = "№表示"
    Public C_ROOT_DIR
    Public C_MENU_DIR
    Public C_ELEMENTS_IDX
    Public C_URL_SUFFIX
    Public Const C_DB_TABLE_TYPE = "InnoDB"
    Public C_TEL_HYOUJI
    Public C_HISSU_HYOUJI
    Public C_CREATE_USER_COMPLETEVIEW_JSP_FLAG
    Public C_COPYRIGHT_STR
    Public Const C_PAGENAVI_IMG = "IMAGE"
    ''' <summary>
    ''' This is the string "10", not a number, so arithmetic or comparison against an Integer relies
    ''' on conversion.
    ''' </summary>
    Public Const LIST_MAXLINE = "10"
    ''' <summary>
    ''' The separator is the single character "~".
    ''' </summary>
    Public Const C_IMAGE_OR_FILE_PK_DIR_SEPARATER = "~"
    Public C_LIST_1Line_ITEM_SU
    Public C_FLUTTER_OWN_WEB_URL
    ''' <summary>
    ''' Same leading-backslash form as the fragments above.
    ''' </summary>
    Public Const C_FLUTTER_LIB_DIR = "\作成先フォルダ\flutter_app\lib"
    Public C_idx詳細画面表示項目順配列
    Public C_idxAmend詳細画面表示項目順配列
    Public C_idx検索項目順配列
    Public C_idx検索後表示項目順配列
    Public C_idx検索後Amend表示項目順配列
    Public C_idxRegister表示項目順配列

    ''' <summary>
    ''' These Integers start at 0 until assigned.
    ''' </summary>
    Public C_maxIndent As Integer
    Public C_maxj As Integer
    Public C_AmendMaxIndent As Integer
    Public C_AmendMaxj As Integer

    Public C_TDインデントデータ
    Public C_DOWNLOADCSVFORFUNCSデータ
    Public C_DOWNLOADCSVFORCASESデータ
    Public C_DUMMY_ITEM_SQL_COUNT
    Public C_必須ディフォルト
    Public C_CLASS_NAME

    ''' <summary>
    ''' A bound of 1 gives two elements, indexes 0 and 1.
    ''' </summary>
    Public シート配列達(1) As Array
    Public シート名配列達(1) As String
    ''' <summary>
    ''' Without type arguments this Dictionary is the Scripting runtime's (Imports Scripting). Its keys and values are untyped, and adding a key that already exists raises an
    ''' error.
    ''' </summary>
    Public シートIDXMap As New Dictionary
    ''' <summary>
    ''' The value 10 is also used by cont項目チェック内容列 and cont項目チェック内容開始行. The three are independent
    ''' constants, so changing one does not change the others.
    ''' </summary>
    Public Const contStart列 As Integer = 10
    Public Const contテーブル設定MAX行 As Integer = 400
    Public C_ROWSPAN
    ''' <summary>
    ''' Declared with no bounds, so the array is Nothing until ReDim. Reading its Length or an
    ''' element before then raises NullReferenceException.
    ''' </summary>
    Public TBL略名Array()
    'ファンクションやコマンドから参照すべくPublicに
    Public C_JOIN_FORM

    ''' <summary>
    ''' These maps are created once, when the module is initialised, and their entries stay until
    ''' removed. A second pass over the same data needs RemoveAll first.
    ''' </summary>
    Public DbElement達マップ As New Dictionary
    Public テーブル内DbElement達マップ As New Dictionary
    Public テーブル内通常Element項目名達マップ As New Dictionary
    Public DbElementPackageEntitysMap As New Dictionary
    Public C_DBエレメントPGM
    Public C_DBJSエレメントPGM
    ''' <summary>
    ''' Each array is declared beside an Integer counter with a matching name. The array is Nothing
    ''' and the counter is 0 until assigned.
    ''' </summary>
    Public C_TextFormField用ControllerItems()
    Public C_TextFormField用ControllerCnt As Integer
    Public C_HttpResponseFromStreamItems1()
    Public C_HttpResponseFromStreamCnt1 As Integer
    Public C_HttpResponseFromStreamItems2()
    Public C_HttpResponseFromStreamCnt2 As Integer
    Public C_TextFormField用ControllerForSrchItems()
    Public C_TextFormField用ControllerForSrchCnt As Integer

    ''' <summary>
    ''' Each 行/列 pair names a different position, for example ID at (1,3) and 略名 at (1,5).
    ''' </summary>
    Public Const cont当テーブルID行 As Integer = 1
    Public Const cont当テーブルID列 As Integer = 3
    Public Const cont当テーブル略名行 As Integer = 1
    Public Const cont当テーブル略名列 As Integer = 5
    Public Const cont当テーブル名行 As Integer = 2
    Public Const cont当テーブル名列 As Integer = 3
    Public Const cont当テーブルDBMS行 As Integer = 3
    Public Const cont当テーブルDBMS列 As Integer = 5
    Public Const cont当スキーマ名行 As Integer = 3
    Public Const cont当スキーマ名列 As Integer = 3
    ''' <summary>
    ''' Columns 2 through 16 are each used exactly once.
    ''' </summary>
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
    Public Const cont特殊ロジック_Admin As Integer = 16

    ''' <summary>
    ''' Columns run 1 through 11, and the start row is 7.
    ''' </summary>
    Public Const constコード一覧表No列 As Integer = 1
    Public Const constコード一覧表コードID列 As Integer = 2
    Public Const constコード一覧表コード日本語列 As Integer = 3
    Public Const constコード一覧表コード値列 As Integer = 4
    Public Const constコード一覧表コード意味列 As Integer = 5
    Public Const constコード一覧表コードselectなど列 As Integer = 6
    Public Const constコード一覧表コード大中小分類列 As Integer = 7
    Public Const constコード一覧表コードテーブルID列 As Integer = 8
    Public Const constコード一覧表コードテーブル略名列 As Integer = 9
    Public Const constコード一覧表コードKEY項目ID列 As Integer = 10
    Public Const constコード一覧表コード分類名の項目ID列 As Integer = 11
    Public Const constコード一覧表開始行 As Integer = 7
    Public Const const親子設定行 As Integer = 2
    Public Const const親子設定列 As Integer = 12
    ''' <summary>
    ''' These settings all sit in column 13, at rows 3, 4, 5, 6, 7 and 9. No constant here uses row
    ''' 8.
    ''' </summary>
    Public Const const_SYSTEM_TITLE_KANJI行 As Integer = 3
    Public Const const_SYSTEM_TITLE_KANJI列 As Integer = 13
    Public Const const_TEL_HYOUJI行 As Integer = 4
    Public Const const_TEL_HYOUJI列 As Integer = 13
    Public Const const_HISSU_HYOUJI行 As Integer = 5
    Public Const const_HISSU_HYOUJI列 As Integer = 13
    Public Const const_COPYRIGHT_STR行 As Integer = 6
    Public Const const_COPYRIGHT_STR列 As Integer = 13
    Public Const const_LIST_1Line_ITEM_SU行 As Integer = 7
    Public Const const_LIST_1Line_ITEM_SU列 As Integer = 13
    Public Const const_FLUTTER_OWN_WEB_URL行 As Integer = 9
    Public Const const_FLUTTER_OWN_WEB_URL列 As Integer = 13
    Public アクティブシートIDX As Integer
    Public TOOL用コンスタントIDX As Integer
    Public コード一覧表IDX As Integer
    Public エクセルファイル名 As String


    ''' <summary>
    ''' Counted inclusively, rows 3 to 37 by columns 1 to 9 give 35 × 9 = 315 cells.
    ''' </summary>
    Public Const const項目チェック内容と必要パラメータ開始行 As Integer = 3
    Public Const const項目チェック内容と必要パラメータ開始列 As Integer = 1
    Public Const const項目チェック内容と必要パラメータ終了行 As Integer = 37
    Public Const const項目チェック内容と必要パラメータ終了列 As Integer = 9

    ''' <summary>
    ''' sw is Nothing until assigned. A StreamWriter buffers its output, so text reaches the file
    ''' only after Flush or Close.
    ''' </summary>
    Public sw As StreamWriter

End Module
