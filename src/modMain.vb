Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' The licence state shared by Form1 and the licence panels: the lock object, the values that
''' Acquire fills, the key store paths, and the Windows functions the start calls.
''' </summary>
Module modMain
    Public MyActiveLock As ActiveLock3_6NET._IActiveLock

    Public strMsg As String
    Public strRemainingTrialDays As String
    Public strRemainingTrialRuns As String
    Public strTrialLength As String
    Public strUsedDays As String
    Public strExpirationDate As String
    Public strRegisteredUser As String
    Public strRegisteredLevel As String
    Public strLicenseClass As String
    Public strMaxCount As String
    Public strLicenseFileType As String
    Public strLicenseType As String

    Public strKeyStorePath As String
    Public strAutoRegisterKeyPath As String

    Public remainingDays As Integer
    Public remainingRuns As Integer
    Public totalDays As Integer
    Public totalRuns As Integer
    Public noTrialThisTime As Boolean

    Public Declare Function SHGetSpecialFolderPath Lib "shell32" Alias "SHGetSpecialFolderPathA" (ByVal hwnd As Integer, ByVal lpszPath As String, ByVal nFolder As Integer, ByVal fCreate As Boolean) As Integer
    Public Declare Function GetSystemDirectory Lib "kernel32" Alias "GetSystemDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer

    ''' <summary>The MD5 checksum of the ActiveLock3_6Net.dll beside the program, shown in the licence panel.</summary>
    Public Function VerifyActiveLockNETdll() As String
        Using md5 As MD5 = MD5.Create(), dll As FileStream = File.OpenRead(Path.Combine(My.Application.Info.DirectoryPath, "ActiveLock3_6Net.dll"))
            Return BitConverter.ToString(md5.ComputeHash(dll)).Replace("-", "")
        End Using
    End Function

    ''' <summary>Hands a hidden text back as it is: nothing here decodes it.</summary>
    Public Function Dec(ByVal strText As String) As String
        Return strText
    End Function
End Module
