' Stand-in for DevExpress (not the real library): the XtraEditors controls on System.Windows.Forms,
' with only the members ToDoT calls.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors
    Public Enum LabelAutoSizeMode
        [Default] = 0
        None = 1
        Horizontal = 2
        Vertical = 3
    End Enum

    Public Class XtraUserControl
        Inherits UserControl
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
    End Class

    Public Class XtraForm
        Inherits Form
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LabelControl
        Inherits Label
        ''' <summary>
        ''' StyleController is stored but applies no appearance, here or on the other editors,
        ''' unlike DevExpress, where the editor takes over the controller's appearance settings.
        ''' </summary>
        Public Property StyleController As Object
        Public Property AutoSizeMode As LabelAutoSizeMode
        Public ReadOnly Property Appearance As New Utils.AppearanceObject
    End Class

    Public Class SimpleButton
        Inherits Button
        Public Property StyleController As Object
        Public Property ToolTip As String
    End Class

    Public Class TextEdit
        Inherits TextBox
        Private ReadOnly props As RepositoryItemTextEdit
        Public Sub New()
            props = CreateProperties()
            props.OwnerEdit = Me
        End Sub
        Protected Overridable Function CreateProperties() As RepositoryItemTextEdit
            Return New RepositoryItemTextEdit
        End Function
        Public ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return props
            End Get
        End Property
        Public Property StyleController As Object
        Public Property EditValue As Object
            Get
                ' EditValue gives back the text as a String, an empty one after Nothing is set,
                ' unlike DevExpress, which keeps the object that was assigned.
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing, "", value.ToString)
            End Set
        End Property
    End Class

    Public Class MemoEdit
        Inherits TextEdit
        Public Sub New()
            Multiline = True
            ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        End Sub
    End Class

    ''' <summary>A text box with a button at its right that raises ButtonClick.</summary>
    Public Class ButtonEdit
        Inherits TextEdit
        Public Event ButtonClick(sender As Object, e As ButtonPressedEventArgs)
        Public Sub New()
            Dim b As New Button With {.Text = "...", .Dock = DockStyle.Right, .Width = 22, .Cursor = Cursors.Default}
            ' One fixed button shows whatever Properties.Buttons holds, and ButtonClick carries
            ' Nothing and fires only on the edit, unlike DevExpress, which passes the pressed
            ' EditorButton and also raises the repository item's ButtonClick.
            AddHandler b.Click, Sub() RaiseEvent ButtonClick(Me, New ButtonPressedEventArgs(Nothing))
            Controls.Add(b)
        End Sub
        Protected Overrides Function CreateProperties() As RepositoryItemTextEdit
            Return New RepositoryItemButtonEdit
        End Function
        Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
            Get
                Return MyBase.Properties
            End Get
        End Property
    End Class

    Public Class CheckEdit
        Inherits CheckBox
        Public Sub New()
            Properties.OwnerEdit = Me
        End Sub
        Public ReadOnly Property Properties As New RepositoryItemCheckEdit
        Public Property StyleController As Object
        Public Property EditValue As Object
            Get
                Return Checked
            End Get
            Set(value As Object)
                Checked = CBool(value)
            End Set
        End Property
    End Class

    ''' <summary>A drop-down list; it also takes a Text that is not among its items.</summary>
    Public Class ComboBoxEdit
        Inherits ComboBox
        Public Event Closed(sender As Object, e As ClosedEventArgs)
        Private ReadOnly props As New RepositoryItemComboBox
        Private quiet As Boolean
        Public Sub New()
            props.OwnerEdit = Me
            props.Items.Target = Items
        End Sub
        Public ReadOnly Property Properties As RepositoryItemComboBox
            Get
                Return props
            End Get
        End Property
        Public Property StyleController As Object
        Public Property EditValue As Object
            Get
                Return If(SelectedItem, CObj(Text))
            End Get
            Set(value As Object)
                If value IsNot Nothing AndAlso Items.Contains(value) Then SelectedItem = value Else Text = If(value Is Nothing, "", value.ToString)
            End Set
        End Property
        ''' <summary>A text that is not among the items shows as it is, and no item stays selected.</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                If value IsNot Nothing AndAlso SelectedIndex >= 0 AndAlso Not Items.Contains(value) Then
                    quiet = True
                    SelectedIndex = -1
                    quiet = False
                End If
                MyBase.Text = value
            End Set
        End Property
        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            If Not quiet Then MyBase.OnSelectedIndexChanged(e)
        End Sub
        Protected Overrides Sub OnDropDownClosed(e As EventArgs)
            MyBase.OnDropDownClosed(e)
            RaiseEvent Closed(Me, New ClosedEventArgs)
        End Sub
    End Class

    ''' <summary>Shows an image; Squeeze shrinks a larger image to fit and never enlarges one.</summary>
    Public Class PictureEdit
        Inherits PictureBox
        Public Sub New()
            Properties.OwnerEdit = Me
            BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        End Sub
        Public ReadOnly Property Properties As New RepositoryItemPictureEdit
        Public Property StyleController As Object
        Public Shadows Property Image As Image
            Get
                Return MyBase.Image
            End Get
            Set(value As Image)
                MyBase.Image = value
                ApplySizeMode()
            End Set
        End Property
        Public Property EditValue As Object
            Get
                Return Image
            End Get
            Set(value As Object)
                Image = TryCast(value, Image)
            End Set
        End Property
        Friend Sub ApplySizeMode()
            Dim img = MyBase.Image
            If Properties.SizeMode = PictureSizeMode.Squeeze AndAlso img IsNot Nothing AndAlso img.Width <= ClientSize.Width AndAlso img.Height <= ClientSize.Height Then
                SizeMode = PictureBoxSizeMode.CenterImage
            ElseIf Properties.SizeMode = PictureSizeMode.Squeeze OrElse Properties.SizeMode = PictureSizeMode.Zoom Then
                SizeMode = PictureBoxSizeMode.Zoom
            ElseIf Properties.SizeMode = PictureSizeMode.Stretch Then
                SizeMode = PictureBoxSizeMode.StretchImage
            Else
                SizeMode = PictureBoxSizeMode.Normal
            End If
        End Sub
        Protected Overrides Sub OnClientSizeChanged(e As EventArgs)
            MyBase.OnClientSizeChanged(e)
            ApplySizeMode()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum ButtonPredefines
        Ellipsis = 0
        Combo = 1
        Glyph = 2
    End Enum

    Public Enum TextEditStyles
        Standard = 0
        DisableTextEditor = 1
        HideTextEditor = 2
    End Enum

    Public Enum PictureSizeMode
        Clip = 0
        Stretch = 1
        Zoom = 2
        Squeeze = 3
    End Enum

    Public Enum BorderStyles
        NoBorder = 0
        Simple = 1
        Flat = 2
        HotFlat = 3
        UltraFlat = 4
        Style3D = 5
        Office2003 = 6
        [Default] = 7
    End Enum

    Public Class EditorButton
        Public Sub New()
        End Sub
        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub
        Public Property Kind As ButtonPredefines
    End Class

    Public Class EditorButtonCollection
        Inherits List(Of EditorButton)
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs
        Public Sub New(button As EditorButton)
            Me.Button = button
        End Sub
        Public ReadOnly Property Button As EditorButton
    End Class

    Public Class ClosedEventArgs
        Inherits EventArgs
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    Public Class RepositoryItem
        Implements ISupportInitialize
        Friend OwnerEdit As Control
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemCollection
        Inherits List(Of RepositoryItem)
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem
        Public Property [ReadOnly] As Boolean
            Get
                Dim t = TryCast(OwnerEdit, TextBox)
                Return t IsNot Nothing AndAlso t.ReadOnly
            End Get
            Set(value As Boolean)
                ' With no TextBox as owner, as for an item kept only in a repository or a grid
                ' column, the value is dropped and ReadOnly reads False, unlike DevExpress, where
                ' the item keeps it.
                Dim t = TryCast(OwnerEdit, TextBox)
                If t IsNot Nothing Then t.ReadOnly = value
            End Set
        End Property
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit
        Public Event ButtonClick(sender As Object, e As ButtonPressedEventArgs)
        Public ReadOnly Property Buttons As New EditorButtonCollection
        ''' <summary>
        ''' TextEditStyle is stored but ignored in this stub, so the text stays editable, unlike
        ''' DevExpress, where DisableTextEditor and HideTextEditor stop typing in the box.
        ''' </summary>
        Public Property TextEditStyle As TextEditStyles
        Friend Sub RaiseButtonClick(sender As Object)
            RaiseEvent ButtonClick(sender, New ButtonPressedEventArgs(Nothing))
        End Sub
    End Class

    ''' <summary>Items of a combo box; kept in step with the combo that shows them.</summary>
    Public Class ComboBoxItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of Object)
        Friend Target As ComboBox.ObjectCollection
        Protected Overrides Sub InsertItem(index As Integer, item As Object)
            MyBase.InsertItem(index, item)
            If Target IsNot Nothing Then Target.Insert(index, item)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            If Target IsNot Nothing Then Target.RemoveAt(index)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If Target IsNot Nothing Then Target.Clear()
        End Sub
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemButtonEdit
        Public Event SelectedIndexChanged(sender As Object, e As EventArgs)
        Public ReadOnly Property Items As New ComboBoxItemCollection
        Friend Sub RaiseSelectedIndexChanged(sender As Object)
            RaiseEvent SelectedIndexChanged(sender, EventArgs.Empty)
        End Sub
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem
        Public Property Caption As String
            Get
                ' With no owning CheckEdit, OwnerEdit is Nothing and this stub fails here, unlike
                ' DevExpress, where the item keeps its own caption.
                Return OwnerEdit.Text
            End Get
            Set(value As String)
                OwnerEdit.Text = value
            End Set
        End Property
        Public Property [ReadOnly] As Boolean
            Get
                Return Not DirectCast(OwnerEdit, CheckBox).AutoCheck
            End Get
            Set(value As Boolean)
                DirectCast(OwnerEdit, CheckBox).AutoCheck = Not value
            End Set
        End Property
        Public Property GlyphAlignment As Utils.HorzAlignment
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem
        Private mode As PictureSizeMode
        Public Property SizeMode As PictureSizeMode
            Get
                Return mode
            End Get
            Set(value As PictureSizeMode)
                mode = value
                Dim p = TryCast(OwnerEdit, PictureEdit)
                If p IsNot Nothing Then p.ApplySizeMode()
            End Set
        End Property
        ''' <summary>
        ''' NullText and ShowMenu do nothing in this stub, unlike DevExpress, which shows NullText
        ''' when there is no image and a context menu when ShowMenu is True.
        ''' </summary>
        Public Property NullText As String
        Public Property ShowMenu As Boolean = True
    End Class
End Namespace
