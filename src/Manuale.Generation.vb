' Loads a saved manual project from XML into the control's trees, checks that the project's files
' exist, and generates the Excel manual from the structure tree. LeggiStrutturaDaXml clears the
' trees, reloads CAD files through LoadInventorFile and the workbook through CaricaNomiFogli, then
' rebuilds TreeList2 from the Struttura entries. GeneraManualeDaAlbero resets the workbook state
' and walks TreeList2 with LeggiNodiManuale. For each assembly or presentation node, that walk
' calls CompilaFogliAssiemi3, which opens the matching drawing in Inventor, reads its parts list
' and publishes a DWFX. It then runs an external exporter for a JPG and hands the results to
' compilaFoglioExcel2, which fills a new sheet. ListaFileCad maps node text to CAD file paths; a
' node whose text is not a key there gets no sheet.
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Xml

Partial Public Class Manuale
    Inherits DevExpress.XtraEditors.XtraUserControl

    Dim blnMultiLang As Boolean = False

    ''' <summary>
    ''' Keyed by the node text used in TreeList2 (nomeElemento, iamUId), with the CAD file path as
    ''' value; PulisciAlberi clears it only when InvTree had nodes.
    ''' </summary>
    Dim ListaFileCad As New Collections.Hashtable
    Dim IndiceImmagine As New Collections.Hashtable
    Dim listaModulo As New Collections.Hashtable
    Dim listaCopModulo As New Collections.Hashtable

    Public Sub LeggiStrutturaDaXml(ByVal FileToRead As String)

        Dim xmlDoc As New Xml.XmlDocument
        Dim newNode As Xml.XmlNode
        Dim articolo As Xml.XmlNodeList
        Dim TreeListNode As DevExpress.XtraTreeList.Nodes.TreeListNode


        ' Clearing first keeps a reload from appending to the trees of a project loaded before.
        PulisciAlberi()

        xmlDoc.Load(FileToRead)

        'Carico l'albero inventor
        articolo = xmlDoc.SelectNodes("Manuale/AlberoInventor")
        For Each newNode In articolo
            Dim figlio As Xml.XmlNodeList
            Dim appoNode As Xml.XmlNode
            figlio = newNode.ChildNodes
            For Each appoNode In figlio
                ' Each child of AlberoInventor holds one CAD file path as its inner text.
                LoadInventorFile(appoNode.InnerText)
            Next
        Next

        'Carico l'albero Excel
        articolo = xmlDoc.SelectNodes("Manuale/AlberoExcel")
        For Each newNode In articolo
            Dim figlio As Xml.XmlNodeList
            Dim appoNode As Xml.XmlNode
            figlio = newNode.ChildNodes
            For Each appoNode In figlio
                ' The workbook path is set before its sheet names are read; with several children,
                ' the last one stays in Form1.FullFileExcel.
                Form1.FullFileExcel = appoNode.InnerText
                CaricaNomiFogli()

            Next
        Next

        'Carico la Struttura del documento
        Dim HashIds As New Collections.Hashtable
        articolo = xmlDoc.SelectNodes("Manuale/Struttura")
        TreeListNode = Nothing
        For Each newNode In articolo
            Dim figlio As Xml.XmlNodeList
            Dim appoNode As Xml.XmlNode
            figlio = newNode.ChildNodes
            For Each appoNode In figlio
                Dim tree1Parent As DevExpress.XtraTreeList.Nodes.TreeListNode
                ' Each Struttura child needs a first child element for the cell text and the
                ' attributes Parentid, imageindex, tag, checked, id and expanded; a missing
                ' attribute makes Attributes(...) return Nothing and .Value throw.
                Dim cellValues() As String = {appoNode.ChildNodes(0).InnerText}
                ' Parentid "-1" appends at the root, since TreeListNode is Nothing; any other
                ' value is used as the Id of an existing tree node, so the saved id and the new
                ' node's Id are treated as the same and parents must come before their children in
                ' the file.
                If appoNode.Attributes("Parentid").Value.ToString = "-1" Then
                    tree1Parent = TreeList2.AppendNode(cellValues, TreeListNode)
                Else
                    tree1Parent = TreeList2.AppendNode(cellValues, CInt(appoNode.Attributes("Parentid").Value))
                End If

                ' The attribute strings are converted implicitly, so checked must read as a
                ' Boolean ("True"/"False") and imageindex as an integer.
                tree1Parent.StateImageIndex = appoNode.Attributes("imageindex").Value
                tree1Parent.Tag = appoNode.Attributes("tag").Value
                tree1Parent.Checked = appoNode.Attributes("checked").Value

                ' Only the first expanded value seen for an id is kept.
                If Not HashIds.Contains(appoNode.Attributes("id").Value) Then
                    HashIds.Add(appoNode.Attributes("id").Value, appoNode.Attributes("expanded").Value)
                End If

                ' A parent's expansion is set when one of its children is appended, because a node
                ' only expands once it has children; e.g. id 3 saved as expanded "True" is
                ' expanded when a node with Parentid 3 arrives, and a node with no children keeps
                ' its default state.
                If Not tree1Parent.ParentNode Is Nothing Then
                    tree1Parent.ParentNode.Expanded = HashIds.Item(tree1Parent.ParentNode.Id.ToString)
                End If

            Next
        Next

    End Sub

    ''' <summary>
    ''' Recurses into every node that has children and appends each leaf under parentNode; because
    ''' parentNode is ByRef and reassigned, the next leaf goes under the one before (leaves A then B
    ''' give A &gt; B) and the caller ends up holding the last leaf.
    ''' </summary>
    Public Sub LeggiSottoNodiXml(ByVal nodi As Xml.XmlNodeList, ByRef parentNode As DevExpress.XtraTreeList.Nodes.TreeListNode)
        Dim Node As Xml.XmlNode
        Dim TreeListNodeFIGLIO As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        For Each Node In nodi
            If Node.HasChildNodes = True Then
                LeggiSottoNodiXml(Node.ChildNodes, parentNode)
            Else
                Dim cellValues() As String = {Node.InnerText}
                TreeListNodeFIGLIO = TreeList2.AppendNode(cellValues, parentNode)
                parentNode = TreeListNodeFIGLIO
            End If

        Next

    End Sub

    ''' <summary>
    ''' Each tree is cleared only when it has nodes; emptying TreeList2 also disables the
    ''' create-manual command, since there is no structure left to generate from.
    ''' </summary>
    Public Sub PulisciAlberi()
        If InvTree.Nodes.Count > 0 Then
            InvTree.Nodes.Clear()
            ListaFileCad.Clear()
        End If

        If CopTree.Nodes.Count > 0 Then
            CopTree.Nodes.Clear()
        End If

        If TreeList2.Nodes.Count > 0 Then
            TreeList2.Nodes.Clear()
            Form1.iCreateManual.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Visits nodes depth-first, each node before its children, and dispatches on the tag segment
    ''' before the first "$" (e.g. "CAD$12" gives "CAD").
    ''' </summary>
    Private Sub LeggiNodiManuale(ByVal Node As DevExpress.XtraTreeList.Nodes.TreeListNodes)
        Dim oChild As DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim nomeElemento As String
        Dim Tag As String
        Dim tagPrimaPosizione As String
        For Each oChild In Node
            nomeElemento = oChild.Item(0)
            Tag = oChild.Tag
            tagPrimaPosizione = Tag.Split("$"c)(0)
            If tagPrimaPosizione = "DOC" Then
                If nomeElemento.ToUpper = "COP MACCHINA" Then
                    blnModulo = False
                ElseIf nomeElemento.ToUpper = "COP PM" Then
                    blnModulo = False
                ElseIf nomeElemento.ToUpper = "COP MODULO" Then
                End If


            ElseIf tagPrimaPosizione = "CAD" Then
                ' The extension of the mapped file is wrapped in angle brackets, so only a whole
                ' ".IPN" or ".IAM" matches and not a partial extension.
                If "<.IPN><.IAM>".Contains("<" & System.IO.Path.GetExtension(ListaFileCad(nomeElemento)).ToUpper & ">") Then
                    If blnModulo = True Then
                        'verifico se è il primo componente dentro il modulo
                        If oChild.PrevNode Is Nothing Then
                            'può essere non primo, ma primo dopo una coppia, o primo dentro il modulo

                            If oChild.ParentNode.Item(0).ToString.ToUpper = "COP MODULO" Then
                                MsgBox("modulo")
                            End If

                        End If
                    Else
                        ' The cover name is passed only when the parent tag is exactly "DOC", with
                        ' no "$" suffix. A node at the root has no parent and no cover.
                        If oChild.ParentNode IsNot Nothing AndAlso oChild.ParentNode.Tag = "DOC" Then
                            ' Passing the parent's text lets CompilaFogliAssiemi3 build the
                            ' matching cover sheet before the drawing sheet.
                            CompilaFogliAssiemi3(oChild.ParentNode.Item(0).ToString, nomeElemento)
                        Else
                            CompilaFogliAssiemi3("", nomeElemento)
                        End If
                    End If

                End If

            End If

            ' Children are visited after their parent, so a cover and its first assembly are
            ' emitted in tree order.
            If oChild.HasChildren = True Then
                LeggiNodiManuale(oChild.Nodes)
            End If

        Next
    End Sub

    Public Sub GeneraManualeDaAlbero()
        ' projectId ends up in the "Cop Macchina" sheet name, with spaces turned into underscores.
        projectId = "ID_progetto"
        ' Each run builds its manual from a new copy of its own template: the workbook of a run
        ' before is saved and closed, nuovoFoglio sets Excel up again, and the first copy is
        ' placed as on the first run, with no last sheet of the closed workbook.
        If blnExcelOpen Then wbNew.Close(True)
        blnExcelOpen = False
        objLastSheet = Nothing
        ' Generation starts from the roots of the structure tree.
        LeggiNodiManuale(TreeList2.Nodes)

    End Sub

    Public Sub CompilaFogliAssiemi3(ByVal nomeNuovoFoglio As String, ByVal iamUId As String)


        ' Nodes without a CAD file mapping produce nothing.
        If Not ListaFileCad.Contains(iamUId) Then
            Exit Sub
        End If

        Dim tipoFoglio As String

        Dim strTipiValidi As String = "<.IAM><.IPN>"
        Dim est As String
        est = System.IO.Path.GetExtension(ListaFileCad.Item(iamUId).ToString.ToUpper)
        ' Only assembly and presentation files go on; other extensions exit before any sheet is
        ' made.
        If Not strTipiValidi.Contains(est) Then
            Exit Sub
        End If
        Dim versione As String
        versione = Me.Parent.Parent.Parent.Text


        tipoFoglio = "A4"

        Dim nomeSheetMacchina As String
        Dim nomeSheetPm As String
        Dim nomeSheetModulo As String
        nomeSheetMacchina = "cop macchina"
        nomeSheetPm = "cop PM"
        nomeSheetModulo = "cop modulo"


        ' Cover sheets are made before the drawing sheet; the PM and module covers get a blank
        ' sheet inserted ahead of them and carry iamUId in their names.
        If nomeNuovoFoglio <> Nothing Then
            If nomeNuovoFoglio.ToUpper = "COP MACCHINA" Then
                Dim projectIdOk As String
                projectIdOk = projectId.Replace(" ", "_")
                nuovoFoglioMacchina("Cop Macchina " & projectIdOk, nomeSheetMacchina, iamUId)
            ElseIf UCase(nomeNuovoFoglio) = "COP PM" Then
                nuovoFoglioBianco()
                nuovoFoglioPm("Cop PM " & iamUId, nomeSheetPm, iamUId)

            ElseIf UCase(nomeNuovoFoglio) = "COP MODULO" Then
                nuovoFoglioBianco()
                nuovoFoglioPm("Cop Modulo " & iamUId, nomeSheetModulo, iamUId)
            End If
        End If

        Dim drawFullName As String


        ' The drawing is expected beside the model with the same base name, e.g. "C:\P\Gruppo.iam"
        ' gives "C:\P\Gruppo.idw"; without that file, nothing beyond the cover is added.
        drawFullName = ListaFileCad.Item(iamUId).ToString.Replace(System.IO.Path.GetExtension(ListaFileCad.Item(iamUId).ToString), ".idw")

        If File.Exists(drawFullName) Then
            ' GetObject attaches to a running Inventor; when none runs it raises an error, and a
            ' new visible instance is created instead.
            On Error Resume Next
            Dim oInvApp As Inventor.Application

            oInvApp = GetObject(, "Inventor.Application")
            If Err.Number <> 0 Then
                oInvApp = CreateObject("Inventor.Application")
                oInvApp.Visible = True
            End If
            On Error GoTo 0

            ' Bringing Inventor to the front lets the drawing open and the edits made on it be
            ' seen.
            AppActivate(oInvApp.Caption)

            Dim oDrD As Inventor.DrawingDocument

            oDrD = oInvApp.Documents.Open(drawFullName, True)

            Dim Listabom As New ArrayList
            ' The parts list is read before editaDis changes the drawing.
            PartListQueryToMemory(oDrD, Listabom)
            ' When editaDis returns False, the sheet is still made with the BOM but without a
            ' picture.
            If editaDis(oDrD, oInvApp) Then

                Dim nomeDwfxOk As String
                nomeDwfxOk = oDrD.FullDocumentName.Replace(System.IO.Path.GetExtension(oDrD.FullDocumentName), ".dwfx")

                PublishDWF(nomeDwfxOk, oInvApp)

                oDrD.Close(True)

                Dim jpgDwfFile As String
                ' The picture path expects the exporter to write "<name>_0.jpg" next to the DWFX.
                jpgDwfFile = nomeDwfxOk.Replace(System.IO.Path.GetExtension(nomeDwfxOk), "_0.jpg")


                Dim exportImagesDwf As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "EsportaImmaginiDwf\EsportaImmaginiDwf.exe")
                Dim arguments As String = """" & exportImagesDwf & """ """ & nomeDwfxOk & """ False"

                My.Application.Log.WriteEntry(System.Reflection.MethodBase.GetCurrentMethod.ToString & vbTab & Now, TraceEventType.Information)
                My.Application.Log.WriteEntry(arguments & vbTab & Now, TraceEventType.Information)


                Dim shelled As Object
                shelled = CreateObject("WScript.Shell")
                ' Style 7 runs the exporter minimized without focus, and True waits for it to
                ' exit, so the JPG exists before compilaFoglioExcel2 reads it.
                shelled.Run(arguments, 7, True)

                compilaFoglioExcel2(jpgDwfFile, tipoFoglio, iamUId, blnMultiLang, drawFullName, True, Listabom)

            Else

                compilaFoglioExcel2("", tipoFoglio, iamUId, blnMultiLang, drawFullName, False, Listabom)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Reads only the first parts list of each sheet; columns are found by title, compared in upper
    ''' case, and a missing column leaves its field empty. Each row becomes
    ''' "element;quantity;part;description", so a value holding ";" shifts the fields when
    ''' compilaFoglioExcel2 splits it.
    ''' </summary>
    Sub PartListQueryToMemory(ByVal oDrawDoc As Inventor.DrawingDocument, ByRef listaBom As ArrayList)

        Dim sht As Inventor.Sheet
        Dim sheetRowCount As Long
        Dim oPartsList As Inventor.PartsList
        Dim elemento As String
        Dim intcolumn As Long
        Dim quantita As String
        Dim partNumber As String
        Dim descrizione As String
        Dim cell As Inventor.PartsListCell
        Dim row As Inventor.PartsListRow
        For Each sht In oDrawDoc.Sheets
            If sht.PartsLists.Count > 0 Then

                oPartsList = sht.PartsLists.Item(1)


                For sheetRowCount = 1 To oPartsList.PartsListRows.Count

                    row = oPartsList.PartsListRows.Item(sheetRowCount)


                    partNumber = ""
                    quantita = ""
                    elemento = ""
                    descrizione = ""


                    For intcolumn = 1 To oPartsList.PartsListColumns.Count

                        cell = row.Item(intcolumn)
                        If oPartsList.PartsListColumns.Item(intcolumn).Title.ToUpper = "ELEMENTO" Then
                            elemento = cell.Value
                        ElseIf oPartsList.PartsListColumns.Item(intcolumn).Title.ToUpper = "QTA" Or oPartsList.PartsListColumns.Item(intcolumn).Title.ToUpper = "QTÀ" Then
                            quantita = cell.Value
                        ElseIf oPartsList.PartsListColumns.Item(intcolumn).Title.ToUpper = "PARTE" Or oPartsList.PartsListColumns.Item(intcolumn).Title.ToUpper = "NUMERO PARTE" Then
                            partNumber = cell.Value
                        ElseIf oPartsList.PartsListColumns.Item(intcolumn).Title.ToUpper = "DESCRIZIONE" Then
                            descrizione = cell.Value
                        End If

                    Next
                    listaBom.Add(elemento & ";" & quantita & ";" & partNumber & ";" & descrizione)

                Next

            End If
        Next

    End Sub

    Sub compilaFoglioExcel2(ByVal epsFullName As String, ByVal formatoFoglio As String, ByVal docUId As String, ByVal multi As Boolean, ByVal PercorsoTavola As String, ByVal insImm As Boolean, ByVal listaBom As ArrayList)
        ' Ciclo di compilazione
        Dim epsH As Double, L As Double
        Dim immH As Double, xImm, yImm, rapporto, idwH As Double
        Dim epsL, maxH, rapporto2, xBase, yBase, scala As Double
        Dim nomeFoglio As String
        nomeFoglio = docUId.ToString.Replace(" ", "_")
        Dim nomeFoglioXls As String


        ' Names longer than 15 characters get a numbered substitute from the shared nFoglioErr
        ' counter, e.g. the third such name becomes "Errore Nome 3".
        If Len(nomeFoglio) > 15 Then
            nFoglioErr = nFoglioErr + 1
            nomeFoglioXls = "Errore Nome " & nFoglioErr
        Else
            nomeFoglioXls = nomeFoglio
        End If


        Dim contenuto As String = "contenuto"

        ' nuovoFoglio makes the sheet that shNew then refers to for the picture and the grid.
        nuovoFoglio(nomeFoglioXls, contenuto)


        Dim picStringInfo As Object

        If insImm Then

            ' The picture is fitted into a box 160 wide and 250 tall with its corner at (8, 20);
            ' epsH is scaled to the box width and epsL gives the height.
            idwH = 160
            maxH = 250

            LeggiDimensioniImmagine(epsFullName, epsH, epsL)


            ' A zero dimension skips the picture, which also avoids dividing by zero.
            If epsH <> 0 And epsL <> 0 Then


                rapporto = idwH / epsH

                L = idwH
                immH = epsL * rapporto

                xBase = 8
                yBase = 20

                ' Example: epsH 400 and epsL 300 give ratio 0.4 and size 160x120, centred
                ' vertically at y 85; epsH 100 and epsL 400 give height 640, so the ratio becomes
                ' 0.625, the size 62.5x250 and x 56.75.
                If immH > maxH Then
                    rapporto2 = maxH / epsL
                    L = epsH * rapporto2
                    immH = maxH
                    xImm = (idwH - L) / 2
                    xImm = xImm + xBase
                    yImm = yBase
                Else
                    xImm = xBase
                    yImm = (maxH - immH) / 2
                    yImm = yImm + yBase
                End If

                ' Only the size is multiplied by 2.5, not the position, e.g. 160x120 becomes
                ' 400x300.
                L = L * 2.5
                immH = immH * 2.5

                If rapporto < 1 Then
                    scala = rapporto
                ElseIf rapporto2 < 1 Then
                    scala = rapporto2
                Else
                    scala = 1
                End If

                ' The picture is embedded in the workbook rather than linked, so the sheet does
                ' not depend on the JPG afterwards.
                picStringInfo = shNew.Shapes.AddPicture(epsFullName, False, True, xImm, yImm, L, immH)

            End If

        End If


        'CREAZIONE GRIGLIA:

        shNew.cells(54, 6).Value = docUId

        Dim riga As Integer
        riga = 5
        ' BOM rows start at row 6. Columns are 9 for element, 13 for quantity, 10 for part number
        ' and 11 for description.
        riga = riga + 1
        If listaBom.Count > 0 Then

            For Each strBom As String In listaBom
                Dim strDat As String()
                strDat = strBom.ToString.Split(";"c)

                shNew.cells(riga, 9).Value = strDat(0)
                shNew.cells(riga, 13).Value = strDat(1)

                shNew.cells(riga, 10).Value = strDat(2)
                shNew.cells(riga, 11).Value = strDat(3)


                riga = riga + 1
            Next
        End If

        ' riga is one past the last BOM row written, e.g. three rows give 9 and an empty list
        ' gives 6.
        CreaGriglia(9, 13, 6, riga)

    End Sub

    ''' <summary>
    ''' Checks the same XML paths that LeggiStrutturaDaXml loads, without stopping at the first
    ''' miss. Every missing path is appended to notFoundList, which is not cleared and must not be
    ''' Nothing, and any miss makes the result False.
    ''' </summary>
    Public Function ControllaPercorsiFileProgetto(ByVal FileToRead As String, ByRef notFoundList As ArrayList) As Boolean

        Dim xmlDoc As New Xml.XmlDocument
        Dim newNode As Xml.XmlNode
        Dim articolo As Xml.XmlNodeList
        ControllaPercorsiFileProgetto = True
        xmlDoc.Load(FileToRead)

        'Carico l'albero inventor
        articolo = xmlDoc.SelectNodes("Manuale/AlberoInventor")
        For Each newNode In articolo
            Dim figlio As Xml.XmlNodeList
            Dim appoNode As Xml.XmlNode
            figlio = newNode.ChildNodes
            For Each appoNode In figlio
                If Not File.Exists(appoNode.InnerText) Then
                    ControllaPercorsiFileProgetto = False
                    notFoundList.Add(appoNode.InnerText)
                End If
            Next
        Next

        articolo = xmlDoc.SelectNodes("Manuale/AlberoExcel")
        For Each newNode In articolo
            Dim figlio As Xml.XmlNodeList
            Dim appoNode As Xml.XmlNode
            figlio = newNode.ChildNodes
            For Each appoNode In figlio
                If Not File.Exists(appoNode.InnerText) Then
                    ControllaPercorsiFileProgetto = False
                    notFoundList.Add(appoNode.InnerText)
                End If

            Next
        Next

        Return ControllaPercorsiFileProgetto
    End Function


    Private Sub Manuale_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' A blank NullText keeps the empty picture editor from showing its default placeholder.
        PictureEdit1.Properties.NullText = " "
        PictureEdit1.Properties.ShowMenu = False
    End Sub


    Public Sub New()
        InitializeComponent()
        LayoutControl1.AllowCustomizationMenu = False

        Dim resManager As Resources.ResourceManager
        resManager = New Resources.ResourceManager("ToDoT.Resource1", GetType(Form1).Assembly)

        LayoutControlGroupManDis.Text = resManager.GetString("LayoutControlGroupManDis_Text")
        LayoutControlGroupManDati.Text = resManager.GetString("LayoutControlGroupManDati_Text")
        LayoutControlGroupManPreview.Text = resManager.GetString("LayoutControlGroupManPreview_Text")
        LayoutControlGroupManDett.Text = resManager.GetString("LayoutControlGroupManDett_Text")
        LayoutControlManPartNumber.Text = resManager.GetString("LayoutControlManPartNumber_Text")
        LayoutControlManDesc.Text = resManager.GetString("LayoutControlManDesc_Text")

    End Sub

End Class
