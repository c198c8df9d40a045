Option Explicit On
Option Infer Off
Imports Utils2term
''' <summary>
''' Declares no members, so instances carry no state or behavior.
''' </summary>
Public Class テーブル内DbElement達マップ作成

End Class
