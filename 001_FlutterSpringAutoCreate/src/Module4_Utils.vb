Imports Microsoft.Office.Interop.Excel
''' <summary>
''' Each array below is filled by HinagataReadAll from one template folder, so a new template folder
''' needs both a field here and a matching call there.
''' </summary>
Module Module4_Utils

    '雛形を読み込む
    Public hinagataControllerAdminComm(,) As Object
    Public hinagataControllerAdminFlutter(,) As Object
    Public hinagataControllerAdminPc(,) As Object
    Public hinagataCsv(,) As Object
    Public hinagataEntity(,) As Object
    Public hinagataEntityKey(,) As Object
    Public hinagataForm(,) As Object
    Public hinagataFForm(,) As Object
    Public hinagataRepository(,) As Object
    Public hinagataService(,) As Object
    Public hinagataServiceImpl(,) As Object
    Public hinagataUpload(,) As Object
    Public hinagataUtils(,) As Object
    Public hinagataResources(,) As Object
    Public hinagataResourcesMail(,) As Object
    Public hinagataResourcesView(,) As Object
    Public hinagataResourcesViewParts(,) As Object
    Public hinagataSql(,) As Object
    Public hinagataLibFlutter(,) As Object
    Public hinagataAffairsFlutter(,) As Object 'affairs系を作成
    Public hinagataAffairsPartsFlutter(,) As Object 'affairs系で確認画面がある場合。
    Public hinagataFormFlutter(,) As Object 'Formを作成
    Public hinagataUtilsFlutter(,) As Object 'utilsを作成
    ''' <summary>
    ''' The parameter is not read. Each call is independent of the others, so the order of the calls
    ''' does not matter.
    ''' </summary>
    Public Sub HinagataReadAll(dummy As Object)

        'hinagataは、‘AdminPcController等
        '   　　　　　　　　　　　　　　　'Tbl１Entity.txt等
        '   　　　　　　　　　　　　　　　'TBL1Csv等
        '   　　　　　　　　　　　　　　　'Tbl1アップロードViewテンプレート　\    >同じ階層に
        'hinagatainc,hinagataResourcesInc配下のJspは、Jspを同じ階層に作成するため、PGM名はTblx_の接頭語をつけます。
        Call HinagataRead(hinagataControllerAdminComm, "\\_テンプレートフォルダ\hinagata-javacode\管理者ページAdmin\Controller\共通Controller\")
        Call HinagataRead(hinagataControllerAdminFlutter, "\_テンプレートフォルダ\hinagata-javacode\管理者ページAdmin\Controller\flutter用コントローラー\")
        Call HinagataRead(hinagataControllerAdminPc, "\_テンプレートフォルダ\hinagata-javacode\管理者ページAdmin\Controller\pc用コントローラー\")
        Call HinagataRead(hinagataEntity, "\_テンプレートフォルダ\hinagata-javacode\Repository\Entity\")
        Call HinagataRead(hinagataEntityKey, "\_テンプレートフォルダ\hinagata-javacode\Repository\Entity\Key\")
        Call HinagataRead(hinagataCsv, "\_テンプレートフォルダ\hinagata-javacode\Service\Entity\CSV関連\")
        Call HinagataRead(hinagataForm, "\_テンプレートフォルダ\hinagata-javacode\Services\Form\")
        Call HinagataRead(hinagataFForm, "\_テンプレートフォルダ\hinagata-javacode\Services\Form\flutter用Form\")
        Call HinagataRead(hinagataRepository, "\_テンプレートフォルダ\hinagata-javacode\Repository\")
        Call HinagataRead(hinagataService, "\_テンプレートフォルダ\hinagata-javacode\Service\")
        Call HinagataRead(hinagataServiceImpl, "\_テンプレートフォルダ\hinagata-javacode\Service\Impl\")
        Call HinagataRead(hinagataUpload, "\_テンプレートフォルダ\hinagata-javacode\Service\Entity\File関連\")
        Call HinagataRead(hinagataUtils, "\_テンプレートフォルダ\hinagata-javacode\utils\")
        Call HinagataRead(hinagataResources, "\_テンプレートフォルダ\hinagata-javacode\Resources\")
        Call HinagataRead(hinagataResourcesMail, "\_テンプレートフォルダ\hinagata-javacode\Resources\Mail\管理者ページ\")
        Call HinagataRead(hinagataResourcesView, "\_テンプレートフォルダ\hinagata-javacode\Resources\View\管理者ページ\")
        Call HinagataRead(hinagataResourcesViewParts, "\_テンプレートフォルダ\hinagata-javacode\Resources\View\管理者ページ\parts\")

        ' SQL templates come from hinagata-sql, not from hinagata-javacode.
        Call HinagataRead(hinagataSql, "\_テンプレートフォルダ\hinagata-sql\")

        'flutterのhinagata
        Call HinagataRead(hinagataLibFlutter, "\_テンプレートフォルダ\hinagata-flutter\lib\")
        Call HinagataRead(hinagataAffairsFlutter, "\_テンプレートフォルダ\hinagata-flutter\lib\affairs\")
        ' The parts folder sits under affairs but is read into its own array, kept apart from
        ' hinagataAffairsFlutter.
        Call HinagataRead(hinagataAffairsPartsFlutter, "\_テンプレートフォルダ\hinagata-flutter\lib\affairs\parts\")
        Call HinagataRead(hinagataFormFlutter, "\_テンプレートフォルダ\hinagata-flutter\lib\form\")
        Call HinagataRead(hinagataUtilsFlutter, "\_テンプレートフォルダ\hinagata-flutter\lib\utils\")

    End Sub

    ''' <summary>
    ''' There is no body, so callers always get Nothing.
    ''' </summary>
    Public Function 必須表示取得() As Object
    End Function
    Public Function Flutter必須表示取得() As Object
        'KEY項目は没ログ項目がNo,変動版では所有コード等が含まれる
        Dim Flutter必須表示 As Object

        ' Every item gets this same text, whatever its key or type.
        Flutter必須表示 = "required:true"

        Flutter必須表示取得 = Flutter必須表示

    End Function
    ''' <summary>
    ''' Always returns an empty string, whatever the digit count and fixed-digit name are.
    ''' </summary>
    Public Function 文字桁表示取得(ByRef 桁数 As Object, ByRef 桁固定名 As Object) As Object

        文字桁表示取得 = ""
    End Function

    Public Function 入力桁取得(ByRef 桁数 As Object) As Object

    End Function
    Public Function GetCodeKey(ByRef コード値 As Object) As Object
    End Function
    ''' <summary>
    ''' Returns the same fixed text for any row and column, and leaves the ByRef arguments
    ''' unchanged.
    ''' </summary>
    Public Function Cells(ByRef 行 As Integer, ByRef 列 As Integer) As String
        ''''Cells_ヘルパ
        Cells = "置換仮"
    End Function
    Public Function CellsForコンスタント(ByRef 行 As Integer, ByRef 列 As Integer) As String
        ''''Cells_ヘルパ
        CellsForコンスタント = "置換仮"
    End Function
    Public Function CellsOnSheetName(ByRef sheetName As String, ByRef 行 As Integer, ByRef 列 As Integer) As String
        ''''Cells_ヘルパ
        CellsOnSheetName = "置換仮"
    End Function
    Public Function CellsOnIDX(ByRef idx As Integer, ByRef 行 As Integer, ByRef 列 As Integer) As String
        ''''Cells_ヘルパ
        CellsOnIDX = "置換仮"
    End Function
    ''' <summary>
    ''' The result does not depend on 値のエリア名.
    ''' </summary>
    Public Function 主キー列作成(ByRef 値のエリア名 As Object) As Object
        主キー列作成 = "置換仮"
    End Function
    Public Function IdxPk列順配列作成(ByRef 値のエリア名 As Object) As Object
        IdxPk列順配列作成 = "置換仮"
    End Function

    Public Function DBコード項目Array作成(ByRef idx検索項目順配列 As Object, ByRef SRCH区分 As Object, ByRef KBN As Object) As Object
    End Function
    Public Function コード値指定内容照会(ByRef コード値指定内容 As Object) As Object

    End Function
    Public Function 項目名インデント取得(ByRef j As Object) As Object
    End Function
    ''' <summary>
    ''' Always returns "項目名", whatever j is.
    ''' </summary>
    Public Function 項目名日本語取得(ByRef j As Object) As Object
        ''項目名日本語
        項目名日本語取得 = "項目名"
    End Function
    Public Function 属性の桁数算出(ByRef 行 As Object) As Object

    End Function
    Public Function 属性がBIGINT(ByRef 行 As Object) As Object
    End Function
    Public Function 属性BIGINT確認(ByRef 属性 As Object) As Object

    End Function
    Public Function 属性がDATE(ByRef 行 As Object) As Object
    End Function
    Public Function 属性DATE確認(ByRef 属性 As Object) As Object

    End Function
    Public Function テーブル属性検出(ByRef テーブル名 As Object, ByRef 項目名 As Object) As Object

    End Function

#Region "テンプレートから読み込み処理"
    'アクティブワークブック　パス値を編集する。
    Public Function ActiveWorkbookPathを編集() As String
        Dim hinagata_path As String
        ' End stops the whole application at once, so a caller never gets past this point without
        ' an existing folder.
        If System.IO.Directory.Exists(hinagata_path) = False Then
            MsgBox("テンプレートパスがありません")
            End
        End If
        ActiveWorkbookPathを編集 = hinagata_path
    End Function
    'hinagataに格納処理
    Public Sub HinagataRead(ByRef hinagata(,) As Object, ByRef DIR指定 As Object)

        'hinagataを読み込みテンプレートの各データを連想配列に
    End Sub

    Public Function hinagataグループ名指定のhinagata変換(ByRef hinagataグループWK As Object, ByRef hinagata名 As Object, ByRef 変更内容Array As Object) As Object
        ' The result is fixed and does not depend on the group, the name or the replacement array.
        hinagataグループ名指定のhinagata変換 = "置換仮テンプレートファイル名"
    End Function

    Public Function 文字列変換(ByRef 文字列 As Object, ByRef 変更内容Array As Object) As Object
        文字列変換 = "置換仮テンプレートファイル名"
    End Function
    Public Function 左側タブを増やす(ByRef 文字列 As Object, ByRef 増加タブ数 As Object) As Object

    End Function
    Public Function 左側空白を増やす(ByRef 文字列 As Object, ByRef 増加空白数 As Object) As Object
    End Function

    ''' <summary>
    ''' Returns str作成元項目 unchanged.
    ''' </summary>
    Public Function プログラム名作成() As Object
        プログラム名作成 = str作成元項目
    End Function
    ''' <summary>
    ''' Returns its argument unchanged.
    ''' </summary>
    Public Function プログラム名作成2(ByRef str As Object) As Object
        プログラム名作成2 = str
    End Function
    ''' <summary>
    ''' Returns the same text whether or not is先頭大文字 is set.
    ''' </summary>
    Public Function キャメル変換(ByRef str As Object, ByRef is先頭大文字 As Object) As Object

        キャメル変換 = "置換仮BBBBB"
    End Function
    Public Function キャメル変換Forキャメル(ByRef str As Object, ByRef is先頭大文字 As Object) As Object

        キャメル変換Forキャメル = "置換仮BBBBB"
    End Function
    Public Function 先頭以外に改行付加(ByRef wk As Object) As Object
        先頭以外に改行付加 = "置換仮ABBB"

    End Function
    Public Sub フォルダ指定File出力(ByRef 出力フォルダ As Object, ByRef 出力File名 As Object, ByRef 出力データ As Object)

    End Sub

    Public Sub 作成先フォルダ以下のFolder作成(ByRef Folder名 As Object)

    End Sub
    ''' <summary>
    ''' PKのフォルダを作成する。
    ''' </summary>
    ''' <param name="mode">作成mode</param>
    Public Function PkDir作成(ByRef mode As Object) As Object
    End Function
    'コーディングパターンけい
    Public Function 画像項目ファイル項目あり() As Object
    End Function
    ''' <summary>
    ''' The writer is passed in, so the caller owns it and closes it.
    ''' </summary>
    Public Sub MsgAndFile(ByVal msg As String, ByVal sw As System.IO.StreamWriter, ByVal icon As MessageBoxIcon)
    End Sub


#End Region
    Public Sub C_TextFormField用Controller編集(ByVal item As String)
    End Sub
    Public Sub C_TextFormField用ControllerForSrch編集(ByVal item As String)

    End Sub
    Public Sub C_HttpResponseFromStream編集(ByVal item As String, ByVal MULTI As String)

    End Sub


End Module
