' Stand-in for Visual Basic's GetObject (not the run-time library's own): under Mono, GetObject never
' finds a running program, so GetObject(, "Inventor.Application") hands back the stand-in Inventor
' that runs (made by CreateObject and not yet quit). Every other call goes on to the run-time library.
Namespace ToDoT
    Public Module RunningObjects
        Public Function GetObject(Optional PathName As String = Nothing, Optional [Class] As String = Nothing) As Object
            If PathName Is Nothing AndAlso [Class] = "Inventor.Application" AndAlso Inventor.Application.Running.Count > 0 Then Return Inventor.Application.Running(0)
            Return Microsoft.VisualBasic.Interaction.GetObject(PathName, [Class])
        End Function
    End Module
End Namespace
