''' <summary>
''' Reads worksheet rows from row 10 downward until column 4 is blank, and fills two dictionaries
''' supplied by the caller. When column 9 splits on periods into four parts, the row feeds a
''' placeholder dictionary for the table named by the fourth part. The third part chooses whether
''' the major, middle or minor set of placeholders is filled. Any other non-blank column 9 adds
''' column 4, converted by キャメル変換 with True, to the plain element map as both key and value. Rows
''' with a blank column 9 are skipped.
''' </summary>
Public Class テーブル内DbElement達マップ作成

    Public Sub New()
    End Sub

    'テーブル内DbElement達を定義するマップ作成
    Public Sub テーブル内DbElement達マップ作成(ByRef テーブル内DbElement達マップ As Scripting.Dictionary, ByRef テーブル内通常Element項目名達マップ As Scripting.Dictionary)
        Dim tbPMs As Scripting.Dictionary = New Scripting.Dictionary

        Dim row As Object
        row = 10
        ' A blank column 4 ends the scan, so a gap in that column stops reading even if later rows
        ' hold data.
        Do While Cells(row, 4) <> ""
            If Cells(row, 9) <> "" Then
                Dim tblParts As Object = Split(Cells(row, 9), ".")

                'テーブル内DbElement達
                If UBound(tblParts) = 3 Then
                    ' For example, 'a.b.中分類.orders' gives the key 'orders' and the level '中分類'. A
                    ' new placeholder dictionary is created only the first time a key appears.
                    If Not テーブル内DbElement達マップ.Exists(tblParts(3)) Then
                        tbPMs = New Scripting.Dictionary
                        テーブル内DbElement達マップ.Add(tblParts(3), tbPMs)
                    End If
                    If tblParts(2) = "大分類" Then
                        ' 分類WK records the deepest level seen so far. It starts as 大分類, and later
                        ' rows only raise it.
                        If Not tbPMs.Exists("分類WK") Then tbPMs.Add("分類WK", "大分類")
                        ' Placeholders are added with Add, which raises an error on a duplicate
                        ' key, so each level can appear only once per table key.
                        tbPMs.Add("■{lrgKeyIdCol}■", LCase(Trim(Cells(row, 4))))
                        tbPMs.Add("■{lrgKeyId}■", キャメル変換(Cells(row, 4), False))
                        tbPMs.Add("■{LrgKeyId}■", キャメル変換(Cells(row, 4), True))
                        tbPMs.Add("■{LrgKeyNm}■", Trim(LCase(Cells(row, 3))))
                        tbPMs.Add("■{LrgKeyPk}■", Trim(LCase(Cells(row, 5))))
                        tbPMs.Add("■{LrgKeyChk}■", Trim(Cells(row, 10)))
                    ElseIf tblParts(2) = "中分類" Then
                        If tbPMs.Exists("分類WK") Then
                            If tbPMs("分類WK") = "大分類" Then
                                tbPMs.Remove("分類WK")
                                tbPMs.Add("分類WK", "中分類")
                            End If
                        End If
                        tbPMs.Add("■{midKeyIdCol}■", LCase(Trim(Cells(row, 4))))
                        tbPMs.Add("■{midKeyId}■", キャメル変換(Cells(row, 4), False))
                        tbPMs.Add("■{MidKeyId}■", キャメル変換(Cells(row, 4), True))
                        tbPMs.Add("■{MidKeyNm}■", Trim(LCase(Cells(row, 3))))
                        tbPMs.Add("■{MidKeyPk}■", Trim(LCase(Cells(row, 5))))
                        tbPMs.Add("■{MidKeyChk}■", Trim(Cells(row, 10)))
                    Else
                        ' Any third part other than 大分類 or 中分類 is treated as 小分類.
                        If tbPMs.Exists("分類WK") Then
                            If tbPMs("分類WK") = "大分類" Or tbPMs("分類WK") = "中分類" Then
                                tbPMs.Remove("分類WK")
                                tbPMs.Add("分類WK", "小分類")
                            End If
                        End If
                        tbPMs.Add("■{smlKeyIdCol}■", LCase(Trim(Cells(row, 4))))
                        tbPMs.Add("■{smlKeyId}■", キャメル変換(Cells(row, 4), False))
                        tbPMs.Add("■{SmlKeyId}■", キャメル変換(Cells(row, 4), True))
                        tbPMs.Add("■{SmlKeyNm}■", Trim(LCase(Cells(row, 3))))
                        tbPMs.Add("■{SmlKeyPk}■", Trim(LCase(Cells(row, 5))))
                        tbPMs.Add("■{SmlKeyChk}■", Trim(Cells(row, 10)))
                    End If
                Else
                    テーブル内通常Element項目名達マップ.Add(キャメル変換(Cells(row, 4), True), キャメル変換(Cells(row, 4), True))
                End If
            End If
            row = row + 1
        Loop
    End Sub


End Class
