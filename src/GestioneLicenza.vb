''' <summary>
''' Lets the user view license status, generate an installation code, and register a liberation key
''' through an ActiveLock instance held in MyActiveLock. Several buttons also reset or kill the
''' trial or the license for testing. The caller must assign MyActiveLock, and strKeyStorePath for
''' license removal, before any button is used, because every action goes through that instance. The
''' constructor makes most fields read-only and loads localized captions. Registration then clears
''' the instance and the shared trial counters, so a new instance is needed before further license
''' calls.
''' </summary>
Public Class GestioneLicenza
    ''' <summary>
    ''' Assigned from outside the form and set to Nothing after a successful registration, so later
    ''' clicks need a fresh instance.
    ''' </summary>
    Public MyActiveLock As ActiveLock3_6NET._IActiveLock
    ''' <summary>
    ''' Passed to KillLicense as the location of the stored license.
    ''' </summary>
    Public strKeyStorePath As String
    ''' <summary>
    ''' Localized text loaded in the constructor and shown by the registration error handler.
    ''' </summary>
    Dim msgNotValidRegistrationCode As String


    Private Sub cmdResetTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetTrial.Click
        Cursor.Current = Cursors.WaitCursor

        MyActiveLock.ResetTrial()
        MyActiveLock.ResetTrial()

        Cursor.Current = Cursors.Default

        MsgBox("Free Trial has been Reset." & vbCrLf & "Please restart the application for a new Free Trial." & vbCrLf & vbCrLf & "Note: This feature is provided for the developers only to test their products;" & vbCrLf & "DO NOT provide this feature in your application.", MsgBoxStyle.Information)

        ' These fields now show no license data, so the form does not suggest that a license is
        ' still active.
        txtRegStatus.Text = "Free Trial has been Reset"
        txtUsedDays.Text = ""
        txtExpiration.Text = ""
        txtRegisteredLevel.Text = ""
        txtLicenseType.Text = "None"
        txtNetworkedLicense.Text = ""
        txtMaxCount.Text = ""
    End Sub

    Private Sub cmdKillTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKillTrial.Click
        Cursor.Current = Cursors.WaitCursor

        MyActiveLock.KillTrial()

        Cursor.Current = Cursors.Default

        MsgBox("Free Trial has been Killed." & vbCrLf & "There will be no more Free Trial next time you start this application." & vbCrLf & vbCrLf & "You must register this application for further use.", MsgBoxStyle.Information)

        txtRegStatus.Text = "Free Trial has been Killed"
        txtUsedDays.Text = ""
        txtExpiration.Text = ""
        txtRegisteredLevel.Text = ""
        txtLicenseType.Text = "None"
        txtNetworkedLicense.Text = ""
        txtMaxCount.Text = ""
    End Sub

    Private Sub cmdReqGen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReqGen.Click

        Dim ReqCodeGen As String


        ' Clears a leftover trial message but keeps a "Registered" status while a new code is
        ' generated.
        If txtRegStatus.Text <> "Registered" Then
            txtRegStatus.Text = ""
        End If
        If Not IsNumeric(txtUsedDays.Text) Then
            txtUsedDays.Text = ""
        End If

        Cursor.Current = Cursors.WaitCursor

        ' The user name from txtUser is passed in, so the code depends on what the user typed
        ' there.
        ReqCodeGen = MyActiveLock.InstallationCode(txtUser.Text, Nothing)

        ' A result of exactly 8 characters is shown as a serial number, together with the
        ' application name, version and user name, for the user to send in. A result of any other
        ' length is shown as it is.
        If Len(ReqCodeGen) = 8 Then
            ReqCodeGen = _
                "You must send all of the following for authorization:" & vbCrLf & "Serial Number: " & ReqCodeGen & vbCrLf & _
                "Application Name: " & txtName.Text & " - Version " & txtVersion.Text & vbCrLf & _
                "User Name: " & txtUser.Text
        End If

        txtReqCodeGen.Text = ReqCodeGen
        Cursor.Current = Cursors.Default
    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione.
        InitializeComponent()
        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent
        Me.txtChecksum.Properties.ReadOnly = True
        Me.txtExpiration.Properties.ReadOnly = True
        ' The key field is read-only, so it can only be filled through the Paste button and its
        ' check below.
        Me.txtLibKeyIn.Properties.ReadOnly = True
        Me.txtLicenseType.Properties.ReadOnly = True
        Me.txtMaxCount.Properties.ReadOnly = True
        Me.txtName.Properties.ReadOnly = True
        Me.txtNetworkedLicense.Properties.ReadOnly = True
        Me.txtRegisteredLevel.Properties.ReadOnly = True
        Me.txtRegStatus.Properties.ReadOnly = True
        Me.txtReqCodeGen.Properties.ReadOnly = True
        Me.txtUsedDays.Properties.ReadOnly = True
        Me.txtVersion.Properties.ReadOnly = True

        ' Captions are looked up by key in the assembly of Form1. A missing key returns Nothing
        ' and leaves the control with an empty caption.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager("ToDoT.Resource1", GetType(Form1).Assembly)

        Me.grpApplication.Text = resources.GetString("geslic_grpApplication_Text")
        Me.grpRegistration.Text = resources.GetString("geslic_grpRegistration_Text")
        Me.LayoutControlGroupRegister.Text = resources.GetString("geslic_LayoutControlGroupRegister_Text")
        Me.LayoutControlGroupStatus.Text = resources.GetString("geslic_LayoutControlGroupStatus_Text")
        Me.LayoutControlItemChecksum.Text = resources.GetString("geslic_LayoutControlItemChecksum_Text")
        Me.LayoutControlItemExpiration.Text = resources.GetString("geslic_LayoutControlItemExpiration_Text")
        Me.LayoutControlItemLibKeyIn.Text = resources.GetString("geslic_LayoutControlItemLibKeyIn_Text")
        Me.LayoutControlItemLicenseType.Text = resources.GetString("geslic_LayoutControlItemLicenseType_Text")
        Me.LayoutControlItemName.Text = resources.GetString("geslic_LayoutControlItemName_Text")
        Me.LayoutControlItemNetworkedLicense.Text = resources.GetString("geslic_LayoutControlItemNetworkedLicense_Text")
        Me.LayoutControlItemRegisteredLevel.Text = resources.GetString("geslic_LayoutControlItemRegisteredLevel_Text")
        Me.LayoutControlItemRegStatus.Text = resources.GetString("geslic_LayoutControlItemRegStatus_Text")
        Me.LayoutControlItemReqCodeGen.Text = resources.GetString("geslic_LayoutControlItemReqCodeGen_Text")
        Me.LayoutControlItemUsedDays.Text = resources.GetString("geslic_LayoutControlItemUsedDays_Text")
        Me.LayoutControlItemUser.Text = resources.GetString("geslic_LayoutControlItemUser_Text")
        Me.LayoutControlItemVersion.Text = resources.GetString("geslic_LayoutControlItemVersion_Text")
        Me.cmdCopy.Text = resources.GetString("geslic_cmdCopy_Text")
        Me.cmdPaste.Text = resources.GetString("geslic_cmdPaste_Text")
        Me.cmdRegister.Text = resources.GetString("geslic_cmdRegister_Text")
        Me.cmdReqGen.Text = resources.GetString("geslic_cmdReqGen_Text")
        Me.msgNotValidRegistrationCode = resources.GetString("msgNotValidRegistrationCode")
        Me.btnLicenseAgreement.Text = resources.GetString("geslic_btnLicenseAgreement_Text")
        PictureEdit1.Properties.ShowMenu = False

        LayoutControlGroupAboutInventor.Text = resources.GetString("geslic_LayoutControlGroupAboutInventor_Text") 'About Active Inventor
        Me.txtSwDisplayName.Properties.ReadOnly = True
        Me.LayoutControlItemDisplayname.Text = resources.GetString("geslic_LayoutControlItemDisplayname_Text")
        Me.chkSw64.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.chkSw64.Properties.ReadOnly = True
        chkSw64.Text = "64 bit"


        ' Adds the executable name without its extension to the caption, so "C:\Apps\Tool.exe"
        ' gives "Tool".
        LayoutControlGroupAboutToDoT.Text = resources.GetString("geslic_LayoutControlGroupAboutToDoT_Text") & " " & System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath)

        Me.LabelControl1.Text = ""


    End Sub

    Private Sub cmdRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegister.Click
        Dim sTempLK As String

        ' Any error from Register or from the steps after it jumps to ErrorHandler, which shows
        ' the invalid-code message.
        On Error GoTo ErrorHandler

        sTempLK = Me.txtLibKeyIn.Text
        Cursor.Current = Cursors.WaitCursor
        ' Mid is 1-based, so a key shaped like "ABCD-EFGH-IJKL-MNOP-QRST", with dashes at
        ' positions 5, 10, 15 and 20, is registered together with the user name. Any other shape
        ' is registered with an empty user name.
        If Mid(sTempLK, 5, 1) = "-" And Mid(sTempLK, 10, 1) = "-" And _
            Mid(sTempLK, 15, 1) = "-" And Mid(sTempLK, 20, 1) = "-" Then
            'Smart Registration Scheme
            MyActiveLock.Register(sTempLK, Me.txtUser.Text)

        Else
            'Classic Registration Scheme
            MyActiveLock.Register(sTempLK, "")

        End If

        Dim msg As String
        msg = "386.457.46D.483.4F1.4FC.4E6.42B.4FC.483.4C5.4BA.160.4F1.507.441.441.457.4F1.4F1.462.507.4A4.16B"
        ' The success message is built at run time by passing the encoded string through Dec.
        MsgBox(Dec(msg), MsgBoxStyle.Information)

        ' The instance is dropped, and the shared message and the day and run counters are
        ' cleared, so nothing from the trial state carries over after registration.
        MyActiveLock = Nothing
        strMsg = String.Empty
        remainingDays = 0
        totalDays = 0
        remainingRuns = 0
        totalRuns = 0

        Me.txtReqCodeGen.Text = String.Empty ' pulizia campi in form gestione licenze
        Me.txtLibKeyIn.Text = String.Empty
        ' The form stays visible with cleared code fields so the user can see the result.
        Me.Visible = True

        Cursor.Current = Cursors.Default

        Exit Sub
ErrorHandler:

        MsgBox(msgNotValidRegistrationCode)
    End Sub

    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        ' The installation code is put on the clipboard as plain text so it can be pasted into a
        ' message.
        Dim d As New DataObject()
        d.SetData(DataFormats.Text, Me.txtReqCodeGen.Text)
        Clipboard.SetDataObject(d)
    End Sub

    Private Sub cmdPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPaste.Click
        If Clipboard.GetDataObject().GetDataPresent(DataFormats.Text) = True Then
            ' Refuses text that matches the generated installation code, because that code is what
            ' gets sent out, not a key. Any other clipboard text fills the key field.
            If Clipboard.GetDataObject().GetData(DataFormats.Text) = Me.txtReqCodeGen.Text Then
                MsgBox("You cannot paste the Installation Code into the Liberation Key field.", _
                    MsgBoxStyle.Exclamation)
            Else
                Me.txtLibKeyIn.Text = CType(Clipboard.GetDataObject().GetData(DataFormats.Text), String)
            End If
        End If

    End Sub

    Private Sub cmdKillLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKillLicense.Click
        MsgBox("This feature is not intended to be sent to the end user." & vbCrLf & "Because it removes all traces of a license from a machine." & vbCrLf & vbCrLf & "The best way to terminate a license in an end-user's machine is to" & vbCrLf & "just delete his LIC file and send him a new build of your app with" & vbCrLf & "a new revision number (or upgrade in other terms).", MsgBoxStyle.Information)

        ' The license is identified by the software name joined directly to its version, inside
        ' the key store at strKeyStorePath.
        MyActiveLock.KillLicense(MyActiveLock.SoftwareName & MyActiveLock.SoftwareVersion, strKeyStorePath)

        MsgBox("Your license has been killed." & vbCrLf & "You need to get a new license for this application if you want to use it.", MsgBoxStyle.Information)

        txtUsedDays.Text = ""
        txtExpiration.Text = ""
        txtRegisteredLevel.Text = ""
        txtNetworkedLicense.Text = ""
        txtMaxCount.Text = ""
        ' Showing Reset Trial after the license is killed lets the developer start a new trial
        ' straight away.
        Me.cmdResetTrial.Visible = True ' Default: False
    End Sub


    Private Sub btnLicenseAgreement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLicenseAgreement.Click
        ' Only the exact culture "it-IT" opens the Italian page. Any other culture, such as
        ' "it-CH", opens the English one.
        If Threading.Thread.CurrentThread.CurrentUICulture.Name = "it-IT" Then
            Process.Start("http://www.vendor.example/it/chi-siamo/condizioni-duso-e-licenze/")
        Else
            Process.Start("http://www.vendor.example/en/about-us/license/")
        End If


    End Sub


End Class
