' Main ribbon window of the program. The constructor sets up logging in a temp folder and the
' skins, fills captions and messages from a resource file, then builds the manual view and selects
' the starting module. The ribbon and navigation-bar handlers pass commands to the manual view
' (manuale) or to the drawing-management view (gestDis), and switch which view is shown in
' PanelControl1. State shared between handlers includes the open project path, its unsaved-changes
' flag, the chosen workbook path and the generation mode. The last folder used by each file dialog
' is kept in a small text file in the temp path.
Imports System
Imports System.ComponentModel
Imports System.Collections
Imports System.Text
Imports System.IO
Imports System.Windows.Forms
Imports System.Threading
Imports System.Reflection
Imports System.Resources
Imports DevExpress.XtraSplashScreen
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon

Imports DevExpress.Utils
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraEditors

Imports DevExpress.Skins

Imports DevExpress.UserSkins
Imports DevExpress.LookAndFeel

Partial Public Class Form1
    Inherits RibbonForm

#Region "Properties"
    ''''''''''''''''''''''''''''''''''''''' Form1 - Module Level Variables

    Private WithEvents SplashScreenManager1 As SplashScreenManager ' to display the wait form
    ''' <summary>
    ''' Starts empty; because it is a BindingList, controls bound to it receive change notifications
    ''' when items are added or removed.
    ''' </summary>
    Public gridDataList As BindingList(Of Person) = New BindingList(Of Person)

    ''' <summary>
    ''' Path of the XML project currently loaded, set by iOpen only after a successful read. While
    ''' it is Nothing or empty, the comparison with "" in inboxItem_LinkClicked is true and the
    ''' title shows a new project.
    ''' </summary>
    Friend fullFileNameManuale As String

    ''' <summary>
    ''' True while the manual project has unsaved changes. iOpen asks to save when it is set,
    ''' inboxItem_LinkClicked adds "*" to the title, and both the constructor and a successful open
    ''' clear it.
    ''' </summary>
    Friend blnManualProjectEdited As Boolean
    ''' <summary>
    ''' Chooses the generation path taken by iCreateManual_ItemClick; False, the full generation, is
    ''' set in the constructor.
    ''' </summary>
    Friend blnSkipGeneraExcel As Boolean
    ''' <summary>
    ''' Set to an empty string by the constructor.
    ''' </summary>
    Friend subFolderNoExcel As String

    Friend WithEvents iIDW_DXF As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iIDW_DWG As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iSearchFileCadConv As DevExpress.XtraBars.BarButtonItem
    Public WithEvents ribbonImageCollectionLarge As DevExpress.Utils.ImageCollection
    Friend WithEvents iIDW_ADWG As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iIDW_DWFx As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iIDW_DWF As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents siStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents siInfo As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents infoInventorVersion As DevExpress.XtraBars.BarStaticItem

    Private logdirtmp As String
    ''' <summary>The template workbook of the manual, set by iLoadDoc and by opening a project.</summary>
    Friend FullFileExcel As String
    Private timerCount As Integer
    ''' <summary>
    ''' Like the other message fields below, it is filled from the resource file in the constructor
    ''' and stays Nothing until that step has run.
    ''' </summary>
    Private msgEmptyTree As String
    Private msgNoDrawingSelected As String
    Private conv_msgtotCheckedIdw As String
    Private conv_msgtotIdw As String
    Private ActiveInventorVersion As String
    Private msgApplicationCompatibleWith As String
    Private msgOrHigher As String
    Private msgPleasedownloadlatestservicepack As String
    Private msgCouldNotFindDll As String
    Private msgCheckForResourcesError As String
#End Region

    ''''''''''''''''''''''''''''''''''''''' Form1 - New Application Initialization

    Public Sub New()

        ' Registered as the first step, so exceptions raised later in the constructor also reach
        ' the handler.
        AddHandler System.AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionEventRaised

        ''''' Setting application language
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
        '''''

        ''''' Log file initialization
        logdirtmp = My.Computer.FileSystem.CombinePath(Path.GetTempPath, "todotlog")
        ' The folder is created before the log writer is pointed at it.
        If Not Directory.Exists(logdirtmp) Then
            Directory.CreateDirectory(logdirtmp)
        End If
        ' From here on, each progress entry is written twice: once through My.Application.Log into
        ' this folder and once through ScriviNelLog.
        My.Application.Log.DefaultFileLogWriter.CustomLocation = My.Computer.FileSystem.CombinePath(Path.GetTempPath, "todotlog")
        My.Application.Log.WriteEntry("Start application " & Now, TraceEventType.Information)
        ScriviNelLog("Start application " & Now)
        '''''

        ''''' Initializing skins from template
        My.Application.Log.WriteEntry("InitSkins " & Now, TraceEventType.Information)
        ScriviNelLog("InitSkins " & Now)
        ' Skins are set up before InitializeComponent, so the controls created there use the
        ' chosen skin from the start.
        InitSkins()
        '''''
        ' The InitializeComponent() call is required for Windows Forms designer support.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ''''' If no manual is present, manual creation command must be disabled and buttons made visible and disabled
        iCreateManual.Enabled = False
        ' The three buttons stay wired to their Click handlers, but the user cannot reach them
        ' while they are hidden.
        SimpleButton1.Visible = False
        SimpleButton2.Visible = False
        SimpleButton3.Visible = False
        '''''

        ''''' Setting default main form title
        Me.Text = LICENSE_ROOT
        '''''

        ''''' Signaling that no new operation on the manual is done
        blnManualProjectEdited = False
        '''''

        ''''' Allowing to focus every list element of the navbar control
        navBarControl.AllowSelectedLink = True
        '''''

        ''''' Initially excel generation is performed
        blnSkipGeneraExcel = False
        subFolderNoExcel = ""
        '''''

        ''''' Strings used in code must be loaded from language resource file
        My.Application.Log.WriteEntry("Load resource " & Now, TraceEventType.Information)
        ScriviNelLog("Load resource " & Now)
        ' The named resources are looked up in this assembly. GetString returns Nothing for a key
        ' that is not in the resource set, so a missing key leaves that caption or message empty.
        Dim resourceFile As New System.Resources.ResourceManager("ToDoT.Resource1", GetType(Form1).Assembly)


        ' ''''''''''' common resources for all modules

        ''''' Main form caption, hint and description
        iLoadFileCad.Caption = resourceFile.GetString("iLoadFileCad_Caption")
        iLoadFileCad.Hint = resourceFile.GetString("iLoadFileCad_Hint")

        iLoadFileCadConv.Caption = resourceFile.GetString("iLoadFileCadConv_Caption")
        iLoadFileCadConv.Hint = resourceFile.GetString("iLoadFileCadConv_Hint")

        iExit.Caption = resourceFile.GetString("iExit_Caption")
        iExit.Hint = resourceFile.GetString("iExit_Hint")
        iExit.Description = resourceFile.GetString("iExit_Description")

        iIDW_ADWG.Caption = resourceFile.GetString("iIDW_ADWG_Caption")
        iIDW_ADWG.Hint = resourceFile.GetString("iIDW_ADWG_Hint")

        iIDW_DWF.Caption = resourceFile.GetString("iIDW_DWF_Caption")
        iIDW_DWF.Hint = resourceFile.GetString("iIDW_DWF_Hint")

        iIDW_DWFx.Caption = resourceFile.GetString("iIDW_DWFx_Caption")
        iIDW_DWFx.Hint = resourceFile.GetString("iIDW_DWFx_Hint")

        iIDW_DXF.Caption = resourceFile.GetString("iIDW_DXF_Caption")
        iIDW_DXF.Hint = resourceFile.GetString("iIDW_DXF_Hint")

        iIDW_PDF.Caption = resourceFile.GetString("iIDW_PDF_Caption")
        iIDW_PDF.Hint = resourceFile.GetString("iIDW_PDF_Hint")

        iNew.Caption = resourceFile.GetString("iNew_Caption")
        iNew.Hint = resourceFile.GetString("iNew_Hint")
        iNew.Description = resourceFile.GetString("iNew_Description")

        iSearchFileCadConv.Caption = resourceFile.GetString("iSearchFileCadConv_Caption")
        iSearchFileCadConv.Hint = resourceFile.GetString("iSearchFileCadConv_Hint")

        iHelp.Caption = resourceFile.GetString("iHelp_Caption")
        iHelp.Hint = resourceFile.GetString("iHelp_Hint")

        iAbout.Caption = resourceFile.GetString("iAbout_Caption")
        iAbout.Hint = resourceFile.GetString("iAbout_Hint")

        ' '''' Navigation bar group
        mailGroup.Caption = resourceFile.GetString("mailGroup_Caption")
        mailGroup.Hint = resourceFile.GetString("mailGroup_Hint")

        outboxItem.Caption = resourceFile.GetString("outboxItem_Caption")
        outboxItem.Hint = resourceFile.GetString("outboxItem_Hint")

        inboxItem.Caption = resourceFile.GetString("inboxItem_Caption")
        inboxItem.Hint = resourceFile.GetString("inboxItem_Hint")

        draftsItem.Caption = resourceFile.GetString("draftsItem_Caption")
        draftsItem.Hint = resourceFile.GetString("draftsItem_Hint")
        ''''

        ''''''''''''''''''

        conversioniRibbonPageGroup.Text = resourceFile.GetString("conversioniRibbonPageGroup_Text")

        ''''''''''''' Module GestioneDisegni string resources

        msgWaitPlease = resourceFile.GetString("msgWaitPlease")
        ' These drawing-module strings are stored before any GestioneDisegni view exists; that
        ' view is created later, in outboxItem_LinkClicked.
        msgUpdatingInvTree = resourceFile.GetString("msgUpdatingInvTree")
        msgConvDrawingTo = resourceFile.GetString("msgConvDrawingTo")
        msgReady = resourceFile.GetString("msgReady")
        msgEmptyTree = resourceFile.GetString("msgEmptyTree")
        msgNoDrawingSelected = resourceFile.GetString("msgNoDrawingSelected")

        conv_msgtotCheckedIdw = resourceFile.GetString("conv_msgtotCheckedIdw")
        conv_msgtotIdw = resourceFile.GetString("conv_msgtotIdw")

        ''''' Form1 string resources

        msgReadingFolderContent = resourceFile.GetString("msgReadingFolderContent")
        ActiveInventorVersion = resourceFile.GetString("ActiveInventorVersion")
        msgApplicationCompatibleWith = resourceFile.GetString("msgApplicationCompatibleWith")
        msgOrHigher = resourceFile.GetString("msgOrHigher")
        msgPleasedownloadlatestservicepack = resourceFile.GetString("msgPleasedownloadlatestservicepack")
        msgCouldNotFindDll = resourceFile.GetString("msgCouldNotFindDll")
        msgCheckForResourcesError = resourceFile.GetString("msgCheckForResourcesError")
        msgInventorAssembly = resourceFile.GetString("msgInventorAssembly")

        ''''' Strings used in manual generation
        msgConvClearOnNewTypeBrowse = resourceFile.GetString("msgConvClearOnNewTypeBrowse")

        ''''''''''''''''''''''

        ''''' Creating manual view and attaching it to the main form. 
        My.Application.Log.WriteEntry("Load view " & Now, TraceEventType.Information)
        ScriviNelLog("Load view " & Now)

        ' Runs after every string has been loaded, so anything it builds can use them.
        CaricaVistaManuale()
        '''''

        siInfo.Caption = ""
        siStatus.Caption = ""

        ''''' Initially conversion window is not loaded
        My.Application.Log.WriteEntry("Start conv module " & Now, TraceEventType.Information)
        ScriviNelLog("Start conv module " & Now)
        ' The handler is called directly with Nothing for both sender and e, so
        ' draftsItem_LinkClicked must not depend on either argument.
        draftsItem_LinkClicked(Nothing, Nothing)
        '''''

        ''''' Setting initial focus on the application
        navBarControl.SelectedLink = navBarControl.Items(2).Links(0)
        '''''

        ''''' Setting menubar behavior
        navBarControl.OptionsNavPane.ShowOverflowButton = False
        '''''
        Me.CheckForResources("#ActiveLock3_6Net.dll")


    End Sub

    ''' <summary>
    ''' Runs only when the runtime is terminating; it shows ex.ToString, which carries the exception
    ''' type, message and stack trace. Non-terminating notifications are ignored.
    ''' </summary>
    Sub UnhandledExceptionEventRaised(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)

        If e.IsTerminating Then

            Dim ex As Object = e.ExceptionObject
            MessageBox.Show(ex.ToString)

        End If

    End Sub

