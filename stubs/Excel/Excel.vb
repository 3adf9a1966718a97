' Stand-in for Microsoft Excel (not the real program): the members ToDoT calls, with the workbook
' work handed on to ClosedXML. There is no Excel window; each workbook opened is kept in step with
' its file, written back when the program is idle after a change and before it ends.
Imports System.IO
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel
    <ProgId("Excel.Application")>
    Public Class Application
        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub
        Public ReadOnly Property Workbooks As Workbooks
        ''' <summary>
        ''' Setting it shows nothing here, as there is no Excel window.
        ''' </summary>
        Public Property Visible As Boolean
        Public Property WindowState As Object = -4143
        Public Property Selection As Object
        Friend Property ActiveWorkbook As Workbook
        Public ReadOnly Property Worksheets As Sheets
            Get
                Return ActiveWorkbook.Worksheets
            End Get
        End Property
        Public ReadOnly Property Sheets As Sheets
            Get
                Return ActiveWorkbook.Sheets
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return ActiveWorkbook.ActiveSheet
            End Get
        End Property
        ''' <summary>Ends the application: its workbooks still open are closed.</summary>
        Public Sub Quit()
            ' Changed workbooks are written back to their files, where Excel would instead ask
            ' about unsaved changes.
            Workbooks.Close()
        End Sub
    End Class

    Public Class Workbooks
        Inherits List(Of Workbook)
        Private ReadOnly app As Application
        Friend Sub New(app As Application)
            Me.app = app
        End Sub
        ''' <summary>Reads an .xlsx workbook, whatever the file's extension.</summary>
        Public Function Open(fileName As String, Optional updateLinks As Object = Nothing, Optional [readOnly] As Object = Nothing) As Workbook
            Dim wb As New Workbook(app, fileName, CBool(If([readOnly], False)))
            MyBase.Add(wb)
            app.ActiveWorkbook = wb
            Return wb
        End Function
        Public Shadows Function Add() As Workbook
            Dim wb As New Workbook(app, Nothing, False)
            MyBase.Add(wb)
            app.ActiveWorkbook = wb
            Return wb
        End Function
        Public Sub Close()
            For Each wb In ToList()
                wb.Close()
            Next
        End Sub
    End Class

    Public Class Workbook
        Friend ReadOnly App As Application
        Friend ReadOnly Book As XLWorkbook
        Private ReadOnly path As String
        Private ReadOnly isReadOnly As Boolean
        Private dirty As Boolean
        Friend Active As IXLWorksheet
        Friend Sub New(app As Application, fileName As String, isReadOnly As Boolean)
            Me.App = app
            Me.isReadOnly = isReadOnly
            If fileName Is Nothing Then
                Book = New XLWorkbook()
                Book.AddWorksheet("Foglio1")
            Else
                path = IO.Path.GetFullPath(fileName)
                ' ClosedXML reads the workbook it loaded again when it saves, so it keeps a copy in memory.
                Book = New XLWorkbook(New MemoryStream(File.ReadAllBytes(path)))
            End If
            Active = Book.Worksheets.First
            ' Unlike Excel, which writes a workbook only when told to save, these handlers write
            ' changes back on their own.
            AddHandler System.Windows.Forms.Application.Idle, AddressOf SaveIfChanged
            AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf SaveIfChanged
        End Sub
        Public ReadOnly Property Worksheets As New Sheets(Me)
        Public ReadOnly Property Sheets As Sheets
            Get
                Return Worksheets
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return New Worksheet(Me, Active)
            End Get
        End Property
        Public ReadOnly Property FullName As String
            Get
                Return path
            End Get
        End Property
        Friend Sub Changed()
            dirty = True
        End Sub
        ''' <summary>Writes the workbook back to its file if the code changed it.</summary>
        Friend Sub SaveIfChanged(sender As Object, e As EventArgs)
            If Not dirty OrElse isReadOnly OrElse path Is Nothing Then Return
            dirty = False
            ' Saved to memory first: ClosedXML reads the stream it last saved to again at the next save,
            ' and a save that fails leaves the file as it was.
            Dim saved As New MemoryStream
            Book.SaveAs(saved)
            File.WriteAllBytes(path, saved.ToArray())
        End Sub
        ''' <summary>
        ''' Both arguments are ignored: changes always go back to the workbook's own file, whereas
        ''' Excel discards them when saveChanges is False and saves under fileName when one is
        ''' given.
        ''' </summary>
        Public Sub Close(Optional saveChanges As Object = Nothing, Optional fileName As Object = Nothing)
            SaveIfChanged(Nothing, EventArgs.Empty)
            RemoveHandler System.Windows.Forms.Application.Idle, AddressOf SaveIfChanged
            RemoveHandler AppDomain.CurrentDomain.ProcessExit, AddressOf SaveIfChanged
            App.Workbooks.Remove(Me)
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly wb As Workbook
        Friend Sub New(wb As Workbook)
            Me.wb = wb
        End Sub
        ''' <summary>A sheet by 1-based position or by name.</summary>
        Default Public ReadOnly Property Item(index As Object) As Worksheet
            Get
                If TypeOf index Is String Then Return New Worksheet(wb, wb.Book.Worksheet(CStr(index)))
                Return New Worksheet(wb, wb.Book.Worksheet(CInt(index)))
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return wb.Book.Worksheets.Count
            End Get
        End Property
        ''' <summary>Adds an empty sheet after (or before) a sheet and makes it the active one.</summary>
        Public Function Add(Optional before As Object = Nothing, Optional after As Object = Nothing) As Worksheet
            Dim name = "Foglio" & (wb.Book.Worksheets.Count + 1)
            While wb.Book.Worksheets.Contains(name)
                name &= "_"
            End While
            ' With neither argument the new sheet goes last, whereas Excel puts it before the
            ' active sheet.
            Dim pos = If(after IsNot Nothing, Position(after) + 1, If(before IsNot Nothing, Position(before), wb.Book.Worksheets.Count + 1))
            wb.Active = wb.Book.Worksheets.Add(name, pos)
            wb.Changed()
            Return New Worksheet(wb, wb.Active)
        End Function
        Private Function Position(sheet As Object) As Integer
            If TypeOf sheet Is Worksheet Then Return DirectCast(sheet, Worksheet).Sheet.Position
            If TypeOf sheet Is String Then Return wb.Book.Worksheet(CStr(sheet)).Position
            Return CInt(sheet)
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return wb.Book.Worksheets.ToList().Select(Function(s) New Worksheet(wb, s)).GetEnumerator()
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Wb As Workbook
        Friend ReadOnly Sheet As IXLWorksheet
        Friend Sub New(wb As Workbook, sheet As IXLWorksheet)
            Me.Wb = wb
            Me.Sheet = sheet
        End Sub
        Public Property Name As String
            Get
                Return Sheet.Name
            End Get
            Set(value As String)
                Sheet.Name = value
                Wb.Changed()
            End Set
        End Property
        ''' <summary>
        ''' Only the sheet within its workbook becomes active. The application's active workbook
        ''' stays as it was, unlike Excel.
        ''' </summary>
        Public Sub Activate()
            Wb.Active = Sheet
        End Sub
        ''' <summary>Copies the sheet inside its workbook, before or after a sheet, as "name (2)", and activates the copy.</summary>
        Public Sub Copy(Optional before As Object = Nothing, Optional after As Object = Nothing)
            Dim target = If(after, before)
            ' Given neither argument, Excel copies the sheet into a new workbook, whereas this
            ' stub throws.
            If target Is Nothing Then Throw New COMException("Copy method of Worksheet class failed", &H800A03EC)
            Dim pos = DirectCast(target, Worksheet).Sheet.Position + If(after IsNot Nothing, 1, 0)
            Dim n = 2
            While Wb.Book.Worksheets.Contains(Sheet.Name & " (" & n & ")")
                n += 1
            End While
            Dim copy = Sheet.CopyTo(Sheet.Name & " (" & n & ")", pos)
            Wb.Active = copy
            Wb.Changed()
        End Sub
        Public ReadOnly Property Cells(row As Integer, column As Integer) As Range
            Get
                Return New Range(Me, Sheet.Range(row, column, row, column))
            End Get
        End Property
        Public ReadOnly Property Range(cell1 As Object, Optional cell2 As Object = Nothing) As Range
            Get
                If TypeOf cell1 Is String Then Return New Range(Me, Sheet.Range(CStr(cell1)))
                Dim a = DirectCast(cell1, Range).Cells
                Dim b = If(cell2 Is Nothing, a, DirectCast(cell2, Range).Cells)
                Return New Range(Me, Sheet.Range(a.FirstCell.Address, b.LastCell.Address))
            End Get
        End Property
        Public ReadOnly Property Columns As IEnumerable
            Get
                Return Enumerable.Range(1, XLHelper.MaxColumnNumber).Select(Function(c) New Range(Me, Sheet.Range(1, c, XLHelper.MaxRowNumber, c)))
            End Get
        End Property
        Public ReadOnly Property Rows As IEnumerable
            Get
                Return Enumerable.Range(1, XLHelper.MaxRowNumber).Select(Function(r) New Range(Me, Sheet.Range(r, 1, r, XLHelper.MaxColumnNumber)))
            End Get
        End Property
        Public ReadOnly Property Shapes As New Shapes(Me)
    End Class

    Public Class Range
        Friend ReadOnly Ws As Worksheet
        Friend ReadOnly Cells As IXLRange
        Friend Sub New(ws As Worksheet, cells As IXLRange)
            Me.Ws = ws
            Me.Cells = cells
        End Sub
        ''' <summary>
        ''' The first cell's value as a plain value (number, boolean, date, time, else its text);
        ''' Nothing for an empty cell. As in Excel, a text that reads as a number is stored as that number.
        ''' </summary>
        Public Property Value As Object
            Get
                ' Only the first cell is read, even for a larger range, whereas Excel returns a
                ' two-dimensional array of all the values.
                Dim c = Cells.FirstCell
                If c.IsEmpty Then Return Nothing
                Dim v = c.Value
                If v.IsNumber Then Return v.GetNumber()
                If v.IsBoolean Then Return v.GetBoolean()
                If v.IsDateTime Then Return v.GetDateTime()
                If v.IsTimeSpan Then Return v.GetTimeSpan()
                Return v.ToString()
            End Get
            Set(v As Object)
                Dim n As Double
                If TypeOf v Is String AndAlso Double.TryParse(CStr(v), n) Then v = n
                Cells.Value = XLCellValue.FromObject(v)
                Ws.Wb.Changed()
            End Set
        End Property
        Public Sub [Select]()
            Ws.Wb.App.Selection = Me
        End Sub
        Public ReadOnly Property Borders(index As Integer) As Border
            Get
                Return New Border(Me, index)
            End Get
        End Property
    End Class

    ''' <summary>One edge (or the inside lines) of a range: 5/6 diagonals, 7 left, 8 top, 9 bottom, 10 right, 11 inside vertical, 12 inside horizontal.</summary>
    Public Class Border
        Private ReadOnly range As Range
        Private ReadOnly index As Integer
        Private lineStyleValue As Integer = 1
        Private weightValue As Integer = 2
        Friend Sub New(range As Range, index As Integer)
            Me.range = range
            Me.index = index
        End Sub
        ''' <summary>
        ''' Stored but never applied, so borders keep their default colour, unlike Excel.
        ''' </summary>
        Public Property ColorIndex As Object
        Public Property LineStyle As Object
            Get
                Return lineStyleValue
            End Get
            Set(value As Object)
                lineStyleValue = CInt(value)
                Apply()
            End Set
        End Property
        Public Property Weight As Object
            Get
                Return weightValue
            End Get
            Set(value As Object)
                weightValue = CInt(value)
                Apply()
            End Set
        End Property
        Private Sub Apply()
            ' A medium or thick weight gives a solid line even with a dashed style, whereas Excel
            ' draws a thicker dashed line.
            Dim style = If(lineStyleValue = -4142, XLBorderStyleValues.None,
                        If(weightValue >= 4, XLBorderStyleValues.Thick, If(weightValue = 3, XLBorderStyleValues.Medium,
                        If(lineStyleValue = -4115, XLBorderStyleValues.Dashed, XLBorderStyleValues.Thin))))
            Dim r = range.Cells
            Select Case index
                Case 5 : r.Style.Border.DiagonalBorder = style : r.Style.Border.DiagonalDown = style <> XLBorderStyleValues.None
                Case 6 : r.Style.Border.DiagonalBorder = style : r.Style.Border.DiagonalUp = style <> XLBorderStyleValues.None
                Case 7 : r.FirstColumn.Style.Border.LeftBorder = style
                Case 8 : r.FirstRow.Style.Border.TopBorder = style
                Case 9 : r.LastRow.Style.Border.BottomBorder = style
                Case 10 : r.LastColumn.Style.Border.RightBorder = style
                Case 11
                    For Each c In r.Columns.Take(r.ColumnCount - 1)
                        c.Style.Border.RightBorder = style
                    Next
                Case 12
                    For Each rw In r.Rows.Take(r.RowCount - 1)
                        rw.Style.Border.BottomBorder = style
                    Next
            End Select
            range.Ws.Wb.Changed()
        End Sub
    End Class

    Public Class Shapes
        Private ReadOnly ws As Worksheet
        Friend Sub New(ws As Worksheet)
            Me.ws = ws
        End Sub
        ''' <summary>Embeds a picture at a position and size given in points.</summary>
        Public Function AddPicture(fileName As String, linkToFile As Object, saveWithDocument As Object, left As Single, top As Single, width As Single, height As Single) As Shape
            ' linkToFile and saveWithDocument are ignored and the picture is always embedded,
            ' whereas Excel links to the file when asked.
            Dim pic = ws.Sheet.AddPicture(fileName)
            pic.MoveTo(CInt(left * 4 / 3), CInt(top * 4 / 3)).WithSize(Math.Max(1, CInt(width * 4 / 3)), Math.Max(1, CInt(height * 4 / 3)))
            ws.Wb.Changed()
            ' The shape returned is not tied to the picture, so its line settings change nothing.
            Return New Shape
        End Function
        ''' <summary>A line shape; the file format that ClosedXML writes keeps no drawn lines.</summary>
        Public Function AddLine(beginX As Single, beginY As Single, endX As Single, endY As Single) As Shape
            Return New Shape
        End Function
    End Class

    Public Class Shape
        Public ReadOnly Property Line As New LineFormat
    End Class

    Public Class LineFormat
        Public Property DashStyle As Object
        Public ReadOnly Property ForeColor As New ColorFormat
    End Class

    Public Class ColorFormat
        Public Property RGB As Integer
    End Class
End Namespace
