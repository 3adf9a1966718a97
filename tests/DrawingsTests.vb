Imports System.IO.Compression

''' <summary>The order view's jobs (D1-D6), through the ribbon, the grid and the program's dialogs.</summary>
Public Class DrawingsTests
    ''' <summary>
    ''' The main form is shared with the other test classes through Ui.Main.
    ''' </summary>
    Private ReadOnly f As ToDoT.Form1 = Ui.Main
    Private ReadOnly view As ToDoT.GestioneDisegni
    Private folder As String

    Public Sub New()
        Ui.Reset()
        ' lastSheet.txt and the dc and sp folders are deleted from the temp folder, so no test
        ' sees what an earlier run left there.
        File.Delete(Path.Combine(Path.GetTempPath, "lastSheet.txt"))
        For Each sheetName In {"dc", "sp"}
            If Directory.Exists(Path.Combine(Path.GetTempPath, sheetName)) Then Directory.Delete(Path.Combine(Path.GetTempPath, sheetName), True)
        Next
        view = Ui.Run(Function()
                          Ui.Navigate(f.outboxItem)
                          Return CType(Member(f, "gestDis"), ToDoT.GestioneDisegni)
                      End Function)
    End Sub

    ''' <summary>An order workbook with drawings of 5,000,000 and 4,000,000 bytes, a missing one, and a row without an order number.</summary>
    Private Function Order(name As String) As String
        ' The folder is kept in a field because the tests build expected paths from it.
        folder = NewFolder(name)
        ' The sizes are 5,000,000 and 4,000,000 bytes, 9,000,000 in all, which is more than the
        ' 8,000,000 a single zip may hold.
        File.WriteAllBytes(Path.Combine(folder, "a.pdf"), New Byte(4999999) {})
        File.WriteAllBytes(Path.Combine(folder, "b.pdf"), New Byte(3999999) {})
        File.WriteAllText(Path.Combine(folder, "a.dxf"), "dxf")
        Dim xls = Path.Combine(folder, "RDA.xls")
        ' The repeated Note headers become Note, Note_1 and Note_1_1; the empty header and Dopo
        ' after it give no columns, and the row with no NUMORD is left out of the table.
        Workbook(xls, Sheet("Foglio DC", "NUMORD;Riga;FORNIT.;File PDF;File DXF;Note;Note;Note;;Dopo",
                            "7;1;ACME;" & Path.Combine(folder, "a.pdf") & ";" & Path.Combine(folder, "a.dxf") & ";n;m;o",
                            "7;2;ACME;" & Path.Combine(folder, "b.pdf") & ";;n;m;o",
                            "7;3;ACME;" & Path.Combine(folder, "lost.pdf") & ";;n;m;o",
                            ";4;ACME;;;n;m;o"),
                 Sheet("sp", "NUMORD;Riga;File PDF;File DXF;Peso", "8;1;;;10"))
        Return xls
    End Function

    Private Sub Open(xls As String)
        Ui.ExpectPath(xls)
        Ui.Run(Sub() f.iOpenXls.PerformClick())
    End Sub

    Private ReadOnly Property Grid As DataGridView
        Get
            ' The DataGridView is reached through two private members: gridControl, then its Grid.
            Return CType(Member(Member(view, "gridControl"), "Grid"), DataGridView)
        End Get
    End Property

    Private Function Table() As DataTable
        Return CType(CType(Member(view, "gridControl"), DevExpress.XtraGrid.GridControl).DataSource, DataTable)
    End Function

    Private Sub SelectRows(ParamArray rows As Integer())
        Grid.ClearSelection()
        For Each r In rows
            Grid.Rows(r).Selected = True
        Next
    End Sub

    Private Sub ChooseSheet(name As String)
        ' The sheet is switched through the private ComboBox inside BarEditItem1, the same way the
        ' user switches it.
        CType(Member(f.BarEditItem1, "combo"), ComboBox).SelectedItem = name
    End Sub

    Private Function EditableColumns() As IEnumerable(Of String)
        Return Grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) Not c.ReadOnly).Select(Function(c) c.HeaderText)
    End Function

    <Fact>
    Public Sub OpenOrderShowsTheSheetWithItsEditableColumns()
        Open(Order("d1"))
        Ui.Run(Sub()
                   Dim t = Table()
                   ' The sheet "Foglio DC" appears as "dc" in BarEditItem1, and only FORNIT. and
                   ' the two file columns can be edited.
                   Assert.Equal({"NUMORD", "Riga", "FORNIT.", "File PDF", "File DXF", "Note", "Note_1", "Note_1_1"}, t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
                   Assert.Equal({"1", "2", "3"}, t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Riga"))))
                   Assert.Equal({"FORNIT.", "File PDF", "File DXF"}, EditableColumns())
                   Assert.Equal({0}, CType(Member(view, "gridView1"), DevExpress.XtraGrid.Views.Grid.GridView).GetSelectedRows())
                   Assert.Equal("dc", f.BarEditItem1.EditValue)
                   Assert.True(f.iOpenPdf.Enabled AndAlso f.iPrint.Enabled AndAlso f.iMail.Enabled)
               End Sub)
    End Sub

    ''' <summary>A press of the mouse on the grid, released at another point, as the user gives it.</summary>
    Private Sub Press(from As Point, [to] As Point)
        ' The down event happens at one point and the click and up events at another, so dragging
        ' one header onto another is a single call.
        Raise(Grid, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, from.X, from.Y, 0))
        Raise(Grid, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, [to].X, [to].Y, 0))
        Raise(Grid, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, [to].X, [to].Y, 0))
    End Sub

    ''' <summary>A point inside a cell (row -1 is the column header), from its left edge.</summary>
    Private Function CellPoint(column As String, row As Integer, x As Integer) As Point
        Dim r = Grid.GetCellDisplayRectangle(Grid.Columns(column).Index, row, False)
        ' The point is 5 pixels below the top of the cell; with row -1 it falls on the column
        ' header.
        Return New Point(r.X + x, r.Y + 5)
    End Function

    <Fact>
    Public Sub SheetsKeepTheirOwnLayoutAcrossSwitchesAndRestarts()
        Dim xls = Order("d2")
        Open(xls)
        Ui.Run(Sub()
                   Grid.Columns("Note").Width = 123
                   ChooseSheet("sp")
                   Assert.Equal({"NUMORD", "Riga", "File PDF", "File DXF", "Peso"}, Table().Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
                   Assert.Equal("sp", f.BarEditItem1.EditValue)
                   Assert.Equal({"File PDF", "File DXF"}, EditableColumns())
                   Grid.Columns("Peso").Width = 77
                   ' Dropping the Peso header onto NUMORD moves Peso to display index 0.
                   Press(CellPoint("Peso", -1, 5), CellPoint("NUMORD", -1, 5))
                   Assert.Equal(0, Grid.Columns("Peso").DisplayIndex)
                   ChooseSheet("dc")
                   Assert.Equal(123, Grid.Columns("Note").Width)
                   ChooseSheet("sp")
                   Assert.Equal(77, Grid.Columns("Peso").Width)
                   Assert.Equal(0, Grid.Columns("Peso").DisplayIndex)
               End Sub)
        ' After the restart the last sheet, sp, is opened again with its width and column order,
        ' so both are kept per sheet.
        Ui.ExitKeepingOpen()
        Open(xls)
        Ui.Run(Sub()
                   Assert.Equal("sp", f.BarEditItem1.EditValue)
                   Assert.Equal("8", Table().Rows(0)("NUMORD"))
                   Assert.Equal(77, Grid.Columns("Peso").Width)
                   Assert.Equal(0, Grid.Columns("Peso").DisplayIndex)
               End Sub)
    End Sub

    ''' <summary>A click on the button at the right of a cell of the first row.</summary>
    Private Sub ClickButton(column As String)
        ' The x value, 5 pixels inside the right edge of the cell, lands on the cell's button.
        Dim p = CellPoint(column, 0, Grid.Columns(column).Width - 5)
        Press(p, p)
    End Sub

    <Fact>
    Public Sub CellButtonsPickThePdfAndAddDxfFiles()
        Open(Order("d3"))
        ' Two picks in a row on the same cell both land; a cancelled one changes nothing.
        For Each pick In {(cell:="File PDF", name:="c.pdf"), (cell:="File PDF", name:="d.pdf"), (cell:="File DXF", name:="b.dxf"), (cell:="File DXF", name:="e.dxf"), (cell:="File PDF", name:=Nothing)}
            If pick.name IsNot Nothing Then File.WriteAllText(Path.Combine(folder, pick.name), "x")
            Ui.ExpectPath(If(pick.name Is Nothing, Nothing, Path.Combine(folder, pick.name)))
            Ui.Run(Sub() ClickButton(pick.cell))
        Next
        Ui.Run(Sub()
                   ' EndEdit commits any pending cell edit before the DataTable is read.
                   Grid.EndEdit()
                   Dim row = Table().Rows(0)
                   Assert.Equal(Path.Combine(folder, "d.pdf"), row("File PDF"))
                   Assert.Equal(String.Join(";", {"a.dxf", "b.dxf", "e.dxf"}.Select(Function(n) Path.Combine(folder, n))), row("File DXF"))
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenAndPrintReportOrSkipMissingPdfs()
        Open(Order("d4"))
        Ui.Run(Sub()
                   SelectRows(2)
                   f.iOpenPdf.PerformClick()
                   f.iPrint.PerformClick()
               End Sub)
        ' Row 2 points to lost.pdf; opening and printing it together give only this one message.
        Assert.Equal({"Impossibile trovare il file " & vbCrLf & vbCrLf & Path.Combine(folder, "lost.pdf")}, Ui.Messages)
    End Sub

    <Fact>
    Public Sub MailSplitsTheDrawingsIntoZipsOfAtMostEightMillionBytes()
        Open(Order("d6"))
        Dim dest = Path.Combine(folder, "lotto")
        Directory.CreateDirectory(dest)
        Ui.Run(Sub() SelectRows(0, 1, 2))
        Ui.ExpectPath(dest)
        Ui.Run(Sub() f.iMail.PerformClick())
        ' lost.pdf is reported and skipped; a.pdf and a.dxf (5,000,003 bytes) go into dest, and
        ' adding b.pdf would pass 8,000,000 bytes, so it starts dest_1.
        Assert.Equal({"File " & Path.Combine(folder, "lost.pdf") & " non trovato"}, Ui.Messages)
        Assert.Equal({"a.dxf", "a.pdf"}, Directory.GetFiles(dest).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(n) n))
        Assert.Equal({"b.pdf"}, Directory.GetFiles(dest & "_1").Select(Function(p) Path.GetFileName(p)))
        Using zip = ZipFile.OpenRead(dest & "_1.zip")
            Assert.Equal({"b.pdf"}, zip.Entries.Select(Function(e) e.Name))
        End Using
        Ui.Run(Sub()
                   ' Each zip opens its own mail draft window, found by the name OutlookDraft; the
                   ' first attachment of each is read and the drafts are then closed.
                   Dim drafts = Application.OpenForms.Cast(Of Form).Where(Function(d) d.Name = "OutlookDraft").ToList()
                   Dim attached = drafts.Select(Function(d) d.Controls.OfType(Of ListBox).Single.Items(0).ToString).ToList()
                   drafts.ForEach(Sub(d) d.Close())
                   Assert.Equal({dest & ".zip", dest & "_1.zip"}, attached)
               End Sub)
    End Sub
End Class
