' Runs the start-up of the main ribbon form. It checks the installed Inventor version, sets up the
' ActiveLock licence, reads the licence state into the licModule control and turns features on or
' off to match. Form1_Load sets all the shared state: licModule, MyActiveLock, strMsg, the key
' store path and timerCount. Timer1, the FunctionalitiesEnabled property and the task link all
' depend on that state. Any licence error sends control to a handler that shows the registration
' form and ends the program. The rest of the file holds helpers for ribbon images, a temp-folder
' log and checks that required DLL/OCX files exist.
Imports System.IO
Imports DevExpress.XtraBars

Partial Public Class Form1
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Load always checks the version before the licence, so an unsupported Inventor release exits
    ''' before any licence files are created.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strCheckVersion As Boolean

        ScriviNelLog(System.Reflection.MethodBase.GetCurrentMethod().Name.ToString & " " & Now)
        'Inventor
        Dim supportedSWList As String = "<2012><2013><2014>"
        Dim swVersion As String
        Dim ServPack As String
        Dim displayName As String
        Dim is64bitversion As String
        ' The Apprentice server is opened only to read version data, and it is closed on every
        ' path before licensing begins.
        Dim swObjApp As Inventor.ApprenticeServerComponent = New Inventor.ApprenticeServerComponent
        swVersion = swObjApp.SoftwareVersion.DisplayVersion
        ServPack = swObjApp.SoftwareVersion.ServicePack
        displayName = swObjApp.SoftwareVersion.DisplayName
        is64bitversion = swObjApp.SoftwareVersion.Is64BitVersion
        ScriviNelLog("swVersion " & swVersion)
        ScriviNelLog("BuildIdentifier " & swObjApp.SoftwareVersion.BuildIdentifier)
        ScriviNelLog("ServicePack " & ServPack)
        ScriviNelLog("Major " & (swObjApp.SoftwareVersion.Major))
        ScriviNelLog("Minor " & (swObjApp.SoftwareVersion.Minor))
        ScriviNelLog("BetaVersion " & (swObjApp.SoftwareVersion.BetaVersion))
        ScriviNelLog("DisplayName " & displayName)
        ScriviNelLog("Is64BitVersion " & is64bitversion)
        ScriviNelLog("IsEducationVersion " & swObjApp.SoftwareVersion.IsEducationVersion)
        ScriviNelLog("NotProduction " & swObjApp.SoftwareVersion.NotProduction)
        ScriviNelLog("ProductEdition " & swObjApp.SoftwareVersion.ProductEdition)

        ' Each version is wrapped in angle brackets so a partial string cannot match. "2013"
        ' becomes "<2013>" and is found, while "201" or "2015" is not found and the program ends.
        If supportedSWList.Contains("<" & swVersion & ">") = False Then

            MsgBox(msgApplicationCompatibleWith & " 2012, 2013, 2014")
            swObjApp.Close()
            swObjApp = Nothing
            End
        End If

        ' Release 2013 also needs service pack 2 or later. For example, 2013 with SP 1 shows the
        ' download message and ends.
        If swVersion = "2013" And swObjApp.SoftwareVersion.ServicePack < 2 Then

            MsgBox(msgApplicationCompatibleWith & " Inventor " & swVersion & " SP 2 " & msgOrHigher & vbCrLf & msgPleasedownloadlatestservicepack)
            swObjApp.Close()
            swObjApp = Nothing
            End

        End If

        swObjApp.Close()
        swObjApp = Nothing

        infoInventorVersion.Caption = ActiveInventorVersion & ": " & swVersion
        ' The SP suffix appears only for a non-zero service pack, so 2014 with pack "1" shows as
        ' "2014 SP 1" and pack "0" shows as "2014".
        If CDbl(ServPack) > 0 Then

            infoInventorVersion.Caption = ActiveInventorVersion & ": " & swVersion & " SP " & ServPack

        End If
        'End Inventor

        My.Application.Log.WriteEntry("Start validation license " & Now, TraceEventType.Information)
        ' From here on, any runtime error jumps to the FunctionalitiesEnabled label. That includes
        ' Acquire failing because there is no valid licence.
        On Error GoTo FunctionalitiesEnabled
        On Error GoTo FunctionalitiesEnabled

        Dim strSpecialFolderPath As String
        Dim lngResult As Long
        Dim boolSavedLic As Boolean

        strSpecialFolderPath = Space(260)

        lngResult = SHGetSpecialFolderPath(0, strSpecialFolderPath, 46, False)

        ' The folder used for the key store is the common application data path set here, and it
        ' replaces the buffer filled by the call above.
        strSpecialFolderPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)

        'Create and set instance of ActiveLock Library
        Dim globals As New ActiveLock3_6NET.Globals
        MyActiveLock = globals.NewInstance

        licModule = New GestioneLicenza()

        ' licModule is created before this block because the licence dialog fields are filled
        ' while MyActiveLock is being configured.
        With licModule

            .txtSwDisplayName.Text = displayName
            .chkSw64.Checked = is64bitversion
            .MyActiveLock = MyActiveLock


            'Specify activelock options
            With MyActiveLock

                .SoftwareName = LICENSE_ROOT
                licModule.txtName.Text = .SoftwareName
                .SoftwareVersion = "1.0"
                licModule.txtVersion.Text = .SoftwareVersion
                .SoftwarePassword = "YOUR_SOFTWARE_PASSWORD"
                .LicenseKeyType = 1
                .TrialType = 1
                .TrialLength = 10

                If (.TrialType <> 0) And .TrialLength = 0 Then

                End If

                .TrialHideType = 7

                .TrialWarning = 1

                .SoftwareCode = "RSA1024<RSAKeyValue><Modulus>0F2Dl7rwhsRfsR4m+HTcSpZW+mlrqQ+XogtaEk7sClbBVuNizGUYl5DTTov900Rzem9r/SunQ7u6jNQlHQSZIFn9smECgK5uTlYJEOAYWyj42vLiqQEGfgicg8taNTCBPUs8jz4wtCsom/d5dsb0wdmu1TUztFNu7jPmwhiXeTE=</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>"

                .LockType = 0


                If Not Directory.Exists("C:\Temp") Then
                    Directory.CreateDirectory("C:\Temp")
                End If

                ' The auto-register file is named from the software name plus version, for example
                ' "c:\temp\" & name & "1.0.all". If that file exists, strCheckVersion becomes
                ' True.
                strAutoRegisterKeyPath = "c:\temp\" & .SoftwareName & .SoftwareVersion & ".all"
                .AutoRegisterKeyPath = strAutoRegisterKeyPath

                If File.Exists(strAutoRegisterKeyPath) Then

                    strCheckVersion = True

                End If

                .AutoRegister = 0
                .CheckTimeServerForClockTampering = 0

                .CheckSystemFilesForClockTampering = 0

                .LicenseFileType = 0

                licModule.txtChecksum.Text = VerifyActiveLockNETdll()

                .KeyStoreType = 1

                ' The key store sits in its own subfolder of common application data, named from
                ' the name plus version, and the folder is created if it is missing.
                If Not Directory.Exists(strSpecialFolderPath & "\" & .SoftwareName & .SoftwareVersion) Then

                    MkDir(strSpecialFolderPath & "\" & .SoftwareName & .SoftwareVersion)

                End If

                ' The licence file path repeats the folder name and adds ".lic", giving
                ' ...\<name>1.0\<name>1.0.lic. The same path is handed to licModule so later reads
                ' use the same file.
                strKeyStorePath = strSpecialFolderPath & "\" & .SoftwareName & .SoftwareVersion & "\" & .SoftwareName & .SoftwareVersion & ".lic"
                .KeyStorePath = strKeyStorePath
                licModule.strKeyStorePath = strKeyStorePath

                ActiveLockEventSink = MyActiveLock.EventNotifier

                ' Init runs only after every option above is set, because it uses them together
                ' with the auto-register path.
                .Init(System.Windows.Forms.Application.StartupPath, strAutoRegisterKeyPath)

                If File.Exists(strKeyStorePath) And strCheckVersion = True And strAutoRegisterKeyPath <> "" Then

                    boolSavedLic = True

                End If

            End With 'MyActiveLock

            .cboSpeed.SelectedItem = 2

            ' Acquire fills the ByRef strings. A non-empty strMsg means a trial is running, and an
            ' empty one means a registered licence. A licence failure raises an error that goes to
            ' the handler.
            MyActiveLock.Acquire(strMsg, strRemainingTrialDays, strRemainingTrialRuns, strTrialLength, strUsedDays, strExpirationDate, strRegisteredUser, strRegisteredLevel, strLicenseClass, strMaxCount, strLicenseFileType, "")

        End With 'licModule
        If strMsg <> "" Then
            ' The message is split into lines and each piece is trimmed to remove leftover
            ' line-break characters. The first line is the status and the second is the used-days
            ' text.
            Dim msgspl() As String = strMsg.Split(vbCrLf)

            licModule.txtRegStatus.Text = msgspl(0).Trim
            licModule.txtUsedDays.Text = msgspl(1).Trim

            ' Assigning to the write-only property enables the licence-dependent controls, and it
            ' does so before the splash form runs.
            FunctionalitiesEnabled = True
            'fare splashscren
            remainingDays = strRemainingTrialDays
            remainingRuns = strRemainingTrialRuns
            totalDays = strTrialLength
            totalRuns = strTrialLength


            Dim frmSplash As New frmSplash1
            frmSplash.Visible = False
            frmSplash.ShowDialog()
            frmSplash.Activate()
            frmSplash.Focus()
            'end splashscreen

            licModule.cmdKillTrial.Visible = True
            licModule.cmdResetTrial.Visible = True

            licModule.txtLicenseType.Text = "Free Trial"

            Me.Refresh()
            ' The trial path returns here, so Timer1 is started only for a registered licence.
            Exit Sub
        Else

            licModule.cmdKillTrial.Visible = False
            licModule.cmdResetTrial.Visible = False

            'REREGISTERED 

            licModule.txtRegStatus.Text = "Registered"
            licModule.txtUsedDays.Text = strUsedDays

            Dim dateFormat As String = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
            Dim timeFormat As String = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortTimePattern
            ' The expiration text is formatted with the current culture's short date and short
            ' time patterns joined by a space.
            licModule.txtExpiration.Text = Convert.ToDateTime(strExpirationDate).ToString(dateFormat & " " & timeFormat)
            If licModule.txtExpiration.Text = "" Then licModule.txtExpiration.Text = "Permanent"

            ' The registered user string can hold several parts joined by "&&&", and only the
            ' first part is shown.
            Dim arrUser() As String = Split(strRegisteredUser, "&&&")
            licModule.txtUser.Text = arrUser(0)

            licModule.txtRegisteredLevel.Text = strRegisteredLevel

            ' Only "MultiUser" counts as networked. Any other class hides the concurrent-user
            ' count and its label.
            If strLicenseClass = "MultiUser" Then
                licModule.txtNetworkedLicense.Text = "Networked"
            Else
                licModule.txtNetworkedLicense.Text = "Single User"
                licModule.txtMaxCount.Visible = False
                licModule.lblConcurrentUsers.Visible = False
            End If
            licModule.txtMaxCount.Text = strMaxCount
            ' For file type 0, the licence type is found by searching the whole key store file for
            ' a "LicenseType=n" marker. Otherwise it comes from strLicenseType.
            If strLicenseFileType = 0 Then
                Dim intFileNo As Short = FreeFile()
                FileOpen(intFileNo, strKeyStorePath, OpenMode.Input)
                Dim lictest As String = InputString(1, LOF(1))
                FileClose(intFileNo)
                If Instring(lictest, "LicenseType=3") Then
                    licModule.txtLicenseType.Text = "Time Limited"
                ElseIf Instring(lictest, "LicenseType=1") Then
                    licModule.txtLicenseType.Text = "Periodic"
                ElseIf Instring(lictest, "LicenseType=2") Then
                    licModule.txtLicenseType.Text = "Permanent"
                End If
            Else
                If strLicenseType = "3" Then
                    licModule.txtLicenseType.Text = "Time Limited"
                ElseIf strLicenseType = "1" Then
                    licModule.txtLicenseType.Text = "Periodic"
                ElseIf strLicenseType = "2" Then
                    licModule.txtLicenseType.Text = "Permanent"
                End If
            End If
            FunctionalitiesEnabled = True

        End If
        ' With a 1 ms interval, the licence is checked again after 5000 ticks. The real spacing
        ' depends on the timer's resolution.
        timerCount = 5000
        ' Set up the timer.
        Timer1.Interval = (1)
        Timer1.Enabled = True
        Exit Sub

' Error handler: it disables the features and fills the dialog with the error text and the Windows
' user name.
FunctionalitiesEnabled:
        FunctionalitiesEnabled = False
        ' The error box is not shown when the description contains "no valid license", or when
        ' noTrialThisTime is set.
        If Not Instring(Err.Description, "no valid license") And Not noTrialThisTime Then
            MsgBox(Err.Number & ": " & Err.Description)
        End If

        licModule.txtRegStatus.Text = Err.Description
        licModule.txtLicenseType.Text = "None"
        licModule.txtUser.Text = Environment.UserName


        If strMsg <> "" Then
            ' Only this one trial-ended message is translated, and only when the UI culture is
            ' it-IT.
            If strMsg = "Free Trial for this application has ended." AndAlso System.Threading.Thread.CurrentThread.CurrentUICulture.Name = "it-IT" Then
                strMsg = "Il periodo di prova di questa applicazione è terminato"
            End If
            MsgBox(strMsg, MsgBoxStyle.Information)
        End If

        ' The registration form is modal, and the program ends after it closes.
        frmRegister.ShowDialog()

        End

    End Sub

    ''' <summary>
    ''' The property first sets every feature control to Value, then narrows them by registered
    ''' level. For example, "Level 4" enables the speed controls but not pause, and "Level 3"
    ''' enables pause but not speed. A trial with an empty level keeps all of them enabled.
    ''' </summary>
    Private WriteOnly Property FunctionalitiesEnabled() As Boolean
        Set(ByVal Value As Boolean)
            licModule.chkScroll.Enabled = Value
            licModule.chkFlash.Enabled = Value
            licModule.lblHost.Enabled = Value
            licModule._optForm_0.Enabled = Value
            licModule._optForm_1.Enabled = Value
            licModule.chkPause.Enabled = Value
            licModule.lblSpeed.Enabled = Value
            licModule.cboSpeed.Enabled = Value
            If Value Then
                If licModule.txtRegisteredLevel.Text <> "" Then
                    licModule.lblLockStatus2.Text = "Enabled with " & licModule.txtRegisteredLevel.Text
                    licModule.chkPause.Enabled = (InStr(1, licModule.txtRegisteredLevel.Text, "Level 3") > 0)
                    licModule.lblSpeed.Enabled = (InStr(1, licModule.txtRegisteredLevel.Text, "Level 4") > 0)
                    licModule.cboSpeed.Enabled = (InStr(1, licModule.txtRegisteredLevel.Text, "Level 4") > 0)
                Else
                    licModule.lblLockStatus2.Text = "Enabled with " & licModule.txtUsedDays.Text
                End If
            Else
                licModule.lblLockStatus2.Text = "Disabled (Registration Required)"
                licModule.chkPause.Enabled = False
                licModule.lblSpeed.Enabled = False
                licModule.cboSpeed.Enabled = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shows the licence control filling the panel and hides the other page groups and views. A
    ''' view that was never created is skipped.
    ''' </summary>
    Private Sub tasksItem_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles tasksItem.LinkClicked

        If Not licModule Is Nothing Then

            With licModule

                .Visible = True

                ' The control is added to the panel only once, so repeated clicks do not add it
                ' again.
                If Not PanelControl1.Controls.Contains(licModule) Then
                    PanelControl1.Controls.Add(licModule)
                    licModule.Dock = DockStyle.Fill
                End If


            End With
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

        If Not impostManuale Is Nothing Then

            impostManuale.Visible = False

        End If

        If Not convertiDis Is Nothing Then

            convertiDis.Visible = False

        End If

        BarEditItem1.Visibility = BarItemVisibility.Never

    End Sub

    Private Sub iAbout_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iAbout.ItemClick
        frmRegister.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each tick counts down. At zero, a registered licence with no pending message calls Acquire
    ''' again and the count restarts at 5000.
    ''' </summary>
    Private Sub Timer1_Tick1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error GoTo TimErr
        timerCount = timerCount - 1

        ' If the condition fails at zero, the count is not reset and keeps falling, so no later
        ' check happens.
        If timerCount = 0 Then
            If licModule.txtRegStatus.Text = "Registered" And strMsg = "" Then
                MyActiveLock.Acquire(strMsg, "", "", "", "", "", "", "", "", "", "", "")
                timerCount = 5000
            End If
        End If

        Exit Sub

