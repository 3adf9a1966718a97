''' <summary>
''' The trial dialog shown at start while the trial lasts: the days left and used. Try goes on to
''' the program, Register opens the registration dialog, Exit ends the program.
''' </summary>
Public Class frmSplash1

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim rm As New System.Resources.ResourceManager("ToDoT.Resource1", GetType(Form1).Assembly)
        lblStart.Text = rm.GetString("splash_msgStart")
        lblTrialDays.Text = rm.GetString("msgTrialDays") & " " & remainingDays
        lblDaysUsed.Text = (totalDays - remainingDays) & " " & rm.GetString("msgDaysUsedOutOf") & " " & totalDays
        lblVersion.Text = rm.GetString("msgProductVersion") & " " & My.Application.Info.Version.ToString
        cmdTry.Text = rm.GetString("splash_cmdTry_Text")
        cmdRegister.Text = rm.GetString("splash_cmdRegister_Text")
        cmdExit.Text = rm.GetString("splash_cmdExit_Text")
    End Sub

    Private Sub cmdRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegister.Click
        frmRegister.ShowDialog()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        End
    End Sub

End Class
