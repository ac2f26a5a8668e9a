' Stand-in for Excel.Application, Microsoft Excel's automation object (a host program the callers
' reach with CreateObject("Excel.Application") and late binding): only the members they call.
' Workbooks are read and written through NPOI, .xls and .xlsx alike.
'
' The callers' order:
'   Workbooks.Open(file, , True) -> Worksheets.Count, Worksheets(i).UsedRange, Range(...).Value
'     -> Workbook.Close -> Quit                                    (read recipients)
'   Workbooks.Add -> Worksheets(1).Cells.Select -> Selection.NumberFormatLocal -> Range(...).Value
'     -> Cells.Font -> Columns(...).EntireColumn.AutoFit -> Version -> ActiveWorkbook.SaveAs -> Quit
'                                                                  (save recipients)
Imports System.Runtime.InteropServices
Imports NPOI.SS.UserModel

Namespace Excel
    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Public ReadOnly Property Workbooks As Workbooks
        Public Property ActiveWorkbook As Workbook
        ''' <summary>The range last selected with Range.Select.</summary>
        Public Property Selection As Range

        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        ''' <summary>Excel 2016 and later: new workbooks are saved as .xlsx.</summary>
        Public ReadOnly Property Version As String
            Get
                Return "16.0"
            End Get
        End Property

        ''' <summary>The sheets of the active workbook.</summary>
        Public ReadOnly Property Worksheets As Sheets
            Get
                Return ActiveWorkbook.Worksheets
            End Get
        End Property

        ''' <summary>Every cell of the active sheet: the first one, as the stand-in activates no other.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return ActiveWorkbook.Worksheets(1).Cells
            End Get
        End Property

        ''' <summary>Closes the workbooks without saving them.</summary>
        Public Sub Quit()
            For Each wb As Workbook In Workbooks.Books.ToList
                wb.Close()
            Next
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly _app As Application
        Friend ReadOnly Books As New List(Of Workbook)

        Friend Sub New(app As Application)
            _app = app
        End Sub

        ''' <summary>Reads the workbook; the file itself is never written back, so ReadOnly changes nothing.</summary>
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing) As Workbook
            Using s As New FileStream(Filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Return Add(WorkbookFactory.Create(s))
            End Using
        End Function

        ''' <summary>A new workbook with one empty sheet, made the active one.</summary>
        Public Function Add() As Workbook
            Dim book As New NPOI.XSSF.UserModel.XSSFWorkbook
            book.CreateSheet("Sheet1")
            Return Add(book)
        End Function

        Private Function Add(book As IWorkbook) As Workbook
            Dim wb As New Workbook(_app, book)
            Books.Add(wb)
            _app.ActiveWorkbook = wb
            Return wb
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly App As Application
        Friend ReadOnly Book As IWorkbook
        Public ReadOnly Property Worksheets As Sheets

        Friend Sub New(app As Application, book As IWorkbook)
            Me.App = app
            Me.Book = book
            Worksheets = New Sheets(Me)
        End Sub

        Public Sub SaveAs(Filename As String)
            Using s As New FileStream(Filename, FileMode.Create, FileAccess.Write)
                Book.Write(s, True)
            End Using
        End Sub

        Public Sub Close()
            App.Workbooks.Books.Remove(Me)
            If App.ActiveWorkbook Is Me Then App.ActiveWorkbook = App.Workbooks.Books.LastOrDefault
            Book.Close()
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly _wb As Workbook
        Private ReadOnly _made As New Dictionary(Of Integer, Worksheet)

        Friend Sub New(wb As Workbook)
            _wb = wb
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _wb.Book.NumberOfSheets
            End Get
        End Property

        ''' <summary>The sheet at a 1-based index.</summary>
        Default Public ReadOnly Property Item(Index As Integer) As Worksheet
            Get
                If Not _made.ContainsKey(Index) Then _made(Index) = New Worksheet(_wb, _wb.Book.GetSheetAt(Index - 1))
                Return _made(Index)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Friend ReadOnly Wb As Workbook
        Friend ReadOnly Sheet As ISheet

        Friend Sub New(wb As Workbook, sheet As ISheet)
            Me.Wb = wb
            Me.Sheet = sheet
        End Sub

        ''' <summary>The style of the cells written through the stand-in: Cells' number format and font.</summary>
        Friend ReadOnly Property Style As ICellStyle
            Get
                If _style Is Nothing Then
                    _style = Wb.Book.CreateCellStyle
                    _style.SetFont(Wb.Book.CreateFont)
                End If
                Return _style
            End Get
        End Property
        Private _style As ICellStyle

        ''' <summary>From the first to the last row and column that hold cells; A1 on an empty sheet.</summary>
        Public ReadOnly Property UsedRange As Range
            Get
                Dim rows = Enumerable.Range(0, Sheet.LastRowNum + 1).Select(Function(i) Sheet.GetRow(i)).
                           Where(Function(r) r IsNot Nothing AndAlso r.LastCellNum > 0).ToList
                If rows.Count = 0 Then Return New Range(Me, 1, 1, 1, 1)
                Return New Range(Me, rows.First.RowNum + 1, rows.Min(Function(r) r.FirstCellNum) + 1,
                                 rows.Last.RowNum + 1, rows.Max(Function(r) r.LastCellNum))
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, Wb.Book.SpreadsheetVersion.MaxRows, Wb.Book.SpreadsheetVersion.MaxColumns)
            End Get
        End Property

        ''' <summary>A1-style address such as "A1:B9" or "A1".</summary>
        Public Function Range(Cell1 As String) As Range
            Return Columns(Cell1)
        End Function

        ''' <summary>Whole columns such as "A:B", or any A1-style address.</summary>
        Public Function Columns(Index As String) As Range
            Dim ends As String() = Index.Split(":"c)
            Dim a As New NPOI.SS.Util.CellReference(ends(0)), b As New NPOI.SS.Util.CellReference(ends(ends.Length - 1))
            Dim r1 As Integer = If(a.Row < 0, 0, a.Row), r2 As Integer = If(b.Row < 0, Wb.Book.SpreadsheetVersion.LastRowIndex, b.Row)
            Return New Range(Me, r1 + 1, a.Col + 1, r2 + 1, b.Col + 1)
        End Function
    End Class

    Public Class Range
        Private ReadOnly _ws As Worksheet
        Private ReadOnly _r1, _c1, _r2, _c2 As Integer
        Private ReadOnly _countBy As String

        Friend Sub New(ws As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, Optional countBy As String = "")
            _ws = ws : _r1 = r1 : _c1 = c1 : _r2 = r2 : _c2 = c2 : _countBy = countBy
        End Sub

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(_ws, _r1, _c1, _r2, _c2, "Rows")
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(_ws, _r1, _c1, _r2, _c2, "Columns")
            End Get
        End Property

        ''' <summary>Rows or columns when reached through Rows or Columns, cells otherwise.</summary>
        Public ReadOnly Property Count As Integer
            Get
                Select Case _countBy
                    Case "Rows" : Return _r2 - _r1 + 1
                    Case "Columns" : Return _c2 - _c1 + 1
                    Case Else : Return (_r2 - _r1 + 1) * (_c2 - _c1 + 1)
                End Select
            End Get
        End Property

        Public ReadOnly Property EntireColumn As Range
            Get
                Return _ws.Columns(NPOI.SS.Util.CellReference.ConvertNumToColString(_c1 - 1) & ":" & NPOI.SS.Util.CellReference.ConvertNumToColString(_c2 - 1))
            End Get
        End Property

        ''' <summary>
        ''' As Excel's: one cell's value alone, or a 1-based Object(row, column) with Nothing for empty
        ''' cells, text as String, numbers as Double. Setting writes each value with the sheet's style.
        ''' </summary>
        Public Property Value As Object
            Get
                If _r1 = _r2 AndAlso _c1 = _c2 Then Return CellValue(_r1, _c1)
                Dim v As Object(,) = CType(Array.CreateInstance(GetType(Object), {_r2 - _r1 + 1, _c2 - _c1 + 1}, {1, 1}), Object(,))
                For r As Integer = _r1 To _r2
                    For c As Integer = _c1 To _c2
                        v(r - _r1 + 1, c - _c1 + 1) = CellValue(r, c)
                    Next
                Next
                Return v
            End Get
            Set(value As Object)
                Dim v As Array = TryCast(value, Array)
                For r As Integer = _r1 To _r2
                    For c As Integer = _c1 To _c2
                        If v Is Nothing Then
                            SetCell(r, c, value)
                        Else
                            SetCell(r, c, v.GetValue(v.GetLowerBound(0) + r - _r1, v.GetLowerBound(1) + c - _c1))
                        End If
                    Next
                Next
            End Set
        End Property

        ''' <summary>Applies to the sheet's style, which every cell the stand-in writes has.</summary>
        Public WriteOnly Property NumberFormatLocal As String
            Set(value As String)
                _ws.Style.DataFormat = _ws.Wb.Book.CreateDataFormat.GetFormat(value)
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(_ws)
            End Get
        End Property

        Public Sub [Select]()
            _ws.Wb.App.Selection = Me
        End Sub

        Public Sub AutoFit()
            For c As Integer = _c1 To _c2
                _ws.Sheet.AutoSizeColumn(c - 1)
            Next
        End Sub

        Private Function CellValue(r As Integer, c As Integer) As Object
            Dim cell As ICell = _ws.Sheet.GetRow(r - 1)?.GetCell(c - 1)
            If cell Is Nothing Then Return Nothing
            Dim t As CellType = If(cell.CellType = CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
            Select Case t
                Case CellType.String : Return cell.StringCellValue
                Case CellType.Numeric : Return cell.NumericCellValue
                Case CellType.Boolean : Return cell.BooleanCellValue
                Case Else : Return Nothing
            End Select
        End Function

        Private Sub SetCell(r As Integer, c As Integer, v As Object)
            Dim row As IRow = If(_ws.Sheet.GetRow(r - 1), _ws.Sheet.CreateRow(r - 1))
            Dim cell As ICell = If(row.GetCell(c - 1), row.CreateCell(c - 1))
            cell.CellStyle = _ws.Style
            If v Is Nothing Then
                cell.SetBlank()
            ElseIf TypeOf v Is String Then
                cell.SetCellValue(CStr(v))
            ElseIf TypeOf v Is Boolean Then
                cell.SetCellValue(CBool(v))
            Else
                cell.SetCellValue(CDbl(v))
            End If
        End Sub
    End Class

    Public Class Font
        Private ReadOnly _ws As Worksheet

        Friend Sub New(ws As Worksheet)
            _ws = ws
        End Sub

        Public WriteOnly Property Name As String
            Set(value As String)
                _ws.Style.GetFont(_ws.Wb.Book).FontName = value
            End Set
        End Property

        Public WriteOnly Property Size As Double
            Set(value As Double)
                _ws.Style.GetFont(_ws.Wb.Book).FontHeightInPoints = value
            End Set
        End Property
    End Class
End Namespace
