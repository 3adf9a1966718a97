' Stand-in for Autodesk Inventor (not the CAD system): a plain replacement with only the types and
' members ToDoT calls, working on documents written as plain text.
'
' Document format: one "Key=value" entry a line; "|" separates the fields of an entry; "#" starts a
' comment line. The first line is "Inventor <version that saved the file>", e.g. "Inventor 2014".
'   Type=Assembly | Part | Drawing | Presentation          (else taken from the file extension)
'   Property=<set name>|<property name>|<value>           e.g. Property=Design Tracking Properties|Description|Bolt M6
'                                                          names match without regard to case
'   BOMRow=<component file, relative to this file>|Normal | Phantom | Reference   (assemblies)
'   Shows=<assembly file>                                  (presentations)
'   Reference=<file>                                       (drawings: the documents they reference)
'   TitleBlockDefinition=<name>   BorderDefinition=<name>  (drawings)
'   Sheet=<name>|<width>[|active]                          (drawings; the entries below belong to the last sheet)
'   View=<referenced file>|<left>|<width>
'   TitleBlock=<definition name>   Border=<definition name>
'   PartsList=<column title>;<column title>;...
'   PartsListRow=<cell>;<cell>;...                         (rows of the last parts list)
' Relative file names are taken from the folder of the document.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Inventor
    Public Enum DocumentTypeEnum
        kUnknownDocumentObject = 12289
        kPartDocumentObject = 12290
        kAssemblyDocumentObject = 12291
        kDrawingDocumentObject = 12292
        kPresentationDocumentObject = 12293
    End Enum

    Public Enum BOMStructureEnum
        kDefaultBOMStructure = 51969
        kNormalBOMStructure = 51970
        kPhantomBOMStructure = 51971
        kReferenceBOMStructure = 51972
        kPurchasedBOMStructure = 51973
        kInseparableBOMStructure = 51974
    End Enum

    Public Enum IOMechanismEnum
        kFileBrowseIOMechanism = 13059
    End Enum

    Public Enum DWFPublishModeEnum
        kCompleteDWFPublish = 62977
        kExpressDWFPublish = 62978
        kCustomDWFPublish = 62979
    End Enum

    Public Enum ViewOrientationTypeEnum
        kIsoTopRightViewOrientation = 10759
    End Enum

    ''' <summary>The contents of one document file, read from and written back to the text format.</summary>
    Friend Class DocumentFile
        Public Path As String
        Public Version As String = "2014"
        Public Type As DocumentTypeEnum
        Public ReadOnly Properties As New List(Of String())
        Public ReadOnly BomRows As New List(Of String())
        Public ReadOnly References As New List(Of String)
        Public ReadOnly TitleBlockDefinitions As New List(Of String)
        Public ReadOnly BorderDefinitions As New List(Of String)
        Public ReadOnly Sheets As New List(Of SheetData)
        Public Shows As String

        ''' <summary>Reads a document; a missing file or one not in the format raises an error.</summary>
        Public Shared Function Load(path As String) As DocumentFile
            If Not File.Exists(path) Then Throw New COMException("File not found: " & path, &H80004005)
            Dim lines = File.ReadAllLines(path)
            If lines.Length = 0 OrElse Not lines(0).StartsWith("Inventor ") Then Throw New COMException("Not an Inventor file: " & path, &H80004005)
            Dim d As New DocumentFile With {.Path = System.IO.Path.GetFullPath(path), .Version = lines(0).Substring(9).Trim}
            d.Type = TypeFromExtension(path)
            For Each line In lines.Skip(1)
                Dim eq = line.IndexOf("="c)
                If line.StartsWith("#") OrElse eq < 0 Then Continue For
                Dim key = line.Substring(0, eq).Trim
                Dim value = line.Substring(eq + 1)
                Dim f = value.Split("|"c)
                Select Case key
                    Case "Type" : d.Type = CType([Enum].Parse(GetType(DocumentTypeEnum), "k" & value.Trim & "DocumentObject"), DocumentTypeEnum)
                    Case "Property" : d.Properties.Add(f)
                    Case "BOMRow" : d.BomRows.Add(f)
                    Case "Shows" : d.Shows = value
                    Case "Reference" : d.References.Add(value)
                    Case "TitleBlockDefinition" : d.TitleBlockDefinitions.Add(value)
                    Case "BorderDefinition" : d.BorderDefinitions.Add(value)
                    Case "Sheet" : d.Sheets.Add(New SheetData With {.Name = f(0), .Width = Val(f(1)), .Active = f.Length > 2 AndAlso f(2) = "active"})
                    Case "View" : d.Sheets.Last.Views.Add(New ViewData With {.File = f(0), .Left = Val(f(1)), .Width = Val(f(2))})
                    Case "TitleBlock" : d.Sheets.Last.TitleBlock = value
                    Case "Border" : d.Sheets.Last.Border = value
                    Case "PartsList" : d.Sheets.Last.PartsLists.Add(New PartsListData With {.Titles = value.Split(";"c)})
                    Case "PartsListRow" : d.Sheets.Last.PartsLists.Last.Rows.Add(value.Split(";"c))
                End Select
            Next
            Return d
        End Function

        Public Shared Function TypeFromExtension(path As String) As DocumentTypeEnum
            Select Case System.IO.Path.GetExtension(path).ToLowerInvariant
                Case ".iam" : Return DocumentTypeEnum.kAssemblyDocumentObject
                Case ".ipt" : Return DocumentTypeEnum.kPartDocumentObject
                Case ".idw" : Return DocumentTypeEnum.kDrawingDocumentObject
                Case ".ipn" : Return DocumentTypeEnum.kPresentationDocumentObject
            End Select
            Return DocumentTypeEnum.kUnknownDocumentObject
        End Function

        Public Sub Save(Optional target As String = Nothing)
            Dim w As New List(Of String) From {"Inventor " & Version, "Type=" & Type.ToString.Substring(1).Replace("DocumentObject", "")}
            w.AddRange(Properties.Select(Function(p) "Property=" & String.Join("|", p)))
            w.AddRange(BomRows.Select(Function(r) "BOMRow=" & String.Join("|", r)))
            If Shows IsNot Nothing Then w.Add("Shows=" & Shows)
            w.AddRange(References.Select(Function(r) "Reference=" & r))
            w.AddRange(TitleBlockDefinitions.Select(Function(r) "TitleBlockDefinition=" & r))
            w.AddRange(BorderDefinitions.Select(Function(r) "BorderDefinition=" & r))
            For Each s In Sheets
                w.Add("Sheet=" & s.Name & "|" & s.Width & If(s.Active, "|active", ""))
                w.AddRange(s.Views.Select(Function(v) "View=" & v.File & "|" & v.Left & "|" & v.Width))
                If s.TitleBlock IsNot Nothing Then w.Add("TitleBlock=" & s.TitleBlock)
                If s.Border IsNot Nothing Then w.Add("Border=" & s.Border)
                For Each p In s.PartsLists
                    w.Add("PartsList=" & String.Join(";", p.Titles))
                    w.AddRange(p.Rows.Select(Function(r) "PartsListRow=" & String.Join(";", r)))
                Next
            Next
            File.WriteAllLines(If(target, Path), w)
        End Sub

        ''' <summary>A file named in this document, taken from its folder when relative.</summary>
        Public Function Resolve(name As String) As String
            Return System.IO.Path.GetFullPath(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Path), name.Replace("\"c, System.IO.Path.DirectorySeparatorChar)))
        End Function
    End Class

    Friend Class SheetData
        Public Name As String
        Public Width As Double
        Public Active As Boolean
        Public ReadOnly Views As New List(Of ViewData)
        Public TitleBlock As String
        Public Border As String
        Public ReadOnly PartsLists As New List(Of PartsListData)
    End Class

    Friend Class ViewData
        Public File As String
        Public Left As Double
        Public Width As Double
    End Class

    Friend Class PartsListData
        Public Titles As String()
        Public ReadOnly Rows As New List(Of String())
    End Class

    ''' <summary>The version of the stand-in and of the files it saves.</summary>
    Public Class SoftwareVersion
        Friend Sub New(displayVersion As String)
            Me.DisplayVersion = displayVersion
        End Sub
        Public ReadOnly Property DisplayVersion As String
        Public ReadOnly Property ServicePack As String = "2"
        Public ReadOnly Property DisplayName As String = "Autodesk Inventor 2014 (stand-in)"
        Public ReadOnly Property Is64BitVersion As Boolean = Environment.Is64BitProcess
        Public ReadOnly Property BuildIdentifier As Integer = 1
        Public ReadOnly Property Major As Integer = 18
        Public ReadOnly Property Minor As Integer = 2
        Public ReadOnly Property BetaVersion As Boolean = False
        Public ReadOnly Property IsEducationVersion As Boolean = False
        Public ReadOnly Property NotProduction As Boolean = False
        Public ReadOnly Property ProductEdition As String = "Professional"
    End Class
End Namespace
