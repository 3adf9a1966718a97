''' <summary>The start, the main window's own jobs and the licence jobs, through Form1, GestioneLicenza and frmRegister.</summary>
Public Class MainWindowTests
    ''' <summary>
    ''' Ui.Main creates and shows the main form only on its first use, so every test here and in the
    ''' other classes shares this one window and must leave it in a state the next test can start
    ''' from.
    ''' </summary>
    Private ReadOnly f As ToDoT.Form1 = Ui.Main

    Public Sub New()
        ' xUnit builds a new instance for each test, so this runs before every test and clears the
        ' recorded messages and any unused dialog answers; a test's Messages checks then see only
        ' its own dialogs.
        Ui.Reset()
    End Sub

    <Fact>
    Public Sub StartShowsTheConversionViewBehindTheTrial()
        ' The title is checked through StartTitle, which was captured when the form was first
        ' shown, because f.Text changes with navigation. The licence reads "Free Trial" because
        ' Main answered the start dialog with its cmdTry button.
        Ui.Run(Sub()
                   Assert.Equal("ToDoT", Ui.StartTitle)
                   Assert.True(f.Visible)
                   Assert.NotNull(Member(f, "convertiDis"))
                   Assert.Equal("Inventor version: 2014 SP 2", f.infoInventorVersion.Caption)
                   Assert.Equal("Free Trial", f.licModule.txtLicenseType.Text)
               End Sub)
    End Sub

    ''' <summary>The visible ribbon groups, by name.</summary>
    Private Function Groups() As String()
        ' The array fixes the order and Where drops the hidden groups, so exactly one visible
        ' group gives a one-element array; for example, after the inbox link only
        ' {"manualRibbonPageGroup"} remains.
        Return {f.manualRibbonPageGroup, f.gestioneDisegniPageGroup, f.conversioniRibbonPageGroup}.Where(Function(g) g.Visible).Select(Function(g) g.Name).ToArray()
    End Function

    <Fact>
    Public Sub NavBarShowsOneViewWithItsOwnRibbonGroup()
        Ui.Run(Sub()
                   ' With no manual project file set, the title after the inbox link is the
                   ' new-project one checked below.
                   f.fullFileNameManuale = ""
                   Ui.Navigate(f.inboxItem)
                   Assert.Equal({"manualRibbonPageGroup"}, Groups())
                   Assert.Equal("ToDoT - Nuovo progetto manuale", f.Text)
                   Assert.True(CType(Member(f, "manuale"), Control).Visible)
                   Ui.Navigate(f.outboxItem)
                   Assert.Equal({"gestioneDisegniPageGroup"}, Groups())
                   Assert.Equal("ToDoT", f.Text)
                   Assert.False(CType(Member(f, "manuale"), Control).Visible)
                   Ui.Navigate(f.draftsItem)
                   Assert.Equal({"conversioniRibbonPageGroup"}, Groups())
                   Assert.True(CType(Member(f, "convertiDis"), Control).Visible)
                   ' The settings link and the licence link show no ribbon group at all, so
                   ' Groups() is empty for both.
                   Ui.Navigate(f.calendarItem)
                   Assert.Empty(Groups())
                   Assert.True(CType(Member(f, "impostManuale"), Control).Visible)
                   Ui.Navigate(f.tasksItem)
                   Assert.Empty(Groups())
                   Assert.True(f.licModule.Visible)
                   Assert.False(CType(Member(f, "impostManuale"), Control).Visible)
                   Assert.Equal("ToDoT", f.licModule.txtName.Text)
                   Assert.Equal("1.0", f.licModule.txtVersion.Text)
                   Assert.StartsWith("Free Trial Days Left:", f.licModule.txtRegStatus.Text)
                   ' Only the length of the checksum is checked, not its value.
                   Assert.Equal(32, f.licModule.txtChecksum.Text.Length)
                   Assert.NotEmpty(f.licModule.txtSwDisplayName.Text)
                   Ui.Navigate(f.outboxItem)
                   Assert.Equal({"gestioneDisegniPageGroup"}, Groups())
                   Assert.False(f.licModule.Visible)
                   ' Returning to the drafts link makes the conversion view current again, as it
                   ' is when the program starts.
                   Ui.Navigate(f.draftsItem)
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheLicencePanelInTheRegistrationDialog()
        ' The answer sets this flag on the UI thread's timer tick, inside the dialog's modal loop;
        ' it is read only after Run has returned.
        Dim shown As Boolean
        Ui.Expect(Function(d)
                      ' Returning False leaves this answer queued, while the tick handler closes
                      ' any other dialog with its default result.
                      If d.Name <> "frmRegister" Then Return False
                      shown = d.Controls.Find("txtRegStatus", True).Any()
                      ' Close only sets DialogResult, which ends the modal loop; its True result
                      ' makes the tick handler dequeue this answer.
                      Return Ui.Close(d, DialogResult.Cancel)
                  End Function)
        Ui.Run(Sub() f.iAbout.PerformClick())
        Assert.True(shown)
        Ui.Run(Sub()
                   Ui.Navigate(f.tasksItem)
                   ' After the dialog has closed, the licence module must sit in PanelControl1
                   ' again, where the licence link shows it.
                   Assert.Same(Member(f, "PanelControl1"), f.licModule.Parent)
                   Ui.Navigate(f.draftsItem)
               End Sub)
    End Sub

    <Fact>
    Public Sub InstallationCodeIsCopiedAndCannotBePastedAsKey()
        Ui.Run(Sub()
                   Ui.Navigate(f.tasksItem)
                   Dim lic = f.licModule
                   lic.txtUser.Text = "mario"
                   lic.cmdReqGen.PerformClick()
                   Dim code = lic.txtReqCodeGen.Text
                   Assert.NotEmpty(code)
                   ' A different user name must give a different installation code.
                   lic.txtUser.Text = "anna"
                   lic.cmdReqGen.PerformClick()
                   Assert.NotEqual(code, lic.txtReqCodeGen.Text)
                   lic.cmdCopy.PerformClick()
                   Assert.Equal(lic.txtReqCodeGen.Text, Clipboard.GetText())
                   ' The clipboard now holds the installation code, so pasting it is refused and
                   ' the key field stays empty.
                   lic.cmdPaste.PerformClick()
                   Assert.Equal("", lic.txtLibKeyIn.Text)
               End Sub)
        ' This is checked after Run because the tick handler records message boxes as they open.
        Assert.Equal({"You cannot paste the Installation Code into the Liberation Key field."}, Ui.Messages)
    End Sub

    <Fact>
    Public Sub EveryPastedKeyIsRefused()
        For Each key In {"ABCD-EFGH-IJKL-MNOP-QRST", "CLASSICKEY0123456789"}
            ' Messages is cleared on each pass, so each key is checked against exactly one refusal
            ' message.
            Ui.Reset()
            Ui.Run(Sub()
                       Ui.Navigate(f.tasksItem)
                       Clipboard.SetText(key)
                       f.licModule.cmdPaste.PerformClick()
                       Assert.Equal(key, f.licModule.txtLibKeyIn.Text)
                       f.licModule.cmdRegister.PerformClick()
                   End Sub)
            Assert.Equal({"The code entered is not a valid registration code."}, Ui.Messages)
        Next
        ' Neither refused key changes the licence type.
        Ui.Run(Sub() Assert.Equal("Free Trial", f.licModule.txtLicenseType.Text))
    End Sub

    ''' <summary>The lock's answer as Form1_Load asks it at the next start: its message, or the error it raises.</summary>
    Private Function NextStart() As String
        Dim message = "", s1 = "", s2 = "", s3 = "", s4 = "", s5 = "", s6 = "", s7 = "", s8 = "", s9 = "", s10 = ""
        Try
            f.licModule.MyActiveLock.Acquire(message, s1, s2, s3, s4, s5, s6, s7, s8, s9, s10, "")
            ' The message is read back after the call, so a text set before an exception still
            ' appears in the combined result.
            Return message
        Catch ex As Exception
            Return message & " / " & ex.Message
        End Try
    End Function

    <Fact>
    Public Sub KillTrialEndsTheTrialAndResetTakesItBack()
        Ui.Run(Sub()
                   Ui.Navigate(f.tasksItem)
                   f.licModule.cmdKillTrial.PerformClick()
                   Assert.Equal("Free Trial has been Killed", f.licModule.txtRegStatus.Text)
                   ' The lock's answer is captured before the reset, because the reset changes
                   ' what the next Acquire returns.
                   Dim killed = NextStart()
                   f.licModule.cmdResetTrial.PerformClick()
                   Assert.StartsWith("Free Trial for this application has ended. / There is no valid license", killed)
                   ' After the reset the trial starts over with ten days.
                   Assert.StartsWith("Free Trial Days Left: 10", NextStart())
               End Sub)
        Assert.StartsWith("Free Trial has been Killed.", Ui.Messages(0))
        Assert.StartsWith("Free Trial has been Reset.", Ui.Messages(1))
    End Sub

    ''' <summary>The program for a document type, as the conversion view's ribbon looks it up: none without an open command.</summary>
    <Fact>
    Public Sub ProgramOfADocumentTypeIsEmptyWhenTheRegistryNamesNone()
        ' An extension key with no default value names no document type, so the lookup gives "".
        Using key = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(".todotnodefault")
        End Using
        Assert.Equal("", ToDoT.Form1.getApplicationForExtension("pdf"))
        Assert.Equal("", ToDoT.Form1.getApplicationForExtension(".todotnodefault"))
        Using key = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("todotfile\Shell\Open\Command")
            ' The open command's default value is a quoted program followed by "%1". The lookup
            ' keeps only the first quoted token, quotes included, so it returns "/opt/viewer"
            ' wrapped in quotes.
            key.SetValue("", """/opt/viewer"" ""%1""")
        End Using
        Using key = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(".todot")
            key.SetValue("", "todotfile")
        End Using
        ' The extension is passed without its dot here and with it at the earlier call, so both
        ' forms are accepted.
        Assert.Equal("""/opt/viewer""", ToDoT.Form1.getApplicationForExtension("todot"))
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindow()
        ' The closing is cancelled inside ExitKeepingOpen, so the shared window stays open for
        ' later tests.
        Assert.True(Ui.ExitKeepingOpen())
    End Sub
End Class
