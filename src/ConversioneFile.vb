' Builds a checkable tree of Inventor models and drawings, from one model and its bill of
' materials or from a folder scan, and exports the checked drawings to DWG, DXF, PDF, DWF or DWFx,
' optionally swapping title block and border first. Loading reads files through Apprentice Server,
' fills ListaFileCad with name to path and tags nodes CAD$IDW$, CAD$NOIDW$ or FOLDER$NOIDW$ plus
' the path; the check events refuse $NOIDW nodes and keep totCheckedIdw in step. converti attaches
' to Inventor, and ScorriNodi walks the tree, maps each checked name to its .idw and calls one
' converter. CaricaAmbiente must fill IndiceImmagine before any load.
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Nodes.Operations
Imports System.IO
Imports System.Drawing.Image
Imports System.Drawing
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports Microsoft.VisualBasic.Compatibility

Public Class ConversioneFile
    ''' <summary>
    ''' Maps a file's display name, the text shown in column 0, to its full path. ScorriNodi and the
    ''' mouse preview look paths up by that text. An entry is added only when the name is new, so a
    ''' second file with the same name keeps the first file's path. deleteAllNodesMenuItemClick and
    ''' SetLoadFromFolder empty it.
    ''' </summary>
    Public ListaFileCad As New Hashtable
    ''' <summary>
    ''' Small 16x16 state icons, set as InvTree.StateImageList by CaricaAmbiente; icoConvLarge holds
    ''' the 32x32 set.
    ''' </summary>
    Public icoConv As ImageList
    Public icoConvLarge As ImageList
    ''' <summary>
    ''' Icon key to position in icoConv. Extension keys are upper case with the dot, such as ".IDW",
    ''' while folder and status keys are lower case, such as ".folder" and ".empty"; callers
    ''' upper-case file extensions before the lookup. Hashtable string keys compare
    ''' case-sensitively, so a lower-case ".idw" finds nothing.
    ''' </summary>
    Public IndiceImmagine As New Hashtable
    ''' <summary>
    ''' Extension key to position in icoConvLarge, whose positions start at 0, so each value is the
    ''' small-list position minus 5.
    ''' </summary>
    Public indiceImmagineLarge As New Hashtable
    ''' <summary>
    ''' Output folder for conversions. Empty means each output file is written next to its drawing;
    ''' ComboBoxEdit1_SelectedIndexChanged sets it.
    ''' </summary>
    Private destFolder As String
    ''' <summary>
    ''' Number of checked drawing nodes. Loading adds one for each node created checked, the check
    ''' events move it up or down, and clearing the tree sets it to zero. totIdw counts drawing
    ''' nodes added, checked or not, and unchecking doesn't lower it.
    ''' </summary>
    Public totCheckedIdw As Long
    ''' <summary>
    ''' State of the node before the user's click, saved in BeforeCheckNode and compared in
    ''' AfterCheckNode to decide which way the counter moves.
    ''' </summary>
    Private nodeIsChecked As Boolean
    Public totIdw As Long
    ''' <summary>
    ''' How the tree was filled, "FromFolder" for the folder scan. A different value on the next
    ''' load makes SetLoadFromFolder ask before clearing the tree.
    ''' </summary>
    Public loadMode As String

    ''' <summary>
    ''' Collects errors from the folder scan and the BOM walk. The first message gets a header line,
    ''' later ones are appended on new lines; CercaTavoleInCartella_00 clears it before scanning.
    ''' </summary>
    Public errMsgVerifica As String
    ''' <summary>
    ''' Column captions and messages, all read from the resources in the constructor. capTreeIdw and
    ''' capTreeIpn double as field names, by which the load methods and SetLoadFromFolder find those
    ''' columns.
    ''' </summary>
    Private capTreeConvInv As String
    Private capTreeIdw As String
    Private capTreeIpn As String
    Private capTreeDesc As String
    Private msgFileAlreadyLoaded As String
    Private cmdClearGrid As String
    Private msgImpossibleLoadFile As String
    Private msgFileNewerVersionThanActiveInventor As String
    Private msgFileVersion As String
    Private msgActiveInventorVersionDifferent As String
    Private msgFolderAssemblyBrowseWithErrors As String
    Private msgReferencedFileMissing As String
    Private msgConversionAbortedInventorStop As String
    Private msgFolderAlreadyLoaded As String
    ''' <summary>
    ''' Drawing opened by the first conversion of a run. The converters leave it open and close
    ''' every other drawing; converti calls chiudiPrimoDisegno after the tree walk to close it and
    ''' reset the field.
    ''' </summary>
    Private primoDisegno As Inventor.DrawingDocument
    'MTodot
    Public startSearchPath As String
    ''' <summary>
    ''' Log and icon folder under the user's temp path. ScriviNelLog recomputes it on each call and
    ''' creates the folder when needed.
    ''' </summary>
    Public logdirtmp As String = My.Computer.FileSystem.CombinePath(System.IO.Path.GetTempPath, "todotlog")
    'controllo non elaborare nei disegni complessivi
    Private listaElaborati As ArrayList
    '---------------------------------------------------------
    'PROTOTIPI
    '---------------------------------------------------------
    Public Declare Function SetFocus Lib "User32" (ByVal hwnd As Long) As Long

    ''' <summary>
    ''' Variant of LoadInventorFile that opens the file with Apprentice Server before building the
    ''' columns; the root node, tags, counters, ListaFileCad entries and BOM walk follow the same
    ''' steps.
    ''' </summary>
    Public Sub LoadInventorFile_00(ByVal fullFileName As String, ByRef errMsg As String)
        ScriviNelLog("LoadInventorFile " & fullFileName & " " & Now)
        My.Application.Log.WriteEntry("LoadInventorFile " & fullFileName & " " & Now, TraceEventType.Information)
        errMsg = ""
        Dim invAssembly As Inventor.ApprenticeServerDocument = Nothing
        Dim invApp As Inventor.ApprenticeServerComponent = New Inventor.ApprenticeServerComponent
        Dim consDesignTrackingPropertySet As Inventor.PropertySet
        Dim aProperty As Inventor.Property
        Dim assemblyPropertyDescrizione As String
        Dim invFullFileExtension As String
        Dim fileIsEnabled As Boolean
        Dim stateInvImg As Image
        Dim stateIdwImg As Image
        Try
            ' A failed open leaves invAssembly as Nothing, which the next check turns into errMsg.
            invAssembly = invApp.Open(fullFileName)
        Catch ex As System.Exception
            'File newer than inventor installed
        End Try
        If invAssembly Is Nothing Then
            errMsg = msgImpossibleLoadFile & " " & vbCrLf & fullFileName & vbCrLf & msgFileNewerVersionThanActiveInventor
            My.Application.Log.WriteEntry(msgImpossibleLoadFile & " " & fullFileName & " " & msgFileNewerVersionThanActiveInventor & " " & Now, TraceEventType.Information)
            Exit Sub
        End If
        Dim fileSwVersion As String = invAssembly.SoftwareVersionSaved.DisplayVersion
        Dim ActiveInventorVersion As String = invApp.SoftwareVersion.DisplayVersion
        ScriviNelLog("swVersion " & ActiveInventorVersion & " fileVersion " & fileSwVersion & " " & Now)
        Dim okForVersion As Boolean = False
        If okForVersion Then
            If Not fileSwVersion = ActiveInventorVersion Then
                errMsg = msgFileVersion & " " & invAssembly.SoftwareVersionSaved.DisplayVersion & " " & msgActiveInventorVersionDifferent & " " & invApp.SoftwareVersion.DisplayVersion
                My.Application.Log.WriteEntry(msgFileVersion & " " & invAssembly.SoftwareVersionSaved.DisplayVersion & " " & msgActiveInventorVersionDifferent & " " & invApp.SoftwareVersion.DisplayVersion & " " & Now, TraceEventType.Information)
                Exit Sub
            End If
            Dim lista As ArrayList = Nothing
            If FindInTree(invAssembly.DisplayName, lista) Then
                errMsg = msgFileAlreadyLoaded
                Exit Sub
            End If
        End If
        'Add columns
        InvTree.Columns.Add()
        ' Column order matters: the Values arrays below are filled by position as name, drawing
        ' icon, presentation icon, description.
        InvTree.Columns(0).Caption = capTreeConvInv.Trim
        InvTree.Columns(0).Visible = True
        InvTree.Columns.Add()
        InvTree.Columns(1).Caption = capTreeIdw.Trim
        ' The caption is also the field name, by which these columns are looked up below.
        InvTree.Columns(1).FieldName = capTreeIdw.Trim
        InvTree.Columns(1).Visible = True
        InvTree.Columns(1).OptionsColumn.FixedWidth = True
        InvTree.Columns(1).AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        InvTree.Columns.Add()
        InvTree.Columns(2).Caption = capTreeIpn.Trim
        InvTree.Columns(2).FieldName = capTreeIpn.Trim
        InvTree.Columns(2).Visible = True
        InvTree.Columns(2).OptionsColumn.FixedWidth = True
        InvTree.Columns(2).AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        InvTree.Columns.Add()
        InvTree.Columns(3).Caption = capTreeDesc.Trim
        InvTree.Columns(3).Visible = True
        ' Make sure pictures don't offset by adding a picture cell edit and assigning it
        ' to this column.
        Dim RichEditPicCell As New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
        InvTree.RepositoryItems.Add(RichEditPicCell)
        Dim idwCol As DevExpress.XtraTreeList.Columns.TreeListColumn = InvTree.Columns(capTreeIdw.Trim)
        idwCol.ColumnEdit = RichEditPicCell
        Dim ipnCol As DevExpress.XtraTreeList.Columns.TreeListColumn = InvTree.Columns(capTreeIpn.Trim)
        ipnCol.ColumnEdit = RichEditPicCell
        ''''''''''''''''''''''''''''''''''''''''''''''
        Form1.siStatus.Caption = Form1.msgUpdatingInvTree
        InvTree.BeginUnboundLoad()
        ' Add root node (and get reference).
        Dim newTreeRootNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        invFullFileExtension = Path.GetExtension(fullFileName)
        ' Get a reference to the "Design Tracking Properties" property set.
        consDesignTrackingPropertySet = invAssembly.PropertySets("Design Tracking Properties")
        aProperty = consDesignTrackingPropertySet.Item("Description")
        assemblyPropertyDescrizione = aProperty.Value.ToString()
        fileIsEnabled = False
        ' Example: for C:\p\Frame.iam the test is for C:\p\Frame.idw. Only when that drawing
        ' exists does the node start checked, get the CAD$IDW$ tag and count in both totals.
        If File.Exists(fullFileName.Replace(invFullFileExtension, ".idw")) Then
            stateIdwImg = icoConv.Images.Item(IndiceImmagine(".IDW"))
            fileIsEnabled = True
        Else
            stateIdwImg = icoConv.Images.Item(IndiceImmagine(".empty"))
        End If
        If File.Exists(fullFileName.Replace(invFullFileExtension, ".ipn")) Then
            stateInvImg = icoConv.Images.Item(IndiceImmagine(".IPN"))
        Else
            stateInvImg = icoConv.Images.Item(IndiceImmagine(".empty"))
        End If

        Dim Values() As Object = {invAssembly.DisplayName, stateIdwImg, stateInvImg, assemblyPropertyDescrizione}
        Dim treeListRootNode As DevExpress.XtraTreeList.Nodes.TreeListNode = InvTree.AppendNode(Values, newTreeRootNode)
        treeListRootNode.StateImageIndex = IndiceImmagine(UCase(invFullFileExtension))
        If fileIsEnabled Then
            treeListRootNode.Tag = "CAD$IDW$" & fullFileName
            totCheckedIdw += 1
            totIdw += 1
        Else
            treeListRootNode.Tag = "CAD$NOIDW$" & fullFileName
        End If
        treeListRootNode.Checked = fileIsEnabled
        'aggiunta utente
        'Log lista file
        If Not ListaFileCad.Contains(invAssembly.DisplayName) Then
            ListaFileCad.Add(invAssembly.DisplayName, fullFileName)
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Call recursive function to populate the bill of materials.
        If invAssembly.DocumentType = Inventor.DocumentTypeEnum.kAssemblyDocumentObject Then
            LoadBillOfMaterials(invAssembly, 1, treeListRootNode, invApp)
        End If
        treeListRootNode.ExpandAll()
        InvTree.EndUnboundLoad()

        ' Hide the root node's indicator
        InvTree.OptionsView.ShowIndicator = False

        ' Force all nodes to be read only.
        InvTree.OptionsBehavior.Editable = False

        ' Force no user resize of columns
        'Fix per aumento dimensioni colonne idw e ipn 
        idwCol.Width = 50
        idwCol.OptionsColumn.AllowSize = False
        ipnCol.Width = 50
        ipnCol.OptionsColumn.AllowSize = False

        ''''''''''''''''''''''''''''''''''''''''''''''''
        ' Close the apprentice document.
        invAssembly.Close()
        invApp.Close()
        invApp = Nothing

        ''''''''''''''''''''''''''''''''''''''''''''''''
    End Sub
    ''' <summary>
    ''' Loads one Inventor file as a new root node and, for an assembly, its bill of materials
    ''' beneath it. Errors come back in errMsg, not as exceptions: empty means the node was added. A
    ''' display name already in column 0 is refused with msgFileAlreadyLoaded before anything is
    ''' added. The Apprentice document and server opened here are closed on that path and after the
    ''' tree is built, and the same server is handed to LoadBillOfMaterials for every child.
    ''' </summary>
    Public Sub LoadInventorFile(ByVal fullFileName As String, ByRef errMsg As String)
        'FIX 1.0.0.8 verifica validità file aggiunta lato server
        ScriviNelLog("LoadInventorFile " & fullFileName & " " & Now)
        My.Application.Log.WriteEntry("LoadInventorFile " & fullFileName & " " & Now, TraceEventType.Information)
        errMsg = ""
        InvTree.Columns.Add()
        ' Column order matters: the Values array below is filled by position as name, drawing
        ' icon, presentation icon, description.
        InvTree.Columns(0).Caption = capTreeConvInv.Trim
        InvTree.Columns(0).Visible = True
        InvTree.Columns.Add()
        InvTree.Columns(1).Caption = capTreeIdw.Trim
        ' The caption is also the field name, by which these columns are looked up below.
        InvTree.Columns(1).FieldName = capTreeIdw.Trim
        InvTree.Columns(1).Visible = True
        InvTree.Columns(1).OptionsColumn.FixedWidth = True
        InvTree.Columns(1).AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        InvTree.Columns.Add()
        InvTree.Columns(2).Caption = capTreeIpn.Trim
        InvTree.Columns(2).FieldName = capTreeIpn.Trim
        InvTree.Columns(2).Visible = True
        InvTree.Columns(2).OptionsColumn.FixedWidth = True
        InvTree.Columns(2).AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        InvTree.Columns.Add()
        InvTree.Columns(3).Caption = capTreeDesc.Trim
        InvTree.Columns(3).Visible = True
        ' Make sure pictures don't offset by adding a picture cell edit and assigning it
        ' to this column.
        Dim RichEditPicCell As New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
        InvTree.RepositoryItems.Add(RichEditPicCell)
        ' Columns are found by the trimmed caption, which matches the FieldName set above; one
        ' picture editor serves both picture columns.
        Dim idwCol As DevExpress.XtraTreeList.Columns.TreeListColumn = InvTree.Columns(capTreeIdw.Trim)
        idwCol.ColumnEdit = RichEditPicCell
        Dim ipnCol As DevExpress.XtraTreeList.Columns.TreeListColumn = InvTree.Columns(capTreeIpn.Trim)
        ipnCol.ColumnEdit = RichEditPicCell
        '''''''''''''''''''''''''''''''''''''''''''''
        Form1.siStatus.Caption = Form1.msgUpdatingInvTree

        'FileExists cur file in tree?

        ScriviNelLog("LoadInventorFile assembly Open " & Now)
        Dim invApp As Inventor.ApprenticeServerComponent = New Inventor.ApprenticeServerComponent
        Dim invAssembly As Inventor.ApprenticeServerDocument = Nothing
        Try
            ' Open fails for a file Apprentice Server can't read; the exception is logged and the
            ' Nothing test below reports it to the caller.
            invAssembly = invApp.Open(fullFileName)
        Catch ex As Exception
            ScriviNelLog("LoadInventorFile apprenticeOpen " & ex.Message & " " & Now)
        End Try
        If invAssembly Is Nothing Then
            errMsg = msgImpossibleLoadFile & " " & vbCrLf & fullFileName & vbCrLf & msgFileNewerVersionThanActiveInventor
            My.Application.Log.WriteEntry(msgImpossibleLoadFile & " " & fullFileName & " " & msgFileNewerVersionThanActiveInventor & " " & Now, TraceEventType.Information)
            Exit Sub
        End If

        Dim lista As ArrayList = Nothing
        ' The search is by the display name in column 0, so a file with the same name from another
        ' folder also counts as loaded. Document and server are closed before leaving.
        If FindInTree(invAssembly.DisplayName, lista) Then
            errMsg = msgFileAlreadyLoaded
            invAssembly.Close()
            invApp.Close()
            invApp = Nothing
            Exit Sub
        End If

        Dim fileSwVersion As String = invAssembly.SoftwareVersionSaved.DisplayVersion
        Dim ActiveInventorVersion As String = invApp.SoftwareVersion.DisplayVersion
        ScriviNelLog("swVersion " & ActiveInventorVersion & " fileVersion " & fileSwVersion & " " & Now)
        Dim okForVersion As Boolean = False
        If okForVersion Then
            If Not fileSwVersion = ActiveInventorVersion Then
                errMsg = msgFileVersion & " " & invAssembly.SoftwareVersionSaved.DisplayVersion & " " & msgActiveInventorVersionDifferent & " " & invApp.SoftwareVersion.DisplayVersion
                My.Application.Log.WriteEntry(msgFileVersion & " " & invAssembly.SoftwareVersionSaved.DisplayVersion & " " & msgActiveInventorVersionDifferent & " " & invApp.SoftwareVersion.DisplayVersion & " " & Now, TraceEventType.Information)
                Exit Sub
            End If
        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''''
        'End FIX 1.0.0.8 verifica validità file aggiunta lato server
        InvTree.BeginUnboundLoad()
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Add root node (and get reference).
        Dim newTreeRootNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        Dim invFullFileExtension As String = Path.GetExtension(fullFileName)
        ' The description comes from Inventor's Design Tracking Properties set and fills the last
        ' column.
        Dim consDesignTrackingPropertySet As Inventor.PropertySet = invAssembly.PropertySets("Design Tracking Properties")
        Dim aProperty As Inventor.Property = consDesignTrackingPropertySet.Item("Description")
        Dim assemblyPropertyDescrizione As String = aProperty.Value.ToString()
        Dim invAssemblyName As String

        invAssemblyName = invAssembly.DisplayName()
        Dim fileIsEnabled As Boolean = False

        Dim stateIdwImg As Image
        Dim stateInvImg As Image
        ' Example: for C:\p\Frame.iam the test is for C:\p\Frame.idw. Only when that drawing
        ' exists is the node checked, tagged CAD$IDW$ and counted in both totals; the .ipn test
        ' only picks the presentation icon.
        If File.Exists(fullFileName.Replace(invFullFileExtension, ".idw")) Then
            stateIdwImg = icoConv.Images.Item(IndiceImmagine(".IDW"))
            fileIsEnabled = True
        Else
            stateIdwImg = icoConv.Images.Item(IndiceImmagine(".empty"))
        End If
        If File.Exists(fullFileName.Replace(invFullFileExtension, ".ipn")) Then
            stateInvImg = icoConv.Images.Item(IndiceImmagine(".IPN"))
        Else
            stateInvImg = icoConv.Images.Item(IndiceImmagine(".empty"))
        End If

        ' Order must match the columns: name, drawing icon, presentation icon, description.
        Dim Values() As Object = {invAssemblyName, stateIdwImg, stateInvImg, assemblyPropertyDescrizione}
        Dim treeListRootNode As DevExpress.XtraTreeList.Nodes.TreeListNode = InvTree.AppendNode(Values, newTreeRootNode)
        ' State icon chosen by upper-cased extension, so ".iam" looks up ".IAM" in IndiceImmagine.
        treeListRootNode.StateImageIndex = IndiceImmagine(UCase(invFullFileExtension))
        If fileIsEnabled Then
            ' The check handlers test this tag: $NOIDW in it blocks the user's click and draws the
            ' box disabled.
            treeListRootNode.Tag = "CAD$IDW$" & fullFileName
            totCheckedIdw += 1
            totIdw += 1
        Else
            treeListRootNode.Tag = "CAD$NOIDW$" & fullFileName
        End If
        treeListRootNode.Checked = fileIsEnabled
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        'Log lista file
        If Not ListaFileCad.Contains(invAssemblyName) Then
            ListaFileCad.Add(invAssemblyName, fullFileName)
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Call recursive function to populate the bill of materials.
        If invAssembly.DocumentType = Inventor.DocumentTypeEnum.kAssemblyDocumentObject Then
            ' The shared server invApp stays open until the whole recursive walk returns.
            LoadBillOfMaterials(invAssembly, 1, treeListRootNode, invApp)
        End If
        ' ExpandAll runs before EndUnboundLoad, still inside the batch.
        treeListRootNode.ExpandAll()
        InvTree.EndUnboundLoad()

        ' Hide the root node's indicator
        InvTree.OptionsView.ShowIndicator = False

        ' Force all nodes to be read only.
        InvTree.OptionsBehavior.Editable = False

        ' Force no user resize of columns
        'Fix per aumento dimensioni colonne idw e ipn 
        idwCol.Width = 50
        idwCol.OptionsColumn.AllowSize = False
        ipnCol.Width = 50
        ipnCol.OptionsColumn.AllowSize = False

        ''''''''''''''''''''''''''''''''''''''''''''''''
        ' Close the apprentice document.
        invAssembly.Close()
        invApp.Close()
        invApp = Nothing

        ''''''''''''''''''''''''''''''''''''''''''''''''

    End Sub
    ''' <summary>
    ''' Variant of CaricaAmbiente that takes each extension's icon from the registry file
    ''' association and adds the extension icons first, at positions 0 to 12, and the folder and
    ''' status icons after them. It runs under Resume Next, so a failing step is skipped.
    ''' </summary>
    Public Function CaricaAmbiente_00() As Boolean
        ' Get all associations for file types and then stuff into an image list.
        Dim CaricaAmbienteOk As Boolean = True
        ' If the Current Version key or its Executable value is missing, the calls below raise
        ' under Resume Next and the function returns False, while the icons are still loaded.
        Dim typesKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Autodesk\Inventor\Current Version", False)
        On Error Resume Next
        Dim invExecutable As String = CStr(typesKey.GetValue("Executable"))
        Dim invFolder As String = System.IO.Directory.GetParent(invExecutable).ToString
        typesKey.Close()
        If Err.Number <> 0 Then
            CaricaAmbienteOk = False
        End If
        On Error GoTo 0
        On Error Resume Next
        icoConv = New ImageList

        icoConv.ImageSize = New Drawing.Size(16, 16)
        ' Thirteen extensions; the loop index becomes each icon's position in icoConv.
        Dim exts() As String = ".doc,.docx,.xls,.xlsx,.pdf,.idw,.iam,.ipt,.ipn,.dwg,.dxf,.dwfx,.dwf".Split(","c)
        Dim imgIndex As Integer
        For imgIndex = 0 To exts.Length - 1
            Dim sImageLocation As String = Nothing

            ' Registry lookup: the extension key's default value names a file type, whose
            ' DefaultIcon default value reads "file,index". Without DefaultIcon, the type's CurVer
            ' names a newer type whose DefaultIcon is read instead.
            typesKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(exts(imgIndex), False)
            sImageLocation = CStr(typesKey.GetValue(Nothing))
            typesKey.Close()

            typesKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(sImageLocation & "\DefaultIcon", False)

            If Not (typesKey Is Nothing) Then
                'Get the icon filename and index
                sImageLocation = CStr(typesKey.GetValue(Nothing))
            Else
                typesKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(sImageLocation & "\CurVer", False)
                'Missing expected key, try next one
                sImageLocation = CStr(typesKey.GetValue(Nothing))
                If Not (sImageLocation Is Nothing) Then
                    typesKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(sImageLocation & "\DefaultIcon", False)
                    sImageLocation = CStr(typesKey.GetValue(Nothing))
                End If
            End If
            typesKey.Close()
            ' Split at the comma into the icon file and the icon index.
            Dim strIconFileName As String() = sImageLocation.Split(","c)

            icoConv.Images.Add(exts(imgIndex).ToUpper, ReturnIcon(strIconFileName(0), CInt(strIconFileName(1)), True).ToBitmap)
            IndiceImmagine.Add(exts(imgIndex).ToUpper, imgIndex)
        Next
        ' After the loop imgIndex equals exts.Length, 13, so .folder lands at 13, .openfolder at
        ' 14, .page at 15 and .empty at 16.
        icoConv.Images.Add(imgIndex, ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 3, True).ToBitmap)
        IndiceImmagine.Add(".folder", imgIndex)
        icoConv.Images.Add(imgIndex + 1, ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 4, True).ToBitmap)
        IndiceImmagine.Add(".openfolder", imgIndex + 1)
        icoConv.Images.Add(imgIndex + 2, ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 266, True).ToBitmap)
        IndiceImmagine.Add(".page", imgIndex + 2)
        icoConv.Images.Add(imgIndex + 3, ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 49, True).ToBitmap)
        IndiceImmagine.Add(".empty", imgIndex + 3)
        InvTree.StateImageList = icoConv
        On Error GoTo 0
        Return CaricaAmbienteOk
    End Function
    ''' <summary>
    ''' Variant with the folder and status icons first, at 0 to 3, and the extensions after them,
    ''' each position counted by i. Every icon is also saved as a PNG in logdirtmp.
    ''' </summary>
    Public Function CaricaAmbiente_01() As Boolean
        ' Get all associations for file types and then stuff into an image list.
        Dim CaricaAmbienteOk As Boolean = True
        Dim typesKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Autodesk\Inventor\Current Version", False)
        On Error Resume Next
        Dim invExecutable As String = CStr(typesKey.GetValue("Executable"))
        Dim invFolder As String = System.IO.Directory.GetParent(invExecutable).ToString
        typesKey.Close()
        If Err.Number <> 0 Then
            CaricaAmbienteOk = False
        End If
        On Error GoTo 0
        On Error Resume Next
        icoConv = New ImageList

        icoConv.ImageSize = New Drawing.Size(16, 16)
        Dim exts() As String = ".doc,.docx,.xls,.xlsx,.pdf,.idw,.iam,.ipt,.ipn,.dwg,.dxf,.dwfx,.dwf".Split(","c)
        Dim i As Integer = 0
        Dim imgIndex As Integer

        'nodi cartella----------------------------------------------------------------
        icoConv.Images.Add(i, ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 3, True).ToBitmap)
        ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 3, True).ToBitmap.Save(My.Computer.FileSystem.CombinePath(logdirtmp, "folder.png"))
        IndiceImmagine.Add(".folder", i)
        icoConv.Images.Add(i + 1, ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 4, True).ToBitmap)
        ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 4, True).ToBitmap.Save(My.Computer.FileSystem.CombinePath(logdirtmp, "openfolder.png"))
        IndiceImmagine.Add(".openfolder", i + 1)
        icoConv.Images.Add(i + 2, ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 266, True).ToBitmap)
        ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 266, True).ToBitmap.Save(My.Computer.FileSystem.CombinePath(logdirtmp, "page.png"))
        IndiceImmagine.Add(".page", i + 2)
        icoConv.Images.Add(i + 3, ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 49, True).ToBitmap)
        ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 49, True).ToBitmap.Save(My.Computer.FileSystem.CombinePath(logdirtmp, "empty.png"))
        IndiceImmagine.Add(".empty", i + 3)
        'fine nodi cartella----------------------------------------------------------------
        i = 3
        For imgIndex = 0 To exts.Length - 1
            Dim sImageLocation As String = Nothing

            typesKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(exts(imgIndex), False)
            sImageLocation = CStr(typesKey.GetValue(Nothing))
            typesKey.Close()

            typesKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(sImageLocation & "\DefaultIcon", False)

            If Not (typesKey Is Nothing) Then
                'Get the icon filename and index
                sImageLocation = CStr(typesKey.GetValue(Nothing))
            Else
                typesKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(sImageLocation & "\CurVer", False)
                'Missing expected key, try next one
                sImageLocation = CStr(typesKey.GetValue(Nothing))
                If Not (sImageLocation Is Nothing) Then
                    typesKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(sImageLocation & "\DefaultIcon", False)
                    sImageLocation = CStr(typesKey.GetValue(Nothing))
                End If
            End If
            typesKey.Close()
            Dim strIconFileName As String() = sImageLocation.Split(","c)
            ' With both file and index parts the association icon is used; when its bitmap isn't
            ' Nothing, i is raised before the add, otherwise the extension is skipped and gets no
            ' entry. Without an index part the extension takes the icon IconaPerFile returns for
            ' "pdf".
            If strIconFileName.Length >= 2 Then
                If Not ReturnIcon(strIconFileName(0), CInt(strIconFileName(1)), False).ToBitmap Is Nothing Then
                    i += 1
                Else
                    Continue For
                End If
                icoConv.Images.Add(exts(imgIndex).ToUpper, ReturnIcon(strIconFileName(0), CInt(strIconFileName(1)), True).ToBitmap)
                ReturnIcon(strIconFileName(0), CInt(strIconFileName(1)), True).ToBitmap.Save(My.Computer.FileSystem.CombinePath(logdirtmp, exts(imgIndex).ToString & ".png"))
                ScriviNelLog("IndiceImmagine.Add " & exts(imgIndex).ToUpper & " " & CStr(i) & " " & Now)
                IndiceImmagine.Add(exts(imgIndex).ToUpper, i)
            Else
                i += 1
                icoConv.Images.Add(exts(imgIndex).ToUpper, IconaPerFile.GetIcon("pdf", True, False))
                IndiceImmagine.Add(exts(imgIndex).ToUpper, i)
            End If
        Next
        InvTree.StateImageList = icoConv
        On Error GoTo 0
        Return CaricaAmbienteOk
    End Function
    ''' <summary>
    ''' Builds both icon lists and IndiceImmagine. It must run once per instance: a second call
    ''' reaches Hashtable.Add with keys already present, outside Resume Next, and throws. Returns
    ''' False when Inventor's Current Version registry entry or its Executable value is missing; the
    ''' icons are built either way. Positions: 0 .folder, 1 .openfolder, 2 .page, 3 .empty, 4
    ''' .errorpage, then the thirteen extensions at 5 to 17.
    ''' </summary>
    Public Function CaricaAmbiente() As Boolean
        ' Get all associations for file types and then stuff into an image list.
        Dim CaricaAmbienteOk As Boolean = True
        ' Only the following lines run under Resume Next: a missing key leaves typesKey as
        ' Nothing, the calls raise and the result turns False.
        Dim typesKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Autodesk\Inventor\Current Version", False)
        On Error Resume Next
        Dim invExecutable As String = CStr(typesKey.GetValue("Executable"))
        Dim invFolder As String = System.IO.Directory.GetParent(invExecutable).ToString
        typesKey.Close()
        If Err.Number <> 0 Then
            CaricaAmbienteOk = False
        End If
        On Error GoTo 0
        ' From here on errors aren't trapped.
        icoConv = New ImageList
        Dim bm As Image

        icoConv.ImageSize = New Drawing.Size(16, 16)
        icoConvLarge = New ImageList
        icoConvLarge.ImageSize = New Drawing.Size(32, 32)
        Dim exts() As String = ".doc,.docx,.xls,.xlsx,.pdf,.idw,.iam,.ipt,.ipn,.dwg,.dxf,.dwfx,.dwf".Split(","c)
        Dim i As Integer = 0

        'nodi cartella----------------------------------------------------------------
        icoConv.Images.Add(i, ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 3, True).ToBitmap)
        IndiceImmagine.Add(".folder", i)
        icoConv.Images.Add(i + 1, ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 4, True).ToBitmap)
        IndiceImmagine.Add(".openfolder", i + 1)
        icoConv.Images.Add(i + 2, ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 266, True).ToBitmap)
        IndiceImmagine.Add(".page", i + 2)
        icoConv.Images.Add(i + 3, ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 49, True).ToBitmap)
        IndiceImmagine.Add(".empty", i + 3)
        icoConv.Images.Add(i + 4, ReturnIcon(My.Computer.FileSystem.CombinePath(System.Environment.SystemDirectory, "shell32.dll"), 65, True).ToBitmap)
        IndiceImmagine.Add(".errorpage", i + 4)
        'fine nodi cartella----------------------------------------------------------------
        i = 4
        For imgIndex As Integer = 0 To exts.Length - 1
            i += 1
            ' Substring(1) drops the dot, so ".pdf" is passed as "pdf".
            bm = IconaPerFile.GetIcon(exts(imgIndex).Substring(1), True, False).ToBitmap
            icoConv.Images.Add(exts(imgIndex).ToUpper, bm)
            IndiceImmagine.Add(exts(imgIndex).ToUpper, i)
            'provvisorio, per le immagini 32
            bm = IconaPerFile.GetIcon(exts(imgIndex).Substring(1), False, False).ToBitmap
            icoConvLarge.Images.Add(exts(imgIndex).ToUpper, bm)
            ' The large list has no folder icons, so its positions start at 0: i - 5 turns small
            ' position 9 for .pdf, exts(4), into large position 4.
            indiceImmagineLarge.Add(exts(imgIndex).ToUpper, i - 5)
            'fine  provvisorio, per le immagini 32
        Next
        ' Nodes show their icon through StateImageIndex, looked up in IndiceImmagine against this
        ' list.
        InvTree.StateImageList = icoConv
        Return CaricaAmbienteOk
    End Function
    ''' <summary>
    ''' Adds a child under parentNode for each row of the assembly's first BOM view except phantom
    ''' and reference rows, and recurses into rows that are assemblies, sharing the caller's
    ''' Apprentice server. A row whose referenced file is missing gets an error node and a line in
    ''' errMsgVerifica; a row whose file fails FileValido gets no node. Each other child is tagged,
    ''' checked and counted the same way as the root in LoadInventorFile, and its document is opened
    ''' and closed around its own recursion.
    ''' </summary>
    Public Sub LoadBillOfMaterials(ByVal oParentDoc As Inventor.ApprenticeServerDocument, _
       ByVal Level As Long, ByVal parentNode As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal oApprentice As Inventor.ApprenticeServerComponent)
        ScriviNelLog("LoadBillOfMaterials " & Now)
        Dim oAsmDef As Inventor.AssemblyComponentDefinition
        Dim oBOM As Inventor.BOM
        Dim invAssembly As Inventor.ApprenticeServerDocument
        Dim isIdw As Boolean
        Dim errMsgFile As String
        Dim invExt As String
        Dim oCompDef As Inventor.ComponentDefinition

        ' Set a reference to the assembly component definition.
        oAsmDef = oParentDoc.ComponentDefinition

        ' Set a reference to the BillOfMaterials object of the assembly.
        oBOM = oAsmDef.BOM

        ''''''''''''''''''''''''''''''''''''

        ' Iterate through the BOMRows.
        Dim oBOMRow As Inventor.BOMRow
        Dim icoInvImg As Image
        Dim icoIdwImg As Image
        Dim idwFullFileName As String
        Dim isReferenceMissing As Boolean
        Dim fileName As String
        Dim fullInvName As String
        Dim strInvName As String
        Dim invTreeNode As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' BOMViews(1) is the first view of the BOM; an empty view adds nothing.
        If oBOM.BOMViews(1).BOMRows.Count > 0 Then
            For Each oBOMRow In oBOM.BOMViews(1).BOMRows
                ' Phantom and reference rows get no node and aren't descended into, so their
                ' components don't appear in the tree.
                If Not oBOMRow.BOMStructure = Inventor.BOMStructureEnum.kPhantomBOMStructure And Not oBOMRow.BOMStructure = Inventor.BOMStructureEnum.kReferenceBOMStructure Then
                    parentNode.HasChildren = True
                    isIdw = False

                    ' The path is read before the missing-reference test, so it is known even when
                    ' the file is absent.
                    idwFullFileName = oBOMRow.ReferencedFileDescriptor.FullFileName
                    isReferenceMissing = oBOMRow.ReferencedFileDescriptor.ReferenceMissing
                    ' Example: with errMsgVerifica empty, the first missing file gives header,
                    ' newline, message and path; a second one adds only newline, message and path.
                    ' The node shows the missing-file text in column 3, empty icons and the
                    ' .errorpage state icon, and its NOIDW tag keeps it unchecked.
                    If isReferenceMissing Then
                        ScriviNelLog("Impossibile trovare il file referenziato " & isReferenceMissing)
                        If errMsgVerifica = "" Then
                            errMsgVerifica = msgFolderAssemblyBrowseWithErrors & " " & vbCrLf & msgReferencedFileMissing & " " & idwFullFileName
                        Else
                            errMsgVerifica = errMsgVerifica & vbCrLf & msgReferencedFileMissing & " " & idwFullFileName
                        End If
                        strInvName = msgReferencedFileMissing
                        icoIdwImg = icoConv.Images.Item(IndiceImmagine(".empty"))
                        icoInvImg = icoConv.Images.Item(IndiceImmagine(".empty"))
                        Dim ValuesMissing() As Object = {System.IO.Path.GetFileName(idwFullFileName), icoIdwImg, icoInvImg, strInvName}
                        invTreeNode = InvTree.AppendNode(ValuesMissing, parentNode)
                        invTreeNode.StateImageIndex = IndiceImmagine(".errorpage")
                        invTreeNode.Tag = "CAD$NOIDW$" & idwFullFileName
                        Continue For 'PASSAR AL SUCCESSIVO
                    End If
                    ' Only the row's first component definition is read; its document's full path
                    ' drives the rest of the row.
                    oCompDef = oBOMRow.ComponentDefinitions.Item(1)
                    fullInvName = oCompDef.Document.fullfilename
                    invExt = Path.GetExtension(fullInvName)
                    errMsgFile = ""
                    ' An invalid component gets no node, and the next row of this assembly
                    ' follows.
                    If Not FileValido(fullInvName, errMsgFile) Then
                        If errMsgFile <> "" Then
                            If errMsgVerifica = "" Then
                                errMsgVerifica = msgFolderAssemblyBrowseWithErrors & " " & vbCrLf & errMsgFile
                            Else
                                errMsgVerifica = errMsgVerifica & vbCrLf & errMsgFile
                            End If
                        End If
                        Continue For
                    End If
                    'get part number
                    Dim listaProp As Object

                    ' The result is "part number;description", so element 1 of the split is the
                    ' description shown in column 3. The call opens its own Apprentice server for
                    ' the file.
                    listaProp = GetInventorPropertyValue(fullInvName, "Part number;Description")
                    Dim vetPrp() As String
                    vetPrp = listaProp.ToString.Split(";"c)
                    strInvName = vetPrp(1)
                    '''''''
                    invAssembly = oApprentice.Open(fullInvName)
                    fileName = invAssembly.DisplayName

                    If File.Exists(fullInvName.Replace(invExt, ".idw")) Then
                        icoIdwImg = icoConv.Images.Item(IndiceImmagine(".IDW"))
                        isIdw = True
                    Else
                        icoIdwImg = icoConv.Images.Item(IndiceImmagine(".empty"))
                    End If
                    If File.Exists(fullInvName.Replace(invExt, ".ipn")) Then
                        icoInvImg = icoConv.Images.Item(IndiceImmagine(".IPN"))
                    Else
                        icoInvImg = icoConv.Images.Item(IndiceImmagine(".empty"))
                    End If

                    Dim Values() As Object = {fileName, icoIdwImg, icoInvImg, strInvName}
                    invTreeNode = InvTree.AppendNode(Values, parentNode)
                    invTreeNode.StateImageIndex = IndiceImmagine(UCase(invExt))
                    If isIdw Then
                        invTreeNode.Tag = "CAD$IDW$" & fullInvName
                        totCheckedIdw += 1
                        totIdw += 1
                    Else
                        invTreeNode.Tag = "CAD$NOIDW$" & fullInvName
                    End If
                    invTreeNode.Checked = isIdw
                    ' Keyed by display name, so a part used in several assemblies appears as
                    ' several nodes but has one entry.
                    If Not ListaFileCad.Contains(fileName) Then
                        ListaFileCad.Add(fileName, fullInvName)
                    End If
                    ' Check to see if the current component is an assembly.  If so call
                    '    this function recursively.
                    If invAssembly.DocumentType = Inventor.DocumentTypeEnum.kAssemblyDocumentObject Then
                        LoadBillOfMaterials(invAssembly, Level + 1, invTreeNode, oApprentice)
                    End If
                    invAssembly.Close()
                End If
            Next
        End If


    End Sub
    ''' <summary>
    ''' Opens docFullName on its own Apprentice server, reads each named property from Design
    ''' Tracking Properties and returns the values joined by semicolons in the order asked. Example:
    ''' "Part number;Description" with values P-01 and Bracket builds ";P-01;Bracket" and returns
    ''' "P-01;Bracket" once the leading semicolon is cut.
    ''' </summary>
    Public Function GetInventorPropertyValue(ByVal docFullName As String, ByVal listaProp As Object) As Object
        ScriviNelLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & Now)
        ' Start Apprentice Server
        Dim invApp As Inventor.ApprenticeServerComponent = New Inventor.ApprenticeServerComponent
        Dim oDoc As Inventor.ApprenticeServerDocument
        oDoc = invApp.Open(docFullName)
        ' Get a reference to the "Design Tracking Properties" property set.
        Dim consDesignTrackingPropertySet As Inventor.PropertySet
        consDesignTrackingPropertySet = oDoc.PropertySets.Item("Design Tracking Properties")
        Dim aProperty As Inventor.Property
        Dim vetPrp() As String
        ' listaProp is taken as text and split at semicolons; each part must be a property name in
        ' that set.
        vetPrp = listaProp.ToString.Split(";"c)
        Dim strPropertyName As String
        Dim prpValue As String = ""
        For Each strPropertyName In vetPrp
            aProperty = consDesignTrackingPropertySet.Item(strPropertyName)
            prpValue = prpValue & ";" & aProperty.Value
        Next
        ' Close the apprentice document.
        oDoc.Close()
        ' Close the apprentice server.
        invApp.Close()
        invApp = Nothing
        Return prpValue.Substring(1)
    End Function
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.
        '''''''''''''''''''''
        CaricaAmbiente()
        ' Add all the images to the image lists.
        InvTree.OptionsView.ShowCheckBoxes = True
        InvTree.OptionsMenu.ShowAutoFilterRowItem = True
        InvTree.OptionsBehavior.AllowIncrementalSearch = True
        PictureEdit1.Properties.NullText = " "
        '''''''''''''''''''''''''''''''
        Dim optConvSamePosition As String
        Dim optConvSelectFolder As String
        'Rendi multilingua convif
        Dim rm As System.Resources.ResourceManager
        optConvSamePosition = "Stessa posizione file tavola"
        optConvSelectFolder = "Seleziona cartella ..."
        LayoutControlItemDestinazione.Text = "Cartella destinazione file"
        chkSostiuisciCart.Text = "Cambia cartiglio"
        LayoutControlPercorsoCart.Text = "Percorso nuovo cartiglio"
        ButtonEdit1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        chkSaveNewCart.Text = "Salva disegni con nuovo cartiglio"
        lblSostituisciCart.Text = "Cambia cartiglio e salva tavola senza eseguire conversioni"
        btnSostituisciCart.Text = "Elabora"
        ' Resources are looked up in the assembly that holds Form1.
        rm = New System.Resources.ResourceManager("ToDoT.Resource1", GetType(Form1).Assembly)
        LayoutControlItemDestinazione.Text = rm.GetString("LayoutControlItemDestinazione_Text")
        LayoutControlItemConvPreview.Text = rm.GetString("LayoutControlItemConvPreview_Text")
        optConvSamePosition = rm.GetString("optConvSamePosition")
        optConvSelectFolder = rm.GetString("optConvSelectFolder")
        capTreeConvInv = rm.GetString("capTreeConvInv")
        capTreeIdw = rm.GetString("capTreeIdw")
        capTreeIpn = rm.GetString("capTreeIpn")
        capTreeDesc = rm.GetString("capTreeDesc")
        msgFileAlreadyLoaded = rm.GetString("msgFileAlreadyLoaded")
        cmdClearGrid = rm.GetString("cmdClearGrid")
        msgImpossibleLoadFile = rm.GetString("msgImpossibleLoadFile")
        msgFileNewerVersionThanActiveInventor = rm.GetString("msgFileNewerVersionThanActiveInventor")
        msgFileVersion = rm.GetString("msgFileVersion")
        msgActiveInventorVersionDifferent = rm.GetString("msgActiveInventorVersionDifferent")
        msgFolderAssemblyBrowseWithErrors = rm.GetString("msgFolderAssemblyBrowseWithErrors")
        msgReferencedFileMissing = rm.GetString("msgReferencedFileMissing")
        msgConversionAbortedInventorStop = rm.GetString("msgConversionAbortedInventorStop")
        msgFolderAlreadyLoaded = rm.GetString("msgFolderAlreadyLoaded")
        ' Item 0 is the same-position option and item 1 the folder picker;
        ' ComboBoxEdit1_SelectedIndexChanged tells them apart by index 0 and by text ending in
        ' "...", so the optConvSelectFolder resource text has to end that way.
        ComboBoxEdit1.Properties.Items.Add(optConvSamePosition)
        ComboBoxEdit1.Properties.Items.Add(optConvSelectFolder)
        ' Starting at index 0 means outputs go next to each drawing.
        ComboBoxEdit1.SelectedIndex = 0
        ComboBoxEdit1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        LayoutControl1.AllowCustomizationMenu = False
        LayoutControl2.AllowCustomizationMenu = False
        ' Enables or disables the title-block controls to match the initial state of
        ' chkSostiuisciCart.
        AttivaCambioCartiglio()
        PictureEdit1.Properties.ShowMenu = False
    End Sub
    Private Sub InvTree_AfterCheckNode(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.NodeEventArgs) Handles InvTree.AfterCheckNode
        ' A toggle refused in BeforeCheckNode leaves Checked as it was, so neither branch moves
        ' the counter.
        If Not nodeIsChecked And e.Node.Checked Then
            totCheckedIdw += 1
        ElseIf nodeIsChecked And Not e.Node.Checked Then
            totCheckedIdw -= 1
        End If

        Dim lista As ArrayList
        ' Every node with the same column-0 text takes this node's state, and the counter follows
        ' each one that changes. A part listed under several assemblies is therefore checked or
        ' cleared everywhere at once.
        Dim myTreeOp As TreeListOperationFindNodeByText = New TreeListOperationFindNodeByText(InvTree.Columns(0), e.Node.Item(0), True)
        InvTree.NodesIterator.DoOperation(myTreeOp)
        lista = myTreeOp.listaNodi
        For Each nodoFiglio As TreeListNode In lista
            ' Example: part P sits under assemblies A1 and A2, both unchecked. Checking P under A1
            ' adds 1 above; in the loop any match already checked, the clicked node included,
            ' changes nothing, while P under A2 is checked and adds 1, so the counter rises by 2.
            If nodoFiglio.Checked <> e.Node.Checked Then totCheckedIdw += If(e.Node.Checked, 1, -1)
            nodoFiglio.Checked = e.Node.Checked
        Next
    End Sub
    ''' <summary>
    ''' Any tag holding $NOIDW, which covers CAD$NOIDW$ model nodes and FOLDER$NOIDW$ folders, can't
    ''' be toggled by the user. The current state is saved for AfterCheckNode.
    ''' </summary>
    Private Sub InvTree_BeforeCheckNode(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.CheckNodeEventArgs) Handles InvTree.BeforeCheckNode
        If e.Node.Tag.ToString.Contains("$NOIDW") Then
            e.CanCheck = False
        End If
        nodeIsChecked = e.Node.Checked
    End Sub
    ''' <summary>
    ''' Uses the same $NOIDW test as BeforeCheckNode, so every box drawn disabled is also one that
    ''' refuses the click.
    ''' </summary>
    Private Sub InvTree_CustomDrawNodeCheckBox(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.CustomDrawNodeCheckBoxEventArgs) Handles InvTree.CustomDrawNodeCheckBox
        ' Disable the checkbox of nodes without a drawing.
        If e.Node.Tag.ToString.Contains("$NOIDW") Then
            e.ObjectArgs.State = DevExpress.Utils.Drawing.ObjectState.Disabled
        End If
    End Sub
    ''' <summary>
    ''' On a click in a cell, previews the file that the clicked column stands for: column 1 the
    ''' node's .idw, column 2 its .ipn, any other column the file in ListaFileCad itself. Folder
    ''' nodes, names not in ListaFileCad and a missing .idw or .ipn clear the preview. A right click
    ''' then opens a menu whose one item clears the tree.
    ''' </summary>
    Private Sub InvTree_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles InvTree.MouseDown
        Dim hitinfo As TreeListHitInfo = InvTree.CalcHitInfo(e.Location)
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        Dim col As TreeListColumn
        Dim menu As DevExpress.XtraTreeList.Menu.TreeListMenu
        Dim menuItem1 As DevExpress.Utils.Menu.DXMenuItem
        Dim nodeIndex As Integer
        col = Nothing
        If hitinfo.HitInfoType = HitInfoType.Cell Then
            node = hitinfo.Node
            ' Condition the node's index
            nodeIndex = InvTree.GetNodeIndex(hitinfo.Node)
            ' If the node has no longer exist, do nothing
            If nodeIndex = -1 Then Exit Sub
            col = hitinfo.Column
        End If
        ' A click outside a cell leaves node as Nothing and ends here, so both the preview and the
        ' menu need a cell.
        If node Is Nothing Then Exit Sub
        If Not node.Tag.ToString.Contains("FOLDER$") Then
            ' Looked up by column 0 text; nodes from AddDrawingReferencedDocuments show a name
            ' without extension, and their entry was stored under that same name.
            If Me.ListaFileCad.ContainsKey(node.Item(0)) Then
                Dim invFullName As String = ListaFileCad.Item(node.Item(0)).ToString
                Dim FullFName As String = invFullName
                ' Example: for C:\p\Frame.iam, column 1 previews C:\p\Frame.idw when it exists and
                ' clears the preview otherwise; column 2 does the same with C:\p\Frame.ipn.
                If col.AbsoluteIndex = 1 Then
                    Dim fullIdwName As String
                    Dim invFullFileExtension As String = Path.GetExtension(invFullName)
                    If File.Exists(invFullName.Replace(invFullFileExtension, ".idw")) Then
                        fullIdwName = invFullName.Replace(invFullFileExtension, ".idw")
                    Else
                        fullIdwName = ""
                    End If
                    FullFName = fullIdwName
                End If
                If col.AbsoluteIndex = 2 Then
                    Dim fullIpnName As String
                    Dim invFullFileExtension As String = Path.GetExtension(invFullName)
                    If File.Exists(invFullName.Replace(invFullFileExtension, ".ipn")) Then
                        fullIpnName = invFullName.Replace(invFullFileExtension, ".ipn")
                    Else
                        fullIpnName = ""
                    End If
                    FullFName = fullIpnName
                End If
                If FullFName <> "" Then
                    VisualizzaThumbnail(FullFName)
                Else
                    PictureEdit1.Image = Nothing
                End If
            Else
                PictureEdit1.Image = Nothing
            End If
        Else
            PictureEdit1.Image = Nothing
        End If


        ' Right-click menu test code
        If e.Button <> MouseButtons.Right Then Exit Sub

        ' Create TreeListMenu object
        menu = New DevExpress.XtraTreeList.Menu.TreeListMenu(TryCast(sender, TreeList))
        ' The handler empties the tree, ListaFileCad and both counters.
        menuItem1 = New DevExpress.Utils.Menu.DXMenuItem(cmdClearGrid, New EventHandler(AddressOf deleteAllNodesMenuItemClick))
        menuItem1.Tag = node
        menu.Items.Add(menuItem1)

        ' Show the menu
        menu.Show(e.Location)
    End Sub
    ''' <summary>
    ''' Shows the thumbnail stored in the file, read through Apprentice Server and turned into a
    ''' .NET Image by the VB6 compatibility helper. Any failure is only logged and leaves the
    ''' picture already shown in place.
    ''' </summary>
    Public Sub VisualizzaThumbnail(ByVal nomeFile As String)
        Dim invApp As Inventor.ApprenticeServerComponent = New Inventor.ApprenticeServerComponentClass
        Try
            Dim oDoc As Inventor.ApprenticeServerDocument = invApp.Open(nomeFile)
            Dim strongImage As stdole.IPictureDisp
            strongImage = oDoc.Thumbnail
            Dim immagine As Image
            immagine = VB6.IPictureDispToImage(strongImage)
            PictureEdit1.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
            PictureEdit1.Image = immagine
        Catch ex As System.Exception
            ScriviNelLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & nomeFile & " " & ex.Message & " " & Now)
        End Try
    End Sub
    ''' <summary>
    ''' Walks the given nodes depth first: each checked node is handled before its children, and
    ''' children are visited whether their parent is checked or not. The column 0 name is mapped
    ''' through ListaFileCad to the model path, its extension is swapped for .idw, and that drawing,
    ''' if it exists, goes to the converter chosen by tipoConversione. listaElaborati skips a
    ''' drawing already seen in the run.
    ''' </summary>
    Private Sub ScorriNodi(ByVal Node As DevExpress.XtraTreeList.Nodes.TreeListNodes, ByVal tipoConversione As String, ByVal InvApp As Inventor.Application, ByVal oSourceDoc As Inventor.DrawingDocument, ByRef conversioneOk As Boolean)
        '--------------------------------------------------
        'nuovi eventi sostituzione cartiglio
        '--------------------------------------------------
        My.Application.Log.WriteEntry("Scorri i nodi " & Now, System.Diagnostics.TraceEventType.Information)
        ScriviNelLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & Now)
        '--------------------------------------------------
        Dim nodo As DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim estensione As String
        Dim strNomeFile As String
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If InvApp Is Nothing Then Exit Sub
        ''''''''''''''''''''''''''''''''''''''''''
        conversioneOk = True 'suppongo che scorrendo i nodi ho passato tutti i test preliminari e sono arrivato fino alla fine della routine
        For Each nodo In Node
            If nodo.Checked Then
                strNomeFile = nodo.Item(0)
                ' Example: name Frame.iam stored as C:\p\Frame.iam gives extension .iam and
                ' drawing C:\p\Frame.idw. In folder mode the name is the drawing itself, and
                ' replacing .idw with .idw leaves the path as is.
                estensione = System.IO.Path.GetExtension(ListaFileCad.Item(strNomeFile))
                Dim fullFileNameIdw As String
                fullFileNameIdw = ListaFileCad.Item(strNomeFile).Replace(estensione, ".idw")
                'fix 1.0.0.2 scrittura file log in tmp
                ''''''''''''''''''''''''''
                If listaElaborati.Contains(fullFileNameIdw) Then Continue For
                listaElaborati.Add(fullFileNameIdw)
                'MTODOT
                ''''''''''''''''''''''''''

                If System.IO.File.Exists(fullFileNameIdw) Then
                    If tipoConversione = "to_dwg" Then
                        convertiInDWG(fullFileNameIdw, oSourceDoc, InvApp, conversioneOk)
                    ElseIf tipoConversione = "to_dxf" Then
                        convertiInDXF(fullFileNameIdw, oSourceDoc, InvApp, conversioneOk)
                    ElseIf tipoConversione = "to_pdf" Then
                        convertiInPDF(fullFileNameIdw, oSourceDoc, InvApp, conversioneOk)
                    ElseIf tipoConversione = "to_adwg" Then
                        convertiInADWG(fullFileNameIdw, oSourceDoc, InvApp, conversioneOk)
                    ElseIf tipoConversione = "to_dwfx" Then
                        convertiInDWFx(fullFileNameIdw, oSourceDoc, InvApp, conversioneOk)
                    ElseIf tipoConversione = "to_dwf" Then
                        convertiInDWF(fullFileNameIdw, oSourceDoc, InvApp, conversioneOk)
                    ElseIf tipoConversione = "cambiaCart" Then
                        ElaboraCambioCartiglio(fullFileNameIdw, oSourceDoc)
                    End If
                End If
                ' A failed conversion ends this loop and the loops of the levels above. The ByRef
                ' flag carries the failure back to the caller.
                If Not conversioneOk Then Exit Sub
            End If
            If nodo.HasChildren Then
                ScorriNodi(nodo.Nodes, tipoConversione, InvApp, oSourceDoc, conversioneOk)
                ' A failure below this node ends this level's loop too.
                If Not conversioneOk Then Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Runs one conversion of every checked drawing in the given format. It attaches to a running
    ''' Inventor or starts a visible one, fixes SilentOperation through ControlloSilentMode, opens
    ''' the title-block drawing when a swap is asked for, walks the tree and closes the kept first
    ''' drawing. Closing the title-block drawing, quitting an Inventor this call started and
    ''' deleting the dump file happen only after a full success; after a failure they remain, and
    ''' the next run's ControlloSilentMode finds the dump.
    ''' </summary>
    Public Sub converti(ByVal tipoConv As String)
        Dim inventorApp As Inventor.Application
        Dim appiamoInventorApertoStart As Boolean = False
        Dim orCart As Inventor.DrawingDocument = Nothing
        Dim conversioneOK As Boolean

        primoDisegno = Nothing
        ' New for each run, so every checked drawing is converted again.
        listaElaborati = New ArrayList
        On Error Resume Next
        ' GetObject with no path attaches to a running Inventor; an error means none is running,
        ' so one is created, shown and marked to be quit at the end.
        inventorApp = GetObject(, "Inventor.Application")
        My.Application.Log.WriteEntry("Converti Prendo inventorApp " & Now, TraceEventType.Information)
        If Err.Number <> 0 Then
            inventorApp = CreateObject("Inventor.Application", "")
            appiamoInventorApertoStart = True
            My.Application.Log.WriteEntry("Converti Creo inventorApp " & Now, TraceEventType.Information)
            inventorApp.Visible = True
        End If
        On Error GoTo 0
        ' Runs after attaching and before any converter changes SilentOperation, so it reads or
        ' records the application's own value.
        ControlloSilentMode(inventorApp)
        'Gestione sostituzione cariglio
        If chkSostiuisciCart.Checked Then
            If ButtonEdit1.Text = "" Then
                MsgBox("Selezionare il file contenente il nuovo cartiglio", MsgBoxStyle.Exclamation)
                ButtonEdit1.Focus()
                Exit Sub
            Else
                Dim sFullFileName As String = ButtonEdit1.Text
                orCart = inventorApp.Documents.Open(sFullFileName, False)
            End If
        End If
        '''''''''''''''''''''''''''''''''''''''
        conversioneOK = True
        ScorriNodi(InvTree.Nodes, tipoConv, inventorApp, orCart, conversioneOK)
        ' Closes the drawing kept open by the first converter, whether or not the walk succeeded.
        chiudiPrimoDisegno()
        If Not conversioneOK Then Exit Sub
        '''''''''''''''''''''''''''''''''''''''
        'Chiudi cartiglio
        If Not orCart Is Nothing Then
            orCart.Close(False)
        End If
        '''''''''''''''''''''''''''''''''''
        If appiamoInventorApertoStart Then
            ScriviNelLog("Chiudo inventorApp " & Now)
            inventorApp.Quit()
        End If
        inventorApp = Nothing
        ' Deleting the dump after a successful run lets the next run record SilentOperation anew.
        If System.IO.File.Exists(My.Computer.FileSystem.CombinePath(System.IO.Path.GetTempPath, "todotlog\todot_dump.tmp")) Then System.IO.File.Delete(My.Computer.FileSystem.CombinePath(System.IO.Path.GetTempPath, "todotlog\todot_dump.tmp"))
        ScriviNelLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & " fine conversione " & Now)
    End Sub
    ''' <summary>
    ''' Opens the drawing visibly, swaps its title block if asked, writes it with SaveAsInventorDWG
    ''' and, with both title-block boxes checked, saves the drawing too. Any error jumps to
    ''' trapError, which shows the abort message, logs it and lowers esecuzioneOk; success leaves
    ''' esecuzioneOk as the caller set it.
    ''' </summary>
    Private Sub convertiInDWG(ByVal nomeFile As String, ByVal orCart As Inventor.DrawingDocument, ByVal inventorApp As Inventor.Application, ByRef esecuzioneOk As Boolean)
        ScriviNelLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & nomeFile & " " & Now)
        Dim sFileName As String
        Dim lcSilentOperation As Boolean
        Dim appDocument As Inventor.DrawingDocument

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        ''''''''''''
        sFileName = Replace(nomeFile, ".idw", ".dwg")
        If destFolder <> "" Then
            sFileName = Replace(sFileName, System.IO.Path.GetDirectoryName(sFileName), destFolder)
        End If
        ''''''''''''
        On Error GoTo trapError
        lcSilentOperation = inventorApp.SilentOperation
        ' Silent mode is on for the export; the previous value is kept to be put back afterwards.
        inventorApp.SilentOperation = True
        My.Application.Log.WriteEntry("Apro file inventor " & Now, TraceEventType.Information)
        ScriviNelLog("Apro file inventor " & Now)
        appDocument = inventorApp.Documents.Open(nomeFile, True)
        If chkSostiuisciCart.Checked Then
            SostiuisciCartiglio(orCart, appDocument, inventorApp)
        End If
        ' The second argument asks for a copy, so the open document stays the .idw and can still
        ' be saved below.
        appDocument.SaveAsInventorDWG(sFileName, True)
        ' The drawing itself is saved only when the swap is on and the user asked to keep the new
        ' title block.
        If chkSaveNewCart.Checked And chkSostiuisciCart.Checked Then
            appDocument.Save()
        End If
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''
        'Cartiglio, controllo primo documentop
        If primoDisegno Is Nothing Then
            primoDisegno = appDocument
        ElseIf Not appDocument Is primoDisegno Then
            appDocument.Close(True)
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        inventorApp.SilentOperation = lcSilentOperation
        On Error GoTo 0
        Exit Sub

