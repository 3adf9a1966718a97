Imports System.Runtime.InteropServices
Imports System.Drawing
Imports Microsoft.VisualBasic
Module Module1
    ''' <summary>
    ''' nIcons = 1 extracts one large and one small handle, starting at nIconIndex.
    ''' </summary>
    Public Declare Function ExtractIcon Lib "shell32.dll" Alias "ExtractIconExA" (ByVal lpszFile As String, ByVal nIconIndex As Integer, ByRef phiconLarge As IntPtr, ByRef phiconSmall As IntPtr, ByVal nIcons As Integer) As Integer
    Public Declare Function DestroyIcon Lib "User32" (ByVal hIcon As IntPtr) As Integer

    Function ReturnIcon(ByVal Path As String, ByVal Index As Integer, Optional ByVal small As Boolean = False) As Icon
        Dim Micon As IntPtr
        Dim Micon2 As IntPtr
        ExtractIcon(Path, Index, Micon, Micon2, 1)
        ' If Index yields no icon, the first icon in the file is tried.
        If Micon = 0 Then ExtractIcon(Path, 0, Micon, Micon2, 1)
        ' Only the large handle decides success. Nothing means neither index gave an icon.
        ' FromHandle does not own the handles, so a copy is returned and both handles are destroyed.
        If Not Micon = 0 Then
            If True = small Then
                ReturnIcon = Icon.FromHandle(Micon2).Clone
            Else
                ReturnIcon = Icon.FromHandle(Micon).Clone
            End If
            DestroyIcon(Micon)
            DestroyIcon(Micon2)
        Else
            Return Nothing
        End If

    End Function
End Module