#Region "Skins Code"

    ''' <summary>
    ''' Order matters: form skinning is enabled first, the extra skins are registered next, and only
    ''' then is the default style set. Every control that uses the default look-and-feel follows
    ''' that style.
    ''' </summary>
    Public Sub InitSkins()

        DevExpress.Skins.SkinManager.EnableFormSkins()
        DevExpress.UserSkins.BonusSkins.Register()
        DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle("Office 2010 Silver")

    End Sub

    ''' <summary>
    ''' Fills the rgbiSkins ribbon gallery with the registered skins, so the style can be changed at
    ''' run time. It relies on InitSkins having registered them.
    ''' </summary>
    Private Sub InitSkinGallery()

        DevExpress.XtraBars.Helpers.SkinHelper.InitSkinGallery(rgbiSkins, True)

    End Sub

#End Region

#Region "Grid Code"

    Private Sub InitGrid()
    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Guards unsaved work, checks that every file the chosen project refers to is reachable, then
    ''' loads it into manuale and updates the title, flag and remembered folder.
    ''' </summary>
    Private Sub iOpen_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
    Handles iOpen.ItemClick

        ''''' If manual project is edited, saving is asked.
        Dim msgret As MsgBoxResult
        ' Yes saves first, No discards the changes, and Cancel stops without opening anything.
        If blnManualProjectEdited Then
            msgret = MsgBox("Il progetto corrente è stato modificato. Vuoi salvare le modifiche?", MsgBoxStyle.YesNoCancel)
            If msgret = MsgBoxResult.Yes Then
                salvaProgettoLista()
                ' A save dialog cancelled leaves the project unsaved, so nothing is opened.
                If blnManualProjectEdited Then Exit Sub
            ElseIf msgret = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If
        '''''
        Dim xmlPath As String
        Dim ofDialog As New OpenFileDialog
        Dim fileToRead As String
        ' The last project folder is kept in percorsoxml.txt in the temp path. On first use the
        ' file is absent and the dialog opens at its default folder.
        fileToRead = IO.Path.Combine(IO.Path.GetTempPath, "percorsoxml.txt")

        If File.Exists(fileToRead) Then
            xmlPath = My.Computer.FileSystem.ReadAllText(fileToRead)
            ofDialog.InitialDirectory = xmlPath
        End If

        ofDialog.Filter = "file xml (*.xml)|*.xml"
        ' The process current directory is restored after the dialog closes, so relative paths
        ' used elsewhere are not shifted by browsing.
        ofDialog.RestoreDirectory = True

        If ofDialog.ShowDialog() = DialogResult.OK Then
            If Not ofDialog.FileName = "" Then

                '''' Check for accessibility of all files in tree list
                Dim isForAccessAble As Boolean = True

                Dim listaDotsNotFound = New ArrayList

                ' The check runs before anything is loaded, so a project with unreachable files
                ' leaves the current tree untouched. The list is filled with the paths that could
                ' not be reached, and the message below lists them.
                isForAccessAble = manuale.ControllaPercorsiFileProgetto(ofDialog.FileName, listaDotsNotFound)

                If Not isForAccessAble Then
                    Dim msgerror As String = "Impossibile caricare il progetto; non è possibile accedere ai seguenti file:" & vbNewLine
                    For Each entry As String In listaDotsNotFound

                        msgerror = msgerror & entry & vbNewLine

                    Next
                    MsgBox(msgerror)
                    My.Application.Log.WriteEntry(msgerror & "" & Now, TraceEventType.Information)
                    Exit Sub
                End If
                '''''

                SplashScreenManager1.ShowWaitForm()
                SplashScreenManager1.SetWaitFormCaption("Attendere prego")
                SplashScreenManager1.SetWaitFormDescription("Caricamento progetto in corso")

                manuale.LeggiStrutturaDaXml(ofDialog.FileName)
                fullFileNameManuale = ofDialog.FileName
                blnManualProjectEdited = False
                Me.Text = "ToDoT - " + Path.GetFileNameWithoutExtension(fullFileNameManuale)

                ' False overwrites the file, so it always holds just the last folder used.
                My.Computer.FileSystem.WriteAllText(fileToRead,
                   Path.GetDirectoryName(ofDialog.FileName), False)

                SplashScreenManager1.CloseWaitForm()

            End If
        End If
    End Sub

    Private Sub iExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
    Handles iExit.ItemClick

        Me.Close()

    End Sub

    ''' <summary>
    ''' Gathers the tree nodes whose column 1 text is "Sì" and keeps those whose column 2 path ends
    ''' in .iam, in any case. It swaps that extension for .idw and passes the list to StampaTavola.
    ''' For example, "D:\p\Base.IAM" gives "D:\p\Base.idw".
    ''' </summary>
    Private Sub SimpleButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton1.Click

        ''''' Render page
        Dim searchRenderPages As New TreeListOperationFindNodeByText(manuale.InvTree.Columns(1), "Sì", True)

        manuale.InvTree.NodesIterator.DoOperation(searchRenderPages)

        Dim foundNodesListRenderPages As ArrayList = searchRenderPages.listaNodi

        Dim openFileList As New ArrayList()
        For Each foundNode As TreeListNode In foundNodesListRenderPages
            If Path.GetExtension(foundNode.Item(2).ToString).ToUpper = ".IAM" Then
                openFileList.Add(foundNode.Item(2).ToString.Replace(Path.GetExtension(foundNode.Item(2).ToString), ".idw"))
            End If
        Next
        If Not openFileList Is Nothing Then
            manuale.StampaTavola(openFileList)
        End If

    End Sub

    Private Sub SimpleButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton2.Click

        ' Passes the call on to the manual view with no arguments.
        manuale.EsportaStrutturaManuale()

    End Sub

    Private Sub SimpleButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton3.Click

        ' Passes the call on to the manual view with no arguments.
        manuale.ScorriStrutturaManuale()

    End Sub

    ''' <summary>
    ''' Loads an Inventor file into the manual tree. iCreateManual and iLoadDoc are disabled for the
    ''' whole operation. Afterwards iLoadDoc is re-enabled in every case, but iCreateManual only if
    ''' it was enabled on entry.
    ''' </summary>
    Private Sub iLoadFileCad_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
    Handles iLoadFileCad.ItemClick

        Dim manualCommand As Boolean = True
        If Not iCreateManual.Enabled Then
            manualCommand = False
        Else
            iCreateManual.Enabled = False
        End If
        iCreateManual.Enabled = False
        iLoadDoc.Enabled = False


        Dim ofDialog As New OpenFileDialog
        Dim fileToRead As String
        ' Same scheme as iOpen, with its own file, so each dialog remembers its own folder.
        fileToRead = IO.Path.Combine(IO.Path.GetTempPath, "percorsoinv.txt")

        If File.Exists(fileToRead) Then
            Dim inventorPath As String = My.Computer.FileSystem.ReadAllText(fileToRead)
            ofDialog.InitialDirectory = inventorPath
        End If

        ' Filter index 1, the assemblies, is the default choice; part files and all files can also
        ' be picked.
        ofDialog.Filter = "assiemi inventor (*.iam)|*.iam|parti inventor (*.ipt)|*.ipt|All files (*.*)|*.*"
        ofDialog.RestoreDirectory = True

        If ofDialog.ShowDialog() = DialogResult.OK Then
            If Not ofDialog.FileName = "" Then

                SplashScreenManager1.ShowWaitForm()
                SplashScreenManager1.SetWaitFormCaption("Attendere prego")
                SplashScreenManager1.SetWaitFormDescription("Aggiornamento albero file inventor in corso")

                ' Disabled during the load so the command cannot be started again while it runs.
                iLoadFileCad.Enabled = False
                manuale.LoadInventorFile(ofDialog.FileName)
                iLoadFileCad.Enabled = True

                SplashScreenManager1.CloseWaitForm()

                My.Computer.FileSystem.WriteAllText(fileToRead,
                   Path.GetDirectoryName(ofDialog.FileName), False)

            End If
        End If

        ' Reached whether or not a file was chosen, so cancelling the dialog also restores the
        ' commands.
        iLoadDoc.Enabled = True
        If manualCommand Then
            iCreateManual.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Sets the workbook used for the manual and refreshes the tree, remembering the folder in
    ''' percorsodoc.txt.
    ''' </summary>
    Private Sub iLoadDoc_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
    Handles iLoadDoc.ItemClick

        Dim ofDialog As New OpenFileDialog
        Dim fileToRead As String
        fileToRead = IO.Path.Combine(IO.Path.GetTempPath, "percorsodoc.txt")

        If File.Exists(fileToRead) Then
            Dim docPath As String = My.Computer.FileSystem.ReadAllText(fileToRead)
            ofDialog.InitialDirectory = docPath
        End If

        ofDialog.Filter = "file excel (*.xls)|*.xls|file excel (*.xlsx)|*.xlsx|All files (*.*)|*.*"
        ofDialog.RestoreDirectory = True

        If ofDialog.ShowDialog() = DialogResult.OK Then

            If Not ofDialog.FileName = "" Then

                SplashScreenManager1.ShowWaitForm()
                SplashScreenManager1.SetWaitFormCaption("Attendere prego")
                SplashScreenManager1.SetWaitFormDescription("Aggiornamento albero in corso")

                ' Assigned before CaricaNomiFogli runs; that call receives no argument.
                FullFileExcel = ofDialog.FileName

                manuale.CaricaNomiFogli()
                My.Computer.FileSystem.WriteAllText(fileToRead,
                    Path.GetDirectoryName(ofDialog.FileName), False)
                SplashScreenManager1.CloseWaitForm()

            End If
        End If
    End Sub


    Private Sub iCreateManual_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
    Handles iCreateManual.ItemClick


        ' The window is minimized during generation and then returned to its saved state, so a
        ' maximized window comes back maximized.
        Dim savedState As System.Windows.Forms.FormWindowState = Me.WindowState
        Me.WindowState = FormWindowState.Minimized


        ''''' Starting manual generation
        If blnSkipGeneraExcel Then
            My.Application.Log.WriteEntry("Avvio generazione senza excel " & Now, TraceEventType.Information)
            ' Skip mode: the structure is walked without producing the workbook, and only this
            ' branch shows a completion message below.
            manuale.ScorriStrutturaManualeNoExcel()
        Else
            My.Application.Log.WriteEntry("Avvio generazione completa " & Now, TraceEventType.Information)
            manuale.GeneraManualeDaAlbero()
        End If

        Me.WindowState = savedState
        '''''

        ''''' If Skip Excel generation flag is setted, message is displayed.
        If blnSkipGeneraExcel Then
            MsgBox("Generazione terminata", MsgBoxStyle.Information, "Generazione manuale")
            My.Application.Log.WriteEntry("Termine generazione " & Now, TraceEventType.Information)
        End If
        '''''

    End Sub

    Private Sub iOpenPdf_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
    Handles iOpenPdf.ItemClick
        ' gestDis exists only after outboxItem_LinkClicked has run once; these drawing commands
        ' sit in the ribbon group that handler makes visible.
        gestDis.ApriFileSelezionati()
    End Sub

    Private Sub iPrint_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
    Handles iPrint.ItemClick
        gestDis.StampaPdf()
    End Sub

    Private Sub iMail_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
    Handles iMail.ItemClick
        gestDis.CopiaFilePdf()
    End Sub

    ''' <summary>
    ''' The sender is the editor created from the repository item, so the cast to ComboBoxEdit
    ''' holds. The text of its selected item is passed as the sheet name, which assumes an item is
    ''' selected.
    ''' </summary>
    Private Sub RepositoryItemComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RepositoryItemComboBox1.SelectedIndexChanged
        Dim combo As ComboBoxEdit = CType(sender, ComboBoxEdit)
        Dim foglio As String = combo.SelectedItem.ToString
        gestDis.cambioFoglio(foglio)
    End Sub

    Private Sub inboxItem_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles inboxItem.LinkClicked


        ''''''' setup before switching to manual module
        siInfo.Caption = ""
        siStatus.Caption = ""

        If fullFileNameManuale = "" Then
            Me.Text = "ToDoT - Nuovo progetto manuale"
        ElseIf blnManualProjectEdited Then

            Me.Text = "ToDoT - " + Path.GetFileNameWithoutExtension(fullFileNameManuale) + "*"
        Else
            Me.Text = "ToDoT - " + Path.GetFileNameWithoutExtension(fullFileNameManuale)
        End If

        manualRibbonPageGroup.Visible = True
        gestioneDisegniPageGroup.Visible = False
        conversioniRibbonPageGroup.Visible = False

        ' The other views are created only when first needed, so each one is checked for Nothing
        ' before being hidden.
        If Not gestDis Is Nothing Then
            gestDis.Visible = False
        End If
        If Not convertiDis Is Nothing Then
            convertiDis.Visible = False
        End If
        If Not impostManuale Is Nothing Then
            impostManuale.Visible = False
        End If
        If Not licModule Is Nothing Then
            licModule.Visible = False
        End If

        manuale.Visible = True
        BarEditItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The layout is saved only when the drawing view was created and reports itself loaded;
        ' AndAlso stops the check on blnCaricato when gestDis is Nothing.
        If (Not gestDis Is Nothing) AndAlso (gestDis.blnCaricato = True) Then
            gestDis.SalvaLayout()
        End If
        My.Application.Log.WriteEntry("Close application " & Now, TraceEventType.Information)
        ScriviNelLog("Close application " & Now)

    End Sub


    ''' <summary>
    ''' Switches to the drawing module. The GestioneDisegni view is created and docked into
    ''' PanelControl1 only on the first visit and reused afterwards.
    ''' </summary>
    Private Sub outboxItem_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles outboxItem.LinkClicked

        ''''''' setup before switching to module drawing
        siInfo.Caption = ""
        siStatus.Caption = ""

        ''''''

        If gestDis Is Nothing Then
            gestDis = New GestioneDisegni
            PanelControl1.Controls.Add(gestDis)
            gestDis.Dock = DockStyle.Fill
        End If

        ' Runs on every visit, after the view is sure to exist.
        AttivaComandiDisegni()

        gestDis.Visible = True
        manuale.Visible = False
        If Not convertiDis Is Nothing Then
            convertiDis.Visible = False
        End If
        If Not impostManuale Is Nothing Then
            impostManuale.Visible = False
        End If
        If Not licModule Is Nothing Then
            licModule.Visible = False
        End If

        manualRibbonPageGroup.Visible = False
        gestioneDisegniPageGroup.Visible = True
        conversioniRibbonPageGroup.Visible = False
        ' The drawing module always shows the default title, whatever project is open.
        Me.Text = LICENSE_ROOT
    End Sub

#End Region


End Class
