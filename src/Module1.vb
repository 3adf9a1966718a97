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
        Dim hIconLarge As IntPtr
        Dim hIconSmall As IntPtr
        ExtractIcon(Path, Index, hIconLarge, hIconSmall, 1)
        ' If Index yields no icon, the first icon in the file is tried.
        If hIconLarge = 0 Then ExtractIcon(Path, 0, hIconLarge, hIconSmall, 1)
        ' Only the large handle decides success. Nothing means neither index gave an icon.
        ' FromHandle does not own the handles, so a copy is returned and both handles are destroyed.
        If Not hIconLarge = 0 Then
            If small Then
                ReturnIcon = Icon.FromHandle(hIconSmall).Clone
            Else
                ReturnIcon = Icon.FromHandle(hIconLarge).Clone
            End If
            DestroyIcon(hIconLarge)
            DestroyIcon(hIconSmall)
        Else
            Return Nothing
        End If

    End Function
End Module
