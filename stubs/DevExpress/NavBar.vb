' Stand-in for DevExpress (not the real library): the XtraNavBar navigation bar, shown as groups of
' link buttons, with only the members ToDoT calls.
Namespace DevExpress.XtraNavBar
    Public Class NavBarLinkEventArgs
        Inherits EventArgs
        Public Sub New(link As NavBarItemLink)
            Me.Link = link
        End Sub
        Public ReadOnly Property Link As NavBarItemLink
    End Class

    Public Class NavBarItemLink
        Friend ReadOnly Button As New Button With {.Dock = DockStyle.Top, .Height = 28, .FlatStyle = FlatStyle.Flat, .TextAlign = ContentAlignment.MiddleLeft}
        Public Sub New(item As NavBarItem)
            Me.Item = item
            Button.FlatAppearance.BorderSize = 0
            AddHandler Button.Click, Sub() item.Click(Me)
        End Sub
        Public ReadOnly Property Item As NavBarItem
        Public ReadOnly Property Caption As String
            Get
                Return Item.Caption
            End Get
        End Property
    End Class

    Public Class NavBarItem
        Inherits Component
        Private captionValue As String
        Friend NavBar As NavBarControl
        Public Event LinkClicked(sender As Object, e As NavBarLinkEventArgs)
        Public Sub New()
            Links.Add(New NavBarItemLink(Me))
        End Sub
        Public Property Name As String
        ''' <summary>
        ''' Hint, SmallImageIndex and LargeImageIndex are kept but never used, so links show no
        ''' tooltip or image as they would in DevExpress.
        ''' </summary>
        Public Property Hint As String
        Public Property SmallImageIndex As Integer = -1
        Public Property LargeImageIndex As Integer = -1
        Public ReadOnly Property Links As New List(Of NavBarItemLink)
        Public Property Caption As String
            Get
                Return captionValue
            End Get
            Set(value As String)
                captionValue = value
                Links(0).Button.Text = value
            End Set
        End Property
        Friend Sub Click(link As NavBarItemLink)
            If NavBar IsNot Nothing AndAlso NavBar.AllowSelectedLink Then NavBar.SelectedLink = link
            RaiseEvent LinkClicked(Me, New NavBarLinkEventArgs(link))
        End Sub
    End Class

    Public Class NavBarGroup
        Inherits Component
        Friend ReadOnly Header As New Label With {.Dock = DockStyle.Top, .Height = 24, .TextAlign = ContentAlignment.MiddleLeft, .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)}
        Public Sub New()
        End Sub
        Public Sub New(caption As String)
            Me.Caption = caption
        End Sub
        Public Property Name As String
        Public Property Hint As String
        ''' <summary>
        ''' Expanded is never read. Every group's links stay shown and the header cannot be clicked
        ''' to collapse them, whereas in DevExpress a collapsed group hides its links.
        ''' </summary>
        Public Property Expanded As Boolean = True
        Public Property Caption As String
            Get
                Return Header.Text
            End Get
            Set(value As String)
                Header.Text = value
            End Set
        End Property
        Public ReadOnly Property ItemLinks As New List(Of NavBarItemLink)
    End Class

    Public Class NavPaneOptions
        Public Property ShowOverflowButton As Boolean = True
    End Class

    Public Class NavBarGroupCollection
        Inherits List(Of NavBarGroup)
        Default Public Overloads ReadOnly Property Item(name As String) As NavBarGroup
            Get
                Return Me.FirstOrDefault(Function(g) g.Name = name)
            End Get
        End Property
    End Class

    ''' <summary>Groups of links down the side of the form; a click on a link raises its item's LinkClicked.</summary>
    Public Class NavBarControl
        Inherits Panel
        Implements ISupportInitialize
        Private selected As NavBarItemLink
        Public ReadOnly Property Groups As New NavBarGroupCollection
        Public ReadOnly Property Items As New List(Of NavBarItem)
        Public ReadOnly Property OptionsNavPane As New NavPaneOptions
        Public Property AllowSelectedLink As Boolean
        Public Property ActiveGroup As NavBarGroup
        Public Property SelectedLink As NavBarItemLink
            Get
                Return selected
            End Get
            Set(value As NavBarItemLink)
                If selected IsNot Nothing Then selected.Button.Font = Font
                selected = value
                If selected IsNot Nothing Then selected.Button.Font = New Font(Font, FontStyle.Bold)
            End Set
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each item In Items
                item.NavBar = Me
            Next
            For i = Groups.Count - 1 To 0 Step -1
                For j = Groups(i).ItemLinks.Count - 1 To 0 Step -1
                    Controls.Add(Groups(i).ItemLinks(j).Button)
                Next
                Controls.Add(Groups(i).Header)
            Next
        End Sub
    End Class
End Namespace
