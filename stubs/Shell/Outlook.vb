' Stand-in for Microsoft Outlook (not the mail program), reached by CreateObject("Outlook.Application"):
' a mail item with attachments whose Display shows the draft plainly in a small window.
Namespace Outlook
    <System.Runtime.InteropServices.ProgId("Outlook.Application")>
    Public Class Application
        ''' <summary>Item type 0 is a mail item.</summary>
        Public Function CreateItem(itemType As Integer) As MailItem
            If itemType <> 0 Then Throw New ArgumentException("Only mail items (0) are supported.")
            Return New MailItem
        End Function
    End Class

    Public Class MailItem
        Public ReadOnly Property Attachments As New Attachments
        Public Property Subject As String = ""
        Public Property Body As String = ""
        Public Sub Display(Optional modal As Object = Nothing)
            Dim f As New Form With {.Text = "Mail draft", .Size = New Size(420, 220), .Name = "OutlookDraft"}
            Dim list As New ListBox With {.Dock = DockStyle.Fill}
            For Each a In Attachments
                list.Items.Add(a)
            Next
            f.Controls.Add(list)
            f.Controls.Add(New Label With {.Text = "Attachments:", .Dock = DockStyle.Top})
            f.Show()
        End Sub
    End Class

    Public Class Attachments
        Inherits List(Of String)
        Public Shadows Function Add(source As String) As String
            If Not IO.File.Exists(source) Then Throw New IO.FileNotFoundException("Cannot attach a missing file.", source)
            MyBase.Add(source)
            Return source
        End Function
    End Class
End Namespace
