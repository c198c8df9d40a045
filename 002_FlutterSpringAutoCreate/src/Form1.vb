' Drives a definitions workbook through three button jobs: rebuilding the code ID list on the
' constants sheet from the コード一覧表 sheet, checking and correcting one table sheet, and loading
' every sheet into shared arrays before calling 一気にPGM作成. ExcelNameBtn_Click fills SheetNameCmb
' with the table sheets and enables the other buttons. The list job and the check job open the
' file in a hidden Excel instance and edit cells through COM. They report each finding through
' MsgAndFile or MsgAndFileOnCells, then save, close and release their COM objects with CloseXls.
' The generation job reads the file with NPOI instead, and each of the three jobs opens the
' module-level writer sw in append mode on チェック及び実行結果メッセージ.txt beside the workbook and closes it
' when the job ends.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
'参照を追加
Imports Microsoft.Office.Interop.Excel
Imports FlutterSpringAutoCreate.Module1_一気にPGM作成Otaasuke
Imports FlutterSpringAutoCreate.Module2_Consts
Imports FlutterSpringAutoCreate.Module4_Utils

''' <summary>
''' Each handler here that uses Excel creates its own hidden Excel instance, opens the workbook in
''' it, and quits that instance in the same handler's Finally block.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Opens the workbook chosen in ExcelName, passes its Worksheets collection to コードID一覧定義更新,
    ''' then saves and closes it. Because the Finally block saves whenever a workbook was opened,
    ''' cells already rewritten by the update routine are saved even when that routine ends with an
    ''' exception.
    ''' </summary>
    Private Sub CodeListUpdBtn_Click(sender As Object, e As EventArgs) Handles CodeListUpdBtn.Click
        '-------オブジェクト変数宣言
        Dim oXL As Excel.Application = Nothing
        Dim oWB As Excel.Workbook = Nothing
        Dim oSheets As Excel.Sheets = Nothing
        Dim oSheet As Excel.Worksheet = Nothing

        Try
            ' InStr returns 0 only when ".xlsx" does not occur in the file-name part of the path,
            ' so an empty box or an .xls name stops here before any Excel instance is created.
            If InStr(Path.GetFileName(ExcelName.Text), ".xlsx") = 0 Then
                MessageBox.Show("エクセル名を指定してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            '------------　エクセル    ------------
            'Excelオブジェクトを作成
            oXL = CreateObject("Excel.Application")
            ' The message box has only an OK button, so it informs and cannot cancel; Excel
            ' already exists at this point, and the Finally block quits it on every path.
            MessageBox.Show(Path.GetFileName(ExcelName.Text) & "に対して処理(書換え含む)されます。" & vbCrLf &
                "★★★PC性能によりますが１分ぐらいがかかります。★★★" & vbCrLf &
                "実行結果は画面メッセージ及び、同フォルダ「チェック及び実行結果メッセージ.tx」に追加出力されます。" & vbCrLf &
                "終了すると「///---コードID一覧定義更新処理が終了しました。---///」が表示されます。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
            '   Excel非表示
            oXL.Visible = False
            'ワークブック（エクセルファイルやシートの集合体）を開く
            oWB = oXL.Workbooks.Open(ExcelName.Text)
            ' Workbooks.Open hands back a read-only workbook when the file is already held open
            ' elsewhere; the update needs to write into the file, so the run stops here.
            If oWB.ReadOnly = True Then
                MessageBox.Show("エラー：指定のエクセル名のファイルはすでに開かれています。閉じてください。" & vbCrLf &
                                "もしもほかに開いていないのにメッセージが出る場合、当PGMの例外発生時にMicrosoftExcelプロセスが残ってしまった可能性が考えられます。" & vbCrLf &
                                "当PGMを終了し、全てのエクセルを閉じた後で、タスクマネージャを開いてプロセスからMicrosoftExcelを削除して、再度当PGMを実行してみてください。",
                                "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            'シートを取得(配列)
            oSheets = oWB.Worksheets
            ' The workbook's folder is passed so that the log file is created or appended to
            ' beside the workbook.
            Call コードID一覧定義更新(oXL, oWB, oSheets, Path.GetDirectoryName(ExcelName.Text))
        Catch ex As Exception
            ' Exceptions rethrown by the update routine arrive here after that routine has already
            ' written them to the log.
            MessageBox.Show("システムエラーが発生しました。" & ex.Message & vbCrLf & ex.StackTrace, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            ' Release runs from the inner objects outward: the sheets collection first, then the
            ' workbook after Save and Close, then the application after Quit.
            Call CloseXls(oSheet)
            Call CloseXls(oSheets)
            If Not (oWB Is Nothing) Then
                oWB.Save()
                oWB.Close()
                Call CloseXls(oWB)
            End If
            If Not (oXL Is Nothing) Then
                ' Quit comes before the final release so that the hidden Excel process can end; a
                ' process left behind is what the read-only message above tells the user to
                ' remove.
                oXL.Quit()
                Call CloseXls(oXL)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same open, run, save and release sequence as CodeListUpdBtn_Click, but runs
    ''' KoumokuChecks on the single sheet chosen in SheetNameCmb.
    ''' </summary>
    Private Sub TableChkBtn_Click(sender As Object, e As EventArgs) Handles TableChkBtn.Click
        '-------オブジェクト変数宣言
        Dim oXL As Excel.Application = Nothing
        Dim oWB As Excel.Workbook = Nothing
        Dim oSheets As Excel.Sheets = Nothing
        Dim oSheet As Excel.Worksheet = Nothing

        Try
            If InStr(Path.GetFileName(ExcelName.Text), ".xlsx") = 0 Then
                MessageBox.Show("エクセル名を指定してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            '------------　エクセル    ------------
            'Excelオブジェクトを作成
            oXL = CreateObject("Excel.Application")
            MessageBox.Show("「" & CStr(SheetNameCmb.SelectedItem) & "」シート(" & Path.GetFileName(ExcelName.Text) & ")に対して処理(書換え含む)されます。" & vbCrLf &
                "★★★PC性能によりますが１分ぐらいがかかります。★★★" & vbCrLf &
                "実行結果は画面メッセージ及び、同フォルダ「チェック及び実行結果メッセージ.tx」に追加出力されます。" & vbCrLf &
                "終了すると「///---チェック終了しました。---///」が表示されます。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
            '   Excel非表示
            oXL.Visible = False
            'ワークブック（エクセルファイルやシートの集合体）を開く
            oWB = oXL.Workbooks.Open(ExcelName.Text)
            If oWB.ReadOnly = True Then
                MessageBox.Show("エラー：指定のエクセル名のファイルはすでに開かれています。閉じてください。" & vbCrLf &
                                "もしもほかに開いていないのにメッセージが出る場合、当PGMの例外発生時にMicrosoftExcelプロセスが残ってしまった可能性が考えられます。" & vbCrLf &
                                "当PGMを終了し、全てのエクセルを閉じた後で、タスクマネージャを開いてプロセスからMicrosoftExcelを削除して、再度当PGMを実行してみてください。",
                                "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            'シートを取得(配列)
            oSheets = oWB.Worksheets
            ' SelectedItem is an Object passed into a String parameter; ExcelNameBtn_Click sets
            ' SelectedIndex to 0 right before it enables this button.
            Call KoumokuChecks(oXL, oWB, oSheets, Path.GetDirectoryName(ExcelName.Text), SheetNameCmb.SelectedItem)
        Catch ex As Exception
            MessageBox.Show("システムエラーが発生しました。" & ex.Message & vbCrLf & ex.StackTrace, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Call CloseXls(oSheet)
            Call CloseXls(oSheets)
            If Not (oWB Is Nothing) Then
                ' Saving here is what keeps the normalised and forced values that KoumokuChecks
                ' wrote into the cells.
                oWB.Save()
                oWB.Close()
                Call CloseXls(oWB)
            End If
            If Not (oXL Is Nothing) Then
                oXL.Quit()
                Call CloseXls(oXL)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Loads every sheet except ReadMe and ★ひな形★ into 2-D object arrays through NPOI, without
    ''' Excel. It registers those arrays in the shared シート配列達, シート名配列達 and シートIDXMap, then calls
    ''' 一気にPGM作成 with the open log writer. The workbook is read from the path in
    ''' Module2_Consts.エクセルファイル名, not from ExcelName.Text.
    ''' </summary>
    Private Sub OtasukeBtn_Click(sender As Object, e As EventArgs) Handles OtasukeBtn.Click
        Dim sheetnumber As Integer = 0
        Dim i As Integer
        Dim colIDX As Integer
        Dim row As NPOI.SS.UserModel.IRow
        Dim currentCell As NPOI.SS.UserModel.ICell
        Dim エクセルファイル名 As String
        Dim sheets As NPOI.SS.UserModel.ISheet
        Dim シート名 As String
        Dim sheetValues(,) As Object
        Dim 枝番 As Integer = 0

        Try
            ' The log writer is opened first, in append mode and Shift_JIS; when the .xlsx check
            ' below fails, the Finally of the second Try still closes it.
            sw = New System.IO.StreamWriter(Path.GetDirectoryName(ExcelName.Text) & "\チェック及び実行結果メッセージ.txt", True, System.Text.Encoding.GetEncoding("shift_jis"))
        Catch ex As Exception
            MessageBox.Show(Path.GetDirectoryName(ExcelName.Text) & "\チェック及び実行結果メッセージ.txtを開くことが出来ませんでした。" & vbCrLf &
                            "閉じてからボタン押下してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' When the log cannot be opened, nothing else in this handler runs.
            Exit Sub
        End Try

        Dim wb As NPOI.SS.UserModel.IWorkbook = Nothing
        Dim fileStream As FileStream = Nothing
        Dim シートの行の最大 As Integer

        Try
            If InStr(Path.GetFileName(ExcelName.Text), ".xlsx") = 0 Then
                MessageBox.Show("エクセル名を指定してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            MessageBox.Show("「" & Path.GetFileName(ExcelName.Text) & "」に対して処理されます。" & vbCrLf &
                "★★★PC性能によりますが１分ぐらいがかかります。★★★" & vbCrLf &
                "実行結果は画面メッセージ及び、同フォルダ「チェック及び実行結果メッセージ.tx」に追加出力されます。" & vbCrLf &
                "終了すると「///---一気に自動作成終了しました。---///」が表示されます。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Each run appends a header line with the current time, so separate runs can be told
            ' apart in the shared log.
            sw.WriteLine(vbCrLf & "■＝＝＝＝<<" & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & "　一気にPGM作成>>＝＝＝＝")
            'Excelシートを配列で読み込む　－Start－'
            エクセルファイル名 = Module2_Consts.エクセルファイル名
            ' FileShare.ReadWrite allows the file to be read while another program has it open for
            ' writing; this stream only reads.
            fileStream = New FileStream(エクセルファイル名, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)

            wb = NPOI.SS.UserModel.WorkbookFactory.Create(fileStream)
            アクティブシートIDX = 1
            ' The shared indices are reset before each load. TOOL用コンスタントIDX stays 0 when the
            ' workbook has no constants sheet, and シートIDXMap is replaced so that names from an
            ' earlier run cannot make Add throw on a duplicate key.
            TOOL用コンスタントIDX = 0
            シートIDXMap = New Scripting.Dictionary
            ' sheetnumber walks the sheets in tab order, while 枝番 counts only the sheets that are
            ' kept. With ReadMe first and two more sheets, those two get indexes 1 and 2.
            For sheetnumber = 0 To wb.NumberOfSheets - 1
                sheets = wb.GetSheetAt(sheetnumber)
                シート名 = sheets.SheetName
                If シート名 <> "ReadMe" And シート名 <> "★ひな形★" Then
                    ' Row caps per sheet: 50 for the constants sheet, 5000 for the code list and
                    ' 400 for every other sheet; rows past the cap are never read.
                    Select Case シート名
                        Case "★TOOL用コンスタント★"
                            シートの行の最大 = 50
                        Case "コード一覧表"
                            シートの行の最大 = 5000
                        Case Else
                            シートの行の最大 = 400
                    End Select

                    ' row_last is the number of rows to read: the smaller of the cap and
                    ' LastRowNum + 1, since LastRowNum is 0-based. An ordinary sheet with
                    ' LastRowNum 120 reads min(400, 121) = 121 rows, 0 to 120; LastRowNum 999
                    ' reads 400.
                    Dim row_last As Integer = IIf(シートの行の最大 > sheets.LastRowNum + 1, sheets.LastRowNum + 1, シートの行の最大)
                    ' Bounds are 0..row_last + 1 and 0..17. Values are stored at (i + 1, colIDX + 1),
                    ' so indexes match Excel's 1-based row and column numbers, and row 0, column 0
                    ' and the row after the last stay empty (the item scans stop on that empty row).
                    ReDim sheetValues(row_last + 1, 17)
                    For i = 0 To row_last - 1
                        ' GetRow returns Nothing for a row that holds no cells, and such rows stay
                        ' empty in the array.
                        row = sheets.GetRow(i)
                        If row IsNot Nothing Then
                            ' LastCellNum is one past the last cell index, and -1 for a row
                            ' without cells, so at most 17 columns (0 to 16) are read. LastCellNum
                            ' 5 gives cell_last 4 and reads columns 0 to 4; LastCellNum -1 gives
                            ' -2, and the loop body does not run.
                            Dim cell_last As Integer = CInt(IIf(17 > row.LastCellNum, row.LastCellNum, 17)) - 1
                            For colIDX = 0 To cell_last
                                currentCell = sheets.GetRow(i).GetCell(colIDX)
                                ' Each cell is stored as its ToString text, so later code sees
                                ' strings, while cells that are missing stay Nothing.
                                If currentCell Is Nothing = False Then sheetValues(i + 1, colIDX + 1) = currentCell.ToString
                            Next
                        End If
                    Next i
                    ' ReDim Preserve grows both arrays by one for each kept sheet and leaves index
                    ' 0 unused, which matches the 1-based values put into シートIDXMap.
                    ReDim Preserve シート配列達(枝番 + 1)
                    ReDim Preserve シート名配列達(枝番 + 1)
                    シート配列達(枝番 + 1) = sheetValues
                    シート名配列達(枝番 + 1) = シート名
                    シートIDXMap.Add(シート名, 枝番 + 1)
                    ' The positions of the constants sheet and the code-list sheet are recorded so
                    ' that later code can reach them directly by index.
                    Select Case シート名
                        Case "★TOOL用コンスタント★"
                            TOOL用コンスタントIDX = 枝番 + 1
                        Case "コード一覧表"
                            コード一覧表IDX = 枝番 + 1
                    End Select

                    枝番 = 枝番 + 1
                End If
                sheets = Nothing
            Next

            ' The workbook is closed and cleared before generation starts, so the Finally block
            ' does not close it a second time; the file stream stays open until the Finally block.
            wb.Close()
            wb = Nothing

            ' 一気にPGM作成 is called only after every kept sheet is in シート配列達, and by then the NPOI
            ' workbook is already closed.
            Call 一気にPGM作成(sw)
        Catch ex As Exception
            MessageBox.Show("システムエラーが発生しました。" & ex.Message & vbCrLf & ex.StackTrace, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            ' Cleanup runs in this order: the file stream, the workbook (still set only when an
            ' exception skipped the normal close), then the log writer, which is set to Nothing so
            ' that the shared field holds no closed writer.
            If fileStream IsNot Nothing Then
                fileStream.Close()
                fileStream = Nothing
            End If
            If wb IsNot Nothing Then
                wb.Close()
                wb = Nothing
            End If
            If sw IsNot Nothing Then
                sw.Close()
                sw = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick the definitions workbook, then opens it in a hidden Excel instance only
    ''' to list its table sheets in SheetNameCmb. The other four buttons are enabled only when that
    ''' listing finishes without an exception.
    ''' </summary>
    Private Sub ExcelNameBtn_Click(sender As Object, e As EventArgs) Handles ExcelNameBtn.Click
        Dim sb As New OpenFileDialog()

        sb.Title = "「Flutter_javaSpringテーブル項目一覧などの定義.xlsx」検索"
        ' An empty box starts the dialog at C:\ with the default workbook name; otherwise the
        ' dialog starts in the current file's folder with that file already selected.
        If ExcelName.Text = "" Then
            sb.InitialDirectory = "C:\"
        Else
            sb.InitialDirectory = Path.GetDirectoryName(ExcelName.Text)
        End If
        If ExcelName.Text = "" Then
            sb.FileName = "Flutter_javaSpringテーブル項目一覧などの定義.xlsx"
        Else
            sb.FileName = ExcelName.Text
        End If
        sb.Filter = "エクセル|*.xlsx"
        sb.FilterIndex = 2
        sb.RestoreDirectory = True
        sb.Multiselect = False
        sb.ShowHelp = False
        sb.ShowReadOnly = False
        sb.ReadOnlyChecked = False

        '[開く]ボタンクリック時
        If (sb.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            ExcelName.Text = sb.FileName
            ' The dialog is disposed on both paths, and Cancel leaves ExcelName.Text, the sheet
            ' list and the buttons unchanged.
            sb.Dispose()
        Else
            sb.Dispose()
            Exit Sub
        End If
        '-------オブジェクト変数宣言
        Dim oXL As Excel.Application = Nothing
        Dim oWB As Excel.Workbook = Nothing
        Dim oSheets As Excel.Sheets = Nothing
        Dim oSheet As Excel.Worksheet = Nothing

        Try
            ' This is the same name check as the other buttons use, here applied to the path the
            ' dialog returned.
            If InStr(Path.GetFileName(ExcelName.Text), ".xlsx") = 0 Then
                MessageBox.Show("エクセル名を指定してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            MessageBox.Show(Path.GetFileName(ExcelName.Text) & "のシート名を取得します" & vbCrLf &
                "★★★PC性能によりますが１分ぐらいがかかります。★★★" & vbCrLf &
                "終了すると「///---ファイル検索が終了しました。---///」が表示されます。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
            '------------　エクセル    ------------
            'Excelオブジェクトを作成
            oXL = CreateObject("Excel.Application")
            'Excel非表示
            oXL.Visible = False
            'ワークブック（エクセルファイルやシートの集合体）を開く
            oWB = oXL.Workbooks.Open(ExcelName.Text)

            'シートを取得(配列)
            oSheets = oWB.Worksheets
            ' The list is rebuilt from nothing on each pick, so sheet names from a workbook chosen
            ' earlier do not remain in it.
            SheetNameCmb.Items.Clear()
            For Each oSheet In oSheets
                ' Sheets named ReadMe, コード一覧表, ★ひな形★ and ★TOOL用コンスタント★ are left out; KoumokuChecks
                ' skips the same four names when it collects table IDs.
                If oSheet.Name <> "ReadMe" And oSheet.Name <> "コード一覧表" And oSheet.Name <> "★ひな形★" And oSheet.Name <> "★TOOL用コンスタント★" Then
                    SheetNameCmb.Items.Add(oSheet.Name)
                    Call CloseXls(oSheet)
                End If
            Next
            ' Setting SelectedIndex to 0 throws when every sheet was filtered out; the Catch then
            ' shows the error, and the assignments below, including the buttons being enabled, do
            ' not run.
            SheetNameCmb.SelectedIndex = 0
            CodeListUpdBtn.Enabled = True
            SheetNameCmb.Enabled = True
            TableChkBtn.Enabled = True
            OtasukeBtn.Enabled = True
            resultBtn.Enabled = True
            エクセルファイル名 = ExcelName.Text
            MessageBox.Show("///---ファイル検索が終了しました。---///", "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("システムエラーが発生しました。" & ex.Message & vbCrLf & ex.StackTrace, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Call CloseXls(oSheet)
            Call CloseXls(oSheets)
            '   Excel解放
            If Not (oWB Is Nothing) Then
                ' Close(False) discards changes, because this pass only reads sheet names.
                oWB.Close(False)
                Call CloseXls(oWB)
            End If
            If Not (oXL Is Nothing) Then
                oXL.Quit()
                Call CloseXls(oXL)
            End If
        End Try

    End Sub

    ' コードID一覧定義更新処理  
    Public Sub コードID一覧定義更新(ByVal oXL As Excel.Application, ByVal oWB As Excel.Workbook, ByVal oSheets As Excel.Sheets, ByVal DirectoryName As String)
        ' Rebuilds the ★コードＩＤ一覧★ list on the constants sheet from the コード一覧表 sheet in three passes
        ' that start at sheet row 7. The first pass collects table IDs, the second renames
        ' clashing KEY item IDs, and the third checks each code row and writes one entry for each
        ' accepted row. Problems go to MsgAndFile, both on screen and in the log. Edits are made
        ' only in the open workbook, which the caller saves.
        Dim toolSheet As Excel.Worksheet = Nothing
        Dim cdSheet As Excel.Worksheet = Nothing
        Dim コードId一覧 As Excel.Range = Nothing
        Dim toolCells As Excel.Range = Nothing
        Dim cells As Excel.Range = Nothing
        Dim rowIdx As Integer
        Dim colCnt As Object
        ' colList holds the trimmed, lower-cased table IDs from column H; only its keys are used,
        ' for lookups that ignore case.
        Dim colList As New Dictionary(Of String, String)
        ' Every Range obtained through RngStackFunc is kept here (for reads) or in RngStackInsert
        ' (for writes), so that the Finally block can release each COM reference; a COM reference
        ' that is never released can keep the hidden Excel process alive after Quit.
        Dim RngStack As New System.Collections.Generic.Stack(Of Excel.Range)
        Dim RngStackInsert As New System.Collections.Generic.Stack(Of Excel.Range)
        Dim daimei As String
        Dim tableId As String
        Dim DaimeiNm As String
        Try
            ' This is the same append-mode Shift_JIS log that the other jobs use; when it cannot
            ' be opened, the method returns without touching the workbook.
            sw = New System.IO.StreamWriter(DirectoryName & "\チェック及び実行結果メッセージ.txt", True, System.Text.Encoding.GetEncoding("shift_jis"))
        Catch ex As Exception
            MessageBox.Show(DirectoryName & "\チェック及び実行結果メッセージ.txtを開くことが出来ませんでした。" & vbCrLf &
                            "閉じてからボタン押下してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Try
            sw.WriteLine(vbCrLf & "■＝＝＝＝<<" & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & "　コードID一覧定義更チェック結果>>＝＝＝＝")

            Dim ary_lrgmidsml_daimei As String = ""
            Dim ary_lrgmidsml_tablekey1id As String = ""
            ' Both sheets are looked up by name, and a missing one raises an exception, which is
            ' logged and rethrown below.
            toolSheet = oSheets("★TOOL用コンスタント★")
            コードId一覧 = toolSheet("★コードＩＤ一覧★")
            cdSheet = oSheets("コード一覧表")
            cdSheet.Activate()
            toolCells = toolSheet.Cells
            cells = cdSheet.Cells
            ' rowIdx is an offset from sheet row 7, the first data row of the code list, and each
            ' of the three passes restarts it at 0.
            rowIdx = 0

            '更新される前の既存のコード一覧表を確認
            daimei = RngStackFunc(RngStack, cells(7 + rowIdx, 4)).Text.ToString
            tableId = RngStackFunc(RngStack, cells(7 + rowIdx, 8)).Text.ToString
            DaimeiNm = RngStackFunc(RngStack, cells(7 + rowIdx, 10)).Text.ToString
            ' The scan continues while column D or column J of the current row has text; the first
            ' row where both are empty ends it, even if rows further down are filled.
            Do While daimei <> "" Or DaimeiNm <> ""
                If tableId <> "" Then
                    ' Repeated table IDs are skipped, since Dictionary.Add would throw on a
                    ' duplicate key.
                    If colList.ContainsKey(Trim(LCase(tableId))) = False Then
                        colList.Add(Trim(LCase(tableId)), Trim(LCase(tableId)))
                    End If
                End If
                rowIdx = rowIdx + 1
                daimei = RngStackFunc(RngStack, cells(7 + rowIdx, 4)).Text.ToString
                tableId = RngStackFunc(RngStack, cells(7 + rowIdx, 8)).Text.ToString
                DaimeiNm = RngStackFunc(RngStack, cells(7 + rowIdx, 10)).Text.ToString
            Loop
            rowIdx = 0
            daimei = RngStackFunc(RngStack, cells(7 + rowIdx, 4)).Text.ToString
            tableId = RngStackFunc(RngStack, cells(7 + rowIdx, 8)).Text.ToString
            DaimeiNm = RngStackFunc(RngStack, cells(7 + rowIdx, 10)).Text.ToString
            ' The second pass covers the same rows: a KEY item ID in column J that matches any
            ' collected table ID, ignoring case and outer spaces, gets "_cd" appended. It has to
            ' be a separate pass because the matching table ID may sit in a later row than the KEY
            ' item ID.
            Do While daimei <> "" Or DaimeiNm <> ""
                If DaimeiNm <> "" Then
                    If colList.ContainsKey(Trim(LCase(DaimeiNm))) = True Then
                        Call MsgAndFile("「コード一覧表」シートの「KEY項目ID」=""" & DaimeiNm & """はテーブルIDとして使用されています。" & vbCrLf &
                                 "強制的に「KEY項目ID」＋""_cd""に変更します。", sw, MessageBoxIcon.Warning)
                        ' The write goes through RngStackInsert so that this Range is released
                        ' too; the renamed value is still non-empty, so it does not change where
                        ' the loop stops.
                        RngStackFunc(RngStackInsert, cells(7 + rowIdx, 10)).Value = DaimeiNm & "_cd"
                    End If
                End If
                rowIdx = rowIdx + 1
                daimei = RngStackFunc(RngStack, cells(7 + rowIdx, 4)).Text.ToString
                tableId = RngStackFunc(RngStack, cells(7 + rowIdx, 8)).Text.ToString
                DaimeiNm = RngStackFunc(RngStack, cells(7 + rowIdx, 10)).Text.ToString
            Loop

            コードId一覧.ClearContents()

            Dim columnCount As Long = コードId一覧.Columns.Count ' コードID一覧の列数
            Dim rowCount As Long = コードId一覧.Rows.Count       ' コードID一覧の行数
            ' col and row give the top-left cell of the named range, and entry n (counted from 0
            ' in colCnt) is written at row + n in that column. The list therefore grows downward
            ' whatever the old range's size, while ClearContents only emptied the old range.
            Dim col As Integer = コードId一覧.Column             ' コードID一覧の初期列
            Dim row As Integer = コードId一覧.Row                ' コードID一覧の初期行

            rowIdx = 0
            ' colCnt counts the rows that pass the outer test below, whether an entry was written
            ' for them or an error was reported, so both the entry positions and the final range
            ' size follow this count.
            colCnt = 0
            Do While RngStackFunc(RngStack, cells(7 + rowIdx, 4)).Text.ToString <> "" Or RngStackFunc(RngStack, cells(7 + rowIdx, 10)).Text.ToString <> ""

                ' A row is handled only when A and B are both filled (a code ID row) or F and G
                ' are both filled (a hierarchy row); any other row in the scan is skipped and does
                ' not advance colCnt.
                If (RngStackFunc(RngStack, cells(7 + rowIdx, 1)).Text.ToString <> "" And RngStackFunc(RngStack, cells(7 + rowIdx, 2)).Text.ToString <> "") _
                    Or (RngStackFunc(RngStack, cells(7 + rowIdx, 6)).Text.ToString <> "" And RngStackFunc(RngStack, cells(7 + rowIdx, 7)).Text.ToString <> "") Then

                    ' When column B is filled, the row starts a code ID, and A and B are
                    ' remembered for the hierarchy rows that follow with B left empty.
                    If RngStackFunc(RngStack, cells(7 + rowIdx, 2)).Text.ToString <> "" Then
                        ary_lrgmidsml_daimei = RngStackFunc(RngStack, cells(7 + rowIdx, 1)).Text.ToString
                        ary_lrgmidsml_tablekey1id = RngStackFunc(RngStack, cells(7 + rowIdx, 2)).Text.ToString

                        '「コードID一覧定義更新」更新されたのを参照するコード一覧表を確認
                        If (RngStackFunc(RngStack, cells(7 + rowIdx, 6)).Text.ToString <> "" And RngStackFunc(RngStack, cells(7 + rowIdx, 7)).Text.ToString <> "") Then

                            ' A code ID row that also carries F and G must leave D empty and have
                            ' G equal to 大分類; any other combination only reports an error and
                            ' writes nothing.
                            If RngStackFunc(RngStack, cells(7 + rowIdx, 4)).Text.ToString = "" Then
                                If RngStackFunc(RngStack, cells(7 + rowIdx, 7)).Text.ToString = "大分類" Then

                                    ' B must be "ary_lrgmidsml_" followed by the table ID in
                                    ' column H. The prefix is 14 characters long, so B
                                    ' "ary_lrgmidsml_item" passes only when H is "item", taken as
                                    ' the rightmost Len(B) − 14 characters.
                                    If Strings.Left(ary_lrgmidsml_tablekey1id, Len("ary_lrgmidsml_")) <> "ary_lrgmidsml_" Then
                                        Call MsgAndFile("「コード一覧表」の" & 7 + rowIdx & "行目：「コード一覧表」のB列（コードID）は「""ary_lrgmidsml_""大分類のテーブルID」にしてください。", sw, MessageBoxIcon.Error)
                                    ElseIf RngStackFunc(RngStack, cells(7 + rowIdx, 8)).Text.ToString <> Strings.Right(ary_lrgmidsml_tablekey1id, Len(ary_lrgmidsml_tablekey1id) - Len("ary_lrgmidsml_")) Then
                                        Call MsgAndFile("「コード一覧表」の" & 7 + rowIdx & "行目：「コード一覧表」のB列（コードID）は「""ary_lrgmidsml_""大分類のテーブルID」にしてください。", sw, MessageBoxIcon.Error)
                                    ElseIf Trim(RngStackFunc(RngStack, cells(7 + rowIdx, 10)).Text.ToString) = "" Or Trim(RngStackFunc(RngStack, cells(7 + rowIdx, 11)).Text.ToString) = "" Then
                                        ' J and K are trimmed before the test, so a cell that
                                        ' holds only spaces counts as missing.
                                        Call MsgAndFile("「コード一覧表」の" & 7 + rowIdx & "行目：「コード一覧表」のJ列（KEY項目ID）、K列（分類名の項目ID）を指定してください。",
                                                        sw, MessageBoxIcon.Error)

                                    Else
                                        ' Entry format is A.F.G.B. A row without F and G is
                                        ' written as A.B by the outer Else below.
                                        RngStackFunc(RngStackInsert, toolCells(row + colCnt, col)).Value = ary_lrgmidsml_daimei & "." & RngStackFunc(RngStack, cells(7 + rowIdx, 6)).Text.ToString & "." & RngStackFunc(RngStack, cells(7 + rowIdx, 7)).Text.ToString & "." & ary_lrgmidsml_tablekey1id
                                    End If

                                Else
                                    Call MsgAndFile("「コード一覧表」の" & 7 + rowIdx & "行目：「コード一覧表」のG列（大分類／中分類／小分類）は大分類から記述してください。", sw, MessageBoxIcon.Error)
                                End If
                            Else
                                Call MsgAndFile("「コード一覧表」の" & 7 + rowIdx & "行目：「コード一覧表」のG列（大分類／中分類／小分類）を設定したときはD列（値）を設定しないでください。", sw, MessageBoxIcon.Error)
                            End If
                        Else
                            ' A plain code row, without the F and G pair, writes A.B: A "x" and B
                            ' "y" give the entry "x.y".
                            RngStackFunc(RngStackInsert, toolCells(row + colCnt, col)).Value = ary_lrgmidsml_daimei & "." & ary_lrgmidsml_tablekey1id
                        End If
                    Else
                        ' With B empty, the row continues the last remembered code ID, and its
                        ' entry reuses the remembered A and B together with this row's F and G.
                        If RngStackFunc(RngStack, cells(7 + rowIdx, 7)).Text.ToString <> "" And ary_lrgmidsml_daimei <> "" Then

                            Dim ary_lrgmidsml As String = RngStackFunc(RngStack, cells(7 + rowIdx, 7)).Text.ToString
                            If ary_lrgmidsml = "大分類" Or ary_lrgmidsml = "中分類" Or ary_lrgmidsml = "小分類" Then
                                ' Order rule: 大分類 is never accepted on a continuation row, 中分類
                                ' needs 大分類 in column G of the row directly above, and 小分類 needs
                                ' 中分類 in column G two rows above.
                                If (ary_lrgmidsml = "大分類" Or (ary_lrgmidsml = "中分類" And RngStackFunc(RngStack, cells(7 + rowIdx - 1, 7)).Text.ToString <> "大分類")) _
                                    Or (ary_lrgmidsml = "小分類" And RngStackFunc(RngStack, cells(7 + rowIdx - 2, 7)).Text.ToString <> "中分類") Then

                                    Call MsgAndFile("「コード一覧表」の" & 7 + rowIdx & "行目：「コード一覧表」のG列（大分類／中分類／小分類）は「大分類」「中分類」「小分類」の順に記述してください。" & vbCrLf &
                                                    "「大分類」は主キー１つ、「中分類」は主キー２つ、「小分類」は主キー３つ、主キー数固定です。" _
                                        , sw, MessageBoxIcon.Error)
                                ElseIf (ary_lrgmidsml = "中分類" Or ary_lrgmidsml = "小分類") And Trim(RngStackFunc(RngStack, cells(7 + rowIdx + 1, 10)).Text.ToString) = "" Then
                                    ' The J checks look ahead: 中分類 and 小分類 need a KEY item ID in
                                    ' column J of the next row, and 小分類 also in the row after
                                    ' that; the message names the row that lacks it.
                                    Call MsgAndFile("「コード一覧表」の" & 7 + rowIdx + 1 & "行目：「コード一覧表」のJ列（KEY項目ID)を指定してください。", sw, MessageBoxIcon.Error)
                                ElseIf ary_lrgmidsml = "小分類" And Trim(RngStackFunc(RngStack, cells(7 + rowIdx + 2, 10)).Text.ToString) = "" Then
                                    Call MsgAndFile("「コード一覧表」の" & 7 + rowIdx + 2 & "行目：「コード一覧表」のJ列（KEY項目ID)を指定してください。", sw, MessageBoxIcon.Error)
                                Else
                                    RngStackFunc(RngStackInsert, toolCells(row + colCnt, col)).Value = ary_lrgmidsml_daimei & "." & RngStackFunc(RngStack, cells(7 + rowIdx, 6)).Text.ToString & "." & RngStackFunc(RngStack, cells(7 + rowIdx, 7)).Text.ToString & "." & ary_lrgmidsml_tablekey1id
                                End If
                            Else
                                Call MsgAndFile("「コード一覧表」の" & 7 + rowIdx & "行目：「コード一覧表」のG列（大分類／中分類／小分類）は「大分類」「中分類」「小分類」のいずれかにしてください。", sw, MessageBoxIcon.Error)
                            End If
                        ElseIf RngStackFunc(RngStack, cells(7 + rowIdx, 7)).Text.ToString <> "" And ary_lrgmidsml_daimei = "" Then
                            Call MsgAndFile("「コード一覧表」の" & 7 + rowIdx & "行目：「コード一覧表」のG列（大分類／中分類／小分類）のためのコードIDが指定されていないみたいです。", sw, MessageBoxIcon.Error)
                        Else
                            ary_lrgmidsml_daimei = ""
                            ary_lrgmidsml_tablekey1id = ""
                        End If
                    End If

                    colCnt = colCnt + 1

                End If

                ' rowIdx advances for every scanned row, so at loop exit 7 + rowIdx is the first
                ' row where D and J are both empty, which is the row the closing message reports.
                rowIdx = rowIdx + 1
            Loop

            If colCnt = 0 Then
                ' With no entries written, the name covers one cell; otherwise it covers the entries
                ' written. For example, row 3, col 11 and colCnt 5 give R3C11:R7C11.
                ' ActiveWorkbook is the only workbook open in this hidden instance.
                oXL.ActiveWorkbook.Names.Add("★コードＩＤ一覧★", "=★TOOL用コンスタント★!R" & row & "C" & col & ":" & "R" & row & "C" & col)
            Else
                ' Names.Add with a name that already exists redefines it, which is how the named
                ' range takes the size of the rebuilt list.
                oXL.ActiveWorkbook.Names.Add("★コードＩＤ一覧★", "=★TOOL用コンスタント★!R" & row & "C" & col & ":" & "R" & row + colCnt - 1 & "C" & col)
            End If

            Call MsgAndFile("///---コードID一覧定義更新処理が終了しました。---///" & vbCrLf &
                            CStr(7 + rowIdx) & "行目のC列、J列が空なので以降行はチェックしていません。OKですか？" & vbCrLf &
                            "NGならC列、J列どちらかに値を入れて当チェックをしてください。" & vbCrLf &
                            "★★★重要：エクセルは書き換えがあれば書き換わっています！！★★★" & vbCrLf &
                            "「チェック及び実行結果メッセージ.txt」を確認し、途中、エラーや内容変更メッセージが" & vbCrLf &
                            "表示された場合、エラー修正や変更確認後再度ボタンを押下してください。" & vbCrLf &
                            "途中、エラーや内容変更メッセージがなくなるまで当チェックを繰り返してください。！", sw, MessageBoxIcon.Information)

        Catch ex As Exception
            ' The exception is logged with its stack trace and rethrown so that the button handler
            ' shows it; the Finally block still closes the log and releases each collected Range.
            sw.WriteLine("エラー発生: " & ex.Message & vbCrLf & ex.StackTrace & vbCrLf)
            Throw
        Finally
            colList = Nothing
            oXL.EnableEvents = True
            If sw IsNot Nothing Then
                sw.Close()
                sw = Nothing
            End If
            ' Both stacks are emptied before the sheet and range variables are released, so that
            ' no cell Range obtained during the passes is still referenced.
            Call RngStackCloseFunc(RngStack)
            Call RngStackCloseFunc(RngStackInsert)
            Call CloseXls(toolCells)
            Call CloseXls(cells)
            Call CloseXls(コードId一覧)
            Call CloseXls(toolSheet)
            Call CloseXls(cdSheet)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the Range it was given unchanged after pushing it onto s twice, so a cell access can
    ''' be wrapped inline and still be recorded for release; RngStackCloseFunc later pops and
    ''' releases each recorded reference.
    ''' </summary>
    Private Function RngStackFunc(ByVal s As System.Collections.Generic.Stack(Of Excel.Range), ByVal Rng As Excel.Range) As Excel.Range
        Dim R As Excel.Range
        s.Push(Rng)
        R = Rng
        s.Push(R)
        Return R
    End Function
    ''' <summary>
    ''' Pops until the stack is empty and sends each item to CloseXls; a reference pushed twice
    ''' reaches CloseXls twice, and CloseXls swallows any exception this raises.
    ''' </summary>
    Private Sub RngStackCloseFunc(ByVal s As System.Collections.Generic.Stack(Of Excel.Range))
        Dim objCom As Object

        Do While s.Count > 0
            objCom = s.Pop
            Call CloseXls(objCom)
        Loop
    End Sub
    ''' <summary>
    ''' Checks and normalises one table-definition sheet: the header cells in rows 1 and 3, and the
    ''' item rows from row 10 down to the last filled row. Cells are first converted to half-width
    ''' and trimmed, then each cell goes through KouMokuCheck, and then the sheet-wide rules run:
    ''' unique item IDs, no clash with other sheets' table IDs, consecutive PK numbers, and the
    ''' search settings. Some values are corrected in place with a warning, and every finding goes
    ''' through MsgAndFileOnCells.
    ''' </summary>
    Private Sub KoumokuChecks(ByVal oXL As Excel.Application, ByVal oWB As Excel.Workbook, ByVal oSheets As Excel.Sheets, ByVal DirectoryName As String, _
                    ByVal SheetName As String)
        Dim ws1 As Worksheet = Nothing
        Dim cells As Excel.Range = Nothing
        Dim shtnRow As Object
        Dim shtnMaxRow As Object = 0
        Dim shtnCol As Object
        Dim シーケンス件数 As Integer = 0
        Dim tableKeyNum As Object = 0
        Dim koumokuId As New Dictionary(Of String, String)
        Dim tableListDic As New Dictionary(Of String, String)
        Dim pkarray() As String
        Dim maruSerchFlg As Object
        Dim i As Object

        Dim ws_cd As Worksheet = Nothing
        Dim i_Idx As Integer

        Try
            sw = New System.IO.StreamWriter(DirectoryName & "\チェック及び実行結果メッセージ.txt", True, System.Text.Encoding.GetEncoding("shift_jis"))
        Catch ex As Exception
            MessageBox.Show(DirectoryName & "\チェック及び実行結果メッセージ.txtを開くことが出来ませんでした。" & vbCrLf &
                            "閉じてからボタン押下してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Try
            sw.WriteLine(vbCrLf & "■＝＝＝＝<<" & DateTime.Now.ToString(" yyyy/MM/dd HH:mm:ss") & "　テーブル定義入力確認チェック結果>>＝＝＝＝")

            ws1 = oSheets(SheetName)
            ws1.Activate()
            ' Event procedures in the workbook do not run for the many cell writes that follow.
            oXL.EnableEvents = False
            '列の入力されている最大値
            cells = ws1.Cells
            ' shtnMaxRow becomes the lowest row between 10 and 400 that holds any non-blank text
            ' in columns A to Q, and stays 10 for a sheet with no item rows; every later row loop
            ' stops at it. The last text being in row 57, in any column, gives 57.
            shtnMaxRow = 10
            For shtnCol = 1 To 17
                For shtnRow = 10 To 400
                    If Trim(cells(shtnRow, shtnCol).Text.ToString) <> "" Then
                        If shtnRow > shtnMaxRow Then
                            shtnMaxRow = shtnRow
                        End If
                    End If
                Next
            Next


            MsgAndFileOnCells(SheetName, Nothing, "半角でなければいけない項目に全角が入っていると困るので、全角→半角変換してからチェックします。" & vbCrLf &
"かつ、桁固定指定列は自動的に設定しなおします。" & vbCrLf &
"その他、正しくないものは自動的に書き換えます。", sw, MessageBoxIcon.Information)

            ' Text is the displayed string, so writing it back as Value stores the displayed form;
            ' vbNarrow turns full-width letters, digits and symbols into half-width ones, so "ＡＢＣ"
            ' becomes "ABC".
            cells(1, 3).Value = Trim(StrConv(cells(1, 3).Text.ToString, vbNarrow))
            cells(1, 5).Value = Trim(StrConv(cells(1, 5).Text.ToString, vbNarrow))
            cells(3, 5).Value = Trim(StrConv(cells(3, 5).Text.ToString, vbNarrow))
            cells(3, 3).Value = Trim(StrConv(cells(3, 3).Text.ToString, vbNarrow))
            cells(3, 5).Value = Trim(StrConv(cells(3, 5).Text.ToString, vbNarrow))
            For shtnRow = 10 To shtnMaxRow
                cells(shtnRow, 2).Value = Trim(StrConv(cells(shtnRow, 2).Text.ToString, vbNarrow))
                cells(shtnRow, 4).Value = Trim(StrConv(cells(shtnRow, 4).Text.ToString, vbNarrow))
                cells(shtnRow, 5).Value = Trim(StrConv(cells(shtnRow, 5).Text.ToString, vbNarrow))
                cells(shtnRow, 6).Value = Trim(cells(shtnRow, 6).Text.ToString)
                cells(shtnRow, 7).Value = Trim(StrConv(cells(shtnRow, 7).Text.ToString, vbNarrow))
                cells(shtnRow, 8).Value = Trim(cells(shtnRow, 8).Text.ToString)
                cells(shtnRow, 9).Value = Trim(cells(shtnRow, 9).Text.ToString)
                cells(shtnRow, 9).Interior.ColorIndex = XlColorIndex.xlColorIndexNone
                cells(shtnRow, 10).Value = Trim(cells(shtnRow, 10).Text.ToString)
                cells(shtnRow, 11).Value = Trim(cells(shtnRow, 11).Text.ToString)
                cells(shtnRow, 11).Interior.ColorIndex = XlColorIndex.xlColorIndexNone
                cells(shtnRow, 12).Value = Trim(cells(shtnRow, 12).Text.ToString)
                cells(shtnRow, 14).Value = Trim(StrConv(cells(shtnRow, 14).Text.ToString, vbNarrow))
                cells(shtnRow, 15).Value = Trim(cells(shtnRow, 15).Text.ToString)
                cells(shtnRow, 16).Value = Trim(cells(shtnRow, 16).Text.ToString)
                cells(shtnRow, 17).Value = Trim(StrConv(cells(shtnRow, 17).Text.ToString, vbNarrow))
            Next

            'テーブルID
            If Len(cells(1, 3).Text.ToString) > 1 And Len(cells(1, 3).Text.ToString) < 64 Then
                ' The length must be 2 to 63 characters; within that range the names USER and SEQ
                ' are refused in any letter case, while a name outside the range gets only the
                ' length error.
                If UCase(cells(1, 3).Text.ToString) = "USER" Then
                    Call MsgAndFileOnCells(SheetName, cells(1, 3), "『USER』テーブルはログイン管理のために固定的に使用しているので登録禁止です。" _
                                 & "テーブル名を変更してください。",
                                sw, MessageBoxIcon.Error)
                End If
                If UCase(cells(1, 3).Text.ToString) = "SEQ" Then
                    Call MsgAndFileOnCells(SheetName, cells(1, 3), "『SEQ』テーブルは固定的に使用しているので登録禁止です。" _
                                 & "テーブル名を変更してください。",
                                sw, MessageBoxIcon.Error)
                End If
            Else
                Call MsgAndFileOnCells(SheetName, cells(1, 3), "テーブルID（テーブル名）は、２文字以上63文字以下にしてください。",
                              sw, MessageBoxIcon.Error)
            End If
            'テーブル略名
            If Len(cells(1, 5).Text.ToString) > 0 And Len(cells(1, 5).Text.ToString) < 4 Then
                ' The abbreviation must be 1 to 3 characters long and start with a letter from A
                ' to Z after UCase, so a value such as "1AB" fails the letter test.
                If Not (UCase(Strings.Left(cells(1, 5).Text.ToString, 1)) >= "A" And UCase(Strings.Left(cells(1, 5).Text.ToString, 1)) <= "Z") Then
                    Call MsgAndFileOnCells(SheetName, cells(1, 5), "頭１バイトは半角英字で設定してください。", sw, MessageBoxIcon.Error)
                End If
            Else
                Call MsgAndFileOnCells(SheetName, cells(1, 5), "テーブル略名を３文字以内で設定してください。",
                              sw, MessageBoxIcon.Error)
            End If
            'DBMS
            If cells(3, 5).Text.ToString <> "MySQL" Then
                ' Any DBMS value other than exactly "MySQL" is reported and replaced, so
                ' KouMokuCheck's MySQL attribute rules always apply afterward.
                Call MsgAndFileOnCells(SheetName, cells(3, 5), "DBMSに""MySQL""を設定してください。" & vbCrLf &
                                  "「MySQL」に変更します。",
                              sw, MessageBoxIcon.Warning)
                cells(3, 5).Value = "MySQL"
            End If
            'スキーマ名
            If Len(cells(3, 3).Text.ToString) > 0 And Len(cells(3, 3).Text.ToString) < 64 Then
                If Not (UCase(Strings.Left(cells(3, 3).Text.ToString, 1)) >= "A" And UCase(Strings.Left(cells(3, 3).Text.ToString, 1)) <= "Z") Then
                    Call MsgAndFileOnCells(SheetName, cells(3, 3), "頭１バイトは半角英字で設定してください。", sw, MessageBoxIcon.Error)
                End If
            Else
                Call MsgAndFileOnCells(SheetName, cells(3, 3), "スキーマ名を１文字以上63文字以下で設定してください。", sw, MessageBoxIcon.Error)
            End If

            ' KouMokuCheck runs for every cell of columns 1 to 17 in rows 10 to shtnMaxRow, one
            ' column at a time; シーケンス件数 is passed ByRef so that sequence kinds are counted across
            ' the whole sheet.
            maruSerchFlg = 0
            For shtnCol = 1 To 17
                For shtnRow = 10 To shtnMaxRow
                    Call KouMokuCheck(cells(shtnRow, shtnCol), シーケンス件数, oSheets, SheetName, sw)
                Next
            Next

            For shtnRow = 10 To shtnMaxRow
                If UCase(cells(shtnRow, 4).Text.ToString) <> "" Then

                    ' Item IDs in column D are compared in upper case, so "code" and "CODE" count
                    ' as the same ID; only the second and later occurrences are reported, and "ID"
                    ' itself is refused.
                    If koumokuId.ContainsKey(UCase(cells(shtnRow, 4).Text.ToString)) = True Then
                        Call MsgAndFileOnCells(SheetName, cells(shtnRow, 4), "項目名(ID)=「" & cells(shtnRow, 4).Text.ToString & "」はすでに使用されています。", sw, MessageBoxIcon.Error)
                    Else
                        koumokuId.Add(UCase(cells(shtnRow, 4).Text.ToString), UCase(cells(shtnRow, 4).Text.ToString))
                        If UCase(cells(shtnRow, 4).Text.ToString) = "ID" Then
                            Call MsgAndFileOnCells(SheetName, cells(shtnRow, 4), "項目名(ID)=「" & cells(shtnRow, 4).Text.ToString & "」は禁止です。（ENTITYクラスのPK取得メソッドを『getID』で作成しているため。）", sw, MessageBoxIcon.Error)
                        End If
                    End If

                End If
            Next shtnRow

            ' Builds a map from each table sheet's upper-cased, trimmed C1 value to the sheet's
            ' name across the whole workbook, skipping the four special sheets; when two sheets
            ' share a value, the first in tab order is kept.
            For i_Idx = 1 To oSheets.Count
                With oSheets(i_Idx)
                    ws_cd = oSheets(i_Idx)
                    If ws_cd.Name <> "ReadMe" And ws_cd.Name <> "コード一覧表" And ws_cd.Name <> "★ひな形★" And ws_cd.Name <> "★TOOL用コンスタント★" Then
                        Dim rngs1 As Excel.Range
                        With ws_cd
                            rngs1 = ws_cd.Cells
                        End With
                        If Trim(UCase(rngs1(1, 3).Text.ToString)) <> "" Then
                            If tableListDic.ContainsKey(Trim(UCase(rngs1(1, 3).Text.ToString))) = False Then
                                tableListDic.Add(Trim(UCase(rngs1(1, 3).Text.ToString)), ws_cd.Name)
                            End If
                        End If
                    End If
                End With
            Next i_Idx

            ' An item ID equal to any table ID, including this sheet's own, gets "_CD" appended
            ' with a warning: C1 "order" on some sheet and D "Order" here give "Order_CD".
            For shtnRow = 10 To shtnMaxRow
                If tableListDic.ContainsKey(UCase(cells(shtnRow, 4).Text.ToString)) = True Then
                    Call MsgAndFileOnCells(SheetName, cells(shtnRow, 4), "項目名(ID)=「" & cells(shtnRow, 4).Text.ToString & "」は" & tableListDic(UCase(cells(shtnRow, 4).Text.ToString)) & "シートのテーブルIDとして使用されています。" & vbCrLf &
                            "強制的に「項目名(ID)」＋""_CD""に変更します。", sw, MessageBoxIcon.Warning)
                    cells(shtnRow, 4).Value = cells(shtnRow, 4).Text.ToString & "_CD"
                End If
            Next shtnRow

            'PK列（ENTITYクラスのData型と mapperの<ID column=""を生成するためのPK順）の指定がない
            tableKeyNum = 0
            ' tableKeyNum ends as the highest numeric value found in column E, and 0 means that no
            ' PK is set at all.
            For shtnRow = 10 To shtnMaxRow
                If IsNumeric(cells(shtnRow, 5).Text.ToString) Then
                    If CInt(cells(shtnRow, 5).Text.ToString) > tableKeyNum Then
                        tableKeyNum = CInt(cells(shtnRow, 5).Text.ToString)
                    End If
                End If
            Next shtnRow

            If tableKeyNum = 0 Then
                Call MsgAndFileOnCells(SheetName, cells(10, 5), "PK列にPKに最低１つは指定してください。",
                              sw, MessageBoxIcon.Error)
            Else
                ' pkarray has slots 0 to tableKeyNum; each numeric PK number fills its slot with
                ' the lower-cased item ID, and a second row with the same number is reported. Slot
                ' 0 is not checked.
                ReDim pkarray(tableKeyNum)

                For shtnRow = 10 To shtnMaxRow
                    If IsNumeric(cells(shtnRow, 5).Text.ToString) Then
                        If pkarray(cells(shtnRow, 5).Text.ToString) = "" Then
                            pkarray(cells(shtnRow, 5).Text.ToString) = LCase(cells(shtnRow, 4).Text.ToString)
                        Else
                            Call MsgAndFileOnCells(SheetName, cells(shtnRow, 5), LCase(cells(shtnRow, 4).Text.ToString) & "に指定した、PK列「" _
                                          & cells(shtnRow, 5).Text.ToString & "」はすでに使用されています。", sw, MessageBoxIcon.Error)
                        End If
                    End If
                Next

                ' Every number from 1 up to the highest must be used: PK values 1 and 3 give
                ' tableKeyNum 3, leave slot 2 empty, and report "2" as missing.
                For i = 1 To UBound(pkarray, 1)
                    If pkarray(i) = "" Then
                        Call MsgAndFileOnCells(SheetName, Nothing, "PK列に「" & i & "」が指定されていません。PK列は１からの連番にしてください。",
                                      sw, MessageBoxIcon.Error)
                    End If
                Next i
            End If


            maruSerchFlg = False
            ' Column N (search order) and column O (match condition) must be set together;
            ' maruSerchFlg records whether any row has a search order, and at least one is
            ' required.
            For shtnRow = 10 To shtnMaxRow
                If (cells(shtnRow, 14).Text.ToString) <> "" Then
                    maruSerchFlg = True
                    If (cells(shtnRow, 15).Text.ToString) = "" Then
                        Call MsgAndFileOnCells(SheetName, cells(shtnRow, 15), "検索項目一致条件を指定してください。",
                                      sw, MessageBoxIcon.Error)
                    End If
                ElseIf (cells(shtnRow, 15).Text.ToString) <> "" Then
                    Call MsgAndFileOnCells(SheetName, cells(shtnRow, 15), "検索項目一致条件を指定したときは検索項目順を指定してください。",
                                  sw, MessageBoxIcon.Error)
                End If
            Next shtnRow

            If maruSerchFlg = False Then
                Call MsgAndFileOnCells(SheetName, cells(10, 14), "検索項目順に最低１つは指定してください。",
                              sw, MessageBoxIcon.Error)
            End If

            Call MsgAndFileOnCells(SheetName, Nothing, "///---チェック終了しました。---///" & vbCrLf &
                          "★★★重要：エクセルは書き換えがあれば書き換わっています！！★★★" & vbCrLf &
                          "「チェック及び実行結果メッセージ.txt」を確認し、途中、エラーや内容変更メッセージが" & vbCrLf &
                          "表示された場合、エラー修正や変更確認後再度ボタンを押下してください。" & vbCrLf &
                          "途中、エラーや内容変更メッセージがなくなるまで当チェックを繰り返してください。！", sw, MessageBoxIcon.Information)

        Catch ex As Exception
            sw.WriteLine("エラー発生: " & ex.Message & vbCrLf & ex.StackTrace & vbCrLf)
            Throw
        Finally
            koumokuId = Nothing
            tableListDic = Nothing
            If sw IsNot Nothing Then
                sw.Close()
                sw = Nothing
            End If
            Call CloseXls(cells)
            Call CloseXls(ws1)
        End Try

    End Sub

    ''' <summary>
    ''' Applies the per-cell rules to one cell of an item row, choosing them by Target.Column, while
    ''' the timestamp rule at the top runs for every column. The rules read and rewrite other cells
    ''' in the same row through c1, so a value forced by one column's rule is what later columns
    ''' see. The sheet and Cells objects are fetched again on each call and released in the Finally
    ''' block.
    ''' </summary>
    Public Sub KouMokuCheck(ByVal Target As Excel.Range, ByRef シーケンス件数 As Integer, ByVal oSheets As Excel.Sheets, ByVal SheetName As String, ByVal sw As System.IO.StreamWriter)
        Dim ws1 As Worksheet = oSheets(SheetName)
        Dim c1 As Excel.Range = ws1.Cells
        Dim cd_sheet As Worksheet = Nothing
        Dim ws_cd As Excel.Range = Nothing

        Try

            ' A column C value of 登録日時 or 更新日時 forces J to タイムスタンプ, and タイムスタンプ in any other row
            ' becomes 年月日[yyyy/mm/dd]. This block runs for all 17 columns of a row, so only the
            ' first call changes anything and the later calls find J already consistent.
            If c1(Target.Row, 3).Text.ToString = "登録日時" Or c1(Target.Row, 3).Text.ToString = "更新日時" Then
                If c1(Target.Row, 10).Text.ToString <> "タイムスタンプ" Then
                    Call MsgAndFileOnCells(SheetName, c1(Target.Row, 10), "項目名（日本語）に登録日時、更新日時を指定したときの「項目チェック内容」はタイムスタンプを指定します。" & vbCrLf &
                                  "強制的に「タイムスタンプ」に変更します。", sw, MessageBoxIcon.Warning)
                    c1(Target.Row, 10).Value = "タイムスタンプ"
                End If
            Else
                If c1(Target.Row, 10).Text.ToString = "タイムスタンプ" Then
                    Call MsgAndFileOnCells(SheetName, c1(Target.Row, 10), "項目名（日本語）に登録日時、更新日時以外を指定したときは「項目チェック内容」にタイムスタンプを指定できません。" & vbCrLf &
                                  "強制的に「年月日[yyyy/mm/dd]」に変更します。", sw, MessageBoxIcon.Warning)
                    c1(Target.Row, 10).Value = "年月日[yyyy/mm/dd]"
                End If
            End If

            If Target.Column = 5 And Target.Row >= 10 Then
                If c1(Target.Row, 5).Text.ToString <> "" And IsNumeric(c1(Target.Row, 5).Text.ToString) = False Then
                    Call MsgAndFileOnCells(SheetName, c1(Target.Row, 5), "PK列を指定する時は、数字を指定してください｡入力された値 = " & c1(Target.Row, 5).Text.ToString, sw, MessageBoxIcon.Error)
                End If
            End If

            ' With MySQL, the upper-cased, trimmed attribute must start with CHAR, VARCHAR, TEXT,
            ' DATE, BIGINT or DATETIME. This is a prefix test, so "VARCHAR(20)" passes, and
            ' DATETIME values already match the DATE prefix.
            If Target.Column = 7 And Target.Row >= 10 Then
                If UCase(Trim(c1(Target.Row, 7).Text.ToString)) <> "" And c1(3, 5).Text.ToString = "MySQL" Then
                    If Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), 4) = "CHAR" Or
                        Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), 7) = "VARCHAR" Or
                        Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), 4) = "TEXT" Or
                        Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), 4) = "DATE" Or
                        Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), 6) = "BIGINT" Or
                        Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), 8) = "DATETIME" Then
                        ' TEXT, DATE and DATETIME columns may not carry a PK number in column E.
                        If c1(Target.Row, 5).Text.ToString <> "" And (Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), 4) = "TEXT" Or
                                                                    Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), 4) = "DATE" Or
                                                                    Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), 8) = "DATETIME") Then

                            Call MsgAndFileOnCells(SheetName, c1(Target.Row, 7), "属性指定にTEXT,DATE,DATETIMEを指定したときは、PKにしないでください。", sw, MessageBoxIcon.Error)
                        End If
                    Else
                        Call MsgAndFileOnCells(SheetName, c1(Target.Row, 7), "DBMSにMySQLを指定した場合、属性指定はCHAR,VARCHAR,TEXT,DATE,BIGINT,DATETIMEを指定してください｡入力された値 = " & c1(Target.Row, 7).Text.ToString, sw, MessageBoxIcon.Error)

                    End If
                End If
            End If

            If Target.Column = 10 And Target.Row >= 10 Then
                ' Any J value starting with シーケンス adds to シーケンス件数, and each such row from the
                ' second one onward is reported.
                If Strings.Left(c1(Target.Row, 10).Text.ToString, Len("シーケンス")) = "シーケンス" Then
                    シーケンス件数 = シーケンス件数 + 1
                    If シーケンス件数 > 1 Then
                        Call MsgAndFileOnCells(SheetName, c1(Target.Row, 10), "シーケンスは１テーブル１つのみ指定して下さい。", sw, MessageBoxIcon.Error)
                    End If
                    If Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), Len("VARCHAR")) = "VARCHAR" Or Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), Len("CHAR")) = "CHAR" Then
                        If Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), Len("VARCHAR")) = "VARCHAR" Then
                            ' The characters after "VARCHAR(", minus the closing one, must be
                            ' numeric. "VARCHAR(20)" has length 11, 11 − 8 − 1 = 2, and Mid from
                            ' position 9 gives "20"; plain "VARCHAR" gives −2 and is reported.
                            If Len(UCase(Trim(c1(Target.Row, 7).Text.ToString))) - Len("VARCHAR(") - 1 < 1 Then
                                Call MsgAndFileOnCells(SheetName, c1(Target.Row, 7), "「項目チェック内容」にシーケンスを指定したときは「属性」にVARCHARまたは、CHARのサイズ指定してください。", sw, MessageBoxIcon.Error)
                            ElseIf Not (IsNumeric(Mid(UCase(Trim(c1(Target.Row, 7).Text.ToString)), Len("VARCHAR(") + 1, Len(UCase(Trim(c1(Target.Row, 7).Text.ToString))) - Len("VARCHAR(") - 1))) Then
                                Call MsgAndFileOnCells(SheetName, c1(Target.Row, 7), "「項目チェック内容」にシーケンスを指定したときは「属性」にVARCHARまたは、CHARのサイズ指定してください。", sw, MessageBoxIcon.Error)
                            End If
                        End If
                        ' A VARCHAR value never passes this CHAR test, because its first four
                        ' characters are VARC. "CHAR(5)" gives 7 − 5 − 1 = 1, and Mid from
                        ' position 6 yields "5".
                        If Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), Len("CHAR")) = "CHAR" Then
                            If Len(UCase(Trim(c1(Target.Row, 7).Text.ToString))) - Len("CHAR(") - 1 < 1 Then
                                Call MsgAndFileOnCells(SheetName, c1(Target.Row, 7), "「項目チェック内容」にシーケンスを指定したときは「属性」にVARCHARまたは、CHARのサイズ指定してください。", sw, MessageBoxIcon.Error)
                            ElseIf Not (IsNumeric(Mid(UCase(Trim(c1(Target.Row, 7).Text.ToString)), Len("CHAR(") + 1, Len(UCase(Trim(c1(Target.Row, 7).Text.ToString))) - Len("CHAR(") - 1))) Then
                                Call MsgAndFileOnCells(SheetName, c1(Target.Row, 7), "「項目チェック内容」にシーケンスを指定したときは「属性」にVARCHARまたは、CHARのサイズ指定してください。", sw, MessageBoxIcon.Error)
                            End If
                        End If
                    Else
                        If Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), Len("BIGINT")) <> "BIGINT" Then
                            Call MsgAndFileOnCells(SheetName, c1(Target.Row, 7), "「項目チェック内容」にシーケンスを指定したときは「属性」にVARCHAR、CHAR、BIGINTを指定してください。", sw, MessageBoxIcon.Error)
                        End If
                    End If
                    ' A BIGINT sequence must be exactly シーケンス(テーブル内SEQ数字), and any other sequence
                    ' kind is rewritten to it.
                    If Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), Len("BIGINT")) = "BIGINT" And c1(Target.Row, 10).Text.ToString <> "シーケンス(テーブル内SEQ数字)" Then
                        Call MsgAndFileOnCells(SheetName, c1(Target.Row, 7), "「BIGINT」の時、「シーケンス(テーブル内SEQ数字)」以外は、強制的に「シーケンス(テーブル内SEQ数字)」に書き換えます。", sw, MessageBoxIcon.Warning)
                        c1(Target.Row, 10).Value = "シーケンス(テーブル内SEQ数字)"
                    End If
                    ' A sequence item must also be a PK, meaning column E is filled.
                    If c1(Target.Row, 5).Text.ToString = "" Then
                        Call MsgAndFileOnCells(SheetName, c1(Target.Row, 5), "「項目チェック内容」にシーケンスを指定したときは「PK」を指定してください。", sw, MessageBoxIcon.Error)
                    End If
                End If
                ' The kind in J is looked up on the ★TOOL用コンスタント★ sheet, and this lookup and the
                ' coloring below run for every row, not only for sequence rows.
                cd_sheet = oSheets("★TOOL用コンスタント★")
                ' Only the row count comes from this named range. Kinds are read from column A of
                ' the constants sheet, starting at sheet row 3 (rng_cd1行 + 2). Column E "○" allows
                ' 桁固定, and column F "○" requires a code value.
                Dim rng_cd1 As Excel.Range = cd_sheet("★項目チェック内容と必要パラメータ★")
                Dim rower As Object
                Dim idx_n As Integer
                Dim rng_cd1行 As Object

                cd_sheet = oSheets("★TOOL用コンスタント★")
                With cd_sheet
                    ws_cd = cd_sheet.Cells
                End With
                Dim columnCount As Long = rng_cd1.Columns.Count
                Dim rowCount As Long = rng_cd1.Rows.Count
                Dim col As Integer = rng_cd1.Column
                Dim row As Integer = rng_cd1.Row
                idx_n = 0
                ' rower is the number of kinds to compare against; rng_cd1行 runs from 1 to that
                ' count, and idx_n keeps the position of the first exact match, or 0 when there is
                ' none.
                rower = rowCount
                For rng_cd1行 = 1 To CInt(rower)
                    If c1(Target.Row, 10).Text.ToString = ws_cd(rng_cd1行 + 2, 1).Text.ToString Then
                        idx_n = rng_cd1行
                        ' For a matching kind without ○ in column E, a filled K is cleared with a
                        ' warning; for a kind with ○, K may only be empty or ○, and any other text
                        ' is replaced, so K "Y" becomes ○.
                        If ws_cd(rng_cd1行 + 2, 5).Text.ToString <> "○" Then
                            If c1(Target.Row, 11).Text.ToString = "" Then
                                Exit For
                            End If
                            Call MsgAndFileOnCells(SheetName, c1(Target.Row, 11), "桁固定指定はできませんので解除します。入力された値=" & c1(Target.Row, 11).Text.ToString, sw, MessageBoxIcon.Warning)
                            c1(Target.Row, 11).Value = ""
                        Else
                            If c1(Target.Row, 11).Text.ToString <> "" And c1(Target.Row, 11).Text.ToString <> "○" Then
                                Call MsgAndFileOnCells(SheetName, c1(Target.Row, 11), "桁固定指定は○を指定してください。入力された値=" & c1(Target.Row, 11).Text.ToString, sw, MessageBoxIcon.Warning)
                                c1(Target.Row, 11).Value = "○"
                            End If

                        End If
                        Exit For
                    End If
                Next
                ' When nothing matches, an empty J asks for a kind and any other text is reported
                ' as not allowed; the value itself is left in place.
                If idx_n = 0 Then
                    If c1(Target.Row, 10).Text.ToString = "" Then
                        Call MsgAndFileOnCells(SheetName, c1(Target.Row, 10), "項目チェック内容指定を設定してください", sw, MessageBoxIcon.Error)
                    Else
                        Call MsgAndFileOnCells(SheetName, c1(Target.Row, 10), "項目チェック内容指定は、指定されたもの以外使用できません。入力された値=" & c1(Target.Row, 10).Text.ToString, sw, MessageBoxIcon.Error)
                    End If
                End If

                If c1(Target.Row, 10).Text.ToString <> "" Then
                    If ws_cd(idx_n + 2, 5).Text.ToString <> "○" Then
                        c1(Target.Row, 11).Interior.ColorIndex = XlColorIndex.xlColorIndexNone
                    Else
                        With c1(Target.Row, 11).Interior
                            .ColorIndex = 35
                            .Pattern = XlPattern.xlPatternSolid
                        End With
                    End If
                    If ws_cd(idx_n + 2, 6).Text.ToString <> "○" Then
                        c1(Target.Row, 9).Interior.ColorIndex = XlColorIndex.xlColorIndexNone
                    Else
                        With c1(Target.Row, 9).Interior
                            .ColorIndex = 35
                            .Pattern = XlPattern.xlPatternSolid
                        End With
                        If Trim(c1(Target.Row, 9).Text.ToString) = "" Then
                            Call MsgAndFileOnCells(SheetName, c1(Target.Row, 9), "コード値にエレメントを指定してください。", sw, MessageBoxIcon.Error)
                        End If
                    End If
                End If
                ' vr is the number of dots in the code value in I; entries written by コードID一覧定義更新
                ' in the A.F.G.B form have three (vr 3), and those in the A.B form have one. With
                ' three or more dots, J must be 検索・入力プルダウン or 検索・入力Ajax, and anything else becomes
                ' 検索・入力プルダウン; with two or fewer, only 検索・入力Ajax is replaced.
                If c1(Target.Row, 10).Text.ToString <> "" And c1(Target.Row, 9).Text.ToString <> "" Then
                    Dim vr As Object
                    vr = UBound(Split(c1(Target.Row, 9).Text.ToString, "."))
                    If vr > 2 Then
                        If c1(Target.Row, 10).Text.ToString <> "検索・入力プルダウン" And c1(Target.Row, 10).Text.ToString <> "検索・入力Ajax" Then
                            Call MsgAndFileOnCells(SheetName, c1(Target.Row, 10), "コード値にDBからのエレメントを指定した場合、" & vbCrLf &
                                "項目チェック内容に「" & c1(Target.Row, 10).Text.ToString & "」は指定できません。" & vbCrLf &
                                "強制的に「検索・入力プルダウン」に変更します。", sw, MessageBoxIcon.Warning)
                            c1(Target.Row, 10).Value = "検索・入力プルダウン"
                        End If
                    Else
                        If c1(Target.Row, 10).Text.ToString = "検索・入力Ajax" Then
                            Call MsgAndFileOnCells(SheetName, c1(Target.Row, 10), "コード値にDBからのエレメントを指定した場合、" & vbCrLf &
                                "項目チェック内容に「" & c1(Target.Row, 10).Text.ToString & "」は指定できません。" & vbCrLf &
                                "強制的に「検索・入力プルダウン」に変更します。", sw, MessageBoxIcon.Warning)
                            c1(Target.Row, 10).Value = "検索・入力プルダウン"
                        End If
                    End If

                End If


                ' A PK row may not use the kinds listed here. Both sides are upper-cased for
                ' 年月日[yyyy/mm/dd] because UCase changes its yyyy/mm/dd part, while the other kinds
                ' are unchanged by UCase; the error is attached to column G.
                If c1(Target.Row, 5).Text.ToString <> "" And
                           (Strings.Left(UCase(Trim(c1(Target.Row, 10).Text.ToString)), Len("自動作成パスワード")) = "自動作成パスワード" Or
                            Strings.Left(UCase(Trim(c1(Target.Row, 10).Text.ToString)), Len("年月日[yyyy/mm/dd]")) = UCase("年月日[yyyy/mm/dd]") Or
                            Strings.Left(UCase(Trim(c1(Target.Row, 10).Text.ToString)), Len("メールアドレスの書式")) = "メールアドレスの書式" Or
                            Strings.Left(UCase(Trim(c1(Target.Row, 10).Text.ToString)), Len("画像")) = "画像" Or
                            Strings.Left(UCase(Trim(c1(Target.Row, 10).Text.ToString)), Len("ファイル")) = "ファイル" Or
                            Strings.Left(UCase(Trim(c1(Target.Row, 10).Text.ToString)), Len("タイムスタンプ")) = "タイムスタンプ") Then
                    Call MsgAndFileOnCells(SheetName, c1(Target.Row, 7), "項目チェック内容指定が「自動作成パスワード」、「年月日[yyyy/mm/dd]」、「メールアドレスの書式」、「画像」、「ファイル」、「タイムスタンプ」のときは、PKにしないでください。", sw, MessageBoxIcon.Error)
                End If
            End If
            ' Columns L and M both trigger the same test, which looks at column L only: L must be
            ' empty or ○, and any other value is replaced.
            If Target.Column >= 12 And Target.Column <= 13 And Target.Row >= 10 Then
                If c1(Target.Row, 12).Text.ToString <> "" And c1(Target.Row, 12).Text.ToString <> "○" Then
                    Call MsgAndFileOnCells(SheetName, c1(Target.Row, 12), "必須指定は○を指定してください。入力された値=" & c1(Target.Row, 12).Text.ToString & vbCrLf &
                        "強制的に○に変更します。", sw, MessageBoxIcon.Warning)
                    c1(Target.Row, 12).Value = "○"
                End If
            End If

            If Target.Column = 14 And Target.Row >= 10 Then
                If c1(Target.Row, 14).Text.ToString <> "" And IsNumeric(c1(Target.Row, 14).Text.ToString) = False Then
                    Call MsgAndFileOnCells(SheetName, c1(Target.Row, 14), "検索項目順を指定する時は、数字を指定してください｡入力された値 = " & c1(Target.Row, 14).Text.ToString, sw, MessageBoxIcon.Error)
                End If
            End If

            ' For column O, the image and file kinds lose any match condition, and 前方一致 on a
            ' BIGINT, DATE or DATETIME attribute becomes 完全一致.
            If Target.Row >= 10 And Target.Column = 15 Then
                If c1(Target.Row, Target.Column).Text.ToString <> "" Then
                    If c1(Target.Row, 10).Text.ToString = "画像" Or
                        c1(Target.Row, 10).Text.ToString = "ファイル" Then
                        Call MsgAndFileOnCells(SheetName, c1(Target.Row, Target.Column), "「画像」、「ファイル」のときは検索項目一致条件指定できません、強制的に指定なしに変更します。", sw, MessageBoxIcon.Warning)
                        c1(Target.Row, Target.Column).Value = ""
                    Else
                        If (Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), Len("BIGINT")) = "BIGINT" Or
                            Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), Len("DATE")) = "DATE" Or
                            Strings.Left(UCase(Trim(c1(Target.Row, 7).Text.ToString)), Len("DATETIME")) = "DATETIME") And
                            c1(Target.Row, Target.Column).Text.ToString = "前方一致" Then
                            Call MsgAndFileOnCells(SheetName, c1(Target.Row, Target.Column), "「BIGINT」「DATE」[DATETIME」の時、「前方一致」の時は、強制的に「完全一致」に書き換えます。", sw, MessageBoxIcon.Warning)
                            c1(Target.Row, Target.Column).Value = "完全一致"
                        End If
                    End If
                End If
                ' FromTo is refused for the listed selection, Ajax and mail kinds and becomes
                ' 完全一致; this runs after the rewrite above, so it sees the current value.
                If c1(Target.Row, Target.Column).Text.ToString = "FromTo" Then
                    If (c1(Target.Row, 10).Text.ToString = "検索ラジオボタン・入力プルダウン" Or
                            c1(Target.Row, 10).Text.ToString = "検索チェックボックス・入力プルダウン" Or
                            c1(Target.Row, 10).Text.ToString = "検索プルダウン・入力ラジオボタン" Or
                            c1(Target.Row, 10).Text.ToString = "検索・入力ラジオボタン" Or
                            c1(Target.Row, 10).Text.ToString = "検索・入力プルダウン" Or
                            c1(Target.Row, 10).Text.ToString = "検索・入力Ajax" Or
                            c1(Target.Row, 10).Text.ToString = "メールアドレスの書式") Then
                        Call MsgAndFileOnCells(SheetName, c1(Target.Row, Target.Column), "「検索ラジオボタン・入力プルダウン」、「検索チェックボックス・入力プルダウン」、「検索プルダウン・入力ラジオボタン」、「検索・入力ラジオボタン」、「検索・入力プルダウン」、「検索・入力Ajax」、「メールアドレスの書式」のときは検索項目一致条件に「FromTo」を指定できません、強制的に完全一致に変更します。", sw, MessageBoxIcon.Warning)
                        c1(Target.Row, Target.Column).Value = "完全一致"
                    End If
                End If
            End If

            If Target.Column = 17 And Target.Row >= 10 Then
                ' The test compares strings; the replacement counts the ・-separated parts of P and
                ' caps them at 3, so P "a・b" gives "2", "a・b・c・d" gives "3", and an empty P clears
                ' Q.
                If c1(Target.Row, 17).Text.ToString <> "" And (c1(Target.Row, 17).Text.ToString < "1" Or
                        c1(Target.Row, 17).Text.ToString > "3") Then
                    Dim indent As Object = ""
                    If c1(Target.Row, 16).Text.ToString <> "" Then
                        indent = UBound(Split(c1(Target.Row, 16).Text.ToString, "・")) + 1
                        If indent > 3 Then
                            indent = 3
                        End If
                        indent = CStr(indent)
                    End If
                    Call MsgAndFileOnCells(SheetName, c1(Target.Row, 17), "項目名インデントを指定する時は、1～3を指定してください｡入力された値 = " & c1(Target.Row, 17).Text.ToString & vbCrLf &
                    "強制的""" & indent & """に変更します。", sw, MessageBoxIcon.Warning)
                    c1(Target.Row, 17).Value = indent
                End If
            End If


        Catch ex As Exception
            ' The exception is logged here and rethrown to KoumokuChecks, whose own Catch writes
            ' it to the log again before rethrowing it.
            sw.WriteLine("エラー発生: " & ex.Message & vbCrLf & ex.StackTrace & vbCrLf)
            Throw
        Finally
            Call CloseXls(ws_cd)
            Call CloseXls(cd_sheet)
            Call CloseXls(c1)
            Call CloseXls(ws1)
        End Try

    End Sub
    ''' <summary>
    ''' Prefixes the message with the sheet name and, when a range is given, its row and column
    ''' numbers, then hands it to MsgAndFile with the same writer and icon. A cell at row 12, column
    ''' 4 of sheet S produces 「S」シート12行4列： followed by the message.
    ''' </summary>
    Public Sub MsgAndFileOnCells(ByVal SheetName As String, ByVal xlRange As Excel.Range, ByVal msg As String, ByVal sw As System.IO.StreamWriter, ByVal icon As MessageBoxIcon)
        Dim msg1 As String
        If xlRange Is Nothing Then
            msg1 = "「" & SheetName & "」シート：" & msg
        Else
            msg1 = "「" & SheetName & "」シート" & xlRange.Row & "行" & xlRange.Column & "列：" & msg
        End If
        Call MsgAndFile(msg1, sw, icon)
    End Sub
    ''' <summary>
    ''' Releases a COM wrapper by calling ReleaseComObject until its count reaches 0, so that no
    ''' reference held by this process keeps Excel alive. Nothing and values that are not COM
    ''' objects are skipped, and every exception is swallowed. Because objCom is ByRef, the caller's
    ''' variable is set to Nothing afterward.
    ''' </summary>
    Private Sub CloseXls(ByRef objCom As Object)
        Dim rtn As Integer

        Try
            If Not (objCom Is Nothing) Then
                If Marshal.IsComObject(objCom) Then
                    Do
                        rtn = Marshal.ReleaseComObject(objCom)
                    Loop While (rtn > 0)
                End If
            End If
        Catch
        Finally
            objCom = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Opens Windows Explorer on the workbook's folder with the log file selected; a failure to
    ''' start Explorer is only shown in a message box.
    ''' </summary>
    Private Sub resultBtn_Click(sender As Object, e As EventArgs) Handles resultBtn.Click
        Try
            System.Diagnostics.Process.Start("EXPLORER.EXE", "/select, " & Path.GetDirectoryName(ExcelName.Text) & "\チェック及び実行結果メッセージ.txt")
        Catch ex As Exception
            MessageBox.Show("エラー発生: " & ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub
End Class
