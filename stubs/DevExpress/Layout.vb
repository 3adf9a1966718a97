' Stand-in for DevExpress (not the real library): the XtraLayout layout control. It hosts its controls
' where the designer placed them, shows each item's Text as the caption of its control, switches
' tabbed groups and keeps the controls of HiddenItems off the screen.
Namespace DevExpress.XtraLayout
    Public Enum SizeConstraintsType
        [Default] = 0
        SupportHorzAlignment = 1
        Custom = 2
    End Enum

    Public Class OptionsCustomizationForm
        Public Property DesignTimeCustomizationFormPositionAndSize As Rectangle
    End Class

    Public Class LayoutItemCollection
        Inherits List(Of BaseLayoutItem)
        Public Shadows Sub AddRange(items As BaseLayoutItem())
            MyBase.AddRange(items)
        End Sub
    End Class

    Public Class BaseLayoutItem
        Implements ISupportInitialize
        Private txt As String
        Friend CaptionLabel As Label
        Friend Owner As LayoutControl
        Public Property Name As String
        Public Property CustomizationFormText As String
        Public Property Location As Point
        Public Property Size As Size
        Public Property TextSize As Size
        Public Property TextVisible As Boolean = True
        Public Property TextToControlDistance As Integer
        Public Property AllowHotTrack As Boolean
        ''' <summary>
        ''' MinSize, MaxSize and SizeConstraintsType are stored but never read, so no item is kept
        ''' within size limits. In DevExpress, SizeConstraintsType.Custom holds the item between
        ''' MinSize and MaxSize.
        ''' </summary>
        Public Property MaxSize As Size
        Public Property MinSize As Size
        Public Property SizeConstraintsType As SizeConstraintsType
        Public Property TextLocation As Utils.Locations
        Public Property Text As String
            Get
                Return txt
            End Get
            Set(value As String)
                txt = value
                If CaptionLabel IsNot Nothing Then CaptionLabel.Text = value Else If Owner IsNot Nothing Then Owner.ApplyLayout()
                If TypeOf Me Is LayoutControlGroup AndAlso Owner IsNot Nothing Then Owner.ApplyLayout()
            End Set
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LayoutControlItem
        Inherits BaseLayoutItem
        Public Property Control As Control
    End Class

    Public Class EmptySpaceItem
        Inherits BaseLayoutItem
    End Class

    ''' <summary>
    ''' SplitterItem has no behavior here, so nothing can be dragged to resize the items beside it
    ''' as it can in DevExpress.
    ''' </summary>
    Public Class SplitterItem
        Inherits BaseLayoutItem
    End Class

    Public Class LayoutControlGroup
        Inherits BaseLayoutItem
        Public ReadOnly Property Items As New LayoutItemCollection
        Public Property GroupBordersVisible As Boolean = True
        Public Property EnableIndentsWithoutBorders As Utils.DefaultBoolean
        Public ReadOnly Property AppearanceGroup As New Utils.AppearanceObject
    End Class

    Public Class TabbedControlGroup
        Inherits BaseLayoutItem
        Friend Header As FlowLayoutPanel
        Private selected As Integer
        Public ReadOnly Property TabPages As New LayoutItemCollection
        Public Property SelectedTabPageIndex As Integer
            Get
                Return selected
            End Get
            Set(value As Integer)
                selected = value
                If Owner IsNot Nothing Then Owner.ApplyLayout()
            End Set
        End Property
        Public Property SelectedTabPage As LayoutControlGroup
            Get
                Return If(selected >= 0 AndAlso selected < TabPages.Count, TabPages(selected), Nothing)
            End Get
            Set(value As LayoutControlGroup)
                SelectedTabPageIndex = TabPages.IndexOf(value)
            End Set
        End Property
    End Class

    Public Class LayoutControl
        Inherits Panel
        Implements ISupportInitialize
        Private ReadOnly hosted As New List(Of Control)
        Private ReadOnly own As New List(Of Control)
        Private applying As Boolean
        Public Property Root As LayoutControlGroup
        Public ReadOnly Property OptionsCustomizationForm As New OptionsCustomizationForm
        Public ReadOnly Property HiddenItems As New LayoutItemCollection
        ''' <summary>
        ''' This value is never read. Right-clicking the control opens no customization menu, while
        ''' DevExpress shows one while this is True.
        ''' </summary>
        Public Property AllowCustomizationMenu As Boolean = True

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ApplyLayout()
        End Sub

        ''' <summary>Shows the controls of the visible items with their captions and hides the others.</summary>
        Friend Sub ApplyLayout()
            If Root Is Nothing OrElse applying Then Return
            applying = True
            For Each c As Control In Controls
                If Not hosted.Contains(c) AndAlso Not own.Contains(c) Then hosted.Add(c)
            Next
            Dim shown As New List(Of Control)
            Place(Root, True, shown)
            For Each c In hosted
                If shown.Contains(c) Then
                    If c.Parent IsNot Me Then Controls.Add(c)
                ElseIf c.Parent Is Me Then
                    Controls.Remove(c)
                End If
            Next
            applying = False
        End Sub

        Private Sub Place(item As BaseLayoutItem, visible As Boolean, shown As List(Of Control))
            If HiddenItems.Contains(item) Then visible = False
            item.Owner = Me
            Dim ci = TryCast(item, LayoutControlItem)
            If ci IsNot Nothing AndAlso ci.Control IsNot Nothing Then
                If visible Then shown.Add(ci.Control)
                ShowCaption(ci, visible)
            End If
            Dim g = TryCast(item, LayoutControlGroup)
            If g IsNot Nothing Then
                For Each child In g.Items
                    Place(child, visible, shown)
                Next
            End If
            Dim t = TryCast(item, TabbedControlGroup)
            If t IsNot Nothing Then
                ShowTabs(t, visible)
                For i = 0 To t.TabPages.Count - 1
                    Place(t.TabPages(i), visible AndAlso i = t.SelectedTabPageIndex, shown)
                Next
            End If
        End Sub

        Private Sub ShowCaption(item As LayoutControlItem, visible As Boolean)
            If Not item.TextVisible OrElse String.IsNullOrEmpty(item.Text) Then
                If item.CaptionLabel IsNot Nothing Then item.CaptionLabel.Visible = False
                Return
            End If
            ' The label is made once, from the control's bounds at that moment, and is never moved
            ' afterwards. A control that is moved or resized later leaves its caption behind,
            ' whereas DevExpress keeps the caption with its item.
            If item.CaptionLabel Is Nothing Then
                Dim w = Math.Max(item.TextSize.Width, 10)
                item.CaptionLabel = New Label With {.Text = item.Text, .AutoSize = False, .TextAlign = ContentAlignment.MiddleLeft}
                ' Only Top and Bottom are handled separately. Every other TextLocation, Right
                ' included, puts the caption to the left of the control, while in DevExpress Right
                ' places it after the control.
                If item.TextLocation = Utils.Locations.Top OrElse item.TextLocation = Utils.Locations.Bottom Then
                    Dim y = If(item.TextLocation = Utils.Locations.Top, item.Control.Top - 16, item.Control.Bottom + 2)
                    item.CaptionLabel.Bounds = New Rectangle(item.Control.Left, y, item.Control.Width, 15)
                Else
                    item.CaptionLabel.Bounds = New Rectangle(item.Control.Left - w - item.TextToControlDistance - 2, item.Control.Top, w + 2, Math.Min(item.Control.Height, 20))
                End If
                own.Add(item.CaptionLabel)
                Controls.Add(item.CaptionLabel)
            End If
            item.CaptionLabel.Visible = visible
        End Sub

        Private Sub ShowTabs(t As TabbedControlGroup, visible As Boolean)
            If t.Header Is Nothing Then
                Dim area = Rectangle.Empty
                For Each page In t.TabPages
                    area = AreaOf(page, area)
                Next
                t.Header = New FlowLayoutPanel With {.Location = New Point(Math.Max(area.Left - 4, 0), Math.Max(area.Top - 28, 0)), .Size = New Size(Math.Max(area.Width, 120), 24)}
                For i = 0 To t.TabPages.Count - 1
                    Dim index = i
                    Dim b As New Button With {.Text = t.TabPages(i).Text, .AutoSize = True, .Height = 22, .FlatStyle = FlatStyle.Flat}
                    AddHandler b.Click, Sub() t.SelectedTabPageIndex = index
                    t.Header.Controls.Add(b)
                Next
                own.Add(t.Header)
                Controls.Add(t.Header)
            End If
            For i = 0 To t.Header.Controls.Count - 1
                t.Header.Controls(i).Text = t.TabPages(i).Text
                t.Header.Controls(i).Font = New Font(Font, If(i = t.SelectedTabPageIndex, FontStyle.Bold, FontStyle.Regular))
            Next
            t.Header.Visible = visible
        End Sub

        Private Shared Function AreaOf(item As BaseLayoutItem, area As Rectangle) As Rectangle
            Dim ci = TryCast(item, LayoutControlItem)
            If ci IsNot Nothing AndAlso ci.Control IsNot Nothing Then
                Dim r = ci.Control.Bounds
                If ci.TextVisible AndAlso ci.TextSize.Width > 0 Then r = Rectangle.FromLTRB(r.Left - ci.TextSize.Width - 4, r.Top, r.Right, r.Bottom)
                area = If(area.IsEmpty, r, Rectangle.Union(area, r))
            End If
            Dim g = TryCast(item, LayoutControlGroup)
            If g IsNot Nothing Then
                For Each child In g.Items
                    area = AreaOf(child, area)
                Next
            End If
            Dim t = TryCast(item, TabbedControlGroup)
            If t IsNot Nothing Then
                For Each page In t.TabPages
                    area = AreaOf(page, area)
                Next
            End If
            Return area
        End Function

        ''' <summary>
        ''' The controls of the items not shown now (on another tab) are scaled with the others, so that
        ''' each still stands beside its caption and below its tab header when it is shown.
        ''' </summary>
        Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
            MyBase.ScaleControl(factor, specified)
            If specified = BoundsSpecified.Location Then Return
            For Each c In hosted
                If c.Parent IsNot Me Then c.Scale(factor)
            Next
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            ApplyLayout()
        End Sub
    End Class
End Namespace
