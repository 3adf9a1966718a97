Imports System.IO.Compression
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

''' <summary>The manual view's jobs (M1-M10), through the ribbon, the trees and the program's dialogs.</summary>
Public Class ManualTests
    Private ReadOnly f As ToDoT.Form1 = Ui.Main
    ''' <summary>
    ''' This is the manual view found in the constructor. It is the same control in every test
    ''' because the window is shared.
    ''' </summary>
    Private ReadOnly view As ToDoT.Manuale

    Public Sub New()
        Ui.Reset()
        ' The constructor resets the manual state directly before each test: it empties the trees,
        ' clears the project file name, clears the edited and skip-Excel flags, and disables the
        ' create button. Going through iNew instead would raise the save question whenever the
        ' previous test left an edited project.
        view = Ui.Run(Function()
                          Ui.Navigate(f.inboxItem)
                          Dim v = CType(Member(f, "manuale"), ToDoT.Manuale)
                          v.PulisciAlberi()
                          f.fullFileNameManuale = ""
                          f.blnManualProjectEdited = False
                          f.blnSkipGeneraExcel = False
                          f.iCreateManual.Enabled = False
                          Return v
                      End Function)
    End Sub

    ''' <summary>
    ''' A machine and a template workbook in a new folder, both loaded into the view; the template's
    ''' empty fill written as other tools write it when asked (with no pattern type, valid for Excel).
    ''' </summary>
    Private Function Load(name As String, Optional otherTool As Boolean = False) As String
        ' NewFolder deletes any earlier folder of that name, so a rerun never finds old output
        ' such as a previous workbook copy.
        Dim folder = NewFolder(name)
        Dim template = Path.Combine(folder, "template.xlsx")
        ' The four sheets, in this order, become CopTree's children. Later index lookups depend on
        ' this order: Nodes(1) is "cop macchina", Nodes(2) is "cop PM" and Nodes(3) is "cop
        ' modulo".
        Workbook(template, Sheet("contenuto", "x"), Sheet("cop macchina", "x"), Sheet("cop PM", "x"), Sheet("cop modulo", "x"))
        If otherTool Then
            ' An entry in a zip cannot be edited in place, so styles.xml is read, deleted and
            ' written again under the same name. If the searched text is absent, Replace leaves
            ' the file unchanged.
            Using zip = ZipFile.Open(template, ZipArchiveMode.Update)
                Dim styles = zip.GetEntry("xl/styles.xml")
                Dim xml As String
                Using r As New StreamReader(styles.Open())
                    xml = r.ReadToEnd()
                End Using
                styles.Delete()
                Using w As New StreamWriter(zip.CreateEntry("xl/styles.xml").Open())
                    w.Write(xml.Replace("<x:patternFill patternType=""none"" />", "<x:patternFill />"))
                End Using
            End Using
        End If
        ' Answers are used in queue order: the machine path answers the iLoadFileCad dialog, then
        ' the template path answers the iLoadDoc dialog. Each click gets its own Run, which
        ' returns only once the modal dialog has been answered.
        Ui.ExpectPath(Machine(folder))
        Ui.Run(Sub() f.iLoadFileCad.PerformClick())
        Ui.ExpectPath(template)
        Ui.Run(Sub() f.iLoadDoc.PerformClick())
        Return folder
    End Function

    ''' <summary>Drags a node onto TreeList2 (on a node, or on its empty area) and gives the effect DragEnter allowed.</summary>
    Private Function Drop(node As TreeListNode, target As TreeListNode) As DragDropEffects
        Dim tree = view.TreeList2
        ' With no target, the point is 10 pixels inside the bottom-left corner, in the tree's
        ' empty area below its nodes. Otherwise it is a cell of the target in column 0.
        Dim p = If(target Is Nothing, New Point(10, tree.ClientSize.Height - 10), PointOf(tree, target, 0))
        Dim screen = tree.PointToScreen(p)
        ' The node object itself is the dragged data, so the tree's handlers receive a node from
        ' InvTree, CopTree or TreeList2.
        Dim data As New DataObject(node)
        ' The allowed effects are All and the current effect is None, so any other effect
        ' afterwards was set by the tree's DragEnter handling.
        Dim enter As New DragEventArgs(data, 0, screen.X, screen.Y, DragDropEffects.All, DragDropEffects.None)
        Raise(tree, "OnDragEnter", enter)
        ' The drop is raised only when DragEnter allowed it, just as a real drag would do. A
        ' result of None therefore means the drop was refused.
        If enter.Effect <> DragDropEffects.None Then Raise(tree, "OnDragDrop", New DragEventArgs(data, 0, screen.X, screen.Y, DragDropEffects.All, enter.Effect))
        Return enter.Effect
    End Function

    ''' <summary>The structure "cop macchina" holding the machine, built by drag and drop.</summary>
    Private Sub Build()
        Ui.Run(Sub()
                   ' The "cop macchina" sheet is dropped on the empty area and becomes the root;
                   ' the machine assembly is then dropped onto it, bringing its whole subtree.
                   Drop(view.CopTree.Nodes(0).Nodes(1), Nothing)
                   Drop(view.InvTree.Nodes(0), view.TreeList2.Nodes(0))
               End Sub)
    End Sub

    <Fact>
    Public Sub LoadModelAndTemplateFillTheirTrees()
        Dim folder = Load("m4")
        Ui.Run(Sub()
                   ' Texts indents two spaces per tree level, so "    part2.ipt" is a grandchild
                   ' of the root.
                   Assert.Equal({"machine.iam", "  part1.ipt", "  sub.iam", "    part2.ipt"}, Texts(view.InvTree.Nodes))
                   Assert.Equal("Bracket", view.InvTree.Nodes(0).Nodes(0)(2))
                   ' CAD nodes are tagged "CAD$" followed by their full path, while the template's
                   ' sheet nodes are tagged "DOC".
                   Assert.Equal("CAD$" & Path.Combine(folder, "sub.iam"), view.InvTree.Nodes(0).Nodes(1).Tag)
                   Assert.Equal({"template.xlsx", "  contenuto", "  cop macchina", "  cop PM", "  cop modulo"}, Texts(view.CopTree.Nodes))
                   Assert.Equal("DOC", view.CopTree.Nodes(0).Nodes(3).Tag)
                   Assert.Equal(Path.Combine(folder, "template.xlsx"), f.FullFileExcel)
                   ' Creating the manual stays disabled while the structure tree is empty.
                   Assert.True(f.iCreateManual.Enabled = False AndAlso f.iLoadDoc.Enabled AndAlso f.iLoadFileCad.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub DragAndDropBuildsTheStructureByItsRules()
        Load("m6")
        Ui.Run(Sub()
                   Dim machine = view.InvTree.Nodes(0)
                   Dim sheets = view.CopTree.Nodes(0).Nodes
                   ' Neither a part nor the workbook root may be dropped on the empty area.
                   Assert.Equal(DragDropEffects.None, Drop(machine.Nodes(0), Nothing))
                   Assert.Equal(DragDropEffects.None, Drop(view.CopTree.Nodes(0), Nothing))
                   ' An assembly dropped on the empty area is refused as well, so only a sheet can
                   ' start the structure.
                   Drop(machine, Nothing)
                   Assert.Empty(view.TreeList2.Nodes)

                   Drop(sheets(1), Nothing)
                   Drop(machine, view.TreeList2.Nodes(0))
                   Dim placed = view.TreeList2.Nodes(0).Nodes(0)
                   ' Dropping sub.iam again, where it already hangs, adds no copy, and the
                   ' "contenuto" sheet is not placed under a model. The expected texts below hold
                   ' neither.
                   Drop(machine.Nodes(1), placed)
                   Drop(sheets(0), placed)
                   ' A sheet dropped on the root sheet becomes its child, at the same level as
                   ' machine.iam.
                   Drop(sheets(2), view.TreeList2.Nodes(0))
                   Assert.Equal({"cop macchina", "  machine.iam", "    part1.ipt", "    sub.iam", "      part2.ipt", "  cop PM"}, Texts(view.TreeList2.Nodes))
                   Assert.StartsWith("CAD$", CStr(placed.Nodes(1).Tag))
                   Assert.True(placed.Checked)
                   Assert.True(f.iCreateManual.Enabled)
                   Assert.Equal("ToDoT - *", f.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClicksShowTheComponentAndTheStructureMenuDeletes()
        Load("m7")
        Build()
        Ui.Run(Sub()
                   ' A left click on part1 in InvTree fills the detail fields and the picture from
                   ' that component.
                   Click(view.InvTree, PointOf(view.InvTree, view.InvTree.Nodes(0).Nodes(0), 0))
                   Assert.Equal("P-001", view.TextEdit3.Text)
                   Assert.Equal("Bracket", view.TextEdit4.Text)
                   Assert.True(view.TextEdit4.Properties.ReadOnly)
                   Assert.NotNull(view.PictureEdit1.Image)
                   Dim layout = CType(Member(view, "LayoutControl1"), Control)
                   ' After "Details" is pressed, each text edit must still belong to the layout,
                   ' and no other visible control may overlap it.
                   layout.Controls.OfType(Of FlowLayoutPanel).SelectMany(Function(p) p.Controls.OfType(Of Button)).Single(Function(b) b.Text = "Details").PerformClick()
                   For Each edit In {view.TextEdit3, view.TextEdit4}
                       Assert.Same(layout, edit.Parent)
                       Assert.Empty(layout.Controls.Cast(Of Control).Where(Function(c) c IsNot edit AndAlso c.Visible AndAlso c.Bounds.IntersectsWith(edit.Bounds)))
                   Next

                   Dim tree = view.TreeList2
                   ' A click on the root sheet clears the picture, because a sheet has no model to
                   ' show.
                   Click(tree, PointOf(tree, tree.Nodes(0), 0))
                   Assert.Null(view.PictureEdit1.Image)
                   ' The right click selects sub.iam and shows its picture, so "Cancella nodo"
                   ' then removes sub.iam together with its child part2.
                   Click(tree, PointOf(tree, tree.Nodes(0).Nodes(0).Nodes(1), 0), MouseButtons.Right)
                   Assert.NotNull(view.PictureEdit1.Image)
                   Dim menu = tree.ContextMenuStrip
                   menu.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Cancella nodo").PerformClick()
                   menu.Close()
                   Assert.Equal({"cop macchina", "  machine.iam", "    part1.ipt"}, Texts(tree.Nodes))

                   Click(tree, PointOf(tree, tree.Nodes(0), 0), MouseButtons.Right)
                   ' "Cancella tutto" empties the whole structure, and the create button is
                   ' disabled again.
                   tree.ContextMenuStrip.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Cancella tutto").PerformClick()
                   tree.ContextMenuStrip.Close()
                   Assert.Empty(tree.Nodes)
                   Assert.False(f.iCreateManual.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub SavedProjectOpensAgainWithItsThreeTrees()
        Dim folder = Load("m2")
        Build()
        Dim xml = Path.Combine(folder, "progetto.xml")
        Ui.ExpectPath(xml)
        Ui.Run(Sub() f.iSaveAs.PerformClick())
        Ui.Run(Sub()
                   Assert.Equal("ToDoT - progetto", f.Text)
                   Assert.False(f.blnManualProjectEdited)
                   ' The project was just saved, so iNew clears the trees without asking; this is
                   ' confirmed by the empty Messages check at the end.
                   f.iNew.PerformClick()
                   Assert.Empty(view.InvTree.Nodes)
                   Assert.Empty(view.TreeList2.Nodes)
                   Assert.False(f.iCreateManual.Enabled)
                   Assert.Equal("ToDoT - Nuovo progetto manuale", f.Text)
               End Sub)

        ' Open restores all three trees from the XML, together with the structure's DOC and CAD
        ' tags.
        Ui.ExpectPath(xml)
        Ui.Run(Sub() f.iOpen.PerformClick())
        Ui.Run(Sub()
                   Assert.Equal({"machine.iam", "  part1.ipt", "  sub.iam", "    part2.ipt"}, Texts(view.InvTree.Nodes))
                   Assert.Equal({"template.xlsx", "  contenuto", "  cop macchina", "  cop PM", "  cop modulo"}, Texts(view.CopTree.Nodes))
                   Assert.Equal({"cop macchina", "  machine.iam", "    part1.ipt", "    sub.iam", "      part2.ipt"}, Texts(view.TreeList2.Nodes))
                   Assert.Equal("DOC", view.TreeList2.Nodes(0).Tag)
                   Assert.StartsWith("CAD", CStr(view.TreeList2.Nodes(0).Nodes(0).Tag))
                   Assert.StartsWith("ToDoT - progetto", f.Text)
                   ' A second root sheet edits the project. No path is queued, so the clean title
                   ' after iSave shows the file was saved in place without a dialog.
                   Drop(view.CopTree.Nodes(0).Nodes(2), Nothing)
                   f.iSave.PerformClick()
                   Assert.Equal("ToDoT - progetto", f.Text)
               End Sub)
        Assert.Empty(Ui.Messages)
        ' The saved XML stores each structure node's text as a cell element.
        Assert.Contains("<cell>cop PM</cell>", File.ReadAllText(xml))
    End Sub

    <Fact>
    Public Sub ProjectWithMissingFilesIsNotOpened()
        Dim folder = Load("m2-missing")
        Dim xml = Path.Combine(folder, "vecchio.xml")
        ' This hand-written project names only one CAD file, which does not exist. Opening it must
        ' fail with a message that lists the file, and the trees loaded by Load stay in place.
        File.WriteAllText(xml, "<Manuale><AlberoInventor><nodo>" & Path.Combine(folder, "lost.iam") & "</nodo></AlberoInventor><AlberoExcel /><Struttura /></Manuale>")
        Ui.ExpectPath(xml)
        Ui.Run(Sub() f.iOpen.PerformClick())
        Assert.StartsWith("Impossibile caricare il progetto; non è possibile accedere ai seguenti file:", Ui.Messages.Single)
        Assert.Contains("lost.iam", Ui.Messages.Single)
        Ui.Run(Sub() Assert.Equal("machine.iam", view.InvTree.Nodes(0)(0)))
    End Sub

    <Fact>
    Public Sub ModelAtTheRootOfAProjectIsGeneratedWithoutCoverIntoItsOwnManual()
        ' A manual generated before, from another folder's template.
        Dim before = Load("m10c-before")
        ' Generating here leaves a manual made from the m10c-before folder's template. The next
        ' Load then edits the project, so opening another one asks to save it.
        Build()
        Ui.Run(Sub() f.iCreateManual.PerformClick())
        Dim folder = Load("m10c")
        Dim xml = Path.Combine(folder, "radice.xml")
        ' The structure's only node is a CAD model with Parentid -1, a model at the root with no
        ' cover sheet above it.
        File.WriteAllText(xml, "<Manuale><AlberoInventor><nodo>" & Path.Combine(folder, "machine.iam") & "</nodo></AlberoInventor><AlberoExcel><nodo>" & Path.Combine(folder, "template.xlsx") &
                          "</nodo></AlberoExcel><Struttura><nodo id=""0"" Parentid=""-1"" tag=""CAD"" imageindex=""0"" checked=""True"" expanded=""True""><cell>sub.iam</cell></nodo></Struttura></Manuale>")
        ' The save question comes before the file dialog, so the No answer is queued first; the
        ' project is not saved.
        Ui.ExpectMessage(DialogResult.No)
        Ui.ExpectPath(xml)
        Ui.Run(Sub() f.iOpen.PerformClick())
        Ui.Run(Sub() f.iCreateManual.PerformClick())
        Assert.Equal({"Il progetto corrente è stato modificato. Vuoi salvare le modifiche?"}, Ui.Messages)
        ' The picture and the workbook copy are written into the newly opened project's folder.
        Assert.True(File.Exists(Path.Combine(folder, "sub_0.jpg")))
        Assert.True(File.Exists(Path.Combine(folder, "Manuale_ID_progetto.xls")))
    End Sub

    <Fact>
    Public Sub NewProjectAsksToSaveAnEditedOne()
        Load("m1")
        Build()
        ' Cancel stops iNew and keeps the project as it was.
        Ui.ExpectMessage(DialogResult.Cancel)
        Ui.Run(Sub() f.iNew.PerformClick())
        Assert.Equal("Il progetto corrente è stato modificato. Vuoi salvare le modifiche?", Ui.Messages.Single)
        Ui.Run(Sub() Assert.NotEmpty(view.TreeList2.Nodes))

        ' Yes, then the save dialog cancelled, keeps the project: New clears nothing, Open asks for no file.
        Ui.ExpectMessage(DialogResult.Yes)
        ' A null path cancels the save dialog that follows the Yes answer.
        Ui.ExpectPath(Nothing)
        Ui.Run(Sub() f.iNew.PerformClick())
        Ui.Run(Sub() Assert.NotEmpty(view.TreeList2.Nodes))
        Dim asked As Boolean
        Ui.ExpectMessage(DialogResult.Yes)
        Ui.ExpectPath(Nothing)
        ' This answer would catch any dialog. It stays queued if Open, after the cancelled save,
        ' shows no file dialog, and Reset then removes it so it cannot answer a later dialog.
        Ui.Expect(Function(d)
                      asked = True
                      Return Ui.Close(d, DialogResult.Cancel)
                  End Function)
        Ui.Run(Sub() f.iOpen.PerformClick())
        Ui.Reset()
        Assert.False(asked)

        ' No discards the changes, so New empties the trees.
        Ui.ExpectMessage(DialogResult.No)
        Ui.Run(Sub() f.iNew.PerformClick())
        Ui.Run(Sub()
                   Assert.Empty(view.TreeList2.Nodes)
                   Assert.Empty(view.CopTree.Nodes)
               End Sub)
    End Sub

    ''' <summary>The settings view, filled and confirmed with its button.</summary>
    Private Sub Settings(skipExcel As Boolean, subFolder As String)
        Ui.Run(Sub()
                   ' The settings view is shown through its link, filled, and confirmed with its
                   ' button, and then the inbox link makes the manual view current again.
                   Ui.Navigate(f.calendarItem)
                   Dim settings = CType(Member(f, "impostManuale"), ToDoT.ImpostazioniManuale)
                   settings.ChkExcel.Checked = skipExcel
                   settings.SubFolderNoExcel.Text = subFolder
                   settings.SimpleButton1.PerformClick()
                   Ui.Navigate(f.inboxItem)
               End Sub)
    End Sub

    <Fact>
    Public Sub SettingsAreKeptOnlyWhenConfirmed()
        Settings(True, "dati")
        Ui.Run(Sub()
                   Assert.True(f.blnSkipGeneraExcel)
                   Assert.Equal("dati", f.subFolderNoExcel)
                   Dim settings = CType(Member(f, "impostManuale"), ToDoT.ImpostazioniManuale)
                   Ui.Navigate(f.calendarItem)
                   ' This change is never confirmed, so leaving the view discards it and reopening
                   ' the view shows the confirmed "dati".
                   settings.SubFolderNoExcel.Text = "altro"
                   Ui.Navigate(f.inboxItem)
                   Ui.Navigate(f.calendarItem)
                   Assert.Equal("dati", settings.SubFolderNoExcel.Text)
                   Assert.Equal("dati", f.subFolderNoExcel)
                   Ui.Navigate(f.inboxItem)
               End Sub)
    End Sub

    <Fact>
    Public Sub GenerateManualFillsTheWorkbookCopy()
        ' The template's empty fill is rewritten without its pattern type before the manual is
        ' generated.
        Dim folder = Load("m10", otherTool:=True)
        Build()
        Ui.Run(Sub()
                   ' A "cop modulo" root is added as TreeList2.Nodes(1), and sub.iam is placed
                   ' under it.
                   Drop(view.CopTree.Nodes(0).Nodes(3), Nothing)
                   Drop(view.InvTree.Nodes(0).Nodes(1), view.TreeList2.Nodes(1))
                   f.iCreateManual.PerformClick()
               End Sub)
        Dim copy = Path.Combine(folder, "Manuale_ID_progetto.xls")
        Dim firstRun As List(Of String) = Nothing
        For Each secondRun In {False, True}
            ' The workbook appears later, so it is polled every 200 ms for up to ten seconds. An
            ' IOException, which also covers a file that does not exist yet, means the next try.
            ' The sheet "sub.iam_1" marks a finished workbook.
            Dim deadline = Now.AddSeconds(10)
            Dim written As Boolean = False
            Do
                ' Read on the UI thread, where the Excel stand-in writes the workbook when the program is idle.
                Ui.Run(Sub()
                           Try
                               Using s = File.OpenRead(copy), book As New ClosedXML.Excel.XLWorkbook(s)
                                   If book.Worksheets.Contains("sub.iam_1") Then
                                       Dim names = book.Worksheets.Select(Function(w) w.Name).ToList()
                                       ' A second run on the same input builds the same workbook as the first.
                                       If secondRun Then Assert.Equal(firstRun, names) Else firstRun = names
                                       ' The cover comes first and the sub.iam content after it,
                                       ' each module cover is followed by its content, and the
                                       ' template's four sheets come last.
                                       Assert.Equal({"Cop Macchina ID_progetto", "sub.iam"}, names.Take(2))
                                       Assert.Equal({"Cop Modulo sub.iam", "sub.iam_1"}, names.SkipWhile(Function(n) n <> "Cop Modulo sub.iam").Take(2))
                                       Assert.Equal({"contenuto", "cop macchina", "cop PM", "cop modulo"}, names.Skip(names.Count - 4))
                                       Dim content = book.Worksheet("sub.iam")
                                       Assert.Equal("sub.iam", content.Cell("F54").GetString())
                                       ' Rows 6 and 7 hold the parts list rows; for example, row 6
                                       ' reads 1, P-002, Pin and 1 in columns 9, 10, 11 and 13.
                                       Assert.Equal({"1", "P-002", "Pin", "1"}, {9, 10, 11, 13}.Select(Function(c) content.Cell(6, c).GetString()))
                                       Assert.Equal({"2", "P-003", "Screw", "4"}, {9, 10, 11, 13}.Select(Function(c) content.Cell(7, c).GetString()))
                                       Assert.InRange(content.Pictures.Single.Width, 100, 1000)
                                       Assert.Equal(ClosedXML.Excel.XLBorderStyleValues.Thin, content.Cell(7, 13).Style.Border.RightBorder)
                                       written = True
                                   End If
                               End Using
                           Catch ex As IOException
                           End Try
                       End Sub)
                If written Then Exit Do
                Assert.True(Now < deadline, "The manual was not written.")
                Threading.Thread.Sleep(200)
            Loop
            ' The checks after this point run only once, after the first run, and that run then
            ' starts the second one.
            If secondRun Then Exit For
            Assert.True(File.Exists(Path.Combine(folder, "sub_0.jpg")))
            ' No publication is expected for the machine assembly.
            Assert.False(File.Exists(Path.Combine(folder, "machine.dwfx")))
            Assert.Empty(Ui.Messages)
            Ui.Run(Sub() Assert.NotEqual(FormWindowState.Minimized, f.WindowState))
            ' A second run works in the Inventor that the first one started.
            Ui.Run(Sub()
                       f.iCreateManual.PerformClick()
                       ' Exactly one CAD application window may be open, so the second run did not
                       ' start a new one.
                       Assert.Single(Application.OpenForms.Cast(Of Form).Where(Function(w) w.Text = "Autodesk Inventor Professional 2014"))
                   End Sub)
        Next
    End Sub

    <Fact>
    Public Sub GenerateWithoutExcelWritesTheDataFolder()
        Dim folder = Load("m10b")
        Build()
        ' The drawing's sheet with the assembly is the one published, whatever its name; a drawing
        ' with no such sheet gives no picture.
        Doc(Path.Combine(folder, "sub.idw"), "Sheet=Distinta|420|active", "View=part2.ipt|20|100", "PartsList=ELEMENTO;QTÀ;NUMERO PARTE;DESCRIZIONE",
            "PartsListRow=1;1;P-002;Pin", "PartsListRow=2;4;P-003;Screw", "Sheet=Assieme|420", "View=sub.iam|20|200", "TitleBlock=ISO")
        ' The machine's drawing holds only a part view, so no machine picture is expected.
        Drawing(Path.Combine(folder, "machine.idw"), "part1.ipt")
        Settings(True, "dati")
        ' The settings are restored in Finally, so later tests generate the workbook again even if
        ' this one fails.
        Try
            Ui.Run(Sub() f.iCreateManual.PerformClick())
        Finally
            Settings(False, "")
        End Try
        Assert.Equal({"Generazione terminata"}, Ui.Messages)
        Dim dest = Path.Combine(folder, "dati")
        ' Each line is "child$parent", and the root sheet stands alone; for example,
        ' "part2.ipt$sub.iam" places part2 under sub.
        Assert.Equal({"cop macchina", "machine.iam$cop macchina", "part1.ipt$machine.iam", "sub.iam$machine.iam", "part2.ipt$sub.iam"}, File.ReadAllLines(Path.Combine(dest, "struttura_Manuale.txt")))
        ' Each code list line is the model name, a semicolon, and the model's full path.
        Assert.Contains("sub.iam;" & Path.Combine(folder, "sub.iam"), File.ReadAllLines(Path.Combine(dest, "ListaCodici.csv")))
        Assert.Equal({"ELEMENTO;QTÀ;NUMERO PARTE;DESCRIZIONE", "1;1;P-002;Pin", "2;4;P-003;Screw"}, File.ReadAllLines(Path.Combine(dest, "sub.iam.csv")))
        Assert.True(File.Exists(Path.Combine(dest, "sub_0.jpg")))
        ' Only the sheet holding the assembly view is published.
        Assert.Equal("Assieme", PublishedSheets(Path.Combine(folder, "sub.dwfx")))
        Assert.False(File.Exists(Path.Combine(dest, "machine_0.jpg")))
    End Sub
End Class
