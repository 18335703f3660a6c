' Stand-in for Microsoft Excel, which can't be had here: CreateObject("excel.application") makes
' this Application by its ProgId. It has only the members that the program calls, and hands the
' workbook files (.xlsx, .xls, .csv) on to the NPOI package.
Imports System.IO
Imports System.Runtime.InteropServices
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.XSSF.UserModel

Namespace Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks
        Public Property Visible As Boolean

        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return Workbooks.Active
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return ActiveWorkbook.Worksheets
            End Get
        End Property

        Public Sub Quit()
            ' Quit only forgets the open workbooks and saves nothing, with no prompt, unlike
            ' Excel, which asks about unsaved changes before closing.
            Workbooks.Close()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly books As New List(Of Workbook)

        Friend ReadOnly Property Active As Workbook
            Get
                Return books.LastOrDefault()
            End Get
        End Property

        ''' <summary>
        ''' Reads an .xlsx or .xls file, or a comma-separated .csv file as one sheet named after
        ''' the file.
        ''' </summary>
        Public Function Open(Filename As String) As Workbook
            Dim book As IWorkbook
            If Path.GetExtension(Filename).ToLower() = ".csv" Then
                book = New XSSFWorkbook
                Dim sheet = book.CreateSheet(Path.GetFileNameWithoutExtension(Filename))
                Using parser As New FileIO.TextFieldParser(Filename)
                    parser.SetDelimiters(",")
                    Do Until parser.EndOfData
                        Dim row = sheet.CreateRow(sheet.PhysicalNumberOfRows)
                        Dim fields = parser.ReadFields()
                        For c = 0 To fields.Length - 1
                            Dim number As Double
                            If Double.TryParse(fields(c), number) Then
                                row.CreateCell(c).SetCellValue(number)
                            ElseIf fields(c) <> "" Then
                                row.CreateCell(c).SetCellValue(fields(c))
                            End If
                        Next
                    Loop
                End Using
            Else
                book = WorkbookFactory.Create(New MemoryStream(File.ReadAllBytes(Filename)))
            End If
            Return Track(New Workbook(book, Me))
        End Function

        ''' <summary>
        ''' A new workbook has three sheets.
        ''' </summary>
        Public Function Add() As Workbook
            Dim book As New XSSFWorkbook
            For i = 1 To 3
                book.CreateSheet("Sheet" & i)
            Next
            Return Track(New Workbook(book, Me))
        End Function

        Public Sub Close()
            books.Clear()
        End Sub

        Friend Sub Remove(book As Workbook)
            books.Remove(book)
        End Sub

        Private Function Track(book As Workbook) As Workbook
            books.Add(book)
            Return book
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly Book As IWorkbook
        Private ReadOnly owner As Workbooks
        Friend ReadOnly Styles As New Dictionary(Of String, ICellStyle)
        Public ReadOnly Property Worksheets As Sheets

        Friend Sub New(book As IWorkbook, owner As Workbooks)
            Me.Book = book
            Me.owner = owner
            Worksheets = New Sheets(Me)
        End Sub

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return Worksheets(Book.ActiveSheetIndex + 1)
            End Get
        End Property

        ''' <summary>
        ''' Writes the workbook as .xlsx.
        ''' </summary>
        Public Sub SaveAs(Filename As String)
            Using stream = File.Create(Filename)
                Book.Write(stream)
            End Using
        End Sub

        Public Sub Close()
            owner.Remove(Me)
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly owner As Workbook

        Friend Sub New(owner As Workbook)
            Me.owner = owner
        End Sub

        ''' <summary>
        ''' A sheet by its 1-based position or by its name.
        ''' </summary>
        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                ' A name that matches no sheet gives a Worksheet wrapping null here, with no error
                ' until it is used, unlike Excel, which raises an error at once.
                If TypeOf Index Is String Then Return New Worksheet(owner, owner.Book.GetSheet(Index))
                Return New Worksheet(owner, owner.Book.GetSheetAt(CInt(Index) - 1))
            End Get
        End Property

        Public Sub Add(Optional Count As Integer = 1)
            For i = 1 To Count
                ' New sheets go after the last sheet here, unlike Excel, which inserts them before
                ' the active sheet.
                owner.Book.CreateSheet("Sheet" & owner.Book.NumberOfSheets + 1)
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Enumerable.Range(1, owner.Book.NumberOfSheets).Select(Function(i) Item(i)).GetEnumerator()
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Owner As Workbook
        Friend ReadOnly Sheet As ISheet

        Friend Sub New(owner As Workbook, sheet As ISheet)
            Me.Owner = owner
            Me.Sheet = sheet
        End Sub

        Public Property Name As String
            Get
                Return Sheet.SheetName
            End Get
            Set(value As String)
                Owner.Book.SetSheetName(Owner.Book.GetSheetIndex(Sheet), value)
            End Set
        End Property

        ''' <summary>
        ''' From A1 to the last cell that holds anything; one cell on an empty sheet.
        ''' </summary>
        Public ReadOnly Property UsedRange As Range
            Get
                ' The range here always starts at A1, unlike Excel, whose UsedRange starts at the
                ' first used cell.
                Dim rows = 1, columns = 1
                For Each row As IRow In Sheet
                    If row.LastCellNum > 0 Then
                        rows = Math.Max(rows, row.RowNum + 1)
                        columns = Math.Max(columns, row.LastCellNum)
                    End If
                Next
                Return New Range(Me, 1, 1, rows, columns)
            End Get
        End Property

        Public Property Cells(RowIndex As Integer, ColumnIndex As Integer) As Object
            Get
                Return New Range(Me, RowIndex, ColumnIndex, 1, 1)
            End Get
            Set(value As Object)
                Cells(RowIndex, ColumnIndex).Value = value
            End Set
        End Property

        ''' <summary>
        ''' One cell by its address, such as "a1".
        ''' </summary>
        Public ReadOnly Property Range(Cell1 As String) As Range
            Get
                Dim address As New CellReference(Cell1.ToUpper())
                Return New Range(Me, address.Row + 1, address.Col + 1, 1, 1)
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly sheet As Worksheet
        Private ReadOnly row, column, height, width As Integer

        Friend Sub New(sheet As Worksheet, row As Integer, column As Integer, height As Integer, width As Integer)
            Me.sheet = sheet
            Me.row = row
            Me.column = column
            Me.height = height
            Me.width = width
        End Sub

        Public ReadOnly Property Rows As Count
            Get
                Return New Count(height)
            End Get
        End Property

        Public ReadOnly Property Columns As Count
            Get
                Return New Count(width)
            End Get
        End Property

        Public Property Resize(RowSize As Integer, ColumnSize As Integer) As Object
            Get
                Return New Range(sheet, row, column, RowSize, ColumnSize)
            End Get
            Set(value As Object)
                Resize(RowSize, ColumnSize).Value = value
            End Set
        End Property

        ''' <summary>
        ''' A 1-based two-dimensional array, as Excel gives it; a single cell's value alone.
        ''' Setting an array fills the range from its first element; setting one value fills every
        ''' cell.
        ''' </summary>
        Public Property Value As Object
            Get
                If height = 1 And width = 1 Then Return Read(Cell(0, 0))
                Dim values = Array.CreateInstance(GetType(Object), {height, width}, {1, 1})
                For r = 0 To height - 1
                    For c = 0 To width - 1
                        values.SetValue(Read(Cell(r, c)), r + 1, c + 1)
                    Next
                Next
                Return values
            End Get
            Set(value As Object)
                Dim values = TryCast(value, Array)
                For r = 0 To height - 1
                    For c = 0 To width - 1
                        If values Is Nothing Then
                            Write(Cell(r, c), value)
                        ElseIf r <= values.GetUpperBound(0) - values.GetLowerBound(0) And c <= values.GetUpperBound(1) - values.GetLowerBound(1) Then
                            Write(Cell(r, c), values.GetValue(values.GetLowerBound(0) + r, values.GetLowerBound(1) + c))
                        End If
                    Next
                Next
            End Set
        End Property

        ''' <summary>
        ''' "@" makes the cells text, so values written to them later are kept as text.
        ''' </summary>
        Public WriteOnly Property NumberFormatLocal As String
            Set(value As String)
                Restyle("format" & value, Sub(style) style.DataFormat = sheet.Owner.Book.CreateDataFormat().GetFormat(value))
            End Set
        End Property

        Public ReadOnly Property Font As Painter
            Get
                Return New Painter(Me, "font")
            End Get
        End Property

        Public ReadOnly Property Interior As Painter
            Get
                Return New Painter(Me, "fill")
            End Get
        End Property

        Public ReadOnly Property Borders As Painter
            Get
                Return New Painter(Me, "border")
            End Get
        End Property

        Private Function Cell(r As Integer, c As Integer) As ICell
            Dim sheetRow = If(sheet.Sheet.GetRow(row - 1 + r), sheet.Sheet.CreateRow(row - 1 + r))
            Return If(sheetRow.GetCell(column - 1 + c), sheetRow.CreateCell(column - 1 + c))
        End Function

        Private Shared Function Read(cell As ICell) As Object
            Dim type = If(cell.CellType = CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
            Select Case type
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                    Return cell.NumericCellValue
                Case CellType.String
                    Return cell.StringCellValue
                Case CellType.Boolean
                    Return cell.BooleanCellValue
            End Select
            ' Error cells also come back as Nothing here, unlike Excel, which returns an error
            ' value.
            Return Nothing
        End Function

        Private Shared Sub Write(cell As ICell, value As Object)
            If value Is Nothing Then
                cell.SetBlank()
            ElseIf cell.CellStyle.GetDataFormatString() = "@" Then
                cell.SetCellValue(CStr(value))
            ElseIf TypeOf value Is Boolean Then
                cell.SetCellValue(CBool(value))
            ElseIf TypeOf value Is Date Then
                ' A date is stored as its text here, unlike Excel, which stores a date serial
                ' number.
                cell.SetCellValue(CDate(value).ToString())
            ElseIf IsNumeric(value) AndAlso Not TypeOf value Is String Then
                cell.SetCellValue(CDbl(value))
            Else
                cell.SetCellValue(CStr(value))
            End If
        End Sub

        ''' <summary>
        ''' Gives every cell a copy of its style with one change; equal copies are shared.
        ''' </summary>
        Friend Sub Restyle(change As String, apply As Action(Of ICellStyle))
            For r = 0 To height - 1
                For c = 0 To width - 1
                    Dim target = Cell(r, c)
                    Dim key = target.CellStyle.Index & "|" & change
                    Dim style As ICellStyle = Nothing
                    If Not sheet.Owner.Styles.TryGetValue(key, style) Then
                        style = sheet.Owner.Book.CreateCellStyle()
                        style.CloneStyleFrom(target.CellStyle)
                        apply(style)
                        sheet.Owner.Styles(key) = style
                    End If
                    target.CellStyle = style
                Next
            Next
        End Sub

        Friend Function NewFont(color As XSSFColor) As IFont
            Dim font = CType(sheet.Owner.Book.CreateFont(), XSSFFont)
            font.SetColor(color)
            Return font
        End Function
    End Class

    Public Class Count
        Public ReadOnly Property Count As Integer

        Friend Sub New(count As Integer)
            Me.Count = count
        End Sub
    End Class

    ''' <summary>
    ''' Font.Color, Interior.Color and Borders.LineStyle of a range. A colour is Excel's number
    ''' R + G*256 + B*65536; like Excel, it takes no System.Drawing.Color.
    ''' </summary>
    Public Class Painter
        Private ReadOnly range As Range
        Private ReadOnly part As String

        Friend Sub New(range As Range, part As String)
            Me.range = range
            Me.part = part
        End Sub

        Public WriteOnly Property Color As Object
            Set(value As Object)
                Dim n = CInt(value)
                Dim rgb = System.Drawing.Color.FromArgb(n And 255, (n >> 8) And 255, (n >> 16) And 255)
                Dim xssf As New XSSFColor(New Byte() {rgb.R, rgb.G, rgb.B})
                If part = "font" Then
                    range.Restyle(part & rgb.ToArgb(), Sub(style) style.SetFont(range.NewFont(xssf)))
                Else
                    range.Restyle(part & rgb.ToArgb(), Sub(style)
                                                           CType(style, XSSFCellStyle).SetFillForegroundColor(xssf)
                                                           style.FillPattern = FillPattern.SolidForeground
                                                       End Sub)
                End If
            End Set
        End Property

        Public WriteOnly Property LineStyle As Integer
            Set(value As Integer)
                ' The value only goes into the style key; every call draws thin borders on all
                ' four sides of each cell, unlike Excel, where the value picks the line style and
                ' xlNone removes borders.
                range.Restyle(part & value, Sub(style)
                                                style.BorderTop = BorderStyle.Thin
                                                style.BorderBottom = BorderStyle.Thin
                                                style.BorderLeft = BorderStyle.Thin
                                                style.BorderRight = BorderStyle.Thin
                                            End Sub)
            End Set
        End Property
    End Class

End Namespace