trapError:
        MsgBox(msgConversionAbortedInventorStop, MsgBoxStyle.Critical)
        ScriviNelLog(Err.Number & " " & Err.Description & " " & Now)
        ScriviNelLog(msgConversionAbortedInventorStop & " " & Now)
        esecuzioneOk = False
    End Sub
    ''' <summary>
    ''' Same steps as convertiInDWG, but the .dwg is written with the generic SaveAs instead of
    ''' SaveAsInventorDWG.
    ''' </summary>
    Private Sub convertiInADWG(ByVal nomeFile As String, ByVal orCart As Inventor.DrawingDocument, ByVal inventorApp As Inventor.Application, ByRef esecuzioneOk As Boolean)
        ScriviNelLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & nomeFile & " " & Now)
        Dim sFileName As String
        Dim lcSilentOperation As Boolean
        Dim appDocument As Inventor.DrawingDocument

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        ''''''''''''
        sFileName = Replace(nomeFile, ".idw", ".dwg")
        If destFolder <> "" Then
            sFileName = Replace(sFileName, System.IO.Path.GetDirectoryName(sFileName), destFolder)
        End If
        ''''''''''''
        On Error GoTo trapError
        lcSilentOperation = inventorApp.SilentOperation
        inventorApp.SilentOperation = True
        My.Application.Log.WriteEntry("Apro file inventor " & Now, TraceEventType.Information)
        ScriviNelLog("Apro file inventor " & Now)
        appDocument = inventorApp.Documents.Open(nomeFile, True)
        If chkSostiuisciCart.Checked Then
            SostiuisciCartiglio(orCart, appDocument, inventorApp)
        End If
        My.Application.Log.WriteEntry("Salvo file inventor come " & sFileName & " " & Now, TraceEventType.Information)
        ScriviNelLog("Salvo file inventor come " & sFileName & " " & Now)
        appDocument.SaveAs(sFileName, True)
        If chkSaveNewCart.Checked And chkSostiuisciCart.Checked Then
            appDocument.Save()
        End If
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''
        'Cartiglio, controllo primo documentop
        If primoDisegno Is Nothing Then
            primoDisegno = appDocument
        ElseIf Not appDocument Is primoDisegno Then
            appDocument.Close(True)
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        inventorApp.SilentOperation = lcSilentOperation
        On Error GoTo 0
        Exit Sub

