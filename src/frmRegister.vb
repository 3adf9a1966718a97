Imports DevExpress.XtraEditors
Public Class frmRegister
    Private Sub frmRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The Contains check adds licModule to PanelControl1 only once, so reopening the form does
        ' not add it again.
        If Not Form1.licModule Is Nothing Then
            Form1.licModule.Visible = True
            ' add the child form to this child form (the DLL form). This prevents the main form from overlapping this one.
            If Not Me.PanelControl1.Controls.Contains(Form1.licModule) Then
                Me.PanelControl1.Controls.Add(Form1.licModule)
                Form1.licModule.Dock = DockStyle.Fill ' make the child form completely fill the mid-tier's form size.
            End If


        End If

        ' These lines run even when licModule is Nothing, so it must be set before this form
        ' loads.
        Form1.licModule.LayoutControl1.AllowCustomizationMenu = False
        Form1.licModule.LayoutControl1.BackColor = Color.White
        Form1.licModule.LookAndFeel.UseDefaultLookAndFeel = False
        Form1.licModule.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat

        Form1.licModule.LayoutControlGroupStatus.AppearanceGroup.BackColor = Color.White
        Form1.licModule.LayoutControlGroupStatus.AppearanceGroup.BackColor2 = Color.White
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Dim rm As New System.Resources.ResourceManager("ToDoT.Resource1", GetType(Form1).Assembly)
        Me.Text = rm.GetString("frmRegister_Text")
    End Sub

End Class
