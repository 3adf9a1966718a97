' Stand-in for the DWF image exporter (not the real renderer): "EsportaImmaginiDwf <drawing>.dwfx <flag>"
' writes a blank placeholder picture <drawing>_0.jpg beside the .dwfx.
Imports System.Drawing
Imports System.IO

Module Program
    Function Main(args As String()) As Integer
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: EsportaImmaginiDwf <file.dwfx> [flag]")
            Return 1
        End If
        Dim dwf = args(0).Replace("\"c, Path.DirectorySeparatorChar)
        If Not File.Exists(dwf) Then
            Console.Error.WriteLine("no such file: " & dwf)
            Return 2
        End If
        Dim jpg = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(dwf)), Path.GetFileNameWithoutExtension(dwf) & "_0.jpg")
        Using b As New Bitmap(800, 566)
            Using g = Graphics.FromImage(b)
                g.Clear(Color.White)
                g.DrawRectangle(Pens.Black, 10, 10, 779, 545)
            End Using
            b.Save(jpg, Imaging.ImageFormat.Jpeg)
        End Using
        Return 0
    End Function
End Module
