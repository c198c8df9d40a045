''' <summary>
''' Turns the sheet's amend display items into HTML input rows, then writes them as three template
''' files for the table, together with the amend and register pages that use them.
''' </summary>
Public Class AmendViewとRegisterView作成
    ''' <summary>
    ''' 更新・登録画面（Thymeleaf）を作る。入力行は C_idx検索後Amend表示項目順配列（登録日時・更新日時を除いた項目）の
    ''' 順に、区分 "AV" で JSP項目値作成 が作る。入力行を持つ AmendRegister.html と、それを使う Amend.html・Register.html
    ''' を、他の画面と同じテーブルのフォルダに出力する。
    ''' </summary>
    Sub AmendViewとRegisterView作成()
        Dim i
        Dim キャメルテーブル As Object = キャメル変換(Cells(1, 3))
        Dim jsp項目作成クラス As New JSP項目値作成
        Dim htmlテーブル行 = ""

        ' Built once from the same item array and kind "AV" as the row loop, and passed to every
        ' row call.
        Dim dbコード検索後Amend表示項目順配列 As Object = DBコード項目Array作成(C_idx検索後Amend表示項目順配列, "", "AV")

        ' Index 0 is skipped, and each row ends with a line break.
        For i = 1 To UBound(C_idx検索後Amend表示項目順配列)
            htmlテーブル行 &= jsp項目作成クラス.JSP項目値作成(C_idx検索後Amend表示項目順配列(i), "", "AV", dbコード検索後Amend表示項目順配列) & vbCrLf
        Next i

        Dim 出力フォルダ As String = C_BASE_RESRC_TEMP_MEMBRS_DIR & "\" & キャメルテーブル
        ' Only the amend and register pages get this flag.
        Dim 画像ファイルあり As Object = 画像項目ファイル項目あり()
        フォルダ指定File出力(出力フォルダ, キャメルテーブル & "AmendRegister.html", hinagata_AmendRegister作成(UCase(Cells(2, 3)), キャメルテーブル, htmlテーブル行))
        フォルダ指定File出力(出力フォルダ, キャメルテーブル & "Amend.html", hinagata_Amend作成(UCase(Cells(2, 3)), キャメルテーブル, 画像ファイルあり))
        フォルダ指定File出力(出力フォルダ, キャメルテーブル & "Register.html", hinagata_Register作成(UCase(Cells(2, 3)), キャメルテーブル, 画像ファイルあり))

        jsp項目作成クラス = Nothing
    End Sub
End Class
