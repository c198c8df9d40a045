Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' テスト用の補助：画面を表示し、モーダルのメッセージボックスを記録して OK で閉じ、
''' ファイルダイアログにはファイル名を入れて「開く」を押す。サンプル入力を一時フォルダにコピーする。
''' </summary>
Public Class 画面操作
    Implements IDisposable

    ''' <summary>
    ''' Each helper builds its own form, so every test starts from a fresh screen; Dispose closes
    ''' it.
    ''' </summary>
    Public ReadOnly 画面 As New FlutterSpringAutoCreate.Form1
    Public ReadOnly メッセージ達 As New List(Of String)
    Public ReadOnly サンプル As String
    Public ReadOnly ブック As String
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, so it keeps firing every 20 ms while a modal
    ''' dialog runs its own message loop.
    ''' </summary>
    Private WithEvents 見回り As New Timer With {.Interval = 20}

    ''' <summary>
    ''' The sample tree is copied into a new temp folder named with a GUID, so the form works on a
    ''' private copy.
    ''' </summary>
    Public Sub New()
        サンプル = Path.Combine(Path.GetTempPath(), "fsac_" & Guid.NewGuid().ToString("N"))
        フォルダコピー(サンプルの場所(), サンプル)
        ブック = Path.Combine(サンプル, "Flutter_javaSpringテーブル項目一覧などの定義.xlsx")
        画面.Show()
        見回り.Start()
    End Sub

    ''' <summary>ファイル検索ボタンを押し、ダイアログでサンプルのブックを選ぶ。</summary>
    Public Sub ファイル検索()
        画面.ExcelNameBtn.PerformClick()
    End Sub

    Public ReadOnly Property ログ As String
        Get
            ' It is read again on each access, so it shows whatever the form last wrote to the
            ' result file in the copy.
            Return File.ReadAllText(Path.Combine(サンプル, "チェック及び実行結果メッセージ.txt"), Text.Encoding.GetEncoding("shift_jis"))
        End Get
    End Property

    Private Sub 見回り_Tick(sender As Object, e As EventArgs) Handles 見回り.Tick
        ' Copy the open forms first, because closing a dialog inside the loop changes
        ' Application.OpenForms.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            Select Case f.GetType().Name
                Case "MessageBoxForm"
                    メッセージ達.Add(f.Text & "：" & CStr(項目(f, "msgbox_text")))
                    ' Setting DialogResult on a modal form closes it.
                    f.DialogResult = DialogResult.OK
                Case "DialogForm"
                    Dim fd As FileDialog = 項目(f, "owner")
                    CType(項目(fd, "fileNameComboBox"), ComboBox).Text = ブック
                    CType(項目(fd, "openSaveButton"), Button).PerformClick()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Private fields declared on a base class are not returned by GetField, so the lookup climbs
    ''' base types one level at a time.
    ''' </summary>
    Private Shared Function 項目(o As Object, 名前 As String) As Object
        Dim t As Type = o.GetType()
        Do
            Dim fi As FieldInfo = t.GetField(名前, BindingFlags.NonPublic Or BindingFlags.Instance)
            If fi IsNot Nothing Then Return fi.GetValue(o)
            t = t.BaseType
        Loop
    End Function

    Private Shared Function 置き場所() As String
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory
        ' Climb up from the test binaries until a folder holding stubs appears; that folder is the
        ' root for the sample and stub paths.
        Do Until Directory.Exists(Path.Combine(d, "stubs"))
            d = Path.GetDirectoryName(d.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return d
    End Function

    Private Shared Function サンプルの場所() As String
        Return Path.Combine(置き場所(), "002_FlutterSpringAutoCreate", "sample")
    End Function

    Public Shared Function スタブの場所() As String
        Return Path.Combine(置き場所(), "stubs")
    End Function

    ''' <summary>
    ''' File.Copy without overwrite throws if a target file already exists, which the fresh GUID
    ''' folder avoids.
    ''' </summary>
    Private Shared Sub フォルダコピー(元 As String, 先 As String)
        Directory.CreateDirectory(先)
        For Each f As String In Directory.GetFiles(元)
            File.Copy(f, Path.Combine(先, Path.GetFileName(f)))
        Next
        For Each d As String In Directory.GetDirectories(元)
            フォルダコピー(d, Path.Combine(先, Path.GetFileName(d)))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        見回り.Stop()
        画面.Close()
        Directory.Delete(サンプル, True)
    End Sub
End Class
