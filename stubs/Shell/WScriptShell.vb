' Stand-in for the Windows Script Host shell object, reached by CreateObject("WScript.Shell"): Run
' starts a command line and waits for it when asked.
Namespace WScript
    <System.Runtime.InteropServices.ProgId("WScript.Shell")>
    Public Class Shell
        ''' <summary>Runs a command line ("program" arguments); with waitOnReturn it gives the exit code.</summary>
        Public Function Run(command As String, Optional windowStyle As Object = 1, Optional waitOnReturn As Object = False) As Integer
            Dim program As String
            Dim arguments As String
            command = command.Trim
            If command.StartsWith("""") Then
                Dim close = command.IndexOf(""""c, 1)
                program = command.Substring(1, close - 1)
                arguments = command.Substring(close + 1).Trim
            Else
                Dim space = command.IndexOf(" "c)
                program = If(space < 0, command, command.Substring(0, space))
                arguments = If(space < 0, "", command.Substring(space + 1))
            End If
            Dim p = Process.Start(New ProcessStartInfo(program.Replace("\"c, IO.Path.DirectorySeparatorChar), arguments) With {.UseShellExecute = False})
            If CBool(waitOnReturn) Then
                p.WaitForExit()
                Return p.ExitCode
            End If
            Return 0
        End Function
    End Class
End Namespace
