' Drives Inventor and a tree list to publish drawings and fill sheets. On sheet 1 of a drawing,
' each balloon's referenced components get a layer named after them, and the balloon and those
' components' view curves move onto it before the drawing is exported as PDF or DWG. Separately,
' EsportaStrutturaManuale writes the TreeList2 hierarchy to a temp text file as "child$parent"
' lines. ScorriStrutturaManuale must run afterwards, because it reads that same file back. It
' groups rows under "COP MODULO" headings into listaCopModulo and listaModulo, flushed by
' CompilaModuli, and sends other rows to CompilaFogliAssiemi2, which opens the model's .idw,
' publishes a DWFX, makes a JPG and fills a sheet through compilaFoglioExcel.
Partial Public Class Manuale
    Inherits DevExpress.XtraEditors.XtraUserControl


#Region "Nuove procedure"
    ''' <summary>
    ''' Only the first sheet is processed, and one blocking message box appears per balloon value
    ''' set. A tipo other than "PDF" or "DWG" exports nothing and only shows the final message;
    ''' "DWG" goes through SaveAsDWG, not PublishDWG.
    ''' </summary>
    Public Sub PubblicaConLayerComponenti(ByVal oDoc As Inventor.DrawingDocument, ByVal invApp As Inventor.Application, ByVal tipo As String)

        For Each oBalloon As Inventor.Balloon In oDoc.Sheets.Item(1).Balloons
            For Each valueSet As Inventor.BalloonValueSet In oBalloon.BalloonValueSets

                Dim msg As String = "Balloon Item Number: "
                ' An override typed on the balloon takes precedence; the computed item number is
                ' shown only when the override is empty.
                If valueSet.OverrideValue = "" Then
                    msg = msg & valueSet.Value
                Else
                    msg = msg & valueSet.OverrideValue
                End If
                Dim drawingRow As Inventor.DrawingBOMRow = valueSet.ReferencedRow
                ' A custom parts-list row has no BOM row behind it, so it gets only a note and no
                ' layer work.
                If drawingRow.Custom = True Then
                    msg = msg & vbCrLf & "Referenced Component(s):"
                    msg = msg & vbCrLf & "     Custom PartsList Row"
                Else
                    Dim bomRow As Inventor.BOMRow = drawingRow.BOMRow
                    msg = msg & vbCrLf & "BOM Item Number: " & bomRow.ItemNumber
                    msg = msg & vbCrLf & "Referenced Component(s):"
                    Dim oCompDefs As Inventor.ComponentDefinitionsEnumerator
                    oCompDefs = bomRow.ComponentDefinitions
                    ' A virtual component has no document, so only the first definition's display
                    ' name is reported and no layer is assigned.
                    If drawingRow.Virtual = True Then
                        msg = msg & vbCrLf & "     Virtual: " & oCompDefs.Item(1).DisplayName
                    Else
                        Dim oCompDef As Inventor.ComponentDefinition
                        For Each oCompDef In oCompDefs
                            msg = msg & vbCrLf & "     " & oCompDef.Document.FullDocumentName
                            msg = msg & vbCrLf & "     " & oCompDef.Document.DisplayName


                            Dim nomeVisualizzato As String = oCompDef.Document.DisplayName
                            Dim nomeComponente As String
                            ' The name is cut before the first dot, so "Bolt.ipt" gives "Bolt" and
                            ' "A.B.ipt" gives "A". It must match the occurrence name that
                            ' CambiaLayer cuts at ":".
                            If nomeVisualizzato.Contains(".") Then
                                nomeComponente = Mid(nomeVisualizzato, 1, InStr(nomeVisualizzato, ".") - 1)
                            Else
                                nomeComponente = nomeVisualizzato
                            End If

                            Dim oLayer As Inventor.Layer = Nothing

                            Dim trovato As Boolean = False

                            ' Exact, case-sensitive comparison by name; the first matching layer
                            ' is reused, so a component seen twice does not create a second layer.
                            For Each ooLayer As Inventor.Layer In oDoc.StylesManager.Layers
                                If ooLayer.Name = nomeComponente Then
                                    trovato = True
                                    oLayer = ooLayer
                                    Exit For
                                End If
                            Next
                            If trovato = False Then
                                ' A missing layer is created as a copy of the first layer in the
                                ' collection, so it inherits that layer's properties under the new
                                ' name.
                                oLayer = oDoc.StylesManager.Layers.Item(1).Copy(nomeComponente)
                            End If
                            ' When a row references several definitions, the balloon ends up on
                            ' the layer of the last one in the loop.
                            oBalloon.Layer = oLayer

                            ' Runs once per referenced definition and rescans every view on sheet
                            ' 1 each time.
                            CambiaLayer(nomeComponente, oLayer, oDoc, invApp)

                        Next
                    End If
                End If

                MsgBox(msg)
            Next
        Next

        'Produci File(PDF o DWG)
        If tipo = "PDF" Then
            PublishPDF(oDoc, invApp)
        ElseIf tipo = "DWG" Then
            SaveAsDWG(oDoc)
        End If
        MsgBox("Finito")
    End Sub


    Public Sub CambiaLayer(ByVal NomeComp As String, ByVal oNewLayer As Inventor.Layer, ByVal oDoc As Inventor.DrawingDocument, ByVal appInv As Inventor.Application)

        ' For each view on sheet 1, the curve segments of every top-level occurrence whose name
        ' matches are gathered and moved in a single ChangeLayer call on the view's parent sheet.
        For Each ooDRV As Inventor.DrawingView In oDoc.Sheets.Item(1).DrawingViews
            Dim oTrObjt As Inventor.TransientObjects = appInv.TransientObjects
            Dim dCurves As Inventor.ObjectCollection
            ' A new collection per view keeps segments from one view from being sent again with
            ' the next view.
            dCurves = oTrObjt.CreateObjectCollection()


            For Each oCompO As Inventor.ComponentOccurrence In ooDRV.ReferencedDocumentDescriptor.ReferencedDocument.ComponentDefinition.Occurrences
                ' The occurrence name is cut at the first ":", so "Bolt:2" is compared as "Bolt". A
                ' name without ":" is compared whole.
                If NomeComp = Split(oCompO.Name, ":")(0) Then
                    For Each oCurve As Inventor.DrawingCurve In ooDRV.DrawingCurves(oCompO)
                        For Each curveSegment As Inventor.DrawingCurveSegment In oCurve.Segments
                            dCurves.Add(curveSegment)
                        Next
                    Next
                End If
            Next

            ' Called for every view, including when no occurrence matched and the collection is
            ' empty.
            ooDRV.Parent.ChangeLayer(dCurves, oNewLayer)
        Next
    End Sub
    
    ''' <summary>
    ''' Exports through the PDF translator add-in looked up by its class id. The output sits beside
    ''' the source with the extension swapped, so "C:\Dis\Tavola.idw" gives "C:\Dis\Tavola.pdf".
    ''' </summary>
    Public Sub PublishPDF(ByVal oDocument As Inventor.Document, ByVal invApp As Inventor.Application)
        Dim oPdfTranAddIn As Inventor.TranslatorAddIn = _
        CType(invApp.ApplicationAddIns.ItemById( _
            "{0AC6FD96-2F4D-42CE-8BE0-8AEA580399E4}"), Inventor.TranslatorAddIn)

        Dim oContext As Inventor.TranslationContext
        oContext = invApp.TransientObjects.CreateTranslationContext

        oContext.Type = Inventor.IOMechanismEnum.kFileBrowseIOMechanism

        Dim NameValues As Inventor.NameValueMap
        NameValues = invApp.TransientObjects.CreateNameValueMap

        Dim oDataMedium As Inventor.DataMedium
        oDataMedium = invApp.TransientObjects.CreateDataMedium

        ' HasSaveCopyAsOptions fills NameValues with the translator's defaults, and the colour
        ' option is only overridden when the translator reports that options exist.
        If (oPdfTranAddIn.HasSaveCopyAsOptions(oDocument, _
                               oContext, NameValues) = True) Then

            ' 0 turns off printing all colours as black, so the PDF keeps the drawing's colours.
            NameValues.Value("All_Color_AS_Black") = 0

        End If

        oDataMedium.FileName = oDocument.FullFileName.Replace(System.IO.Path.GetExtension(oDocument.FullFileName), ".pdf")

        oPdfTranAddIn.SaveCopyAs(oDocument, oContext, NameValues, oDataMedium)

    End Sub
    ''' <summary>
    ''' Same flow as PublishPDF but with the DWG translator add-in. The translator's AutoCAD export
    ''' settings are taken from an ini file at a fixed path.
    ''' </summary>
    Public Sub PublishDWG(ByVal oDocument As Inventor.Document, ByVal invApp As Inventor.Application)
        Dim oDwgTranAddIn As Inventor.TranslatorAddIn = _
        CType(invApp.ApplicationAddIns.ItemById( _
            "{C24E3AC2-122E-11D5-8E91-0010B541CD80}"), Inventor.TranslatorAddIn)

        Dim oContext As Inventor.TranslationContext
        oContext = invApp.TransientObjects.CreateTranslationContext

        oContext.Type = Inventor.IOMechanismEnum.kFileBrowseIOMechanism

        Dim NameValues As Inventor.NameValueMap
        NameValues = invApp.TransientObjects.CreateNameValueMap

        Dim oDataMedium As Inventor.DataMedium
        oDataMedium = invApp.TransientObjects.CreateDataMedium

        If (oDwgTranAddIn.HasSaveCopyAsOptions(oDocument, _
                               oContext, NameValues) = True) Then

            Dim personalDataDirDWG As String = "C:\Temp\inventor\FILE_INVENTOR\01100\tempDWGOut.ini"

            NameValues.Value("Export_Acad_IniFile") = personalDataDirDWG

        End If

        oDataMedium.FileName = oDocument.FullFileName.Replace(System.IO.Path.GetExtension(oDocument.FullFileName), ".dwg")

        oDwgTranAddIn.SaveCopyAs(oDocument, oContext, NameValues, oDataMedium)

    End Sub
    Private Sub SaveAsDWG(ByVal oDoc As Inventor.DrawingDocument)
        ' The second argument makes this a save-copy-as, so the open document keeps its .idw name
        ' while a .dwg with the same base name is written beside it.
        oDoc.SaveAs(oDoc.FullFileName.Replace(System.IO.Path.GetExtension(oDoc.FullFileName), ".dwg"), True)
    End Sub

#End Region

#Region "ESPORTAZIONE BOM"

    Public Sub EsportaStrutturaManuale()
        ' The file is deleted first because EstraiNodi only appends, and leftover lines would
        ' otherwise be read again by ScorriStrutturaManuale.
        Dim fullFileOut As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "testinventor.txt")
        If System.IO.File.Exists(fullFileOut) Then System.IO.File.Delete(fullFileOut)

        EstraiNodi(TreeList2.Nodes, fullFileOut)

    End Sub

    ''' <summary>
    ''' Walks the tree depth-first, writing each node before its children. A root node "A" gives the
    ''' line "A", and its child "B" gives "B$A". Column 0 supplies both values.
    ''' </summary>
    Private Sub EstraiNodi(ByVal Node As DevExpress.XtraTreeList.Nodes.TreeListNodes, ByVal fullFileOut As String)
        For Each ooNode As DevExpress.XtraTreeList.Nodes.TreeListNode In Node
            Dim swTxt As System.IO.StreamWriter
            ' A writer is opened and closed per node so that the recursive calls for children can
            ' append to the same file after it.
            swTxt = System.IO.File.AppendText(fullFileOut)
            If Not ooNode.Item(0) = Nothing Then
                Dim sval As String = ooNode.Item(0)
                If Not ooNode.ParentNode Is Nothing Then
                    Dim parSval As String = ooNode.ParentNode.Item(0)
                    If Not ooNode.ParentNode.Item(0) = Nothing Then
                        ' Both branches write the same "child$parent" line, whether or not the
                        ' parent's value is empty.
                        swTxt.WriteLine(sval + "$" + parSval)
                    Else
                        swTxt.WriteLine(sval + "$" + parSval)
                    End If
                Else
                    swTxt.WriteLine(sval)
                End If
            Else
                swTxt.WriteLine(ooNode.Item(0))
            End If
            swTxt.Flush()
            swTxt.Close()

            ' Recursion happens after the node's own line is flushed and closed, which keeps
            ' parents ahead of children in the file.
            EstraiNodi(ooNode.Nodes, fullFileOut)
        Next
    End Sub
#End Region

#Region "LETTURA BOM"
    Public Sub ScorriStrutturaManuale()
        ' projectId is fixed here; CompilaFogliAssiemi2 uses it in the machine sheet name.
        projectId = "ID_progetto"
        Dim bCopMod As Boolean
        Dim field() As String
        Dim path_dati As String
        ' Hashtable is a reference type, so CopModuli and moduli point at listaCopModulo and
        ' listaModulo. Adds here land in the tables that CompilaModuli reads and then clears.
        Dim CopModuli As Hashtable = listaCopModulo
        Dim moduli As Hashtable = listaModulo
        path_dati = IO.Path.Combine(IO.Path.GetTempPath(), "testinventor.txt")
        bCopMod = False
        Dim nomeFoglio As String = Nothing
        Using lettore As New Microsoft.VisualBasic.FileIO.TextFieldParser(path_dati)
            With lettore
                ' "$" matches the separator EstraiNodi writes, so a line splits into child and
                ' parent.
                .SetDelimiters("$")

                Do While Not .EndOfData

                    field = .ReadFields

                    ' A single field means a top-level node, which acts as a heading. A module
                    ' heading different from the current one flushes the previous group before
                    ' switching. "COP MACCHINA" and "COP PM" flush and leave module mode, and any
                    ' other heading changes nothing.
                    If UBound(field, 1) = 0 Then
                        'verifica è "cop modulo"
                        If InStr(UCase(field(0)), "COP MODULO") > 0 Then
                            bCopMod = True
                            If Not nomeFoglio = Nothing Then
                                If Not field(0) = nomeFoglio Then
                                    CompilaModuli()
                                    nomeFoglio = field(0)
                                End If
                            Else
                                nomeFoglio = field(0)
                            End If
                        ElseIf (UCase(field(0)) = "COP MACCHINA") Then
                            CompilaModuli()
                            bCopMod = False
                        ElseIf (UCase(field(0)) = "COP PM") Then
                            'cerca disegni isometrici senza nome in una certa posizione
                            CompilaModuli()
                            bCopMod = False
                        End If
                    End If

                    ' Two fields mean child in field(0) and parent in field(1); whether the parent
                    ' name is numeric picks the branch.
                    If UBound(field, 1) > 0 Then
                        If Not IsNumeric(field(1)) Then
                            'COP MODULO
                            If bCopMod = True Then
                                ' The module label is the upper-cased heading with "COP MODULO"
                                ' removed and trimmed, so "cop modulo 3" gives "3". A child listed
                                ' twice is kept once.
                                moduli(field(0)) = Trim(Replace(UCase(nomeFoglio), "COP MODULO", ""))

                            Else
                                'caso componenti isometrico
                                'deve compilare i foglietti presi da path specifico dal BOM ITEM NUMBER

                                CompilaFogliAssiemi2(field(1), field(0))

                            End If
                        ElseIf IsNumeric(field(1)) Then
                            'NON è COP MODULO
                            If bCopMod = True Then
                                ' Hashtable.Add throws on a duplicate key, so a child that appears
                                ' again keeps the first parent recorded for it.
                                If Not CopModuli.Contains(field(0)) Then
                                    CopModuli.Add(field(0), field(1))
                                End If
                            Else
                                'nome cartella del BOM ITEM NUMBER
                                CompilaFogliAssiemi2("", field(0))
                            End If

                        End If

                    End If
                Loop

            End With
        End Using

        'ultima Compilazione
        If bCopMod = True Then
            ' The last module group has no later heading to trigger its flush, so it is compiled
            ' here.
            CompilaModuli()
            bCopMod = False
        End If

    End Sub

    ''' <summary>
    ''' Leaves at once when the id is not in ListaFileCad or the file is not an assembly or
    ''' presentation. The extension is checked as a substring of "&lt;.IAM&gt;&lt;.IPN&gt;", and a
    ''' path with no extension gives an empty string, which Contains also accepts.
    ''' </summary>
    Public Sub CompilaFogliAssiemi2(ByVal nomeNuovoFoglio As String, ByVal iamUId As String)
        If Not ListaFileCad.Contains(iamUId) Then Exit Sub
        Dim fileNameIDW As String
        Dim TipoFile As String = "<.IAM><.IPN>"
        If Not TipoFile.Contains(System.IO.Path.GetExtension(ListaFileCad(iamUId).ToString.ToUpper)) Then
            Exit Sub
        End If
        'formato dei fogli dove segnarsi i loro nomi
        Const xlFormatA4 As String = "A4"

        'nomi fogli di pm e macchina
        Dim nomeFoglioMacchina, nomeFoglioPM As String
        nomeFoglioMacchina = "cop macchina"
        nomeFoglioPM = "cop PM"
        'crea foglio nuovo
        If nomeNuovoFoglio <> Nothing Then
            'crea nuovi fogli modulistica
            If nomeNuovoFoglio.ToUpper = "COP MACCHINA" Then
                ' Spaces in the project id become underscores, so "ID progetto" would give "Cop
                ' Macchina ID_progetto".
                Dim sProjID As String = projectId.Replace(" ", "_")
                nuovoFoglioMacchina("Cop Macchina " & sProjID, nomeFoglioMacchina, iamUId)

            ElseIf UCase(nomeNuovoFoglio) = "COP PM" Then
                ' For a PM heading, a blank sheet is added before the PM sheet, which is named
                ' after the component id.
                nuovoFoglioBianco()
                nuovoFoglioPm("Cop PM " & iamUId, nomeFoglioPM, iamUId)
            End If
        End If

        ' The drawing is expected beside the model with the same base name and an .idw extension.
        fileNameIDW = ListaFileCad(iamUId).ToString.Replace(System.IO.Path.GetExtension(ListaFileCad(iamUId).ToString), ".idw")

        If Not System.IO.File.Exists(fileNameIDW) Then
            ' Without a drawing, the sheet is filled without an image and no Inventor session is
            ' started.
            compilaFoglioExcel("", xlFormatA4, iamUId, blnMultiLang, fileNameIDW, False)
            Exit Sub
        End If


        'Apre disegno 2D indicato parte cliente 
        On Error Resume Next
        Dim CadApp As Inventor.Application = Nothing
        Dim cadDoc As Inventor.DrawingDocument

        'Verifica se è già attiva una sessione dell'applicazione Cad
        CadApp = GetObject(, "Inventor.Application")

        ' se non c'è ne crea una ex-novo
        If Err().Number Then
            CadApp = CreateObject("Inventor.Application")
            CadApp.Visible = True
        End If
        On Error GoTo 0


        'Setta applicazione corrente
        If CadApp IsNot Nothing Then

            ' Brings the Inventor window to the front using its caption before the drawing opens.
            AppActivate(CadApp.Caption)

            'Carica il disegno di riferimento
            cadDoc = CadApp.Documents.Open(fileNameIDW, True)

            'Modifica disegno Cad 2D
            If editaDis(cadDoc, CadApp) Then

                Dim nomeJpg As String
                Dim nomeDWFX, nomeEXE2Start As String
                ' The DWFX is written beside the drawing, so "Tavola.idw" gives "Tavola.dwfx".
                nomeDWFX = cadDoc.FullDocumentName.Replace(System.IO.Path.GetExtension(cadDoc.FullDocumentName), ".dwfx")


                'Produce il DWFX
                PublishDWF(nomeDWFX, CadApp)

                'Chiude il disegno
                cadDoc.Close(True)

                ' The image path passed to compilaFoglioExcel is the DWFX name with "_0.jpg"
                ' replacing the extension, so "Tavola.dwfx" gives "Tavola_0.jpg".
                nomeJpg = nomeDWFX.Replace(System.IO.Path.GetExtension(nomeDWFX), "_0.jpg")

                'Crea il JPG
                nomeEXE2Start = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "EsportaImmaginiDwf\EsportaImmaginiDwf.exe")


                ' Both paths are wrapped in quotes so spaces in folder names survive; "False" is
                ' passed as the third argument.
                Dim ccL As String = """" & nomeEXE2Start & """ """ & nomeDWFX & """ False"

                Dim myWsh
                ' The method name and the full command line are logged with a timestamp before the
                ' external program runs.
                My.Application.Log.WriteEntry(Reflection.MethodBase.GetCurrentMethod.ToString & vbTab & Now(), TraceEventType.Information)

                My.Application.Log.WriteEntry(ccL & vbTab & Now(), TraceEventType.Information)

                myWsh = CreateObject("WScript.Shell")
                ' Window style 7 starts the program minimized, and True makes Run wait until it
                ' exits, so the JPG is in place before the sheet is filled.
                myWsh.Run(ccL, 7, True)


                ' compila il foglio con valori jpg
                compilaFoglioExcel(nomeJpg, xlFormatA4, iamUId, blnMultiLang, fileNameIDW, True)
            Else
                'compilazione minimale
                compilaFoglioExcel("", xlFormatA4, iamUId, blnMultiLang, fileNameIDW, False)
            End If

        Else
            ' With no Inventor instance available, the sheet is filled without an image.
            compilaFoglioExcel("", xlFormatA4, iamUId, blnMultiLang, fileNameIDW, False)
        End If

    End Sub

    'COMPILAZIONE MODULI
    Public Sub CompilaModuli()
        ' The keys are copied into an ArrayList so they can be indexed. Hashtable order is
        ' unspecified, so which module counts as first, the one passed False, depends on hashing,
        ' not on file order.
        Dim keys As Object
        'compila fogli COP MODULO

        keys = New ArrayList(listaCopModulo.Keys)
        Dim i As Integer
        For i = 0 To listaCopModulo.Count - 1
            If i = 0 Then
                nuovoFoglioModulo2(listaCopModulo(keys(i)), keys(i), False, True)
            Else
                nuovoFoglioModulo2(listaCopModulo(keys(i)), keys(i), True, True)
            End If
        Next
        ' Compila fogli MODULOXXX
        keys = New ArrayList(listaModulo.Keys)

        For i = 0 To listaModulo.Count - 1
            ' Each module child is compiled without creating a heading sheet, because the
            ' new-sheet name is empty.
            CompilaFogliAssiemi2("", keys(i))
        Next
        ' Both tables are emptied so the next module group starts fresh; ScorriStrutturaManuale
        ' relies on this between headings.
        listaModulo.Clear()
        listaCopModulo.Clear()
    End Sub

#Region "Funzioni utili"

    ''' <summary>
    ''' Creates the sheet through nuovoFoglio, then writes three labels into fixed cells of the
    ''' active sheet: row 1 column 11, and rows 23 and 24 of column 15. The parameters are untyped
    ''' Object.
    ''' </summary>
    Public Sub nuovoFoglioMacchina(ByVal nomeFoglioMacchina, ByVal tipoFoglioMacchina, ByVal uidMC)
        nuovoFoglio(nomeFoglioMacchina, tipoFoglioMacchina)

        'Inserisce la categoria
        'Inserisce la descrizione
        objXl.ActiveSheet.Cells(1, 11).Value = "Categoria"
        objXl.ActiveSheet.Cells(23, 15).Value = "Descrizione"
        objXl.ActiveSheet.Cells(24, 15).Value = "Revisione"

    End Sub
#End Region

#End Region

End Class
