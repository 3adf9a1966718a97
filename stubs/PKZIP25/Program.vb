' Stand-in for PKZIP 2.5 (not the real program): "PKZIP25 -add <zip> <folder>\*" adds the files of a
' folder that match the pattern to a zip file, which it creates if needed.
Imports System.IO
Imports System.IO.Compression

Module Program
    Function Main(args As String()) As Integer
        If args.Length < 3 OrElse args(0).ToLowerInvariant <> "-add" Then
            Console.Error.WriteLine("usage: PKZIP25 -add <zip file> <files>")
            Return 1
        End If
        Dim zipPath = args(1).Replace("\"c, Path.DirectorySeparatorChar)
        Dim files = args(2).Replace("\"c, Path.DirectorySeparatorChar)
        Dim folder = Path.GetDirectoryName(files)
        Dim pattern = Path.GetFileName(files)
        If pattern = "" Then pattern = "*"
        If Not Directory.Exists(folder) Then
            Console.Error.WriteLine("no such folder: " & folder)
            Return 2
        End If
        Using zip = ZipFile.Open(zipPath, ZipArchiveMode.Update)
            For Each f In Directory.GetFiles(folder, pattern)
                If Path.GetFullPath(f) = Path.GetFullPath(zipPath) Then Continue For
                Dim old = zip.GetEntry(Path.GetFileName(f))
                If old IsNot Nothing Then old.Delete()
                zip.CreateEntryFromFile(f, Path.GetFileName(f))
                Console.WriteLine("  adding: " & Path.GetFileName(f))
            Next
        End Using
        Return 0
    End Function
End Module
