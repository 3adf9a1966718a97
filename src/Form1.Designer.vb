<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As New System.Resources.ResourceManager("ToDoT.Resource1", GetType(Form1).Assembly)
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage
        Me.fileRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.manualRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.gestioneDisegniPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.conversioniRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.iNew = New DevExpress.XtraBars.BarButtonItem
        Me.iOpen = New DevExpress.XtraBars.BarButtonItem
        Me.iSave = New DevExpress.XtraBars.BarButtonItem
        Me.iSaveAs = New DevExpress.XtraBars.BarButtonItem
        Me.iClose = New DevExpress.XtraBars.BarButtonItem
        Me.iExit = New DevExpress.XtraBars.BarButtonItem
        Me.iHelp = New DevExpress.XtraBars.BarButtonItem
        Me.iAbout = New DevExpress.XtraBars.BarButtonItem
        Me.iLoadFileCad = New DevExpress.XtraBars.BarButtonItem
        Me.iLoadDoc = New DevExpress.XtraBars.BarButtonItem
        Me.iCreateManual = New DevExpress.XtraBars.BarButtonItem
        Me.iOpenXls = New DevExpress.XtraBars.BarButtonItem
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox
        Me.iOpenPdf = New DevExpress.XtraBars.BarButtonItem
        Me.iPrint = New DevExpress.XtraBars.BarButtonItem
        Me.iMail = New DevExpress.XtraBars.BarButtonItem
        Me.iLoadFileCadConv = New DevExpress.XtraBars.BarButtonItem
        Me.iSearchFileCadConv = New DevExpress.XtraBars.BarButtonItem
        Me.iIDW_PDF = New DevExpress.XtraBars.BarButtonItem
        Me.iIDW_DXF = New DevExpress.XtraBars.BarButtonItem
        Me.iIDW_DWG = New DevExpress.XtraBars.BarButtonItem
        Me.iIDW_ADWG = New DevExpress.XtraBars.BarButtonItem
        Me.iIDW_DWF = New DevExpress.XtraBars.BarButtonItem
        Me.iIDW_DWFx = New DevExpress.XtraBars.BarButtonItem
        Me.rgbiSkins = New DevExpress.XtraBars.RibbonGalleryBarItem
        Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar
        Me.siStatus = New DevExpress.XtraBars.BarStaticItem
        Me.siInfo = New DevExpress.XtraBars.BarStaticItem
        Me.infoInventorVersion = New DevExpress.XtraBars.BarStaticItem
        Me.ribbonImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ribbonImageCollectionLarge = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.navBarControl = New DevExpress.XtraNavBar.NavBarControl
        Me.mailGroup = New DevExpress.XtraNavBar.NavBarGroup
        Me.organizerGroup = New DevExpress.XtraNavBar.NavBarGroup
        Me.inboxItem = New DevExpress.XtraNavBar.NavBarItem
        Me.outboxItem = New DevExpress.XtraNavBar.NavBarItem
        Me.draftsItem = New DevExpress.XtraNavBar.NavBarItem
        Me.calendarItem = New DevExpress.XtraNavBar.NavBarItem
        Me.tasksItem = New DevExpress.XtraNavBar.NavBarItem
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton
        Me.SplashScreenManager1 = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, Nothing, True, True)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.navBarControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.Images = Me.ribbonImageCollection
        Me.RibbonControl1.LargeImages = Me.ribbonImageCollectionLarge
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.Add(Me.RibbonPage1)
        Me.RibbonControl1.StatusBar = Me.RibbonStatusBar1
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.Add(Me.fileRibbonPageGroup)
        Me.RibbonPage1.Groups.Add(Me.manualRibbonPageGroup)
        Me.RibbonPage1.Groups.Add(Me.gestioneDisegniPageGroup)
        Me.RibbonPage1.Groups.Add(Me.conversioniRibbonPageGroup)
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "Home"
        '
        'fileRibbonPageGroup
        '
        Me.fileRibbonPageGroup.ItemLinks.Add(Me.iNew)
        Me.fileRibbonPageGroup.ItemLinks.Add(Me.iOpen)
        Me.fileRibbonPageGroup.ItemLinks.Add(Me.iSave)
        Me.fileRibbonPageGroup.ItemLinks.Add(Me.iSaveAs)
        Me.fileRibbonPageGroup.ItemLinks.Add(Me.iClose)
        Me.fileRibbonPageGroup.ItemLinks.Add(Me.iHelp)
        Me.fileRibbonPageGroup.ItemLinks.Add(Me.iAbout)
        Me.fileRibbonPageGroup.ItemLinks.Add(Me.iExit)
        Me.fileRibbonPageGroup.Name = "fileRibbonPageGroup"
        Me.fileRibbonPageGroup.Text = "ToDoT"
        '
        'manualRibbonPageGroup
        '
        Me.manualRibbonPageGroup.ItemLinks.Add(Me.iLoadFileCad)
        Me.manualRibbonPageGroup.ItemLinks.Add(Me.iLoadDoc)
        Me.manualRibbonPageGroup.ItemLinks.Add(Me.iCreateManual)
        Me.manualRibbonPageGroup.Name = "manualRibbonPageGroup"
        Me.manualRibbonPageGroup.Text = resources.GetString("inboxItem_Caption")
        '
        'gestioneDisegniPageGroup
        '
        Me.gestioneDisegniPageGroup.ItemLinks.Add(Me.iOpenXls)
        Me.gestioneDisegniPageGroup.ItemLinks.Add(Me.BarEditItem1)
        Me.gestioneDisegniPageGroup.ItemLinks.Add(Me.iOpenPdf)
        Me.gestioneDisegniPageGroup.ItemLinks.Add(Me.iPrint)
        Me.gestioneDisegniPageGroup.ItemLinks.Add(Me.iMail)
        Me.gestioneDisegniPageGroup.Name = "gestioneDisegniPageGroup"
        Me.gestioneDisegniPageGroup.Text = resources.GetString("outboxItem_Caption")
        '
        'conversioniRibbonPageGroup
        '
        Me.conversioniRibbonPageGroup.ItemLinks.Add(Me.iLoadFileCadConv)
        Me.conversioniRibbonPageGroup.ItemLinks.Add(Me.iSearchFileCadConv)
        Me.conversioniRibbonPageGroup.ItemLinks.Add(Me.iIDW_PDF)
        Me.conversioniRibbonPageGroup.ItemLinks.Add(Me.iIDW_DXF)
        Me.conversioniRibbonPageGroup.ItemLinks.Add(Me.iIDW_DWG)
        Me.conversioniRibbonPageGroup.ItemLinks.Add(Me.iIDW_ADWG)
        Me.conversioniRibbonPageGroup.ItemLinks.Add(Me.iIDW_DWF)
        Me.conversioniRibbonPageGroup.ItemLinks.Add(Me.iIDW_DWFx)
        Me.conversioniRibbonPageGroup.Name = "conversioniRibbonPageGroup"
        '
        'Ribbon items whose captions the constructor does not set
        '
        Me.iOpen.Caption = resources.GetString("iOpen_Caption")
        Me.iOpen.Hint = resources.GetString("iOpen_Hint")
        Me.iOpen.Name = "iOpen"
        Me.iSave.Caption = resources.GetString("iSave_Caption")
        Me.iSave.Hint = resources.GetString("iSave_Hint")
        Me.iSave.Name = "iSave"
        Me.iSaveAs.Caption = resources.GetString("iSaveAs_Caption")
        Me.iSaveAs.Hint = resources.GetString("iSaveAs_Hint")
        Me.iSaveAs.Name = "iSaveAs"
        Me.iClose.Caption = resources.GetString("iClose_Caption")
        Me.iClose.Hint = resources.GetString("iClose_Hint")
        Me.iClose.Name = "iClose"
        Me.iNew.Name = "iNew"
        Me.iExit.Name = "iExit"
        Me.iHelp.Name = "iHelp"
        Me.iAbout.Name = "iAbout"
        Me.iLoadFileCad.Name = "iLoadFileCad"
        Me.iLoadDoc.Caption = resources.GetString("iLoadDoc_Caption")
        Me.iLoadDoc.Hint = resources.GetString("iLoadDoc_Hint")
        Me.iLoadDoc.Name = "iLoadDoc"
        Me.iCreateManual.Caption = resources.GetString("iCreateManual_Caption")
        Me.iCreateManual.Hint = resources.GetString("iCreateManual_Hint")
        Me.iCreateManual.Name = "iCreateManual"
        Me.iOpenXls.Caption = resources.GetString("iOpenXls_Caption")
        Me.iOpenXls.Hint = resources.GetString("iOpenXls_Hint")
        Me.iOpenXls.Name = "iOpenXls"
        Me.iOpenPdf.Caption = resources.GetString("iOpenPdf_Caption")
        Me.iOpenPdf.Hint = resources.GetString("iOpenPdf_Hint")
        Me.iOpenPdf.Name = "iOpenPdf"
        Me.iPrint.Caption = resources.GetString("iPrint_Caption")
        Me.iPrint.Hint = resources.GetString("iPrint_Hint")
        Me.iPrint.Name = "iPrint"
        Me.iMail.Caption = resources.GetString("iMail_Caption")
        Me.iMail.Hint = resources.GetString("iMail_Hint")
        Me.iMail.Name = "iMail"
        Me.iLoadFileCadConv.Name = "iLoadFileCadConv"
        Me.iSearchFileCadConv.Name = "iSearchFileCadConv"
        Me.iIDW_PDF.Name = "iIDW_PDF"
        Me.iIDW_DXF.Name = "iIDW_DXF"
        Me.iIDW_DWG.Caption = resources.GetString("iIDW_DWG_Caption")
        Me.iIDW_DWG.Hint = resources.GetString("iIDW_DWG_Hint")
        Me.iIDW_DWG.Name = "iIDW_DWG"
        Me.iIDW_ADWG.Name = "iIDW_ADWG"
        Me.iIDW_DWF.Name = "iIDW_DWF"
        Me.iIDW_DWFx.Name = "iIDW_DWFx"
        Me.rgbiSkins.Name = "rgbiSkins"
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Edit = Me.RepositoryItemComboBox1
        Me.BarEditItem1.Name = "BarEditItem1"
        Me.BarEditItem1.Width = 80
        '
        'RibbonStatusBar1
        '
        Me.RibbonStatusBar1.ItemLinks.Add(Me.siStatus)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.siInfo)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.infoInventorVersion)
        Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
        Me.RibbonStatusBar1.ShowItems()
        Me.siStatus.Name = "siStatus"
        Me.siInfo.Name = "siInfo"
        Me.infoInventorVersion.Name = "infoInventorVersion"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Panel1.Controls.Add(Me.navBarControl)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1000, 560)
        Me.SplitContainer1.SplitterDistance = 170
        Me.SplitContainer1.TabIndex = 1
        '
        'navBarControl
        '
        Me.navBarControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.navBarControl.Groups.Add(Me.mailGroup)
        Me.navBarControl.Groups.Add(Me.organizerGroup)
        Me.navBarControl.Items.Add(Me.inboxItem)
        Me.navBarControl.Items.Add(Me.outboxItem)
        Me.navBarControl.Items.Add(Me.draftsItem)
        Me.navBarControl.Items.Add(Me.calendarItem)
        Me.navBarControl.Items.Add(Me.tasksItem)
        Me.navBarControl.Name = "navBarControl"
        Me.navBarControl.TabIndex = 0
        '
        'mailGroup
        '
        Me.mailGroup.Expanded = True
        Me.mailGroup.ItemLinks.Add(Me.inboxItem.Links(0))
        Me.mailGroup.ItemLinks.Add(Me.outboxItem.Links(0))
        Me.mailGroup.ItemLinks.Add(Me.draftsItem.Links(0))
        Me.mailGroup.Name = "mailGroup"
        '
        'organizerGroup
        '
        Me.organizerGroup.Caption = resources.GetString("organizerGroup_Caption")
        Me.organizerGroup.Hint = resources.GetString("organizerGroup_Hint")
        Me.organizerGroup.Expanded = True
        Me.organizerGroup.ItemLinks.Add(Me.calendarItem.Links(0))
        Me.organizerGroup.ItemLinks.Add(Me.tasksItem.Links(0))
        Me.organizerGroup.Name = "organizerGroup"
        '
        'nav bar items whose captions the constructor does not set
        '
        Me.inboxItem.Name = "inboxItem"
        Me.outboxItem.Name = "outboxItem"
        Me.draftsItem.Name = "draftsItem"
        Me.calendarItem.Caption = resources.GetString("calendarItem_Caption")
        Me.calendarItem.Hint = resources.GetString("calendarItem_Hint")
        Me.calendarItem.Name = "calendarItem"
        Me.tasksItem.Caption = resources.GetString("geslic_grpRegistration_Text")
        Me.tasksItem.Name = "tasksItem"
        '
        'PanelControl1
        '
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.TabIndex = 0
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(4, 480)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Text = "SimpleButton1"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Location = New System.Drawing.Point(4, 506)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Text = "SimpleButton2"
        '
        'SimpleButton3
        '
        Me.SimpleButton3.Location = New System.Drawing.Point(4, 532)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Text = "SimpleButton3"
        Me.SplitContainer1.Panel1.Controls.Add(Me.SimpleButton1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.SimpleButton2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.SimpleButton3)
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.RibbonStatusBar1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.navBarControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents fileRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents iNew As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iOpen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iSaveAs As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iHelp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iAbout As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iLoadFileCad As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iLoadDoc As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iCreateManual As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iOpenXls As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents rgbiSkins As DevExpress.XtraBars.RibbonGalleryBarItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents mailGroup As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents inboxItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents outboxItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents draftsItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents calendarItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents tasksItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
End Class