trapError:
        MsgBox(msgConversionAbortedInventorStop, MsgBoxStyle.Critical)
        ScriviNelLog(Err.Number & " " & Err.Description & " " & Now)
        ScriviNelLog(msgConversionAbortedInventorStop & " " & Now)
        esecuzioneOk = False
    End Sub
    ''' <summary>
    ''' Same steps as the DWG export, with a .pdf name written through SaveAs. A half-second pause
    ''' follows a title-block swap, and success sets esecuzioneOk to True explicitly.
    ''' </summary>
    Private Sub convertiInPDF(ByVal nomeFile As String, ByVal orCart As Inventor.DrawingDocument, ByVal inventorApp As Inventor.Application, ByRef esecuzioneOk As Boolean)
        My.Application.Log.WriteEntry("Converti in pdf " & Now, TraceEventType.Information)
        ScriviNelLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & nomeFile & " " & Now)
        Dim sFileName As String
        Dim lcSilentOperation As Boolean
        Dim appDocument As Inventor.DrawingDocument

        ''''''''''''
        sFileName = Replace(nomeFile, ".idw", ".pdf")
        If destFolder <> "" Then
            sFileName = Replace(sFileName, System.IO.Path.GetDirectoryName(sFileName), destFolder)
        End If
        ''''''''''''
        On Error GoTo trapError
        lcSilentOperation = inventorApp.SilentOperation
        inventorApp.SilentOperation = True
        My.Application.Log.WriteEntry("Apro file inventor " & Now, TraceEventType.Information)
        ScriviNelLog("Apro file inventor " & Now)
        appDocument = inventorApp.Documents.Open(nomeFile, True)
        If chkSostiuisciCart.Checked Then
            SostiuisciCartiglio(orCart, appDocument, inventorApp)
            System.Threading.Thread.Sleep(500)
        End If
        My.Application.Log.WriteEntry("Salvo file inventor come " & sFileName & " " & Now, TraceEventType.Information)
        ScriviNelLog("Salvo file inventor come " & sFileName & " " & Now)
        appDocument.SaveAs(sFileName, True)
        If chkSaveNewCart.Checked And chkSostiuisciCart.Checked Then
            appDocument.Save()
        End If
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''
        'Cartiglio, controllo primo documentop
        If primoDisegno Is Nothing Then
            primoDisegno = appDocument
        ElseIf Not appDocument Is primoDisegno Then
            appDocument.Close(True)
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        inventorApp.SilentOperation = lcSilentOperation
        esecuzioneOk = True
        On Error GoTo 0
        Exit Sub

