Imports System.IO
Imports NPOI.SS.UserModel

Public Class ExcelジョブTests
    Private Shared Function ブックを開く(パス As String) As IWorkbook
        Using fs As New FileStream(パス, FileMode.Open, FileAccess.Read)
            Return WorkbookFactory.Create(fs)
        End Using
    End Function

    ''' <summary>コピーしたブックのセルを書き換える（行・列は 1 から、Nothing で空セル、無いシートは作る）。</summary>
    Friend Shared Sub 書き換え(パス As String, シート名 As String, ParamArray 値達()() As Object)
        ' Each entry of 値達 is {row, column, value} with 1-based row and column, so 1 is subtracted
        ' for NPOI's 0-based GetRow and GetCell; existing rows and cells are reused so other cells
        ' keep their content.
        Dim wb = ブックを開く(パス)
        Dim s = If(wb.GetSheet(シート名), wb.CreateSheet(シート名))
        For Each v In 値達
            Dim r = If(s.GetRow(v(0) - 1), s.CreateRow(v(0) - 1))
            Dim c = If(r.GetCell(v(1) - 1), r.CreateCell(v(1) - 1))
            ' Every non-Nothing value is written as a string, so a number such as 7 goes in as the
            ' text "7" rather than as a numeric cell.
            If v(2) Is Nothing Then c.SetBlank() Else c.SetCellValue(CStr(v(2)))
        Next
        ' FileMode.Create truncates the file, so the whole workbook that was read above is written
        ' back over the same path.
        Using fs As New FileStream(パス, FileMode.Create)
            wb.Write(fs)
        End Using
    End Sub

    Private Shared Function 文字(wb As IWorkbook, シート名 As String, 行 As Integer, 列 As Integer) As String
        ' A missing row or cell gives "", so an emptied cell and an absent one compare the same in
        ' assertions.
        Dim r = wb.GetSheet(シート名).GetRow(行 - 1)
        Return If(r?.GetCell(列 - 1)?.ToString(), "")
    End Function

    Private Shared Function 塗り(wb As IWorkbook, シート名 As String, 行 As Integer, 列 As Integer) As Short
        ' The row and cell must already exist; a cell that is not solid-filled reports 0, so 0S in
        ' an assertion means "not painted".
        Dim c = wb.GetSheet(シート名).GetRow(行 - 1).GetCell(列 - 1)
        Return If(c.CellStyle.FillPattern = FillPattern.SolidForeground, c.CellStyle.FillForegroundColor, 0S)
    End Function

    <Fact>
    Public Sub ファイル検索でテーブルシートだけが並びボタンが押せる()
        Using 操作 As New 画面操作
            操作.ファイル検索()
            Dim f = 操作.画面
            Assert.Equal(操作.ブック, f.ExcelName.Text)
            Assert.Equal({"商品分類", "商品情報", "注文"}, f.SheetNameCmb.Items.Cast(Of String)().ToArray())
            Assert.Equal(0, f.SheetNameCmb.SelectedIndex)
            Assert.True(f.CodeListUpdBtn.Enabled And f.TableChkBtn.Enabled And f.OtasukeBtn.Enabled And f.resultBtn.Enabled)
            Assert.Equal(操作.ブック, FlutterSpringAutoCreate.Module2_Consts.エクセルファイル名)
            Assert.Contains("確認：///---ファイル検索が終了しました。---///", 操作.メッセージ達)
        End Using
    End Sub

    <Fact>
    Public Sub コードID一覧定義更新で一覧と名前が書き換わりKEY項目IDに_cdが付く()
        Using 操作 As New 画面操作
            ' 一覧を消し、KEY項目ID をテーブルID と同じにし、コードを1グループ足す。
            書き換え(操作.ブック, "★TOOL用コンスタント★", {3, 11, Nothing}, {4, 11, Nothing}, {5, 11, Nothing})
            書き換え(操作.ブック, "コード一覧表", {11, 10, "category"}, {12, 1, "色"}, {12, 2, "color"}, {12, 4, "R"}, {12, 5, "赤"})
            操作.ファイル検索()
            操作.画面.CodeListUpdBtn.PerformClick()

            Dim wb = ブックを開く(操作.ブック)
            ' Five cells K3 to K7 are read, and four entries plus an empty fifth are expected,
            ' which is why the name in the next assertion spans K3:K6.
            Assert.Equal({"性別.sex", "状態.status", "商品分類.select.大分類.ary_lrgmidsml_category", "色.color", ""},
                         Enumerable.Range(3, 5).Select(Function(r) 文字(wb, "★TOOL用コンスタント★", r, 11)).ToArray())
            Assert.Equal("'★TOOL用コンスタント★'!$K$3:$K$6", wb.GetName("★コードＩＤ一覧★").RefersToFormula)
            ' KEY項目ID "category" was set equal to a table ID above; the update renames it with a
            ' "_cd" suffix and logs the warning asserted below.
            Assert.Equal("category_cd", 文字(wb, "コード一覧表", 11, 10))
            Assert.Contains("ワーニング：「コード一覧表」シートの「KEY項目ID」=""category""はテーブルIDとして使用されています。", 操作.ログ)
            Assert.Contains("///---コードID一覧定義更新処理が終了しました。---///", 操作.ログ)
        End Using
    End Sub

    <Fact>
    Public Sub コードID一覧定義更新で書く行が無いとき名前は先頭の1セル()
        Using 操作 As New 画面操作
            ' 値だけの行は一覧に入らない。
            書き換え(操作.ブック, "コード一覧表", {7, 1, Nothing}, {7, 2, Nothing}, {9, 1, Nothing}, {9, 2, Nothing},
                     {11, 1, Nothing}, {11, 2, Nothing}, {11, 6, Nothing}, {11, 7, Nothing})
            操作.ファイル検索()
            操作.画面.CodeListUpdBtn.PerformClick()

            Dim wb = ブックを開く(操作.ブック)
            ' Rows 7, 9 and 11 lose their columns 1 and 2, so no list row is written; the name
            ' still covers the single cell K3, which stays empty.
            Assert.Equal("'★TOOL用コンスタント★'!$K$3:$K$3", wb.GetName("★コードＩＤ一覧★").RefersToFormula)
            Assert.Equal("", 文字(wb, "★TOOL用コンスタント★", 3, 11))
        End Using
    End Sub

    <Fact>
    Public Sub テーブル定義入力確認でセルが直り塗られてログに出る()
        Using 操作 As New 画面操作
            ' 全角の項目ID、○以外の必須、ラジオの FromTo、範囲外のインデント、桁固定できない種類の桁固定。
            書き換え(操作.ブック, "商品情報", {11, 4, "ｐｒｏｄｕｃｔ＿ｎａｍｅ"}, {11, 12, "x"}, {13, 15, "FromTo"},
                     {15, 17, "7"}, {14, 11, "○"})
            操作.ファイル検索()
            操作.画面.SheetNameCmb.SelectedItem = "商品情報"
            操作.画面.TableChkBtn.PerformClick()

            Dim wb = ブックを開く(操作.ブック)
            Assert.Equal("product_name", 文字(wb, "商品情報", 11, 4))
            Assert.Equal("○", 文字(wb, "商品情報", 11, 12))
            Assert.Equal("完全一致", 文字(wb, "商品情報", 13, 15))
            Assert.Equal("2", 文字(wb, "商品情報", 15, 17))
            Assert.Equal("", 文字(wb, "商品情報", 14, 11))
            ' Palette index 35 is expected on columns 9 and 11 of row 13, the row given the
            ' radio-button FromTo, while row 14 stays unpainted.
            Assert.Equal(35S, 塗り(wb, "商品情報", 13, 9))
            Assert.Equal(35S, 塗り(wb, "商品情報", 13, 11))
            Assert.Equal(0S, 塗り(wb, "商品情報", 14, 9))
            Dim ログ = 操作.ログ
            Assert.Contains("ワーニング：「商品情報」シート11行12列：必須指定は○を指定してください。入力された値=x", ログ)
            Assert.Contains("ワーニング：「商品情報」シート13行15列：「検索ラジオボタン・入力プルダウン」", ログ)
            Assert.Contains("ワーニング：「商品情報」シート15行17列：項目名インデントを指定する時は、1～3を指定してください｡入力された値 = 7", ログ)
            Assert.Contains("ワーニング：「商品情報」シート14行11列：桁固定指定はできませんので解除します。", ログ)
            Assert.DoesNotContain("エラー：", ログ)
            Assert.Contains("///---チェック終了しました。---///", ログ)
        End Using
    End Sub

    <Fact>
    Public Sub テーブル定義入力確認でシートの誤りを行と列つきで報告する()
        Using 操作 As New 画面操作
            ' USER テーブル、DBMS 違い、PK の抜け（10 以上と数字でないものも）、シーケンス2つ、テーブルID と同じ項目ID。
            書き換え(操作.ブック, "注文", {1, 3, "user"}, {3, 5, "Oracle"}, {11, 5, "9"}, {12, 5, "10"}, {13, 5, "x"},
                     {10, 10, "シーケンス(A+数字)"}, {11, 10, "シーケンス(A+数字)"}, {12, 4, "product"})
            操作.ファイル検索()
            操作.画面.SheetNameCmb.SelectedItem = "注文"
            操作.画面.TableChkBtn.PerformClick()

            Dim wb = ブックを開く(操作.ブック)
            ' The DBMS cell set to "Oracle" is overwritten with "MySQL" and the change is logged
            ' as a warning, not an error.
            Assert.Equal("MySQL", 文字(wb, "注文", 3, 5))
            ' Item ID "product" equals the table ID of the 商品情報 sheet, so it is rewritten with a
            ' "_CD" suffix.
            Assert.Equal("product_CD", 文字(wb, "注文", 12, 4))
            Dim ログ = 操作.ログ
            Assert.Contains("エラー：「注文」シート1行3列：『USER』テーブルはログイン管理のために固定的に使用しているので登録禁止です。", ログ)
            Assert.Contains("ワーニング：「注文」シート3行5列：DBMSに""MySQL""を設定してください。", ログ)
            Assert.Contains("エラー：「注文」シート：PK列に「2」が指定されていません。", ログ)
            Assert.Contains("エラー：「注文」シート：PK列に「8」が指定されていません。", ログ)
            Assert.Contains("エラー：「注文」シート13行5列：PK列を指定する時は、数字を指定してください｡入力された値 = x", ログ)
            Assert.Contains("エラー：「注文」シート11行10列：シーケンスは１テーブル１つのみ指定して下さい。", ログ)
            ' Rows 10 and 11 both name a sequence; only the second is reported, so the first one
            ' seen is accepted.
            Assert.DoesNotContain("エラー：「注文」シート10行10列：シーケンスは", ログ)
            Assert.Contains("は商品情報シートのテーブルIDとして使用されています。", ログ)
            Assert.Contains("///---チェック終了しました。---///", ログ)
        End Using
    End Sub

    <Fact>
    Public Sub 実行結果でエクスプローラーにログを見せる()
        Using 操作 As New 画面操作
            Dim 報告 = Path.Combine(操作.サンプル, "explorer.txt")
            Environment.SetEnvironmentVariable("EXPLORER_REPORT", 報告)
            ' PATH is prefixed with 画面操作.スタブの場所 so that directory is searched first when the
            ' button launches a program.
            Environment.SetEnvironmentVariable("PATH", 画面操作.スタブの場所() & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
            操作.ファイル検索()
            操作.画面.resultBtn.PerformClick()
            ' The launched program runs outside the test, so the file named in EXPLORER_REPORT is
            ' polled every 100 ms for up to ten seconds before its text is asserted.
            Dim 期限 = Date.Now.AddSeconds(10)
            Do Until File.Exists(報告) OrElse Date.Now > 期限
                Threading.Thread.Sleep(100)
            Loop
            ' Mono は \ を落として引数を分ける。
            Assert.Equal("/select, " & 操作.サンプル & "チェック及び実行結果メッセージ.txt", File.ReadAllText(報告).Trim())
        End Using
    End Sub
End Class
