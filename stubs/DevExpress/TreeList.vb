' Stand-in for DevExpress (not the real library): the XtraTreeList unbound tree list, drawn on a plain
' WinForms control, with only the members ToDoT calls.
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Nodes.Operations
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraTreeList
    Public Enum HitInfoType
        None = 0
        Empty = 1
        ColumnButton = 2
        BehindColumn = 3
        Column = 4
        ColumnEdge = 5
        RowIndicator = 6
        RowIndicatorEdge = 7
        RowIndent = 8
        Row = 9
        RowPreview = 10
        RowFooter = 11
        Cell = 12
        Button = 13
        StateImage = 14
        SelectImage = 15
        NodeCheckBox = 16
    End Enum

    Public Class TreeListHitInfo
        Public Property HitInfoType As HitInfoType = HitInfoType.None
        Public Property Node As TreeListNode
        Public Property Column As TreeListColumn
    End Class

    Public Class NodeEventArgs
        Inherits EventArgs
        Public Sub New(node As TreeListNode)
            Me.Node = node
        End Sub
        Public ReadOnly Property Node As TreeListNode
    End Class

    Public Class CheckNodeEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode)
            MyBase.New(node)
        End Sub
        Public Property CanCheck As Boolean = True
    End Class

    Public Class NodeChangedEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode)
            MyBase.New(node)
        End Sub
    End Class

    Public Class CustomDrawNodeCheckBoxEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode)
            MyBase.New(node)
        End Sub
        Public ReadOnly Property ObjectArgs As New Utils.Drawing.ObjectInfoArgs
    End Class

    Public Class TreeListOptionsView
        Friend Owner As TreeList
        Private checks As Boolean
        ''' <summary>
        ''' ShowIndicator is never read, so OnPaint draws no row indicator column even while it is
        ''' True. DevExpress shows that column by default.
        ''' </summary>
        Public Property ShowIndicator As Boolean = True
        Public Property ShowCheckBoxes As Boolean
            Get
                Return checks
            End Get
            Set(value As Boolean)
                checks = value
                Owner.Invalidate()
            End Set
        End Property
    End Class

    Public Class TreeListOptionsBehavior
        Friend Owner As TreeList
        Private drag As Boolean
        ''' <summary>
        ''' Editable and AllowIncrementalSearch are stored but never read. Cells have no in-place
        ''' editor and typing does not search for a node, both of which DevExpress provides when
        ''' these are set.
        ''' </summary>
        Public Property Editable As Boolean = True
        Public Property AllowIncrementalSearch As Boolean
        Public Property DragNodes As Boolean
            Get
                Return drag
            End Get
            Set(value As Boolean)
                drag = value
                ' Turning DragNodes on only lets OnMouseMove start a drag and makes the tree
                ' accept drops. The stub handles no drop, so a node dropped here goes nowhere
                ' unless the host handles DragDrop itself, while DevExpress moves the node.
                If value Then Owner.AllowDrop = True
            End Set
        End Property
    End Class

    Public Class TreeListOptionsMenu
        Public Property ShowAutoFilterRowItem As Boolean
    End Class

    Public Class TreeListNodesIterator
        Private ReadOnly tree As TreeList
        Friend Sub New(tree As TreeList)
            Me.tree = tree
        End Sub
        ''' <summary>Visits every node in pre-order; a node's children only if the operation asks for them.</summary>
        Public Sub DoOperation(operation As TreeListOperation)
            Visit(tree.Nodes, operation)
        End Sub
        Private Sub Visit(nodes As TreeListNodes, operation As TreeListOperation)
            For Each n As TreeListNode In nodes.ToArray()
                operation.Execute(n)
                If operation.NeedsVisitChildren(n) Then Visit(n.Nodes, operation)
            Next
        End Sub
    End Class

    ''' <summary>A multi-column tree: column captions, check boxes, state images and pictures in cells.</summary>
    Public Class TreeList
        Inherits ScrollableControl
        Implements ISupportInitialize

        ''' <summary>
        ''' Rows and headers are a fixed 20 pixels high whatever the Font, whereas DevExpress sizes
        ''' rows from the font and the cell editors.
        ''' </summary>
        Private Const RowHeight As Integer = 20
        Private Const HeaderHeight As Integer = 20
        Private Const Indent As Integer = 16
        Private nextId As Integer
        Private unboundLoads As Integer
        Private focusedNodeValue As TreeListNode
        Private dragStart As Point
        Private dragNode As TreeListNode

        Public Event AfterCheckNode(sender As Object, e As NodeEventArgs)
        Public Event BeforeCheckNode(sender As Object, e As CheckNodeEventArgs)
        Public Event CustomDrawNodeCheckBox(sender As Object, e As CustomDrawNodeCheckBoxEventArgs)
        Public Event NodeChanged(sender As Object, e As NodeChangedEventArgs)
        Public Event FocusedNodeChanged(sender As Object, e As EventArgs)

        Public Sub New()
            Columns = New TreeListColumnCollection(Me)
            Nodes = New TreeListNodes(Me, Nothing)
            OptionsView = New TreeListOptionsView With {.Owner = Me}
            OptionsBehavior = New TreeListOptionsBehavior With {.Owner = Me}
            NodesIterator = New TreeListNodesIterator(Me)
            DoubleBuffered = True
            AutoScroll = True
            BackColor = SystemColors.Window
            SetStyle(ControlStyles.Selectable, True)
        End Sub

        Public ReadOnly Property Columns As TreeListColumnCollection
        Public ReadOnly Property Nodes As TreeListNodes
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
        Public ReadOnly Property OptionsView As TreeListOptionsView
        Public ReadOnly Property OptionsBehavior As TreeListOptionsBehavior
        Public ReadOnly Property OptionsMenu As New TreeListOptionsMenu
        Public ReadOnly Property NodesIterator As TreeListNodesIterator
        Public Property StateImageList As Object

        Public Property FocusedNode As TreeListNode
            Get
                Return focusedNodeValue
            End Get
            Set(value As TreeListNode)
                If value Is focusedNodeValue Then Return
                focusedNodeValue = value
                Invalidate()
                ' Handlers receive EventArgs.Empty, with no old or new node. DevExpress passes
                ' FocusedNodeChangedEventArgs, which carries both.
                RaiseEvent FocusedNodeChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub BeginUnboundLoad()
            unboundLoads += 1
        End Sub

        Public Sub EndUnboundLoad()
            unboundLoads = Math.Max(0, unboundLoads - 1)
            Changed()
        End Sub

        ''' <summary>Adds a node holding the cell values in column order; the parent is a node, a node Id, or Nothing/-1 for a root.</summary>
        Public Function AppendNode(nodeData As Object, parent As Object) As TreeListNode
            Dim parentNode = TryCast(parent, TreeListNode)
            If parentNode Is Nothing AndAlso parent IsNot Nothing AndAlso CInt(parent) >= 0 Then parentNode = FindNodeByID(CInt(parent))
            Dim values As Object() = If(TryCast(nodeData, Object()), If(nodeData Is Nothing, New Object() {}, CType(nodeData, IEnumerable).Cast(Of Object)().ToArray()))
            Dim node As New TreeListNode(Me, values, nextId)
            nextId += 1
            Dim target = If(parentNode Is Nothing, Nodes, parentNode.Nodes)
            target.AddNode(node)
            RaiseNodeChanged(node)
            Return node
        End Function

        Public Function FindNodeByID(id As Integer) As TreeListNode
            Dim found As TreeListNode = Nothing
            Find(Nodes, Function(n) n.Id = id, found)
            Return found
        End Function

        Private Shared Sub Find(nodes As TreeListNodes, match As Func(Of TreeListNode, Boolean), ByRef found As TreeListNode)
            For Each n As TreeListNode In nodes
                If found IsNot Nothing Then Return
                If match(n) Then found = n : Return
                Find(n.Nodes, match, found)
            Next
        End Sub

        Public Sub ClearNodes()
            Nodes.Clear()
        End Sub

        Friend Sub Cleared()
            nextId = 0
            focusedNodeValue = Nothing
            Changed()
        End Sub

        Public Sub DeleteNode(node As TreeListNode)
            If node Is Nothing Then Return
            Dim owner = If(node.ParentNode Is Nothing, Nodes, node.ParentNode.Nodes)
            owner.RemoveNode(node)
            If focusedNodeValue IsNot Nothing AndAlso (focusedNodeValue Is node OrElse IsInside(focusedNodeValue, node)) Then focusedNodeValue = Nothing
            RaiseNodeChanged(node)
        End Sub

        Private Shared Function IsInside(n As TreeListNode, ancestor As TreeListNode) As Boolean
            Dim p = n.ParentNode
            While p IsNot Nothing
                If p Is ancestor Then Return True
                p = p.ParentNode
            End While
            Return False
        End Function

        ''' <summary>Index of the node within its own parent's nodes, -1 for Nothing.</summary>
        Public Function GetNodeIndex(node As TreeListNode) As Integer
            If node Is Nothing Then Return -1
            Dim owner = If(node.ParentNode Is Nothing, node.TreeList.Nodes, node.ParentNode.Nodes)
            Return owner.IndexOf(node)
        End Function

        Public Sub ExpandAll()
            For Each n As TreeListNode In Nodes
                n.ExpandAll()
            Next
        End Sub

        Friend Sub RaiseNodeChanged(node As TreeListNode)
            Changed()
            RaiseEvent NodeChanged(Me, New NodeChangedEventArgs(node))
        End Sub

        Friend Sub Changed()
            If unboundLoads > 0 Then Return
            AutoScrollMinSize = New Size(VisibleColumns.Sum(Function(c) c.Width) + 1, HeaderHeight + VisibleRows.Count * RowHeight)
            Invalidate()
        End Sub

        Private Function VisibleColumns() As List(Of TreeListColumn)
            Return Columns.Where(Function(c) c.Visible).ToList()
        End Function

        Private Function VisibleRows() As List(Of TreeListNode)
            Dim rows As New List(Of TreeListNode)
            AddRows(Nodes, rows)
            Return rows
        End Function

        Private Shared Sub AddRows(nodes As TreeListNodes, rows As List(Of TreeListNode))
            For Each n As TreeListNode In nodes
                rows.Add(n)
                If n.Expanded Then AddRows(n.Nodes, rows)
            Next
        End Sub

        Private Function StateImage(node As TreeListNode) As Image
            If StateImageList Is Nothing OrElse node.StateImageIndex < 0 Then Return Nothing
            Dim list = TryCast(StateImageList, ImageList)
            If list IsNot Nothing Then Return If(node.StateImageIndex < list.Images.Count, list.Images(node.StateImageIndex), Nothing)
            Dim coll = TryCast(StateImageList, Utils.ImageCollection)
            If coll IsNot Nothing Then Return coll.Images(node.StateImageIndex)
            Return Nothing
        End Function

        ''' <summary>The parts of a row's first cell: expand button, check box, state image, then text.</summary>
        Private Sub FirstCellParts(node As TreeListNode, left As Integer, ByRef button As Rectangle, ByRef check As Rectangle, ByRef image As Rectangle, ByRef textLeft As Integer)
            Dim x = left + node.Level * Indent
            button = New Rectangle(x, 0, Indent, RowHeight)
            x += Indent
            check = Rectangle.Empty
            If OptionsView.ShowCheckBoxes Then check = New Rectangle(x, 0, Indent, RowHeight) : x += Indent
            image = Rectangle.Empty
            If StateImage(node) IsNot Nothing Then image = New Rectangle(x, 0, Indent, RowHeight) : x += Indent + 2
            textLeft = x
        End Sub

        ''' <summary>What lies under a point in client coordinates.</summary>
        Public Function CalcHitInfo(pt As Point) As TreeListHitInfo
            Dim info As New TreeListHitInfo
            Dim x = pt.X - AutoScrollPosition.X
            Dim y = pt.Y - AutoScrollPosition.Y
            If pt.X < 0 OrElse pt.Y < 0 OrElse pt.X >= ClientSize.Width OrElse pt.Y >= ClientSize.Height Then Return info
            Dim left = 0
            For Each c In VisibleColumns()
                If x >= left AndAlso x < left + c.Width Then info.Column = c
                If info.Column Is Nothing Then left += c.Width
                If info.Column IsNot Nothing Then Exit For
            Next
            If pt.Y < HeaderHeight Then
                info.HitInfoType = If(info.Column Is Nothing, HitInfoType.BehindColumn, HitInfoType.Column)
                Return info
            End If
            Dim rows = VisibleRows()
            Dim index = (y - HeaderHeight) \ RowHeight
            If index < 0 OrElse index >= rows.Count Then
                info.HitInfoType = HitInfoType.Empty
                Return info
            End If
            info.Node = rows(index)
            If info.Column Is Nothing Then
                info.HitInfoType = HitInfoType.Row
            ElseIf info.Column Is VisibleColumns()(0) Then
                Dim button, check, image As Rectangle
                Dim textLeft As Integer
                FirstCellParts(info.Node, 0, button, check, image, textLeft)
                If x < button.Left Then
                    info.HitInfoType = HitInfoType.RowIndent
                ElseIf x < button.Right Then
                    info.HitInfoType = If(info.Node.HasChildren, HitInfoType.Button, HitInfoType.RowIndent)
                ElseIf Not check.IsEmpty AndAlso x < check.Right Then
                    info.HitInfoType = HitInfoType.NodeCheckBox
                ElseIf Not image.IsEmpty AndAlso x < image.Right Then
                    info.HitInfoType = HitInfoType.StateImage
                Else
                    info.HitInfoType = HitInfoType.Cell
                End If
            Else
                info.HitInfoType = HitInfoType.Cell
            End If
            Return info
        End Function

        Private Function CheckDisabled(node As TreeListNode) As Boolean
            Dim e As New CustomDrawNodeCheckBoxEventArgs(node)
            RaiseEvent CustomDrawNodeCheckBox(Me, e)
            Return e.ObjectArgs.State = Utils.Drawing.ObjectState.Disabled
        End Function

        ''' <summary>A tick by the user: BeforeCheckNode may refuse it, AfterCheckNode follows it.</summary>
        Private Sub UserToggleCheck(node As TreeListNode)
            Dim e As New CheckNodeEventArgs(node)
            RaiseEvent BeforeCheckNode(Me, e)
            If Not e.CanCheck Then Return
            node.Checked = Not node.Checked
            RaiseEvent AfterCheckNode(Me, New NodeEventArgs(node))
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Focus()
            Dim info = CalcHitInfo(e.Location)
            If info.Node IsNot Nothing Then
                FocusedNode = info.Node
                If e.Button = MouseButtons.Left Then
                    If info.HitInfoType = HitInfoType.Button Then info.Node.Expanded = Not info.Node.Expanded
                    If info.HitInfoType = HitInfoType.NodeCheckBox Then UserToggleCheck(info.Node)
                    dragNode = If(info.HitInfoType = HitInfoType.Cell OrElse info.HitInfoType = HitInfoType.StateImage, info.Node, Nothing)
                    dragStart = e.Location
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If dragNode IsNot Nothing AndAlso OptionsBehavior.DragNodes AndAlso e.Button = MouseButtons.Left AndAlso
               (Math.Abs(e.X - dragStart.X) > 4 OrElse Math.Abs(e.Y - dragStart.Y) > 4) Then
                Dim n = dragNode
                dragNode = Nothing
                DoDragDrop(New DataObject(n), DragDropEffects.Copy Or DragDropEffects.Move)
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            dragNode = Nothing
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If focusedNodeValue Is Nothing Then Return
            ' Only Space, Right and Left are handled here. Up, Down, Home and End do not move the
            ' focused node as they do in DevExpress.
            If e.KeyCode = Keys.Space AndAlso OptionsView.ShowCheckBoxes Then UserToggleCheck(focusedNodeValue)
            If e.KeyCode = Keys.Right Then focusedNodeValue.Expanded = True
            If e.KeyCode = Keys.Left Then focusedNodeValue.Expanded = False
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            Dim cols = VisibleColumns()
            Dim rows = VisibleRows()
            Dim dx = AutoScrollPosition.X
            Dim dy = AutoScrollPosition.Y
            For i = 0 To rows.Count - 1
                Dim node = rows(i)
                Dim top = HeaderHeight + i * RowHeight + dy
                If top + RowHeight < HeaderHeight OrElse top > ClientSize.Height Then Continue For
                If node Is focusedNodeValue Then g.FillRectangle(SystemBrushes.Highlight, 0, top, ClientSize.Width, RowHeight)
                Dim fore = If(node Is focusedNodeValue, SystemBrushes.HighlightText, SystemBrushes.WindowText)
                Dim left = dx
                For ci = 0 To cols.Count - 1
                    Dim col = cols(ci)
                    Dim textLeft = left + 2
                    If ci = 0 Then
                        Dim button, check, image As Rectangle
                        FirstCellParts(node, left, button, check, image, textLeft)
                        If node.HasChildren Then
                            Dim b As New Rectangle(button.Left + 3, top + 5, 9, 9)
                            g.DrawRectangle(SystemPens.GrayText, b)
                            g.DrawLine(SystemPens.WindowText, b.Left + 2, b.Top + 4, b.Right - 2, b.Top + 4)
                            If Not node.Expanded Then g.DrawLine(SystemPens.WindowText, b.Left + 4, b.Top + 2, b.Left + 4, b.Bottom - 2)
                        End If
                        If Not check.IsEmpty Then
                            Dim state = If(CheckDisabled(node), ButtonState.Inactive, ButtonState.Normal) Or If(node.Checked, ButtonState.Checked, ButtonState.Normal)
                            ControlPaint.DrawCheckBox(g, check.Left + 1, top + 3, 13, 13, state)
                        End If
                        If Not image.IsEmpty Then g.DrawImage(StateImage(node), image.Left, top + 2, 16, 16)
                    End If
                    Dim value = node(col)
                    Dim img = TryCast(value, Image)
                    Dim cell As New Rectangle(textLeft, top, Math.Max(left + col.Width - textLeft, 0), RowHeight)
                    If img IsNot Nothing Then
                        Dim h = Math.Min(img.Height, RowHeight - 2)
                        Dim w = If(img.Height = 0, 0, img.Width * h \ img.Height)
                        g.DrawImage(img, cell.Left + (cell.Width - w) \ 2, top + 1, w, h)
                    ElseIf value IsNot Nothing Then
                        TextRenderer.DrawText(g, value.ToString, Font, cell, If(node Is focusedNodeValue, SystemColors.HighlightText, SystemColors.WindowText),
                                              TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
                    End If
                    left += col.Width
                Next
            Next
            ' Headers are only painted. They cannot be clicked or dragged, and CalcHitInfo never
            ' reports ColumnEdge, so OptionsColumn.AllowSize and FixedWidth have no effect here,
            ' unlike DevExpress, where column edges can be dragged to resize.
            Dim hx = dx
            For Each col In cols
                Dim r As New Rectangle(hx, 0, col.Width, HeaderHeight)
                g.FillRectangle(SystemBrushes.Control, r)
                g.DrawRectangle(SystemPens.ControlDark, r)
                Dim align = If(col.AppearanceHeader.TextOptions.HAlignment = Utils.HorzAlignment.Center, TextFormatFlags.HorizontalCenter, TextFormatFlags.Left)
                TextRenderer.DrawText(g, col.Caption, Font, r, SystemColors.ControlText, align Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                hx += col.Width
            Next
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraTreeList.Columns
    Public Class OptionsColumn
        Public Property FixedWidth As Boolean
        Public Property AllowSize As Boolean = True
        Public Property AllowEdit As Boolean = True
    End Class

    Public Class TreeListColumn
        Private ReadOnly tree As TreeList
        Private shown As Boolean
        Private widthValue As Integer = 120
        Private captionValue As String = ""
        Friend Sub New(tree As TreeList)
            Me.tree = tree
        End Sub
        Public Property Caption As String
            Get
                Return captionValue
            End Get
            Set(value As String)
                captionValue = value
                tree.Changed()
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return shown
            End Get
            Set(value As Boolean)
                shown = value
                tree.Changed()
            End Set
        End Property
        Public Property Width As Integer
            Get
                Return widthValue
            End Get
            Set(value As Integer)
                widthValue = value
                tree.Changed()
            End Set
        End Property
        Public Property FieldName As String
        ''' <summary>
        ''' ColumnEdit and the tree's RepositoryItems are never read. OnPaint draws an Image cell
        ''' value as a picture and any other value as its ToString text, rather than through the
        ''' column's editor as DevExpress does.
        ''' </summary>
        Public Property ColumnEdit As RepositoryItem
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public ReadOnly Property AppearanceHeader As New Utils.AppearanceObject
        Public ReadOnly Property AbsoluteIndex As Integer
            Get
                Return tree.Columns.IndexOf(Me)
            End Get
        End Property
        Public ReadOnly Property TreeList As TreeList
            Get
                Return tree
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return Caption
        End Function
    End Class

    Public Class TreeListColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of TreeListColumn)
        Private ReadOnly tree As TreeList
        Friend Sub New(tree As TreeList)
            Me.tree = tree
        End Sub
        ''' <summary>Appends a hidden column; cells are addressed by its position in the node data.</summary>
        Public Overloads Function Add() As TreeListColumn
            Dim c As New TreeListColumn(tree)
            MyBase.Add(c)
            Return c
        End Function
        ''' <summary>The first column whose FieldName is the given text, or Nothing; a caption is not a field name.</summary>
        Default Public Overloads ReadOnly Property Item(name As String) As TreeListColumn
            Get
                Return Me.FirstOrDefault(Function(c) c.FieldName = name)
            End Get
        End Property
        Default Public Overloads ReadOnly Property Item(index As Integer) As TreeListColumn
            Get
                Return MyBase.Item(index)
            End Get
        End Property
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            tree.Changed()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraTreeList.Nodes
    Public Class TreeListNode
        Private ReadOnly owner As TreeList
        Private ReadOnly values As Object()
        Private checkedValue As Boolean
        Private expandedValue As Boolean
        Private tagValue As Object
        Private imageIndex As Integer = -1
        Private hasChildrenValue As Boolean
        Friend Sub New(owner As TreeList, values As Object(), id As Integer)
            Me.owner = owner
            Me.values = values
            Me.Id = id
            Nodes = New TreeListNodes(owner, Me)
        End Sub

        Public ReadOnly Property Id As Integer
        Public ReadOnly Property Nodes As TreeListNodes
        Public Property ParentNode As TreeListNode
            Get
                Return parentValue
            End Get
            Friend Set(value As TreeListNode)
                parentValue = value
            End Set
        End Property
        Private parentValue As TreeListNode

        Public ReadOnly Property TreeList As TreeList
            Get
                Return owner
            End Get
        End Property

        ''' <summary>Cell value by column position or by column.</summary>
        Default Public Property Item(column As Object) As Object
            Get
                ' A column given as a field-name string goes to CInt, which throws
                ' InvalidCastException unless the text is a number; "2" is taken as position 2.
                ' DevExpress's node indexer also accepts a FieldName.
                Dim i = If(TypeOf column Is Columns.TreeListColumn, DirectCast(column, Columns.TreeListColumn).AbsoluteIndex, CInt(column))
                Return If(i >= 0 AndAlso i < values.Length, values(i), Nothing)
            End Get
            Set(value As Object)
                Dim i = If(TypeOf column Is Columns.TreeListColumn, DirectCast(column, Columns.TreeListColumn).AbsoluteIndex, CInt(column))
                If i >= 0 AndAlso i < values.Length Then values(i) = value : owner.Invalidate()
            End Set
        End Property

        Public Function GetValue(column As Object) As Object
            Return Item(column)
        End Function

        Public Property Tag As Object
            Get
                Return tagValue
            End Get
            Set(value As Object)
                tagValue = value
                owner.RaiseNodeChanged(Me)
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return checkedValue
            End Get
            Set(value As Boolean)
                If value = checkedValue Then Return
                checkedValue = value
                owner.RaiseNodeChanged(Me)
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return expandedValue
            End Get
            Set(value As Boolean)
                If value = expandedValue Then Return
                expandedValue = value
                owner.RaiseNodeChanged(Me)
            End Set
        End Property

        Public Property StateImageIndex As Integer
            Get
                Return imageIndex
            End Get
            Set(value As Integer)
                imageIndex = value
                owner.RaiseNodeChanged(Me)
            End Set
        End Property

        ''' <summary>True when set, and whenever the node has children.</summary>
        Public Property HasChildren As Boolean
            Get
                Return hasChildrenValue OrElse Nodes.Count > 0
            End Get
            Set(value As Boolean)
                hasChildrenValue = value
                owner.RaiseNodeChanged(Me)
            End Set
        End Property

        Public ReadOnly Property Level As Integer
            Get
                Return If(ParentNode Is Nothing, 0, ParentNode.Level + 1)
            End Get
        End Property

        Public ReadOnly Property PrevNode As TreeListNode
            Get
                Dim siblings = If(ParentNode Is Nothing, owner.Nodes, ParentNode.Nodes)
                Dim i = siblings.IndexOf(Me)
                Return If(i > 0, siblings(i - 1), Nothing)
            End Get
        End Property

        Public Sub ExpandAll()
            Expanded = True
            For Each n As TreeListNode In Nodes
                n.ExpandAll()
            Next
        End Sub
    End Class

    Public Class TreeListNodes
        Implements IEnumerable
        Private ReadOnly owner As TreeList
        Private ReadOnly parent As TreeListNode
        Private ReadOnly list As New List(Of TreeListNode)
        Friend Sub New(owner As TreeList, parent As TreeListNode)
            Me.owner = owner
            Me.parent = parent
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As TreeListNode
            Get
                Return list(index)
            End Get
        End Property
        Public ReadOnly Property TreeList As TreeList
            Get
                Return owner
            End Get
        End Property
        Public Function IndexOf(node As TreeListNode) As Integer
            Return list.IndexOf(node)
        End Function
        Friend Sub AddNode(node As TreeListNode)
            node.ParentNode = parent
            list.Add(node)
        End Sub
        Friend Sub RemoveNode(node As TreeListNode)
            list.Remove(node)
        End Sub
        Friend Function ToArray() As TreeListNode()
            Return list.ToArray()
        End Function
        ''' <summary>Removes the nodes; clearing the root nodes starts the node Ids again at 0.</summary>
        Public Sub Clear()
            list.Clear()
            If parent Is Nothing Then owner.Cleared() Else owner.RaiseNodeChanged(parent)
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.GetEnumerator()
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraTreeList.Nodes.Operations
    Public MustInherit Class TreeListOperation
        Public MustOverride Sub Execute(node As TreeListNode)
        Public Overridable Function NeedsVisitChildren(node As TreeListNode) As Boolean
            Return True
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraTreeList.Menu
    ''' <summary>A context menu of DXMenuItems for a tree.</summary>
    Public Class TreeListMenu
        Private ReadOnly tree As TreeList
        Public Sub New(tree As TreeList)
            Me.tree = tree
        End Sub
        Public ReadOnly Property Items As New List(Of Utils.Menu.DXMenuItem)
        Public Sub Show(pt As Point)
            Dim menu As New ContextMenuStrip
            For Each item In Items
                Dim entry = item
                menu.Items.Add(item.Caption, Nothing, Sub() entry.RaiseClick())
            Next
            ' Setting the tree's ContextMenuStrip means WinForms opens this menu again on later
            ' right-clicks of the tree, even without another call to Show. DevExpress's tree menu
            ' does not change the tree's ContextMenuStrip.
            tree.ContextMenuStrip = menu
            menu.Show(tree, pt)
        End Sub
    End Class
End Namespace
