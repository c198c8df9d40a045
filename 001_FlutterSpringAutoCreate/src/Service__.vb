Option Explicit On
Option Infer Off
''' <summary>
''' Declares no members, so instances carry no state or behavior.
''' </summary>
Public Class Service作成

End Class
