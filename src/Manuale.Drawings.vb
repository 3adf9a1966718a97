' Drives Autodesk Inventor from a DevExpress user control: it reads one setting from an XML file,
' fills InvTree with an assembly's component hierarchy read through Apprentice Server, and
' prepares and publishes drawings. Printing runs StampaTavola, then editaDis, then PublishDWF.
' editaDis picks one sheet, activates it and strips it, and PublishDWF then publishes whatever
' sheet is active in Inventor's active document, so the order matters. TestApprentice and the
' recursive GetComponents share InvTree, the icoManual image list and ListaFileCad, which is keyed
' by display name. AssemblyTraversal and its recursive helper walk an assembly and show each
' component in a message box.
Imports DevExpress.XtraTreeList.Nodes
Imports ActiveLock3_6NET

Imports Inventor
Imports System.Runtime.InteropServices

Partial Public Class Manuale
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary>
    ''' Returns Nothing when impostazioni.xml is absent beside the executable or has no
    ''' xlsSelvaria2007 element under /Impostazioni/File.
    ''' </summary>
    Public Function CaricaListaFogli() As String
        Dim fileXML As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "impostazioni.xml")
        If System.IO.File.Exists(fileXML) Then
            Dim stringa As String = Nothing
            ' The Boolean result is not used; only the ByRef value matters here.
            VerificaImpostazioniXML(fileXML, "/Impostazioni/File", "xlsSelvaria2007", stringa)
            Return stringa
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Loads the file, selects every node matching the XPath nodePath and scans their direct
    ''' children for an element named node, copying its text into dati. When several match, the last
    ''' one visited wins; when none match, dati keeps what the caller passed in. The normal path and
    ''' the error handler both return True, so callers learn the outcome only from dati.
    ''' </summary>
    Public Function VerificaImpostazioniXML(ByVal fileToRead As String, ByVal nodePath As String, ByVal node As String, ByRef dati As String) As Boolean
        Dim i As Integer
        Dim listaNodi As System.Xml.XmlNodeList
        Dim listaNodoLavorazioni As System.Xml.XmlNode
        Dim blnRet As Boolean
        Dim doc As System.Xml.XmlDocument = New System.Xml.XmlDocument
        blnRet = True
        On Error GoTo FineErrore

        ' A load or XPath error jumps to FineErrore, leaving dati as it stood at that moment.
        doc.Load(fileToRead)
        listaNodi = doc.SelectNodes(nodePath)

        For Each listaNodoLavorazioni In listaNodi
            Dim elencoNodi As System.Xml.XmlNodeList = listaNodoLavorazioni.ChildNodes()
            For Each elementi As System.Xml.XmlNode In elencoNodi
                If elementi.Name = node Then
                    dati = elementi.InnerText
                End If
            Next
        Next
        Return blnRet
FineErrore:
        Return True
    End Function
    ''' <summary>
    ''' Closes the document without saving it.
    ''' </summary>
    Public Sub InvClose(ByVal invDoc As Inventor.Document)
        'Chiudo il messaggio
        invDoc.Close(True)
    End Sub

    Public Sub StampaTavola(ByVal listaDisegni As ArrayList)
        ''Provo a prendere la connessione ad Inventor se e' aperto
        Dim invApp As Inventor.Application

        'Verifico se inventor e' aperto , in questo caso prendo la connessione
        'Altrimenti lo apro e prendo la connessione
        On Error Resume Next
        ' GetObject with no path attaches to an Inventor that is already running; if that fails,
        ' Resume Next lets the error through to the check below, which starts a new instance and
        ' makes it visible.
        invApp = DirectCast(GetObject(, "Inventor.Application"), Inventor.Application)
        If Err.Number <> 0 Then
            invApp = DirectCast(CreateObject("Inventor.Application"), Inventor.Application)
            invApp.Visible = True
        End If
        ' Error handling is reset here, so failures while opening or publishing the drawings below
        ' raise normally instead of being skipped.
        Err.Clear()
        On Error GoTo 0
        'Devo lanciare un ciclo per stampare le tavole che arrivano dall'array
        For Each fullPath As String In listaDisegni
            ' Each path is opened visibly and assigned as a DrawingDocument, so the list must hold
            ' drawing files.
            Dim oDoc As Inventor.DrawingDocument = invApp.Documents.Open(fullPath, True)
            ' With these flags as set, the PDF and DWG branches are skipped and every drawing goes
            ' through editaDis.
            Dim lastUpdate As Boolean = True
            Dim creaDwf As Boolean = False
            Dim creadwg As Boolean = False
            If creaDwf = True Then
                PubblicaConLayerComponenti(oDoc, invApp, "PDF")
                oDoc.Close(True)
            ElseIf creadwg = True Then
                PubblicaConLayerComponenti(oDoc, invApp, "DWG")
                oDoc.Close(True)
            ElseIf lastUpdate = True Then
                ' When editaDis returns False it has already closed the document without saving,
                ' so nothing more happens here. Otherwise the output path swaps the extension for
                ' .dwfx, e.g. C:\Dis\A.idw becomes C:\Dis\A.dwfx.
                If editaDis(oDoc, invApp) = True Then
                    'questa gestisce l'invio a stampa
                    PublishDWF(oDoc.FullDocumentName.Replace(System.IO.Path.GetExtension(oDoc.FullDocumentName), ".dwfx"), invApp)
                    ' Closing with True skips saving, so the title block, border and parts list
                    ' removals and the white background made by editaDis shape only the published
                    ' file, never the drawing on disk.
                    oDoc.Close(True)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Opens the file through Apprentice Server, so no Inventor session is needed, and builds
    ''' InvTree from it: a root node for the file and, for an assembly, child nodes from
    ''' GetComponents. Column 0 shows the display name, column 1 an icon when a drawing with the
    ''' same base name exists, and column 2 the full path.
    ''' </summary>
    Public Sub TestApprentice(ByVal fullFileName As String)

        Dim treeImageTry As DevExpress.XtraTreeList.Columns.TreeListColumn
        Dim apprenticeC As Inventor.ApprenticeServerComponent
        apprenticeC = New Inventor.ApprenticeServerComponent

        'Apro il componente con apprentice

        Dim apprenticeDoc As Inventor.ApprenticeServerDocument
        apprenticeDoc = apprenticeC.Open(fullFileName)

        ' Creo una lista dei disegni IDW e il BOM di inventor associati ai fli apprentice senza l'utilizzo di inventor

        GenerateBillOfMaterialsRange(apprenticeDoc)

        '' Costruisco le colonne

        InvTree.Columns.Add()
        InvTree.Columns(0).Caption = "Oggetti inventor"
        InvTree.Columns(0).Visible = True

        InvTree.Columns.Add()
        InvTree.Columns(1).Caption = "Tavola"
        InvTree.Columns(1).Visible = True

        InvTree.Columns.Add()
        InvTree.Columns(2).Caption = "Percorso File"
        InvTree.Columns(2).Visible = True

        ' The picture editor makes column 1 render the Image object placed in each node's second
        ' cell.
        Dim ri As New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
        InvTree.RepositoryItems.Add(ri)
        treeImageTry = InvTree.Columns(1)
        treeImageTry.ColumnEdit = ri

        ' Node appends are batched until EndUnboundLoad further down.
        InvTree.BeginUnboundLoad()

        'Aggiungo unico nodo primario fisso

        Dim padre As TreeListNode = Nothing

        Dim nodo As TreeListNode
        Dim estensione As String = System.IO.Path.GetExtension(fullFileName)
        ' The drawing check swaps the extension in the path, e.g. C:\P\A.iam becomes C:\P\A.idw;
        ' when that file exists column 1 gets the IDW icon, otherwise it stays empty. padre is
        ' Nothing, so this node goes in at root level.
        If System.IO.File.Exists(fullFileName.Replace(estensione, ".idw")) Then
            Dim immagineManual As System.Drawing.Image = icoManual.Images.Item(IndiceImmagine(".IDW"))
            nodo = InvTree.AppendNode(New Object() {apprenticeDoc.DisplayName, immagineManual, fullFileName}, padre)
        Else
            nodo = InvTree.AppendNode(New Object() {apprenticeDoc.DisplayName, Nothing, fullFileName}, padre)
        End If

        ' The state icon follows the model's own extension in upper case, e.g. .IAM, looked up
        ' through IndiceImmagine.
        nodo.StateImageIndex = IndiceImmagine(UCase(estensione))
        ' Tag holds the path behind a CAD$ prefix, e.g. CAD$C:\P\A.iam.
        nodo.Tag = "CAD$" & fullFileName

        ' ListaFileCad is keyed by display name. A name already present keeps its first path and
        ' the new one is not added, so same-named files in different folders share one entry.
        If ListaFileCad.Contains(apprenticeDoc.DisplayName) Then

            'azioni errore 
        Else
            ListaFileCad.Add(apprenticeDoc.DisplayName, fullFileName)
        End If

        ' Only an assembly with occurrences gets children; a part ends as the single root node.
        If apprenticeDoc.DocumentType = Inventor.DocumentTypeEnum.kAssemblyDocumentObject Then
            If apprenticeDoc.ComponentDefinition.Occurrences.Count > 0 Then
                nodo.HasChildren = True
                GetComponents(apprenticeDoc.ComponentDefinition.Occurrences, 1, nodo)
            End If
        End If

        nodo.ExpandAll()

        InvTree.EndUnboundLoad()
        InvTree.OptionsView.ShowIndicator = False
        InvTree.OptionsBehavior.Editable = False
        InvTree.OptionsBehavior.DragNodes = True
        InvTree.Columns(1).Width = 4
        ' Both Apprentice objects are closed only after the tree is built, because the recursion
        ' reads occurrence data from the open document.
        apprenticeDoc.Close()
        apprenticeC.Close()
    End Sub
    ''' <summary>
    ''' Appends one node under parentNode for each occurrence that resolves to a file. It uses the
    ''' same cells, icons, Tag and ListaFileCad rules as the root node in TestApprentice, then
    ''' recurses into sub-occurrences, with Level growing by one per depth.
    ''' </summary>
    Private Sub GetComponents(ByVal InCollection As Inventor.ComponentOccurrences, _
                              ByVal Level As Long, parentNode As DevExpress.XtraTreeList.Nodes.TreeListNode)

        Dim oCompOcc As Inventor.ComponentOccurrence
        Dim percorsoFile As String
        Dim estensione As String

        Dim nodo As DevExpress.XtraTreeList.Nodes.TreeListNode

        For Each oCompOcc In InCollection
            ' The checks run in this order so that ReferencedDocumentDescriptor is tested for
            ' Nothing before its ReferenceMissing flag is read. An occurrence failing any check is
            ' skipped together with everything below it.
            If oCompOcc.Suppressed = True Then
                'Skippo la soppressione perche in produzione non li altero
            ElseIf oCompOcc.Definition Is Nothing Then
                'skippo anche questo errore
            ElseIf oCompOcc.ReferencedDocumentDescriptor Is Nothing Then
                'Skippo degli errori che a me capitano
            ElseIf oCompOcc.ReferencedDocumentDescriptor.ReferenceMissing = True Then
                'Verifico che il file di riferimento sia leggibile e presente sul disco
            Else
                'prendo il percorso
                percorsoFile = oCompOcc.ReferencedDocumentDescriptor.FullDocumentName
                estensione = System.IO.Path.GetExtension(percorsoFile)

                If System.IO.File.Exists(percorsoFile.Replace(estensione, ".idw")) Then
                    Dim immagineManual As System.Drawing.Image = icoManual.Images.Item(IndiceImmagine(".IDW"))
                    nodo = InvTree.AppendNode(New Object() {oCompOcc.ReferencedDocumentDescriptor.DisplayName, immagineManual, percorsoFile}, parentNode)
                Else
                    nodo = InvTree.AppendNode(New Object() {oCompOcc.ReferencedDocumentDescriptor.DisplayName, Nothing, percorsoFile}, parentNode)
                End If

                nodo.StateImageIndex = IndiceImmagine(UCase(estensione))
                nodo.Tag = "CAD$" & percorsoFile

                ' aggiungo al listato dei file cad
                If ListaFileCad.Contains(oCompOcc.ReferencedDocumentDescriptor.DisplayName) Then

                    'azioni errore 
                Else
                    ListaFileCad.Add(oCompOcc.ReferencedDocumentDescriptor.DisplayName, percorsoFile)
                End If

                ' Recursion stops at parts, whose sub-occurrence collections are empty, so the
                ' tree depth matches the assembly nesting.
                If oCompOcc.SubOccurrences.Count > 0 Then
                    nodo.HasChildren = True
                    GetComponents(oCompOcc.SubOccurrences, Level + 1, nodo)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Needs Inventor already running, since only GetObject is used to reach it. It opens a fixed
    ''' assembly path, walks its occurrences from level 0 and then closes the document.
    ''' </summary>
    Public Sub AssemblyTraversal()
        Dim invApp As Inventor.Application = Nothing
        ' Get the file to open.
        invApp = DirectCast(GetObject(, "Inventor.Application"), Inventor.Application)
        Dim invDoc As Inventor.AssemblyDocument = CType(invApp.Documents.Open("C:\Temp\inventor\FILE_INVENTOR\01100\01100114.iam", True), AssemblyDocument)

        'Call Graph Traversal, starting with the root level of the assembly document.
        AssemblyTraversalRec(invDoc.ComponentDefinition.Occurrences, 0)

        invDoc.Close(False)

    End Sub
    Private Sub AssemblyTraversalRec(ByVal InCollection As Inventor.ComponentOccurrences, ByVal level As Long)
        'This function is called recursively, as long as there are any 
        'further subassemblies left in the parent component.
        'When there are no further levels, we return to the
        'calling procedure or function.

        Dim oCompOcc As Inventor.ComponentOccurrence
        Dim outString As String

        For Each oCompOcc In InCollection
            outString = String.Empty
            ' Each level indents three spaces, e.g. a part two levels down shows six spaces, then
            ' - [Part] and its name.
            If oCompOcc.DefinitionDocumentType = Inventor.DocumentTypeEnum.kAssemblyDocumentObject Then
                outString = Space(3 * level) & " - [Asm]  " & oCompOcc.Name
            Else
                outString = Space(3 * level) & " - [Part] " & oCompOcc.Name
            End If

            ' Each occurrence's box appears before those of its children, giving depth-first
            ' order.
            MsgBox(outString)
            'Drill into the subassembly, if there is one marked to do so.
            AssemblyTraversalRec(oCompOcc.SubOccurrences, level + 1)
        Next
    End Sub
    ''' <summary>
    ''' Chooses one sheet to publish, activates it and strips it for output. A sheet qualifies when
    ''' it holds a view of a presentation (.ipn) or assembly (.iam) file that passes the position
    ''' tests below, and .ipn sheets take precedence. If no sheet qualifies, the document is closed
    ''' without saving and False is returned, so the caller must not use oDoc afterwards.
    ''' </summary>
    Public Function editaDis(ByVal oDoc As Inventor.DrawingDocument, ByVal invApp As Inventor.Application) As Boolean

        Dim esisteFoglio As Boolean = True
        Dim tipoVista As String
        Dim nomeFoglio1 As String = ""
        Dim nomeFoglio3 As String = ""
        Dim nomeFoglioFinale As String = ""
        Dim contaF1 As Long = 0
        Dim contaF3 As Long = 0
        Dim viewTi As Boolean = False
        Dim viewAs As Boolean = False

        ' loop through sheets
        Dim oSheet As Sheet
        For Each oSheet In oDoc.Sheets
            ' Exit if there are no DrawingViews
            If oSheet.DrawingViews.Count > 0 Then
                'found a View
                Dim oView As DrawingView
                For Each oView In oSheet.DrawingViews
                    tipoVista = System.IO.Path.GetExtension(oView.ReferencedFile.FullFileName)
                    If tipoVista.ToUpper() = ".IPN" Then
                        ' On a sheet 42 wide, a view with Left 5 and Width 30 ends at 35 and
                        ' passes the first test. Left -2 with Width 50 ends at 48 and passes the
                        ' third. Left 20 with Width 30 ends at 50 and fails every test, so viewTi
                        ' becomes False.
                        If oView.Left + oView.Width < oSheet.Width And oView.Left > 0 Then
                            viewTi = True
                        ElseIf oView.Left + oView.Width > oSheet.Width And oView.Left > 0 And oView.Left < oSheet.Width - oView.Width Then
                            viewTi = True
                        ElseIf oView.Left + oView.Width > oSheet.Width And oView.Left < 0 Then
                            viewTi = True
                        ElseIf oView.Left + oView.Width < oSheet.Width And oView.Left < 0 And oView.Left + oView.Width > oView.Width Then
                            viewTi = True
                        Else
                            viewTi = False
                        End If

                        If viewTi = True Then
                            ' contaF1 rises once each time the sheet name changes, and views are
                            ' visited sheet by sheet. It therefore ends as the number of sheets
                            ' holding a qualifying .ipn view, with nomeFoglio1 naming the last of
                            ' them.
                            If nomeFoglio1 = "" Then
                                nomeFoglio1 = oSheet.Name
                                contaF1 = contaF1 + 1
                            ElseIf oSheet.Name = nomeFoglio1 Then
                            Else
                                nomeFoglio1 = oSheet.Name
                                contaF1 = contaF1 + 1
                            End If
                        End If
                    ElseIf tipoVista.ToUpper() = ".IAM" Then
                        If oView.Left + oView.Width < oSheet.Width And oView.Left > 0 Then
                            viewAs = True
                        ElseIf oView.Left + oView.Width > oSheet.Width And oView.Left > 0 And oView.Left < oSheet.Width - oView.Width Then
                            viewAs = True
                        ElseIf oView.Left + oView.Width > oSheet.Width And oView.Left < 0 Then
                            viewAs = True
                        ElseIf oView.Left + oView.Width < oSheet.Width And oView.Left < 0 And oView.Left + oView.Width > oView.Width Then
                            viewAs = True
                        Else
                            viewAs = False
                        End If

                        ' The same counting for .iam views fills nomeFoglio3 and contaF3.
                        If viewAs = True Then
                            If nomeFoglio3 = "" Then
                                nomeFoglio3 = oSheet.Name
                                contaF3 = contaF3 + 1
                            ElseIf oSheet.Name = nomeFoglio3 Then
                            Else
                                nomeFoglio3 = oSheet.Name
                                contaF3 = contaF3 + 1
                            End If
                        End If
                    End If
                Next
            End If
        Next
        ' A single .ipn sheet wins; with no .ipn sheet, a single .iam sheet wins; when the
        ' relevant count is above one, the active sheet is used. E.g. .ipn views only on sheet B
        ' plus .iam views on A and C give B, while .iam views on A and C alone give the active
        ' sheet.
        If nomeFoglio1 <> "" Or nomeFoglio3 <> "" Then
            If nomeFoglio1 = "" Then
                If contaF3 = 1 Then
                    nomeFoglioFinale = nomeFoglio3
                Else
                    nomeFoglioFinale = oDoc.ActiveSheet.Name
                End If
            ElseIf contaF1 = 1 Then
                nomeFoglioFinale = nomeFoglio1
            Else
                nomeFoglioFinale = oDoc.ActiveSheet.Name
            End If

            ' Sheets is indexed by name here. Activating the sheet makes it the ActiveSheet that
            ' PublishDWF names in its Sheets option.
            oSheet = oDoc.Sheets(nomeFoglioFinale)
            oSheet.Activate()

            If Not oSheet.TitleBlock Is Nothing Then
                oSheet.TitleBlock.Delete()
            End If
            If Not oSheet.Border Is Nothing Then
                oSheet.Border.Delete()
            End If

            ' loop through PartsLists
            Dim i As Integer
            ' Deleting from the last index down keeps the remaining indices valid as the
            ' collection shrinks.
            For i = oSheet.PartsLists.Count To 1 Step -1
                ' delete PartsList
                oSheet.PartsLists.Item(i).Delete()
            Next i

            ' set background to white
            Dim oSheetSettings As SheetSettings
            Dim oColor As Color

            oSheetSettings = oDoc.SheetSettings
            'sets background color to white
            oColor = invApp.TransientObjects.CreateColor(255, 255, 255, 1)
            oSheetSettings.SheetColor = oColor

            ' Update applies the changes in memory only; nothing here saves the document.
            oDoc.Update()

        Else
            esisteFoglio = False
            ' InvClose skips saving, so the drawing file is left as it was.
            InvClose(oDoc)
        End If

        Return esisteFoglio
    End Function
    ''' <summary>
    ''' Publishes Inventor's active document, not one passed in, to fullFileOut through the
    ''' translator add-in found by its id, so the drawing prepared by editaDis must still be active.
    ''' Options are customised only when HasSaveCopyAsOptions returns True; otherwise SaveCopyAs
    ''' gets the map as that call left it.
    ''' </summary>
    Public Sub PublishDWF(ByVal fullFileOut As String, ByVal invApp As Inventor.Application)
        Dim InvAddIn As Inventor.TranslatorAddIn
        InvAddIn = DirectCast(invApp.ApplicationAddIns.ItemById("{0AC6FD95-2F4D-42CE-8BE0-8AEA580399E4}"), Inventor.TranslatorAddIn)

        Dim Context As Inventor.TranslationContext
        Dim Trans As Inventor.DataMedium
        Dim oDoc As Inventor.Document = invApp.ActiveDocument

        Context = invApp.TransientObjects.CreateTranslationContext()
        Context.Type = Inventor.IOMechanismEnum.kFileBrowseIOMechanism


        'This is the options object which is use to customize the output data.
        Dim options As Inventor.NameValueMap = invApp.TransientObjects.CreateNameValueMap()

        ' Create the data medium object.
        'Creo l'opggetto che ha lo scopo di creare il file di stampa
        Trans = invApp.TransientObjects.CreateDataMedium()


        'prova stampa su file
        If InvAddIn.HasSaveCopyAsOptions(oDoc, Context, options) Then
            'Specific options can be set based on the type on file being exported.
            options.Value("Launch_Viewer") = 0 '1 when opens the viewer after publish, 0 false

            ' Drawing specific options.
            If TypeOf oDoc Is Inventor.DrawingDocument Then
                options.Value("Publish_Mode") = Inventor.DWFPublishModeEnum.kCustomDWFPublish
                ' Only the sheets listed under "Sheets" are published: the one editaDis chose and
                ' activated.
                options.Value("Publish_All_Sheets") = 0

                'Add the custom XData to a File Section 
                Dim customXData As Inventor.NameValueMap = invApp.TransientObjects.CreateNameValueMap()

                ' Each sheet entry is a name/value map whose Name picks the sheet, here the one
                ' editaDis activated, with 3DModel set to True.
                Dim xDataSheet1 As Inventor.NameValueMap = invApp.TransientObjects.CreateNameValueMap()
                xDataSheet1.Add("Name", DirectCast(oDoc, Inventor.DrawingDocument).ActiveSheet.Name)
                xDataSheet1.Add("3DModel", True)
                customXData.Value("Sheet1") = xDataSheet1

                options.Value("Sheets") = customXData
            End If
        End If

        ' The output path comes from StampaTavola with the .dwfx extension, e.g. C:\Dis\A.dwfx.
        Trans.FileName = fullFileOut

        InvAddIn.SaveCopyAs(oDoc, Context, options, Trans)

    End Sub
End Class
