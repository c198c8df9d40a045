' スタブ：Microsoft Excel（COM の Microsoft.Office.Interop.Excel、ホストプログラムなので作り直さない）の代わり。
' プログラムが呼ぶメンバーだけを、NPOI で実際の .xlsx ファイルに対して行う：開く、セルの文字と値、塗りつぶし、
' 名前の定義（読む、R1C1 形式の Names.Add）、同じファイルへの上書き保存。
Imports System.IO
Imports System.Runtime.InteropServices
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Namespace Global.Microsoft.Office.Interop.Excel

    Public Enum XlColorIndex
        xlColorIndexAutomatic = -4105
        xlColorIndexNone = -4142
    End Enum

    Public Enum XlPattern
        xlPatternNone = -4142
        xlPatternSolid = 1
    End Enum

    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Public Property Visible As Boolean = True
        Public Property EnableEvents As Boolean = True
        Public ReadOnly Property Workbooks As New Workbooks(Me)
        Public Property ActiveWorkbook As Workbook

        ''' <summary>
        ''' Quit here only drops ActiveWorkbook; it closes no workbook and ends no process, unlike
        ''' Excel, which shuts the application down.
        ''' </summary>
        Public Sub Quit()
            ActiveWorkbook = Nothing
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly アプリ As Application

        Friend Sub New(ByVal app As Application)
            アプリ = app
        End Sub

        Public Function Open(ByVal Filename As String) As Workbook
            アプリ.ActiveWorkbook = New Workbook(Filename)
            Return アプリ.ActiveWorkbook
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly ファイル名 As String
        Friend ReadOnly 本体 As IWorkbook
        Friend ReadOnly 評価 As IFormulaEvaluator
        Friend ReadOnly 書式 As New DataFormatter()
        Friend ReadOnly 塗りスタイル達 As New Dictionary(Of String, ICellStyle)
        Public ReadOnly Property [ReadOnly] As Boolean
        Public ReadOnly Property Worksheets As Sheets
        Public ReadOnly Property Names As Names

        Friend Sub New(ByVal Filename As String)
            ファイル名 = Filename
            Try
                Using 確認 As New FileStream(Filename, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                End Using
            Catch ex As IOException
                _ReadOnly = True
            End Try
            Using ms As New MemoryStream(File.ReadAllBytes(Filename))
                本体 = WorkbookFactory.Create(ms)
            End Using
            評価 = 本体.GetCreationHelper().CreateFormulaEvaluator()
            _Worksheets = New Sheets(Me)
            _Names = New Names(Me)
        End Sub

        Public Sub Save()
            Using fs As New FileStream(ファイル名, FileMode.Create, FileAccess.Write)
                本体.Write(fs, True)
            End Using
        End Sub

        ''' <summary>
        ''' When SaveChanges is omitted, the workbook is closed unsaved and with no prompt, whereas
        ''' Excel can ask whether to save changes first.
        ''' </summary>
        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then Save()
            本体.Close()
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly ブック As Workbook

        Friend Sub New(ByVal wb As Workbook)
            ブック = wb
        End Sub

        ''' <summary>番号（1から）かシート名で取る。</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then
                    Dim s As ISheet = ブック.本体.GetSheet(CStr(Index))
                    If s Is Nothing Then Throw New COMException("インデックスが有効範囲にありません。: " & CStr(Index))
                    Return New Worksheet(ブック, s)
                End If
                Return New Worksheet(ブック, ブック.本体.GetSheetAt(CInt(Index) - 1))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return ブック.本体.NumberOfSheets
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim 一覧 As New List(Of Worksheet)
            For i As Integer = 1 To Count
                一覧.Add(Item(i))
            Next
            Return 一覧.GetEnumerator()
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly ブック As Workbook
        Friend ReadOnly シート As ISheet

        Friend Sub New(ByVal wb As Workbook, ByVal s As ISheet)
            ブック = wb
            シート = s
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return シート.SheetName
            End Get
        End Property

        Public Sub Activate()
            ブック.本体.SetActiveSheet(ブック.本体.GetSheetIndex(シート))
        End Sub

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, 1048576, 16384)
            End Get
        End Property

        ''' <summary>ブックに定義された名前の範囲。</summary>
        Default Public ReadOnly Property Item(ByVal 名前 As String) As Range
            Get
                Dim n As IName = ブック.本体.GetName(名前)
                If n Is Nothing Then Throw New COMException("名前が見つかりません。: " & 名前)
                Dim area As New AreaReference(n.RefersToFormula, ブック.本体.SpreadsheetVersion)
                Dim s As ISheet = ブック.本体.GetSheet(area.FirstCell.SheetName)
                Return New Range(New Worksheet(ブック, If(s, シート)), area.FirstCell.Row + 1, area.FirstCell.Col + 1, area.LastCell.Row + 1, area.LastCell.Col + 1)
            End Get
        End Property
    End Class

    Public Class Names
        Private ReadOnly ブック As Workbook

        Friend Sub New(ByVal wb As Workbook)
            ブック = wb
        End Sub

        ''' <summary>RefersTo は "=シート名!R3C11:R7C11" の形（R1C1 形式）。</summary>
        Public Sub Add(ByVal Name As String, ByVal RefersTo As String)
            ' Only "=Sheet!RnCn" or "=Sheet!RnCn:RnCn" is accepted, and anything else raises a
            ' COMException; Excel's Names.Add also takes A1-style references and formulas.
            Dim m = System.Text.RegularExpressions.Regex.Match(RefersTo, "^=(.+)!R(\d+)C(\d+)(?::R(\d+)C(\d+))?$")
            If Not m.Success Then Throw New COMException("入力した数式は正しくありません。: " & RefersTo)
            Dim 左上 As New CellReference(CInt(m.Groups(2).Value) - 1, CInt(m.Groups(3).Value) - 1, True, True)
            Dim 式 As String = "'" & m.Groups(1).Value.Trim("'"c) & "'!" & 左上.FormatAsString()
            If m.Groups(4).Success Then
                式 &= ":" & New CellReference(CInt(m.Groups(4).Value) - 1, CInt(m.Groups(5).Value) - 1, True, True).FormatAsString()
            End If
            Dim n As IName = ブック.本体.GetName(Name)
            If n Is Nothing Then
                n = ブック.本体.CreateName()
                n.NameName = Name
            End If
            n.RefersToFormula = 式
        End Sub
    End Class

    Public Class Range
        Private ReadOnly シート As Worksheet
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Private ReadOnly 最終行 As Integer
        Private ReadOnly 最終列 As Integer

        Friend Sub New(ByVal ws As Worksheet, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            シート = ws
            _Row = r1
            _Column = c1
            最終行 = r2
            最終列 = c2
        End Sub

        ''' <summary>範囲の左上から数えた行・列（1から）のセル。</summary>
        Default Public ReadOnly Property Item(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Range
            Get
                ' RowIndex and ColumnIndex must be numbers here, whereas Excel also accepts a
                ' column letter such as "A", which CInt cannot convert.
                Dim r As Integer = Row + CInt(RowIndex) - 1
                Dim c As Integer = Column + CInt(ColumnIndex) - 1
                Return New Range(シート, r, c, r, c)
            End Get
        End Property

        ''' <summary>
        ''' Rows is only the range's first column, so its Count equals the row count as in Excel,
        ''' but it is not Excel's collection of whole rows.
        ''' </summary>
        Public ReadOnly Property Rows As Range
            Get
                Return New Range(シート, Row, Column, 最終行, Column)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(シート, Row, Column, Row, 最終列)
            End Get
        End Property

        Public ReadOnly Property Count As Long
            Get
                Return CLng(最終行 - Row + 1) * (最終列 - Column + 1)
            End Get
        End Property

        Private Function セル(ByVal 作る As Boolean) As ICell
            Dim r As IRow = シート.シート.GetRow(Row - 1)
            If r Is Nothing Then
                If Not 作る Then Return Nothing
                r = シート.シート.CreateRow(Row - 1)
            End If
            Dim c As ICell = r.GetCell(Column - 1)
            If c Is Nothing AndAlso 作る Then c = r.CreateCell(Column - 1)
            Return c
        End Function

        ''' <summary>画面に表示される文字。</summary>
        Public ReadOnly Property Text As Object
            Get
                ' Only the top-left cell is read; for a multi-cell range whose cells differ, Excel
                ' returns Null instead.
                Dim c As ICell = セル(False)
                If c Is Nothing Then Return ""
                Return シート.ブック.書式.FormatCellValue(c, シート.ブック.評価)
            End Get
        End Property

        ''' <summary>入力したときと同じく、数字に読める文字は数値として、空文字は空セルとして入る。</summary>
        Public WriteOnly Property Value As Object
            Set(ByVal v As Object)
                ' Only the top-left cell is written, while Excel assigns the value to every cell
                ' of the range; the property also cannot be read here, unlike Excel.
                Dim c As ICell = セル(True)
                Dim 数値 As Double
                c.SetBlank()   ' 元の内容は、共有文字列でもインライン文字列でも消してから入れる
                If v Is Nothing OrElse CStr(v) = "" Then
                    c.SetBlank()
                ElseIf TypeOf v Is String AndAlso Double.TryParse(CStr(v), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, 数値) Then
                    c.SetCellValue(数値)
                ElseIf IsNumeric(v) AndAlso Not TypeOf v Is String Then
                    c.SetCellValue(CDbl(v))
                Else
                    c.SetCellValue(CStr(v))
                End If
            End Set
        End Property

        Public Sub ClearContents()
            For r As Integer = Row To 最終行
                For c As Integer = Column To 最終列
                    Dim cl As ICell = Item(r - Row + 1, c - Column + 1).セル(False)
                    If cl IsNot Nothing Then cl.SetBlank()
                Next
            Next
        End Sub

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        ''' <summary>塗りつぶしを変えたスタイルに付け替える（同じ組み合わせのスタイルは使い回す）。</summary>
        Friend Sub 塗りつぶし(ByVal 色 As Short, ByVal 模様 As FillPattern)
            Dim c As ICell = セル(True)
            Dim ブック As Workbook = シート.ブック
            Dim キー As String = c.CellStyle.Index & "/" & 色 & "/" & 模様
            Dim st As ICellStyle = Nothing
            If Not ブック.塗りスタイル達.TryGetValue(キー, st) Then
                st = ブック.本体.CreateCellStyle()
                st.CloneStyleFrom(c.CellStyle)
                st.FillForegroundColor = 色
                st.FillPattern = 模様
                ブック.塗りスタイル達(キー) = st
            End If
            c.CellStyle = st
        End Sub

        Friend ReadOnly Property 塗りの色 As Short
            Get
                Dim c As ICell = セル(False)
                Return If(c Is Nothing, IndexedColors.Automatic.Index, c.CellStyle.FillForegroundColor)
            End Get
        End Property
    End Class

    Public Class Interior
        Private ReadOnly 範囲 As Range

        Friend Sub New(ByVal rng As Range)
            範囲 = rng
        End Sub

        ''' <summary>xlColorIndexNone で塗りなし、それ以外はパレット番号の色でべた塗り。</summary>
        Public WriteOnly Property ColorIndex As Object
            Set(ByVal v As Object)
                If CInt(v) = XlColorIndex.xlColorIndexNone Then
                    範囲.塗りつぶし(IndexedColors.Automatic.Index, FillPattern.NoFill)
                Else
                    範囲.塗りつぶし(CShort(v), FillPattern.SolidForeground)
                End If
            End Set
        End Property

        Public WriteOnly Property Pattern As Object
            Set(ByVal v As Object)
                ' Any pattern other than solid is ignored here, where Excel would apply it.
                If CInt(v) = XlPattern.xlPatternSolid Then 範囲.塗りつぶし(範囲.塗りの色, FillPattern.SolidForeground)
            End Set
        End Property
    End Class
End Namespace
