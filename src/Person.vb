''' <summary>
''' Holds a first name, second name and free-text comments for one person. The two-argument
''' constructor sets the comments to an empty string, and the three-argument constructor calls it
''' first and then replaces them.
''' </summary>
Public Class Person

    Public Property FirstName() As String
    Public Property SecondName() As String
    Public Property Comments() As String

    Sub New(ByVal firstName As String, ByVal secondName As String)
        Me.FirstName = firstName
        Me.SecondName = secondName
        Me.Comments = String.Empty
    End Sub

    Sub New(ByVal firstName As String, ByVal secondName As String, ByVal comments As String)
        Me.New(firstName, secondName)
        Me.Comments = comments
    End Sub

End Class
