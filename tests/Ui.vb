Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program on one UI thread, as its own message loop does, and answers the modal
''' dialogs it opens (message boxes, file and folder dialogs, the trial dialog), so no test hangs.
''' </summary>
Public Module Ui
    Private uiThread As Thread
    Private host As Form
    Private ReadOnly answers As New Queue(Of Func(Of Form, Boolean))
    Private ReadOnly seen As New List(Of Form)
    ''' <summary>The texts of the message boxes shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    Private mainForm As ToDoT.Form1
    ''' <summary>The main window's title as the program started.</summary>
    Public StartTitle As String

    Private Sub Start()
        If uiThread IsNot Nothing Then Return
        Dim ready As New ManualResetEvent(False)
        uiThread = New Thread(Sub()
                                  host = New Form
                                  Dim h = host.Handle
                                  Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
                                  AddHandler timer.Tick, AddressOf Answer
                                  timer.Start()
                                  ready.Set()
                                  Application.Run()
                              End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>Runs code on the UI thread and gives back its exception, if any.</summary>
    Public Sub Run(action As Action)
        Start()
        Dim failure As Exception = Nothing
        host.Invoke(Sub()
                        Try
                            action()
                        Catch ex As Exception
                            failure = ex
                        End Try
                        Application.DoEvents()
                    End Sub)
        If failure IsNot Nothing Then Throw New TargetInvocationException(failure.Message, failure)
    End Sub

    Public Function Run(Of T)(f As Func(Of T)) As T
        Dim result As T
        Run(Sub() result = f())
        Return result
    End Function

    ''' <summary>The next modal dialog gets this answer (True when it answered).</summary>
    Public Sub Expect(answer As Func(Of Form, Boolean))
        SyncLock answers
            answers.Enqueue(answer)
        End SyncLock
    End Sub

    Public Sub ExpectMessage(result As DialogResult)
        Expect(Function(f) If(IsMessageBox(f), Close(f, result), False))
    End Sub

    ''' <summary>Answers the next file or folder dialog with a path (Nothing cancels it).</summary>
    Public Sub ExpectPath(path As String)
        Expect(Function(f)
                   Dim dialog = CommonDialogOf(f)
                   If dialog Is Nothing Then Return False
                   If path Is Nothing Then Return Close(f, DialogResult.Cancel)
                   If TypeOf dialog Is FolderBrowserDialog Then
                       Field(dialog, "selectedPath").SetValue(dialog, path)
                       Return Close(f, DialogResult.OK)
                   End If
                   Dim names = path.Split("|"c)
                   CType(Field(dialog, "fileNameComboBox").GetValue(dialog), ComboBox).Text = If(names.Length = 1, path, String.Join(" ", names.Select(Function(n) ChrW(34) & n & ChrW(34))))
                   CType(Field(dialog, "openSaveButton").GetValue(dialog), Button).PerformClick()
                   Return True
               End Function)
    End Sub

    Public Function IsMessageBox(f As Form) As Boolean
        Return f.GetType.Name = "MessageBoxForm"
    End Function

    Private Function CommonDialogOf(f As Form) As CommonDialog
        For Each fi In f.GetType.GetFields(BindingFlags.NonPublic Or BindingFlags.Instance)
            If GetType(CommonDialog).IsAssignableFrom(fi.FieldType) Then Return TryCast(fi.GetValue(f), CommonDialog)
        Next
        Return Nothing
    End Function

    Private Function Field(o As Object, name As String) As FieldInfo
        Dim t = o.GetType
        While t IsNot Nothing
            Dim fi = t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
            If fi IsNot Nothing Then Return fi
            t = t.BaseType
        End While
        Return Nothing
    End Function

    Public Function Close(f As Form, result As DialogResult) As Boolean
        f.DialogResult = result
        Return True
    End Function

    ''' <summary>
    ''' Runs an answer to a dialog, unless Mono's file dialog may still be drawing the pictures it lists
    ''' (False: try again at the next tick). That drawing thread holds a lock while it waits for the UI
    ''' thread, and closing the dialog takes the same lock on the UI thread, so an answer then would wait
    ''' for good; a picture it draws after the dialog closed ends the program. So the thread is told to
    ''' stop first, and the dialog is answered at a later tick, holding the lock while it closes.
    ''' </summary>
    Private Function WhenIdle(f As Form, answer As Action) As Boolean
        Dim dialog = TryCast(CommonDialogOf(f), FileDialog)
        Dim view = If(dialog Is Nothing, Nothing, Field(dialog, "mwfFileView").GetValue(dialog))
        Dim drawing = If(view Is Nothing, Nothing, Field(view, "thumbCreator").GetValue(view))
        If drawing IsNot Nothing AndAlso Not CBool(Field(drawing, "stopped").GetValue(drawing)) Then
            Field(drawing, "stopped").SetValue(drawing, True)
            Return False
        End If
        Dim busy = If(drawing Is Nothing, New Object, Field(drawing, "lockobject").GetValue(drawing))
        If Not Monitor.TryEnter(busy) Then Return False
        Try
            answer()
        Finally
            Monitor.Exit(busy)
        End Try
        Return True
    End Function

    ''' <summary>Runs on every tick of the UI thread, inside any modal loop too.</summary>
    Private Sub Answer(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse Not f.Visible OrElse seen.Contains(f) Then Continue For
            WhenIdle(f, Sub()
                            seen.Add(f)
                            If IsMessageBox(f) Then Messages.Add(CStr(Field(f, "msgbox_text").GetValue(f)))
                            Dim answer As Func(Of Form, Boolean) = Nothing
                            SyncLock answers
                                If answers.Count > 0 Then answer = answers.Peek()
                            End SyncLock
                            If answer IsNot Nothing AndAlso answer(f) Then
                                SyncLock answers
                                    answers.Dequeue()
                                End SyncLock
                            ElseIf IsMessageBox(f) Then
                                Close(f, DialogResult.OK)
                            Else
                                Close(f, DialogResult.Cancel)
                            End If
                        End Sub)
        Next
        seen.RemoveAll(Function(f) Not f.Visible)
        ' A dialog that stays open, unanswered, for ten seconds is cancelled, so no test can hang.
        For Each f In seen.ToList()
            If Not waiting.ContainsKey(f) Then waiting(f) = 0
            waiting(f) += 1
            If waiting(f) > 100 Then
                WhenIdle(f, Sub()
                                Close(f, DialogResult.Cancel)
                                f.Close()
                            End Sub)
            End If
        Next
        For Each f In waiting.Keys.ToList()
            If Not seen.Contains(f) Then waiting.Remove(f)
        Next
    End Sub
    Private ReadOnly waiting As New Dictionary(Of Form, Integer)

    ''' <summary>The program's main form, started once as the program starts it: the trial dialog is answered with Try.</summary>
    Public ReadOnly Property Main As ToDoT.Form1
        Get
            If mainForm Is Nothing Then
                Run(Sub()
                        Expect(Function(f) TryClick(f, "cmdTry"))
                        mainForm = ToDoT.My.MyProject.Forms.Form1
                        mainForm.Show()
                        StartTitle = mainForm.Text
                    End Sub)
            End If
            Return mainForm
        End Get
    End Property

    ''' <summary>A click on a link of the main window's navigation bar.</summary>
    Public Sub Navigate(item As DevExpress.XtraNavBar.NavBarItem)
        Dim bar = CType(Member(Main, "navBarControl"), Control)
        bar.Controls.OfType(Of Button).First(Function(b) b.Text = item.Caption).PerformClick()
    End Sub

    Public Function TryClick(f As Form, buttonName As String) As Boolean
        Dim b = f.Controls.Find(buttonName, True).OfType(Of Button).FirstOrDefault
        If b Is Nothing Then Return False
        b.PerformClick()
        Return True
    End Function

    ''' <summary>Clears the recorded messages and the answers not used.</summary>
    Public Sub Reset()
        Messages.Clear()
        SyncLock answers
            answers.Clear()
        End SyncLock
    End Sub

    ''' <summary>Raises a protected event method of a control (OnMouseDown, OnDragDrop, ...).</summary>
    Public Sub Raise(control As Control, method As String, args As EventArgs)
        control.GetType.GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType}, Nothing).Invoke(control, {args})
    End Sub

    ''' <summary>A point of the tree where CalcHitInfo finds the node in the column, with the hit type asked for.</summary>
    Public Function PointOf(tree As DevExpress.XtraTreeList.TreeList, node As DevExpress.XtraTreeList.Nodes.TreeListNode, column As Integer,
                            Optional hit As DevExpress.XtraTreeList.HitInfoType = DevExpress.XtraTreeList.HitInfoType.Cell) As Point
        For y = 0 To tree.ClientSize.Height - 1 Step 2
            For x = 0 To tree.ClientSize.Width - 1 Step 2
                Dim info = tree.CalcHitInfo(New Point(x, y))
                If info.Node Is node AndAlso info.HitInfoType = hit AndAlso info.Column IsNot Nothing AndAlso info.Column.AbsoluteIndex = column Then Return New Point(x, y)
            Next
        Next
        Throw New InvalidOperationException("The node is not on the screen.")
    End Function

    ''' <summary>Presses Exit, and takes the closing back once the program has handled it; True when the window was asked to close.</summary>
    Public Function ExitKeepingOpen() As Boolean
        Dim closing As Boolean
        Dim keepOpen As FormClosingEventHandler = Sub(s, e)
                                                      closing = True
                                                      e.Cancel = True
                                                  End Sub
        Run(Sub()
                AddHandler Main.FormClosing, keepOpen
                Main.iExit.PerformClick()
                RemoveHandler Main.FormClosing, keepOpen
            End Sub)
        Return closing
    End Function

    ''' <summary>A click of the mouse on a tree, as the user gives it.</summary>
    Public Sub Click(tree As DevExpress.XtraTreeList.TreeList, p As Point, Optional button As MouseButtons = MouseButtons.Left)
        Raise(tree, "OnMouseDown", New MouseEventArgs(button, 1, p.X, p.Y, 0))
        Raise(tree, "OnMouseUp", New MouseEventArgs(button, 1, p.X, p.Y, 0))
    End Sub

    ''' <summary>A fresh folder for a test's files.</summary>
    Public Function NewFolder(name As String) As String
        Dim d = Path.Combine(Path.GetTempPath, "todot-tests", name)
        If Directory.Exists(d) Then Directory.Delete(d, True)
        Directory.CreateDirectory(d)
        Return d
    End Function
End Module
