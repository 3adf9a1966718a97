' Stand-in for Autodesk Inventor (not the CAD system): the application reached by
' CreateObject("Inventor.Application"), its drawings and the translators. Exports are a renderer's
' work: each one writes a small placeholder file of its kind that names the drawing and its sheets.
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.InteropServices

Namespace Inventor
    <ProgId("Inventor.Application")>
    Public Class Application
        Private window As System.Windows.Forms.Form
        Private activeValue As Document
        ''' <summary>The applications made and not yet quit, in the order they started.</summary>
        Friend Shared ReadOnly Running As New List(Of Application)
        Public Sub New()
            Documents = New Documents(Me)
            Running.Add(Me)
        End Sub
        Public ReadOnly Property Documents As Documents
        Public ReadOnly Property TransientObjects As New TransientObjects
        Public ReadOnly Property ApplicationAddIns As New ApplicationAddIns
        ''' <summary>
        ''' Fixed at "2014" whatever is installed, unlike Inventor, which reports the running
        ''' release.
        ''' </summary>
        Public ReadOnly Property SoftwareVersion As New SoftwareVersion("2014")
        Public Property SilentOperation As Boolean
        Public ReadOnly Property Caption As String = "Autodesk Inventor Professional 2014"
        Public ReadOnly Property MainFrameHWND As Long
            Get
                ' Zero until Visible has been set to True, unlike Inventor, which returns the
                ' handle of its main window.
                Return If(window Is Nothing, 0, window.Handle.ToInt64)
            End Get
        End Property
        ''' <summary>The document opened or activated last.</summary>
        Public Property ActiveDocument As Document
            Get
                Return If(activeValue, Documents.LastOrDefault)
            End Get
            Friend Set(value As Document)
                activeValue = value
            End Set
        End Property
        ''' <summary>Shows a plain window titled with Caption.</summary>
        Public Property Visible As Boolean
            Get
                Return window IsNot Nothing AndAlso window.Visible
            End Get
            Set(value As Boolean)
                If value AndAlso window Is Nothing Then window = New System.Windows.Forms.Form With {.Text = Caption, .Size = New System.Drawing.Size(320, 120)}
                If window IsNot Nothing Then window.Visible = value
            End Set
        End Property
        Public Sub Quit()
            If window IsNot Nothing Then window.Close() : window.Dispose()
            window = Nothing
            Documents.Clear()
            Running.Remove(Me)
        End Sub
    End Class

    Public Class Documents
        Inherits List(Of Document)
        Private ReadOnly app As Application
        Friend Sub New(app As Application)
            Me.app = app
        End Sub
        ''' <summary>Opens a document; one already open comes back as the same object.</summary>
        Public Function Open(fullDocumentName As Object, Optional openVisible As Object = True) As Document
            Dim p = Path.GetFullPath(CStr(fullDocumentName))
            Dim doc = Me.FirstOrDefault(Function(d) d.FullFileName = p)
            If doc Is Nothing Then
                Dim data = DocumentFile.Load(p)
                Select Case data.Type
                    Case DocumentTypeEnum.kDrawingDocumentObject : doc = New DrawingDocument(data)
                    Case DocumentTypeEnum.kAssemblyDocumentObject : doc = New AssemblyDocument(data)
                    Case Else : doc = New Document(data)
                End Select
                doc.App = app
                Add(doc)
            End If
            app.ActiveDocument = doc
            Return doc
        End Function
    End Class

    Public Class DrawingDocument
        Inherits Document
        Friend Sub New(data As DocumentFile)
            MyBase.New(data)
        End Sub
        Public ReadOnly Property Sheets As New Sheets(Me)
        Public ReadOnly Property SheetSettings As New SheetSettings
        Public ReadOnly Property StylesManager As New StylesManager
        Public ReadOnly Property TitleBlockDefinitions As New Definitions(Of TitleBlockDefinition)(Data.TitleBlockDefinitions, Function(n) New TitleBlockDefinition(Data, n))
        Public ReadOnly Property BorderDefinitions As New Definitions(Of BorderDefinition)(Data.BorderDefinitions, Function(n) New BorderDefinition(Data, n))
        Public ReadOnly Property ActiveSheet As Sheet
            Get
                Dim s = Data.Sheets.FirstOrDefault(Function(x) x.Active)
                Return If(s Is Nothing, If(Data.Sheets.Count = 0, Nothing, New Sheet(Me, Data.Sheets(0))), New Sheet(Me, s))
            End Get
        End Property
        ''' <summary>
        ''' Does nothing here, unlike Inventor, which recomputes the drawing.
        ''' </summary>
        Public Sub Update()
        End Sub
        ''' <summary>Writes the drawing as .pdf, .dxf or .dwg (a placeholder) or, for .idw, the drawing itself.</summary>
        Public Sub SaveAs(fileName As String, saveCopyAs As Boolean)
            Export(Me, fileName)
            If Not saveCopyAs Then Data.Path = Path.GetFullPath(fileName)
        End Sub
        ''' <summary>
        ''' saveCopyAs is ignored and the document keeps its path, unlike SaveAs above and Inventor,
        ''' where False switches the document to the new file.
        ''' </summary>
        Public Sub SaveAsInventorDWG(fileName As String, saveCopyAs As Boolean)
            Export(Me, fileName)
        End Sub

        ''' <summary>Writes the placeholder of the file's kind; only the sheets named in published, when given.</summary>
        Friend Shared Sub Export(doc As Document, fileName As String, Optional published As List(Of String) = Nothing)
            Dim sheets = String.Join(", ", doc.Data.Sheets.Where(Function(s) published Is Nothing OrElse published.Contains(s.Name)).Select(Function(s) s.Name))
            Dim text = "Drawing " & doc.FullFileName & " - sheets: " & sheets
            Select Case Path.GetExtension(fileName).ToLowerInvariant
                Case ".idw"
                    doc.Data.Save(fileName)
                Case ".pdf"
                    Dim content = "BT /F1 10 Tf 40 800 Td (" & text.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") Tj ET"
                    Dim objs = {"<< /Type /Catalog /Pages 2 0 R >>", "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
                        "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Contents 4 0 R /Resources << /Font << /F1 5 0 R >> >> >>",
                        "<< /Length " & content.Length & " >>" & vbLf & "stream" & vbLf & content & vbLf & "endstream",
                        "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica >>"}
                    Dim sb As New System.Text.StringBuilder("%PDF-1.4" & vbLf)
                    Dim offsets As New List(Of Integer)
                    For i = 0 To objs.Length - 1
                        offsets.Add(sb.Length)
                        sb.Append((i + 1) & " 0 obj" & vbLf & objs(i) & vbLf & "endobj" & vbLf)
                    Next
                    Dim xref = sb.Length
                    sb.Append("xref" & vbLf & "0 " & objs.Length + 1 & vbLf & "0000000000 65535 f " & vbLf)
                    For Each o In offsets
                        sb.Append(o.ToString("0000000000") & " 00000 n " & vbLf)
                    Next
                    sb.Append("trailer << /Size " & objs.Length + 1 & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
                    File.WriteAllText(fileName, sb.ToString, System.Text.Encoding.ASCII)
                Case ".dxf"
                    File.WriteAllText(fileName, String.Join(vbLf, {"0", "SECTION", "2", "ENTITIES", "0", "TEXT", "8", "0", "10", "0", "20", "0", "40", "2.5", "1", text, "0", "ENDSEC", "0", "EOF"}) & vbLf)
                Case ".dwf", ".dwfx"
                    If File.Exists(fileName) Then File.Delete(fileName)
                    Using zip = ZipFile.Open(fileName, ZipArchiveMode.Create)
                        Using w As New StreamWriter(zip.CreateEntry("drawing.txt").Open())
                            w.Write(text)
                        End Using
                    End Using
                Case Else
                    File.WriteAllText(fileName, "AC1018 placeholder" & vbLf & text & vbLf)
            End Select
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly doc As DrawingDocument
        Friend Sub New(doc As DrawingDocument)
            Me.doc = doc
        End Sub
        ''' <summary>A sheet by 1-based index or by name.</summary>
        Default Public ReadOnly Property Item(index As Object) As Sheet
            Get
                ' Names are compared exactly, and a name no sheet has raises the
                ' InvalidOperationException of First, not the COM error Inventor raises.
                If TypeOf index Is String Then Return New Sheet(doc, doc.Data.Sheets.First(Function(s) s.Name = CStr(index)))
                Return New Sheet(doc, doc.Data.Sheets(CInt(index) - 1))
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return doc.Data.Sheets.Count
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return doc.Data.Sheets.ToList().Select(Function(s) New Sheet(doc, s)).GetEnumerator()
        End Function
    End Class

    Public Class Sheet
        Friend ReadOnly Doc As DrawingDocument
        Friend ReadOnly Data As SheetData
        Friend Sub New(doc As DrawingDocument, data As SheetData)
            Me.Doc = doc
            Me.Data = data
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return Data.Name
            End Get
        End Property
        Public ReadOnly Property Width As Double
            Get
                Return Data.Width
            End Get
        End Property
        Public Sub Activate()
            For Each s In Doc.Data.Sheets
                s.Active = s Is Data
            Next
        End Sub
        Public Sub Delete()
            Doc.Data.Sheets.Remove(Data)
        End Sub
        Public ReadOnly Property DrawingViews As List(Of DrawingView)
            Get
                Return Data.Views.Select(Function(v) New DrawingView(Me, v)).ToList()
            End Get
        End Property
        Public ReadOnly Property TitleBlock As TitleBlock
            Get
                Return If(Data.TitleBlock Is Nothing, Nothing, New TitleBlock(Me))
            End Get
        End Property
        Public ReadOnly Property Border As Border
            Get
                Return If(Data.Border Is Nothing, Nothing, New Border(Me))
            End Get
        End Property
        Public ReadOnly Property PartsLists As PartsLists
            Get
                Return New PartsLists(Data)
            End Get
        End Property
        ''' <summary>
        ''' Empty here, and each Sheet object gets its own list, unlike Inventor, which lists the
        ''' balloons placed on the sheet.
        ''' </summary>
        Public ReadOnly Property Balloons As New List(Of Balloon)
        Public Function AddTitleBlock(definition As TitleBlockDefinition) As TitleBlock
            Data.TitleBlock = definition.Name
            Return TitleBlock
        End Function
        Public Function AddBorder(definition As BorderDefinition) As Border
            Data.Border = definition.Name
            Return Border
        End Function
        ''' <summary>Copies the sheet, with the definitions of its title block and border, into another drawing.</summary>
        Public Function CopyTo(target As DrawingDocument) As Sheet
            Dim copy As New SheetData With {.Name = Data.Name, .Width = Data.Width, .TitleBlock = Data.TitleBlock, .Border = Data.Border}
            copy.Views.AddRange(Data.Views)
            target.Data.Sheets.Add(copy)
            If Data.TitleBlock IsNot Nothing AndAlso Not target.Data.TitleBlockDefinitions.Contains(Data.TitleBlock) Then target.Data.TitleBlockDefinitions.Add(Data.TitleBlock)
            If Data.Border IsNot Nothing AndAlso Not target.Data.BorderDefinitions.Contains(Data.Border) Then target.Data.BorderDefinitions.Add(Data.Border)
            Return New Sheet(target, copy)
        End Function
        ''' <summary>
        ''' Does nothing here, unlike Inventor, which moves the objects to the layer.
        ''' </summary>
        Public Sub ChangeLayer(objects As ObjectCollection, layer As Layer)
        End Sub
    End Class

    Public Class SheetSettings
        Public Property SheetColor As Color
    End Class

    Public Class TitleBlock
        Private ReadOnly sheet As Sheet
        Friend Sub New(sheet As Sheet)
            Me.sheet = sheet
        End Sub
        Public ReadOnly Property Definition As TitleBlockDefinition
            Get
                Return New TitleBlockDefinition(sheet.Doc.Data, sheet.Data.TitleBlock)
            End Get
        End Property
        Public Sub Delete()
            sheet.Data.TitleBlock = Nothing
        End Sub
    End Class

    Public Class Border
        Private ReadOnly sheet As Sheet
        Friend Sub New(sheet As Sheet)
            Me.sheet = sheet
        End Sub
        Public ReadOnly Property Definition As BorderDefinition
            Get
                Return New BorderDefinition(sheet.Doc.Data, sheet.Data.Border)
            End Get
        End Property
        Public Sub Delete()
            sheet.Data.Border = Nothing
        End Sub
    End Class

    Public Class TitleBlockDefinition
        Private ReadOnly data As DocumentFile
        Friend Sub New(data As DocumentFile, name As String)
            Me.data = data
            Me.Name = name
        End Sub
        Public ReadOnly Property Name As String
        Public Sub Delete()
            data.TitleBlockDefinitions.Remove(Name)
        End Sub
    End Class

    Public Class BorderDefinition
        Private ReadOnly data As DocumentFile
        Friend Sub New(data As DocumentFile, name As String)
            Me.data = data
            Me.Name = name
        End Sub
        Public ReadOnly Property Name As String
        Public Sub Delete()
            data.BorderDefinitions.Remove(Name)
        End Sub
    End Class

    Public Class Definitions(Of T)
        Implements IEnumerable
        Private ReadOnly names As List(Of String)
        Private ReadOnly make As Func(Of String, T)
        Friend Sub New(names As List(Of String), make As Func(Of String, T))
            Me.names = names
            Me.make = make
        End Sub
        Default Public ReadOnly Property Item(name As String) As T
            Get
                If Not names.Contains(name) Then Throw New COMException("No definition " & name, &H80004005)
                Return make(name)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return names.Count
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return names.ToList().Select(make).GetEnumerator()
        End Function
    End Class

    Public Class DrawingView
        Private ReadOnly sheet As Sheet
        Private ReadOnly data As ViewData
        Friend Sub New(sheet As Sheet, data As ViewData)
            Me.sheet = sheet
            Me.data = data
        End Sub
        Public ReadOnly Property Left As Double
            Get
                Return data.Left
            End Get
        End Property
        Public ReadOnly Property Width As Double
            Get
                Return data.Width
            End Get
        End Property
        Public ReadOnly Property ReferencedFile As FileDescriptor
            Get
                Return New FileDescriptor(sheet.Doc.Data.Resolve(data.File))
            End Get
        End Property
        Public ReadOnly Property ReferencedDocumentDescriptor As DocumentDescriptor
            Get
                Return New DocumentDescriptor(sheet.Doc.Data.Resolve(data.File))
            End Get
        End Property
        Public ReadOnly Property Parent As Sheet
            Get
                Return sheet
            End Get
        End Property
        Public ReadOnly Property DrawingCurves(Optional modelObject As Object = Nothing) As List(Of DrawingCurve)
            Get
                ' Always empty here, unlike Inventor, which returns the curves the view draws.
                Return New List(Of DrawingCurve)
            End Get
        End Property
    End Class

    Public Class DrawingCurve
        Public ReadOnly Property Segments As New List(Of DrawingCurveSegment)
    End Class

    Public Class DrawingCurveSegment
    End Class

    Public Class PartsLists
        Private ReadOnly sheet As SheetData
        Friend Sub New(sheet As SheetData)
            Me.sheet = sheet
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return sheet.PartsLists.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As PartsList
            Get
                Return New PartsList(sheet, sheet.PartsLists(index - 1))
            End Get
        End Property
    End Class

    Public Class PartsList
        Private ReadOnly sheet As SheetData
        Private ReadOnly data As PartsListData
        Friend Sub New(sheet As SheetData, data As PartsListData)
            Me.sheet = sheet
            Me.data = data
        End Sub
        Public ReadOnly Property PartsListRows As OneBased(Of PartsListRow)
            Get
                Return New OneBased(Of PartsListRow)(data.Rows.Select(Function(r) New PartsListRow(r)).ToList())
            End Get
        End Property
        Public ReadOnly Property PartsListColumns As OneBased(Of PartsListColumn)
            Get
                Return New OneBased(Of PartsListColumn)(data.Titles.Select(Function(t) New PartsListColumn(t)).ToList())
            End Get
        End Property
        Public Sub Delete()
            sheet.PartsLists.Remove(data)
        End Sub
    End Class

    Public Class OneBased(Of T)
        Implements IEnumerable
        Private ReadOnly list As List(Of T)
        Friend Sub New(list As List(Of T))
            Me.list = list
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return list(index - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.GetEnumerator()
        End Function
    End Class

    Public Class PartsListColumn
        Friend Sub New(title As String)
            Me.Title = title
        End Sub
        Public ReadOnly Property Title As String
    End Class

    Public Class PartsListRow
        Private ReadOnly cells As String()
        Friend Sub New(cells As String())
            Me.cells = cells
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As PartsListCell
            Get
                ' An index past the last cell gives an empty cell here instead of the error
                ' Inventor raises.
                Return New PartsListCell(If(index - 1 < cells.Length, cells(index - 1), ""))
            End Get
        End Property
    End Class

    Public Class PartsListCell
        Friend Sub New(value As String)
            Me.Value = value
        End Sub
        ''' <summary>
        ''' Setting the value changes only this object, not the parts list's row, unlike Inventor,
        ''' where it writes the cell.
        ''' </summary>
        Public Property Value As String
    End Class

    Public Class StylesManager
        ''' <summary>
        ''' Only this one layer exists, and Layer.Copy makes a layer that never joins the list,
        ''' unlike Inventor, where the copy is added to the layers.
        ''' </summary>
        Public ReadOnly Property Layers As New OneBased(Of Layer)(New List(Of Layer) From {New Layer With {.Name = "Visible (ANSI)"}})
        Public ReadOnly Property ActiveStandardStyle As New DrawingStandardStyle
    End Class

    Public Class DrawingStandardStyle
        ''' <summary>
        ''' Does nothing here, unlike Inventor, which reloads the style from the style library.
        ''' </summary>
        Public Sub UpdateFromGlobal()
        End Sub
    End Class

    Public Class Layer
        Public Property Name As String
        Public Function Copy(newName As String) As Layer
            Return New Layer With {.Name = newName}
        End Function
    End Class

    Public Class Balloon
        Public ReadOnly Property BalloonValueSets As New List(Of BalloonValueSet)
        Public Property Layer As Layer
    End Class

    Public Class BalloonValueSet
        Public Property OverrideValue As String = ""
        Public Property Value As String = ""
        Public ReadOnly Property ReferencedRow As DrawingBOMRow
    End Class

    Public Class DrawingBOMRow
        Public ReadOnly Property Custom As Boolean
        Public ReadOnly Property Virtual As Boolean
        Public ReadOnly Property BOMRow As BOMRow
    End Class

    Public Class Color
        Public Property Red As Byte
        Public Property Green As Byte
        Public Property Blue As Byte
        Public Property Opacity As Double
    End Class

    Public Class ObjectCollection
        Inherits List(Of Object)
    End Class

    Public Class NameValueMap
        Private ReadOnly map As New Dictionary(Of String, Object)
        Public Property Value(name As String) As Object
            Get
                Return If(map.ContainsKey(name), map(name), Nothing)
            End Get
            Set(v As Object)
                map(name) = v
            End Set
        End Property
        Public Sub Add(name As String, v As Object)
            map(name) = v
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return map.Count
            End Get
        End Property
        Friend ReadOnly Property Values As IEnumerable(Of Object)
            Get
                Return map.Values
            End Get
        End Property
    End Class

    Public Class TranslationContext
        Public Property Type As IOMechanismEnum
    End Class

    Public Class DataMedium
        Public Property FileName As String
    End Class

    Public Class Camera
        Public Property SceneObject As Object
        Public Property ViewOrientationType As ViewOrientationTypeEnum
        ''' <summary>
        ''' Fit and Apply do nothing here, unlike Inventor, which moves the camera.
        ''' </summary>
        Public Sub Fit()
        End Sub
        Public Sub Apply()
        End Sub
        Public Function CreateImage(width As Integer, height As Integer) As stdole.IPictureDisp
            ' The size is ignored and the picture is blank, unlike Inventor, which renders the
            ' scene.
            Return New Picture("")
        End Function
    End Class

    Public Class TransientObjects
        Public Function CreateTranslationContext() As TranslationContext
            Return New TranslationContext
        End Function
        Public Function CreateNameValueMap() As NameValueMap
            Return New NameValueMap
        End Function
        Public Function CreateDataMedium() As DataMedium
            Return New DataMedium
        End Function
        Public Function CreateColor(red As Byte, green As Byte, blue As Byte, Optional opacity As Object = Nothing) As Color
            Return New Color With {.Red = red, .Green = green, .Blue = blue, .Opacity = CDbl(If(opacity, 1))}
        End Function
        Public Function CreateObjectCollection(Optional objects As Object = Nothing) As ObjectCollection
            ' The objects argument is ignored and the collection starts empty, unlike Inventor,
            ' which adds them.
            Return New ObjectCollection
        End Function
        Public Function CreateCamera() As Camera
            Return New Camera
        End Function
    End Class

    Public Class ApplicationAddIn
        Public Property ClassIdString As String
    End Class

    ''' <summary>The DWF (and PDF, DWG) translators: SaveCopyAs writes a placeholder of the medium's kind.</summary>
    Public Class TranslatorAddIn
        Inherits ApplicationAddIn
        Public Function HasSaveCopyAsOptions(sourceObject As Object, context As TranslationContext, options As NameValueMap) As Boolean
            ' True for any source, context and options.
            Return True
        End Function
        ''' <summary>With Publish_All_Sheets at 0, only the sheets named in the Sheets map are published.</summary>
        Public Sub SaveCopyAs(sourceObject As Object, context As TranslationContext, options As NameValueMap, targetData As DataMedium)
            ' Only the Sheets and Publish_All_Sheets options are read; the context and other
            ' options change nothing here.
            Dim listed = TryCast(options.Value("Sheets"), NameValueMap)
            Dim published As List(Of String) = Nothing
            If listed IsNot Nothing AndAlso Equals(options.Value("Publish_All_Sheets"), 0) Then published = listed.Values.Select(Function(m) CStr(DirectCast(m, NameValueMap).Value("Name"))).ToList()
            DrawingDocument.Export(DirectCast(sourceObject, Document), targetData.FileName, published)
        End Sub
    End Class

    Public Class ApplicationAddIns
        Public Function ItemById(classIdString As String) As ApplicationAddIn
            ' Any ID gives a new translator here, unlike Inventor, which returns the installed
            ' add-in with that ID.
            Return New TranslatorAddIn With {.ClassIdString = classIdString}
        End Function
    End Class
End Namespace
