' スタブ：Windows Scripting Runtime（COM の Scripting.Dictionary / Scripting.FileSystemObject）の代わり。
' 呼ばれているメンバーだけを、System.IO と .NET のコレクションで実際に行う。
Namespace Global.Scripting

    ''' <summary>
    ''' キーは追加順に並ぶ。Nothing（Empty）もキーにできる。無いキーを Item で読むと Empty を返して追加する。
    ''' For Each はキーを返す。既にあるキーの Add は例外。
    ''' </summary>
    Public Class Dictionary
        Implements IEnumerable

        Private ReadOnly キー達 As New List(Of Object)
        Private ReadOnly 値達 As New List(Of Object)

        Public Sub Add(ByVal Key As Object, ByVal Item As Object)
            If Exists(Key) Then
                Throw New ArgumentException("このキーは既にこのコレクションに関連付けられています。: " & CStr(Key))
            End If
            キー達.Add(Key)
            値達.Add(Item)
        End Sub

        Public Function Exists(ByVal Key As Object) As Boolean
            Return キー達.IndexOf(Key) >= 0
        End Function

        Default Public Property Item(ByVal Key As Object) As Object
            Get
                Dim idx As Integer = キー達.IndexOf(Key)
                If idx < 0 Then
                    Add(Key, Nothing)
                    Return Nothing
                End If
                Return 値達(idx)
            End Get
            Set(ByVal value As Object)
                Dim idx As Integer = キー達.IndexOf(Key)
                If idx < 0 Then
                    Add(Key, value)
                Else
                    値達(idx) = value
                End If
            End Set
        End Property

        Public Sub Remove(ByVal Key As Object)
            Dim idx As Integer = キー達.IndexOf(Key)
            If idx < 0 Then
                Throw New ArgumentException("要素が見つかりません。: " & CStr(Key))
            End If
            キー達.RemoveAt(idx)
            値達.RemoveAt(idx)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return キー達.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return キー達.ToArray().GetEnumerator()
        End Function
    End Class

    Public Interface IFileSystem3
        Sub DeleteFolder(ByVal FolderSpec As String, Optional ByVal Force As Boolean = False)
        Function GetFolder(ByVal FolderPath As String) As Folder
        Function FolderExists(ByVal FolderSpec As String) As Boolean
        Function CreateFolder(ByVal Path As String) As Folder
    End Interface

    Public Class FileSystemObject
        Implements IFileSystem3

        Public Sub DeleteFolder(ByVal FolderSpec As String, Optional ByVal Force As Boolean = False) Implements IFileSystem3.DeleteFolder
            If Not Force Then
                For Each f As String In System.IO.Directory.GetFiles(FolderSpec, "*", System.IO.SearchOption.AllDirectories)
                    If (System.IO.File.GetAttributes(f) And System.IO.FileAttributes.ReadOnly) <> 0 Then
                        Throw New System.IO.IOException("書き込みできません。: " & f)
                    End If
                Next
            End If
            System.IO.Directory.Delete(FolderSpec, True)
        End Sub

        Public Function GetFolder(ByVal FolderPath As String) As Folder Implements IFileSystem3.GetFolder
            If Not System.IO.Directory.Exists(FolderPath) Then
                Throw New System.IO.DirectoryNotFoundException("パスが見つかりません。: " & FolderPath)
            End If
            Return New Folder(FolderPath)
        End Function

        Public Function FolderExists(ByVal FolderSpec As String) As Boolean Implements IFileSystem3.FolderExists
            Return System.IO.Directory.Exists(FolderSpec)
        End Function

        Public Function CreateFolder(ByVal Path As String) As Folder Implements IFileSystem3.CreateFolder
            If System.IO.Directory.Exists(Path) Then
                Throw New System.IO.IOException("既に同じ名前のファイルが存在しています。: " & Path)
            End If
            System.IO.Directory.CreateDirectory(Path)
            Return New Folder(Path)
        End Function
    End Class

    Public Class Folder
        Private ReadOnly パス As String

        Public Sub New(ByVal FolderPath As String)
            パス = FolderPath
        End Sub

        ''' <summary>フォルダーを中身ごと Destination にコピーする。</summary>
        Public Sub Copy(ByVal Destination As String, Optional ByVal OverWriteFiles As Boolean = True)
            フォルダーコピー(パス, Destination, OverWriteFiles)
        End Sub

        ''' <summary>
        ''' Destination always receives the folder's contents directly; a Destination ending in a
        ''' path separator is not treated as an existing parent to copy the folder into, as
        ''' FileSystemObject does.
        ''' </summary>
        Private Shared Sub フォルダーコピー(ByVal 元 As String, ByVal 先 As String, ByVal 上書き As Boolean)
            System.IO.Directory.CreateDirectory(先)
            For Each f As String In System.IO.Directory.GetFiles(元)
                System.IO.File.Copy(f, System.IO.Path.Combine(先, System.IO.Path.GetFileName(f)), 上書き)
            Next
            For Each d As String In System.IO.Directory.GetDirectories(元)
                フォルダーコピー(d, System.IO.Path.Combine(先, System.IO.Path.GetFileName(d)), 上書き)
            Next
        End Sub
    End Class
End Namespace
