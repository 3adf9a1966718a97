' Stand-in for Autodesk Inventor (not the CAD system): documents, properties, bills of materials and
' drawing sheets as the callers read them. See Documents.vb for the file format.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Inventor
    Public Class Document
        Friend Data As DocumentFile
        Private propertySetsValue As PropertySets
        Private definition As ComponentDefinition
        Friend App As Application
        Friend Sub New(data As DocumentFile)
            Me.Data = data
        End Sub
        Public ReadOnly Property FullFileName As String
            Get
                Return Data.Path
            End Get
        End Property
        Public ReadOnly Property FullDocumentName As String
            Get
                Return Data.Path
            End Get
        End Property
        Public ReadOnly Property DisplayName As String
            Get
                Return Path.GetFileName(Data.Path)
            End Get
        End Property
        Public ReadOnly Property DocumentType As DocumentTypeEnum
            Get
                Return Data.Type
            End Get
        End Property
        Public ReadOnly Property SoftwareVersionSaved As SoftwareVersion
            Get
                Return New SoftwareVersion(Data.Version)
            End Get
        End Property
        Public ReadOnly Property PropertySets As PropertySets
            Get
                If propertySetsValue Is Nothing Then propertySetsValue = New PropertySets(Data)
                Return propertySetsValue
            End Get
        End Property
        Public ReadOnly Property ComponentDefinition As ComponentDefinition
            Get
                If definition Is Nothing Then definition = If(Data.Type = DocumentTypeEnum.kAssemblyDocumentObject, New AssemblyComponentDefinition(Me), New ComponentDefinition(Me))
                Return definition
            End Get
        End Property
        ''' <summary>A blank placeholder picture.</summary>
        Public ReadOnly Property Thumbnail As stdole.IPictureDisp
            Get
                Return New Picture(Data.Path)
            End Get
        End Property
        ''' <summary>Every document this one references, at any depth.</summary>
        Public ReadOnly Property AllReferencedDocuments As List(Of ApprenticeServerDocument)
            Get
                Dim all As New List(Of ApprenticeServerDocument)
                Collect(Data, all)
                Return all
            End Get
        End Property
        Private Shared Sub Collect(d As DocumentFile, all As List(Of ApprenticeServerDocument))
            Dim names = d.References.Concat(d.BomRows.Select(Function(r) r(0))).ToList()
            If d.Shows IsNot Nothing Then names.Add(d.Shows)
            For Each n In names
                Dim p = d.Resolve(n)
                If Not File.Exists(p) OrElse all.Any(Function(a) a.FullFileName = p) Then Continue For
                Dim child = DocumentFile.Load(p)
                all.Add(New ApprenticeServerDocument(child))
                Collect(child, all)
            Next
        End Sub
        ''' <summary>
        ''' skipSave is ignored and nothing is saved; the document only leaves its application's
        ''' list, unlike Inventor, which saves a changed document when skipSave is False.
        ''' </summary>
        Public Sub Close(Optional skipSave As Boolean = False)
            If App IsNot Nothing Then App.Documents.Remove(Me)
        End Sub
        Public Sub Save()
            Data.Save()
        End Sub
    End Class

    Public Class ApprenticeServerDocument
        Inherits Document
        Friend Sub New(data As DocumentFile)
            MyBase.New(data)
        End Sub
    End Class

    Public Class AssemblyDocument
        Inherits Document
        Friend Sub New(data As DocumentFile)
            MyBase.New(data)
        End Sub
    End Class

    ''' <summary>Reads documents without a user interface.</summary>
    Public Class ApprenticeServerComponent
        ''' <summary>
        ''' Fixed at "2014" whatever is installed, unlike Inventor, which reports the running
        ''' release.
        ''' </summary>
        Public ReadOnly Property SoftwareVersion As New SoftwareVersion("2014")
        Public ReadOnly Property TransientObjects As New TransientObjects
        ''' <summary>Opens a document; a file that is missing or not in the format raises an error.</summary>
        Public Function Open(fullFileName As String) As ApprenticeServerDocument
            Return New ApprenticeServerDocument(DocumentFile.Load(fullFileName))
        End Function
        ''' <summary>
        ''' Does nothing here, unlike Inventor, which closes the documents the component holds open.
        ''' </summary>
        Public Sub Close()
        End Sub
    End Class

    Public Class ApprenticeServerComponentClass
        Inherits ApprenticeServerComponent
    End Class

    ''' <summary>A blank picture standing in for a document's thumbnail; it converts to an Image.</summary>
    <System.ComponentModel.TypeConverter(GetType(PictureConverter))>
    Public Class Picture
        Implements stdole.IPictureDisp
        Friend ReadOnly Source As String
        Friend Sub New(source As String)
            Me.Source = source
        End Sub
        Friend Function ToImage() As System.Drawing.Image
            Dim b As New System.Drawing.Bitmap(120, 90)
            Using g = System.Drawing.Graphics.FromImage(b)
                g.Clear(System.Drawing.Color.White)
                g.DrawRectangle(System.Drawing.Pens.Gray, 0, 0, 119, 89)
            End Using
            Return b
        End Function
        Public ReadOnly Property Handle As Integer Implements stdole.IPictureDisp.Handle
        Public Property hPal As Integer Implements stdole.IPictureDisp.hPal
        Public ReadOnly Property Type As Short = 1 Implements stdole.IPictureDisp.Type
        Public ReadOnly Property Width As Integer = 3175 Implements stdole.IPictureDisp.Width
        Public ReadOnly Property Height As Integer = 2381 Implements stdole.IPictureDisp.Height
        ''' <summary>
        ''' Draws nothing here, whatever the arguments.
        ''' </summary>
        Public Sub Render(hdc As Integer, x As Integer, y As Integer, cx As Integer, cy As Integer, xSrc As Integer, ySrc As Integer, cxSrc As Integer, cySrc As Integer, prcWBounds As IntPtr) Implements stdole.IPictureDisp.Render
        End Sub
    End Class

    Public Class PictureConverter
        Inherits System.ComponentModel.TypeConverter
        Public Overrides Function CanConvertTo(context As System.ComponentModel.ITypeDescriptorContext, destinationType As Type) As Boolean
            Return destinationType Is GetType(System.Drawing.Image)
        End Function
        Public Overrides Function ConvertTo(context As System.ComponentModel.ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
            Return DirectCast(value, Picture).ToImage()
        End Function
    End Class

    Public Class PropertySets
        Implements IEnumerable
        Private ReadOnly data As DocumentFile
        Friend Sub New(data As DocumentFile)
            Me.data = data
        End Sub
        Default Public ReadOnly Property Item(name As String) As PropertySet
            Get
                ' Only this one internal name is mapped to its set, though Inventor accepts the
                ' internal names of the other sets too; a name no set has gives an empty set here,
                ' where Inventor raises an error.
                If name = "{D5CDD505-2E9C-101B-9397-08002B2CF9AE}" Then name = "Inventor User Defined Properties"
                Return New PropertySet(data, name)
            End Get
        End Property
        ''' <summary>Writes the properties back to the document's file.</summary>
        Public Sub FlushToFile()
            data.Save()
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return data.Properties.Select(Function(p) p(0)).Distinct().Select(Function(n) New PropertySet(data, n)).GetEnumerator()
        End Function
    End Class

    Public Class PropertySet
        Implements IEnumerable
        Private ReadOnly data As DocumentFile
        Friend Sub New(data As DocumentFile, name As String)
            Me.data = data
            Me.Name = name
        End Sub
        Public ReadOnly Property Name As String
        Private Function Entries() As IEnumerable(Of String())
            Return data.Properties.Where(Function(p) String.Equals(p(0), Name, StringComparison.OrdinalIgnoreCase))
        End Function
        ''' <summary>The property of that name (without regard to case); a missing one raises an error.</summary>
        Default Public ReadOnly Property Item(propertyName As String) As [Property]
            Get
                Dim e = Entries().FirstOrDefault(Function(p) String.Equals(p(1), propertyName, StringComparison.OrdinalIgnoreCase))
                ' The design tracking set holds every standard property; one the file leaves out is empty.
                If e Is Nothing AndAlso Name = "Design Tracking Properties" Then e = Add("", propertyName).Entry
                If e Is Nothing Then Throw New COMException("Property not found: " & propertyName, &H80004005)
                ' The PropId is the entry's position plus 2, so it moves when entries change,
                ' unlike Inventor, where each property has a fixed ID.
                Return New [Property](e, Entries().ToList().IndexOf(e) + 2)
            End Get
        End Property
        Public Function Add(propValue As Object, propName As String, Optional propId As Object = Nothing) As [Property]
            Dim e = New String() {Name, propName, If(propValue Is Nothing, "", propValue.ToString)}
            data.Properties.Add(e)
            Return New [Property](e, CInt(If(propId, Entries().Count + 1)))
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Entries().Select(Function(e, i) New [Property](e, i + 2)).GetEnumerator()
        End Function
    End Class

    Public Class [Property]
        Friend ReadOnly Entry As String()
        Friend Sub New(entry As String(), id As Integer)
            Me.entry = entry
            PropId = id
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return entry(1)
            End Get
        End Property
        Public ReadOnly Property PropId As Integer
        Public Property Value As Object
            Get
                ' Values are stored and returned as text, so a number or date set here comes back
                ' as a String, unlike Inventor, which keeps the value's type.
                Return If(entry.Length > 2, entry(2), "")
            End Get
            Set(v As Object)
                entry(2) = If(v Is Nothing, "", v.ToString)
            End Set
        End Property
    End Class

    Public Class FileDescriptor
        Friend Sub New(fullFileName As String)
            Me.FullFileName = fullFileName
        End Sub
        Public ReadOnly Property FullFileName As String
        Public ReadOnly Property ReferenceMissing As Boolean
            Get
                Return Not File.Exists(FullFileName)
            End Get
        End Property
    End Class

    Public Class DocumentDescriptor
        Inherits FileDescriptor
        Friend Sub New(fullFileName As String)
            MyBase.New(fullFileName)
        End Sub
        Public ReadOnly Property FullDocumentName As String
            Get
                Return FullFileName
            End Get
        End Property
        Public ReadOnly Property DisplayName As String
            Get
                Return Path.GetFileName(FullFileName)
            End Get
        End Property
        Public ReadOnly Property ReferencedDocument As Object
            Get
                Return New ApprenticeServerDocument(DocumentFile.Load(FullFileName))
            End Get
        End Property
    End Class

    Public Class ComponentDefinition
        Friend ReadOnly Owner As Document
        Friend Sub New(owner As Document)
            Me.Owner = owner
        End Sub
        Public ReadOnly Property Document As Object
            Get
                Return Owner
            End Get
        End Property
        Public ReadOnly Property DisplayName As String
            Get
                Return Owner.DisplayName
            End Get
        End Property
        ''' <summary>One occurrence for each row of the assembly's bill of materials.</summary>
        Public ReadOnly Property Occurrences As ComponentOccurrences
            Get
                Return New ComponentOccurrences(Owner.Data)
            End Get
        End Property
    End Class

    Public Class AssemblyComponentDefinition
        Inherits ComponentDefinition
        Friend Sub New(owner As Document)
            MyBase.New(owner)
        End Sub
        Public ReadOnly Property BOM As New BOM(Me)
    End Class

    Public Class ComponentDefinitionsEnumerator
        Inherits OneBased(Of ComponentDefinition)
        Friend Sub New(list As List(Of ComponentDefinition))
            MyBase.New(list)
        End Sub
    End Class

    Public Class BOM
        Private ReadOnly definition As AssemblyComponentDefinition
        Friend Sub New(definition As AssemblyComponentDefinition)
            Me.definition = definition
        End Sub
        Public ReadOnly Property BOMViews As BOMViews
            Get
                Return New BOMViews(definition.Owner.Data)
            End Get
        End Property
    End Class

    Public Class BOMViews
        Private ReadOnly data As DocumentFile
        Friend Sub New(data As DocumentFile)
            Me.data = data
        End Sub
        Default Public ReadOnly Property Item(index As Object) As BOMView
            Get
                ' The index is ignored and every view lists the same rows from the file, unlike
                ' Inventor, whose structured and parts-only views differ.
                Return New BOMView(data)
            End Get
        End Property
    End Class

    Public Class BOMView
        Private ReadOnly data As DocumentFile
        Friend Sub New(data As DocumentFile)
            Me.data = data
        End Sub
        Public ReadOnly Property BOMRows As BOMRowsEnumerator
            Get
                Return New BOMRowsEnumerator(data.BomRows.Select(Function(r, i) New BOMRow(data, r, i + 1)).ToList())
            End Get
        End Property
    End Class

    Public Class BOMRowsEnumerator
        Inherits OneBased(Of BOMRow)
        Friend Sub New(list As List(Of BOMRow))
            MyBase.New(list)
        End Sub
    End Class

    Public Class BOMRow
        Private ReadOnly path As String
        Friend Sub New(data As DocumentFile, row As String(), number As Integer)
            path = data.Resolve(row(0))
            ItemNumber = number.ToString
            Dim kind = If(row.Length > 1, row(1).Trim, "Normal")
            BOMStructure = CType([Enum].Parse(GetType(BOMStructureEnum), "k" & kind & "BOMStructure", True), BOMStructureEnum)
        End Sub
        Public ReadOnly Property BOMStructure As BOMStructureEnum
        Public ReadOnly Property ItemNumber As String
        ''' <summary>
        ''' Fixed at "1" here, unlike Inventor, which counts the row's occurrences.
        ''' </summary>
        Public ReadOnly Property TotalQuantity As String = "1"
        Public ReadOnly Property ReferencedFileDescriptor As FileDescriptor
            Get
                Return New FileDescriptor(path)
            End Get
        End Property
        Public ReadOnly Property ComponentDefinitions As ComponentDefinitionsEnumerator
            Get
                Dim doc As New ApprenticeServerDocument(DocumentFile.Load(path))
                Return New ComponentDefinitionsEnumerator(New List(Of ComponentDefinition) From {doc.ComponentDefinition})
            End Get
        End Property
    End Class

    Public Class ComponentOccurrences
        Inherits OneBased(Of ComponentOccurrence)
        Friend Sub New(data As DocumentFile)
            MyBase.New(data.BomRows.Select(Function(r) New ComponentOccurrence(data.Resolve(r(0)))).ToList())
        End Sub
    End Class

    Public Class ComponentOccurrence
        Private ReadOnly path As String
        Friend Sub New(path As String)
            Me.path = path
        End Sub
        Public ReadOnly Property Name As String
            Get
                ' The file name plus ":1", so repeated parts share one name, unlike Inventor,
                ' which numbers each occurrence.
                Return System.IO.Path.GetFileNameWithoutExtension(path) & ":1"
            End Get
        End Property
        ''' <summary>
        ''' Fixed at False here, whatever the file holds.
        ''' </summary>
        Public ReadOnly Property Suppressed As Boolean = False
        Public ReadOnly Property ReferencedDocumentDescriptor As DocumentDescriptor
            Get
                Return New DocumentDescriptor(path)
            End Get
        End Property
        Public ReadOnly Property Definition As ComponentDefinition
            Get
                If Not File.Exists(path) Then Return Nothing
                Return New ApprenticeServerDocument(DocumentFile.Load(path)).ComponentDefinition
            End Get
        End Property
        Public ReadOnly Property DefinitionDocumentType As DocumentTypeEnum
            Get
                Return DocumentFile.TypeFromExtension(path)
            End Get
        End Property
        Public ReadOnly Property SubOccurrences As ComponentOccurrences
            Get
                Return New ComponentOccurrences(If(File.Exists(path), DocumentFile.Load(path), New DocumentFile With {.Path = path}))
            End Get
        End Property
    End Class
End Namespace
