' Stand-in for DevExpress (not the real library): the ribbon form, ribbon, bar items and status bar,
' shown as plain buttons, combo boxes and labels, with only the members ToDoT calls.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars
    Public Enum BarItemVisibility
        Always = 0
        Never = 1
        OnlyInCustomizing = 2
        OnlyInRuntime = 3
    End Enum

    Public Class ItemClickEventArgs
        Inherits EventArgs
        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As BarItem
    End Class

    ''' <summary>A command of the ribbon or status bar; each has one control that shows it.</summary>
    Public MustInherit Class BarItem
        Inherits Component
        Private captionValue As String
        Private enabledValue As Boolean = True
        Private visibilityValue As BarItemVisibility
        Friend View As Control
        Public Event ItemClick(sender As Object, e As ItemClickEventArgs)
        Public Property Name As String
        ''' <summary>
        ''' Hint is stored but shows nowhere in this stub, unlike DevExpress, which shows it as the
        ''' item's tooltip.
        ''' </summary>
        Public Property Hint As String
        Public Property Description As String
        Public Property Id As Integer
        Private imageIndexValue As Integer = -1
        Private largeImageIndexValue As Integer = -1
        Public Property ImageIndex As Integer
            Get
                Return imageIndexValue
            End Get
            Set(value As Integer)
                imageIndexValue = value
                UpdateView()
            End Set
        End Property
        Public Property LargeImageIndex As Integer
            Get
                Return largeImageIndexValue
            End Get
            Set(value As Integer)
                largeImageIndexValue = value
                UpdateView()
            End Set
        End Property
        Public Property Caption As String
            Get
                Return captionValue
            End Get
            Set(value As String)
                captionValue = value
                UpdateView()
            End Set
        End Property
        Public Property Enabled As Boolean
            Get
                Return enabledValue
            End Get
            Set(value As Boolean)
                enabledValue = value
                UpdateView()
            End Set
        End Property
        Public Property Visibility As BarItemVisibility
            Get
                Return visibilityValue
            End Get
            Set(value As BarItemVisibility)
                visibilityValue = value
                UpdateView()
            End Set
        End Property
        Friend MustOverride Function CreateView() As Control
        Friend Overridable Sub UpdateView()
            If View Is Nothing Then Return
            View.Enabled = enabledValue
            ' Only Never hides the item in this stub, so OnlyInCustomizing still shows at run
            ' time, unlike DevExpress, where such an item appears only while the bars are being
            ' customized.
            View.Visible = visibilityValue <> BarItemVisibility.Never
        End Sub
        ''' <summary>Runs the command as a click on it does, if it is enabled.</summary>
        Public Sub PerformClick()
            If enabledValue Then RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem
        Friend Overrides Function CreateView() As Control
            Dim b As New Button With {.AutoSize = True, .MinimumSize = New Size(64, 46), .FlatStyle = FlatStyle.Flat, .TextImageRelation = TextImageRelation.ImageAboveText}
            AddHandler b.Click, Sub() PerformClick()
            View = b
            UpdateView()
            Return b
        End Function
        Friend Overrides Sub UpdateView()
            If View Is Nothing Then Return
            MyBase.UpdateView()
            View.Text = Caption
            Dim ribbon = TryCast(View.Tag, Ribbon.RibbonControl)
            If ribbon IsNot Nothing Then
                Dim large = TryCast(ribbon.LargeImages, Utils.ImageCollection)
                Dim small = TryCast(ribbon.Images, Utils.ImageCollection)
                Dim img = If(large IsNot Nothing AndAlso LargeImageIndex >= 0, large.Images(LargeImageIndex), If(small IsNot Nothing, small.Images(ImageIndex), Nothing))
                DirectCast(View, Button).Image = img
            End If
        End Sub
    End Class

    Public Class BarStaticItem
        Inherits BarItem
        Friend Overrides Function CreateView() As Control
            View = New Label With {.AutoSize = True, .Padding = New Padding(6, 4, 6, 0)}
            UpdateView()
            Return View
        End Function
        Friend Overrides Sub UpdateView()
            If View Is Nothing Then Return
            MyBase.UpdateView()
            View.Text = Caption
        End Sub
    End Class

    ''' <summary>An item with an editor; a RepositoryItemComboBox shows as a drop-down whose choice raises its SelectedIndexChanged.</summary>
    Public Class BarEditItem
        Inherits BarItem
        Private value As Object
        Private combo As ComboBoxEdit
        Private setting As Boolean
        Public Property Edit As RepositoryItem
        Public Property Width As Integer = 80
        Public Property EditValue As Object
            Get
                Return value
            End Get
            Set(v As Object)
                value = v
                UpdateView()
            End Set
        End Property
        Friend Overrides Function CreateView() As Control
            Dim panel As New FlowLayoutPanel With {.AutoSize = True, .FlowDirection = FlowDirection.TopDown}
            panel.Controls.Add(New Label With {.AutoSize = True})
            combo = New ComboBoxEdit With {.Width = Width, .DropDownStyle = ComboBoxStyle.DropDownList}
            AddHandler combo.DropDown, Sub() FillItems()
            AddHandler combo.SelectedIndexChanged, AddressOf Chosen
            panel.Controls.Add(combo)
            View = panel
            UpdateView()
            Return panel
        End Function
        Private Sub FillItems()
            Dim rc = TryCast(Edit, RepositoryItemComboBox)
            If rc Is Nothing OrElse combo.Items.Count = rc.Items.Count Then Return
            setting = True
            combo.Items.Clear()
            For Each i In rc.Items
                combo.Items.Add(i)
            Next
            combo.SelectedItem = value
            setting = False
        End Sub
        Private Sub Chosen(sender As Object, e As EventArgs)
            If setting Then Return
            Dim rc = TryCast(Edit, RepositoryItemComboBox)
            If rc IsNot Nothing Then rc.RaiseSelectedIndexChanged(combo)
            value = combo.SelectedItem
        End Sub
        Friend Overrides Sub UpdateView()
            If View Is Nothing Then Return
            MyBase.UpdateView()
            View.Controls(0).Text = Caption
            FillItems()
            setting = True
            combo.SelectedItem = value
            setting = False
        End Sub
    End Class

    Public Class RibbonGalleryBarItem
        Inherits BarItem
        Friend Overrides Function CreateView() As Control
            View = New Label
            Return View
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraBars.Helpers
    Public NotInheritable Class SkinHelper
        ''' <summary>
        ''' An empty body: the gallery stays an empty label in this stub, unlike DevExpress, which
        ''' fills it with the available skins.
        ''' </summary>
        Public Shared Sub InitSkinGallery(gallery As RibbonGalleryBarItem, useDefaultCustomSkins As Boolean)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraBars.Ribbon
    Public Class RibbonForm
        Inherits Form
        ''' <summary>For internal use; the program reads it.</summary>
        Public Shared UseAdvancedDisplayRectangle As Boolean = False
    End Class

    ''' <summary>A named group of items of a ribbon page, shown as a row of buttons under its caption.</summary>
    Public Class RibbonPageGroup
        Inherits Component
        Friend ReadOnly Box As New FlowLayoutPanel With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .FlowDirection = FlowDirection.TopDown,
            .WrapContents = False, .BorderStyle = BorderStyle.FixedSingle, .Margin = New Padding(2)}
        Private ReadOnly flow As New FlowLayoutPanel With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .WrapContents = False}
        Private ReadOnly caption As New Label With {.AutoSize = True, .ForeColor = SystemColors.GrayText}
        Public Sub New()
            Box.Controls.Add(flow)
            Box.Controls.Add(caption)
        End Sub
        Public Sub New(text As String)
            Me.New()
            Me.Text = text
        End Sub
        Public Property Name As String
        Public Property Text As String
            Get
                Return caption.Text
            End Get
            Set(value As String)
                caption.Text = value
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return Box.Visible
            End Get
            Set(value As Boolean)
                Box.Visible = value
            End Set
        End Property
        Public ReadOnly Property ItemLinks As New RibbonItemLinks(Me)
        Friend Sub AddView(item As XtraBars.BarItem, ribbon As RibbonControl)
            Dim v = item.CreateView()
            v.Tag = ribbon
            item.UpdateView()
            flow.Controls.Add(v)
        End Sub
    End Class

    Public Class RibbonItemLinks
        Private ReadOnly group As RibbonPageGroup
        Friend ReadOnly Items As New List(Of XtraBars.BarItem)
        Friend Sub New(group As RibbonPageGroup)
            Me.group = group
        End Sub
        Public Sub Add(item As XtraBars.BarItem)
            Items.Add(item)
        End Sub
    End Class

    ''' <summary>
    ''' A page shows no tab in this stub, and the groups of all pages sit side by side, unlike
    ''' DevExpress, where only the selected page's groups show under its tab.
    ''' </summary>
    Public Class RibbonPage
        Inherits Component
        Public Property Name As String
        Public Property Text As String
        Public ReadOnly Property Groups As New List(Of RibbonPageGroup)
    End Class

    ''' <summary>The ribbon: the groups of its pages side by side at the top of the form.</summary>
    Public Class RibbonControl
        Inherits FlowLayoutPanel
        Implements ISupportInitialize
        Public Sub New()
            Dock = DockStyle.Top
            AutoSize = True
            WrapContents = True
        End Sub
        Public ReadOnly Property Pages As New List(Of RibbonPage)
        Public Property Images As Object
        Public Property LargeImages As Object
        Public Property StatusBar As RibbonStatusBar
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ' Views are built only here, so an item added to a group after EndInit never shows in
            ' this stub, unlike DevExpress, which shows links added at any time.
            For Each page In Pages
                For Each g In page.Groups
                    For Each item In g.ItemLinks.Items
                        g.AddView(item, Me)
                    Next
                    Controls.Add(g.Box)
                Next
            Next
        End Sub
    End Class

    ''' <summary>The status bar at the bottom of the form, showing its items' captions.</summary>
    Public Class RibbonStatusBar
        Inherits FlowLayoutPanel
        Public Sub New()
            Dock = DockStyle.Bottom
            Height = 24
        End Sub
        Public ReadOnly Property ItemLinks As New List(Of XtraBars.BarItem)
        ''' <summary>
        ''' Status bar items show only once ShowItems is called, unlike DevExpress, which shows an
        ''' item as soon as its link is added.
        ''' </summary>
        Public Sub ShowItems()
            For Each item In ItemLinks
                Controls.Add(item.CreateView())
            Next
        End Sub
    End Class
End Namespace
