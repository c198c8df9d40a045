Imports System.IO

Public Class 一気にPGM作成Tests
    Private Shared Function 読む(操作 As 画面操作, 相対パス As String) As String
        Return File.ReadAllText(Path.Combine(操作.サンプル, "作成先フォルダ", 相対パス))
    End Function

    <Fact>
    Public Sub 一気にPGM作成が最後まで走り全テーブルのファイルを書く()
        Using 操作 As New 画面操作
            操作.ファイル検索()
            操作.画面.OtasukeBtn.PerformClick()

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
            Assert.Equal(8, (入力.Length - 入力.Replace("<tr>", "").Length) \ 4)
            Assert.DoesNotContain("createdAt", 入力)
            Assert.DoesNotContain("updatedAt", 入力)
            Assert.Contains("productAmendRegister :: amendRegister", 読む(操作, 画面 & "Amend.html"))
            Assert.Contains("productAmendRegister :: amendRegister", 読む(操作, 画面 & "Register.html"))
        End Using
    End Sub
End Class