trapError:
        MsgBox(msgConversionAbortedInventorStop, MsgBoxStyle.Critical)
        ScriviNelLog(Err.Number & " " & Err.Description & " " & Now)
        ScriviNelLog(msgConversionAbortedInventorStop & " " & Now)
        esecuzioneOk = False
    End Sub
    ''' <summary>
    ''' Same steps as the DWG export, with a .dxf name written through SaveAs.
    ''' </summary>
    Private Sub convertiInDXF(ByVal nomeFile As String, ByVal orCart As Inventor.DrawingDocument, ByVal inventorApp As Inventor.Application, ByRef esecuzioneOk As Boolean)
        ScriviNelLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & nomeFile & " " & Now)
        Dim sFileName As String
        Dim lcSilentOperation As Boolean
        Dim appDocument As Inventor.DrawingDocument

        ''''''''''''
        sFileName = Replace(nomeFile, ".idw", ".dxf")
        If destFolder <> "" Then
            sFileName = Replace(sFileName, System.IO.Path.GetDirectoryName(sFileName), destFolder)
        End If
        ''''''''''''

        On Error GoTo trapError
        lcSilentOperation = inventorApp.SilentOperation
        inventorApp.SilentOperation = True
        My.Application.Log.WriteEntry("Apro file inventor " & Now, TraceEventType.Information)
        ScriviNelLog("Apro file inventor " & Now)
        appDocument = inventorApp.Documents.Open(nomeFile, True)
        If chkSostiuisciCart.Checked Then
            SostiuisciCartiglio(orCart, appDocument, inventorApp)
        End If
        My.Application.Log.WriteEntry("Salvo file inventor come " & sFileName & " " & Now, TraceEventType.Information)
        ScriviNelLog("Salvo file inventor come " & sFileName & " " & Now)
        appDocument.SaveAs(sFileName, True)
        If chkSaveNewCart.Checked And chkSostiuisciCart.Checked Then
            appDocument.Save()
        End If
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''
        'Cartiglio, controllo primo documentop
        If primoDisegno Is Nothing Then
            primoDisegno = appDocument
        ElseIf Not appDocument Is primoDisegno Then
            appDocument.Close(True)
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        inventorApp.SilentOperation = lcSilentOperation
        On Error GoTo 0
        Exit Sub

trapError:
        MsgBox(msgConversionAbortedInventorStop, MsgBoxStyle.Critical)
        ScriviNelLog(Err.Number & " " & Err.Description & " " & Now)
        ScriviNelLog(msgConversionAbortedInventorStop & " " & Now)

        esecuzioneOk = False
    End Sub
    ''' <summary>
    ''' Gives focus back to the tree once the drop-down closes.
    ''' </summary>
    Private Sub ComboBoxEdit1_Closed(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ClosedEventArgs) Handles ComboBoxEdit1.Closed
        InvTree.Focus()
    End Sub
    ''' <summary>
    ''' Picks the output folder. Text ending in "..." is the folder picker: OK stores the folder,
    ''' shows it and adds it as a new item for reuse, Cancel goes back to item 0. Item 0 means next
    ''' to each drawing; any other item is a folder picked earlier, whose text is the path.
    ''' </summary>
    Private Sub ComboBoxEdit1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxEdit1.SelectedIndexChanged
        If ComboBoxEdit1.Text.EndsWith("...") Then
            Dim folderBrowserDialog1 As New FolderBrowserDialog
            Dim rDialog As DialogResult
            rDialog = folderBrowserDialog1.ShowDialog
            If rDialog = System.Windows.Forms.DialogResult.OK Then
                destFolder = folderBrowserDialog1.SelectedPath
                ComboBoxEdit1.Text = destFolder
                ComboBoxEdit1.Properties.Items.Add(destFolder)
            Else
                ComboBoxEdit1.SelectedIndex = 0
                Exit Sub
            End If
        Else
            If ComboBoxEdit1.SelectedIndex = 0 Then
                destFolder = ""
            Else
                destFolder = ComboBoxEdit1.Text
            End If
        End If
    End Sub
    ''' <summary>
    ''' Variant of the folder load that asks for the folder itself: on a change of load mode it
    ''' confirms and clears the tree, sets two columns, then scans the chosen folder into one root
    ''' node.
    ''' </summary>
    Public Sub CercaTavoleInCartella_00()
        Dim strLoadMode As String = "FromFolder"
        errMsgVerifica = ""
        If loadMode <> "" AndAlso loadMode <> strLoadMode Then
            If Me.InvTree.Nodes.Count > 0 Then
                Dim confirm As MsgBoxResult = MsgBox(Form1.msgConvClearOnNewTypeBrowse, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question)
                If confirm = MsgBoxResult.Ok Then
                    If InvTree.Columns.Count > 0 Then
                        InvTree.ClearNodes()
                        loadMode = strLoadMode
                        totCheckedIdw = 0
                        totIdw = 0
                    End If
                Else
                    Exit Sub
                End If
            End If
            If Me.InvTree.Columns.Count > 0 Then
                If Not InvTree.Columns.Item(capTreeIpn) Is Nothing Then InvTree.Columns.Remove(InvTree.Columns.Item(capTreeIpn))
                If Not InvTree.Columns.Item(capTreeIdw) Is Nothing Then InvTree.Columns.Remove(InvTree.Columns.Item(capTreeIdw))
            End If
        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''
        InvTree.Columns.Add()
        InvTree.Columns(0).Caption = capTreeConvInv
        InvTree.Columns(0).Visible = True
        InvTree.Columns.Add()
        InvTree.Columns(1).Caption = capTreeDesc
        InvTree.Columns(1).Visible = True

        ''''''''''''''''''''''''''''''''''''''''''''''''    
        startSearchPath = ""
        Dim fbd As New FolderBrowserDialog
        Dim rDialog As System.Windows.Forms.DialogResult
        rDialog = fbd.ShowDialog()
        If rDialog = System.Windows.Forms.DialogResult.OK Then
            startSearchPath = fbd.SelectedPath
            My.Application.Log.WriteEntry("CercaTavoleInCartella " & startSearchPath & " " & Now, System.Diagnostics.TraceEventType.Information)
            ScriviNelLog("CercaTavoleInCartella " & startSearchPath & " " & Now)
            'Aggiungo la cartella di con -- nome = percorso relativo
            'anche vuoti
            Form1.siStatus.Caption = Form1.msgUpdatingInvTree
            ''''''''''''''''''''''''''''''''''''''''''''
            Dim fileName As String = ""
            ' The root node shows the full chosen path, not only the folder name, with an empty
            ' description.
            Dim Values() As Object = {startSearchPath, fileName}
            Dim fileNodeRoot As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
            Dim treeListSubNode As DevExpress.XtraTreeList.Nodes.TreeListNode = InvTree.AppendNode(Values, fileNodeRoot)
            treeListSubNode.StateImageIndex = IndiceImmagine(".folder")
            treeListSubNode.Tag = "FOLDER$NOIDW$" & startSearchPath
            scanSubfolders(startSearchPath, treeListSubNode)

            treeListSubNode.Expanded = True
            InvTree.EndUnboundLoad()

            ' Hide the root node's indicator
            InvTree.OptionsView.ShowIndicator = False

            ' Force all nodes to be read only.
            InvTree.OptionsBehavior.Editable = False
            loadMode = strLoadMode
            Form1.siStatus.Caption = Form1.msgReady
        End If
    End Sub
    ''' <summary>
    ''' Scans startSearchPath, which has to be set beforehand, into a new root folder node showing
    ''' the full path. Any node already showing that text refuses the load with
    ''' msgFolderAlreadyLoaded in errMsg. Problems with single files don't reach errMsg;
    ''' scanSubfolders appends them to errMsgVerifica.
    ''' </summary>
    Public Sub CercaTavoleInCartella(ByRef errMsg As String)
        'SE PRESENTE LO SVUOTO??-----------------------
        Dim fileName As String = ""
        Dim lista As ArrayList
        Dim fileNodeRoot As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        errMsg = ""
        lista = Nothing
        If FindInTree(startSearchPath, lista) Then
            'File trovato in struttura dati
            errMsg = msgFolderAlreadyLoaded
            Exit Sub
        End If
        ''------------------------------------------
        Dim Values() As Object = {startSearchPath, fileName}
        Dim treeListSubNode As DevExpress.XtraTreeList.Nodes.TreeListNode = InvTree.AppendNode(Values, fileNodeRoot)
        treeListSubNode.StateImageIndex = IndiceImmagine(".folder")
        ' FOLDER$ keeps the preview from treating the node as a file, and $NOIDW keeps it
        ' unchecked.
        treeListSubNode.Tag = "FOLDER$NOIDW$" & startSearchPath
        scanSubfolders(startSearchPath, treeListSubNode)

        ' Only the root is expanded here; scanSubfolders expands each folder it fills.
        treeListSubNode.Expanded = True
        InvTree.EndUnboundLoad()

        ' Hide the root node's indicator
        InvTree.OptionsView.ShowIndicator = False

        ' Force all nodes to be read only.
        InvTree.OptionsBehavior.Editable = False

    End Sub
    ''' <summary>
    ''' Model-based folder scan: a checked node for each .ipt, .iam or .ipn that has a same-named
    ''' .idw beside it and passes FileValido, then a folder node per subfolder except OldVersions,
    ''' filled by scanSubfolders. Its nodes carry three values: name, drawing icon and description.
    ''' </summary>
    Private Sub scanSubfolders_00(ByVal FolderLocation As String, ByVal parentNode As DevExpress.XtraTreeList.Nodes.TreeListNode)


        Dim invFullFileName As String
        Dim invFullFileExtension As String
        Dim errMsgFile As String
        For Each invFullFileName In My.Computer.FileSystem.GetFiles(FolderLocation)
            ' Verify if it is an Inventor file.
            Try
                invFullFileExtension = Path.GetExtension(invFullFileName)
                ' The upper-cased extension is searched as text inside the bracketed list, so
                ' ".IAM" matches "<.IPT><.IAM><.IPN>".
                If ("<.IPT><.IAM><.IPN>").Contains(invFullFileExtension.ToUpper()) Then
                    If System.IO.File.Exists(invFullFileName.Replace(invFullFileExtension, ".idw")) Then
                        'controllo validità file chimando lato server
                        errMsgFile = ""
                        If FileValido(invFullFileName, errMsgFile) Then

                            Dim strInvName As String = ""
                            '''''''''''''''''''''''''''''''''''''''''''
                            ' Add root node (and get reference).
                            Dim stateIdwImg As Image = icoConv.Images.Item(IndiceImmagine(".IDW"))
                            Dim Values() As Object = {System.IO.Path.GetFileName(invFullFileName), stateIdwImg, strInvName}
                            Dim treeListRootNode As DevExpress.XtraTreeList.Nodes.TreeListNode = InvTree.AppendNode(Values, parentNode)
                            treeListRootNode.StateImageIndex = IndiceImmagine(UCase(invFullFileExtension))
                            treeListRootNode.Tag = "CAD$IDW$" & invFullFileName
                            treeListRootNode.Checked = True
                            totCheckedIdw += 1
                            totIdw += 1
                            'aggiunta utente
                            'Log lista file
                            If Not ListaFileCad.Contains(System.IO.Path.GetFileName(invFullFileName)) Then
                                ListaFileCad.Add(System.IO.Path.GetFileName(invFullFileName), invFullFileName)
                            End If
                            '''''''''''''''''''''''''''''''
                        Else
                            If errMsgFile <> "" Then
                                If errMsgVerifica = "" Then
                                    errMsgVerifica = "Ricerca terminata con errori: " & vbCrLf & errMsgFile
                                Else
                                    errMsgVerifica = errMsgVerifica & vbCrLf & errMsgFile
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As System.Exception

            End Try
        Next
        For Each subFile As String In My.Computer.FileSystem.GetDirectories(FolderLocation)
            If Not subFile Like "*[\/]OldVersions" Then
                Try
                    Dim strInvName As String = ""
                    Dim stateIdwImg As Image = icoConv.Images.Item(IndiceImmagine(".empty"))
                    Dim Values() As Object = {System.IO.Path.GetFileName(subFile), stateIdwImg, strInvName}
                    Dim treeListSubNode As DevExpress.XtraTreeList.Nodes.TreeListNode = InvTree.AppendNode(Values, parentNode)
                    treeListSubNode.StateImageIndex = IndiceImmagine(".folder")
                    treeListSubNode.Tag = "FOLDER$NOIDW$" & subFile
                    scanSubfolders(subFile, treeListSubNode)
                Catch ex As System.Exception

                End Try
            End If
        Next
    End Sub
    ''' <summary>
    ''' Fills parentNode with the drawings in FolderLocation and then a folder node per subfolder,
    ''' recursing depth first. Hidden files are passed over. Each drawing that passes FileValido
    ''' becomes a checked, counted CAD$IDW$ node with its description in column 1 and an unchecked
    ''' child per referenced document. A drawing that fails adds its message to errMsgVerifica; an
    ''' exception on one file is logged and the scan goes on.
    ''' </summary>
    Private Sub scanSubfolders(ByVal FolderLocation As String, ByVal parentNode As DevExpress.XtraTreeList.Nodes.TreeListNode)
        Dim invFullFileName As String
        Dim invFullFileExtension As String
        'Add missing children
        Dim errMsgFile As String
        For Each invFullFileName In My.Computer.FileSystem.GetFiles(FolderLocation)
            ' Verify if it is an Inventor file.
            Dim attributiFile As FileAttributes
            attributiFile = File.GetAttributes(invFullFileName)
            ' The Hidden bit is masked out of the combined attributes, so a hidden file is skipped
            ' whatever other attributes it has.
            If (attributiFile And FileAttributes.Hidden) <> FileAttributes.Hidden Then
                Try
                    invFullFileExtension = Path.GetExtension(invFullFileName)
                    ' The upper-cased extension is searched inside "<.IDW>", so ".idw" and ".IDW"
                    ' both pass.
                    If ("<.IDW>").Contains(invFullFileExtension.ToUpper()) Then
                        'controllo validità file chimando lato server
                        errMsgFile = ""
                        'FIX 1.0.0.8 Get valid Inv Doc
                        If FileValido(invFullFileName, errMsgFile) Then
                            Dim strInvName As String = ""
                            'get part number
                            Dim listaProp As Object
                            ' Opens the drawing's properties; element 1 of "part
                            ' number;description" fills column 1.
                            listaProp = GetInventorPropertyValue(invFullFileName, "Part number;Description")
                            Dim vetPrp() As String
                            vetPrp = listaProp.ToString.Split(";"c)
                            strInvName = vetPrp(1)
                            '''''''
                            ' Add root node (and get reference).
                            Dim Values() As Object = {Path.GetFileName(invFullFileName), strInvName}
                            Dim treeListRootNode As DevExpress.XtraTreeList.Nodes.TreeListNode = InvTree.AppendNode(Values, parentNode)
                            treeListRootNode.StateImageIndex = IndiceImmagine(UCase(invFullFileExtension))
                            treeListRootNode.Tag = "CAD$IDW$" & invFullFileName
                            treeListRootNode.Checked = True
                            totCheckedIdw += 1
                            totIdw += 1
                            'aggiunta utente
                            'Log lista file
                            If Not ListaFileCad.Contains(Path.GetFileName(invFullFileName)) Then
                                ListaFileCad.Add(Path.GetFileName(invFullFileName), invFullFileName)
                            End If
                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            'FIX 1.0.0.4 Add missing REF Children
                            AddDrawingReferencedDocuments(invFullFileName, treeListRootNode)
                            ''''''''''''''''''''''''''
                        ElseIf errMsgFile <> "" Then
                            If errMsgVerifica = "" Then
                                errMsgVerifica = msgFolderAssemblyBrowseWithErrors & " " & vbCrLf & errMsgFile
                            Else
                                errMsgVerifica = errMsgVerifica & vbCrLf & errMsgFile
                            End If
                        End If
                    End If
                Catch ex As System.Exception
                    ScriviNelLog("ScanSubfolders " & ex.Message & " " & Now)
                End Try
            End If
        Next
        For Each subFile As String In My.Computer.FileSystem.GetDirectories(FolderLocation)
            ' Like with [\/] accepts either slash before a final OldVersions, so
            ' C:\proj\OldVersions is skipped while C:\proj\OldVersionsX is scanned. Folders are
            ' added even when empty.
            If Not subFile Like "*[\/]OldVersions" Then
                Try
                    Dim strInvName As String = ""
                    Dim Values() As Object = {Path.GetFileName(subFile), strInvName}
                    Dim treeListSubNode As DevExpress.XtraTreeList.Nodes.TreeListNode = InvTree.AppendNode(Values, parentNode)
                    treeListSubNode.StateImageIndex = IndiceImmagine(".folder")
                    treeListSubNode.Tag = "FOLDER$NOIDW$" & subFile
                    scanSubfolders(subFile, treeListSubNode)
                Catch ex As System.Exception
                End Try
            End If
        Next
        ' Expanded after its children are added; each recursion expands its own folder.
        parentNode.Expanded = True
    End Sub
    ''' <summary>
    ''' Empties the tree, ListaFileCad and both counters and clears the preview; the columns stay.
    ''' </summary>
    Private Sub deleteAllNodesMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
        If item Is Nothing Then Exit Sub
        InvTree.Nodes.Clear()
        ListaFileCad.Clear()
        totCheckedIdw = 0
        totIdw = 0
        PictureEdit1.Image = Nothing
    End Sub
    ''' <summary>
    ''' Exports through the translator add-in found by its ID rather than SaveAs:
    ''' HasSaveCopyAsOptions fills the options map, which is adjusted, the output path goes into a
    ''' data medium, and SaveCopyAs writes the file. The swap, the optional save, the first-drawing
    ''' rule and the error path follow convertiInDWG.
    ''' </summary>
    Private Sub convertiInDWFx(ByVal nomeFile As String, ByVal orCart As Inventor.DrawingDocument, ByVal invApp As Inventor.Application, ByRef esecuzioneOk As Boolean)
        ScriviNelLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & nomeFile & " " & Now)
        Dim lcSilentOperation As Boolean
        Dim appDocument As Inventor.DrawingDocument
        Dim sFileName As String = ""
        Dim oTransGeom As Inventor.TranslatorAddIn
        Dim oContext As Inventor.TranslationContext
        Dim oOptions As Inventor.NameValueMap
        Dim oDataMedium As Inventor.DataMedium
        Dim oSheetsOpts As Inventor.NameValueMap
        Dim oSheetOpts As Inventor.NameValueMap
        On Error GoTo trapError
        lcSilentOperation = invApp.SilentOperation
        invApp.SilentOperation = True
        appDocument = invApp.Documents.Open(nomeFile, True)
        If chkSostiuisciCart.Checked Then
            SostiuisciCartiglio(orCart, appDocument, invApp)
        End If
        ' The name comes from the open document's path: C:\p\Frame.idw gives C:\p\Frame.dwfx, and
        ' destFolder then replaces the directory if set.
        sFileName = appDocument.FullDocumentName.Replace(Path.GetExtension(appDocument.FullDocumentName), ".dwfx")
        If destFolder <> "" Then
            sFileName = Replace(sFileName, System.IO.Path.GetDirectoryName(sFileName), destFolder)
        End If
        oTransGeom = invApp.ApplicationAddIns.ItemById("{0AC6FD95-2F4D-42CE-8BE0-8AEA580399E4}")
        oContext = invApp.TransientObjects.CreateTranslationContext
        oContext.Type = Inventor.IOMechanismEnum.kFileBrowseIOMechanism
        oOptions = invApp.TransientObjects.CreateNameValueMap
        oDataMedium = invApp.TransientObjects.CreateDataMedium

        ' Options are changed only when the add-in reports them; otherwise SaveCopyAs gets the map
        ' as created.
        If oTransGeom.HasSaveCopyAsOptions(appDocument, oContext, oOptions) Then
            ' 0 switches off launching a viewer after publishing.
            oOptions.Value("Launch_Viewer") = 0

            If TypeOf appDocument Is Inventor.DrawingDocument Then
                oOptions.Value("Publish_Mode") = Inventor.DWFPublishModeEnum.kCustomDWFPublish
                ' With Publish_All_Sheets at 1 every sheet of the drawing is published. The Sheets
                ' map below counts only at 0.
                oOptions.Value("Publish_All_Sheets") = 1
                oSheetsOpts = invApp.TransientObjects.CreateNameValueMap
                oSheetOpts = invApp.TransientObjects.CreateNameValueMap
                oSheetOpts.Add("Name", "Sheet:1")
                oSheetOpts.Add("3DModel", True)
                oSheetsOpts.Value("Sheet1") = oSheetOpts
                oSheetOpts = invApp.TransientObjects.CreateNameValueMap
                oSheetOpts.Add("Name", "Sheet3:3")
                oSheetOpts.Add("3DModel", False)
                oSheetsOpts.Value("Sheet2") = oSheetOpts
                oOptions.Value("Sheets") = oSheetsOpts
            End If
        End If
        oDataMedium.FileName = sFileName
        oTransGeom.SaveCopyAs(appDocument, oContext, oOptions, oDataMedium)

        If chkSaveNewCart.Checked And chkSostiuisciCart.Checked Then
            appDocument.Save()
        End If
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''
        'Cartiglio, controllo primo documentop
        If primoDisegno Is Nothing Then
            primoDisegno = appDocument
        ElseIf Not appDocument Is primoDisegno Then
            appDocument.Close(True)
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        invApp.SilentOperation = lcSilentOperation
        On Error GoTo 0
        Exit Sub

trapError:
        MsgBox(msgConversionAbortedInventorStop, MsgBoxStyle.Critical)
        ScriviNelLog(Err.Number & " " & Err.Description & " " & Now)
        ScriviNelLog(msgConversionAbortedInventorStop & " " & Now)
        esecuzioneOk = False
    End Sub
    ''' <summary>
    ''' Same steps as convertiInDWFx, with a .dwf output name.
    ''' </summary>
    Private Sub convertiInDWF(ByVal nomeFile As String, ByVal orCart As Inventor.DrawingDocument, ByVal invApp As Inventor.Application, ByRef esecuzioneOk As Boolean)
        ScriviNelLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & nomeFile & " " & Now)

        Dim lcSilentOperation As Boolean
        Dim appDocument As Inventor.DrawingDocument
        Dim sFileName As String = ""
        Dim oTransGeom As Inventor.TranslatorAddIn
        Dim oContext As Inventor.TranslationContext
        Dim oOptions As Inventor.NameValueMap
        Dim oDataMedium As Inventor.DataMedium
        Dim oSheetsOpts As Inventor.NameValueMap
        Dim oSheetOpts As Inventor.NameValueMap
        On Error GoTo trapError
        lcSilentOperation = invApp.SilentOperation
        invApp.SilentOperation = True
        appDocument = invApp.Documents.Open(nomeFile, True)
        If chkSostiuisciCart.Checked Then
            SostiuisciCartiglio(orCart, appDocument, invApp)
        End If
        sFileName = appDocument.FullDocumentName.Replace(Path.GetExtension(appDocument.FullDocumentName), ".dwf")
        If destFolder <> "" Then
            sFileName = Replace(sFileName, System.IO.Path.GetDirectoryName(sFileName), destFolder)
        End If
        oTransGeom = invApp.ApplicationAddIns.ItemById("{0AC6FD95-2F4D-42CE-8BE0-8AEA580399E4}")
        oContext = invApp.TransientObjects.CreateTranslationContext
        oContext.Type = Inventor.IOMechanismEnum.kFileBrowseIOMechanism
        oOptions = invApp.TransientObjects.CreateNameValueMap
        oDataMedium = invApp.TransientObjects.CreateDataMedium

        If oTransGeom.HasSaveCopyAsOptions(appDocument, oContext, oOptions) Then
            oOptions.Value("Launch_Viewer") = 0

            If TypeOf appDocument Is Inventor.DrawingDocument Then
                oOptions.Value("Publish_Mode") = Inventor.DWFPublishModeEnum.kCustomDWFPublish
                ' Every sheet is published, as in the DWFx export.
                oOptions.Value("Publish_All_Sheets") = 1
                oSheetsOpts = invApp.TransientObjects.CreateNameValueMap
                oSheetOpts = invApp.TransientObjects.CreateNameValueMap
                oSheetOpts.Add("Name", "Sheet:1")
                oSheetOpts.Add("3DModel", True)
                oSheetsOpts.Value("Sheet1") = oSheetOpts
                oSheetOpts = invApp.TransientObjects.CreateNameValueMap
                oSheetOpts.Add("Name", "Sheet3:3")
                oSheetOpts.Add("3DModel", False)
                oSheetsOpts.Value("Sheet2") = oSheetOpts
                oOptions.Value("Sheets") = oSheetsOpts
            End If
        End If
        oDataMedium.FileName = sFileName
        oTransGeom.SaveCopyAs(appDocument, oContext, oOptions, oDataMedium)

        If chkSaveNewCart.Checked And chkSostiuisciCart.Checked Then
            appDocument.Save()
        End If
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''
        'Cartiglio, controllo primo documentop
        If primoDisegno Is Nothing Then
            primoDisegno = appDocument
        ElseIf Not appDocument Is primoDisegno Then
            appDocument.Close(True)
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        invApp.SilentOperation = lcSilentOperation
        On Error GoTo 0
        Exit Sub

