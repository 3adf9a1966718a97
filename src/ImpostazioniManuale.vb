Public Class ImpostazioniManuale

    ''' <summary>
    ''' Form1 sees these choices only after pressing the button; earlier edits are ignored.
    ''' </summary>
    Private Sub SimpleButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton1.Click

        Form1.blnSkipGeneraExcel = ChkExcel.Checked
        Form1.subFolderNoExcel = SubFolderNoExcel.Text

    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.LayoutControl1.AllowCustomizationMenu = False
    End Sub
End Class
