''' <summary>
''' Checks the start-up state: the form is visible, only the ファイル検索 button is enabled, and the other
''' buttons and the sheet combo box are disabled.
''' </summary>
Public Class 起動Tests
    <Fact>
    Public Sub 画面が開きファイル検索だけが押せる()
        Using 操作 As New 画面操作
            Dim f = 操作.画面
            Assert.True(f.Visible)
            Assert.True(f.ExcelNameBtn.Enabled)
            Assert.Equal("ファイル検索", f.ExcelNameBtn.Text)
            Assert.False(f.CodeListUpdBtn.Enabled)
            Assert.False(f.TableChkBtn.Enabled)
            Assert.False(f.OtasukeBtn.Enabled)
            Assert.False(f.resultBtn.Enabled)
            Assert.False(f.SheetNameCmb.Enabled)
        End Using
    End Sub
End Class
