' The Manuale control loads an Inventor assembly into InvTree by walking its bill of materials and
' maps each node's display name to a file path in ListaFileCad. Clicks in InvTree and TreeList2
' look paths up there to show a thumbnail and part data. From the structure built in TreeList2 it
' exports a manual folder with a structure text file and a code list CSV. For each assembly or
' presentation that has a matching .idw drawing, it also writes a parts-list CSV and a JPEG made
' by publishing the drawing to DWFx and running an external converter. CreaFileXml saves the three
' trees to XML with depth-first ids and parent ids. File metadata is read through Inventor
' Apprentice, while drawings are opened in a running or newly started Inventor instance.
Imports System.IO
Imports System.Xml
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout
Imports DevExpress.XtraTabbedMdi
Imports DevExpress.XtraLayout.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Imports DevExpress.XtraTreeList.Menu
Imports DevExpress.Utils.Menu

Partial Public Class Manuale
    Inherits DevExpress.XtraEditors.XtraUserControl



    ''' <summary>
    ''' Handles clicks on TreeList2: it shows the clicked node's thumbnail and, on a right-click,
    ''' opens a menu to delete that node or the whole tree. A click outside a cell leaves node as
    ''' Nothing, so the handler exits.
    ''' </summary>
    Private Sub TreeList2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeList2.MouseDown
        Dim TLhit As TreeListHitInfo
        TLhit = TreeList2.CalcHitInfo(e.Location)
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        Dim rowid As Int32
        If TLhit.HitInfoType = HitInfoType.Cell Then
            node = TLhit.Node
            ' The index comes from InvTree.GetNodeIndex, and -1 ends the handler before any
            ' thumbnail or menu is shown.
            rowid = InvTree.GetNodeIndex(TLhit.Node)
            If rowid = -1 Then
                Exit Sub
            End If
        End If
        If node Is Nothing Then
            Exit Sub
        End If
        ' A node whose Tag is exactly "DOC" gets a blank picture. Any other node looks up its file
        ' path in ListaFileCad by the text of its first cell, which is the display name
        ' LoadInventorFile stored as the key.
        If node.Tag <> "DOC" Then
            VisualizzaThumbnail(ListaFileCad(node(0)).ToString)
            Dim bis As Boolean = False
            If bis Then
                Dim f3d As String = "<.IPT><.IAM><.IPN>"
                Dim ext As String = Path.GetExtension(ListaFileCad(node(0)).ToString)
                If f3d.Contains("<" & ext.ToUpper & ">") Then
                    Dim fullFileTavola As String = ListaFileCad(node(0)).ToString.Replace(ext, ".idw")
                    If My.Computer.FileSystem.FileExists(fullFileTavola) Then
                        VisualizzaThumbnail(fullFileTavola)
                    Else
                        Me.PictureEdit1.Properties.NullText = " "
                        Me.PictureEdit1.Image = Nothing
                    End If

                End If
            End If


        Else
            ' NullText " " makes the empty editor show a blank instead of its default empty-image
            ' text.
            Me.PictureEdit1.Properties.NullText = " "
            Me.PictureEdit1.Image = Nothing
        End If

        ' The menu item carries the clicked node in its Tag, so deleteNodeMenuItemClick can find
        ' the node to remove. The menu opens at the mouse position, in tree coordinates.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim menuTreelist21 As TreeListMenu = New TreeListMenu(TryCast(sender, TreeList))
            Dim deleteNodeMenuItem1 As DXMenuItem = New DXMenuItem("Cancella nodo", New EventHandler(AddressOf Me.deleteNodeMenuItemClick))
            deleteNodeMenuItem1.Tag = node
            menuTreelist21.Items.Add(deleteNodeMenuItem1)
            Dim deleteAllNodes1 As DXMenuItem = New DXMenuItem("Cancella tutto", New EventHandler(AddressOf Me.deleteAllNodesMenuItemClick))
            deleteNodeMenuItem1.Tag = node
            menuTreelist21.Items.Add(deleteAllNodes1)
            menuTreelist21.Show(e.Location)
        End If
    End Sub

    ''' <summary>
    ''' Reads the node from the menu item's Tag and deletes it from whichever TreeList owns it. A
    ''' sender that is not a DXMenuItem, or a Tag that is not a node, does nothing.
    ''' </summary>
    Private Sub deleteNodeMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As DXMenuItem = TryCast(sender, DXMenuItem)
        If item Is Nothing Then Return
        Dim node As TreeListNode = TryCast(item.Tag, TreeListNode)
        If node Is Nothing Then Return
        node.TreeList.DeleteNode(node)
    End Sub
    ''' <summary>
    ''' Removes every node of TreeList2 and then disables Form1.iCreateManual.
    ''' </summary>
    Private Sub deleteAllNodesMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As DXMenuItem = TryCast(sender, DXMenuItem)
        If item Is Nothing Then Return
        TreeList2.Nodes.Clear()
        Form1.iCreateManual.Enabled = False
    End Sub
    ''' <summary>
    ''' Opens the file with a fresh Apprentice component and converts the document's IPictureDisp
    ''' thumbnail to a .NET Image. The image is shown squeezed to fit PictureEdit1, and the document
    ''' and component are closed only after the image is assigned.
    ''' </summary>
    Public Sub VisualizzaThumbnail(ByVal nomeFile As String)
        Dim oAppApprentice As New Inventor.ApprenticeServerComponent
        Dim apprenticeSvrDoc As Inventor.ApprenticeServerDocument

        apprenticeSvrDoc = oAppApprentice.Open(nomeFile)


        Dim imgThumbNail As Image
        imgThumbNail = VB6.IPictureDispToImage(apprenticeSvrDoc.Thumbnail)

        Me.PictureEdit1.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze

        PictureEdit1.Image = imgThumbNail
        apprenticeSvrDoc.Close()
        oAppApprentice.Close()
    End Sub

    Private Sub InvTree_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles InvTree.DragDrop

    End Sub

    Private Sub InvTree_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles InvTree.DragEnter

    End Sub

    ''' <summary>
    ''' Handles clicks on InvTree: it shows the node's thumbnail and fills TextEdit3 and TextEdit4
    ''' with the file's part number and description, both set read-only.
    ''' </summary>
    Private Sub InvTree_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles InvTree.MouseDown
        Dim TLhit As TreeListHitInfo
        TLhit = InvTree.CalcHitInfo(e.Location)
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        Dim rowid As Int32
        If TLhit.HitInfoType = HitInfoType.Cell Then
            node = TLhit.Node
            rowid = InvTree.GetNodeIndex(TLhit.Node)
            If rowid = -1 Then
                Exit Sub
            End If
        End If
        If node Is Nothing Then
            Exit Sub
        End If
        Dim fullFileName As String = ListaFileCad(node(0)).ToString
        VisualizzaThumbnail(fullFileName)

        ' The result is "partnumber;description", for example "P-100;Bracket", which splits into
        ' b(0) "P-100" and b(1) "Bracket". A semicolon inside either value would move the pieces
        ' along.
        Dim descr = GetInventorPropertyValue(fullFileName, "Part number;Description")
        Dim a As String = descr.ToString
        Dim b() As String = a.Split(";")
        Me.TextEdit3.Text = b(0)
        Me.TextEdit3.Properties.ReadOnly = True
        Me.TextEdit4.Text = b(1)
        Me.TextEdit4.Properties.ReadOnly = True

    End Sub

    Private Sub SplitterItem3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub SplitterItem3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    ''' <summary>
    ''' Builds the manual output folder next to Form1.FullFileExcel, fills it with the structure
    ''' file and code list, and adds a parts-list CSV and a JPEG for each assembly or presentation
    ''' listed in the structure file that has a drawing.
    ''' </summary>
    Sub ScorriStrutturaManualeNoExcel()
        Dim fullFileExcel As String = Form1.FullFileExcel

        Dim subFolderNoExcel As String = Form1.subFolderNoExcel
        ' Without a configured subfolder name, output goes to "Creata_In_Automatico" beside the
        ' Excel file.
        If subFolderNoExcel = "" Then subFolderNoExcel = "Creata_In_Automatico"
        Dim destFolder As String = Path.Combine(My.Computer.FileSystem.GetParentPath(fullFileExcel), subFolderNoExcel)
        ' CreateDirectory does nothing when the folder already exists, so a rerun writes into the
        ' same folder.
        My.Computer.FileSystem.CreateDirectory(destFolder)
        ' The structure file is written from the structure tree the user built.
        EsportaStrutturaManuale()
        ' testinventor.txt in the temp folder is copied into the output folder as
        ' struttura_Manuale.txt and is then parsed below.
        Dim ff As String = Path.Combine(Path.GetTempPath, "testinventor.txt")

        My.Computer.FileSystem.CopyFile(ff, Path.Combine(destFolder, "struttura_Manuale.txt"), True)
        ' ScriviListaFile appends to its file, so each run into the same folder adds another
        ' header and another full list.
        ScriviListaFile(destFolder)
        Dim csvFilename As String = ff
        Dim delimitato As String = "$"

        ' Fields are split on "$". A row with a single field has UBound 0 and is skipped.
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(csvFilename)
            MyReader.SetDelimiters(delimitato)
            Dim currentRow As String()


            Dim f3d As String = "<.IAM><.IPN>"
            While Not MyReader.EndOfData

                currentRow = MyReader.ReadFields()
                If UBound(currentRow) > 0 Then
                    ' The first field is used as a ListaFileCad key, so it must match a display
                    ' name loaded into InvTree.
                    Dim a As String = ListaFileCad(currentRow(0)).ToString

                    Dim ext As String = Path.GetExtension(a.ToUpper)
                    ' Only .IAM and .IPN files are processed, and only when a drawing with the
                    ' same path and an .idw extension exists. For example, C:\X\Frame.iam leads to
                    ' C:\X\Frame.idw.
                    If f3d.Contains(ext) Then
                        Dim fullFileTavola As String = a.Replace(Path.GetExtension(a), ".idw")
                        If File.Exists(fullFileTavola) Then

                            Dim fullFileNameImg As String = ""
                            ' The row's first field is passed as codice, so the parts-list CSV is
                            ' named after the key, for example Frame.iam.csv.
                            GeneraImmagineTavolaPerManuale(fullFileTavola, fullFileNameImg, currentRow(0), destFolder)

                            Dim ImgPath As String = Path.Combine(destFolder, Path.GetFileName(fullFileNameImg))
                            ' A drawing with no sheet to print gives no image to copy.
                            If fullFileNameImg <> "" Then My.Computer.FileSystem.CopyFile(fullFileNameImg, ImgPath, True)
                        End If
                    End If
                End If
            End While
        End Using
    End Sub


    ''' <summary>
    ''' Opens the drawing in Inventor and writes its parts list to CSV. If editaDis returns True, it
    ''' also publishes the drawing to DWFx, runs EsportaImmaginiDwf.exe on the result and returns
    ''' the JPEG path through fullFileNameImg. Otherwise fullFileNameImg is left as the caller
    ''' passed it.
    ''' </summary>
    Sub GeneraImmagineTavolaPerManuale(ByVal fullFileTavola As String, ByRef fullFileNameImg As String, ByVal codice As String, ByVal destFolder As String)
        ' GetObject raises an error when no Inventor instance is running. Resume Next lets Err be
        ' checked so that a new, visible instance is created instead. The On Error GoTo 0 that
        ' follows restores normal error handling, so later failures throw.
        On Error Resume Next

        Dim oInvApp As Inventor.Application
        oInvApp = GetObject(, "Inventor.Application")
        If Err.Number <> 0 Then
            oInvApp = CreateObject("Inventor.Application")
            oInvApp.Visible = True
        End If
        On Error GoTo 0

        Dim oDrawDoc As Inventor.DrawingDocument
        ' AppActivate brings the Inventor window to the foreground before the drawing is opened
        ' visibly.
        AppActivate(oInvApp.Caption)
        oDrawDoc = oInvApp.Documents.Open(fullFileTavola, True)


        ' The parts list is written before editaDis runs, so the CSV exists even when no image is
        ' produced.
        PartListQueryToCsv(oDrawDoc, codice, destFolder)
        If editaDis(oDrawDoc, oInvApp) Then
            ' For example, C:\X\Frame.idw becomes C:\X\Frame.dwfx.
            Dim fullFilenameDWF As String = oDrawDoc.FullDocumentName.Replace(Path.GetExtension(oDrawDoc.FullDocumentName), ".dwfx")

            PublishDWF(fullFilenameDWF, oInvApp)

            ' Close(True) closes the drawing without saving it, once the DWFx has been published.
            oDrawDoc.Close(True)

            ' For example, C:\X\Frame.dwfx gives C:\X\Frame_0.jpg. The caller copies from this
            ' path, so the converter must have written the file there.
            fullFileNameImg = fullFilenameDWF.Replace(Path.GetExtension(fullFilenameDWF), "_0.jpg")


            Dim fullFileExe As String = Path.Combine(My.Application.Info.DirectoryPath, "EsportaImmaginiDwf\EsportaImmaginiDwf.exe")
            ' Both paths are wrapped in quotes so that spaces survive the command line. "False" is
            ' passed to the converter as its third argument.
            Dim args = """" & fullFileExe & """ """ & fullFilenameDWF & """ False"

            My.Application.Log.WriteEntry(System.Reflection.MethodInfo.GetCurrentMethod.ToString & vbTab & Now, TraceEventType.Information)
            My.Application.Log.WriteEntry(args & vbTab & Now, TraceEventType.Information)
            Dim oShell = CreateObject("WScript.Shell")
            ' Window style 7 runs the converter minimized without taking focus. The True argument
            ' waits for it to exit, so the JPEG is in place before the caller copies it.
            oShell.Run(args, 7, True)


        End If
    End Sub


    ''' <summary>
    ''' Writes destFolder\codice.csv with one line per parts-list row, using the columns ELEMENTO,
    ''' QTÀ, NUMERO PARTE and DESCRIZIONE.
    ''' </summary>
    Sub PartListQueryToCsv(ByVal oDrawDoc As Inventor.DrawingDocument, ByVal codice As String, ByVal destFolder As String)
        Dim DataCSV As String = Path.Combine(destFolder, codice & ".csv")
        ' AppendText creates the file or appends to an existing one, so a rerun adds a second
        ' header and a second set of rows.
        Dim S_file As StreamWriter = File.AppendText(DataCSV)


        S_file.WriteLine("ELEMENTO;QTÀ;NUMERO PARTE;DESCRIZIONE")

        S_file.Flush()
        Dim sht As Inventor.Sheet
        For Each sht In oDrawDoc.Sheets
            If sht.PartsLists.Count > 0 Then


                Dim PartList As Inventor.PartsList
                Dim CurrentRow As Inventor.PartsListRow
                Dim r As Long
                ' Only the first parts list of each sheet is read, because Inventor collections
                ' are 1-based.
                PartList = sht.PartsLists.Item(1)
                With PartList

                    For r = 1 To CLng(.PartsListRows.Count)
                        CurrentRow = .PartsListRows.Item(r)
                        Dim objCurrentCell As Inventor.PartsListCell
                        Dim c As Long
                        Dim elemento As String = ""
                        Dim quantita As String = ""
                        Dim codCliente As String = ""
                        Dim descrizione As String = ""
                        ' Columns are matched by upper-cased title, and several titles are
                        ' accepted for the same field. Unknown columns are ignored, and a missing
                        ' column leaves its field empty, for example "1;;P-100;Bracket".
                        For c = 1 To .PartsListColumns.Count
                            ' Assign PartslistCell to a local variable
                            objCurrentCell = CurrentRow.Item(c)
                            If .PartsListColumns.Item(c).Title.ToUpper = "ELEMENTO" Then
                                elemento = objCurrentCell.Value
                            ElseIf .PartsListColumns.Item(c).Title.ToUpper = "QTA" Or .PartsListColumns.Item(c).Title.ToUpper = "QTÀ" Then
                                quantita = objCurrentCell.Value
                            ElseIf .PartsListColumns.Item(c).Title.ToUpper = "PARTE" Or .PartsListColumns.Item(c).Title.ToUpper = "NUMERO PARTE" Then
                                codCliente = objCurrentCell.Value
                            ElseIf .PartsListColumns.Item(c).Title.ToUpper = "DESCRIZIONE" Then
                                descrizione = objCurrentCell.Value
                            End If



                        Next
                        S_file.WriteLine(elemento & ";" & quantita & ";" & codCliente & ";" & descrizione)
                    Next
                End With
            End If
        Next
        S_file.Flush()
        S_file.Close()

    End Sub


    ''' <summary>
    ''' Appends a "CODICE;FILE" header and then one "displayname;fullpath" line per ListaFileCad
    ''' entry, in the order the dictionary enumerates its entries.
    ''' </summary>
    Sub ScriviListaFile(ByVal destFolder As String)
        Dim DataCSV As String = Path.Combine(destFolder, "ListaCodici.csv")
        Dim S_file As StreamWriter = File.AppendText(DataCSV)
        S_file.WriteLine("CODICE;FILE")

        For Each de As DictionaryEntry In Me.ListaFileCad
            S_file.WriteLine(de.Key.ToString & ";" & de.Value.ToString)
        Next

        S_file.Flush()
        S_file.Close()
    End Sub
    ''' <summary>
    ''' For an assembly, shows in message boxes the part number, description and total quantity of
    ''' each row of the first BOM view. A non-assembly document returns at once.
    ''' </summary>
    Public Sub GenerateBillOfMaterialsRange(ByVal oDoc As Inventor.ApprenticeServerDocument)

        Dim oDefinition As Inventor.AssemblyComponentDefinition
        Dim oBOM As Inventor.BOM

        'Check if the previous document is an assembly document
        If oDoc.DocumentType <> Inventor.DocumentTypeEnum.kAssemblyDocumentObject Then
            Exit Sub
        End If

        'Get the component definition of the active assembly document 
        oDefinition = oDoc.ComponentDefinition

        'Get the BillOfMaterial object within the component definition
        oBOM = oDefinition.BOM

        'Retrieve the available parts only BOMView and its BOM rows
        Dim oBOMRow As Inventor.BOMRow
        Dim oCompDef As Inventor.ComponentDefinition

        ' Phantom and reference rows are skipped, as in LoadBillOfMaterials.
        For Each oBOMRow In oBOM.BOMViews.Item(1).BOMRows
            If oBOMRow.BOMStructure = Inventor.BOMStructureEnum.kPhantomBOMStructure Or oBOMRow.BOMStructure = Inventor.BOMStructureEnum.kReferenceBOMStructure Then Continue For


            ' Get the first component defintion.
            ' In most cases with LOD iparts or factory iassemblies
            ' the BOM rows only have one component defintion per row.
            oCompDef = oBOMRow.ComponentDefinitions.Item(1)

            Dim fullFileName As String = oCompDef.Document.fullfilename

            Dim descr = GetInventorPropertyValue(fullFileName, "Part number;Description")

            Dim a As String = descr.ToString


            Dim b() As String = a.Split(";")

            For Each c As String In b
                MsgBox(c)
            Next

            MsgBox(oBOMRow.TotalQuantity.ToString)
        Next

    End Sub

    ''' <summary>
    ''' Opens the file with its own Apprentice component and returns the values of the
    ''' semicolon-separated property names, joined with ";", from the Design Tracking Properties
    ''' set.
    ''' </summary>
    Public Function GetInventorPropertyValue(ByVal docFullName As String, ByVal listaProp As Object) As Object
        Dim oAppApprentice As New Inventor.ApprenticeServerComponent

        Dim apprenticeSvrDoc As Inventor.ApprenticeServerDocument
        Dim oPropSet As Inventor.PropertySet
        Dim oProp As Inventor.Property

        apprenticeSvrDoc = oAppApprentice.Open(docFullName)
        oPropSet = apprenticeSvrDoc.PropertySets.Item("Design Tracking Properties")


        Dim s As String = listaProp.ToString
        Dim arrayProp() As String = s.Split(";"c)
        Dim ris As String = ""
        For Each prop As String In arrayProp
            oProp = oPropSet.Item(prop)
            ' Each value is prefixed with ";" and Substring(1) removes the first separator. For
            ' example, "Part number;Description" builds ";P-100;Bracket" and returns
            ' "P-100;Bracket".
            ris = ris & ";" & oProp.Value

        Next

        apprenticeSvrDoc.Close()
        oAppApprentice.Close()

        oAppApprentice = Nothing

        Return ris.Substring(1)

    End Function

    ''' <summary>
    ''' Adds three InvTree columns and a root node for the file. For an assembly it then fills the
    ''' subtree from the BOM and expands it.
    ''' </summary>
    Public Sub LoadInventorFile(ByVal fullFileName As String)

        Dim oAppApprentice As New Inventor.ApprenticeServerComponent
        Dim apprenticeSvrDoc As Inventor.ApprenticeServerDocument

        Dim oPropSet As Inventor.PropertySet
        Dim oProp As Inventor.Property


        apprenticeSvrDoc = oAppApprentice.Open(fullFileName)


        'Define TreeList coloumns


        Me.InvTree.Columns.Add()
        Me.InvTree.Columns(0).Caption = "Oggetti inventor"
        Me.InvTree.Columns(0).Visible = True
        Me.InvTree.Columns.Add()
        Me.InvTree.Columns(1).Caption = "Tavola"
        Me.InvTree.Columns(1).Visible = True
        Me.InvTree.Columns.Add()
        Me.InvTree.Columns(2).Caption = "Descrizione"
        Me.InvTree.Columns(2).Visible = True


        ' Column 1 ("Tavola") uses a picture editor, so its cell shows the drawing icon instead of
        ' text.
        Dim repo As New RepositoryItemPictureEdit
        Me.InvTree.RepositoryItems.Add(repo)

        Dim TreeListColumn1 As DevExpress.XtraTreeList.Columns.TreeListColumn = Me.InvTree.Columns(1)
        TreeListColumn1.ColumnEdit = repo

        ' Every node, including the recursive BOM nodes, is appended between BeginUnboundLoad and
        ' EndUnboundLoad, so the tree is laid out once at the end.
        Me.InvTree.BeginUnboundLoad()
        ' Add data nodes to the TreeList.


        Dim parentNode As TreeListNode = Nothing
        Dim node As TreeListNode
        Dim fileTipe As String

        Dim DescrizioneFileEstrapolato As String
        Dim nodeImag As Image

        fileTipe = Path.GetExtension(fullFileName)

        oPropSet = apprenticeSvrDoc.PropertySets.Item("Design Tracking Properties")
        oProp = oPropSet.Item("Description")
        DescrizioneFileEstrapolato = oProp.Value.ToString

        ' The icon in column 1 shows whether a sibling .idw drawing exists. The same check is
        ' repeated for every BOM row.
        If File.Exists(fullFileName.Replace(fileTipe, ".idw")) Then
            nodeImag = icoManual.Images.Item(IndiceImmagine(".IDW"))
        Else
            nodeImag = icoManual.Images.Item(IndiceImmagine(".empty"))
        End If

        node = InvTree.AppendNode(New Object() {apprenticeSvrDoc.DisplayName, nodeImag, DescrizioneFileEstrapolato}, parentNode)
        ' The state image comes from the upper-cased extension, for example ".IAM".
        node.StateImageIndex = CInt(IndiceImmagine(UCase(fileTipe)))
        ' The "CAD$" prefix is what CreaFileXml cuts down to the three-letter tag "CAD".
        node.Tag = ("CAD$" & fullFileName)

        ' The first path stored for a display name is kept. A later file with the same display
        ' name in another folder therefore resolves, on a click or export, to the first path.
        If Not Me.ListaFileCad.Contains(apprenticeSvrDoc.DisplayName) Then Me.ListaFileCad.Add(apprenticeSvrDoc.DisplayName, fullFileName)

        If apprenticeSvrDoc.DocumentType = Inventor.DocumentTypeEnum.kAssemblyDocumentObject Then
            LoadBillOfMaterials(apprenticeSvrDoc, 1, node)
        End If
        node.ExpandAll()

        Me.InvTree.EndUnboundLoad()

        Me.InvTree.OptionsView.ShowIndicator = False

        Me.InvTree.OptionsBehavior.Editable = False
        Me.InvTree.OptionsBehavior.DragNodes = True
        ' Width 4 keeps the icon-only column narrow.
        Me.InvTree.Columns.Item(1).Width = 4

        apprenticeSvrDoc.Close()
        oAppApprentice.Close()

        oAppApprentice = Nothing

    End Sub

    ''' <summary>
    ''' Adds one tree node per BOM row of oParentDoc under parentNode and recurses into
    ''' sub-assemblies, so the tree mirrors the assembly nesting. Phantom and reference rows are
    ''' skipped.
    ''' </summary>
    Public Sub LoadBillOfMaterials(ByVal oParentDoc As Inventor.ApprenticeServerDocument, ByVal Level As Long, ByVal parentNode As DevExpress.XtraTreeList.Nodes.TreeListNode)

        Dim oDefinition As Inventor.AssemblyComponentDefinition
        Dim oBOM As Inventor.BOM

        'Get the component definition of the active assembly document 
        oDefinition = oParentDoc.ComponentDefinition

        'Get the BillOfMaterial object within the component definition
        oBOM = oDefinition.BOM

        'Retrieve the available parts only BOMView and its BOM rows
        Dim oBOMRow As Inventor.BOMRow
        Dim oCompDef As Inventor.ComponentDefinition

        ' An empty BOM view adds no children and opens no Apprentice component.
        If oBOM.BOMViews.Item(1).BOMRows.Count > 0 Then

            Dim oAppApprentice As New Inventor.ApprenticeServerComponent

            Dim apprenticeSvrDoc As Inventor.ApprenticeServerDocument

            For Each oBOMRow In oBOM.BOMViews.Item(1).BOMRows

                If oBOMRow.BOMStructure = Inventor.BOMStructureEnum.kPhantomBOMStructure Or oBOMRow.BOMStructure = Inventor.BOMStructureEnum.kReferenceBOMStructure Then Continue For
                ' HasChildren is set only once a non-skipped row is found, so the parent shows an
                ' expand button only when it really gets child nodes.
                parentNode.HasChildren = True

                ' Get the first component defintion.
                ' In most cases with LOD iparts or factory iassemblies
                ' the BOM rows only have one component defintion per row.
                oCompDef = oBOMRow.ComponentDefinitions.Item(1)

                Dim fullFileName As String = oCompDef.Document.fullfilename

                ' The description is read through GetInventorPropertyValue, which opens the file
                ' with a separate Apprentice component. Only b(1), the description, is used here.
                Dim descr = GetInventorPropertyValue(fullFileName, "Part number;Description")
                Dim a As String = descr.ToString
                Dim b() As String = a.Split(";")

                Dim DescrizioneFileEstrapolato As String = b(1)


                ' The file is opened again with this level's component to get its display name and
                ' document type. It stays open until its own subtree has been loaded.
                apprenticeSvrDoc = oAppApprentice.Open(fullFileName)




                Dim fileTipe As String
                Dim nodeImag As Image
                fileTipe = Path.GetExtension(fullFileName)
                If File.Exists(fullFileName.Replace(fileTipe, ".idw")) Then
                    nodeImag = icoManual.Images.Item(IndiceImmagine(".IDW"))
                Else
                    nodeImag = icoManual.Images.Item(IndiceImmagine(".empty"))
                End If

                Dim node As TreeListNode = InvTree.AppendNode(New Object() {apprenticeSvrDoc.DisplayName, nodeImag, DescrizioneFileEstrapolato}, parentNode)
                node.StateImageIndex = CInt(IndiceImmagine(UCase(fileTipe)))
                node.Tag = ("CAD$" & fullFileName)
                If Not Me.ListaFileCad.Contains(apprenticeSvrDoc.DisplayName) Then Me.ListaFileCad.Add(apprenticeSvrDoc.DisplayName, fullFileName)

                If apprenticeSvrDoc.DocumentType = Inventor.DocumentTypeEnum.kAssemblyDocumentObject Then
                    ' Sub-assemblies recurse with their own node as parent, so tree depth follows
                    ' the assembly nesting.
                    LoadBillOfMaterials(apprenticeSvrDoc, Level + 1, node)
                End If
                apprenticeSvrDoc.Close()

            Next
            oAppApprentice.Close()
            oAppApprentice = Nothing

        End If


    End Sub

    ''' <summary>
    ''' Writes an XML file with three sections under Manuale. AlberoInventor holds the paths of
    ''' InvTree's top-level nodes, AlberoExcel holds column 1 of CopTree's top-level nodes, and
    ''' Struttura holds all of TreeList2, numbered depth-first.
    ''' </summary>
    Public Sub CreaFileXml(ByVal fileToCreate As String)
        Dim objectSettings As New XmlWriterSettings

        objectSettings.NewLineOnAttributes = False
        objectSettings.Indent = True

        Dim objectXMLWriter As XmlWriter = Nothing

        objectXMLWriter = XmlWriter.Create(fileToCreate, objectSettings)


        objectXMLWriter.WriteStartDocument()

        objectXMLWriter.WriteStartElement("Manuale")


        objectXMLWriter.WriteStartElement("AlberoInventor")

        For Each row As DevExpress.XtraTreeList.Nodes.TreeListNode In Me.InvTree.Nodes
            ' Only top-level nodes are written, each as the full path found in ListaFileCad under
            ' its display name.
            objectXMLWriter.WriteElementString("nodo", Me.ListaFileCad(row(0).ToString))
        Next

        objectXMLWriter.WriteEndElement()


        objectXMLWriter.WriteStartElement("AlberoExcel")

        For Each row As DevExpress.XtraTreeList.Nodes.TreeListNode In Me.CopTree.Nodes
            objectXMLWriter.WriteElementString("nodo", row(1).ToString)
        Next

        objectXMLWriter.WriteEndElement()


        objectXMLWriter.WriteStartElement("Struttura")
        Dim i As Integer = 0

        ' Top-level nodes get Parentid -1. The counter i is passed ByRef into aggiungiNodiaXml, so
        ' ids keep increasing across the whole tree.
        For Each row As DevExpress.XtraTreeList.Nodes.TreeListNode In Me.TreeList2.Nodes
            objectXMLWriter.WriteStartElement("nodo")

            objectXMLWriter.WriteAttributeString("id", i.ToString)

            If row.ParentNode Is Nothing Then
                objectXMLWriter.WriteAttributeString("Parentid", "-1")
            End If
            ' The tag is the first three characters of Tag, for example "CAD$C:\X\Frame.iam" gives
            ' "CAD". A Tag shorter than three characters makes Substring throw.
            objectXMLWriter.WriteAttributeString("tag", row.Tag.ToString.Substring(0, 3))

            objectXMLWriter.WriteAttributeString("imageindex", row.StateImageIndex.ToString)
            objectXMLWriter.WriteAttributeString("checked", row.Checked.ToString)
            objectXMLWriter.WriteAttributeString("expanded", row.Expanded.ToString)

            objectXMLWriter.WriteElementString("cell", row(0).ToString)
            objectXMLWriter.WriteEndElement()

            ' i is advanced before the recursion, so the children start at the next id and their
            ' parent's id is i - 1.
            i = i + 1
            If row.HasChildren Then
                aggiungiNodiaXml(row, objectXMLWriter, i)
            End If
        Next
        objectXMLWriter.WriteEndElement()

        objectXMLWriter.WriteEndElement()

        objectXMLWriter.WriteEndDocument()

        objectXMLWriter.Flush()
        objectXMLWriter.Close()

    End Sub
    ''' <summary>
    ''' The caller has just written the parent with id nodePosition - 1, so pos is captured once as
    ''' the parent id for all siblings, while nodePosition advances. For example, root A is 0, and
    ''' its children B and C follow with B's child D: B=1 (Parentid 0), D=2 (Parentid 1), C=3
    ''' (Parentid 0).
    ''' </summary>
    Public Sub aggiungiNodiaXml(ByVal parentNode As TreeListNode, ByVal writer As XmlWriter, ByRef nodePosition As Integer)
        Dim pos As Integer = nodePosition - 1
        For Each node As TreeListNode In parentNode.Nodes
            writer.WriteStartElement("nodo")
            writer.WriteAttributeString("id", nodePosition.ToString)
            writer.WriteAttributeString("Parentid", pos.ToString)

            writer.WriteAttributeString("tag", node.Tag.ToString.Substring(0, 3))

            writer.WriteAttributeString("imageindex", node.StateImageIndex.ToString)
            writer.WriteAttributeString("checked", node.Checked.ToString)
            writer.WriteAttributeString("expanded", node.Expanded.ToString)

            writer.WriteElementString("cell", node(0).ToString)
            writer.WriteEndElement()
            nodePosition = nodePosition + 1
            If node.HasChildren Then
                aggiungiNodiaXml(node, writer, nodePosition)
            End If
        Next
    End Sub


End Class