' Any error during the recheck ends the program after the critical message.
TimErr:
        MsgBox("License error. Quitting.", MsgBoxStyle.Critical)

        End
    End Sub

    ''' <summary>
    ''' Returns True only when the conversion tree has nodes and at least one drawing is checked.
    ''' Otherwise it shows the matching message and returns False.
    ''' </summary>
    Function ContenutoAlberoValido() As Boolean
        If convertiDis.InvTree.Nodes.Count = 0 Then
            MsgBox(msgEmptyTree, vbInformation + vbOKOnly, LICENSE_ROOT)
            Return False
        Else
            If convertiDis.totCheckedIdw = 0 Then
                MsgBox(msgNoDrawingSelected, vbInformation + vbOKOnly)


                Return False


            End If
        End If

        Return True
    End Function

    Private Sub iHelp_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iHelp.ItemClick

        ' The help page is chosen by UI culture: Italian for it-IT and English for every other
        ' culture.
        If System.Threading.Thread.CurrentThread.CurrentUICulture.Name = "it-IT" Then
            Process.Start("http://www.vendor.example/it/supporto/todot/")
        Else
            Process.Start("http://www.vendor.example/en/support/todot/")
        End If

    End Sub

    ''' <summary>
    ''' Returns the ribbon image for imageKey, copying it from iconsList into imageCollection the
    ''' first time it is requested. The hashtable maps names to iconsList entries.
    ''' </summary>
    Function AddImageToRibbonCollection(ByVal imageKey As String, ByVal alternative As String, ByVal imageCollection As DevExpress.Utils.ImageCollection, ByVal hshImageList As Hashtable, ByVal iconsList As ImageList)

        Dim iconRibbon As System.Drawing.Image
        Dim arrImageName As String()

        iconRibbon = Nothing


        If Not hshImageList(imageKey) Is Nothing Then

            Try

                ' The image is added under imageKey only when it is not already in the collection.
                ' A lookup failure is logged, and the function then returns Nothing.
                If Not imageCollection.Images.Contains(iconsList.Images.Item(hshImageList(imageKey))) Then
                    imageCollection.Images.Add(iconsList.Images.Item(hshImageList(imageKey)), imageKey)
                End If

                iconRibbon = imageCollection.Images.Item(imageKey)
            Catch ex As Exception
                ScriviNelLog(ex.Message & " " & Now)
            End Try

        Else

            ' When imageKey is not in the hashtable, the comma-separated alternatives are tried in
            ' order and the first one found wins. With "a,b" and only "b" mapped, image b is
            ' returned. If none match, the result is Nothing.
            arrImageName = alternative.Split(",")

            For iCont = 0 To arrImageName.Length - 1
                If Not hshImageList(arrImageName(iCont)) Is Nothing Then
                    If imageCollection.Images.Item(arrImageName(iCont)) Is Nothing Then
                        imageCollection.Images.Add(iconsList.Images.Item(hshImageList(arrImageName(iCont))), arrImageName(iCont))
                        iconRibbon = imageCollection.Images.Item(arrImageName(iCont))
                        Exit For
                    Else
                        iconRibbon = imageCollection.Images.Item(arrImageName(iCont))
                        Exit For
                    End If
                End If
            Next
        End If

        Return iconRibbon
    End Function


    Sub ScriviNelLog(ByVal messaggio As String)

        logdirtmp = My.Computer.FileSystem.CombinePath(System.IO.Path.GetTempPath, "todotlog")

        If Not System.IO.Directory.Exists(logdirtmp) Then
            System.IO.Directory.CreateDirectory(logdirtmp)
        End If

        Dim filestringtmp As String = My.Computer.FileSystem.CombinePath(logdirtmp, "logtodottmp.log")
        Dim objWriter As StreamWriter

        If Not System.IO.File.Exists(filestringtmp) Then

            objWriter = System.IO.File.CreateText(filestringtmp)
            objWriter.WriteLine(messaggio)
            objWriter.Flush()
            objWriter.Close()

        Else

            objWriter = New StreamWriter(filestringtmp, True)

            objWriter.WriteLine(messaggio)
            objWriter.Flush()
            objWriter.Close()

        End If

    End Sub

    ''' <summary>
    ''' Checks that every named file exists. A leading "#" means the application folder, a backslash
    ''' means the path is given, and a bare name means the system directory.
    ''' </summary>
    Function CheckForResources(ByVal ParamArray MyArray()) As Boolean
        ScriviNelLog(System.Reflection.MethodBase.GetCurrentMethod().Name.ToString & " " & Now)
        On Error GoTo errorhandler


        Dim PathPos As Short
        Dim ThePathString, FileNameString As String
        Dim ErrFound As Boolean
        Dim WindowsSystemDirectoryString As String

        WindowsSystemDirectoryString = WindowsSystemDirectory()

        For Each FileNameString In MyArray
            ErrFound = False
            ' For example, "#foo" looks for foo.DLL and then foo.OCX in the application folder,
            ' while "C:\x\y.ocx" checks y.ocx in C:\x.
            FileNameString = CStr(FileNameString)

            If FileNameString.StartsWith("#") Then
                ThePathString = My.Application.Info.DirectoryPath
                FileNameString = Mid(FileNameString, 2)
            ElseIf Instring(FileNameString, "\") Then
                PathPos = InStrRev(FileNameString, "\")
                ThePathString = Strings.Left(FileNameString, PathPos - 1)
                FileNameString = Mid(FileNameString, PathPos + 1)
            Else
                ThePathString = WindowsSystemDirectoryString
            End If

            ' A name with a dot is checked as written. A name without a dot is tried with .DLL
            ' first and then .OCX.
            If Instring(FileNameString, ".") Then 'object from other application
                If File.Exists(ThePathString & "\" & FileNameString) Then
                    ErrFound = True
                End If
            Else ' this is object of this application with no extension
                If File.Exists(ThePathString & "\" & FileNameString & ".DLL") Then
                    ErrFound = True
                ElseIf File.Exists(ThePathString & "\" & FileNameString & ".OCX") Then
                    ErrFound = True
                    FileNameString = FileNameString & ".OCX"
                End If
            End If

            ' ErrFound is True when the file was found. A missing file shows a message, logs the
            ' name and path, and ends the program.
            If ErrFound = False Then
                MsgBox(msgCouldNotFindDll, MsgBoxStyle.Critical)
                ScriviNelLog(FileNameString & " could not be found in " & ThePathString & "." & vbCrLf & System.Reflection.Assembly.GetExecutingAssembly().GetName().Name)
                End
            End If
        Next FileNameString

        ' The function reaches True only after every file passes, because any missing file has
        ' already ended the program.
        CheckForResources = True
        Exit Function

errorhandler:
        MsgBox(msgCheckForResourcesError, MsgBoxStyle.Critical)
        ScriviNelLog("CheckForResources error")
        End

    End Function

    Private Function WindowsSystemDirectory() As String
        Dim Length As Integer
        Dim Result As Integer
        Dim PathString As String

        ' The 254-character buffer is filled with null characters so the text after the returned
        ' path can be cut off by LooseSpace.
        Length = 254
        PathString = New String(Chr(0), 254)
        Result = GetSystemDirectory(PathString, Length)
        WindowsSystemDirectory = LooseSpace(Strings.Left(PathString, Length))

    End Function

    ''' <summary>
    ''' Cuts the string at its first null character, so "C:\Win" followed by nulls gives "C:\Win". A
    ''' string with no null is returned unchanged.
    ''' </summary>
    Public Function LooseSpace(ByRef invoer As String) As String
        Dim hulp As Integer

        hulp = InStr(invoer, vbNullChar)
        If hulp <> 0 Then
            LooseSpace = Strings.Left(invoer, hulp - 1)
        Else
            LooseSpace = invoer
        End If
    End Function
End Class
