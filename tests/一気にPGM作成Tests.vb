Imports System.IO

Public Class 一気にPGM作成Tests
    Private Shared Function 読む(操作 As 画面操作, 相対パス As String) As String
        ' Every path is relative to 作成先フォルダ under the sample folder that 画面操作 prepares, and the
        ' file must exist or ReadAllText throws.
        Return File.ReadAllText(Path.Combine(操作.サンプル, "作成先フォルダ", 相対パス))
    End Function

    <Fact>
    Public Sub 一気にPGM作成が最後まで走り全テーブルのファイルを書く()
        Using 操作 As New 画面操作
            操作.ファイル検索()
            操作.画面.OtasukeBtn.PerformClick()

            ' Only the last message is checked, so completion must be the final message shown
            ' after every table has been processed.
            Assert.Equal("確認：///---一気に自動作成終了しました。---///", 操作.メッセージ達.Last())
            Assert.Contains("確認：「demo.注文」テーブル用PGMを作成しました。", 操作.ログ)
            Dim ddl = 読む(操作, "flutter-spring-mireno/sql/create_demo_DDL.sql")
            Assert.Contains("`product_id` bigint NOT NULL", ddl)
            Assert.Contains("PRIMARY KEY  (`order_no`,`line_no`)", ddl)
            Dim java = "flutter-spring-mireno/src/main/java/com/mireno/demo/"
            Assert.Contains("private String productName;", 読む(操作, java & "entity/Product.java"))
            Assert.Contains("private Category categoryCdObj;", 読む(操作, java & "entity/Product.java"))
            Assert.True(File.Exists(Path.Combine(操作.サンプル, "作成先フォルダ", java & "entity/key/OrdersPK.java")))
            Assert.Contains("class ProductCommController", 読む(操作, java & "controller/admincomm/ProductCommController.java"))
            Assert.True(File.Exists(Path.Combine(操作.サンプル, "作成先フォルダ", java & "service/impl/DbElementsServiceImpl.java")))
            Assert.Contains("th:field=""*{releaseDateFrom}""", 読む(操作, "flutter-spring-mireno/src/main/resources/templates/members/admin/product/productList.html"))
            Assert.Contains("商品名：[(${productName})]", 読む(操作, "flutter-spring-mireno/src/main/resources/templates/mail/members/admin/productPRDInsMail.txt"))
            Assert.Contains("_productNameController", 読む(操作, "flutter_app/lib/affairs/product/product_register_amend.dart"))
            Assert.Contains("ordersForm.orderNo=『注文番号』", 読む(操作, "flutter-spring-mireno/src/main/resources/messages.properties"))
            ' No generated file may still hold "■{", the start of the template keys such as
            ' ■{lrgKeyId}■ that the table maps fill in; a key left unreplaced fails here.
            Assert.Empty(Directory.GetFiles(Path.Combine(操作.サンプル, "作成先フォルダ"), "*", SearchOption.AllDirectories).
                         Where(Function(f) File.ReadAllText(f).Contains("■{")))
        End Using
    End Sub

    <Fact>
    Public Sub 更新登録画面は登録日時と更新日時を除く項目ごとに入力行を持つ()
        Using 操作 As New 画面操作
            操作.ファイル検索()
            操作.画面.OtasukeBtn.PerformClick()

            Dim 画面 = "flutter-spring-mireno/src/main/resources/templates/members/admin/product/product"
            Dim 入力 = 読む(操作, 画面 & "AmendRegister.html")
            For Each 項目 In {"productName", "categoryCd", "status", "releaseDate", "contactMail", "contactTel", "uploadCatalogFile"}
                Assert.Contains("th:field=""*{" & 項目 & "}""", 入力)
            Next
            Assert.Contains("th:text=""${product.productId}""", 入力)
            ' Removing every "<tr>" shortens the text by 4 per occurrence, so dividing by 4 counts
            ' them: 8 rows shorten it by 32, and 32 \ 4 = 8.
            Assert.Equal(8, (入力.Length - 入力.Replace("<tr>", "").Length) \ 4)
            Assert.DoesNotContain("createdAt", 入力)
            Assert.DoesNotContain("updatedAt", 入力)
            Assert.Contains("data-keys=""['productId']""", 入力)
            Assert.Contains("productAmendRegister :: amendRegister", 読む(操作, 画面 & "Amend.html"))
            Assert.Contains("productAmendRegister :: amendRegister", 読む(操作, 画面 & "Register.html"))
        End Using
    End Sub

    <Fact>
    Public Sub 一気にPGM作成は初回や読み取り専用の出力と項目のないシートでも最後まで走る()
        Using 操作 As New 画面操作
            Dim 作成先 = Path.Combine(操作.サンプル, "作成先フォルダ")
            ' Deleting flutter_app makes the run create that output tree from nothing, as on a
            ' first run.
            Directory.Delete(Path.Combine(作成先, "flutter_app"), True)
            ' A read-only .gitkeep inside the output tree must not stop the run.
            File.SetAttributes(Path.Combine(作成先, "flutter-spring-mireno", ".gitkeep"), FileAttributes.ReadOnly)
            ' 項目行のないシート、コード値のない検索チェックボックス、10 個の PK とファイル項目。
            ExcelジョブTests.書き換え(操作.ブック, "会員", {1, 3, "member"}, {3, 3, "demo"}, {9, 2, "No"})
            ExcelジョブTests.書き換え(操作.ブック, "注文", {12, 9, Nothing}, {12, 10, "検索チェックボックス・入力プルダウン"})
            ' Rows 10 to 19 of 商品分類 get ten PK items numbered 1 to 10 in column 5, and row 20 adds
            ' a file item.
            ExcelジョブTests.書き換え(操作.ブック, "商品分類", Enumerable.Range(1, 10).SelectMany(Function(n) {
                New Object() {9 + n, 3, "項目" & n}, New Object() {9 + n, 4, "key_" & n}, New Object() {9 + n, 5, CStr(n)},
                New Object() {9 + n, 7, "VARCHAR(10)"}, New Object() {9 + n, 10, "半角英数字"}}).Concat({
                New Object() {20, 3, "写真"}, New Object() {20, 4, "photo_file"}, New Object() {20, 7, "VARCHAR(200)"}, New Object() {20, 10, "ファイル"}}).ToArray())
            操作.ファイル検索()
            操作.画面.OtasukeBtn.PerformClick()

            Assert.Equal("確認：///---一気に自動作成終了しました。---///", 操作.メッセージ達.Last())
            ' 会員 has no item rows, so its table ID "member" must not appear in the DDL even though
            ' the run reaches its end.
            Assert.DoesNotContain("member", 読む(操作, "flutter-spring-mireno/sql/create_demo_DDL.sql"))
            Assert.True(File.Exists(Path.Combine(作成先, "flutter_app/lib/affairs/orders/orders_list.dart")))
        End Using
    End Sub

    <Fact>
    Public Sub 一気にPGM作成は複数キーのファイル項目と小分類とBMP外の文字を正しく書く()
        Using 操作 As New 画面操作
            ' 大・中・小分類のコード（小分類は 3 行目のキー）、それを使う項目、ファイル項目、𠮷 を含む項目名。
            ExcelジョブTests.書き換え(操作.ブック, "コード一覧表", {12, 1, "地域"}, {12, 2, "ary_lrgmidsml_area"}, {12, 6, "select"},
                {12, 7, "大分類"}, {12, 8, "category"}, {12, 10, "category_cd"}, {12, 11, "category_name"},
                {13, 7, "中分類"}, {13, 8, "product"}, {13, 10, "category_cd"}, {13, 11, "product_name"}, {14, 10, "product_id"},
                {15, 7, "小分類"}, {15, 8, "town"}, {15, 10, "category_cd"}, {15, 11, "town_name"}, {16, 10, "product_id"}, {17, 10, "town_cd"})
            Dim 行達 As New List(Of Object())
            ' Column 9 gets four dot-separated parts, such as "地域.select.中分類.ary_lrgmidsml_area",
            ' so the map builder splits it with UBound 3: part 2 is the level and part 3 the key
            ' "ary_lrgmidsml_area". Rows 16 to 18 are consecutive, which that builder needs to
            ' keep one table's levels together.
            For Each v In {New Object() {16, "lrg_cd", "大分類"}, New Object() {17, "mid_cd", "中分類"}, New Object() {18, "sml_cd", "小分類"}}
                行達.AddRange({New Object() {v(0), 3, v(2)}, New Object() {v(0), 4, v(1)}, New Object() {v(0), 7, "VARCHAR(10)"},
                              New Object() {v(0), 9, "地域.select." & v(2) & ".ary_lrgmidsml_area"}, New Object() {v(0), 10, "検索・入力プルダウン"}})
            Next
            行達.AddRange({New Object() {19, 3, "領収書"}, New Object() {19, 4, "receipt_file"}, New Object() {19, 7, "VARCHAR(200)"}, New Object() {19, 10, "ファイル"}})
            ExcelジョブTests.書き換え(操作.ブック, "注文", 行達.ToArray())
            ExcelジョブTests.書き換え(操作.ブック, "商品情報", {11, 3, "𠮷野商品名"})
            操作.ファイル検索()
            操作.画面.OtasukeBtn.PerformClick()

            Dim サービス = 読む(操作, "flutter-spring-mireno/src/main/java/com/mireno/demo/service/impl/OrdersServiceImpl.java")
            ' 注文 has a two-column key, so the file key joins order number and line number with
            ' "~".
            Assert.Contains("FileUtils.write(""orders"", orders1.getOrderNo() + ""~"" + orders1.getLineNo(), orders1.getReceiptFile());", サービス)
            Assert.Contains("// town (orders.smlCd,", サービス)
            Assert.Contains("fileUtils.move(""receiptFile"", orders1.getOrderNo() + ""~"" + orders1.getLineNo(), ordersForm.getOrderNo() + ""~"" + ordersForm.getLineNo(),",
                            読む(操作, "flutter-spring-mireno/src/main/java/com/mireno/demo/controller/admincomm/OrdersCommController.java"))
            ' 𠮷 lies outside the Basic Multilingual Plane and is held as a surrogate pair; the
            ' item name must reach the mail template intact.
            Assert.Contains("𠮷野商品名：[(${productName})]", 読む(操作, "flutter-spring-mireno/src/main/resources/templates/mail/members/admin/productPRDInsMail.txt"))
        End Using
    End Sub
End Class
