Imports System.Reflection

''' <summary>Documents in the Inventor stand-in's text format, made for the tests.</summary>
Public Module Cad
    Public Sub Doc(path As String, ParamArray lines As String())
        File.WriteAllLines(path, {"Inventor 2014"}.Concat(lines))
    End Sub

    Public Function Description(text As String) As String
        Return "Property=Design Tracking Properties|Description|" & text
    End Function

    Public Function PartNumber(text As String) As String
        Return "Property=Design Tracking Properties|Part Number|" & text
    End Function

    ''' <summary>A drawing of a model, with one sheet showing it and a parts list.</summary>
    Public Sub Drawing(path As String, model As String, ParamArray rows As String())
        Dim lines As New List(Of String) From {Description("Drawing of " & model), PartNumber("D-" & IO.Path.GetFileNameWithoutExtension(model)),
            "Reference=" & model, "TitleBlockDefinition=ISO", "BorderDefinition=Default Border",
            "Sheet=Sheet:1|420|active", "View=" & model & "|20|200", "TitleBlock=ISO", "Border=Default Border",
            "PartsList=ELEMENTO;QTÀ;NUMERO PARTE;DESCRIZIONE"}
        lines.AddRange(rows.Select(Function(r) "PartsListRow=" & r))
        Doc(path, lines.ToArray())
    End Sub

    ''' <summary>
    ''' An assembly machine.iam with part1.ipt (drawing and presentation), sub.iam (drawing) holding
    ''' part2.ipt, a phantom and a reference row; with a missing component when asked.
    ''' </summary>
    Public Function Machine(folder As String, Optional missing As Boolean = False) As String
        Doc(IO.Path.Combine(folder, "part1.ipt"), Description("Bracket"), PartNumber("P-001"))
        Doc(IO.Path.Combine(folder, "part2.ipt"), Description("Pin"), PartNumber("P-002"))
        Doc(IO.Path.Combine(folder, "ghost.ipt"), Description("Phantom part"), PartNumber("P-009"))
        Doc(IO.Path.Combine(folder, "sub.iam"), Description("Sub assembly"), PartNumber("A-002"), "BOMRow=part2.ipt|Normal")
        Dim rows = {"BOMRow=part1.ipt|Normal", "BOMRow=sub.iam|Normal", "BOMRow=ghost.ipt|Phantom", "BOMRow=ghost.ipt|Reference"}
        If missing Then rows = rows.Concat({"BOMRow=lost.ipt|Normal"}).ToArray()
        Doc(IO.Path.Combine(folder, "machine.iam"), {Description("Machine"), PartNumber("A-001")}.Concat(rows).ToArray())
        Drawing(IO.Path.Combine(folder, "part1.idw"), "part1.ipt", "1;2;P-001;Bracket")
        Drawing(IO.Path.Combine(folder, "sub.idw"), "sub.iam", "1;1;P-002;Pin", "2;4;P-003;Screw")
        Doc(IO.Path.Combine(folder, "part1.ipn"), "Shows=part1.ipt")
        Return IO.Path.Combine(folder, "machine.iam")
    End Function

    ''' <summary>An .xlsx workbook with the sheets given, in order, each with its rows (cells split on ";").</summary>
    Public Sub Workbook(path As String, ParamArray sheets As KeyValuePair(Of String, String())())
        Using book As New ClosedXML.Excel.XLWorkbook()
            For Each page In sheets
                Dim ws = book.AddWorksheet(page.Key)
                For r = 0 To page.Value.Length - 1
                    Dim cells = page.Value(r).Split(";"c)
                    For c = 0 To cells.Length - 1
                        ws.Cell(r + 1, c + 1).Value = cells(c)
                    Next
                Next
            Next
            Using s = File.Create(path)
                book.SaveAs(s)
            End Using
        End Using
    End Sub

    Public Function Sheet(name As String, ParamArray rows As String()) As KeyValuePair(Of String, String())
        Return New KeyValuePair(Of String, String())(name, rows)
    End Function

    ''' <summary>The sheets a DWF or DWFx placeholder of the Inventor stand-in names.</summary>
    Public Function PublishedSheets(dwf As String) As String
        Using zip = IO.Compression.ZipFile.OpenRead(dwf), r As New StreamReader(zip.GetEntry("drawing.txt").Open())
            Return r.ReadToEnd().Split({"sheets: "}, StringSplitOptions.None)(1)
        End Using
    End Function

    ''' <summary>A private member of an object of the program (a field, or a property).</summary>
    Public Function Member(o As Object, name As String) As Object
        Dim t = o.GetType
        While t IsNot Nothing
            Dim flags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase Or BindingFlags.DeclaredOnly
            Dim p = t.GetProperty(name, flags)
            If p IsNot Nothing Then Return p.GetValue(o)
            Dim f = t.GetField(name, flags)
            If f IsNot Nothing Then Return f.GetValue(o)
            t = t.BaseType
        End While
        Throw New MissingMemberException(o.GetType.Name, name)
    End Function

    ''' <summary>The texts of column 0 of a tree, in pre-order, indented by level.</summary>
    Public Function Texts(nodes As DevExpress.XtraTreeList.Nodes.TreeListNodes, Optional indent As String = "") As List(Of String)
        Dim list As New List(Of String)
        For Each n As DevExpress.XtraTreeList.Nodes.TreeListNode In nodes
            list.Add(indent & CStr(n(0)))
            list.AddRange(Texts(n.Nodes, indent & "  "))
        Next
        Return list
    End Function
End Module
