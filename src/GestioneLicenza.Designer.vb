<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GestioneLicenza
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GestioneLicenza))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.btnLicenseAgreement = New DevExpress.XtraEditors.SimpleButton()
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
        Me.cmdKillLicense = New DevExpress.XtraEditors.SimpleButton()
        Me.chkSw64 = New DevExpress.XtraEditors.CheckEdit()
        Me.txtSwDisplayName = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.cmdRegister = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdPaste = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdCopy = New DevExpress.XtraEditors.SimpleButton()
        Me._optForm_1 = New System.Windows.Forms.RadioButton()
        Me._optForm_0 = New System.Windows.Forms.RadioButton()
        Me.lblHost = New DevExpress.XtraEditors.LabelControl()
        Me.cboSpeed = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblSpeed = New DevExpress.XtraEditors.LabelControl()
        Me.chkFlash = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPause = New DevExpress.XtraEditors.CheckEdit()
        Me.chkScroll = New DevExpress.XtraEditors.CheckEdit()
        Me.lblTrialInfo = New DevExpress.XtraEditors.LabelControl()
        Me.lblLockStatus2 = New DevExpress.XtraEditors.LabelControl()
        Me.lblLockStatus = New DevExpress.XtraEditors.LabelControl()
        Me.lblConcurrentUsers = New DevExpress.XtraEditors.LabelControl()
        Me.cmdReqGen = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdKillTrial = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdResetTrial = New DevExpress.XtraEditors.SimpleButton()
        Me.txtUser = New DevExpress.XtraEditors.TextEdit()
        Me.txtMaxCount = New DevExpress.XtraEditors.TextEdit()
        Me.txtNetworkedLicense = New DevExpress.XtraEditors.TextEdit()
        Me.txtLicenseType = New DevExpress.XtraEditors.TextEdit()
        Me.txtChecksum = New DevExpress.XtraEditors.TextEdit()
        Me.txtRegisteredLevel = New DevExpress.XtraEditors.TextEdit()
        Me.txtExpiration = New DevExpress.XtraEditors.TextEdit()
        Me.txtUsedDays = New DevExpress.XtraEditors.TextEdit()
        Me.txtRegStatus = New DevExpress.XtraEditors.TextEdit()
        Me.txtVersion = New DevExpress.XtraEditors.TextEdit()
        Me.txtName = New DevExpress.XtraEditors.TextEdit()
        Me.txtReqCodeGen = New DevExpress.XtraEditors.MemoEdit()
        Me.txtLibKeyIn = New DevExpress.XtraEditors.MemoEdit()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem32 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem24 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem25 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem26 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem27 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem28 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutGroupAppInfo = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.grpApplication = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem33 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupAboutInventor = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItemDisplayname = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupAboutToDoT = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.grpRegistration = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroupStatus = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItemName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemVersion = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemRegStatus = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemUsedDays = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemExpiration = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemRegisteredLevel = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemChecksum = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemNetworkedLicense = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemLicenseType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupRegister = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItemUser = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemReqCodeGen = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemLibKeyIn = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem29 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem30 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem31 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSw64.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSwDisplayName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboSpeed.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFlash.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPause.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkScroll.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUser.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxCount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNetworkedLicense.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLicenseType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtChecksum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRegisteredLevel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpiration.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUsedDays.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRegStatus.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVersion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReqCodeGen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLibKeyIn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutGroupAppInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpApplication, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupAboutInventor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemDisplayname, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupAboutToDoT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpRegistration, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemRegStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemUsedDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemExpiration, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemRegisteredLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemChecksum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemNetworkedLicense, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemLicenseType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupRegister, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemReqCodeGen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemLibKeyIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.btnLicenseAgreement)
        Me.LayoutControl1.Controls.Add(Me.PictureEdit1)
        Me.LayoutControl1.Controls.Add(Me.cmdKillLicense)
        Me.LayoutControl1.Controls.Add(Me.chkSw64)
        Me.LayoutControl1.Controls.Add(Me.txtSwDisplayName)
        Me.LayoutControl1.Controls.Add(Me.LabelControl1)
        Me.LayoutControl1.Controls.Add(Me._optForm_1)
        Me.LayoutControl1.Controls.Add(Me._optForm_0)
        Me.LayoutControl1.Controls.Add(Me.lblHost)
        Me.LayoutControl1.Controls.Add(Me.cboSpeed)
        Me.LayoutControl1.Controls.Add(Me.lblSpeed)
        Me.LayoutControl1.Controls.Add(Me.chkFlash)
        Me.LayoutControl1.Controls.Add(Me.chkPause)
        Me.LayoutControl1.Controls.Add(Me.chkScroll)
        Me.LayoutControl1.Controls.Add(Me.lblTrialInfo)
        Me.LayoutControl1.Controls.Add(Me.lblLockStatus2)
        Me.LayoutControl1.Controls.Add(Me.lblLockStatus)
        Me.LayoutControl1.Controls.Add(Me.cmdKillTrial)
        Me.LayoutControl1.Controls.Add(Me.cmdResetTrial)
        Me.LayoutControl1.Controls.Add(Me.cmdRegister)
        Me.LayoutControl1.Controls.Add(Me.cmdPaste)
        Me.LayoutControl1.Controls.Add(Me.cmdCopy)
        Me.LayoutControl1.Controls.Add(Me.lblConcurrentUsers)
        Me.LayoutControl1.Controls.Add(Me.cmdReqGen)
        Me.LayoutControl1.Controls.Add(Me.txtUser)
        Me.LayoutControl1.Controls.Add(Me.txtMaxCount)
        Me.LayoutControl1.Controls.Add(Me.txtNetworkedLicense)
        Me.LayoutControl1.Controls.Add(Me.txtLicenseType)
        Me.LayoutControl1.Controls.Add(Me.txtChecksum)
        Me.LayoutControl1.Controls.Add(Me.txtRegisteredLevel)
        Me.LayoutControl1.Controls.Add(Me.txtExpiration)
        Me.LayoutControl1.Controls.Add(Me.txtUsedDays)
        Me.LayoutControl1.Controls.Add(Me.txtRegStatus)
        Me.LayoutControl1.Controls.Add(Me.txtVersion)
        Me.LayoutControl1.Controls.Add(Me.txtName)
        Me.LayoutControl1.Controls.Add(Me.txtReqCodeGen)
        Me.LayoutControl1.Controls.Add(Me.txtLibKeyIn)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem16, Me.LayoutControlItem17, Me.LayoutControlItem32, Me.LayoutControlItem18, Me.LayoutControlItem19, Me.LayoutControlItem20, Me.LayoutControlItem21, Me.LayoutControlItem24, Me.LayoutControlItem25, Me.LayoutControlItem22, Me.LayoutControlItem23, Me.LayoutControlItem26, Me.LayoutControlItem27, Me.LayoutControlItem28})
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(536, 250, 250, 350)
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(768, 469)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'btnLicenseAgreement
        '
        Me.btnLicenseAgreement.Location = New System.Drawing.Point(642, 327)
        Me.btnLicenseAgreement.Name = "btnLicenseAgreement"
        Me.btnLicenseAgreement.Size = New System.Drawing.Size(90, 22)
        Me.btnLicenseAgreement.StyleController = Me.LayoutControl1
        Me.btnLicenseAgreement.TabIndex = 41
        Me.btnLicenseAgreement.Text = "SimpleButton1"
        '
        'PictureEdit1
        '
        Me.PictureEdit1.EditValue = resources.GetObject("PictureEdit1.EditValue")
        Me.PictureEdit1.Location = New System.Drawing.Point(36, 77)
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.Size = New System.Drawing.Size(696, 246)
        Me.PictureEdit1.StyleController = Me.LayoutControl1
        Me.PictureEdit1.TabIndex = 40
        '
        'cmdKillLicense
        '
        Me.cmdKillLicense.Location = New System.Drawing.Point(623, 426)
        Me.cmdKillLicense.Name = "cmdKillLicense"
        Me.cmdKillLicense.Size = New System.Drawing.Size(92, 22)
        Me.cmdKillLicense.StyleController = Me.LayoutControl1
        Me.cmdKillLicense.TabIndex = 36
        Me.cmdKillLicense.Text = "&Kill License"
        '
        'chkSw64
        '
        Me.chkSw64.Location = New System.Drawing.Point(656, 396)
        Me.chkSw64.Name = "chkSw64"
        Me.chkSw64.Properties.Caption = "CheckEdit1"
        Me.chkSw64.Size = New System.Drawing.Size(76, 19)
        Me.chkSw64.StyleController = Me.LayoutControl1
        Me.chkSw64.TabIndex = 39
        '
        'txtSwDisplayName
        '
        Me.txtSwDisplayName.Location = New System.Drawing.Point(189, 396)
        Me.txtSwDisplayName.Name = "txtSwDisplayName"
        Me.txtSwDisplayName.Size = New System.Drawing.Size(463, 20)
        Me.txtSwDisplayName.StyleController = Me.LayoutControl1
        Me.txtSwDisplayName.TabIndex = 38
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(24, 432)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(720, 13)
        Me.LabelControl1.StyleController = Me.LayoutControl1
        Me.LabelControl1.TabIndex = 37
        Me.LabelControl1.Text = "LabelControl1"
        '
        'cmdRegister
        '
        Me.cmdRegister.Location = New System.Drawing.Point(638, 411)
        Me.cmdRegister.Name = "cmdRegister"
        Me.cmdRegister.Size = New System.Drawing.Size(94, 22)
        Me.cmdRegister.StyleController = Me.LayoutControl1
        Me.cmdRegister.TabIndex = 35
        Me.cmdRegister.Text = "Register"
        '
        'cmdPaste
        '
        Me.cmdPaste.Location = New System.Drawing.Point(638, 385)
        Me.cmdPaste.Name = "cmdPaste"
        Me.cmdPaste.Size = New System.Drawing.Size(94, 22)
        Me.cmdPaste.StyleController = Me.LayoutControl1
        Me.cmdPaste.TabIndex = 34
        Me.cmdPaste.Text = "Paste"
        '
        'cmdCopy
        '
        Me.cmdCopy.Location = New System.Drawing.Point(638, 338)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(94, 22)
        Me.cmdCopy.StyleController = Me.LayoutControl1
        Me.cmdCopy.TabIndex = 33
        Me.cmdCopy.Text = "Copy"
        '
        '_optForm_1
        '
        Me._optForm_1.Location = New System.Drawing.Point(24, 46)
        Me._optForm_1.Name = "_optForm_1"
        Me._optForm_1.Size = New System.Drawing.Size(720, 25)
        Me._optForm_1.TabIndex = 31
        Me._optForm_1.TabStop = True
        Me._optForm_1.Text = "Option 2"
        Me._optForm_1.UseVisualStyleBackColor = True
        '
        '_optForm_0
        '
        Me._optForm_0.Location = New System.Drawing.Point(24, 46)
        Me._optForm_0.Name = "_optForm_0"
        Me._optForm_0.Size = New System.Drawing.Size(720, 25)
        Me._optForm_0.TabIndex = 30
        Me._optForm_0.TabStop = True
        Me._optForm_0.Text = "Option 1"
        Me._optForm_0.UseVisualStyleBackColor = True
        '
        'lblHost
        '
        Me.lblHost.Location = New System.Drawing.Point(24, 46)
        Me.lblHost.Name = "lblHost"
        Me.lblHost.Size = New System.Drawing.Size(146, 13)
        Me.lblHost.StyleController = Me.LayoutControl1
        Me.lblHost.TabIndex = 29
        Me.lblHost.Text = "Option Buttons for ALL Levels:"
        '
        'cboSpeed
        '
        Me.cboSpeed.Location = New System.Drawing.Point(24, 46)
        Me.cboSpeed.Name = "cboSpeed"
        Me.cboSpeed.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboSpeed.Size = New System.Drawing.Size(720, 20)
        Me.cboSpeed.StyleController = Me.LayoutControl1
        Me.cboSpeed.TabIndex = 28
        '
        'lblSpeed
        '
        Me.lblSpeed.Location = New System.Drawing.Point(24, 46)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(131, 13)
        Me.lblSpeed.StyleController = Me.LayoutControl1
        Me.lblSpeed.TabIndex = 27
        Me.lblSpeed.Text = "Activated with Level 4 Only"
        '
        'chkFlash
        '
        Me.chkFlash.Location = New System.Drawing.Point(24, 46)
        Me.chkFlash.Name = "chkFlash"
        Me.chkFlash.Properties.Caption = "Checkbox for ALL Levels"
        Me.chkFlash.Size = New System.Drawing.Size(570, 19)
        Me.chkFlash.StyleController = Me.LayoutControl1
        Me.chkFlash.TabIndex = 26
        '
        'chkPause
        '
        Me.chkPause.Location = New System.Drawing.Point(24, 46)
        Me.chkPause.Name = "chkPause"
        Me.chkPause.Properties.Caption = "Checkbox for Level 3 only"
        Me.chkPause.Size = New System.Drawing.Size(720, 19)
        Me.chkPause.StyleController = Me.LayoutControl1
        Me.chkPause.TabIndex = 25
        '
        'chkScroll
        '
        Me.chkScroll.Location = New System.Drawing.Point(24, 46)
        Me.chkScroll.Name = "chkScroll"
        Me.chkScroll.Properties.Caption = "Checkbox for ALL Levels"
        Me.chkScroll.Size = New System.Drawing.Size(352, 19)
        Me.chkScroll.StyleController = Me.LayoutControl1
        Me.chkScroll.TabIndex = 24
        '
        'lblTrialInfo
        '
        Me.lblTrialInfo.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblTrialInfo.Location = New System.Drawing.Point(24, 46)
        Me.lblTrialInfo.Name = "lblTrialInfo"
        Me.lblTrialInfo.Size = New System.Drawing.Size(720, 13)
        Me.lblTrialInfo.StyleController = Me.LayoutControl1
        Me.lblTrialInfo.TabIndex = 23
        Me.lblTrialInfo.Text = "NOTE: All application functionalities are available in Trial Mode."
        '
        'lblLockStatus2
        '
        Me.lblLockStatus2.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLockStatus2.Location = New System.Drawing.Point(24, 46)
        Me.lblLockStatus2.Name = "lblLockStatus2"
        Me.lblLockStatus2.Size = New System.Drawing.Size(48, 13)
        Me.lblLockStatus2.StyleController = Me.LayoutControl1
        Me.lblLockStatus2.TabIndex = 22
        Me.lblLockStatus2.Text = "Disabled"
        '
        'lblLockStatus
        '
        Me.lblLockStatus.Location = New System.Drawing.Point(24, 46)
        Me.lblLockStatus.Name = "lblLockStatus"
        Me.lblLockStatus.Size = New System.Drawing.Size(198, 13)
        Me.lblLockStatus.StyleController = Me.LayoutControl1
        Me.lblLockStatus.TabIndex = 21
        Me.lblLockStatus.Text = "Application Functionalities Are Currently: "
        '
        'lblConcurrentUsers
        '
        Me.lblConcurrentUsers.Location = New System.Drawing.Point(296, 245)
        Me.lblConcurrentUsers.Name = "lblConcurrentUsers"
        Me.lblConcurrentUsers.Size = New System.Drawing.Size(121, 13)
        Me.lblConcurrentUsers.StyleController = Me.LayoutControl1
        Me.lblConcurrentUsers.TabIndex = 20
        Me.lblConcurrentUsers.Text = "No. of Concurrent Users:"
        '
        'cmdReqGen
        '
        Me.cmdReqGen.Location = New System.Drawing.Point(638, 312)
        Me.cmdReqGen.Name = "cmdReqGen"
        Me.cmdReqGen.Size = New System.Drawing.Size(94, 22)
        Me.cmdReqGen.StyleController = Me.LayoutControl1
        Me.cmdReqGen.TabIndex = 19
        Me.cmdReqGen.Text = "Generate"
        Me.cmdReqGen.ToolTip = "Generate Installation Code"
        '
        'cmdKillTrial
        '
        Me.cmdKillTrial.Location = New System.Drawing.Point(643, 77)
        Me.cmdKillTrial.Name = "cmdKillTrial"
        Me.cmdKillTrial.Size = New System.Drawing.Size(72, 22)
        Me.cmdKillTrial.StyleController = Me.LayoutControl1
        Me.cmdKillTrial.TabIndex = 18
        Me.cmdKillTrial.Text = "Kill Trial"
        '
        'cmdResetTrial
        '
        Me.cmdResetTrial.Location = New System.Drawing.Point(643, 77)
        Me.cmdResetTrial.Name = "cmdResetTrial"
        Me.cmdResetTrial.Size = New System.Drawing.Size(72, 22)
        Me.cmdResetTrial.StyleController = Me.LayoutControl1
        Me.cmdResetTrial.TabIndex = 17
        Me.cmdResetTrial.Text = "Reset Trial"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(189, 312)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(445, 20)
        Me.txtUser.StyleController = Me.LayoutControl1
        Me.txtUser.TabIndex = 14
        '
        'txtMaxCount
        '
        Me.txtMaxCount.Location = New System.Drawing.Point(421, 245)
        Me.txtMaxCount.Name = "txtMaxCount"
        Me.txtMaxCount.Size = New System.Drawing.Size(311, 20)
        Me.txtMaxCount.StyleController = Me.LayoutControl1
        Me.txtMaxCount.TabIndex = 13
        '
        'txtNetworkedLicense
        '
        Me.txtNetworkedLicense.Location = New System.Drawing.Point(189, 245)
        Me.txtNetworkedLicense.Name = "txtNetworkedLicense"
        Me.txtNetworkedLicense.Size = New System.Drawing.Size(103, 20)
        Me.txtNetworkedLicense.StyleController = Me.LayoutControl1
        Me.txtNetworkedLicense.TabIndex = 12
        '
        'txtLicenseType
        '
        Me.txtLicenseType.Location = New System.Drawing.Point(574, 221)
        Me.txtLicenseType.Name = "txtLicenseType"
        Me.txtLicenseType.Size = New System.Drawing.Size(158, 20)
        Me.txtLicenseType.StyleController = Me.LayoutControl1
        Me.txtLicenseType.TabIndex = 11
        '
        'txtChecksum
        '
        Me.txtChecksum.Location = New System.Drawing.Point(189, 221)
        Me.txtChecksum.Name = "txtChecksum"
        Me.txtChecksum.Size = New System.Drawing.Size(228, 20)
        Me.txtChecksum.StyleController = Me.LayoutControl1
        Me.txtChecksum.TabIndex = 10
        '
        'txtRegisteredLevel
        '
        Me.txtRegisteredLevel.Location = New System.Drawing.Point(189, 197)
        Me.txtRegisteredLevel.Name = "txtRegisteredLevel"
        Me.txtRegisteredLevel.Size = New System.Drawing.Size(543, 20)
        Me.txtRegisteredLevel.StyleController = Me.LayoutControl1
        Me.txtRegisteredLevel.TabIndex = 9
        '
        'txtExpiration
        '
        Me.txtExpiration.Location = New System.Drawing.Point(189, 173)
        Me.txtExpiration.Name = "txtExpiration"
        Me.txtExpiration.Size = New System.Drawing.Size(543, 20)
        Me.txtExpiration.StyleController = Me.LayoutControl1
        Me.txtExpiration.TabIndex = 8
        '
        'txtUsedDays
        '
        Me.txtUsedDays.Location = New System.Drawing.Point(189, 149)
        Me.txtUsedDays.Name = "txtUsedDays"
        Me.txtUsedDays.Size = New System.Drawing.Size(543, 20)
        Me.txtUsedDays.StyleController = Me.LayoutControl1
        Me.txtUsedDays.TabIndex = 7
        '
        'txtRegStatus
        '
        Me.txtRegStatus.Location = New System.Drawing.Point(189, 125)
        Me.txtRegStatus.Name = "txtRegStatus"
        Me.txtRegStatus.Size = New System.Drawing.Size(543, 20)
        Me.txtRegStatus.StyleController = Me.LayoutControl1
        Me.txtRegStatus.TabIndex = 6
        '
        'txtVersion
        '
        Me.txtVersion.Location = New System.Drawing.Point(189, 101)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.Size = New System.Drawing.Size(543, 20)
        Me.txtVersion.StyleController = Me.LayoutControl1
        Me.txtVersion.TabIndex = 5
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(189, 77)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(543, 20)
        Me.txtName.StyleController = Me.LayoutControl1
        Me.txtName.TabIndex = 4
        '
        'txtReqCodeGen
        '
        Me.txtReqCodeGen.Location = New System.Drawing.Point(189, 336)
        Me.txtReqCodeGen.Name = "txtReqCodeGen"
        Me.txtReqCodeGen.Size = New System.Drawing.Size(445, 33)
        Me.txtReqCodeGen.StyleController = Me.LayoutControl1
        Me.txtReqCodeGen.TabIndex = 32
        '
        'txtLibKeyIn
        '
        Me.txtLibKeyIn.Location = New System.Drawing.Point(189, 373)
        Me.txtLibKeyIn.Name = "txtLibKeyIn"
        Me.txtLibKeyIn.Size = New System.Drawing.Size(445, 60)
        Me.txtLibKeyIn.StyleController = Me.LayoutControl1
        Me.txtLibKeyIn.TabIndex = 16
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.cmdKillTrial
        Me.LayoutControlItem16.CustomizationFormText = "LayoutControlItem16"
        Me.LayoutControlItem16.Location = New System.Drawing.Point(607, 0)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(76, 96)
        Me.LayoutControlItem16.Text = "LayoutControlItem16"
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextToControlDistance = 0
        Me.LayoutControlItem16.TextVisible = False
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.cmdResetTrial
        Me.LayoutControlItem17.CustomizationFormText = "LayoutControlItem17"
        Me.LayoutControlItem17.Location = New System.Drawing.Point(607, 0)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(76, 192)
        Me.LayoutControlItem17.Text = "LayoutControlItem17"
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem17.TextToControlDistance = 0
        Me.LayoutControlItem17.TextVisible = False
        '
        'LayoutControlItem32
        '
        Me.LayoutControlItem32.Control = Me.cmdKillLicense
        Me.LayoutControlItem32.CustomizationFormText = "LayoutControlItem32"
        Me.LayoutControlItem32.Location = New System.Drawing.Point(587, 114)
        Me.LayoutControlItem32.Name = "LayoutControlItem32"
        Me.LayoutControlItem32.Size = New System.Drawing.Size(96, 26)
        Me.LayoutControlItem32.Text = "LayoutControlItem32"
        Me.LayoutControlItem32.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem32.TextToControlDistance = 0
        Me.LayoutControlItem32.TextVisible = False
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.Control = Me.lblLockStatus
        Me.LayoutControlItem18.CustomizationFormText = "LayoutControlItem18"
        Me.LayoutControlItem18.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem18.Name = "LayoutControlItem18"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(202, 17)
        Me.LayoutControlItem18.Text = "LayoutControlItem18"
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem18.TextToControlDistance = 0
        Me.LayoutControlItem18.TextVisible = False
        '
        'LayoutControlItem19
        '
        Me.LayoutControlItem19.Control = Me.lblLockStatus2
        Me.LayoutControlItem19.CustomizationFormText = "LayoutControlItem19"
        Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem19.Name = "LayoutControlItem19"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(52, 17)
        Me.LayoutControlItem19.Text = "LayoutControlItem19"
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem19.TextToControlDistance = 0
        Me.LayoutControlItem19.TextVisible = False
        '
        'LayoutControlItem20
        '
        Me.LayoutControlItem20.Control = Me.lblTrialInfo
        Me.LayoutControlItem20.CustomizationFormText = "LayoutControlItem20"
        Me.LayoutControlItem20.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem20.Name = "LayoutControlItem20"
        Me.LayoutControlItem20.Size = New System.Drawing.Size(724, 17)
        Me.LayoutControlItem20.Text = "LayoutControlItem20"
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem20.TextToControlDistance = 0
        Me.LayoutControlItem20.TextVisible = False
        '
        'LayoutControlItem21
        '
        Me.LayoutControlItem21.Control = Me.chkScroll
        Me.LayoutControlItem21.CustomizationFormText = "LayoutControlItem21"
        Me.LayoutControlItem21.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem21.Name = "LayoutControlItem21"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(356, 24)
        Me.LayoutControlItem21.Text = "LayoutControlItem21"
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem21.TextToControlDistance = 0
        Me.LayoutControlItem21.TextVisible = False
        '
        'LayoutControlItem24
        '
        Me.LayoutControlItem24.Control = Me.lblSpeed
        Me.LayoutControlItem24.CustomizationFormText = "LayoutControlItem24"
        Me.LayoutControlItem24.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem24.Name = "LayoutControlItem24"
        Me.LayoutControlItem24.Size = New System.Drawing.Size(135, 24)
        Me.LayoutControlItem24.Text = "LayoutControlItem24"
        Me.LayoutControlItem24.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem24.TextToControlDistance = 0
        Me.LayoutControlItem24.TextVisible = False
        '
        'LayoutControlItem25
        '
        Me.LayoutControlItem25.Control = Me.cboSpeed
        Me.LayoutControlItem25.CustomizationFormText = "LayoutControlItem25"
        Me.LayoutControlItem25.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem25.Name = "LayoutControlItem25"
        Me.LayoutControlItem25.Size = New System.Drawing.Size(724, 24)
        Me.LayoutControlItem25.Text = "LayoutControlItem25"
        Me.LayoutControlItem25.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem25.TextToControlDistance = 0
        Me.LayoutControlItem25.TextVisible = False
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.Control = Me.chkPause
        Me.LayoutControlItem22.CustomizationFormText = "LayoutControlItem22"
        Me.LayoutControlItem22.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(724, 23)
        Me.LayoutControlItem22.Text = "LayoutControlItem22"
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem22.TextToControlDistance = 0
        Me.LayoutControlItem22.TextVisible = False
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.Control = Me.chkFlash
        Me.LayoutControlItem23.CustomizationFormText = "LayoutControlItem23"
        Me.LayoutControlItem23.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(574, 75)
        Me.LayoutControlItem23.Text = "LayoutControlItem23"
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem23.TextToControlDistance = 0
        Me.LayoutControlItem23.TextVisible = False
        '
        'LayoutControlItem26
        '
        Me.LayoutControlItem26.Control = Me.lblHost
        Me.LayoutControlItem26.CustomizationFormText = "LayoutControlItem26"
        Me.LayoutControlItem26.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem26.Name = "LayoutControlItem26"
        Me.LayoutControlItem26.Size = New System.Drawing.Size(724, 17)
        Me.LayoutControlItem26.Text = "LayoutControlItem26"
        Me.LayoutControlItem26.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem26.TextToControlDistance = 0
        Me.LayoutControlItem26.TextVisible = False
        '
        'LayoutControlItem27
        '
        Me.LayoutControlItem27.Control = Me._optForm_0
        Me.LayoutControlItem27.CustomizationFormText = "LayoutControlItem27"
        Me.LayoutControlItem27.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem27.Name = "LayoutControlItem27"
        Me.LayoutControlItem27.Size = New System.Drawing.Size(724, 29)
        Me.LayoutControlItem27.Text = "LayoutControlItem27"
        Me.LayoutControlItem27.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem27.TextToControlDistance = 0
        Me.LayoutControlItem27.TextVisible = False
        '
        'LayoutControlItem28
        '
        Me.LayoutControlItem28.Control = Me._optForm_1
        Me.LayoutControlItem28.CustomizationFormText = "LayoutControlItem28"
        Me.LayoutControlItem28.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem28.Name = "LayoutControlItem28"
        Me.LayoutControlItem28.Size = New System.Drawing.Size(724, 29)
        Me.LayoutControlItem28.Text = "LayoutControlItem28"
        Me.LayoutControlItem28.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem28.TextToControlDistance = 0
        Me.LayoutControlItem28.TextVisible = False
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutGroupAppInfo})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(768, 469)
        Me.LayoutControlGroup1.Text = "Root"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutGroupAppInfo
        '
        Me.LayoutGroupAppInfo.CustomizationFormText = "LayoutGroupAppInfo"
        Me.LayoutGroupAppInfo.Location = New System.Drawing.Point(0, 0)
        Me.LayoutGroupAppInfo.Name = "LayoutGroupAppInfo"
        Me.LayoutGroupAppInfo.SelectedTabPage = Me.grpRegistration
        Me.LayoutGroupAppInfo.SelectedTabPageIndex = 0
        Me.LayoutGroupAppInfo.Size = New System.Drawing.Size(748, 449)
        Me.LayoutGroupAppInfo.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.grpRegistration, Me.grpApplication})
        Me.LayoutGroupAppInfo.Text = "LayoutGroupAppInfo"
        '
        'grpApplication
        '
        Me.grpApplication.CustomizationFormText = "LayoutControlGroup2"
        Me.grpApplication.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem33, Me.LayoutControlGroupAboutInventor, Me.LayoutControlGroupAboutToDoT})
        Me.grpApplication.Location = New System.Drawing.Point(0, 0)
        Me.grpApplication.Name = "grpApplication"
        Me.grpApplication.Size = New System.Drawing.Size(724, 403)
        Me.grpApplication.Text = "Application"
        '
        'LayoutControlItem33
        '
        Me.LayoutControlItem33.Control = Me.LabelControl1
        Me.LayoutControlItem33.CustomizationFormText = "LayoutControlItem33"
        Me.LayoutControlItem33.Location = New System.Drawing.Point(0, 386)
        Me.LayoutControlItem33.Name = "LayoutControlItem33"
        Me.LayoutControlItem33.Size = New System.Drawing.Size(724, 17)
        Me.LayoutControlItem33.Text = "LayoutControlItem33"
        Me.LayoutControlItem33.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem33.TextToControlDistance = 0
        Me.LayoutControlItem33.TextVisible = False
        '
        'LayoutControlGroupAboutInventor
        '
        Me.LayoutControlGroupAboutInventor.CustomizationFormText = "About Active Inventor"
        Me.LayoutControlGroupAboutInventor.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItemDisplayname, Me.LayoutControlItem1})
        Me.LayoutControlGroupAboutInventor.Location = New System.Drawing.Point(0, 319)
        Me.LayoutControlGroupAboutInventor.Name = "LayoutControlGroupAboutInventor"
        Me.LayoutControlGroupAboutInventor.Size = New System.Drawing.Size(724, 67)
        Me.LayoutControlGroupAboutInventor.Text = "About Active Inventor"
        '
        'LayoutControlItemDisplayname
        '
        Me.LayoutControlItemDisplayname.Control = Me.txtSwDisplayName
        Me.LayoutControlItemDisplayname.CustomizationFormText = "LayoutControlItemDisplayname"
        Me.LayoutControlItemDisplayname.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItemDisplayname.Name = "LayoutControlItemDisplayname"
        Me.LayoutControlItemDisplayname.Size = New System.Drawing.Size(620, 24)
        Me.LayoutControlItemDisplayname.Text = "LayoutControlItemDisplayname"
        Me.LayoutControlItemDisplayname.TextSize = New System.Drawing.Size(150, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.chkSw64
        Me.LayoutControlItem1.CustomizationFormText = "LayoutControlItem1"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(620, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(80, 24)
        Me.LayoutControlItem1.Text = "LayoutControlItem1"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlGroupAboutToDoT
        '
        Me.LayoutControlGroupAboutToDoT.CustomizationFormText = "LayoutControlGroupAboutToDoT"
        Me.LayoutControlGroupAboutToDoT.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlItem3, Me.EmptySpaceItem1})
        Me.LayoutControlGroupAboutToDoT.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroupAboutToDoT.Name = "LayoutControlGroupAboutToDoT"
        Me.LayoutControlGroupAboutToDoT.Size = New System.Drawing.Size(724, 319)
        Me.LayoutControlGroupAboutToDoT.Text = "LayoutControlGroupAboutToDoT"
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.PictureEdit1
        Me.LayoutControlItem2.CustomizationFormText = "LayoutControlItem2"
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(700, 250)
        Me.LayoutControlItem2.Text = "LayoutControlItem2"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.btnLicenseAgreement
        Me.LayoutControlItem3.CustomizationFormText = "LayoutControlItem3"
        Me.LayoutControlItem3.Location = New System.Drawing.Point(606, 250)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(94, 26)
        Me.LayoutControlItem3.Text = "LayoutControlItem3"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextToControlDistance = 0
        Me.LayoutControlItem3.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.CustomizationFormText = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 250)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(606, 26)
        Me.EmptySpaceItem1.Text = "EmptySpaceItem1"
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'grpRegistration
        '
        Me.grpRegistration.CustomizationFormText = "grpRegistration"
        Me.grpRegistration.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroupStatus, Me.LayoutControlGroupRegister})
        Me.grpRegistration.Location = New System.Drawing.Point(0, 0)
        Me.grpRegistration.Name = "grpRegistration"
        Me.grpRegistration.Size = New System.Drawing.Size(724, 403)
        Me.grpRegistration.Text = "Registration"
        '
        'LayoutControlGroupStatus
        '
        Me.LayoutControlGroupStatus.CustomizationFormText = "Status"
        Me.LayoutControlGroupStatus.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItemName, Me.LayoutControlItemVersion, Me.LayoutControlItemRegStatus, Me.LayoutControlItemUsedDays, Me.LayoutControlItemExpiration, Me.LayoutControlItemRegisteredLevel, Me.LayoutControlItemChecksum, Me.LayoutControlItemNetworkedLicense, Me.LayoutControlItem12, Me.LayoutControlItem13, Me.LayoutControlItemLicenseType})
        Me.LayoutControlGroupStatus.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroupStatus.Name = "LayoutControlGroupStatus"
        Me.LayoutControlGroupStatus.Size = New System.Drawing.Size(724, 235)
        Me.LayoutControlGroupStatus.Text = "Status"
        '
        'LayoutControlItemName
        '
        Me.LayoutControlItemName.Control = Me.txtName
        Me.LayoutControlItemName.CustomizationFormText = "LayoutControlItem1"
        Me.LayoutControlItemName.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItemName.Name = "LayoutControlItemName"
        Me.LayoutControlItemName.Size = New System.Drawing.Size(700, 24)
        Me.LayoutControlItemName.Text = "App Name:"
        Me.LayoutControlItemName.TextSize = New System.Drawing.Size(150, 13)
        '
        'LayoutControlItemVersion
        '
        Me.LayoutControlItemVersion.Control = Me.txtVersion
        Me.LayoutControlItemVersion.CustomizationFormText = "LayoutControlItem2"
        Me.LayoutControlItemVersion.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItemVersion.Name = "LayoutControlItemVersion"
        Me.LayoutControlItemVersion.Size = New System.Drawing.Size(700, 24)
        Me.LayoutControlItemVersion.Text = "App Version:"
        Me.LayoutControlItemVersion.TextSize = New System.Drawing.Size(150, 13)
        '
        'LayoutControlItemRegStatus
        '
        Me.LayoutControlItemRegStatus.Control = Me.txtRegStatus
        Me.LayoutControlItemRegStatus.CustomizationFormText = "LayoutControlItem3"
        Me.LayoutControlItemRegStatus.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItemRegStatus.Name = "LayoutControlItemRegStatus"
        Me.LayoutControlItemRegStatus.Size = New System.Drawing.Size(700, 24)
        Me.LayoutControlItemRegStatus.Text = "License Status:"
        Me.LayoutControlItemRegStatus.TextSize = New System.Drawing.Size(150, 13)
        '
        'LayoutControlItemUsedDays
        '
        Me.LayoutControlItemUsedDays.Control = Me.txtUsedDays
        Me.LayoutControlItemUsedDays.CustomizationFormText = "LayoutControlItem4"
        Me.LayoutControlItemUsedDays.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItemUsedDays.Name = "LayoutControlItemUsedDays"
        Me.LayoutControlItemUsedDays.Size = New System.Drawing.Size(700, 24)
        Me.LayoutControlItemUsedDays.Text = "Days Used:"
        Me.LayoutControlItemUsedDays.TextSize = New System.Drawing.Size(150, 13)
        '
        'LayoutControlItemExpiration
        '
        Me.LayoutControlItemExpiration.Control = Me.txtExpiration
        Me.LayoutControlItemExpiration.CustomizationFormText = "LayoutControlItem5"
        Me.LayoutControlItemExpiration.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItemExpiration.Name = "LayoutControlItemExpiration"
        Me.LayoutControlItemExpiration.Size = New System.Drawing.Size(700, 24)
        Me.LayoutControlItemExpiration.Text = "Expiry Date:"
        Me.LayoutControlItemExpiration.TextSize = New System.Drawing.Size(150, 13)
        '
        'LayoutControlItemRegisteredLevel
        '
        Me.LayoutControlItemRegisteredLevel.Control = Me.txtRegisteredLevel
        Me.LayoutControlItemRegisteredLevel.CustomizationFormText = "LayoutControlItem6"
        Me.LayoutControlItemRegisteredLevel.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItemRegisteredLevel.Name = "LayoutControlItemRegisteredLevel"
        Me.LayoutControlItemRegisteredLevel.Size = New System.Drawing.Size(700, 24)
        Me.LayoutControlItemRegisteredLevel.Text = "Registered Level:"
        Me.LayoutControlItemRegisteredLevel.TextSize = New System.Drawing.Size(150, 13)
        '
        'LayoutControlItemChecksum
        '
        Me.LayoutControlItemChecksum.Control = Me.txtChecksum
        Me.LayoutControlItemChecksum.CustomizationFormText = "LayoutControlItem7"
        Me.LayoutControlItemChecksum.Location = New System.Drawing.Point(0, 144)
        Me.LayoutControlItemChecksum.Name = "LayoutControlItemChecksum"
        Me.LayoutControlItemChecksum.Size = New System.Drawing.Size(385, 24)
        Me.LayoutControlItemChecksum.Text = "DLL Checksum:"
        Me.LayoutControlItemChecksum.TextSize = New System.Drawing.Size(150, 13)
        '
        'LayoutControlItemNetworkedLicense
        '
        Me.LayoutControlItemNetworkedLicense.Control = Me.txtNetworkedLicense
        Me.LayoutControlItemNetworkedLicense.CustomizationFormText = "LayoutControlItem9"
        Me.LayoutControlItemNetworkedLicense.Location = New System.Drawing.Point(0, 168)
        Me.LayoutControlItemNetworkedLicense.Name = "LayoutControlItemNetworkedLicense"
        Me.LayoutControlItemNetworkedLicense.Size = New System.Drawing.Size(260, 24)
        Me.LayoutControlItemNetworkedLicense.Text = "License Class:"
        Me.LayoutControlItemNetworkedLicense.TextSize = New System.Drawing.Size(150, 13)
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.lblConcurrentUsers
        Me.LayoutControlItem12.CustomizationFormText = "LayoutControlItem12"
        Me.LayoutControlItem12.Location = New System.Drawing.Point(260, 168)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(125, 24)
        Me.LayoutControlItem12.Text = "LayoutControlItem12"
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextToControlDistance = 0
        Me.LayoutControlItem12.TextVisible = False
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.txtMaxCount
        Me.LayoutControlItem13.CustomizationFormText = "LayoutControlItem13"
        Me.LayoutControlItem13.Location = New System.Drawing.Point(385, 168)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(315, 24)
        Me.LayoutControlItem13.Text = "LayoutControlItem13"
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextToControlDistance = 0
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlItemLicenseType
        '
        Me.LayoutControlItemLicenseType.Control = Me.txtLicenseType
        Me.LayoutControlItemLicenseType.CustomizationFormText = "LayoutControlItem8"
        Me.LayoutControlItemLicenseType.Location = New System.Drawing.Point(385, 144)
        Me.LayoutControlItemLicenseType.Name = "LayoutControlItemLicenseType"
        Me.LayoutControlItemLicenseType.Size = New System.Drawing.Size(315, 24)
        Me.LayoutControlItemLicenseType.Text = "License Type:"
        Me.LayoutControlItemLicenseType.TextSize = New System.Drawing.Size(150, 13)
        '
        'LayoutControlGroupRegister
        '
        Me.LayoutControlGroupRegister.CustomizationFormText = "Register"
        Me.LayoutControlGroupRegister.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItemUser, Me.LayoutControlItemReqCodeGen, Me.LayoutControlItemLibKeyIn, Me.LayoutControlItem15, Me.LayoutControlItem29, Me.LayoutControlItem30, Me.LayoutControlItem31, Me.EmptySpaceItem2})
        Me.LayoutControlGroupRegister.Location = New System.Drawing.Point(0, 235)
        Me.LayoutControlGroupRegister.Name = "LayoutControlGroupRegister"
        Me.LayoutControlGroupRegister.Size = New System.Drawing.Size(724, 168)
        Me.LayoutControlGroupRegister.Text = "Register"
        '
        'LayoutControlItemUser
        '
        Me.LayoutControlItemUser.Control = Me.txtUser
        Me.LayoutControlItemUser.CustomizationFormText = "User Name:"
        Me.LayoutControlItemUser.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItemUser.Name = "LayoutControlItemUser"
        Me.LayoutControlItemUser.Size = New System.Drawing.Size(602, 24)
        Me.LayoutControlItemUser.Text = "User Name:"
        Me.LayoutControlItemUser.TextSize = New System.Drawing.Size(150, 13)
        '
        'LayoutControlItemReqCodeGen
        '
        Me.LayoutControlItemReqCodeGen.Control = Me.txtReqCodeGen
        Me.LayoutControlItemReqCodeGen.CustomizationFormText = "Installation Code (Site Code):"
        Me.LayoutControlItemReqCodeGen.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItemReqCodeGen.MinSize = New System.Drawing.Size(160, 20)
        Me.LayoutControlItemReqCodeGen.Name = "LayoutControlItemReqCodeGen"
        Me.LayoutControlItemReqCodeGen.Size = New System.Drawing.Size(602, 37)
        Me.LayoutControlItemReqCodeGen.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemReqCodeGen.Text = "Installation Code (Site Code):"
        Me.LayoutControlItemReqCodeGen.TextSize = New System.Drawing.Size(150, 13)
        '
        'LayoutControlItemLibKeyIn
        '
        Me.LayoutControlItemLibKeyIn.Control = Me.txtLibKeyIn
        Me.LayoutControlItemLibKeyIn.CustomizationFormText = "LayoutControlItem11"
        Me.LayoutControlItemLibKeyIn.Location = New System.Drawing.Point(0, 61)
        Me.LayoutControlItemLibKeyIn.Name = "LayoutControlItemLibKeyIn"
        Me.LayoutControlItemLibKeyIn.Size = New System.Drawing.Size(602, 64)
        Me.LayoutControlItemLibKeyIn.Text = "License Key (Liberation Key):"
        Me.LayoutControlItemLibKeyIn.TextSize = New System.Drawing.Size(150, 13)
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.cmdReqGen
        Me.LayoutControlItem15.CustomizationFormText = "LayoutControlItem15"
        Me.LayoutControlItem15.Location = New System.Drawing.Point(602, 0)
        Me.LayoutControlItem15.MaxSize = New System.Drawing.Size(0, 26)
        Me.LayoutControlItem15.MinSize = New System.Drawing.Size(60, 26)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(98, 26)
        Me.LayoutControlItem15.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem15.Text = "LayoutControlItem15"
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem15.TextToControlDistance = 0
        Me.LayoutControlItem15.TextVisible = False
        '
        'LayoutControlItem29
        '
        Me.LayoutControlItem29.Control = Me.cmdCopy
        Me.LayoutControlItem29.CustomizationFormText = "LayoutControlItem29"
        Me.LayoutControlItem29.Location = New System.Drawing.Point(602, 26)
        Me.LayoutControlItem29.Name = "LayoutControlItem29"
        Me.LayoutControlItem29.Size = New System.Drawing.Size(98, 26)
        Me.LayoutControlItem29.Text = "LayoutControlItem29"
        Me.LayoutControlItem29.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem29.TextToControlDistance = 0
        Me.LayoutControlItem29.TextVisible = False
        '
        'LayoutControlItem30
        '
        Me.LayoutControlItem30.Control = Me.cmdPaste
        Me.LayoutControlItem30.CustomizationFormText = "LayoutControlItem30"
        Me.LayoutControlItem30.Location = New System.Drawing.Point(602, 73)
        Me.LayoutControlItem30.Name = "LayoutControlItem30"
        Me.LayoutControlItem30.Size = New System.Drawing.Size(98, 26)
        Me.LayoutControlItem30.Text = "LayoutControlItem30"
        Me.LayoutControlItem30.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem30.TextToControlDistance = 0
        Me.LayoutControlItem30.TextVisible = False
        '
        'LayoutControlItem31
        '
        Me.LayoutControlItem31.Control = Me.cmdRegister
        Me.LayoutControlItem31.CustomizationFormText = "LayoutControlItem31"
        Me.LayoutControlItem31.Location = New System.Drawing.Point(602, 99)
        Me.LayoutControlItem31.Name = "LayoutControlItem31"
        Me.LayoutControlItem31.Size = New System.Drawing.Size(98, 26)
        Me.LayoutControlItem31.Text = "LayoutControlItem31"
        Me.LayoutControlItem31.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem31.TextToControlDistance = 0
        Me.LayoutControlItem31.TextVisible = False
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.CustomizationFormText = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(602, 52)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(98, 21)
        Me.EmptySpaceItem2.Text = "EmptySpaceItem2"
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.CustomizationFormText = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(593, 235)
        Me.LayoutControlGroup2.Text = "LayoutControlGroup2"
        '
        'GestioneLicenza
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "GestioneLicenza"
        Me.Size = New System.Drawing.Size(768, 469)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSw64.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSwDisplayName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboSpeed.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFlash.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPause.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkScroll.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUser.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxCount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNetworkedLicense.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLicenseType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtChecksum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRegisteredLevel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpiration.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUsedDays.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRegStatus.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVersion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReqCodeGen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLibKeyIn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutGroupAppInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpApplication, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupAboutInventor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemDisplayname, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupAboutToDoT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpRegistration, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemRegStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemUsedDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemExpiration, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemRegisteredLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemChecksum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemNetworkedLicense, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemLicenseType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupRegister, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemReqCodeGen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemLibKeyIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents txtRegisteredLevel As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtExpiration As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtUsedDays As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtRegStatus As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtVersion As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtLicenseType As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtChecksum As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtNetworkedLicense As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtMaxCount As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtUser As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cmdResetTrial As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdKillTrial As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdReqGen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblConcurrentUsers As DevExpress.XtraEditors.LabelControl
    Friend WithEvents _optForm_1 As System.Windows.Forms.RadioButton
    Friend WithEvents _optForm_0 As System.Windows.Forms.RadioButton
    Friend WithEvents lblHost As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cboSpeed As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblSpeed As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkFlash As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkPause As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkScroll As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblTrialInfo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblLockStatus2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblLockStatus As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutGroupAppInfo As DevExpress.XtraLayout.TabbedControlGroup
    Friend WithEvents grpApplication As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem18 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem19 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem20 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem21 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem22 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem23 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem24 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem25 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem26 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem27 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem28 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents grpRegistration As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItemUser As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemLibKeyIn As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroupStatus As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItemName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemVersion As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemRegStatus As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemUsedDays As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemExpiration As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemRegisteredLevel As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemChecksum As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemNetworkedLicense As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemLicenseType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroupRegister As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents cmdKillLicense As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdRegister As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdPaste As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdCopy As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtReqCodeGen As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents txtLibKeyIn As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LayoutControlItemReqCodeGen As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem29 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem30 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem31 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem32 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem33 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtSwDisplayName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroupAboutInventor As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItemDisplayname As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents chkSw64 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btnLicenseAgreement As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LayoutControlGroupAboutToDoT As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
End Class
