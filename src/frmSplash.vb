''' <summary>
''' Defines an empty class that adds no fields, properties or methods.
''' </summary>
Public Class frmSplash

End Class
