Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System.Drawing
''' <summary>
''' Looks up the shell icon for a file type by passing SHGetFileInfo a file named "_." plus the
''' extension in the temp folder.
''' </summary>
Public Class IconaPerFile

    ' FileAttribute Is the dwAttr param.
    Private Const FILE_ATTRIBUTE_READONLY As UInteger = &H1
    Private Const FILE_ATTRIBUTE_HIDDEN As UInteger = &H2
    Private Const FILE_ATTRIBUTE_SYSTEM As UInteger = &H4
    Private Const FILE_ATTRIBUTE_DIRECTORY As UInteger = &H10
    Private Const FILE_ATTRIBUTE_ARCHIVE As UInteger = &H20
    Private Const FILE_ATTRIBUTE_DEVICE As UInteger = &H40
    Private Const FILE_ATTRIBUTE_NORMAL As UInteger = &H80
    Private Const FILE_ATTRIBUTE_TEMPORARY As UInteger = &H100
    Private Const FILE_ATTRIBUTE_SPARSE_FILE As UInteger = &H200
    Private Const FILE_ATTRIBUTE_REPARSE_POINT As UInteger = &H400
    Private Const FILE_ATTRIBUTE_COMPRESSED As UInteger = &H800
    Private Const FILE_ATTRIBUTE_OFFLINE As UInteger = &H1000
    Private Const FILE_ATTRIBUTE_NOT_CONTENT_INDEXED As UInteger = &H2000
    Private Const FILE_ATTRIBUTE_ENCRYPTED As UInteger = &H4000
    Private Const FILE_ATTRIBUTE_VIRTUAL As UInteger = &H10000

    'File System information.
    Private Const SHGFI_ICON As UInteger = &H100
    Private Const SHGFI_DISPLAYNAME As UInteger = &H200
    Private Const SHGFI_TYPENAME As UInteger = &H400
    Private Const SHGFI_ATTRIBUTES As UInteger = &H800
    Private Const SHGFI_ICONLOCATION As UInteger = &H1000
    Private Const SHGFI_EXETYPE As UInteger = &H2000
    Private Const SHGFI_SYSICONINDEX As UInteger = &H4000
    Private Const SHGFI_LINKOVERLAY As UInteger = &H8000
    Private Const SHGFI_SELECTED As UInteger = &H10000
    Private Const SHGFI_ATTR_SPECIFIED As UInteger = &H20000

    '-----------------------------------------------------------
    ' UINT uFlags Values
    '-----------------------------------------------------------
    Private Const SHGFI_LARGEICON As UInteger = &H0 'Default
    Private Const SHGFI_SMALLICON As UInteger = &H1

    Private Const SHGFI_OPENICON As UInteger = &H2 'Open icon.
    Private Const SHGFI_SHELLICONSIZE As UInteger = &H4 'Return Icon size.
    Private Const SHGFI_PIDL As UInteger = &H8 'pszPath is a Pidl, Not a path.
    Private Const SHGFI_USEFILEATTRIBUTES As UInteger = &H10


    ' SHFILEINFO Structure
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure SHFILEINFO
        Public hIcon As IntPtr ' : the handle to the icon
        Public iIcon As Integer ' : index of the icon
        Public dwAttributes As UInteger ' : SFGAO_ flags
        ''' <summary>
        ''' SizeConst 260 and 80 give the fixed buffer sizes of the native structure. The field
        ''' order must match it.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> _
        Public szDisplayName As String ' : the display name
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> _
        Public szTypeName As String ' : the type name
    End Structure

    ' Declaration SHGetFileInfo()
    ' This declaration shows a pszPath declared as a String.
    <DllImport("shell32", EntryPoint:="SHGetFileInfo")> _
    Private Overloads Shared Function _
                    SHGetFileInfo(ByVal pszPath As String, _
                                  ByVal dwFileAttributes As UInteger, _
                                  ByRef psfi As SHFILEINFO, _
                                  ByVal cbFileInfo As UInteger, _
                                  ByVal flags As UInteger) As Integer
    End Function

    Public Shared Function GetIcon(ByVal path As String, ByVal smallIcon As Boolean, ByVal isDirectory As Boolean) As Icon
        ' SHGFI_USEFILEATTRIBUTES makes the shell go by attr and the name's extension rather than
        ' the file itself. SHGFI_ICON fills fi.hIcon.
        Dim flags As UInteger = SHGFI_ICON Or SHGFI_USEFILEATTRIBUTES
        If smallIcon Then
            flags = flags Or SHGFI_SMALLICON
        End If

        Dim attr As UInteger = FILE_ATTRIBUTE_NORMAL
        ' With the directory attribute added, the folder icon is returned instead of a file-type
        ' icon.
        If isDirectory Then
            attr = attr Or FILE_ATTRIBUTE_DIRECTORY
        End If

        Const nomeBase As String = "_"
        Dim startingDirectory As String = IIf(System.IO.Path.GetTempPath.EndsWith("\"), System.IO.Path.GetTempPath, System.IO.Path.GetTempPath & "\")
        ' path is an extension without its dot. For example, "txt" with temp folder C:\Temp gives
        ' C:\Temp\_.txt.
        Dim fileSonda As String = startingDirectory & nomeBase & "." & path
        Dim fileCreato As Boolean = False
        Dim fi As New SHFILEINFO()

        ' An empty file is created only if none exists. fileCreato records this, so only a file made
        ' here gets deleted and an existing one is left alone.
        If Not System.IO.File.Exists(fileSonda) Then
            fileCreato = True
            Dim writer As System.IO.StreamWriter = System.IO.File.CreateText(fileSonda)
            writer.Close()
        End If
        ' cbFileInfo must be the marshalled size of SHFILEINFO.
        SHGetFileInfo(fileSonda, attr, fi, CType(Marshal.SizeOf(GetType(SHFILEINFO)), UInteger), flags)
        If (fileCreato = True) Then
            System.IO.File.Delete(fileSonda)
        End If
        ' Icon.FromHandle does not take ownership of fi.hIcon, so a copy is returned and the shell
        ' handle is destroyed.
        GetIcon = Icon.FromHandle(fi.hIcon).Clone
        DestroyIcon(fi.hIcon)

    End Function

End Class
