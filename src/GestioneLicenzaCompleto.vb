' A licence management form that works through one shared ActiveLock object, which the caller must
' assign before any button is used. It shows the licence state in read-only fields and builds an
' installation code from the user name. The user copies that code out and pastes the returned
' liberation key in, and registering with that key then releases the shared object and resets the
' module's trial counters. Other buttons reset or kill the free trial, or remove the licence from
' the key store.
Option Explicit On

Imports ActiveLock3_6NET

Public Class GestioneLicenzaCompleto

    ''' <summary>
    ''' Every handler calls this instance without checking for Nothing, so it must be set before the
    ''' form is used.
    ''' </summary>
    Public MyActiveLock As _IActiveLock
    ''' <summary>
    ''' Only read by the kill-licence handler, which passes it as the location of the licence to
    ''' remove.
    ''' </summary>
    Public strKeyStorePath As String

#Region "Trial Buttons"

    ''' <summary>
    ''' After the reset, the status fields are cleared and the licence type is set to "None" so the
    ''' form shows no leftover licence details.
    ''' </summary>
    Private Sub cmdResetTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetTrial.Click
        Cursor.Current = Cursors.WaitCursor
        MyActiveLock.ResetTrial()
        MyActiveLock.ResetTrial()
        Cursor.Current = Cursors.Default
        MsgBox("Free Trial has been Reset." & vbCrLf _
        & "Please restart the application for a new Free Trial." & vbCrLf & vbCrLf _
        & "Note: This feature is provided for the developers only to test their products;" & vbCrLf _
        & "DO NOT provide this feature in your application.", MsgBoxStyle.Information)
        Me.txtRegStatus.Text = "Free Trial has been Reset"
        Me.txtUsedDays.Text = ""
        Me.txtExpiration.Text = ""
        Me.txtRegisteredLevel.Text = ""
        Me.txtLicenseType.Text = "None"
        Me.txtNetworkedLicense.Text = ""
        Me.txtMaxCount.Text = ""
    End Sub

    ''' <summary>
    ''' The fields are cleared the same way as after a reset, so both trial actions leave the form
    ''' in the same state.
    ''' </summary>
    Private Sub cmdKillTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKillTrial.Click
        Cursor.Current = Cursors.WaitCursor
        MyActiveLock.KillTrial()
        Cursor.Current = Cursors.Default
        MsgBox("Free Trial has been Killed." & vbCrLf _
        & "There will be no more Free Trial next time you start this application." & vbCrLf & vbCrLf _
        & "You must register this application for further use.", MsgBoxStyle.Information)
        Me.txtRegStatus.Text = "Free Trial has been Killed"
        Me.txtUsedDays.Text = ""
        Me.txtExpiration.Text = ""
        Me.txtRegisteredLevel.Text = ""
        Me.txtLicenseType.Text = "None"
        Me.txtNetworkedLicense.Text = ""
        Me.txtMaxCount.Text = ""
    End Sub

