Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

''' <summary>The conversion view's jobs (C1-C7), through the ribbon, the tree and the program's dialogs.</summary>
Public Class ConversionTests
    ''' <summary>
    ''' Every test drives the one main form returned by Ui.Main, so whatever a test leaves in the
    ''' conversion view is still there for the next test unless the constructor clears it.
    ''' </summary>
    Private ReadOnly f As ToDoT.Form1 = Ui.Main
    Private ReadOnly view As ToDoT.ConversioneFile

    ''' <summary>
    ''' Each test starts from Ui.Reset and an emptied view: the tree, ListaFileCad, both drawing
    ''' counters and loadMode are cleared, and the output combo goes back to index 0, so counts such
    ''' as totCheckedIdw begin at zero.
    ''' </summary>
    Public Sub New()
        Ui.Reset()
        view = Ui.Run(Function()
                          Ui.Navigate(f.draftsItem)
                          ' convertiDis is read through Member, which checks each type from the
                          ' most derived one up to its bases, ignores case, and tries a property
                          ' before a field.
                          Dim v = CType(Member(f, "convertiDis"), ToDoT.ConversioneFile)
                          v.InvTree.ClearNodes()
                          v.ListaFileCad.Clear()
                          v.totIdw = 0
                          v.totCheckedIdw = 0
                          v.loadMode = ""
                          v.ComboBoxEdit1.SelectedIndex = 0
                          Return v
                      End Function)
    End Sub

    Private Sub LoadAssembly(path As String)
        ' The path is set before the click so that it is already in place when the click asks the
        ' program's dialog for a file.
        Ui.ExpectPath(path)
        Ui.Run(Sub() f.iLoadFileCadConv.PerformClick())
    End Sub

    Private Sub LoadFolder(path As String)
        Ui.ExpectPath(path)
        Ui.Run(Sub() f.iSearchFileCadConv.PerformClick())
    End Sub

    <Fact>
    Public Sub LoadAssemblyShowsItsBomWithDescriptionsAndDrawings()
        ' Machine lists ghost.ipt twice, as Phantom and as Reference, and neither row shows in the
        ' tree; only part1.ipt and sub.iam have drawings, so the count is 2 and the root and
        ' part2.ipt stay unticked.
        Dim asm = Machine(NewFolder("c1"))
        LoadAssembly(asm)
        Ui.Run(Sub()
                   Assert.Equal({"machine.iam", "  part1.ipt", "  sub.iam", "    part2.ipt"}, Texts(view.InvTree.Nodes))
                   Dim part1 = view.InvTree.Nodes(0).Nodes(0)
                   Assert.Equal("Bracket", part1(3))
                   Assert.True(part1.Checked)
                   Assert.False(view.InvTree.Nodes(0).Checked)
                   Assert.False(view.InvTree.Nodes(0).Nodes(1).Nodes(0).Checked)
                   Assert.NotNull(part1(1))
                   ' Column 1 holds the drawing preview and column 2 the presentation; part1 has
                   ' part1.ipn and sub.iam has none, so their column 2 values must be different
                   ' objects.
                   Assert.NotSame(part1(2), view.InvTree.Nodes(0).Nodes(1)(2))
                   Assert.Equal(2, view.totCheckedIdw)
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub LoadAssemblyReportsMissingRepeatedAndUnreadableFiles()
        Dim folder = NewFolder("c1-errors")
        Dim asm = Machine(folder, missing:=True)
        LoadAssembly(asm)
        ' The missing component gives exactly one summary message that names lost.ipt, and the
        ' load still completes instead of stopping.
        Assert.Contains("lost.ipt", Ui.Messages.Single)
        Assert.StartsWith("Loading completed with errors:", Ui.Messages.Single)
        ' The missing row comes third under the root, after part1.ipt and sub.iam, and its column
        ' 3 shows the missing-file text in place of a description.
        Ui.Run(Sub() Assert.Equal("Referenced file missing:", view.InvTree.Nodes(0).Nodes(2)(3)))

        Ui.Reset()
        LoadAssembly(asm)
        ' Loading the same path a second time is refused, and this message is the only one shown.
        Assert.Equal({"This file is already loaded."}, Ui.Messages)

        Ui.Reset()
        File.WriteAllText(Path.Combine(folder, "broken.iam"), "not a model")
        LoadAssembly(Path.Combine(folder, "broken.iam"))
        Assert.StartsWith("Impossible to load the file", Ui.Messages.Single)
        ' An unreadable file is reported and adds no node, so machine.iam is still the only root.
        Ui.Run(Sub() Assert.Single(view.InvTree.Nodes))
    End Sub

    ''' <summary>A folder with drawings, one in a sub-folder, and an old one in OldVersions.</summary>
    Private Function DrawingsFolder(name As String) As String
        ' Besides the Machine files, plate.idw sits one level down in "more", and an older
        ' part1.idw sits in OldVersions, which the folder load must leave out.
        Dim folder = NewFolder(name)
        Machine(folder)
        Directory.CreateDirectory(Path.Combine(folder, "more"))
        Doc(Path.Combine(folder, "more", "plate.ipt"), Description("Plate"))
        Drawing(Path.Combine(folder, "more", "plate.idw"), "plate.ipt", "1;1;P-010;Plate")
        Directory.CreateDirectory(Path.Combine(folder, "OldVersions"))
        Drawing(Path.Combine(folder, "OldVersions", "part1.idw"), Path.Combine(folder, "part1.ipt"))
        Return folder
    End Function

    <Fact>
    Public Sub LoadFolderShowsItsDrawingsAndSubFolders()
        Dim folder = DrawingsFolder("c2")
        LoadFolder(folder)
        Ui.Run(Sub()
                   Dim root = view.InvTree.Nodes.Cast(Of TreeListNode).Single
                   Assert.Equal(folder, root(0))
                   ' Only the top-level names are compared, because Texts also returns each child
                   ' indented by two spaces; OldVersions is not among them.
                   Assert.Equal({"more", "part1.idw", "sub.idw"}, Texts(root.Nodes).Where(Function(t) Not t.StartsWith(" ")).OrderBy(Function(t) t))
                   Dim subDrawing = root.Nodes.Cast(Of TreeListNode).Single(Function(n) CStr(n(0)) = "sub.idw")
                   ' The children of a drawing node are named without their extension: sub from
                   ' the model sub.iam and part2 from its bill of materials.
                   Assert.Equal({"part2", "sub"}, Texts(subDrawing.Nodes).OrderBy(Function(t) t))
                   Assert.False(subDrawing.Nodes(0).Checked)
                   Dim plate = root.Nodes.Cast(Of TreeListNode).Single(Function(n) CStr(n(0)) = "more").Nodes(0)
                   Assert.Equal("plate.idw", plate(0))
                   Assert.True(plate.Checked)
                   Assert.Equal("Drawing of plate.ipt", plate(1))
                   ' 3 counts part1.idw, sub.idw and more/plate.idw; the copy in OldVersions is
                   ' not counted.
                   Assert.Equal(3, view.totCheckedIdw)
               End Sub)
        LoadFolder(folder)
        Assert.Equal({"This folder is already loaded."}, Ui.Messages)
    End Sub

    <Fact>
    Public Sub SwitchingLoadModeAsksFirstAndOkClearsTheTree()
        Dim folder = DrawingsFolder("c2-mode")
        LoadAssembly(Path.Combine(folder, "machine.iam"))
        ' Switching from an assembly to a folder asks first; Cancel leaves the loaded assembly as
        ' it is and shows no file dialog.
        Ui.ExpectMessage(DialogResult.Cancel)
        Ui.Run(Sub() f.iSearchFileCadConv.PerformClick())
        Assert.Equal("The current list will be cleared. Do you want to continue?", Ui.Messages.Single)
        Ui.Run(Sub() Assert.Equal("machine.iam", view.InvTree.Nodes(0)(0)))

        Ui.ExpectMessage(DialogResult.OK)
        LoadFolder(folder)
        Ui.Run(Sub()
                   Assert.Equal(folder, view.InvTree.Nodes(0)(0))
                   Assert.Single(view.InvTree.Nodes)
                   Assert.Equal(3, view.totCheckedIdw)
               End Sub)

        ' OK clears the list whole, also when no folder is then chosen: files loaded after are converted, not same-named ones before.
        Dim before = NewFolder("c2-mode-b"), after = NewFolder("c2-mode-c")
        ' Each switch of load mode asks again, so every switch needs its own answer queued before
        ' the click.
        Ui.ExpectMessage(DialogResult.OK)
        LoadAssembly(Machine(before))
        Ui.ExpectMessage(DialogResult.OK)
        ' Here OK is given but no folder is chosen (Nothing); the list must already be cleared, so
        ' the same-named part1.idw from "before" cannot be converted later.
        LoadFolder(Nothing)
        LoadAssembly(Machine(after))
        Ui.Run(Sub() f.iIDW_PDF.PerformClick())
        Assert.True(File.Exists(Path.Combine(after, "part1.pdf")))
        Assert.False(File.Exists(Path.Combine(before, "part1.pdf")))
    End Sub

    <Fact>
    Public Sub TickingFollowsSameNamedNodesAndRefusesNodesWithoutDrawing()
        Dim folder = NewFolder("c3")
        Dim asm = Machine(folder)
        ' twice.iam holds part1.ipt and sub.iam, and top.iam holds twice.iam and part1.ipt again,
        ' so part1.ipt shows up at two depths of the tree.
        Doc(Path.Combine(folder, "twice.iam"), Description("Twice"), "BOMRow=part1.ipt|Normal", "BOMRow=sub.iam|Normal")
        Doc(Path.Combine(folder, "top.iam"), Description("Top"), "BOMRow=twice.iam|Normal", "BOMRow=part1.ipt|Normal")
        LoadAssembly(Path.Combine(folder, "top.iam"))
        Ui.Run(Sub()
                   Dim top = view.InvTree.Nodes(0)
                   Dim inner = top.Nodes(0).Nodes(0)
                   Dim outer = top.Nodes(1)
                   Assert.Equal("part1.ipt", inner(0))
                   Assert.Equal("part1.ipt", outer(0))
                   ' 3 counts the inner part1.ipt, the outer part1.ipt and sub.iam, each of which
                   ' has a drawing.
                   Assert.Equal(3, view.totCheckedIdw)
                   Ui.Click(view.InvTree, PointOf(view.InvTree, outer, 0, HitInfoType.NodeCheckBox))
                   Assert.False(outer.Checked)
                   Assert.False(inner.Checked)
                   ' Unticking the outer node also unticks the inner node with the same name, so
                   ' the count falls by 2, from 3 to 1, which leaves only sub.
                   Assert.Equal(1, view.totCheckedIdw)
                   Ui.Click(view.InvTree, PointOf(view.InvTree, top, 0, HitInfoType.NodeCheckBox))
                   Assert.False(top.Checked)
                   ' top.iam has no drawing of its own, so clicking its box leaves it unticked and
                   ' the count stays 1.
                   Assert.Equal(1, view.totCheckedIdw)
               End Sub)
    End Sub

    <Fact>
    Public Sub ConvertWritesOneFileOfEachFormatPerTickedDrawing()
        Dim folder = NewFolder("c5")
        Dim asm = Machine(folder)
        ' sub.idw is rewritten with a second sheet named Parts:2, to check later that sheets are
        ' published whatever their name.
        Doc(Path.Combine(folder, "sub.idw"), Description("Drawing of sub.iam"), "Sheet=Sheet:1|420|active", "View=sub.iam|20|200", "Sheet=Parts:2|420", "View=part2.ipt|20|100")
        LoadAssembly(asm)
        ' Each entry has the form "ribbon button field:extension"; the output is written next to
        ' each ticked drawing, and machine gets none because it has no drawing.
        For Each item In {"iIDW_PDF:.pdf", "iIDW_DXF:.dxf", "iIDW_DWG:.dwg", "iIDW_DWF:.dwf", "iIDW_DWFx:.dwfx"}
            Dim parts = item.Split(":"c)
            Ui.Run(Sub() CType(Member(f, parts(0)), DevExpress.XtraBars.BarButtonItem).PerformClick())
            Assert.True(File.Exists(Path.Combine(folder, "part1" & parts(1))), item)
            Assert.True(File.Exists(Path.Combine(folder, "sub" & parts(1))), item)
            Assert.False(File.Exists(Path.Combine(folder, "machine" & parts(1))), item)
        Next
        Assert.StartsWith("%PDF", File.ReadAllText(Path.Combine(folder, "part1.pdf")))
        Assert.Empty(Ui.Messages)
        ' Every sheet of a drawing is published, whatever its name.
        For Each ext In {".dwf", ".dwfx"}
            Assert.Equal("Sheet:1, Parts:2", PublishedSheets(Path.Combine(folder, "sub" & ext)))
        Next
    End Sub

    <Fact>
    Public Sub AFailedDrawingStopsTheWholeConversion()
        Dim folder = NewFolder("c5-failed")
        Machine(folder)
        File.WriteAllText(Path.Combine(folder, "part2.idw"), "not a drawing")
        ' top.iam lists sub.iam before part1.ipt, and part2.idw is unreadable text; sub.pdf is
        ' written but part1.pdf is not, so work already done is kept and nothing after the failure
        ' runs.
        Doc(Path.Combine(folder, "top.iam"), Description("Top"), "BOMRow=sub.iam|Normal", "BOMRow=part1.ipt|Normal")
        LoadAssembly(Path.Combine(folder, "top.iam"))
        Ui.Run(Sub() f.iIDW_PDF.PerformClick())
        Assert.Equal({"Conversion aborted: Inventor stopped responding."}, Ui.Messages)
        Assert.True(File.Exists(Path.Combine(folder, "sub.pdf")))
        Assert.False(File.Exists(Path.Combine(folder, "part1.pdf")))
    End Sub

    ''' <summary>Turns on the title-block swap from the drawing given, saving the drawings swapped.</summary>
    Private Sub SwapFrom(source As String)
        ' Setting the text of ButtonEdit1 is enough to choose the source drawing; the tests call
        ' this only from inside Ui.Run.
        view.chkSostiuisciCart.Checked = True
        view.chkSaveNewCart.Checked = True
        view.ButtonEdit1.Text = source
    End Sub

    <Fact>
    Public Sub TitleBlockSwapReachesEveryTickedDrawingOrSavesNone()
        Dim folder = NewFolder("c8")
        LoadAssembly(Machine(folder))
        Dim source = Path.Combine(folder, "new.idw")
        Doc(source, "TitleBlockDefinition=NEW", "BorderDefinition=NEW BORDER", "Sheet=Sheet:1|420|active", "TitleBlock=NEW", "Border=NEW BORDER")
        Try
            ' Elabora after a conversion swaps the drawings that conversion handled as well.
            Ui.Run(Sub()
                       f.iIDW_PDF.PerformClick()
                       SwapFrom(source)
                       view.btnSostituisciCart.PerformClick()
                   End Sub)
            For Each name In {"part1.idw", "sub.idw"}
                Assert.Contains("TitleBlock=NEW", File.ReadAllLines(Path.Combine(folder, name)))
            Next

            ' A source with no border stops the conversion, and no drawing is saved half swapped.
            Dim broken = Path.Combine(folder, "noborder.idw")
            Doc(broken, "TitleBlockDefinition=OTHER", "Sheet=Sheet:1|420|active", "TitleBlock=OTHER")
            ' The drawing's text is saved before the run, so the assertion below can show that the
            ' aborted swap did not write part1.idw at all.
            Dim before = File.ReadAllText(Path.Combine(folder, "part1.idw"))
            Ui.Run(Sub()
                       SwapFrom(broken)
                       f.iIDW_DXF.PerformClick()
                   End Sub)
            Assert.Equal({"Conversion aborted: Inventor stopped responding."}, Ui.Messages)
            Assert.Equal(before, File.ReadAllText(Path.Combine(folder, "part1.idw")))
        Finally
            ' The swap boxes are cleared even when an assertion fails; otherwise a later test on
            ' the same form would swap title blocks while converting.
            Ui.Run(Sub()
                       view.chkSostiuisciCart.Checked = False
                       view.chkSaveNewCart.Checked = False
                       view.ButtonEdit1.Text = ""
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub ConvertWritesIntoTheChosenFolder()
        Dim folder = NewFolder("c4")
        Dim target = NewFolder("c4-out")
        LoadAssembly(Machine(folder))
        Ui.ExpectPath(target)
        Ui.Run(Sub()
                   ' Index 1 of ComboBoxEdit1 makes the conversion ask for an output folder, and
                   ' that folder is the one given to ExpectPath.
                   view.ComboBoxEdit1.SelectedIndex = 1
                   f.iIDW_ADWG.PerformClick()
               End Sub)
        Assert.True(File.Exists(Path.Combine(target, "part1.dwg")))
        Assert.True(File.Exists(Path.Combine(target, "sub.dwg")))
        Assert.False(File.Exists(Path.Combine(folder, "part1.dwg")))

        ' Choosing "Select folder ..." again asks again.
        Dim another = NewFolder("c4-out2")
        Ui.ExpectPath(another)
        Ui.Run(Sub()
                   ' After the first choice the combo shows the chosen folder, and selecting index
                   ' 1 again brings the folder dialog back.
                   Assert.Equal(target, view.ComboBoxEdit1.Text)
                   view.ComboBoxEdit1.SelectedIndex = 1
                   f.iIDW_ADWG.PerformClick()
               End Sub)
        Assert.True(File.Exists(Path.Combine(another, "part1.dwg")))
    End Sub

    <Fact>
    Public Sub ConvertRefusesAnEmptyTreeAndATreeWithNothingTicked()
        Ui.Run(Sub() f.iIDW_PDF.PerformClick())
        ' An empty tree is refused before anything else is checked.
        Assert.Equal({"The list is empty: load an assembly or a folder first."}, Ui.Messages)
        Dim folder = NewFolder("c5-none")
        Doc(Path.Combine(folder, "alone.iam"), Description("No drawing"))
        LoadAssembly(Path.Combine(folder, "alone.iam"))
        Ui.Run(Sub() f.iIDW_PDF.PerformClick())
        ' alone.iam loads, but it has no drawing and so nothing is ticked; Last is used because
        ' this is the second message of the test.
        Assert.Equal("No drawing selected.", Ui.Messages.Last)
        Assert.Empty(Directory.GetFiles(folder, "*.pdf"))
    End Sub

    <Fact>
    Public Sub ClickingACellPreviewsModelDrawingOrPresentation()
        Dim folder = NewFolder("c6")
        LoadAssembly(Machine(folder))
        Ui.Run(Sub()
                   Dim part1 = view.InvTree.Nodes(0).Nodes(0)
                   For Each column In {0, 1, 2}
                       ' The image is cleared before each click, so each of columns 0, 1 and 2
                       ' (model, drawing, presentation) must load a preview of its own.
                       view.PictureEdit1.Image = Nothing
                       Ui.Click(view.InvTree, PointOf(view.InvTree, part1, column))
                       Assert.NotNull(view.PictureEdit1.Image)
                   Next
                   ' part2.ipt has no drawing, so clicking its drawing column leaves the preview
                   ' empty.
                   Ui.Click(view.InvTree, PointOf(view.InvTree, view.InvTree.Nodes(0).Nodes(1).Nodes(0), 1))
                   Assert.Null(view.PictureEdit1.Image)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheListFromTheMenuAndFromNew()
        Dim folder = NewFolder("c7")
        LoadAssembly(Machine(folder))
        Ui.Run(Sub()
                   ' The right-click on the root opens the tree's context menu, and item 0 of that
                   ' menu is the clear command.
                   Ui.Click(view.InvTree, PointOf(view.InvTree, view.InvTree.Nodes(0), 0), MouseButtons.Right)
                   view.InvTree.ContextMenuStrip.Items(0).PerformClick()
                   Assert.Equal(0, view.InvTree.Nodes.Count)
                   Assert.Equal(0, view.ListaFileCad.Count)
                   Assert.Equal(0, view.totCheckedIdw)
               End Sub)
        ' The same path loads again without the already-loaded message because the clear also
        ' emptied ListaFileCad.
        LoadAssembly(Path.Combine(folder, "machine.iam"))
        Ui.Run(Sub()
                   f.iNew.PerformClick()
                   Assert.Equal(0, view.InvTree.Nodes.Count)
                   Assert.Equal(0, view.totIdw)
               End Sub)
    End Sub
End Class
