Public Class TemplateなどOtaasuke
	''' <summary>
	''' Nothing is assigned to the result, so callers always get Nothing.
	''' </summary>
	Public Function 公開区分保持確認(ByRef テーブル名 As Object) As Object
	End Function
End Class
