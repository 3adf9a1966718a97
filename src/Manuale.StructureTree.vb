' Fills an Excel sheet from Inventor drawing parts lists, draws cell borders on it, and builds two
' DevExpress trees: CopTree lists a workbook's sheets and TreeList2 is the manual structure. Nodes
' are dragged from other trees into TreeList2, where the Tag's first "$"-separated field ("DOC" or
' "CAD") decides which drops are allowed. Accepted nodes are copied with their whole subtree.
' PartListQuery and CreaGriglia write through the class-level shNew and objXl, so a worksheet must
' already be set on those before either is called. Any change to TreeList2 marks the manual
' project as edited on Form1.
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList
Imports DevExpress.Skins
Imports Microsoft.Office.Interop
Imports Inventor
Imports System
Imports DevExpress.XtraEditors
Imports System.IO
Imports DevExpress.Utils
Imports System.Windows.Forms
Imports System.Drawing
Imports DevExpress.XtraBars
Imports DevExpress.XtraLayout

Partial Public Class Manuale
    Inherits DevExpress.XtraEditors.XtraUserControl



    ''' <summary>
    ''' riga is ByRef and advances by one per parts-list row, so the caller gets back the first free
    ''' row after the data. Only the first parts list of each sheet is read.
    ''' </summary>
    Public Sub PartListQuery(ByVal PercorsoFile As Object, ByRef riga As Object)
        ' Errors are ignored only while looking for Inventor: GetObject fails when no instance is
        ' running, and a new, visible instance is then started.
        On Error Resume Next
        Dim oApp As Inventor.Application

        oApp = GetObject(, "Inventor.Application")
        If Err.Number <> 0 Then
            oApp = CreateObject("Inventor.Application")
            oApp.Visible = True
        End If
        ' Normal error handling is restored here, so failures while opening or reading the drawing
        ' are raised to the caller.
        On Error GoTo 0


        Dim DrwDoc As DrawingDocument
        ' The False argument opens the drawing without showing it in Inventor.
        DrwDoc = oApp.Documents.Open(PercorsoFile, False)

        Dim oSheets As Sheets
        oSheets = DrwDoc.Sheets

        Dim s As Sheet


        For Each s In oSheets
            If s.PartsLists.Count > 0 Then
                Dim pl As PartsList
                pl = s.PartsLists.Item(1)
                Dim i As Long
                For i = 1 To pl.PartsListRows.Count
                    Dim R As Inventor.PartsListRow
                    R = pl.PartsListRows.Item(i)
                    Dim j As Long
                    For j = 1 To pl.PartsListColumns.Count
                        Dim C As Inventor.PartsListCell
                        C = R.Item(j)
                        ' Column j of the parts list lands in sheet column 8 + j, so column 1 goes
                        ' to column 9, unless a titled column has already filled it; the titled
                        ' columns below then overwrite fixed columns 9, 13, 10 and 11.
                        If shNew.cells(riga, 8 + j).Value Is Nothing Then shNew.cells(riga, 8 + j).Value = C.Value


                        If (pl.PartsListColumns.Item(j).Title = "ELEMENTO") Then
                            shNew.cells(riga, 9).Value = C.Value
                        ElseIf (pl.PartsListColumns.Item(j).Title = "QTÀ") Then
                            shNew.cells(riga, 13).Value = C.Value
                        ElseIf (pl.PartsListColumns.Item(j).Title = "NUMERO PARTE") Then
                            shNew.cells(riga, 10).Value = C.Value
                        ElseIf (pl.PartsListColumns.Item(j).Title = "DESCRIZIONE") Then
                            shNew.cells(riga, 11).Value = C.Value
                        End If

                    Next

                    riga = riga + 1


                Next

            End If
        Next
        DrwDoc.Close(True)
    End Sub
    ''' <summary>
    ''' Draws thin continuous borders on the left, bottom and right edges and between the columns of
    ''' the given block; diagonals are cleared and the top edge is not set.
    ''' </summary>
    Public Sub CreaGriglia(ByVal startCol As Object, ByVal endCol As Object, ByVal startRow As Object, ByVal endRow As Object)


        Dim vMerge As Object
        ' This is the number of rows minus one, e.g. rows 5 to 5 give 0, so a single-row block
        ' gets no inside horizontal lines.
        vMerge = CLng(endRow) - CLng(startRow)


        ' The border calls below act on objXl.Selection, so the block must be selected first.
        shNew.Range(shNew.Cells(startRow, startCol), shNew.Cells(endRow, endCol)).Select
        With objXl.Selection.Borders(xlDiagonalDown)
            .LineStyle = xlNone


        End With
        With objXl.Selection.Borders(xlDiagonalUp)
            .LineStyle = xlNone

        End With

        'sinistra bordo
        With objXl.Selection.Borders(xlEdgeLeft)
            .LineStyle = xlContinuous
            .ColorIndex = xlAutomatic
            .Weight = xlThin
        End With

        With objXl.Selection.Borders(xlEdgeBottom)
            .LineStyle = xlContinuous
            .ColorIndex = xlAutomatic
            .Weight = xlThin
        End With

        'destra bordo
        With objXl.Selection.Borders(xlEdgeRight)
            .LineStyle = xlContinuous
            .ColorIndex = xlAutomatic
            .Weight = xlThin
        End With

        'linee interne verticali
        With objXl.Selection.Borders(xlInsideVertical)
            .LineStyle = xlContinuous
            .ColorIndex = xlAutomatic
            .Weight = xlThin
        End With

        'linee interne orizzontali
        If vMerge > 0 Then

            With objXl.Selection.Borders(xlInsideHorizontal)
                .LineStyle = xlContinuous
                .ColorIndex = xlAutomatic
                .Weight = xlThin
            End With
        End If

        ' Moves the selection back to A1 once the borders are drawn.
        shNew.Range("A1").Select()

    End Sub
    ''' <summary>
    ''' Shows the Excel file named in Form1.FullFileExcel as a CopTree root with one child per
    ''' worksheet; nothing happens if the file does not exist.
    ''' </summary>
    Public Sub CaricaNomiFogli()
        Dim NomeFoglio As String
        Dim Estensione As String
        Dim fName As String
        ' This local objXl hides the class-level one, so the Excel instance started here is
        ' separate from the one CreaGriglia formats.
        Dim objXl As Excel.Application = Nothing
        Dim wb As Excel.Workbook
        If System.IO.File.Exists(Form1.FullFileExcel) Then
            objXl = CreateObject("Excel.Application")

            ' The third argument opens the workbook read-only.
            wb = objXl.Workbooks.Open(Form1.FullFileExcel, , True)


            fName = My.Computer.FileSystem.GetName(Form1.FullFileExcel)


            CopTree.Columns.Add()
            CopTree.Columns(0).Caption = "Sezioni"
            CopTree.Columns(0).Visible = True

            CopTree.Columns.Add()
            CopTree.Columns(1).Caption = "File"
            CopTree.Columns(1).Visible = True


            CopTree.BeginUnboundLoad()
            Dim ParentNode As TreeListNode = Nothing
            Dim newUnboundNodeData As Object() = New Object() {fName, Form1.FullFileExcel}
            Estensione = System.IO.Path.GetExtension(Form1.FullFileExcel)
            Dim newNode As TreeListNode = CopTree.AppendNode(newUnboundNodeData, ParentNode)
            ' The root's icon is looked up by the uppercased file extension, e.g. ".XLSX".
            newNode.StateImageIndex = IndiceImmagine.Item(UCase(Estensione))
            newNode.HasChildren = True


            ' Worksheets of the application are those of the workbook just opened, since it is the
            ' only one open in this instance.
            For Each ws As Excel.Worksheet In objXl.Worksheets
                NomeFoglio = ws.Name
                newUnboundNodeData = New Object() {NomeFoglio, Form1.FullFileExcel}
                Dim newNodeLeaf As TreeListNode = CopTree.AppendNode(newUnboundNodeData, newNode)
                newNodeLeaf.StateImageIndex = IndiceImmagine.Item(".page")
                ' The "DOC" tag is what lets sheet nodes be dropped on an empty part of TreeList2
                ' and rejected as children of CAD nodes.
                newNodeLeaf.Tag = "DOC"
            Next
            newNode.ExpandAll()

            CopTree.EndUnboundLoad()

            CopTree.OptionsView.ShowIndicator = False
            CopTree.OptionsBehavior.Editable = False
            CopTree.OptionsBehavior.DragNodes = True

            wb = Nothing
            objXl.Workbooks.Close()
            objXl.Quit()
            objXl = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Sets up TreeList2 as a one-column, read-only tree with checkboxes that accepts dragged
    ''' nodes.
    ''' </summary>
    Public Sub CaricaStruttura()
        TreeList2.OptionsBehavior.DragNodes = True
        TreeList2.Columns.Add()
        TreeList2.Columns(0).Caption = "Struttura manuale"
        TreeList2.Columns(0).Visible = True


        TreeList2.OptionsView.ShowIndicator = False
        TreeList2.OptionsBehavior.Editable = False
        TreeList2.OptionsView.ShowCheckBoxes = True

    End Sub
    Private Sub TreeList2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeList2.DragDrop
        Dim sourceNode As TreeListNode = GetDragNode(e.Data)
        If sourceNode Is Nothing Then
            Return
        End If
        Dim htInfo As TreeListHitInfo = TreeList2.CalcHitInfo(TreeList2.PointToClient(New System.Drawing.Point(e.X, e.Y)))
        If htInfo Is Nothing Then
            Return
        End If
        Dim list As TreeList = sender
        ' Drops that start in TreeList2 itself are ignored, so the structure can only receive
        ' copies from other trees.
        If list Is sourceNode.TreeList Then
            Return
        End If
        Dim targetID As Integer
        ' A drop on empty space adds a top-level node, which is allowed only for "DOC" nodes.
        If htInfo.Node Is Nothing Then
            targetID = -1
            Dim NodeSource() As String = sourceNode.Tag.ToString.Split("$")
            If NodeSource(0) <> "DOC" Then
                Exit Sub
            End If
        Else
            targetID = htInfo.Node.Id
            Dim NodeSource() As String = sourceNode.Tag.ToString.Split("$")
            Dim NodeDest() As String = htInfo.Node.Tag.ToString.Split("$")
            ' CAD nodes accept no children: neither a CAD nor a DOC node can be dropped onto one.
            If NodeSource(0) = "CAD" And NodeDest(0) = "CAD" Then
                Exit Sub
            End If
            If NodeSource(0) = "DOC" And NodeDest(0) = "CAD" Then
                Exit Sub
            End If

        End If
        InsertBrunch(list, sourceNode, targetID)
        If htInfo.Node Is Nothing = False Then htInfo.Node.ExpandAll()
    End Sub
    ''' <summary>
    ''' Sets the cursor effect while dragging over TreeList2; CAD nodes are refused when the file
    ''' ListaFileCad maps to them has the .IPT extension.
    ''' </summary>
    Private Sub TreeList2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeList2.DragEnter
        Dim sourceNode As TreeListNode = GetDragNode(e.Data)
        ' A node without a Tag, such as a workbook's root in CopTree, is neither a sheet nor a model.
        If sourceNode Is Nothing OrElse sourceNode.Tag Is Nothing Then
            e.Effect = DragDropEffects.None
            Return
        End If
        If sourceNode.Tag.ToString.StartsWith("CAD") Then

            ' The node's first cell is the key into ListaFileCad.
            Dim istname As String = ListaFileCad.Item(sourceNode.Item(0)).ToString
            Dim estens As String = System.IO.Path.GetExtension(istname)
            If UCase(estens) = ".IPT" Then
                e.Effect = DragDropEffects.None
            Else
                e.Effect = DragDropEffects.Copy
            End If
        Else
            e.Effect = DragDropEffects.Copy
        End If
    End Sub
    Private Function GetDragNode(ByVal data As IDataObject) As TreeListNode
        ' TryCast gives Nothing when the dragged data is not a TreeListNode, which both drag
        ' handlers treat as a refused drop.
        Return TryCast(data.GetData(GetType(TreeListNode)), TreeListNode)
    End Function
    ''' <summary>
    ''' Copies node and all its descendants into list under the node whose Id is parent,
    ''' depth-first; copies are checked and keep the source Tag and icon.
    ''' </summary>
    Public Sub InsertBrunch(ByVal list As TreeList, ByVal node As TreeListNode, ByVal parent As Integer)
        Dim lst As ArrayList = New ArrayList()
        ' Values are read for every column of the source tree, so the copy receives them in the
        ' same column order.
        For Each column As Object In node.TreeList.Columns
            lst.Add(node(column))
        Next

        Dim targetNode As TreeListNode = list.AppendNode(lst.ToArray, parent)
        targetNode.Checked = True
        targetNode.Tag = node.Tag
        targetNode.StateImageIndex = node.StateImageIndex
        ' The parent argument is reused to hold the new copy's Id, so each child is attached under
        ' the copy and not under the original target.
        parent = targetNode.Id
        If node.HasChildren Then
            For Each child As TreeListNode In node.Nodes
                InsertBrunch(list, child, parent)
            Next child
        End If
    End Sub

    Private Sub TreeList2_NodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.NodeChangedEventArgs) Handles TreeList2.NodeChanged
        ' The create button is enabled while the structure has nodes, and disabled when it is left empty.
        Form1.iCreateManual.Enabled = TreeList2.Nodes.Count() > 0
        ' The asterisk after the manual's file name in the window title shows that there are
        ' unsaved changes.
        Form1.blnManualProjectEdited = True
        Form1.Text = "ToDoT - " & System.IO.Path.GetFileNameWithoutExtension(Form1.fullFileNameManuale) & "*"
    End Sub
End Class