#End Region

    ''' <summary>
    ''' A stale status message is blanked unless it says "Registered", and a non-numeric used-days
    ''' value is cleared before the code is requested.
    ''' </summary>
    Private Sub cmdReqGen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReqGen.Click
        Dim strTemp As String
        If Me.txtRegStatus.Text <> "Registered" Then Me.txtRegStatus.Text = ""
        If Not IsNumeric(Me.txtUsedDays.Text) Then Me.txtUsedDays.Text = ""
        Cursor.Current = Cursors.WaitCursor
        strTemp = MyActiveLock.InstallationCode(Me.txtUser.Text)
        ' Only an 8-character code is wrapped with the application name, version and user; a code
        ' of any other length is shown as returned.
        If Len(strTemp) = 8 Then strTemp = "You must send all of the following for authorization:" _
            & vbCrLf & "Serial Number: " & strTemp _
            & vbCrLf & "Application Name: " & Me.txtName.Text & " - Version " & Me.txtVersion.Text _
            & vbCrLf & "User Name: " & Me.txtUser.Text
        Me.txtReqCodeGen.Text = strTemp
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' The liberation key field is read-only too, so the paste button is the only way to fill it;
    ''' only the user name stays editable.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        Me.txtChecksum.Properties.ReadOnly = True
        Me.txtExpiration.Properties.ReadOnly = True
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
    End Sub

    Private Sub cmdRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegister.Click
        ' Any error jumps to RegErr, which skips the cleanup below, so both code fields keep their
        ' text for another try.
        On Error GoTo RegErr

        Dim [lib] As String = Me.txtLibKeyIn.Text

        Cursor.Current = Cursors.WaitCursor

        ' Mid is 1-based, so a key such as "ABCD-EFGH-IJKL-MNOP-QRST" has dashes at 5, 10, 15 and
        ' 20 and is registered together with the user name; any other key is registered alone.
        If (Mid([lib], 5, 1)) = "-" And (Mid([lib], 10, 1)) = "-" And (Mid([lib], 15, 1)) = "-" And (Mid([lib], 20, 1)) = "-" Then
            MyActiveLock.Register([lib], txtUser.Text)
        Else
            MyActiveLock.Register([lib])
        End If

        Dim strTmpMsg As String = "386.457.46D.483.4F1.4FC.4E6.42B.4FC.483.4C5.4BA.160.4F1.507.441.441.457.4F1.4F1.462.507.4A4.16B"
        MsgBox(Dec(strTmpMsg), MsgBoxStyle.Information)

        ' Once registration succeeds, the shared instance is released and the module's cached
        ' message and day/run counters go back to empty and zero.
        MyActiveLock = Nothing

        'Free memory
        modMain.strMsg = String.Empty
        modMain.remainingDays = 0
        modMain.totalDays = 0
        modMain.remainingRuns = 0
        modMain.totalRuns = 0

        'Empty textboxes
        Me.txtReqCodeGen.Text = String.Empty
        Me.txtLibKeyIn.Text = String.Empty

        Me.Visible = True
        Cursor.Current = Cursors.Default
        Exit Sub
RegErr:
        MsgBox(Err.Number & ": " & Err.Description)
    End Sub


    ''' <summary>
    ''' The installation code is placed on the clipboard as plain text only.
    ''' </summary>
    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Dim mLib As New DataObject
        mLib.SetData(DataFormats.Text, Me.txtReqCodeGen.Text)
        Clipboard.SetDataObject(mLib)
    End Sub

    ''' <summary>
    ''' Pasting is refused when the clipboard still holds the installation code, so the request code
    ''' can't be registered as its own key.
    ''' </summary>
    Private Sub cmdPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPaste.Click
        If Clipboard.GetDataObject().GetDataPresent(DataFormats.Text) Then
            If Clipboard.GetDataObject().GetData(DataFormats.Text) = Me.txtReqCodeGen.Text Then
                MsgBox("You cannot paste the Installation Code into the Liberation Key field.", MsgBoxStyle.Exclamation)
            Else
                Me.txtLibKeyIn.Text = CStr(Clipboard.GetDataObject().GetData(DataFormats.Text))
            End If
        End If
    End Sub

    Private Sub cmdKillLicense_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKillLicense.Click

        MsgBox("This feature is not intended to be sent to the end user." & vbCrLf _
        & "Because it removes all traces of a license from a machine." & vbCrLf & vbCrLf _
        & "The best way to terminate a license in an end-user's machine is to" & vbCrLf _
        & "just delete his LIC file and send him a new build of your app with" & vbCrLf _
        & "a new revision number (or upgrade in other terms).", MsgBoxStyle.Information)
        ' The licence is named by joining name and version, e.g. "App" and "1.0" give "App1.0".
        MyActiveLock.KillLicense(MyActiveLock.SoftwareName & MyActiveLock.SoftwareVersion, strKeyStorePath)
        MsgBox("Your license has been killed." & vbCrLf _
        & "You need to get a new license for this application if you want to use it.", MsgBoxStyle.Information)
        Me.txtUsedDays.Text = ""
        Me.txtExpiration.Text = ""
        Me.txtRegisteredLevel.Text = ""
        Me.txtNetworkedLicense.Text = ""
        Me.txtMaxCount.Text = ""
        ' The reset-trial button is shown again so a new trial can be started after the licence is
        ' removed.
        Me.cmdResetTrial.Visible = True
    End Sub

End Class
