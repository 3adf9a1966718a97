Imports Inventor

''' <summary>
''' User control that lists Inventor files in InvTree with a preview beside it, and converts the
''' drawings of checked nodes.
''' </summary>
Public Class MettiTimbro
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary>
    ''' Maps the name shown in column 0 to the full file path. Only the first path under a name is
    ''' kept.
    ''' </summary>
    Dim ListaFileCad As New Hashtable
    Public icoManual As ImageList 'ImageList per mostrare le icone dei vari tipi documento
    ''' <summary>
    ''' Maps an uppercase extension such as ".IDW", or one of ".folder", ".openfolder", ".page" and
    ''' ".empty", to an index in icoManual.
    ''' </summary>
    Public IndiceImmagine As New Hashtable

    ''' <summary>
    ''' An empty value means write next to the drawing. Otherwise the output's directory is replaced
    ''' by this path, except for DWFx.
    ''' </summary>
    Dim destFolder As String
    '****************************************************************************************************
    'Sub che carica l'inventor file passato nel tree control e i suoi eventuali file associati
    '****************************************************************************************************
    Public Sub LoadInventorFile(ByVal fullFileName As String)

        Dim InvApp As Inventor.ApprenticeServerComponent
        Dim InvDoc As ApprenticeServerDocument
        Dim oCol As DevExpress.XtraTreeList.Columns.TreeListColumn
        Dim oPropSet As PropertySet
        Dim MyProp As Inventor.Property
        Dim Descrizione As String
        Dim iconaTipoFile As Image

        Dim IdwPresente As Boolean

        InvApp = New ApprenticeServerComponent
        InvDoc = InvApp.Open(fullFileName)

        InvTree.Columns.Add()
        InvTree.Columns(0).Caption = "Oggetti inventor"
        InvTree.Columns(0).Visible = True

        InvTree.Columns.Add()
        InvTree.Columns(1).Caption = "Tavola"
        InvTree.Columns(1).Visible = True

        InvTree.Columns.Add()
        InvTree.Columns(2).Caption = "Descrizione"
        InvTree.Columns(2).Visible = True


        'con questa istruzione faccio si che sulla colonna dell'IDW venga mostrata l'icona della tavola
        Dim riCheckEdit As New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
        ' The picture editor makes column 1 show the icon image held in the node data.
        InvTree.RepositoryItems.Add(riCheckEdit)
        oCol = InvTree.Columns.Item(1)
        oCol.ColumnEdit = riCheckEdit

        'con questo comando fa in modo da fornire il tree precaricato
        InvTree.BeginUnboundLoad()

        Dim pNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing

        Dim extension As String
        extension = System.IO.Path.GetExtension(fullFileName)
        oPropSet = InvDoc.PropertySets("Design Tracking Properties")
        MyProp = oPropSet.Item("Description")
        Descrizione = MyProp.Value.ToString
        IdwPresente = False 'all'inizio è sempre falso
        ' The drawing is the model path with the extension swapped, e.g. "Pump.ipt" becomes
        ' "Pump.idw". Replace changes every occurrence of the extension text in the path, not only
        ' the last.
        If System.IO.File.Exists(fullFileName.Replace(extension, ".idw")) Then


            iconaTipoFile = icoManual.Images.Item(IndiceImmagine(".IDW"))
            IdwPresente = True
        Else


            iconaTipoFile = icoManual.Images.Item(IndiceImmagine(".empty"))
        End If

        ' The array order must match the columns: name, drawing icon, description.
        Dim objectArray() As Object = New Object() {InvDoc.DisplayName, iconaTipoFile, Descrizione}
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode

        node = InvTree.AppendNode(objectArray, pNode)
        node.StateImageIndex = IndiceImmagine(UCase(extension))
        ' Tags are "CAD$path" for models and "FOLDER$path" for folders. Clicks and ScorriNodi take
        ' the node's path from its Tag.
        node.Tag = "CAD$" & fullFileName
        ' Only items that have a drawing start checked, so by default only those are converted.
        node.Checked = IdwPresente


        ' The key is the text in column 0. A second file with the same display name keeps the first
        ' path.
        If Not ListaFileCad.Contains(InvDoc.DisplayName) Then
            ListaFileCad.Add(InvDoc.DisplayName, fullFileName) 'inserisco quindi nella lista e per la key il nome del file
        End If

        If InvDoc.DocumentType = Inventor.DocumentTypeEnum.kAssemblyDocumentObject Then
            LoadBillOfMaterials(InvDoc, 1, node)
        End If
        node.ExpandAll()

        InvTree.EndUnboundLoad()


        'spengo gli indicatori di riga perché non servono

        InvTree.OptionsView.ShowIndicator = False
        InvTree.OptionsBehavior.Editable = False

        InvTree.Columns(1).Width = 4

        'Close the assembly because we don't want to pollute Inventor's memory
        InvDoc.Close()

        'Release Inventors memory
        InvApp.Close()
        InvApp = Nothing
    End Sub

    ''' <summary>
    ''' Returns False when Inventor's executable can't be read from the registry. Errors while
    ''' extracting icons are swallowed by On Error Resume Next. It must run before any node is
    ''' added, since it fills icoManual and IndiceImmagine and sets StateImageList.
    ''' </summary>
    Public Function CaricaAmbiente() As Boolean

        Dim oRegKey As Microsoft.Win32.RegistryKey
        Dim actPath As String
        Dim vetImmagini() As String
        Dim PercorsoEseguibile As String
        Dim percorso As String
        Dim tipoFile As String
        Dim ritorno As Boolean
        Dim idx As Integer
        ritorno = True
        'trovo il percorso dell'eseguibile di inventor in questo modo
        oRegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Autodesk\Inventor\Current Version", False)
        On Error Resume Next
        PercorsoEseguibile = oRegKey.GetValue("Executable")

        percorso = System.IO.Directory.GetParent(PercorsoEseguibile).ToString


        oRegKey.Close()
        If Err.Number <> 0 Then

            ritorno = False
        End If
        On Error GoTo 0


        On Error Resume Next


        icoManual = New ImageList 'ImageList per le icone dei documenti
        icoManual.ImageSize = New System.Drawing.Size(16, 16)
        vetImmagini = ".doc,.docx,.xls,.xlsx,.pdf,.idw,.iam,.ipt,.ipn,.dwg,.dxf,.dwfx".Split(","c)

        'ciclo per estrarre tutte le icone dei tipi documenti del nostro interesse
        For idx = 0 To vetImmagini.Length - 1
            tipoFile = Nothing
            oRegKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(vetImmagini(idx), False)
            ' The default value of an extension key is its ProgID.
            tipoFile = oRegKey.GetValue(Nothing)
            oRegKey.Close()

            'controllo se trovo le impostazioni dell'icona direttamente sull'estensione altrimenti procedo col metodo alternativo
            oRegKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(tipoFile & "\DefaultIcon", False)
            If oRegKey IsNot Nothing Then
                tipoFile = oRegKey.GetValue(Nothing) 'qui ho già impostazioni percorso e indice
            Else
                ' When the ProgID has no DefaultIcon, its CurVer default value names the versioned
                ' ProgID whose DefaultIcon is read instead.
                oRegKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(tipoFile & "\CurVer", False)
                tipoFile = oRegKey.GetValue(Nothing)
                If tipoFile IsNot Nothing Then
                    oRegKey.Close()
                    oRegKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(tipoFile & "\DefaultIcon", False)

                    tipoFile = oRegKey.GetValue(Nothing)
                End If

            End If
            oRegKey.Close()

            Dim arrIcon() As String

            ' DefaultIcon holds "file,index", e.g. "app.exe,1" gives the file and icon index 1.
            arrIcon = tipoFile.Split(","c)

            icoManual.Images.Add(vetImmagini(idx).ToUpper(), ReturnIcon(arrIcon(0), CInt(arrIcon(1)), True).ToBitmap)
            ' The stored index is the image's position in icoManual, or -1 (no icon) when its Add
            ' failed.
            IndiceImmagine.Add(vetImmagini(idx).ToUpper(), icoManual.Images.IndexOfKey(vetImmagini(idx).ToUpper()))
        Next


        actPath = My.Computer.FileSystem.CombinePath(Environment.SystemDirectory, "shell32.dll")

        ' After the loop idx equals vetImmagini.Length, 12, so the shell icons are added under the
        ' keys 12 to 15, and their indexes follow the icons added before.
        icoManual.Images.Add(idx, ReturnIcon(actPath, 3, True).ToBitmap) 'mi costruisco l'icona della cartella
        IndiceImmagine.Add(".folder", icoManual.Images.IndexOfKey(idx))
        icoManual.Images.Add(idx + 1, ReturnIcon(actPath, 4, True).ToBitmap) 'mi costruisco l'icona delle cartelle aperte
        IndiceImmagine.Add(".openfolder", icoManual.Images.IndexOfKey(idx + 1))
        icoManual.Images.Add(idx + 2, ReturnIcon(actPath, 266, True).ToBitmap) 'mi costruisco l'icona di documento generico
        IndiceImmagine.Add(".page", icoManual.Images.IndexOfKey(idx + 2))
        icoManual.Images.Add(idx + 3, ReturnIcon(actPath, 49, True).ToBitmap) 'mi costruisco l'icona del documento vuoto
        IndiceImmagine.Add(".empty", icoManual.Images.IndexOfKey(idx + 3))
        InvTree.StateImageList = icoManual

        On Error GoTo 0
        Return ritorno

    End Function

    '****************************************************************************************************
    'Sub che carica il contenuto della distinta base nel tree view a partire dal documento assieme
    'passato e dal nodo padre corrispondente
    '****************************************************************************************************
    Public Sub LoadBillOfMaterials(ByVal oParentDoc As ApprenticeServerDocument, ByVal Level As Long, ByVal parentNode As DevExpress.XtraTreeList.Nodes.TreeListNode)

        ' Get the top level assembly component definition.
        Dim oAsmCompDef As Inventor.AssemblyComponentDefinition = CType(oParentDoc.ComponentDefinition, Inventor.AssemblyComponentDefinition)


        Dim oBOM As Inventor.BOM = oAsmCompDef.BOM

        'scorro tutte le righe della BOM per sapere cosa essa contiene
        Dim oCompDef As Inventor.ComponentDefinition

        ' Inventor collections start at 1, so this is the first BOM view.
        If oBOM.BOMViews.Item(1).BOMRows.Count > 0 Then

            ' Each recursion level creates its own Apprentice server and closes it after its rows.
            Dim oInvDoc As New Inventor.ApprenticeServerComponent
            Dim oBOMRow As Inventor.BOMRow
            Dim oDoc As ApprenticeServerDocument


            Dim valoriProp As Object
            Dim bIdw As Boolean
            Dim estensione As String
            Dim objectArray() As Object
            Dim tempNode As DevExpress.XtraTreeList.Nodes.TreeListNode
            Dim NomeFile As String
            Dim iconaTipoFile As Image


            For Each oBOMRow In oBOM.BOMViews.Item(1).BOMRows

                ' Phantom and reference rows get no node and are not descended into.
                If Not (oBOMRow.BOMStructure = BOMStructureEnum.kPhantomBOMStructure) And Not (oBOMRow.BOMStructure = BOMStructureEnum.kReferenceBOMStructure) Then

                    parentNode.HasChildren = True
                    ' Only the first component definition of the row is used.
                    oCompDef = oBOMRow.ComponentDefinitions.Item(1)

                    NomeFile = oCompDef.Document.fullfilename

                    valoriProp = GetInventorPropertyValue(NomeFile, "Part number;Description")
                    Dim vetValoriProp() As String
                    ' Values come back joined by ";", e.g. "P-100;Bracket", so a part number
                    ' containing ";" shifts the description.
                    vetValoriProp = valoriProp.ToString.Split(";"c)
                    Dim Descrizione As String
                    Descrizione = vetValoriProp(1)

                    'aggiorno l'albero del browser

                    oDoc = oInvDoc.Open(NomeFile)

                    bIdw = False
                    estensione = System.IO.Path.GetExtension(NomeFile)
                    If System.IO.File.Exists(NomeFile.Replace(estensione, ".idw")) Then


                        iconaTipoFile = icoManual.Images.Item(IndiceImmagine(".IDW"))
                        bIdw = True
                    Else


                        iconaTipoFile = icoManual.Images.Item(IndiceImmagine(".empty"))
                    End If

                    objectArray = New Object() {oDoc.DisplayName, iconaTipoFile, Descrizione}


                    tempNode = InvTree.AppendNode(objectArray, parentNode)
                    tempNode.StateImageIndex = IndiceImmagine(UCase(estensione))
                    tempNode.Tag = "CAD$" & NomeFile
                    tempNode.Checked = bIdw

                    If Not ListaFileCad.Contains(oDoc.DisplayName) Then
                        ListaFileCad.Add(oDoc.DisplayName, NomeFile) 'inserisco quindi nella lista e per la key il nome del file
                    End If

                    If oDoc.DocumentType = Inventor.DocumentTypeEnum.kAssemblyDocumentObject Then

                        LoadBillOfMaterials(oDoc, Level + 1, tempNode)
                    End If

                    ' The child document is closed only after its own subtree is loaded.
                    oDoc.Close()


                End If
            Next

            'chiudo l'applicazione apprendista
            oInvDoc.Close()

            oInvDoc = Nothing
        End If

    End Sub

    Public Function GetInventorPropertyValue(ByVal docFullName As String, ByVal listaProp As Object) As Object

        Dim InvApp As Inventor.ApprenticeServerComponent
        Dim InvDoc As ApprenticeServerDocument
        Dim oPropSet As PropertySet
        Dim MyProp As Inventor.Property

        InvApp = New ApprenticeServerComponent
        InvDoc = InvApp.Open(docFullName)

        oPropSet = InvDoc.PropertySets("Design Tracking Properties")


        Dim vetProp() As String
        Dim prop As String
        Dim risultato As String
        vetProp = listaProp.ToString.Split(";"c)
        risultato = ""
        For Each prop In vetProp
            MyProp = oPropSet.Item(prop)
            risultato = risultato & ";" & MyProp.Value
        Next

        InvDoc.Close()
        'Release Inventors memory
        InvApp.Close()
        InvApp = Nothing

        ' Substring(1) drops the leading separator, so ";P-100;Bracket" becomes "P-100;Bracket". A
        ' property with no value adds an empty field, which keeps positions aligned with
        ' listaProp.
        Return risultato.Substring(1)
    End Function
    '****************************************************************************************************
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo InitCompo
        CaricaAmbiente()
        InvTree.OptionsView.ShowCheckBoxes = True 'faccio in modo che nell'albero vengano mostrate le checkbox
        PictureEdit1.Properties.NullText = " "
        LayoutControlItem3.Text = "Cartella destinazione file"
        ComboBoxEdit1.Properties.Items.Add("Stessa posizione file tavola")
        ComboBoxEdit1.Properties.Items.Add("Seleziona cartella ...")
        ComboBoxEdit1.SelectedIndex = 0
        PictureEdit1.Properties.ShowMenu = False

    End Sub

    Private Sub InvTree_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles InvTree.MouseDown


        Dim hit As DevExpress.XtraTreeList.TreeListHitInfo = InvTree.CalcHitInfo(e.Location)
        Dim ItemSelezionato As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        Dim ColonnaSelezionata As DevExpress.XtraTreeList.Columns.TreeListColumn = Nothing


        ' Check whether a cell is being clicked or not.
        If hit.HitInfoType = DevExpress.XtraTreeList.HitInfoType.Cell Then
            ItemSelezionato = hit.Node
            Dim retAppIdx As Integer = InvTree.GetNodeIndex(hit.Node)

            If retAppIdx = -1 Then
                Return
            End If

            ColonnaSelezionata = hit.Column
        End If

        ' Clicks outside a cell, or on a folder, leave the preview unchanged.
        If ItemSelezionato Is Nothing OrElse CStr(ItemSelezionato.Tag).StartsWith("FOLDER$") Then Return

        'qui devo mostrare l'anteprima dell'oggetto selezionato
        'devo quindi scoprire qual'é il file selezionato e nel caso si tratti della colonna relativa al disegno mostro l'anteprima della tavola
        Dim nomeFile As String
        ' The node's own path follows "CAD$" in its Tag.
        nomeFile = Mid(CStr(ItemSelezionato.Tag), 5)


        'Devo visualizzare la tavola solo se ho cliccato sulla colonna dell'idw

        If ColonnaSelezionata.AbsoluteIndex = 1 Then
            Dim extension As String
            extension = System.IO.Path.GetExtension(nomeFile)
            If System.IO.File.Exists(nomeFile.Replace(extension, ".idw")) Then
                nomeFile = nomeFile.Replace(extension, ".idw")
            End If
        End If

        ' The preview is updated for any mouse button, but the menu below appears only for the
        ' right one.
        VisualizzaThumbnail(nomeFile)

        If e.Button <> MouseButtons.Right Then Return
        Dim menu As DevExpress.XtraTreeList.Menu.TreeListMenu = New DevExpress.XtraTreeList.Menu.TreeListMenu(TryCast(sender, DevExpress.XtraTreeList.TreeList))
        Dim deleteAllNodesMenuItem As New DevExpress.Utils.Menu.DXMenuItem("Cancella tutto", New EventHandler(AddressOf deleteAllNodesMenuItemClick))

        deleteAllNodesMenuItem.Tag = ItemSelezionato
        menu.Items.Add(deleteAllNodesMenuItem)
        menu.Show(e.Location)

    End Sub
    '****************************************************************************************************
    'Sub che carica nella maschera la thumbnail del file passato
    '****************************************************************************************************
    Public Sub VisualizzaThumbnail(ByVal nomeFile As String)

        Dim InvApp As Inventor.ApprenticeServerComponent
        Dim InvDoc As ApprenticeServerDocument
        Dim thumbnailObj As stdole.IPictureDisp


        InvApp = New Inventor.ApprenticeServerComponent
        InvDoc = InvApp.Open(nomeFile)

        Dim thumbNailPic As Image

        thumbnailObj = InvDoc.Thumbnail
        thumbNailPic = Microsoft.VisualBasic.Compatibility.VB6.Support.IPictureDispToImage(thumbnailObj)
        ' Squeeze shrinks a larger thumbnail to fit and shows a smaller one at its own size.
        PictureEdit1.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        PictureEdit1.Image = thumbNailPic
        InvDoc.Close()
        InvApp.Close()

    End Sub

    '****************************************************************************************************
    'Sub che scorre i nodi e converte le tavole dei nodi selezionati
    '****************************************************************************************************

    Private Sub ScorriNodi(ByVal Node As DevExpress.XtraTreeList.Nodes.TreeListNodes, ByVal tipoConversione As String)
        Dim singleNode As DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim tagNodo As String
        Dim Code As String
        Dim estensione As String
        For Each singleNode In Node
            If singleNode.Checked Then
                'Se lo stato del nodo è Checked allora posso effettuare la conversione

                tagNodo = CType(singleNode.Tag, String)
                Code = tagNodo.Split("$"c)(0)

                'qui devo gestire l'eccezione del disegno cioé mi interessa solo il disegno
                ' The model's own path follows "CAD$" in the Tag. A folder has no drawing.
                Dim nomeICad As String = ""
                If Code = "CAD" Then
                    estensione = System.IO.Path.GetExtension(Mid(tagNodo, 5))
                    nomeICad = Mid(tagNodo, 5).Replace(estensione, ".idw")
                End If

                ' Checked items without a drawing are skipped silently.
                If System.IO.File.Exists(nomeICad) Then


                    ' Any tipoConversione other than these five converts nothing but still walks
                    ' the tree.
                    If tipoConversione = "to_dwg" Then
                        convertiInDWG(nomeICad)
                    ElseIf tipoConversione = "to_dxf" Then
                        convertiInDXF(nomeICad)
                    ElseIf tipoConversione = "to_pdf" Then
                        convertiInPDF(nomeICad)
                    ElseIf tipoConversione = "to_adwg" Then
                        convertiInADWG(nomeICad)
                    ElseIf tipoConversione = "to_dwfx" Then
                        convertiInDWF(nomeICad)
                    End If

                End If

            End If
            ' Children are walked whether or not the parent is checked. A drawing reached by
            ' several checked nodes is converted once per node.
            If singleNode.HasChildren Then ScorriNodi(singleNode.Nodes, tipoConversione) 'ricorsione lungo tutti i sottonodi
        Next
    End Sub
    '****************************************************************************************************

    Public Sub converti(ByVal tipoConv As String)
        ' tipoConv is one of "to_dwg", "to_dxf", "to_pdf", "to_adwg" or "to_dwfx".
        ScorriNodi(InvTree.Nodes, tipoConv)
    End Sub
    Private Sub convertiInDWG(ByVal nomeFile As String)
        Dim nomeFileOut As String

        ' Replace is case-sensitive. nomeFile always ends in lowercase ".idw" because ScorriNodi
        ' builds it that way, so "Pump.idw" becomes "Pump.dwg".
        nomeFileOut = Replace(nomeFile, ".idw", ".dwg")

        If destFolder <> "" Then

            ' The directory text is swapped for destFolder, e.g. "C:\Prj\Pump.dwg" with "D:\Out"
            ' gives "D:\Out\Pump.dwg".
            nomeFileOut = Replace(nomeFileOut, System.IO.Path.GetDirectoryName(nomeFileOut), destFolder)

        End If


        Dim Ap As Inventor.Application
        Dim ApDoc As Inventor.DrawingDocument

        On Error Resume Next
        ' Reuses a running Inventor. A new, visible one is started only when none is found.
        Ap = GetObject(, "Inventor.Application")
        If Err.Number <> 0 Then
            Ap = CreateObject("Inventor.Application")
            Ap.Visible = True
        End If
        On Error GoTo 0

        ApDoc = Ap.Documents.Open(nomeFile, True)


        ApDoc.SaveAsInventorDWG(nomeFileOut, True)
        ' Close(True) skips saving, so the drawing on disk is left as it was.
        ApDoc.Close(True)

    End Sub

    Private Sub convertiInADWG(ByVal nomeFile As String)

        Dim nomeFileOut As String
        ' Writes the same .dwg name as convertiInDWG, so both target one file. This one goes
        ' through SaveAs instead of SaveAsInventorDWG.
        nomeFileOut = Replace(nomeFile, ".idw", ".dwg")

        If destFolder <> "" Then

            nomeFileOut = Replace(nomeFileOut, System.IO.Path.GetDirectoryName(nomeFileOut), destFolder)

        End If

        Dim Ap As Inventor.Application
        Dim ApDoc As Inventor.DrawingDocument

        On Error Resume Next
        Ap = GetObject(, "Inventor.Application")
        If Err.Number <> 0 Then
            Ap = CreateObject("Inventor.Application")
            Ap.Visible = True
        End If
        On Error GoTo 0
        ApDoc = Ap.Documents.Open(nomeFile, True)
        ApDoc.SaveAs(nomeFileOut, True)

        ApDoc.Close(True)
    End Sub

    Private Sub convertiInPDF(ByVal nomeFile As String)

        Dim nomeFileOut As String
        nomeFileOut = Replace(nomeFile, ".idw", ".pdf")

        If destFolder <> "" Then

            nomeFileOut = Replace(nomeFileOut, System.IO.Path.GetDirectoryName(nomeFileOut), destFolder)

        End If

        Dim Ap As Inventor.Application
        Dim ApDoc As Inventor.DrawingDocument

        On Error Resume Next
        Ap = GetObject(, "Inventor.Application")
        If Err.Number <> 0 Then
            Ap = CreateObject("Inventor.Application")
            Ap.Visible = True
        End If
        On Error GoTo 0
        ApDoc = Ap.Documents.Open(nomeFile, True)
        ApDoc.SaveAs(nomeFileOut, True)

        ApDoc.Close(True)
    End Sub


    Private Sub convertiInDXF(ByVal nomeFile As String)
        Dim nomeFileOut As String
        nomeFileOut = Replace(nomeFile, ".idw", ".dxf")

        If destFolder <> "" Then

            nomeFileOut = Replace(nomeFileOut, System.IO.Path.GetDirectoryName(nomeFileOut), destFolder)

        End If

        Dim Ap As Inventor.Application
        Dim ApDoc As Inventor.DrawingDocument

        On Error Resume Next
        Ap = GetObject(, "Inventor.Application")
        If Err.Number <> 0 Then
            Ap = CreateObject("Inventor.Application")
            Ap.Visible = True
        End If
        On Error GoTo 0
        ApDoc = Ap.Documents.Open(nomeFile, True)
        ApDoc.SaveAs(nomeFileOut, True)

        ApDoc.Close(True)
    End Sub

    Private Sub ComboBoxEdit1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxEdit1.SelectedIndexChanged
        ' The "Seleziona cartella ..." item is recognised by its trailing "...". A chosen folder
        ' is also added as an item so it can be picked again.
        If ComboBoxEdit1.Text.EndsWith("...") Then
            Dim folderDialog As System.Windows.Forms.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
            Dim dr As System.Windows.Forms.DialogResult = folderDialog.ShowDialog()
            If dr = System.Windows.Forms.DialogResult.OK Then
                destFolder = folderDialog.SelectedPath
                ComboBoxEdit1.Text = destFolder
                ComboBoxEdit1.Properties.Items.Add(destFolder)
            End If
        Else
            ' Index 0, "Stessa posizione file tavola", means an empty destFolder, so output goes
            ' beside each drawing.
            If ComboBoxEdit1.SelectedIndex = 0 Then
                destFolder = ""
            Else
                destFolder = ComboBoxEdit1.Text
            End If
        End If
    End Sub


    Public Sub CercaTavoleInCartella()
        'chiedo all'utente in quale cartella è contenuto l'impianto
        Dim NomeFile As String
        Dim iconaCartella As Image
        Dim pnode As DevExpress.XtraTreeList.Nodes.TreeListNode
        InvTree.Columns.Add()
        InvTree.Columns(0).Caption = "Oggetti inventor"
        InvTree.Columns(0).Visible = True

        InvTree.Columns.Add()
        InvTree.Columns(1).Caption = "Tavola"
        InvTree.Columns(1).Visible = True

        InvTree.Columns.Add()
        InvTree.Columns(2).Caption = "Descrizione"
        InvTree.Columns(2).Visible = True

        'con questa istruzione faccio si che sulla colonna dell'IDW venga mostrata l'icona della tavola
        Dim riCheckEdit As New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit

        InvTree.RepositoryItems.Add(riCheckEdit)

        Dim oCol As DevExpress.XtraTreeList.Columns.TreeListColumn

        oCol = InvTree.Columns.Item(1)
        oCol.ColumnEdit = riCheckEdit

        NomeFile = ""
        Dim folderDialog As System.Windows.Forms.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Dim dr As System.Windows.Forms.DialogResult = folderDialog.ShowDialog()
        If dr = System.Windows.Forms.DialogResult.OK Then
            NomeFile = folderDialog.SelectedPath
            Dim Descrizione As String
            Descrizione = ""
            pnode = Nothing

            iconaCartella = icoManual.Images.Item(IndiceImmagine(".empty"))
            Dim objectArray() As Object = New Object() {NomeFile, iconaCartella, Descrizione}
            Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode
            node = InvTree.AppendNode(objectArray, pnode)
            node.StateImageIndex = IndiceImmagine(".folder")
            node.Tag = "FOLDER$" & NomeFile
            scanSubfolders(NomeFile, node)
            node.ExpandAll()
            InvTree.EndUnboundLoad()

            InvTree.OptionsView.ShowIndicator = False
            InvTree.OptionsBehavior.Editable = False

            InvTree.Columns(1).Width = 4
        End If

    End Sub

    Private Sub scanSubfolders(ByVal FolderLocation As String, ByVal parentNode As DevExpress.XtraTreeList.Nodes.TreeListNode)
        Dim singleFile As String
        Dim extension As String
        Dim iconaTipoFile As Image
        Dim objectArray() As Object
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode
        For Each singleFile In My.Computer.FileSystem.GetFiles(FolderLocation)
            Try
                'nel ciclo si scorrono tutti i file presenti
                'qui devo identificare i file CAD contenuti
                extension = System.IO.Path.GetExtension(singleFile)


                ' This is a substring test, so fragments such as ".IP" also pass, and so does a
                ' file with no extension. In that case Replace gets an empty search string and
                ' throws, and the Catch below skips the file.
                If "<.IPT><.IAM><.IPN>".Contains(extension.ToUpper) AndAlso System.IO.File.Exists(singleFile.Replace(extension, ".idw")) Then
                    Dim Descrizione As String
                    Descrizione = ""
                    iconaTipoFile = icoManual.Images.Item(IndiceImmagine(".IDW"))
                    objectArray = New Object() {IO.Path.GetFileName(singleFile), iconaTipoFile, Descrizione}
                    node = InvTree.AppendNode(objectArray, parentNode)
                    node.StateImageIndex = IndiceImmagine(UCase(extension))
                    node.Tag = "CAD$" & singleFile
                    ' Folder scans list only models that have a drawing, so every such node starts
                    ' checked and has no description.
                    node.Checked = True

                    ' The key is the file name with extension, matching column 0.
                    If Not ListaFileCad.Contains(IO.Path.GetFileName(singleFile)) Then
                        ListaFileCad.Add(IO.Path.GetFileName(singleFile), singleFile) 'inserisco quindi nella lista e per la key il nome del file
                    End If
                End If
            Catch ex As Exception
                'Non ci sono file supportati

            End Try

        Next

        ' Every subfolder gets a node, even one with no drawings. Errors inside a subfolder are
        ' caught, so the scan goes on with the next one.
        For Each singleDir As String In My.Computer.FileSystem.GetDirectories(FolderLocation)
            Try
                'nel ciclo si scorrono tutte le sottocartelle presenti

                Dim iconaCartella As Image
                Dim Descrizione As String
                Descrizione = ""
                iconaCartella = icoManual.Images.Item(IndiceImmagine(".empty"))
                objectArray = New Object() {IO.Path.GetFileName(singleDir), iconaCartella, Descrizione}
                node = InvTree.AppendNode(objectArray, parentNode)
                node.StateImageIndex = IndiceImmagine(".folder")
                node.Tag = "FOLDER$" & singleDir
                scanSubfolders(singleDir, node)
            Catch ex As Exception
                'Non ci sono file supportati

            End Try

        Next

    End Sub

    Private Sub deleteAllNodesMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
        If item Is Nothing Then Return

        ' The tree, its name table and the preview are cleared.
        InvTree.Nodes.Clear()
        ListaFileCad.Clear()
        PictureEdit1.Image = Nothing
    End Sub


    Private Sub convertiInDWF(ByVal nomeFile As String)

        On Error Resume Next
        Dim invApp As Inventor.Application
        invApp = GetObject(, "Inventor.Application")

        If Err.Number <> 0 Then
            invApp = CreateObject("Inventor.Application")
            invApp.Visible = True
        End If
        On Error GoTo 0

        Dim oDrawing As DrawingDocument
        oDrawing = invApp.Documents.Open(nomeFile, True)

        ' destFolder is not applied here. The .dwfx is written beside the drawing, e.g. "Pump.idw"
        ' becomes "Pump.dwfx".
        Dim strFilename As String = oDrawing.FullDocumentName.Replace(System.IO.Path.GetExtension(oDrawing.FullDocumentName), ".dwfx")


        Dim oAddIn As TranslatorAddIn
        oAddIn = invApp.ApplicationAddIns.ItemById("{0AC6FD95-2F4D-42CE-8BE0-8AEA580399E4}")


        Dim oContext As TranslationContext
        oContext = invApp.TransientObjects.CreateTranslationContext
        oContext.Type = IOMechanismEnum.kFileBrowseIOMechanism

        Dim oOptions As NameValueMap
        oOptions = invApp.TransientObjects.CreateNameValueMap

        Dim oDataMedium As DataMedium
        oDataMedium = invApp.TransientObjects.CreateDataMedium


        ' When the add-in reports no options, the copy is saved with an empty option map.
        If oAddIn.HasSaveCopyAsOptions(oDrawing, oContext, oOptions) Then

            oOptions.Value("Launch_Viewer") = 0

            If TypeOf oDrawing Is DrawingDocument Then
                oOptions.Value("Publish_Mode") = DWFPublishModeEnum.kCustomDWFPublish
                ' Every sheet of the drawing is published. The sheets listed under "Sheets" count
                ' only with Publish_All_Sheets at 0.
                oOptions.Value("Publish_All_Sheets") = 1

                Dim oDWFSheetsAsMap As NameValueMap
                oDWFSheetsAsMap = invApp.TransientObjects.CreateNameValueMap


                Dim oDWFSheetMap1 As NameValueMap
                oDWFSheetMap1 = invApp.TransientObjects.CreateNameValueMap
                oDWFSheetMap1.Add("Name", "Sheet:1")
                oDWFSheetMap1.Add("3DModel", True)
                oDWFSheetsAsMap.Value("Sheet1") = oDWFSheetMap1

                Dim oDWFSheetMap3 As NameValueMap
                oDWFSheetMap3 = invApp.TransientObjects.CreateNameValueMap
                oDWFSheetMap3.Add("Name", "Sheet3:3")
                oDWFSheetMap3.Add("3DModel", False)

                oDWFSheetsAsMap.Value("Sheet2") = oDWFSheetMap3
                oOptions.Value("Sheets") = oDWFSheetsAsMap

            End If
        End If

        oDataMedium.FileName = strFilename

        ' The drawing is closed unsaved once the copy is written, as the other converters do.
        oAddIn.SaveCopyAs(oDrawing, oContext, oOptions, oDataMedium)
        oDrawing.Close(True)

    End Sub

    '****************************************************************************************************
    'funzione che riceve in ingresso:
    ' *il File
    ' *il context
    ' *la lista delle proprieta da inserire


    Public Sub Prop(ByVal stringaAgg As String, ByVal contesto As String, ByRef UpDate As Boolean)
        Const k_propSet As String = "{D5CDD505-2E9C-101B-9397-08002B2CF9AE}"

        Const k_separatore2 As String = "%" 'carattere che separa il nome delle proprietà del documento dal valore da assegnargli

        Dim FileOut As String 'percorso del file da elaborare

        Dim vetFilePath() As String 'vettore contenente la stringa di partenza divisa per pipe
        Dim ApCompDoc As ApprenticeServerComponent
        Dim ArDocDoc As ApprenticeServerDocument

        Dim IdProp As Long
        Dim IdPropMax As Long

        Dim oPropertySet As PropertySet
        Dim oPropertySets As PropertySets
        Dim stringaFieldSave, stringaFieldNo As String
        Dim ReadOnlyStatoRegistrato As Boolean

        Dim i As Integer
        Dim elementoProp As String 'conterra il vettore della prop spezzata

        ' The expected format is "path|name%value|name%value|...", e.g.
        ' "C:\Prj\A.ipt|Colore%Rosso|Ordine%42|Rev%B". At least three fields must follow the path,
        ' or the reads below go out of range.
        vetFilePath = stringaAgg.Split("|"c)
        FileOut = vetFilePath(0)
        stringaFieldSave = vetFilePath(1)
        stringaFieldNo = vetFilePath(2)
        elementoProp = vetFilePath(3)

        ReadOnlyStatoRegistrato = False

        'stato di sola lettura del file
        Dim oFileInfo As New System.IO.FileInfo(FileOut)

        'questo file lo metto in read/write se é read only
        If oFileInfo.IsReadOnly Then
            ' The read-only flag is lifted so FlushToFile can write, and it is put back at the
            ' end.
            ReadOnlyStatoRegistrato = True
            oFileInfo.IsReadOnly = False
        End If


        ApCompDoc = New ApprenticeServerComponent
        ArDocDoc = ApCompDoc.Open(FileOut)


        oPropertySets = ArDocDoc.PropertySets

        oPropertySet = oPropertySets.Item(k_propSet)


        Dim x As Integer
        Dim StringaCercaEsistenti As String
        StringaCercaEsistenti = ""


        ' Each field scans the whole property set, which also finds the highest PropId used below.
        ' IdPropMax starts at 0.
        For i = 1 To UBound(vetFilePath, 1)

            Dim ArrayStr() As String
            Dim elementoStr As String

            elementoStr = vetFilePath(i)

            ArrayStr = elementoStr.Split(CChar(k_separatore2))

            'Cerco l'ultima proprieta e aggiorno quelle esistenti
            For Each elementoST As Inventor.Property In oPropertySet
                IdProp = elementoST.PropId
                If IdProp > IdPropMax Then
                    IdPropMax = IdProp
                End If

                ' Names are compared exactly, case included. A match is written to the file at
                ' once.
                If elementoST.Name = ArrayStr(0) Then
                    elementoST.Value = ArrayStr(1)
                    oPropertySets.FlushToFile()
                    ' UpDate is only ever set to True, never reset, and adding a new property does
                    ' not set it, so the caller must initialise it.
                    UpDate = True
                    ' Records the index of each field that matched an existing property as a "<n>"
                    ' marker, e.g. "<1><3>". The brackets keep "<1>" from matching inside "<11>".
                    StringaCercaEsistenti = StringaCercaEsistenti & "<" & CStr(i) & ">"
                End If

            Next

        Next

        ' Only "NUOVO" adds missing properties. Any other contesto only updates the ones that
        ' already exist.
        If contesto = "NUOVO" Then
            'carico solo le proprieta che non esistono
            For x = 1 To UBound(vetFilePath, 1)
                If InStr(StringaCercaEsistenti, "<" & CStr(x) & ">") <= 0 Then
                    Dim VetProp3() As String
                    Dim elemento3 As String
                    elemento3 = vetFilePath(x)
                    VetProp3 = elemento3.Split("%"c)
                    ' New ids continue after the highest id seen, e.g. a maximum of 5 gives 6,
                    ' then 7.
                    IdPropMax = IdPropMax + 1
                    ' Add takes the value first and the name second, the reverse of the
                    ' "name%value" field order.
                    oPropertySet.Add(VetProp3(1), VetProp3(0), IdPropMax)

                    oPropertySets.FlushToFile()
                End If
            Next

        End If

        'chiudo l'applicazione apprendista
        ApCompDoc.Close()

        If ReadOnlyStatoRegistrato Then
            oFileInfo.IsReadOnly = True
        End If
    End Sub

End Class
