''' <summary>
''' Declares a form whose Load handler is empty, so loading runs no extra code.
''' </summary>
Public Class frmDWF

    Private Sub frmDWF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub
End Class
