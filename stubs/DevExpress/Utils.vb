' Stand-in for DevExpress (not the real library): DevExpress.Utils, skins, look and feel and the wait form,
' with only the members ToDoT calls.
Namespace DevExpress.Utils
    Public Enum DefaultBoolean
        [True] = 0
        [False] = 1
        [Default] = 2
    End Enum

    Public Enum HorzAlignment
        [Default] = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum

    Public Enum Locations
        [Default] = 0
        Top = 1
        Bottom = 2
        Left = 3
        Right = 4
    End Enum

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
    End Class

    Public Class AppearanceObject
        Public Property Font As Font
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public ReadOnly Property TextOptions As New TextOptions
    End Class

    ''' <summary>Images kept by key; Item(key) gives the stored instance or Nothing.</summary>
    Public Class ImageCollection
        Inherits Component
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public ReadOnly Property Images As New Images
        Public Property ImageSize As Size = New Size(16, 16)
    End Class

    Public Class Images
        Private ReadOnly list As New List(Of Image)
        Private ReadOnly keys As New List(Of String)
        Public Sub Add(img As Image, Optional key As String = "")
            list.Add(img)
            keys.Add(key)
        End Sub
        Default Public ReadOnly Property Item(key As String) As Image
            Get
                Dim i = keys.IndexOf(key)
                Return If(i < 0, Nothing, list(i))
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As Image
            Get
                Return If(index < 0 OrElse index >= list.Count, Nothing, list(index))
            End Get
        End Property
        Public Function IndexOf(img As Image) As Integer
            Return list.IndexOf(img)
        End Function
        Public Function Contains(img As Image) As Boolean
            Return list.Contains(img)
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property
    End Class
End Namespace

Namespace DevExpress.Utils.Drawing
    Public Enum ObjectState
        Normal = 0
        Hot = 1
        Pressed = 2
        Disabled = 4
    End Enum

    Public Class ObjectInfoArgs
        Public Property State As ObjectState
    End Class
End Namespace

Namespace DevExpress.Utils.Menu
    ''' <summary>A menu item; choosing it raises the click handler with the item as sender.</summary>
    Public Class DXMenuItem
        Private ReadOnly click As EventHandler
        Public Sub New(caption As String, click As EventHandler)
            Me.Caption = caption
            Me.click = click
        End Sub
        Public Property Caption As String
        Public Property Tag As Object
        Friend Sub RaiseClick()
            If click IsNot Nothing Then click(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace

Namespace DevExpress.Skins
    Public NotInheritable Class SkinManager
        ''' <summary>
        ''' Does nothing here, whereas in DevExpress it lets forms paint their title bars and
        ''' borders in the skin.
        ''' </summary>
        Public Shared Sub EnableFormSkins()
        End Sub
    End Class
End Namespace

Namespace DevExpress.UserSkins
    Public NotInheritable Class BonusSkins
        ''' <summary>
        ''' Empty here, whereas DevExpress registers the bonus skins so that their names can be
        ''' chosen.
        ''' </summary>
        Public Shared Sub Register()
        End Sub
    End Class
End Namespace

Namespace DevExpress.LookAndFeel
    Public Enum LookAndFeelStyle
        Flat = 0
        UltraFlat = 1
        Style3D = 2
        Office2003 = 3
        Skin = 4
    End Enum

    Public Class UserLookAndFeel
        Public Shared ReadOnly Property [Default] As New UserLookAndFeel
        Public Property UseDefaultLookAndFeel As Boolean = True
        Public Property Style As LookAndFeelStyle = LookAndFeelStyle.Skin
        Public Property SkinName As String
        ''' <summary>
        ''' Only stores the name, whereas DevExpress also applies the skin and repaints the controls
        ''' that use the default look and feel.
        ''' </summary>
        Public Sub SetSkinStyle(skinName As String)
            Me.SkinName = skinName
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraSplashScreen
    ''' <summary>Shows a small modeless "please wait" window with a caption and a description.</summary>
    Public Class SplashScreenManager
        Inherits Component
        Private waitForm As Form
        Private captionLabel As Label
        Private descriptionLabel As Label

        Public Sub New()
        End Sub
        ''' <summary>
        ''' All arguments are ignored: no wait form type is shown and there is no fading.
        ''' </summary>
        Public Sub New(parentForm As Form, waitFormType As Type, useFadeIn As Boolean, useFadeOut As Boolean)
        End Sub

        Public Sub ShowWaitForm()
            CloseWaitForm()
            waitForm = New Form With {.FormBorderStyle = FormBorderStyle.FixedToolWindow, .ControlBox = False, .ShowInTaskbar = False,
                .StartPosition = FormStartPosition.CenterScreen, .Size = New Size(260, 90), .TopMost = True, .Text = ""}
            captionLabel = New Label With {.Dock = DockStyle.Top, .Height = 24, .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)}
            descriptionLabel = New Label With {.Dock = DockStyle.Fill}
            waitForm.Controls.Add(descriptionLabel)
            waitForm.Controls.Add(captionLabel)
            ' Runs on the caller's thread, unlike DevExpress, which shows its wait form on a
            ' thread of its own.
            waitForm.Show()
            waitForm.Refresh()
        End Sub

        Public Sub SetWaitFormCaption(caption As String)
            If captionLabel IsNot Nothing Then captionLabel.Text = caption : waitForm.Refresh()
        End Sub

        Public Sub SetWaitFormDescription(description As String)
            If descriptionLabel IsNot Nothing Then descriptionLabel.Text = description : waitForm.Refresh()
        End Sub

        Public Sub CloseWaitForm()
            If waitForm IsNot Nothing Then waitForm.Close() : waitForm.Dispose()
            waitForm = Nothing
            captionLabel = Nothing
            descriptionLabel = Nothing
        End Sub
    End Class
End Namespace
