''' <summary>
''' Drives the screens as a user does: steps queued here run one after another from a timer, each
''' once what it needs is on screen, so they also answer the modal boxes and dialogs that a click opens.
''' </summary>
Public Class Ui
    Private Class UiStep
        Public Name As String
        Public Ready As Func(Of Boolean)
        Public Act As Action
    End Class

    Private ReadOnly Steps As New Queue(Of UiStep)
    ''' <summary>
    ''' The text of every message box answered, in order.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)

    Public Sub Add(ByVal name As String, ByVal ready As Func(Of Boolean), ByVal act As Action)
        Steps.Enqueue(New UiStep With {.Name = name, .Ready = ready, .Act = act})
    End Sub

    Public Shared Function Top(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault(Function(f) f.Visible)
    End Function

    ''' <summary>
    ''' Acts on the newest visible form of type T once it is shown.
    ''' </summary>
    Public Sub OnForm(Of T As Form)(ByVal act As Action(Of T))
        Add("form " & GetType(T).Name, Function() Top(Of T)() IsNot Nothing, Sub() act(Top(Of T)()))
    End Sub

    Private Shared Function MessageBox(ByVal answer As MsgBoxResult) As Form
        Return Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.DialogResult = DialogResult.None AndAlso f.Controls.ContainsKey(answer.ToString) AndAlso TypeOf f.Controls(answer.ToString) Is Button)
    End Function

    ''' <summary>
    ''' Answers the next Thongbao box with the button of that result.
    ''' </summary>
    Public Sub Answer(ByVal answer As MsgBoxResult)
        Add("answer " & answer.ToString, Function() MessageBox(answer) IsNot Nothing,
            Sub()
                Dim box As Form = MessageBox(answer)
                Messages.Add(box.Controls.OfType(Of Label)().First().Text)
                CType(box.Controls(answer.ToString), Button).PerformClick()
            End Sub)
    End Sub

    Private Shared Function Dialog(ByVal ParamArray buttons() As String) As Form
        Return Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.Controls.OfType(Of Button)().Any(Function(b) buttons.Contains(b.Text)) AndAlso f.GetType().Name = "DialogForm")
    End Function

    ''' <summary>
    ''' Types the file names into the open or save dialog and presses its button.
    ''' </summary>
    Public Sub ChooseFiles(ByVal ParamArray files() As String)
        Add("file dialog", Function() Dialog("Open", "Save") IsNot Nothing,
            Sub()
                Dim dlg As Form = Dialog("Open", "Save")
                dlg.Controls.OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox)).OrderBy(Function(c) c.Top).First().Text = If(files.Length = 1, files(0), """" & String.Join(""" """, files) & """")
                dlg.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
            End Sub)
    End Sub

    ''' <summary>
    ''' Picks the folder in the folder dialog: it is made the desktop, the dialog's root, and chosen.
    ''' </summary>
    Public Sub ChooseFolder(ByVal folder As String)
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", folder)
        Add("folder dialog", Function() Dialog("Make New Folder") IsNot Nothing,
            Sub()
                Dim dlg As Form = Dialog("Make New Folder")
                Dim tree As TreeView = dlg.Controls.OfType(Of TreeView)().First()
                tree.SelectedNode = tree.Nodes(0)
                dlg.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
            End Sub)
    End Sub

    ''' <summary>
    ''' Runs what the user does while the timer plays the queued steps, then waits for all of them.
    ''' A step that fails, or 20 s with no step taken, fails the run and closes its modal windows.
    ''' </summary>
    Public Sub Run(ByVal userAction As Action)
        Dim timer As New Timer With {.Interval = 10}
        Dim failure As Exception = Nothing
        ' True from a step's dequeue until it begins to act: the next step waits for it.
        Dim pending As Boolean = False
        Dim deadline As DateTime = DateTime.Now.AddSeconds(20)
        Dim closeModals As Action = Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
                                            If f.Modal Then f.Close()
                                        Next
                                    End Sub
        ' Mono skips a timer's Tick while its handler runs, so each step acts from a timer of its
        ' own: a step that opens a modal box then leaves the queue free for the steps that answer it.
        AddHandler timer.Tick, Sub()
                                   If failure Is Nothing AndAlso Not pending AndAlso Steps.Count > 0 AndAlso Steps.Peek().Ready() Then
                                       Dim [step] As UiStep = Steps.Dequeue()
                                       pending = True
                                       deadline = DateTime.Now.AddSeconds(20)
                                       Dim once As New Timer With {.Interval = 1}
                                       AddHandler once.Tick, Sub()
                                                                 once.Stop()
                                                                 pending = False
                                                                 Try
                                                                     [step].Act()
                                                                 Catch ex As Exception
                                                                     If failure Is Nothing Then failure = New Exception("UI step failed: " & [step].Name, ex)
                                                                 End Try
                                                             End Sub
                                       once.Start()
                                   ElseIf failure Is Nothing AndAlso DateTime.Now > deadline AndAlso (Steps.Count > 0 OrElse Application.OpenForms.Cast(Of Form)().Any(Function(f) f.Modal)) Then
                                       failure = New TimeoutException("UI step not reached: " & If(Steps.Count > 0, Steps.Peek().Name, "a modal window left open"))
                                   End If
                                   ' After a failure no step is taken, and every modal window, also one that opens later, is closed.
                                   If failure IsNot Nothing Then
                                       Steps.Clear()
                                       closeModals()
                                   End If
                               End Sub
        timer.Start()
        Try
            userAction()
            While failure Is Nothing AndAlso (Steps.Count > 0 OrElse pending)
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            End While
            If failure IsNot Nothing Then Throw failure
        Finally
            timer.Stop()
            closeModals()
        End Try
    End Sub

    ''' <summary>
    ''' A control of the form found by name, or a button of its tool strips.
    ''' </summary>
    Public Shared Function Find(Of T)(ByVal root As Control, ByVal name As String) As T
        Dim found() As Control = root.Controls.Find(name, True)
        If found.Length > 0 Then Return CType(CObj(found(0)), T)
        For Each strip As ToolStrip In root.Controls.Find("ToolStrip", True).OfType(Of ToolStrip)()
            If strip.Items.ContainsKey(name) Then Return CType(CObj(strip.Items(name)), T)
        Next
        Throw New ArgumentException("No control " & name)
    End Function

    Public Shared Sub Click(ByVal root As Control, ByVal name As String)
        Find(Of ToolStripButton)(root, name).PerformClick()
    End Sub

    ''' <summary>
    ''' Presses a key in the control as the keyboard does: its key-down message goes through the
    ''' control's key handling, so a form with KeyPreview sees it first. (SendKeys reaches nothing here.)
    ''' </summary>
    Public Shared Sub PressKey(ByVal target As Control, ByVal key As Keys)
        target.Focus()
        Dim keyDown As Message = Message.Create(target.Handle, &H100, New IntPtr(key), IntPtr.Zero)
        GetType(Control).GetMethod("ProcessKeyMessage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {keyDown})
    End Sub

    ''' <summary>
    ''' Clicks a grid row, as the mouse does: the row becomes current and CellClick is raised.
    ''' </summary>
    Public Shared Sub ClickRow(ByVal grid As DataGridView, ByVal row As Integer)
        grid.CurrentCell = grid.Rows(row).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
        ' A cell being edited has an editor over it, which takes the click instead of the grid.
        If grid.IsCurrentCellInEditMode Then Throw New InvalidOperationException("The click goes to the cell's editor, not to the grid.")
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(grid.CurrentCell.ColumnIndex, row)})
    End Sub

    ''' <summary>
    ''' Types the text into the cell's editor, as the keyboard does, and leaves the cell in edit mode.
    ''' </summary>
    Public Shared Sub TypeInCell(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As Integer, ByVal text As String)
        grid.CurrentCell = grid.Rows(row).Cells(column)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
    End Sub

    ''' <summary>
    ''' Clicks the middle of a cell with the left mouse button: the grid's own mouse handling acts.
    ''' </summary>
    Public Shared Sub ClickCell(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As Integer)
        Dim cell As Rectangle = grid.GetCellDisplayRectangle(column, row, False)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2, 0)
        For Each name As String In {"OnMouseDown", "OnMouseClick", "OnMouseUp"}
            GetType(DataGridView).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {e})
        Next
    End Sub
End Class
