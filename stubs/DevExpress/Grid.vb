' Stand-in for DevExpress (not the real library): the XtraGrid grid, shown with a DataGridView, with
' only the members ToDoT calls.
Imports System.Data
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid
    ''' <summary>Shows its DataSource (a DataTable) as a grid; its columns exist as soon as it is bound.</summary>
    Public Class GridControl
        Inherits Panel
        Implements ISupportInitialize
        Friend ReadOnly Grid As New ColumnGrid With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .RowHeadersWidth = 24}
        Private view As BaseView
        Private source As Object

        Public Sub New()
            Grid.BindingContext = New BindingContext
            Controls.Add(Grid)
            AddHandler Grid.CellPainting, AddressOf PaintButton
            AddHandler Grid.CellMouseClick, AddressOf CellClicked
        End Sub

        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
        Public ReadOnly Property ViewCollection As New ViewCollection

        Public Property MainView As BaseView
            Get
                Return view
            End Get
            Set(value As BaseView)
                view = value
                If view IsNot Nothing Then view.GridControl = Me
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return source
            End Get
            Set(value As Object)
                source = value
                Grid.DataSource = value
                Dim gv = TryCast(view, GridView)
                ' Columns are rebuilt from the DataGridView on every bind, so ColumnEdit, captions
                ' and options set on earlier columns are lost in this stub, unlike DevExpress,
                ' which keeps columns already in the collection.
                If gv IsNot Nothing Then gv.Columns.Bind()
            End Set
        End Property

        Public Sub ForceInitialize()
            Grid.CreateControl()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Friend Function ButtonEditOf(columnIndex As Integer) As RepositoryItemButtonEdit
            Dim gv = TryCast(view, GridView)
            If gv Is Nothing OrElse columnIndex < 0 Then Return Nothing
            Dim col = gv.Columns.FirstOrDefault(Function(c) c.GridColumn Is Grid.Columns(columnIndex))
            Return If(col Is Nothing, Nothing, TryCast(col.ColumnEdit, RepositoryItemButtonEdit))
        End Function

        Private Sub PaintButton(sender As Object, e As DataGridViewCellPaintingEventArgs)
            If e.RowIndex < 0 OrElse ButtonEditOf(e.ColumnIndex) Is Nothing Then Return
            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
            Dim r As New Rectangle(e.CellBounds.Right - 20, e.CellBounds.Top + 1, 19, e.CellBounds.Height - 3)
            ButtonRenderer.DrawButton(e.Graphics, r, "...", Font, False, VisualStyles.PushButtonState.Normal)
            e.Handled = True
        End Sub

        ''' <summary>A click on the button at the right of a button-edit cell raises its ButtonClick.</summary>
        Private Sub CellClicked(sender As Object, e As DataGridViewCellMouseEventArgs)
            If e.RowIndex < 0 Then Return
            Dim edit = ButtonEditOf(e.ColumnIndex)
            If edit Is Nothing OrElse e.X < Grid.Columns(e.ColumnIndex).Width - 20 Then Return
            Grid.CurrentCell = Grid.Rows(e.RowIndex).Cells(e.ColumnIndex)
            ' ButtonClick carries Nothing as the button, and the drawn "..." ignores the item's
            ' Buttons, unlike DevExpress, which passes the pressed EditorButton and draws the
            ' configured buttons.
            edit.RaiseButtonClick(Me)
        End Sub
    End Class

    ''' <summary>A grid on which the user drags a column header onto another column to move the column there.</summary>
    Friend Class ColumnGrid
        Inherits DataGridView
        Private pressed As Integer = -1
        ''' <summary>
        ''' Shows the columns in this order. Mono numbers the display indexes again after each change and
        ''' keeps equal ones in column order, so each column in turn is sent past the last one; nor does
        ''' it paint the grid again by itself.
        ''' </summary>
        Friend Sub ShowInOrder(order As List(Of DataGridViewColumn))
            For Each c In order
                c.DisplayIndex = Columns.Count
            Next
            Invalidate()
        End Sub
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Dim hit = HitTest(e.X, e.Y)
            pressed = If(hit.Type = DataGridViewHitTestType.ColumnHeader, hit.ColumnIndex, -1)
            MyBase.OnMouseDown(e)
        End Sub
        ''' <summary>A header released over its own column sorts by it; over another column, it moves there.</summary>
        Protected Overrides Sub OnColumnHeaderMouseClick(e As DataGridViewCellMouseEventArgs)
            If pressed < 0 OrElse pressed = e.ColumnIndex Then
                MyBase.OnColumnHeaderMouseClick(e)
                Return
            End If
            Dim moved = Columns(pressed), target = Columns(e.ColumnIndex)
            Dim order = Columns.Cast(Of DataGridViewColumn).OrderBy(Function(c) c.DisplayIndex).ToList()
            order.Remove(moved)
            order.Insert(order.IndexOf(target) + If(moved.DisplayIndex < target.DisplayIndex, 1, 0), moved)
            ShowInOrder(order)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Columns
    Public Class OptionsColumn
        Friend Column As GridColumn
        Public Property AllowEdit As Boolean
            Get
                Return Not Column.GridColumn.ReadOnly
            End Get
            Set(value As Boolean)
                Column.GridColumn.ReadOnly = Not value
            End Set
        End Property
    End Class

    Public Class GridColumn
        Friend ReadOnly GridColumn As DataGridViewColumn
        Friend Sub New(c As DataGridViewColumn)
            GridColumn = c
            OptionsColumn = New OptionsColumn With {.Column = Me}
        End Sub
        Public ReadOnly Property OptionsColumn As OptionsColumn
        Public Property ColumnEdit As RepositoryItem
        ''' <summary>
        ''' FieldName is read-only in this stub and comes from the bound column, unlike DevExpress,
        ''' where it can be set.
        ''' </summary>
        Public ReadOnly Property FieldName As String
            Get
                Return GridColumn.DataPropertyName
            End Get
        End Property
        Public Property Caption As String
            Get
                Return GridColumn.HeaderText
            End Get
            Set(value As String)
                GridColumn.HeaderText = value
            End Set
        End Property
        Public Overrides Function ToString() As String
            Return Caption
        End Function
    End Class

    Public Class GridColumnCollection
        Inherits List(Of GridColumn)
        Friend Grid As DataGridView
        Friend Sub Bind()
            MyBase.Clear()
            If Grid Is Nothing Then Return
            For Each c As DataGridViewColumn In Grid.Columns
                MyBase.Add(New GridColumn(c))
            Next
        End Sub
        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return Me.FirstOrDefault(Function(c) c.FieldName = fieldName)
            End Get
        End Property
        Public Shadows Sub Clear()
            MyBase.Clear()
            If Grid IsNot Nothing AndAlso Grid.DataSource Is Nothing Then Grid.Columns.Clear()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Base
    Public Enum ScrollVisibility
        Never = 0
        Always = 1
        Auto = 2
    End Enum

    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize
        Private control As GridControl
        Public Property Name As String
        Public Overridable Property GridControl As GridControl
            Get
                Return control
            End Get
            Set(value As GridControl)
                control = value
            End Set
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Writes the columns' order, width and visibility to an XML file.</summary>
        Public Sub SaveLayoutToXml(path As String)
            ' Only order, width and visibility are written, under this stub's own element names,
            ' unlike DevExpress, whose layout file also keeps sorting, grouping and filters in its
            ' own format.
            Dim doc As New Xml.XmlDocument
            Dim root = doc.AppendChild(doc.CreateElement("Layout"))
            For Each c As DataGridViewColumn In control.Grid.Columns
                Dim e = doc.CreateElement("Column")
                e.SetAttribute("name", c.DataPropertyName)
                e.SetAttribute("index", c.DisplayIndex.ToString)
                e.SetAttribute("width", c.Width.ToString)
                e.SetAttribute("visible", c.Visible.ToString)
                root.AppendChild(e)
            Next
            doc.Save(path)
        End Sub

        Public Sub RestoreLayoutFromXml(path As String)
            Dim doc As New Xml.XmlDocument
            doc.Load(path)
            Dim columns = control.Grid.Columns.Cast(Of DataGridViewColumn).ToList()
            Dim saved As New Dictionary(Of DataGridViewColumn, Integer)
            For Each e As Xml.XmlElement In doc.SelectNodes("/Layout/Column")
                For Each c In columns
                    If c.DataPropertyName = e.GetAttribute("name") Then
                        c.Width = CInt(e.GetAttribute("width"))
                        c.Visible = CBool(e.GetAttribute("visible"))
                        saved(c) = CInt(e.GetAttribute("index"))
                    End If
                Next
            Next
            control.Grid.ShowInOrder(columns.OrderBy(Function(c) If(saved.ContainsKey(c), saved(c), c.DisplayIndex)).ToList())
        End Sub
    End Class

    Public Class ViewCollection
        Inherits List(Of BaseView)
        Public Shadows Sub AddRange(views As BaseView())
            MyBase.AddRange(views)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    Public Class GridOptionsSelection
        Friend Owner As GridView
        Public Property MultiSelect As Boolean
            Get
                Return Owner.GridControl.Grid.MultiSelect
            End Get
            Set(value As Boolean)
                Owner.GridControl.Grid.MultiSelect = value
            End Set
        End Property
    End Class

    Public Class GridOptionsView
        Friend Owner As GridView
        ''' <summary>
        ''' Unset, this reads False because a DataGridView starts with AutoSizeColumnsMode None,
        ''' unlike DevExpress, where ColumnAutoWidth defaults to True.
        ''' </summary>
        Public Property ColumnAutoWidth As Boolean
            Get
                Return Owner.GridControl.Grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            End Get
            Set(value As Boolean)
                Owner.GridControl.Grid.AutoSizeColumnsMode = If(value, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            End Set
        End Property
    End Class

    Public Class GridView
        Inherits BaseView
        Public Sub New()
            OptionsSelection = New GridOptionsSelection With {.Owner = Me}
            OptionsView = New GridOptionsView With {.Owner = Me}
        End Sub
        Public ReadOnly Property Columns As New GridColumnCollection
        Public ReadOnly Property OptionsSelection As GridOptionsSelection
        Public ReadOnly Property OptionsView As GridOptionsView
        ''' <summary>
        ''' BorderStyle and HorzScrollVisibility are stored but change nothing in this stub, unlike
        ''' DevExpress, where they set the view's border and horizontal scroll bar.
        ''' </summary>
        Public Property BorderStyle As XtraEditors.Controls.BorderStyles
        Public Property HorzScrollVisibility As ScrollVisibility

        Public Overrides Property GridControl As GridControl
            Get
                Return MyBase.GridControl
            End Get
            Set(value As GridControl)
                MyBase.GridControl = value
                Columns.Grid = value.Grid
            End Set
        End Property

        ''' <summary>Row handles (row indexes) of the selected rows, in row order.</summary>
        Public Function GetSelectedRows() As Integer()
            ' Row handles are plain DataGridView row indexes here; this stub has no grouping, so
            ' it never gives the negative handles DevExpress uses for group rows.
            Return GridControl.Grid.SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) r.Index).OrderBy(Function(i) i).ToArray()
        End Function

        Public Function GetDataRow(rowHandle As Integer) As DataRow
            If rowHandle < 0 OrElse rowHandle >= GridControl.Grid.Rows.Count Then Return Nothing
            Dim v = TryCast(GridControl.Grid.Rows(rowHandle).DataBoundItem, DataRowView)
            Return If(v Is Nothing, Nothing, v.Row)
        End Function

        Public Sub SelectRow(rowHandle As Integer)
            If rowHandle >= 0 AndAlso rowHandle < GridControl.Grid.Rows.Count Then GridControl.Grid.Rows(rowHandle).Selected = True
        End Sub

        ''' <summary>The value of the focused cell, read and written; an open editor is closed first, so it can't write its old text back.</summary>
        Public Property EditingValue As Object
            Get
                Dim cell = GridControl.Grid.CurrentCell
                Return If(cell Is Nothing, Nothing, cell.Value)
            End Get
            Set(value As Object)
                Dim cell = GridControl.Grid.CurrentCell
                If cell Is Nothing Then Return
                GridControl.Grid.EndEdit()
                cell.Value = value
            End Set
        End Property

        Public Sub BestFitColumns()
            GridControl.Grid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End Sub
    End Class
End Namespace