trapError:
        MsgBox(msgConversionAbortedInventorStop, MsgBoxStyle.Critical)
        ScriviNelLog(Err.Number & " " & Err.Description & " " & Now)
        ScriviNelLog(msgConversionAbortedInventorStop & " " & Now)
        esecuzioneOk = False
    End Sub

    ''' <summary>
    ''' Picks the .idw that supplies the new title block; Cancel or an empty name leaves ButtonEdit1
    ''' as it was.
    ''' </summary>
    Private Sub ButtonEdit1_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles ButtonEdit1.ButtonClick
        Dim inputDialog As New OpenFileDialog
        inputDialog.Filter = "tavole inventor (*.idw)|*.idw"
        inputDialog.RestoreDirectory = True
        inputDialog.Title = "Seleziona nuovo cartiglio"
        If inputDialog.ShowDialog = DialogResult.OK Then
            If inputDialog.FileName <> "" Then
                ButtonEdit1.Text = inputDialog.FileName
            End If
        End If
    End Sub
    ''' <summary>
    ''' Replaces the title block and border on every sheet of oTargetDoc with those on oSourceDoc's
    ''' active sheet. The source sheet is copied into the target to bring its definitions over, the
    ''' copy is deleted, each sheet gets the new title block and border, and the other definitions
    ''' are deleted, keeping "ISO".
    ''' </summary>
    Public Sub SostiuisciCartiglio(ByVal oSourceDoc As Inventor.DrawingDocument, ByVal oTargetDoc As Inventor.DrawingDocument, ByVal ThisApplication As Inventor.Application)
        ' Under Resume Next a failing step is skipped and the rest still runs, such as deleting a
        ' title block or border that a sheet does not have. Only a failed copy of the new title
        ' block and border is raised to the caller.
        On Error Resume Next
        Dim oSheet As Inventor.Sheet
        Dim oNewSheet As Inventor.Sheet

        ' Only the active sheet's title block and its definition are removed here; the other
        ' sheets lose theirs in the loop below.
        oSheet = oTargetDoc.ActiveSheet

        ' Get a reference to the current title block definition of the target document
        Dim OldTitleName As String = oSheet.TitleBlock.Definition.Name
        ' Delete the current title block and its definition
        oSheet.TitleBlock.Delete()
        oTargetDoc.TitleBlockDefinitions(OldTitleName).Delete()

        ' Copy the first sheet of the source to the first sheet of the target
        oNewSheet = oSourceDoc.ActiveSheet.CopyTo(oTargetDoc)

        ' Get a reference to the title block definition and border definition of the copied blocks
        Dim oTitleBlockDef As Inventor.TitleBlockDefinition
        ' The definitions are read from the copied sheet, now inside the target document, and are
        ' still used after the copy is deleted.
        oTitleBlockDef = oNewSheet.TitleBlock.Definition
        Dim oBorderDef As Inventor.BorderDefinition
        oBorderDef = oNewSheet.Border.Definition
        ' Without both copied definitions the swap can't be made: the error goes to the caller,
        ' which then saves nothing.
        If oTitleBlockDef Is Nothing Or oBorderDef Is Nothing Then
            On Error GoTo 0
            Err.Raise(5)
        End If

        ' Delete the copied sheet from the target document
        oNewSheet.Delete()

        Dim oOldTitleBlockDefs As New Collection

        ' Replace the title block and border of all other sheets with the those of the first sheet
        For Each oSheet In oTargetDoc.Sheets
            ' Make sure the target sheet is active
            oSheet.Activate()

            ' Delete the title block
            oSheet.TitleBlock.Delete()

            ' Add the new title block to the target sheet
            oSheet.AddTitleBlock(oTitleBlockDef)

            ' Delete the border
            oSheet.Border.Delete()

            ' Add the new border to the target sheet
            oSheet.AddBorder(oBorderDef)

        Next 'each sheet

        'Bring Inventor application to the front
        SetFocus(ThisApplication.MainFrameHWND)
        ' Delete the old title blocks if they are not used anywhere
        Dim oTB As Inventor.TitleBlockDefinition
        For Each oTB In oTargetDoc.TitleBlockDefinitions
            ' A delete that fails is skipped under Resume Next and the loop goes on.
            If Not ((oTB.Name = oTitleBlockDef.Name) Or (oTB.Name = "ISO")) Then 'predefined not cancellable by user
                oTB.Delete()
            End If
        Next

        ' Delete all unused border definitions
        Dim OBDef As Inventor.BorderDefinition
        ' Only the border definition just applied is kept, matched by name.
        For Each OBDef In oTargetDoc.BorderDefinitions
            If OBDef.Name <> oBorderDef.Name Then
                OBDef.Delete()
            End If
        Next

        '''''''''''''''''''''''''''''''''''''''''''''
        ' FIX 1.0.0.31, update standard style
        oTargetDoc.StylesManager.ActiveStandardStyle.UpdateFromGlobal()
        ' ''''''''''''''''''''''''''''''''''''''''''''''
    End Sub
    ''' <summary>
    ''' Re-applies the enabled state of the swap controls whenever the box changes.
    ''' </summary>
    Private Sub chkSostiuisciCart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSostiuisciCart.CheckedChanged
        AttivaCambioCartiglio()
    End Sub
    ''' <summary>
    ''' The swap controls are usable only while chkSostiuisciCart is checked; the Elabora button
    ''' then also needs chkSaveNewCart, as AttivaTastoElaboraConversione decides.
    ''' </summary>
    Public Sub AttivaCambioCartiglio()
        If chkSostiuisciCart.Checked Then
            chkSaveNewCart.Enabled = True
            ButtonEdit1.Enabled = True
            lblSostituisciCart.Enabled = True
            btnSostituisciCart.Enabled = True

            AttivaTastoElaboraConversione()
        Else
            chkSaveNewCart.Enabled = False
            ButtonEdit1.Enabled = False
            lblSostituisciCart.Enabled = False
            btnSostituisciCart.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Swaps the title block in every checked drawing and saves it, without converting. It attaches
    ''' to or starts Inventor, opens the chosen title-block file invisibly, walks the tree with
    ''' "cambiaCart" and closes that file; with no file chosen it warns and returns.
    ''' </summary>
    Private Sub btnSostituisciCart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSostituisciCart.Click

        If ButtonEdit1.Text <> "" Then
            On Error Resume Next
            Dim inventorApp As Inventor.Application

            inventorApp = GetObject(, "Inventor.Application")
            If Err.Number <> 0 Then
                inventorApp = CreateObject("Inventor.Application", "")
                inventorApp.Visible = True
            End If
            On Error GoTo 0
            Dim orCart As Inventor.DrawingDocument = Nothing
            Dim sFullFileName As String = ButtonEdit1.Text
            orCart = inventorApp.Documents.Open(sFullFileName, False)
            Dim conversioneOK As Boolean = True
            ' Every checked drawing is swapped, also those a conversion before has handled.
            listaElaborati = New ArrayList
            ' In "cambiaCart" mode ScorriNodi calls ElaboraCambioCartiglio, which never lowers
            ' conversioneOK, so the walk covers the whole tree.
            ScorriNodi(InvTree.Nodes, "cambiaCart", inventorApp, orCart, conversioneOK)
            'Chiudi cartiglio
            If Not orCart Is Nothing Then orCart.Close(False)
        Else
            MsgBox("Selezionare il file contenente il nuovo cartiglio", MsgBoxStyle.Exclamation)
            ButtonEdit1.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Opens one drawing visibly in the running Inventor, or in a new visible one, swaps its title
    ''' block, saves it and closes it. Errors from the swap aren't trapped here.
    ''' </summary>
    Public Sub ElaboraCambioCartiglio(ByVal nomeFile As String, ByVal orCart As Inventor.DrawingDocument)
        On Error Resume Next
        Dim inventorApp As Inventor.Application

        inventorApp = GetObject(, "Inventor.Application")
        If Err.Number <> 0 Then
            inventorApp = CreateObject("Inventor.Application", "")
            inventorApp.Visible = True
        End If
        On Error GoTo 0
        Dim appDocument As Inventor.DrawingDocument
        appDocument = inventorApp.Documents.Open(nomeFile, True)
        SostiuisciCartiglio(orCart, appDocument, inventorApp)
        appDocument.Save()
        appDocument.Close(True)
    End Sub
    ''' <summary>
    ''' The Elabora button needs chkSaveNewCart, since the swap-only run always saves the drawings.
    ''' </summary>
    Public Sub AttivaTastoElaboraConversione()
        If chkSaveNewCart.Checked Then
            btnSostituisciCart.Enabled = True
        Else
            btnSostituisciCart.Enabled = False
        End If
    End Sub
    Private Sub chkSaveNewCart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaveNewCart.CheckedChanged
        AttivaTastoElaboraConversione()
    End Sub
    ''' <summary>
    ''' Searches every node's column 0 text for strToFind, returns the matches in lista and True
    ''' when there is at least one. The load methods use it to refuse a file or folder whose name is
    ''' already shown.
    ''' </summary>
    Private Function FindInTree(ByVal strToFind As String, ByRef lista As ArrayList) As Boolean
        Dim myTreeOp As TreeListOperationFindNodeByText = New TreeListOperationFindNodeByText(InvTree.Columns(0), strToFind, True)
        InvTree.NodesIterator.DoOperation(myTreeOp)
        lista = myTreeOp.listaNodi
        If lista.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Renders a fresh image of the model instead of the stored thumbnail: a camera set to the iso
    ''' top-right view and fitted to the document's geometry draws an image sized to PictureEdit1.
    ''' </summary>
    Public Sub VisualizzaThumbnailEvo(ByVal nomeFile As String)
        Dim invApp As Inventor.ApprenticeServerComponent = New Inventor.ApprenticeServerComponentClass
        Dim doc As Inventor.ApprenticeServerDocument = invApp.Open(nomeFile)


        Dim camera As Inventor.Camera = invApp.TransientObjects.CreateCamera()
        camera.SceneObject = doc.ComponentDefinition
        camera.ViewOrientationType = Inventor.ViewOrientationTypeEnum.kIsoTopRightViewOrientation
        camera.Fit()
        camera.Apply()

        Dim strongImage As stdole.IPictureDisp = camera.CreateImage(PictureEdit1.Width, PictureEdit1.Height)
        PictureEdit1.Image = VB6.IPictureDispToImage(strongImage)
        PictureEdit1.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze


    End Sub
    Private Sub PictureEdit1_ClientSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureEdit1.ClientSizeChanged

    End Sub
    ''' <summary>
    ''' Tests that Apprentice Server can open the file. A failed open is logged, sets errMsg to the
    ''' cannot-load text with the path on its own line, and returns False; otherwise the result is
    ''' True with errMsg left as it was.
    ''' </summary>
    Public Function FileValido(ByVal fullFileName As String, ByRef errMsg As String) As Boolean
        ScriviNelLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & fullFileName & " " & Now)
        Dim invApp As Inventor.ApprenticeServerComponent = New Inventor.ApprenticeServerComponent
        Dim invAssembly As Inventor.ApprenticeServerDocument = Nothing
        Try
            invAssembly = invApp.Open(fullFileName)
        Catch ex As System.Exception
            ScriviNelLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & " open file " & fullFileName & " " & ex.Message & " " & Now)
        End Try
        If invAssembly Is Nothing Then
            errMsg = msgImpossibleLoadFile & " " & vbCrLf & fullFileName & vbCrLf & msgFileNewerVersionThanActiveInventor
            My.Application.Log.WriteEntry(msgImpossibleLoadFile & " " & fullFileName & " " & msgFileNewerVersionThanActiveInventor & " " & Now, TraceEventType.Information)
            ScriviNelLog(msgImpossibleLoadFile & " " & fullFileName & " " & msgFileNewerVersionThanActiveInventor & " " & Now)
            Return False
        End If
        Dim okForVersion As Boolean = False
        If okForVersion Then
            Dim fileSwVersion As String = invAssembly.SoftwareVersionSaved.DisplayVersion
            Dim ActiveInventorVersion As String = invApp.SoftwareVersion.DisplayVersion
            If Not fileSwVersion = ActiveInventorVersion Then
                errMsg = msgFileVersion & " " & invAssembly.SoftwareVersionSaved.DisplayVersion & " " & msgActiveInventorVersionDifferent & " " & invApp.SoftwareVersion.DisplayVersion
                My.Application.Log.WriteEntry(msgFileVersion & " " & invAssembly.SoftwareVersionSaved.DisplayVersion & " " & msgActiveInventorVersionDifferent & " " & invApp.SoftwareVersion.DisplayVersion & " " & Now, TraceEventType.Information)
                ScriviNelLog(msgFileVersion & " " & invAssembly.SoftwareVersionSaved.DisplayVersion & " " & msgActiveInventorVersionDifferent & " " & invApp.SoftwareVersion.DisplayVersion & " " & Now)
                ' Close the apprentice document.
                invAssembly.Close()
                ' Close the apprentice server.
                invApp.Close()
                invApp = Nothing
                Return False
            End If
        End If
        Return True
    End Function

    Public Sub ScriviNelLog(ByVal messaggio As String)
        logdirtmp = My.Computer.FileSystem.CombinePath(System.IO.Path.GetTempPath, "todotlog")
        If Not System.IO.Directory.Exists(logdirtmp) Then
            System.IO.Directory.CreateDirectory(logdirtmp)
        End If
        Dim logFullName As String = My.Computer.FileSystem.CombinePath(logdirtmp, "logtodottmp.log")
        Dim sw As StreamWriter
        If Not System.IO.File.Exists(logFullName) Then
            sw = System.IO.File.CreateText(logFullName)
            sw.WriteLine(messaggio)
            sw.Flush()
            sw.Close()
        Else
            sw = New IO.StreamWriter(logFullName, True)
            sw.WriteLine(messaggio)
            sw.Flush()
            sw.Close()
        End If
    End Sub

    Public Sub ControlloSilentMode(ByVal invapp As Inventor.Application)
        ScriviNelLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & Now)
        Dim dmpfullname As String
        dmpfullname = My.Computer.FileSystem.CombinePath(System.IO.Path.GetTempPath, "todotlog\todot_dump.tmp")
        If System.IO.File.Exists(dmpfullname) Then
            Dim sDelimiter As String = "="
            Dim sFields() As String
            Using oParser As New FileIO.TextFieldParser(dmpfullname)
                With oParser
                    .SetDelimiters(New String() {sDelimiter})
                    Do While Not oParser.EndOfData
                        sFields = oParser.ReadFields()
                        ' Lines are split at "="; only "False" turns silent mode off, any other
                        ' value on a SilentOperation line turns it on.
                        If sFields(0) = "SilentOperation" Then
                            If sFields(1) = "False" Then
                                invapp.SilentOperation = False
                            Else
                                invapp.SilentOperation = True
                            End If
                        End If
                    Loop
                End With
            End Using
        Else
            ' Written in append mode, but the file doesn't exist on this branch, so it holds this
            ' one line.
            My.Computer.FileSystem.WriteAllText(dmpfullname, "SilentOperation=" & invapp.SilentOperation.ToString, True)
        End If
    End Sub
    ''' <summary>
    ''' Adds an unchecked CAD$NOIDW$ child for every document the drawing references, named without
    ''' extension, and registers that name in ListaFileCad so the preview can find the path. The
    ''' drawing node is then collapsed.
    ''' </summary>
    Public Sub AddDrawingReferencedDocuments(ByVal idwFullFileName As String, ByVal nodo As DevExpress.XtraTreeList.Nodes.TreeListNode)
        ScriviNelLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & Now)
        ' Start Apprentice Server
        Dim invApp As Inventor.ApprenticeServerComponent = New Inventor.ApprenticeServerComponent
        Dim Document As Inventor.ApprenticeServerDocument
        Document = invApp.Open(idwFullFileName)
        ' The versions are read only for the log line.
        Dim fileSwVersion As String = Document.SoftwareVersionSaved.DisplayVersion
        Dim ActiveInventorVersion As String = invApp.SoftwareVersion.DisplayVersion
        ScriviNelLog("swVersion " & ActiveInventorVersion & " fileVersion " & fileSwVersion & " " & Now)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim doc As Inventor.ApprenticeServerDocument
        Dim strFileName As String = ""
        ScriviNelLog("AllReferencedDocuments " & Now)
        For Each doc In Document.AllReferencedDocuments
            strFileName = doc.FullFileName
            Dim invName As String = System.IO.Path.GetFileNameWithoutExtension(strFileName)
            Dim invExt As String = System.IO.Path.GetExtension(strFileName)
            Dim cdf As String = ""
            Dim Values() As Object = {invName, cdf}
            Dim invTreeNode As DevExpress.XtraTreeList.Nodes.TreeListNode = InvTree.AppendNode(Values, nodo)
            invTreeNode.StateImageIndex = IndiceImmagine(UCase(System.IO.Path.GetExtension(strFileName)))
            invTreeNode.Tag = "CAD$NOIDW$" & strFileName
            invTreeNode.Checked = False
            If Not ListaFileCad.Contains(invName) Then
                ListaFileCad.Add(invName, strFileName)
            End If
        Next
        Document.Close()
        nodo.Expanded = False
        invApp.Close()
        invApp = Nothing
    End Sub
    ''' <summary>
    ''' Saves the bitmap and a grey copy as PNGs in logdirtmp, named nome plus _s_color and _s_bw.
    ''' Grey uses the weights 0.299, 0.587 and 0.114, which add up to 1, so the result fits a Byte.
    ''' Example: pure red 255,0,0 gives 76.245, stored as 76; pure green gives 149.685, stored as
    ''' 150.
    ''' </summary>
    Public Sub ConvertToBW(ByVal colorBitmap As Bitmap, ByVal nome As String)
        colorBitmap.Save(My.Computer.FileSystem.CombinePath(logdirtmp, nome & "_s_color.png"))
        Dim bwBitmap As New Drawing.Bitmap(colorBitmap)
        Dim grey As Byte
        For x As Integer = 0 To colorBitmap.Width - 1
            For y As Integer = 0 To colorBitmap.Height - 1
                grey = bwBitmap.GetPixel(x, y).R * 0.299 + _
                       bwBitmap.GetPixel(x, y).G * 0.587 + _
                       bwBitmap.GetPixel(x, y).B * 0.114
                bwBitmap.SetPixel(x, y, System.Drawing.Color.FromArgb(grey, grey, grey))
            Next

        Next
        bwBitmap.Save(My.Computer.FileSystem.CombinePath(logdirtmp, nome & "_s_bw.png"))
    End Sub
    ''' <summary>
    ''' Switching to another load mode while nodes are present asks first. OK clears the nodes and
    ''' counters, and ListaFileCad with them; cancel returns okLoad False and changes nothing. Then
    ''' the drawing and presentation columns are removed and the two folder-mode columns are set.
    ''' </summary>
    Public Sub SetLoadFromFolder(ByVal clikLoadMode As String, ByRef okLoad As Boolean)
        ' okLoad turns False only when the user cancels the clear.
        okLoad = True
        If loadMode <> "" AndAlso loadMode <> clikLoadMode Then
            If Me.InvTree.Nodes.Count > 0 Then
                Dim confirm As MsgBoxResult = MsgBox(Form1.msgConvClearOnNewTypeBrowse, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question)
                If confirm = MsgBoxResult.Ok Then
                    If InvTree.Columns.Count > 0 Then
                        InvTree.ClearNodes()
                        ListaFileCad.Clear()
                        loadMode = clikLoadMode
                        totCheckedIdw = 0
                        totIdw = 0
                    End If
                Else
                    okLoad = False
                    Exit Sub
                End If
            End If
            If Me.InvTree.Columns.Count > 0 Then
                If Not InvTree.Columns.Item(capTreeIpn) Is Nothing Then InvTree.Columns.Remove(InvTree.Columns.Item(capTreeIpn))
                If Not InvTree.Columns.Item(capTreeIdw) Is Nothing Then InvTree.Columns.Remove(InvTree.Columns.Item(capTreeIdw))
            End If
        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''
        InvTree.Columns.Add()
        InvTree.Columns(0).Caption = capTreeConvInv
        InvTree.Columns(0).Visible = True
        InvTree.Columns.Add()
        InvTree.Columns(1).Caption = capTreeDesc
        InvTree.Columns(1).Visible = True
    End Sub
    ''' <summary>
    ''' Closes the drawing kept open by the first conversion, with True as the skip-save flag, logs
    ''' a failure instead of raising it, and clears the field so the next run starts without one.
    ''' </summary>
    Public Sub chiudiPrimoDisegno()
        ScriviNelLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & Now)
        If primoDisegno IsNot Nothing Then
            Try
                primoDisegno.Close(True)
            Catch ex As System.Exception
                ScriviNelLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message & " " & Now)
            End Try

            primoDisegno = Nothing
        End If
    End Sub

End Class
