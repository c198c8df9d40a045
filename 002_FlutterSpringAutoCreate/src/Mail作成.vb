' Generates mail template text files from the active sheet's table definition. Mail作成 fills a
' marker-to-value array, gets the detail text from 項目関連作成ForMail (which walks the item rows),
' substitutes everything into the hinagata templates and writes the result under the admin mail
' folder.
Imports FlutterSpringAutoCreate.Module4_Utils

Public Class Mail作成

	''' <summary>
	''' メール関連一式作成
	''' </summary>
	Sub Mail作成()

		Dim メール本文 As Object
		Dim キャメルテーブル As Object
		Dim WK(,) As Object
		Dim DETAILS, DETAILS_ForParent As Object


		' Each row from index 1 is a marker (column 1) and its replacement (column 2); unused rows
		' stay empty.
		ReDim WK(100, 2)

		ReDim WK(100, 2)

		キャメルテーブル = キャメル変換(Cells(1, 3), False)

		WK(1, 1) = "■{TITLE}■"
		WK(1, 2) = Trim(UCase(Cells(2, 3)))

		'テーブル項目Sheet
		項目関連作成ForMail(DETAILS, DETAILS_ForParent)

		WK(2, 1) = "■{DETAILS}■"
		WK(2, 2) = DETAILS
		WK(3, 1) = "■{DETAILS_ForParent}■"
		WK(3, 2) = DETAILS_ForParent


		メール本文 = hinagataグループ名指定のhinagata変換(hinagataResourcesMail, "hinagata_mail.txt", WK)
		フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\resources\templates\mail\members\admin", _
															 キャメルテーブル & UCase(Trim(Cells(1, 15))) & "InsMail.txt", メール本文)

		' The parent-facing file is written only when 項目関連作成ForMail returned non-empty parent
		' detail text.
		If DETAILS_ForParent <> "" Then
			メール本文 = hinagataグループ名指定のhinagata変換(hinagataResourcesMail, "hinagata_mail_Child.txt", WK)
			フォルダ指定File出力("\作成先フォルダ\flutter-spring-mireno\src\main\resources\templates\mail\members\admin", _
																 キャメルテーブル & UCase(Trim(Cells(1, 15))) & "InsMailForParent.txt", メール本文)
		End If

	End Sub
	Private Sub 項目関連作成ForMail(ByRef DETAILSWK As Object, ByRef DETAILS_ForParentWK As Object)

		Dim i As Object
		Dim WK(100, 2) As Object
		Dim bool, A1 As Object
		Dim bool_ldk As Object = False
		Dim j As Object

		' Both outputs start empty so 先頭以外に改行付加 can leave the first fragment alone and prefix
		' later ones with a line break.
		DETAILSWK = ""
		DETAILS_ForParentWK = ""

		i = 10

		' Item rows are read from row 10 down to the first row whose column 4 is blank.
		Do Until Cells(i, 4) = ""

			'WK init
			ReDim WK(100, 2)
			WK(1, 1) = "■{ITEM_NAME}■"
			WK(1, 2) = キャメル変換(Cells(i, 4), False)


			WK(2, 1) = "■{ITEM_NAME_KANJI}■"
			WK(2, 2) = Trim(Cells(i, 3))
			' Registration and update timestamp rows are left out of the mail details.
			If (Cells(i, 3) = "登録日時" Or Cells(i, 3) = "更新日時") = False Then

				' A non-empty column 9 selects the classification template, which also gets a
				' camel-case name with "Name" appended; otherwise the plain item template is used.
				If Cells(i, 9) <> "" Then

					WK(3, 1) = "■{ITEM_NAME_NAME}■"
					WK(3, 2) = キャメル変換(Cells(i, 4), False) & "Name"

					DETAILSWK = 先頭以外に改行付加(DETAILSWK) & _
											hinagataグループ名指定のhinagata変換(hinagataResourcesMail, "hinagata_mail_大中小分類.txt", WK)


					If bool_ldk = True Then

						bool = False

						For j = 0 To UBound(A1)

							If LCase(Cells(i, 4)) = A1(j) Then
								bool = True
								Exit For
							End If
						Next
						If bool = False Then

							DETAILS_ForParentWK = 先頭以外に改行付加(DETAILS_ForParentWK) & _
												hinagataグループ名指定のhinagata変換(hinagataResourcesMail, "hinagata_mail_大中小分類.txt", WK)


						End If


					End If

				Else
					DETAILSWK = 先頭以外に改行付加(DETAILSWK) & _
											hinagataグループ名指定のhinagata変換(hinagataResourcesMail, "hinagata_mail_通常項目.txt", WK)


					If bool_ldk = True Then

						bool = False
						For j = 0 To UBound(A1)

							If LCase(Cells(i, 4)) = A1(j) Then
								bool = True
								Exit For
							End If
						Next
						If bool = False Then
							DETAILS_ForParentWK = 先頭以外に改行付加(DETAILS_ForParentWK) & _
												hinagataグループ名指定のhinagata変換(hinagataResourcesMail, "hinagata_mail_通常項目.txt", WK)
						End If

					End If

				End If
			End If

			i += 1

		Loop

	End Sub
End Class
