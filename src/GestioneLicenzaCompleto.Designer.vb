Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GestioneLicenzaCompleto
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
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl
        Me.cmdKillLicense = New DevExpress.XtraEditors.SimpleButton
        Me.cmdRegister = New DevExpress.XtraEditors.SimpleButton
        Me.cmdPaste = New DevExpress.XtraEditors.SimpleButton
        Me.cmdCopy = New DevExpress.XtraEditors.SimpleButton
        Me._optForm_1 = New System.Windows.Forms.RadioButton
        Me._optForm_0 = New System.Windows.Forms.RadioButton
        Me.lblHost = New DevExpress.XtraEditors.LabelControl
        Me.cboSpeed = New DevExpress.XtraEditors.ComboBoxEdit
        Me.lblSpeed = New DevExpress.XtraEditors.LabelControl
        Me.chkFlash = New DevExpress.XtraEditors.CheckEdit
        Me.chkPause = New DevExpress.XtraEditors.CheckEdit
        Me.chkScroll = New DevExpress.XtraEditors.CheckEdit
        Me.lblTrialInfo = New DevExpress.XtraEditors.LabelControl
        Me.lblLockStatus2 = New DevExpress.XtraEditors.LabelControl
        Me.lblLockStatus = New DevExpress.XtraEditors.LabelControl
        Me.lblConcurrentUsers = New DevExpress.XtraEditors.LabelControl
        Me.cmdReqGen = New DevExpress.XtraEditors.SimpleButton
        Me.cmdKillTrial = New DevExpress.XtraEditors.SimpleButton
        Me.cmdResetTrial = New DevExpress.XtraEditors.SimpleButton
        Me.txtUser = New DevExpress.XtraEditors.TextEdit
        Me.txtMaxCount = New DevExpress.XtraEditors.TextEdit
        Me.txtNetworkedLicense = New DevExpress.XtraEditors.TextEdit
        Me.txtLicenseType = New DevExpress.XtraEditors.TextEdit
        Me.txtChecksum = New DevExpress.XtraEditors.TextEdit
        Me.txtRegisteredLevel = New DevExpress.XtraEditors.TextEdit
        Me.txtExpiration = New DevExpress.XtraEditors.TextEdit
        Me.txtUsedDays = New DevExpress.XtraEditors.TextEdit
        Me.txtRegStatus = New DevExpress.XtraEditors.TextEdit
        Me.txtVersion = New DevExpress.XtraEditors.TextEdit
        Me.txtName = New DevExpress.XtraEditors.TextEdit
        Me.txtReqCodeGen = New DevExpress.XtraEditors.MemoEdit
        Me.txtLibKeyIn = New DevExpress.XtraEditors.MemoEdit
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutGroupAppInfo = New DevExpress.XtraLayout.TabbedControlGroup
        Me.grpRegistration = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem29 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem30 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem31 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem32 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.grpApplication = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem24 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem25 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem26 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem27 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem28 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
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
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutGroupAppInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpRegistration, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpApplication, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.cmdKillLicense)
        Me.LayoutControl1.Controls.Add(Me.cmdRegister)
        Me.LayoutControl1.Controls.Add(Me.cmdPaste)
        Me.LayoutControl1.Controls.Add(Me.cmdCopy)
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
        Me.LayoutControl1.Controls.Add(Me.lblConcurrentUsers)
        Me.LayoutControl1.Controls.Add(Me.cmdReqGen)
        Me.LayoutControl1.Controls.Add(Me.cmdKillTrial)
        Me.LayoutControl1.Controls.Add(Me.cmdResetTrial)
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
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(529, 109, 250, 350)
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(768, 469)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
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
        'cmdRegister
        '
        Me.cmdRegister.Location = New System.Drawing.Point(623, 400)
        Me.cmdRegister.Name = "cmdRegister"
        Me.cmdRegister.Size = New System.Drawing.Size(92, 22)
        Me.cmdRegister.StyleController = Me.LayoutControl1
        Me.cmdRegister.TabIndex = 35
        Me.cmdRegister.Text = "Register"
        '
        'cmdPaste
        '
        Me.cmdPaste.Location = New System.Drawing.Point(623, 374)
        Me.cmdPaste.Name = "cmdPaste"
        Me.cmdPaste.Size = New System.Drawing.Size(92, 22)
        Me.cmdPaste.StyleController = Me.LayoutControl1
        Me.cmdPaste.TabIndex = 34
        Me.cmdPaste.Text = "Paste"
        '
        'cmdCopy
        '
        Me.cmdCopy.Location = New System.Drawing.Point(623, 338)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(92, 22)
        Me.cmdCopy.StyleController = Me.LayoutControl1
        Me.cmdCopy.TabIndex = 33
        Me.cmdCopy.Text = "Copy"
        '
        '_optForm_1
        '
        Me._optForm_1.Location = New System.Drawing.Point(581, 173)
        Me._optForm_1.Name = "_optForm_1"
        Me._optForm_1.Size = New System.Drawing.Size(146, 25)
        Me._optForm_1.TabIndex = 31
        Me._optForm_1.TabStop = True
        Me._optForm_1.Text = "Option 2"
        Me._optForm_1.UseVisualStyleBackColor = True
        '
        '_optForm_0
        '
        Me._optForm_0.Location = New System.Drawing.Point(581, 144)
        Me._optForm_0.Name = "_optForm_0"
        Me._optForm_0.Size = New System.Drawing.Size(146, 25)
        Me._optForm_0.TabIndex = 30
        Me._optForm_0.TabStop = True
        Me._optForm_0.Text = "Option 1"
        Me._optForm_0.UseVisualStyleBackColor = True
        '
        'lblHost
        '
        Me.lblHost.Location = New System.Drawing.Point(581, 127)
        Me.lblHost.Name = "lblHost"
        Me.lblHost.Size = New System.Drawing.Size(146, 13)
        Me.lblHost.StyleController = Me.LayoutControl1
        Me.lblHost.TabIndex = 29
        Me.lblHost.Text = "Option Buttons for ALL Levels:"
        '
        'cboSpeed
        '
        Me.cboSpeed.Location = New System.Drawing.Point(507, 80)
        Me.cboSpeed.Name = "cboSpeed"
        Me.cboSpeed.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboSpeed.Size = New System.Drawing.Size(220, 20)
        Me.cboSpeed.StyleController = Me.LayoutControl1
        Me.cboSpeed.TabIndex = 28
        '
        'lblSpeed
        '
        Me.lblSpeed.Location = New System.Drawing.Point(372, 80)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(131, 13)
        Me.lblSpeed.StyleController = Me.LayoutControl1
        Me.lblSpeed.TabIndex = 27
        Me.lblSpeed.Text = "Activated with Level 4 Only"
        '
        'chkFlash
        '
        Me.chkFlash.Location = New System.Drawing.Point(24, 127)
        Me.chkFlash.Name = "chkFlash"
        Me.chkFlash.Properties.Caption = "Checkbox for ALL Levels"
        Me.chkFlash.Size = New System.Drawing.Size(553, 19)
        Me.chkFlash.StyleController = Me.LayoutControl1
        Me.chkFlash.TabIndex = 26
        '
        'chkPause
        '
        Me.chkPause.Location = New System.Drawing.Point(24, 104)
        Me.chkPause.Name = "chkPause"
        Me.chkPause.Properties.Caption = "Checkbox for Level 3 only"
        Me.chkPause.Size = New System.Drawing.Size(703, 19)
        Me.chkPause.StyleController = Me.LayoutControl1
        Me.chkPause.TabIndex = 25
        '
        'chkScroll
        '
        Me.chkScroll.Location = New System.Drawing.Point(24, 80)
        Me.chkScroll.Name = "chkScroll"
        Me.chkScroll.Properties.Caption = "Checkbox for ALL Levels"
        Me.chkScroll.Size = New System.Drawing.Size(344, 19)
        Me.chkScroll.StyleController = Me.LayoutControl1
        Me.chkScroll.TabIndex = 24
        '
        'lblTrialInfo
        '
        Me.lblTrialInfo.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblTrialInfo.Location = New System.Drawing.Point(24, 63)
        Me.lblTrialInfo.Name = "lblTrialInfo"
        Me.lblTrialInfo.Size = New System.Drawing.Size(703, 13)
        Me.lblTrialInfo.StyleController = Me.LayoutControl1
        Me.lblTrialInfo.TabIndex = 23
        Me.lblTrialInfo.Text = "NOTE: All application functionalities are available in Trial Mode."
        '
        'lblLockStatus2
        '
        Me.lblLockStatus2.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLockStatus2.Location = New System.Drawing.Point(226, 46)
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
        Me.lblConcurrentUsers.Location = New System.Drawing.Point(287, 245)
        Me.lblConcurrentUsers.Name = "lblConcurrentUsers"
        Me.lblConcurrentUsers.Size = New System.Drawing.Size(121, 13)
        Me.lblConcurrentUsers.StyleController = Me.LayoutControl1
        Me.lblConcurrentUsers.TabIndex = 20
        Me.lblConcurrentUsers.Text = "No. of Concurrent Users:"
        '
        'cmdReqGen
        '
        Me.cmdReqGen.Location = New System.Drawing.Point(623, 312)
        Me.cmdReqGen.Name = "cmdReqGen"
        Me.cmdReqGen.Size = New System.Drawing.Size(92, 22)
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
        Me.cmdResetTrial.Location = New System.Drawing.Point(643, 173)
        Me.cmdResetTrial.Name = "cmdResetTrial"
        Me.cmdResetTrial.Size = New System.Drawing.Size(72, 22)
        Me.cmdResetTrial.StyleController = Me.LayoutControl1
        Me.cmdResetTrial.TabIndex = 17
        Me.cmdResetTrial.Text = "Reset Trial"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(181, 312)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(438, 20)
        Me.txtUser.StyleController = Me.LayoutControl1
        Me.txtUser.TabIndex = 14
        '
        'txtMaxCount
        '
        Me.txtMaxCount.Location = New System.Drawing.Point(412, 245)
        Me.txtMaxCount.Name = "txtMaxCount"
        Me.txtMaxCount.Size = New System.Drawing.Size(227, 20)
        Me.txtMaxCount.StyleController = Me.LayoutControl1
        Me.txtMaxCount.TabIndex = 13
        '
        'txtNetworkedLicense
        '
        Me.txtNetworkedLicense.Location = New System.Drawing.Point(181, 245)
        Me.txtNetworkedLicense.Name = "txtNetworkedLicense"
        Me.txtNetworkedLicense.Size = New System.Drawing.Size(102, 20)
        Me.txtNetworkedLicense.StyleController = Me.LayoutControl1
        Me.txtNetworkedLicense.TabIndex = 12
        '
        'txtLicenseType
        '
        Me.txtLicenseType.Location = New System.Drawing.Point(557, 221)
        Me.txtLicenseType.Name = "txtLicenseType"
        Me.txtLicenseType.Size = New System.Drawing.Size(82, 20)
        Me.txtLicenseType.StyleController = Me.LayoutControl1
        Me.txtLicenseType.TabIndex = 11
        '
        'txtChecksum
        '
        Me.txtChecksum.Location = New System.Drawing.Point(181, 221)
        Me.txtChecksum.Name = "txtChecksum"
        Me.txtChecksum.Size = New System.Drawing.Size(227, 20)
        Me.txtChecksum.StyleController = Me.LayoutControl1
        Me.txtChecksum.TabIndex = 10
        '
        'txtRegisteredLevel
        '
        Me.txtRegisteredLevel.Location = New System.Drawing.Point(181, 197)
        Me.txtRegisteredLevel.Name = "txtRegisteredLevel"
        Me.txtRegisteredLevel.Size = New System.Drawing.Size(458, 20)
        Me.txtRegisteredLevel.StyleController = Me.LayoutControl1
        Me.txtRegisteredLevel.TabIndex = 9
        '
        'txtExpiration
        '
        Me.txtExpiration.Location = New System.Drawing.Point(181, 173)
        Me.txtExpiration.Name = "txtExpiration"
        Me.txtExpiration.Size = New System.Drawing.Size(458, 20)
        Me.txtExpiration.StyleController = Me.LayoutControl1
        Me.txtExpiration.TabIndex = 8
        '
        'txtUsedDays
        '
        Me.txtUsedDays.Location = New System.Drawing.Point(181, 149)
        Me.txtUsedDays.Name = "txtUsedDays"
        Me.txtUsedDays.Size = New System.Drawing.Size(458, 20)
        Me.txtUsedDays.StyleController = Me.LayoutControl1
        Me.txtUsedDays.TabIndex = 7
        '
        'txtRegStatus
        '
        Me.txtRegStatus.Location = New System.Drawing.Point(181, 125)
        Me.txtRegStatus.Name = "txtRegStatus"
        Me.txtRegStatus.Size = New System.Drawing.Size(458, 20)
        Me.txtRegStatus.StyleController = Me.LayoutControl1
        Me.txtRegStatus.TabIndex = 6
        '
        'txtVersion
        '
        Me.txtVersion.Location = New System.Drawing.Point(181, 101)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.Size = New System.Drawing.Size(458, 20)
        Me.txtVersion.StyleController = Me.LayoutControl1
        Me.txtVersion.TabIndex = 5
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(181, 77)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(458, 20)
        Me.txtName.StyleController = Me.LayoutControl1
        Me.txtName.TabIndex = 4
        '
        'txtReqCodeGen
        '
        Me.txtReqCodeGen.Location = New System.Drawing.Point(181, 336)
        Me.txtReqCodeGen.Name = "txtReqCodeGen"
        Me.txtReqCodeGen.Size = New System.Drawing.Size(438, 39)
        Me.txtReqCodeGen.StyleController = Me.LayoutControl1
        Me.txtReqCodeGen.TabIndex = 32
        '
        'txtLibKeyIn
        '
        Me.txtLibKeyIn.Location = New System.Drawing.Point(181, 379)
        Me.txtLibKeyIn.Name = "txtLibKeyIn"
        Me.txtLibKeyIn.Size = New System.Drawing.Size(438, 69)
        Me.txtLibKeyIn.StyleController = Me.LayoutControl1
        Me.txtLibKeyIn.TabIndex = 16
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutGroupAppInfo})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(751, 484)
        Me.LayoutControlGroup1.Text = "LayoutControlGroup1"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutGroupAppInfo
        '
        Me.LayoutGroupAppInfo.CustomizationFormText = "LayoutGroupAppInfo"
        Me.LayoutGroupAppInfo.Location = New System.Drawing.Point(0, 0)
        Me.LayoutGroupAppInfo.Name = "LayoutGroupAppInfo"
        Me.LayoutGroupAppInfo.SelectedTabPage = Me.grpApplication
        Me.LayoutGroupAppInfo.SelectedTabPageIndex = 1
        Me.LayoutGroupAppInfo.Size = New System.Drawing.Size(731, 464)
        Me.LayoutGroupAppInfo.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.grpRegistration, Me.grpApplication})
        Me.LayoutGroupAppInfo.Text = "LayoutGroupAppInfo"
        '
        'grpRegistration
        '
        Me.grpRegistration.CustomizationFormText = "grpRegistration"
        Me.grpRegistration.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup3, Me.LayoutControlGroup4})
        Me.grpRegistration.Location = New System.Drawing.Point(0, 0)
        Me.grpRegistration.Name = "grpRegistration"
        Me.grpRegistration.Size = New System.Drawing.Size(707, 418)
        Me.grpRegistration.Text = "Registration"
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.CustomizationFormText = "Status"
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.LayoutControlItem7, Me.LayoutControlItem9, Me.LayoutControlItem12, Me.LayoutControlItem13, Me.LayoutControlItem14, Me.LayoutControlItem16, Me.LayoutControlItem17})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(707, 235)
        Me.LayoutControlGroup3.Text = "Status"
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.txtName
        Me.LayoutControlItem1.CustomizationFormText = "LayoutControlItem1"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(607, 24)
        Me.LayoutControlItem1.Text = "App Name:"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.txtVersion
        Me.LayoutControlItem2.CustomizationFormText = "LayoutControlItem2"
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(607, 24)
        Me.LayoutControlItem2.Text = "App Version:"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.txtRegStatus
        Me.LayoutControlItem3.CustomizationFormText = "LayoutControlItem3"
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(607, 24)
        Me.LayoutControlItem3.Text = "License Status:"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.txtUsedDays
        Me.LayoutControlItem4.CustomizationFormText = "LayoutControlItem4"
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(607, 24)
        Me.LayoutControlItem4.Text = "Days Used:"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.txtExpiration
        Me.LayoutControlItem5.CustomizationFormText = "LayoutControlItem5"
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(607, 24)
        Me.LayoutControlItem5.Text = "Expiry Date:"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.txtRegisteredLevel
        Me.LayoutControlItem6.CustomizationFormText = "LayoutControlItem6"
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(607, 24)
        Me.LayoutControlItem6.Text = "Registered Level:"
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.txtChecksum
        Me.LayoutControlItem7.CustomizationFormText = "LayoutControlItem7"
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 144)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(376, 24)
        Me.LayoutControlItem7.Text = "DLL Checksum:"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.txtNetworkedLicense
        Me.LayoutControlItem9.CustomizationFormText = "LayoutControlItem9"
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 168)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(251, 24)
        Me.LayoutControlItem9.Text = "License Class:"
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.lblConcurrentUsers
        Me.LayoutControlItem12.CustomizationFormText = "LayoutControlItem12"
        Me.LayoutControlItem12.Location = New System.Drawing.Point(251, 168)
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
        Me.LayoutControlItem13.Location = New System.Drawing.Point(376, 168)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(231, 24)
        Me.LayoutControlItem13.Text = "LayoutControlItem13"
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextToControlDistance = 0
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.txtLicenseType
        Me.LayoutControlItem14.CustomizationFormText = "LayoutControlItem8"
        Me.LayoutControlItem14.Location = New System.Drawing.Point(376, 144)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(231, 24)
        Me.LayoutControlItem14.Text = "License Type:"
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(142, 13)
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
        Me.LayoutControlItem17.Location = New System.Drawing.Point(607, 96)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(76, 96)
        Me.LayoutControlItem17.Text = "LayoutControlItem17"
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem17.TextToControlDistance = 0
        Me.LayoutControlItem17.TextVisible = False
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.CustomizationFormText = "Register"
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem8, Me.LayoutControlItem10, Me.LayoutControlItem11, Me.LayoutControlItem15, Me.LayoutControlItem29, Me.LayoutControlItem30, Me.LayoutControlItem31, Me.LayoutControlItem32, Me.EmptySpaceItem2})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 235)
        Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(707, 183)
        Me.LayoutControlGroup4.Text = "Register"
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.txtUser
        Me.LayoutControlItem8.CustomizationFormText = "User Name:"
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(587, 24)
        Me.LayoutControlItem8.Text = "User Name:"
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.txtReqCodeGen
        Me.LayoutControlItem10.CustomizationFormText = "Installation Code (Site Code):"
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem10.MinSize = New System.Drawing.Size(160, 20)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(587, 43)
        Me.LayoutControlItem10.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem10.Text = "Installation Code (Site Code):"
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.txtLibKeyIn
        Me.LayoutControlItem11.CustomizationFormText = "LayoutControlItem11"
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 67)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(587, 73)
        Me.LayoutControlItem11.Text = "License Key (Liberation Key):"
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.cmdReqGen
        Me.LayoutControlItem15.CustomizationFormText = "LayoutControlItem15"
        Me.LayoutControlItem15.Location = New System.Drawing.Point(587, 0)
        Me.LayoutControlItem15.MaxSize = New System.Drawing.Size(0, 26)
        Me.LayoutControlItem15.MinSize = New System.Drawing.Size(60, 26)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(96, 26)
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
        Me.LayoutControlItem29.Location = New System.Drawing.Point(587, 26)
        Me.LayoutControlItem29.Name = "LayoutControlItem29"
        Me.LayoutControlItem29.Size = New System.Drawing.Size(96, 26)
        Me.LayoutControlItem29.Text = "LayoutControlItem29"
        Me.LayoutControlItem29.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem29.TextToControlDistance = 0
        Me.LayoutControlItem29.TextVisible = False
        '
        'LayoutControlItem30
        '
        Me.LayoutControlItem30.Control = Me.cmdPaste
        Me.LayoutControlItem30.CustomizationFormText = "LayoutControlItem30"
        Me.LayoutControlItem30.Location = New System.Drawing.Point(587, 62)
        Me.LayoutControlItem30.Name = "LayoutControlItem30"
        Me.LayoutControlItem30.Size = New System.Drawing.Size(96, 26)
        Me.LayoutControlItem30.Text = "LayoutControlItem30"
        Me.LayoutControlItem30.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem30.TextToControlDistance = 0
        Me.LayoutControlItem30.TextVisible = False
        '
        'LayoutControlItem31
        '
        Me.LayoutControlItem31.Control = Me.cmdRegister
        Me.LayoutControlItem31.CustomizationFormText = "LayoutControlItem31"
        Me.LayoutControlItem31.Location = New System.Drawing.Point(587, 88)
        Me.LayoutControlItem31.Name = "LayoutControlItem31"
        Me.LayoutControlItem31.Size = New System.Drawing.Size(96, 26)
        Me.LayoutControlItem31.Text = "LayoutControlItem31"
        Me.LayoutControlItem31.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem31.TextToControlDistance = 0
        Me.LayoutControlItem31.TextVisible = False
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
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.CustomizationFormText = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(587, 52)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(96, 10)
        Me.EmptySpaceItem2.Text = "EmptySpaceItem2"
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'grpApplication
        '
        Me.grpApplication.CustomizationFormText = "LayoutControlGroup2"
        Me.grpApplication.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem18, Me.LayoutControlItem19, Me.LayoutControlItem20, Me.LayoutControlItem21, Me.LayoutControlItem22, Me.LayoutControlItem23, Me.LayoutControlItem24, Me.LayoutControlItem25, Me.LayoutControlItem26, Me.LayoutControlItem27, Me.LayoutControlItem28, Me.EmptySpaceItem1})
        Me.grpApplication.Location = New System.Drawing.Point(0, 0)
        Me.grpApplication.Name = "grpApplication"
        Me.grpApplication.Size = New System.Drawing.Size(707, 418)
        Me.grpApplication.Text = "Application"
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
        Me.LayoutControlItem19.Location = New System.Drawing.Point(202, 0)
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
        Me.LayoutControlItem20.Location = New System.Drawing.Point(0, 17)
        Me.LayoutControlItem20.Name = "LayoutControlItem20"
        Me.LayoutControlItem20.Size = New System.Drawing.Size(707, 17)
        Me.LayoutControlItem20.Text = "LayoutControlItem20"
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem20.TextToControlDistance = 0
        Me.LayoutControlItem20.TextVisible = False
        '
        'LayoutControlItem21
        '
        Me.LayoutControlItem21.Control = Me.chkScroll
        Me.LayoutControlItem21.CustomizationFormText = "LayoutControlItem21"
        Me.LayoutControlItem21.Location = New System.Drawing.Point(0, 34)
        Me.LayoutControlItem21.Name = "LayoutControlItem21"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(348, 24)
        Me.LayoutControlItem21.Text = "LayoutControlItem21"
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem21.TextToControlDistance = 0
        Me.LayoutControlItem21.TextVisible = False
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.Control = Me.chkPause
        Me.LayoutControlItem22.CustomizationFormText = "LayoutControlItem22"
        Me.LayoutControlItem22.Location = New System.Drawing.Point(0, 58)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(707, 23)
        Me.LayoutControlItem22.Text = "LayoutControlItem22"
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem22.TextToControlDistance = 0
        Me.LayoutControlItem22.TextVisible = False
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.Control = Me.chkFlash
        Me.LayoutControlItem23.CustomizationFormText = "LayoutControlItem23"
        Me.LayoutControlItem23.Location = New System.Drawing.Point(0, 81)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(557, 337)
        Me.LayoutControlItem23.Text = "LayoutControlItem23"
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem23.TextToControlDistance = 0
        Me.LayoutControlItem23.TextVisible = False
        '
        'LayoutControlItem24
        '
        Me.LayoutControlItem24.Control = Me.lblSpeed
        Me.LayoutControlItem24.CustomizationFormText = "LayoutControlItem24"
        Me.LayoutControlItem24.Location = New System.Drawing.Point(348, 34)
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
        Me.LayoutControlItem25.Location = New System.Drawing.Point(483, 34)
        Me.LayoutControlItem25.Name = "LayoutControlItem25"
        Me.LayoutControlItem25.Size = New System.Drawing.Size(224, 24)
        Me.LayoutControlItem25.Text = "LayoutControlItem25"
        Me.LayoutControlItem25.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem25.TextToControlDistance = 0
        Me.LayoutControlItem25.TextVisible = False
        '
        'LayoutControlItem26
        '
        Me.LayoutControlItem26.Control = Me.lblHost
        Me.LayoutControlItem26.CustomizationFormText = "LayoutControlItem26"
        Me.LayoutControlItem26.Location = New System.Drawing.Point(557, 81)
        Me.LayoutControlItem26.Name = "LayoutControlItem26"
        Me.LayoutControlItem26.Size = New System.Drawing.Size(150, 17)
        Me.LayoutControlItem26.Text = "LayoutControlItem26"
        Me.LayoutControlItem26.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem26.TextToControlDistance = 0
        Me.LayoutControlItem26.TextVisible = False
        '
        'LayoutControlItem27
        '
        Me.LayoutControlItem27.Control = Me._optForm_0
        Me.LayoutControlItem27.CustomizationFormText = "LayoutControlItem27"
        Me.LayoutControlItem27.Location = New System.Drawing.Point(557, 98)
        Me.LayoutControlItem27.Name = "LayoutControlItem27"
        Me.LayoutControlItem27.Size = New System.Drawing.Size(150, 29)
        Me.LayoutControlItem27.Text = "LayoutControlItem27"
        Me.LayoutControlItem27.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem27.TextToControlDistance = 0
        Me.LayoutControlItem27.TextVisible = False
        '
        'LayoutControlItem28
        '
        Me.LayoutControlItem28.Control = Me._optForm_1
        Me.LayoutControlItem28.CustomizationFormText = "LayoutControlItem28"
        Me.LayoutControlItem28.Location = New System.Drawing.Point(557, 127)
        Me.LayoutControlItem28.Name = "LayoutControlItem28"
        Me.LayoutControlItem28.Size = New System.Drawing.Size(150, 291)
        Me.LayoutControlItem28.Text = "LayoutControlItem28"
        Me.LayoutControlItem28.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem28.TextToControlDistance = 0
        Me.LayoutControlItem28.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.CustomizationFormText = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(254, 0)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(453, 17)
        Me.EmptySpaceItem1.Text = "EmptySpaceItem1"
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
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
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutGroupAppInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpRegistration, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpApplication, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents cmdKillLicense As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdRegister As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdPaste As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdCopy As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtReqCodeGen As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents txtLibKeyIn As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem29 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem30 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem31 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem32 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem

End Class
