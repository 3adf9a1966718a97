' Hosts several work views inside PanelControl1 and switches between them from nav bar links: the
' manual editor, its settings and the CAD converter. Each switch hides the other views and ribbon
' groups, including those held in gestDis and licModule. Most views are created on first use and
' kept in fields, but CaricaVistaManuale builds a new manual view on every call. The save, save-as
' and new commands share fullFileNameManuale and blnManualProjectEdited, so salvaProgettoLista
' leaves both unchanged when its dialog is cancelled. The converter commands fill the converter's
' tree from an assembly or a folder, store the last folder in a temp file, and run each conversion
' behind a wait form.
Imports Microsoft.Win32
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList.Nodes
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports ActiveLock3_6NET


Partial Public Class Form1
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Views hosted in PanelControl1; they stay Nothing until their nav link or loader first
    ''' creates them, which is why most switches test them before hiding.
    ''' </summary>
    Dim manuale As Manuale
    Dim gestDis As GestioneDisegni
    Dim impostManuale As ImpostazioniManuale
    Dim convertiDis As ConversioneFile

    Private WithEvents navBarControl As NavBarControl
    Private WithEvents organizerGroup As NavBarGroup
    Friend WithEvents manualRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents iOpenPdf As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iPrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iMail As DevExpress.XtraBars.BarButtonItem

    Friend WithEvents gestioneDisegniPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup


    Friend WithEvents iLoadFileCadConv As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents conversioniRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup

    Friend WithEvents iIDW_PDF As DevExpress.XtraBars.BarButtonItem
    Private msgWaitPlease As String
    Public msgUpdatingInvTree As String
    Private msgConvDrawingTo As String
    Public msgReady As String
    Private msgInventorAssembly As String
    Public msgConvClearOnNewTypeBrowse As String
    Private msgReadingFolderContent As String
    ''' <summary>
    ''' Used as the window title whenever the converter view is shown.
    ''' </summary>
    Private Const LICENSE_ROOT As String = "ToDoT"
    Private WithEvents ribbonImageCollection As DevExpress.Utils.ImageCollection

    ''' <summary>
    ''' Public so other code can create or reach this view; every view switch here hides it when it
    ''' exists.
    ''' </summary>
    Public licModule As GestioneLicenza

    ' Questo metodo istanzia il oggetto Manuale e lo carica nell'area di lavoro
    Public Sub CaricaVistaManuale()

        ' Only the manual ribbon group is left as it was, so the drawing and conversion commands
        ' disappear while the manual is shown.
        gestioneDisegniPageGroup.Visible = False
        conversioniRibbonPageGroup.Visible = False

        manuale = New Manuale()

        ' Clearing the panel detaches any view already added to it, although the fields still
        ' reference those views.
        PanelControl1.Controls.Clear()
        PanelControl1.Controls.Add(manuale)
        manuale.Dock = DockStyle.Fill

        ' The tree's state images come from ImageCollection1, assigned before the environment and
        ' the structure are loaded into it.
        manuale.InvTree.StateImageList = ImageCollection1
        manuale.CaricaAmbiente()

        manuale.CaricaStruttura()

        ' The drawing-file editor item belongs to the other views and is hidden here.
        BarEditItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

        ' Marks the first item's link as selected so the nav bar matches the view just loaded.
        navBarControl.SelectedLink = navBarControl.Items(0).Links(0)
    End Sub

    Private Sub iOpenXls_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iOpenXls.ItemClick
        gestDis.ApriFileRDA()
        ' Runs after the open attempt so the command state reflects whether gestDis now reports a
        ' loaded file.
        AttivaComandiDisegni()
    End Sub

    Private Sub AttivaComandiDisegni()
        ' All four commands follow the same flag, so they are hidden or enabled together.
        If gestDis.blnCaricato = False Then
            BarEditItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            iOpenPdf.Enabled = False
            iPrint.Enabled = False
            iMail.Enabled = False
        Else
            BarEditItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            iOpenPdf.Enabled = True
            iPrint.Enabled = True
            iMail.Enabled = True
        End If
    End Sub

    Private Sub calendarItem_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles calendarItem.LinkClicked
        siInfo.Caption = ""
        siStatus.Caption = ""

        ' The first visit builds and docks the settings view. Later visits reload its two controls
        ' from the stored values, discarding any unsaved edits, and show it again.
        If impostManuale Is Nothing Then
            impostManuale = New ImpostazioniManuale
            PanelControl1.Controls.Add(impostManuale)
            impostManuale.Dock = DockStyle.Fill
        Else
            impostManuale.ChkExcel.Checked = blnSkipGeneraExcel
            impostManuale.SubFolderNoExcel.Text = subFolderNoExcel
            impostManuale.Visible = True
        End If
        manualRibbonPageGroup.Visible = False
        gestioneDisegniPageGroup.Visible = False
        conversioniRibbonPageGroup.Visible = False
        If Not gestDis Is Nothing Then
            gestDis.Visible = False
        End If
        If Not manuale Is Nothing Then
            manuale.Visible = False
        End If
        If Not licModule Is Nothing Then
            licModule.Visible = False
        End If
        BarEditItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
    End Sub

    ''' <summary>
    ''' Returns False as soon as either setting shown in the settings view differs from its stored
    ''' value. Only when both match does it return True and move the nav bar to the third item's
    ''' link and the organizer group. It reads impostManuale, so the settings view must already have
    ''' been created by its link.
    ''' </summary>
    Public Function VerificaSalvataggioOpzioni() As Boolean
        VerificaSalvataggioOpzioni = True
        If Not impostManuale.ChkExcel.Checked = blnSkipGeneraExcel Then Return False
        If Not impostManuale.SubFolderNoExcel.Text = subFolderNoExcel Then Return False

        navBarControl.SelectedLink = navBarControl.Items(2).Links(0)
        navBarControl.ActiveGroup = navBarControl.Groups("organizerGroup")
    End Function

    Private Sub iSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iSave.ItemClick
        ' With no current file name, saving falls through to the Save As dialog; otherwise the
        ' project is rewritten in place and the dirty flag cleared.
        If fullFileNameManuale = "" Then
            salvaProgettoLista()
        Else
            manuale.CreaFileXml(fullFileNameManuale)
            Me.Text = "ToDoT - " & IO.Path.GetFileNameWithoutExtension(fullFileNameManuale)
            blnManualProjectEdited = False
        End If

    End Sub

    Private Sub iNew_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iNew.ItemClick
        ' The converter link is recognized by comparing captions with the third item's first link.
        ' In that case New only empties the converter's tree, file list, counters and preview, and
        ' never touches the manual project.
        If navBarControl.SelectedLink.Caption = navBarControl.Items(2).Links(0).Caption Then
            With convertiDis
                .InvTree.Nodes.Clear()
                .ListaFileCad.Clear()
                .totCheckedIdw = 0
                .totIdw = 0
                .PictureEdit1.Image = Nothing
            End With
            Exit Sub
        End If
        ' Yes saves first, No discards the changes, and Cancel keeps everything.
        If blnManualProjectEdited Then
            Dim ans As MsgBoxResult = MsgBox("Il progetto corrente è stato modificato. Vuoi salvare le modifiche?", MsgBoxStyle.YesNoCancel)
            If ans = MsgBoxResult.Yes Then
                salvaProgettoLista()
                ' A save dialog cancelled leaves the project unsaved, so it is kept.
                If blnManualProjectEdited Then Exit Sub
            ElseIf ans = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If
        ' Reached after a save, a No, or when nothing was edited: the trees are emptied and the
        ' project becomes an unnamed new one.
        manuale.PulisciAlberi()
        fullFileNameManuale = ""
        blnManualProjectEdited = False
        Me.Text = "ToDoT - Nuovo progetto manuale"
    End Sub

    ''' <summary>
    ''' Asks for an XML file name, writes the manual project there and makes it the current file. A
    ''' cancelled dialog or an empty name returns before anything changes, so blnManualProjectEdited
    ''' stays True and iNew can detect the cancel.
    ''' </summary>
    Public Sub salvaProgettoLista()
        Dim saveDialog As New SaveFileDialog()
        Dim fileToSave = ""

        saveDialog.Filter = "file xml (*.xml)|*.xml"
        If saveDialog.ShowDialog() = DialogResult.OK Then
            fileToSave = saveDialog.FileName
            If fileToSave = "" Then Exit Sub 'se non viene inserito il nome file
        Else : Exit Sub
        End If


        manuale.CreaFileXml(fileToSave)
        fullFileNameManuale = fileToSave
        Me.Text = "ToDoT - " & IO.Path.GetFileNameWithoutExtension(fullFileNameManuale)
        blnManualProjectEdited = False
    End Sub

    Private Sub iSaveAs_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iSaveAs.ItemClick
        salvaProgettoLista()
    End Sub

    Private Sub iClose_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iClose.ItemClick

    End Sub

    Private Sub draftsItem_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles draftsItem.LinkClicked

        ' All ribbon icons for the conversion commands are set only on the first visit, when the
        ' converter view is built.
        If convertiDis Is Nothing Then
            convertiDis = New ConversioneFile
            PanelControl1.Controls.Add(convertiDis)
            convertiDis.Dock = DockStyle.Fill

            ' Here the icons come from the programs registered for each extension, and each image
            ' is added under its extension as key. The key lookup that follows finds the index to
            ' assign. The PDF, DWG and DXF icons are set as large images; an extension with no
            ' program found gets none.
            If RibbonForm.UseAdvancedDisplayRectangle Then
                ' Each extension repeats one pattern: find its program, add that program's icon
                ' under the extension key, then look the key up to get the index for the button.
                Dim currExt As String = ".PDF"
                ' Quotes are stripped because getApplicationForExtension returns the quoted
                ' executable path.
                Dim currAppExe As String = getApplicationForExtension(currExt).ToString.Replace("""", "")
                If currAppExe <> "" Then ribbonImageCollectionLarge.Images.Add(Drawing.Icon.ExtractAssociatedIcon(currAppExe).ToBitmap, currExt)
                Dim ii As Image
                ii = ribbonImageCollectionLarge.Images(currExt)
                iIDW_PDF.LargeImageIndex = ribbonImageCollectionLarge.Images.IndexOf(ii)
                currExt = ".DWG"
                currAppExe = getApplicationForExtension(currExt).ToString.Replace("""", "")
                If currAppExe <> "" Then ribbonImageCollectionLarge.Images.Add(Drawing.Icon.ExtractAssociatedIcon(currAppExe).ToBitmap, currExt)
                ii = ribbonImageCollectionLarge.Images(currExt)
                iIDW_DWG.LargeImageIndex = ribbonImageCollectionLarge.Images.IndexOf(ii)
                currExt = ".DXF"
                currAppExe = getApplicationForExtension(currExt).ToString.Replace("""", "")
                If currAppExe <> "" Then ribbonImageCollectionLarge.Images.Add(Drawing.Icon.ExtractAssociatedIcon(currAppExe).ToBitmap, currExt)
                ii = ribbonImageCollectionLarge.Images(currExt)
                iIDW_DXF.LargeImageIndex = ribbonImageCollectionLarge.Images.IndexOf(ii)
            Else
                Dim ii As Image
                ' Entries with the ".page" key are added to both collections first, and the later
                ' calls list ".page" among their alternative keys.
                AddImageToRibbonCollection(".page", ".page", ribbonImageCollection, convertiDis.IndiceImmagine, convertiDis.icoConv)
                AddImageToRibbonCollection(".page", ".page", ribbonImageCollectionLarge, convertiDis.IndiceImmagine, convertiDis.icoConv)
                ' Each call returns an image, and that image's position in the collection becomes
                ' the button's ImageIndex.
                ii = AddImageToRibbonCollection(".PDF", ".page", ribbonImageCollection, convertiDis.IndiceImmagine, convertiDis.icoConv)
                iIDW_PDF.ImageIndex = ribbonImageCollection.Images.IndexOf(ii)
                ii = AddImageToRibbonCollection(".DWG", ".page", ribbonImageCollection, convertiDis.IndiceImmagine, convertiDis.icoConv)
                iIDW_ADWG.ImageIndex = ribbonImageCollection.Images.IndexOf(ii)
                ii = AddImageToRibbonCollection(".DXF", ".page", ribbonImageCollection, convertiDis.IndiceImmagine, convertiDis.icoConv)
                ' A failure while setting the DXF index is written to the log with a timestamp,
                ' and the remaining icons are still set.
                Try
                    iIDW_DXF.ImageIndex = ribbonImageCollection.Images.IndexOf(ii)
                Catch ex As Exception
                    ScriviNelLog(ex.Message & " " & Now) 'Manage the exception
                End Try
                ' DWF and DWFX each list the other as an alternative key before ".page".
                ii = AddImageToRibbonCollection(".DWF", ".DWFX,.page", ribbonImageCollection, convertiDis.IndiceImmagine, convertiDis.icoConv)
                iIDW_DWF.ImageIndex = ribbonImageCollection.Images.IndexOf(ii)
                ii = AddImageToRibbonCollection(".DWFX", ".DWF,.page", ribbonImageCollection, convertiDis.IndiceImmagine, convertiDis.icoConv)
                iIDW_DWFx.ImageIndex = ribbonImageCollection.Images.IndexOf(ii)

                ' The load command uses the large collection and the large image index and icon of
                ' the converter.
                ii = AddImageToRibbonCollection(".IAM", ".page", ribbonImageCollectionLarge, convertiDis.indiceImmagineLarge, convertiDis.icoConvLarge)
                iLoadFileCadConv.LargeImageIndex = ribbonImageCollectionLarge.Images.IndexOf(ii)
            End If

        End If
        ' This part runs on every visit. It shows the converter, hides the other views and leaves
        ' only the conversion ribbon group visible.
        siStatus.Caption = msgReady.Trim
        convertiDis.Visible = True
        If Not gestDis Is Nothing Then
            gestDis.Visible = False
        End If
        ' manuale is hidden without a Nothing test, so the manual view must already exist when
        ' this link is clicked.
        manuale.Visible = False
        If Not impostManuale Is Nothing Then impostManuale.Visible = False
        If Not licModule Is Nothing Then
            licModule.Visible = False
        End If
        manualRibbonPageGroup.Visible = False
        gestioneDisegniPageGroup.Visible = False
        conversioniRibbonPageGroup.Visible = True
        Me.Text = LICENSE_ROOT
    End Sub

    Private Sub iLoadFileCadConv_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iLoadFileCadConv.ItemClick

        ' Load-mode tag that tells assembly loading apart from the "FromFolder" search.
        Dim currLM As String = "FromFile"

        ' Mixing an assembly load with a folder search in one tree needs the user's consent. The
        ' prompt only appears when a different load mode already has nodes. Cancel leaves the tree
        ' as it is. OK clears the tree, its name table and the counters, but only when the tree has
        ' columns.
        If convertiDis.loadMode <> "" AndAlso convertiDis.loadMode <> currLM AndAlso convertiDis.InvTree.Nodes.Count > 0 Then
            Dim result As MsgBoxResult = MsgBox(msgConvClearOnNewTypeBrowse, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question)
            If result = vbCancel Then
                Exit Sub
            ElseIf result = vbOK Then
                With convertiDis
                    If .InvTree.Columns.Count > 0 Then
                        .InvTree.ClearNodes()
                        .ListaFileCad.Clear()
                        .loadMode = currLM
                        .totCheckedIdw = 0
                        .totIdw = 0
                    End If
                End With

            End If
        End If


        Dim browser As New OpenFileDialog
        ' The last folder used for an assembly is kept in a temp file and offered as the dialog's
        ' start folder next time.
        Dim tempFile = IO.Path.Combine(IO.Path.GetTempPath(), "percorsoinv.txt")
        If IO.File.Exists(tempFile) Then
            Dim data As String = My.Computer.FileSystem.ReadAllText(tempFile)
            browser.InitialDirectory = data
        End If
        ' The message string is the filter's description, shown before the pattern.
        browser.Filter = msgInventorAssembly & "|*.iam"
        browser.RestoreDirectory = True
        If browser.ShowDialog = Windows.Forms.DialogResult.OK AndAlso browser.FileName <> "" Then
            siStatus.Caption = msgUpdatingInvTree.Trim
            'Waiting form starts in order to show to the user the elaboration in execution
            SplashScreenManager1.ShowWaitForm()
            SplashScreenManager1.SetWaitFormCaption(msgWaitPlease.Trim)
            SplashScreenManager1.SetWaitFormDescription(msgUpdatingInvTree.Trim)
            ' Both message holders are cleared before the load, so only messages from this load
            ' are shown afterwards.
            Dim verifyMessage As String = ""
            convertiDis.errMsgVerifica = ""

            convertiDis.LoadInventorFile(browser.FileName, verifyMessage)
            'Waiting form end
            SplashScreenManager1.CloseWaitForm()
            ' The folder is saved and the mode tag set only after a load, so a cancelled dialog
            ' leaves both unchanged.
            My.Computer.FileSystem.WriteAllText(tempFile, IO.Path.GetDirectoryName(browser.FileName), False)
            convertiDis.loadMode = currLM
            siStatus.Caption = msgReady.Trim
            ' The verification text is shown as information and the converter's own error text as
            ' a separate plain message.
            If verifyMessage <> "" Then MsgBox(verifyMessage, MsgBoxStyle.Information)
            If convertiDis.errMsgVerifica <> "" Then
                MsgBox(convertiDis.errMsgVerifica)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each conversion button follows the same sequence: validate the tree, show status and the
    ''' wait form, call converti with a target code, then close the form and report ready. An
    ''' invalid tree stops before any of this starts.
    ''' </summary>
    Private Sub iIDW_PDF_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iIDW_PDF.ItemClick
        If Not ContenutoAlberoValido() Then
            Exit Sub
        End If
        siStatus.Caption = msgConvDrawingTo.Trim & " PDF"
        'Waiting form starts in order to show to the user the elaboration in execution
        SplashScreenManager1.ShowWaitForm()
        SplashScreenManager1.SetWaitFormCaption(msgWaitPlease.Trim)
        SplashScreenManager1.SetWaitFormDescription(msgConvDrawingTo.Trim & " PDF")
        ' The target code chooses the output format inside the converter; this one produces PDF.
        convertiDis.converti("to_pdf")
        'Waiting form end
        SplashScreenManager1.CloseWaitForm()
        siStatus.Caption = msgReady.Trim
    End Sub

    Private Sub iIDW_DXF_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iIDW_DXF.ItemClick
        If Not ContenutoAlberoValido() Then
            Exit Sub
        End If
        siStatus.Caption = msgConvDrawingTo.Trim & " DXF"
        'Waiting form starts in order to show to the user the elaboration in execution
        SplashScreenManager1.ShowWaitForm()
        SplashScreenManager1.SetWaitFormCaption(msgWaitPlease.Trim)
        SplashScreenManager1.SetWaitFormDescription(msgConvDrawingTo.Trim & " DXF")
        ' Same sequence with the "to_dxf" target code.
        convertiDis.converti("to_dxf")
        'Waiting form end
        SplashScreenManager1.CloseWaitForm()
        siStatus.Caption = msgReady.Trim
    End Sub

    Private Sub iIDW_DWG_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iIDW_DWG.ItemClick
        If Not ContenutoAlberoValido() Then
            Exit Sub
        End If
        ' Two separate commands produce DWG: this one passes "to_dwg" with an inventor label,
        ' while iIDW_ADWG passes "to_adwg" with an Autocad label.
        siStatus.Caption = msgConvDrawingTo.Trim & " inventor DWG"
        'Waiting form starts in order to show to the user the elaboration in execution
        SplashScreenManager1.ShowWaitForm()
        SplashScreenManager1.SetWaitFormCaption(msgWaitPlease.Trim)
        SplashScreenManager1.SetWaitFormDescription(msgConvDrawingTo.Trim & " inventor DWG")
        convertiDis.converti("to_dwg")
        'Waiting form end
        SplashScreenManager1.CloseWaitForm()
        siStatus.Caption = msgReady.Trim
    End Sub

    Private Sub iIDW_ADWG_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iIDW_ADWG.ItemClick
        If Not ContenutoAlberoValido() Then
            Exit Sub
        End If
        siStatus.Caption = msgConvDrawingTo.Trim & " Autocad DWG"
        'Waiting form starts in order to show to the user the elaboration in execution
        SplashScreenManager1.ShowWaitForm()
        SplashScreenManager1.SetWaitFormCaption(msgWaitPlease.Trim)
        SplashScreenManager1.SetWaitFormDescription(msgConvDrawingTo.Trim & " Autocad DWG")
        ' Autocad DWG target, the counterpart of the inventor DWG command above.
        convertiDis.converti("to_adwg")
        'Waiting form end
        SplashScreenManager1.CloseWaitForm()
        siStatus.Caption = msgReady.Trim
    End Sub

    Private Sub iSearchFileCadConv_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iSearchFileCadConv.ItemClick

        Dim currLM As String = "FromFolder"

        ' A search path already held by the converter takes priority; the folder stored in
        ' lastfolderOpen.txt is used only when that path is empty.
        Dim startPath As String = convertiDis.startSearchPath
        Dim sessionFile As String = "lastfolderOpen.txt"
        Dim tempFile = IO.Path.Combine(IO.Path.GetTempPath(), sessionFile)

        If startPath = "" AndAlso IO.File.Exists(tempFile) Then
            Dim data As String = My.Computer.FileSystem.ReadAllText(tempFile)
            startPath = data
        End If

        convertiDis.errMsgVerifica = ""
        Dim okLoad As Boolean
        ' The converter decides through okLoad whether a folder load may go ahead in the current
        ' tree, and a refusal ends the command before any dialog opens.
        convertiDis.SetLoadFromFolder(currLM, okLoad)
        If Not okLoad Then Exit Sub
        ' Cleared before the dialog, so after a cancel the next search starts from the folder
        ' stored in the temp file.
        convertiDis.startSearchPath = ""
        Dim selPath As String = ""
        Dim objfolder As New FolderBrowserDialog
        If startPath <> "" Then objfolder.SelectedPath = startPath
        objfolder.ShowNewFolderButton = False
        Dim outcome As DialogResult = objfolder.ShowDialog()
        If outcome = DialogResult.OK Then
            selPath = objfolder.SelectedPath
            ' The chosen folder is logged twice, to the application log and to ScriviNelLog, each
            ' with a timestamp.
            My.Application.Log.WriteEntry("CercaTavoleInCartella " & selPath & " " & Now, TraceEventType.Information)
            ScriviNelLog("CercaTavoleInCartella " & selPath & " " & Now)

            siStatus.Caption = msgReadingFolderContent
            ' The converter reads the folder to search from startSearchPath, so it must be set
            ' before CercaTavoleInCartella runs.
            convertiDis.startSearchPath = selPath
            'Waiting form starts in order to show to the user the elaboration in execution
            SplashScreenManager1.ShowWaitForm()
            SplashScreenManager1.SetWaitFormCaption(msgWaitPlease.Trim)
            SplashScreenManager1.SetWaitFormDescription(msgReadingFolderContent.Trim)
            Dim verifyMessage As String = ""
            convertiDis.CercaTavoleInCartella(verifyMessage)
            'Waiting form end
            SplashScreenManager1.CloseWaitForm()
            ' The mode tag and the stored folder are updated only after the search has run.
            convertiDis.loadMode = currLM
            My.Computer.FileSystem.WriteAllText(tempFile, selPath, False)
            siStatus.Caption = msgReady
            If verifyMessage <> "" Then MsgBox(verifyMessage, MsgBoxStyle.Information)
            If convertiDis.errMsgVerifica <> "" Then
                MsgBox(convertiDis.errMsgVerifica)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up the program that opens a file extension. It goes from HKEY_CLASSES_ROOT\&lt;ext&gt;
    ''' to the ProgID, then reads the ProgID's Shell\Open\Command default value. A missing leading
    ''' dot is added, so "pdf" and ".pdf" give the same result. The result is an empty string when
    ''' the extension key is missing, its default value is empty or missing, or the type has no open
    ''' command.
    ''' </summary>
    Shared Function getApplicationForExtension(ByVal ext As String) As String
        Dim roKey = Registry.ClassesRoot
        Dim appFullFileName = ""

        If Not ext.StartsWith(".") Then
            ext = "." & ext
        End If

        roKey = roKey.OpenSubKey(ext)
        If Not roKey Is Nothing Then
            ' The default value is read, and an empty string is used when that value is missing.
            Dim extName As String = roKey.GetValue("", "").ToString()
            roKey.Close()
            If extName <> "" Then
                ' Opens a new key from the root, since the extension key was already closed.
                roKey = Registry.ClassesRoot.OpenSubKey(extName & "\Shell\Open\Command")
                ' A type with no open command gives an empty string too.
                If Not roKey Is Nothing Then
                    appFullFileName = roKey.GetValue("", "").ToString()
                    roKey.Close()
                End If
                ' Groups(0) is the whole match, quotes included, and the lazy pattern takes the
                ' first quoted run. For the command "C:\Tools\viewer.exe" "%1" the result is
                ' "C:\Tools\viewer.exe" with its quotes, which callers strip. An unquoted command
                ' matches nothing and gives an empty string.
                appFullFileName = Regex.Match(appFullFileName, "\""(.*?)\""").Groups(0).Value
            End If
        End If
        getApplicationForExtension = appFullFileName
    End Function

    ''' <summary>
    ''' DWFx counterpart of the conversion sequence, target code "to_dwfx".
    ''' </summary>
    Private Sub iIDW_DWFx_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iIDW_DWFx.ItemClick
        If Not ContenutoAlberoValido() Then
            Exit Sub
        End If
        siStatus.Caption = msgConvDrawingTo.Trim & " DWFx"
        'Waiting form starts in order to show to the user the elaboration in execution
        SplashScreenManager1.ShowWaitForm()
        SplashScreenManager1.SetWaitFormCaption(msgWaitPlease.Trim)
        SplashScreenManager1.SetWaitFormDescription(msgConvDrawingTo.Trim & " DWFx")
        convertiDis.converti("to_dwfx")
        'Waiting form end
        SplashScreenManager1.CloseWaitForm()
        siStatus.Caption = msgReady.Trim
    End Sub

    Private Sub iIDW_DWF_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iIDW_DWF.ItemClick
        If Not ContenutoAlberoValido() Then
            Exit Sub
        End If
        siStatus.Caption = msgConvDrawingTo.Trim & " DWF"
        'Waiting form starts in order to show to the user the elaboration in execution
        SplashScreenManager1.ShowWaitForm()
        SplashScreenManager1.SetWaitFormCaption(msgWaitPlease.Trim)
        SplashScreenManager1.SetWaitFormDescription(msgConvDrawingTo.Trim & " DWF")
        ' Same sequence with the "to_dwf" target code.
        convertiDis.converti("to_dwf")
        'Waiting form end
        SplashScreenManager1.CloseWaitForm()
        siStatus.Caption = msgReady.Trim
    End Sub

    ''' <summary>
    ''' Declared WithEvents so Handles clauses can bind to the notifier's events.
    ''' </summary>
    Private WithEvents ActiveLockEventSink As ActiveLockEventNotifier


    ''' <summary>
    ''' Returns True on the first element found anywhere inside x, ignoring case. For example, x
    ''' "Part.IDW" with "dwg", "idw" is True at the second element. With no match or no elements,
    ''' the function's default False is returned.
    ''' </summary>
    Public Function Instring(ByVal x As String, ByVal ParamArray MyArray() As Object) As Boolean
        For Each i As Object In MyArray
            If InStr(1, x, i, vbTextCompare) > 0 Then
                Instring = True
                Exit Function
            End If
        Next i
    End Function

    ''' <summary>
    ''' The four parts come from the file version of the running assembly's file on disk, joined
    ''' with dots in major, minor, build, private order.
    ''' </summary>
    Public Function AppVersion() As String
        Dim assemblyInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly.Location)
        Return assemblyInfo.FileMajorPart & "." & assemblyInfo.FileMinorPart & "." & assemblyInfo.FileBuildPart & "." & assemblyInfo.FilePrivatePart

    End Function

End Class
