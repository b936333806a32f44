Imports System.Reflection
Imports ValriVio.Common
Imports ValriVio.Managers
Imports ValriVio.Forms.Tasks

''' <summary>
''' The task dialogs and the tasks grid as a user reaches them: the main window's Tasks tab, its
''' context menu, keys, double click and drops on its grid.
''' </summary>
Public Class TaskDialogTests
    Implements IDisposable

    ''' <summary>
    ''' Drives task creation, editing and deletion through the main window's Tasks tab on a fresh
    ''' database. The constructor signs in the first user, adds a second user whose ID goes in
    ''' m_Bob, and opens the window on the Tasks tab. Pick makes a row current as a click does.
    ''' Raise calls the grid's protected On* handlers by reflection, producing key presses, drops
    ''' and double clicks. Modal dialogs are answered by a Ui.WhenShown handler registered before
    ''' the action that opens them, or by a polling Timer when the test must count how often one
    ''' appears.
    ''' </summary>
    Private ReadOnly m_Main As FrmMain
    Private ReadOnly m_Bob As Integer

    Public Sub New()
        Database.Ready()
        ' Signed in as the start does it: Server's user request takes the first user.
        DataHandler.GetUser()
        ' Inserted after the sign-in, so the signed-in user stays the database's first.
        m_Bob = UserManager.Insert(New Models.User With {.Name = "bob", .FullName = "Bob", .Email = "", .Password = "secret"})
        m_Main = New FrmMain
        m_Main.Show()
        ' Selected before DoEvents, so the task list binds during the same pump.
        m_Main.TabControl1.SelectedTab = m_Main.tabTasks
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Main.Close()
    End Sub

    Private ReadOnly Property Grid() As Gui.Grids.TasksGrid
        Get
            Return m_Main.TaskList1.TasksGrid1
        End Get
    End Property

    ''' <summary>Makes the row of the task with this summary the current one, as a click does.</summary>
    Private Sub Pick(ByVal summary As String)
        ' Single throws unless exactly one row has that summary. Moving CurrentCell changes the
        ' current task, which raises the grid's TaskChanged that the keys test listens to.
        Grid.CurrentCell = Grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("Summary").Value) = summary).Cells(0)
    End Sub

    ''' <summary>Raises a grid event the way a key press, a drop or a double click does.</summary>
    Private Sub Raise(ByVal name As String, ByVal e As System.EventArgs)
        ' Looked up on Control and invoked on the grid, so the grid's own overrides of these
        ' protected methods run.
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid, {e})
    End Sub

    <Fact>
    Public Sub NewSavesTheTaskShownInTheListAndABlankSummaryNothing()
        ' stored starts at -1, so a handler that never ran cannot pass as zero tasks stored.
        Dim lists(2) As Integer, stored As Integer = -1
        Using boxes As New MessageBoxAnswers
            Ui.WhenShown(Of FrmAdd)(Sub(f)
                                        ' The three lists hold five states, three priorities and
                                        ' the two users.
                                        lists = {f.cbStatus.Items.Count, f.cbPriority.Items.Count, f.cbAssignedTo.Items.Count}
                                        f.txtSummary.Text = "  "
                                        ' The whitespace summary is refused with the one message
                                        ' box asserted below, and no task is stored yet.
                                        f.btnOK.PerformClick()
                                        stored = TaskManager.Count
                                        f.txtSummary.Text = "Plan"
                                        ' The selected values are IDs, which read back through the
                                        ' saved task as Medium and In Progress. No project is
                                        ' chosen here, yet the task gets My Project.
                                        f.cbPriority.SelectedValue = 2
                                        f.cbStatus.SelectedValue = 4
                                        f.cbAssignedTo.SelectedValue = m_Bob
                                        f.dtDueDate.Value = #5/1/2031#
                                        f.barProgress.Value = 30
                                        f.btnOK.PerformClick()
                                    End Sub)
            m_Main.TaskList1.cmiNew.PerformClick()
            Assert.Equal({"Please enter a Summary."}, boxes.Texts)
        End Using
        Assert.Equal({5, 3, 2}, lists)
        Assert.Equal(0, stored)
        Dim task As Business.Task = TaskManager.GetAllTasks.Single
        Assert.Equal({"Plan", "Medium", "In Progress", "bob", "My Project"}, {task.Summary, task.Priority.Name, task.State.Name, task.User.Name, task.Project.Name})
        Assert.Equal(#5/1/2031#, task.DueDate.Date)
        Assert.Equal(30, task.Progress)
        Pick("Plan")

        ' The owner-drawn priority list with nothing selected draws no item.
        Using f As New FrmAdd, page As New Drawing.Bitmap(100, 20), g As Drawing.Graphics = Drawing.Graphics.FromImage(page)
            ' Index -1 means no item, and the call passes as long as drawing nothing does not
            ' throw.
            GetType(ComboBox).GetMethod("OnDrawItem", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.cbPriority, {New DrawItemEventArgs(g, f.Font, New Drawing.Rectangle(0, 0, 100, 20), -1, DrawItemState.None)})
        End Using
    End Sub

    <Fact>
    Public Sub EmptyGridDeletesNothingAndADropMakesATaskOfTheSettingsProject()
        ' Every box is answered Yes, and pressing Delete on the empty grid still shows exactly one
        ' box.
        Using boxes As New MessageBoxAnswers(DialogResult.Yes)
            Raise("OnKeyDown", New KeyEventArgs(Keys.Delete))
            Assert.Single(boxes.Texts)
        End Using
        Ui.WhenShown(Of FrmAdd)(Sub(f)
                                    f.txtSummary.Text = "First"
                                    f.btnOK.PerformClick()
                                End Sub)
        ' The drop opens the add dialog handled above, and the new task gets My Project, the
        ' settings' project.
        Raise("OnDragDrop", New DragEventArgs(New DataObject(DataFormats.Text, "Dropped text"), 0, 0, 0, DragDropEffects.All, DragDropEffects.Copy))
        Assert.Equal("My Project", TaskManager.GetTasksWhere("[Summary]='First'").Single.Project.Name)
    End Sub

    <Fact>
    Public Sub OpenShowsTheTaskOnceSavesItAndCompletesItsSubTasksAtFullProgress()
        Dim parent As Integer = TaskManager.Insert(New Business.Task With {.Summary = "Parent", .Number = "T-7", .Description = "Plan it", .ProjectID = 1,
                                                   .DueDate = #3/1/2030#, .Progress = 40, .StateID = 4, .PriorityID = 2, .UserID = m_Bob})
        Dim child As Integer = TaskManager.Insert(New Business.Task With {.Summary = "Child", .ProjectID = 1, .ParentID = parent, .Progress = 10})
        ' Rebinding shows the two inserted tasks, so Pick can find them.
        m_Main.TaskList1.Databind()
        Pick("Parent")
        Dim shown As New List(Of Object), opened As Integer = 0
        ' A timer rather than Ui.WhenShown, so every edit dialog that appears is counted. Any
        ' second one is cancelled so the test cannot hang, and the count assertion then fails.
        Using watch As New Timer With {.Interval = 50}
            AddHandler watch.Tick, Sub()
                                       ' The DialogResult.None check skips a dialog that OK has
                                       ' already closed but that is still visible.
                                       Dim f As FrmEdit = Application.OpenForms.OfType(Of FrmEdit).FirstOrDefault(Function(x) x.Visible AndAlso x.DialogResult = DialogResult.None)
                                       If f Is Nothing Then Return
                                       opened += 1
                                       If opened > 1 Then
                                           f.btnCancel.PerformClick()
                                           Return
                                       End If
                                       ' Read in this order, and the expected list below follows
                                       ' it, then adds the history count, the child's summary and
                                       ' its progress text.
                                       shown.AddRange({f.lblTaskNumber.Text, f.txtSummary.Text, f.txtDescription.Text, f.dtDueDate.Value.Date, f.barProgress.Value,
                                                       f.cbStatus.Text, f.cbAssignedTo.Text, f.cbPriority.SelectedValue, f.lblChangedBy.Text})
                                       f.TabControl1.SelectedIndex = 1
                                       shown.Add(f.lvHistory.Items.Count)
                                       ' The child's history item is found by the TaskID of the
                                       ' task in its Tag.
                                       f.lvHistory.Items.Cast(Of ListViewItem).Single(Function(i) CType(i.Tag, Business.Task).TaskID = child).Selected = True
                                       shown.AddRange({f.txtHistorySummary.Text, f.txtHistoryProgress.Text})
                                       f.TabControl1.SelectedIndex = 0
                                       f.txtSummary.Text = "Parent done"
                                       ' Saving at 100 percent also marks the child Completed,
                                       ' with today as its completion date, as asserted below.
                                       f.barProgress.Value = 100
                                       f.btnOK.PerformClick()
                                   End Sub
            watch.Start()
            ' The double click opens the dialog, and the timer ticks inside its modal loop.
            Raise("OnDoubleClick", System.EventArgs.Empty)
        End Using
        Assert.Equal(1, opened)
        Assert.Equal(New Object() {"T-7", "Parent", "Plan it", #3/1/2030#, 40, "In Progress", "bob", 2, "admin", 2, "Child", "10%"}, shown)
        Dim saved As Business.Task = TaskManager.GetByPrimaryKey(parent)
        Assert.Equal({"Parent done", "100"}, {saved.Summary, saved.Progress.ToString})
        Dim done As Business.Task = TaskManager.GetByPrimaryKey(child)
        Assert.Equal("Completed", done.State.Name)
        Assert.Equal(Today, done.DateCompleted.Date)
        Pick("Parent done")
    End Sub

    <Fact>
    Public Sub GridKeysDropAndCurrentTask()
        ' One task is due yesterday and one in a week, so only Late is overdue.
        Dim late As Integer = TaskManager.Insert(New Business.Task With {.Summary = "Late", .ProjectID = 1, .DueDate = Today.AddDays(-1)})
        Dim soon As Integer = TaskManager.Insert(New Business.Task With {.Summary = "Soon", .ProjectID = 1, .DueDate = Today.AddDays(7)})
        m_Main.TaskList1.Databind()
        Dim changed As New List(Of Integer), overdue As New List(Of Boolean)
        ' Binding may already have raised these events, so only the last two entries of each list
        ' are compared.
        AddHandler Grid.TaskChanged, Sub(s, e) changed.Add(e.Task.TaskID)
        AddHandler Grid.TaskOverdue, Sub(o) overdue.Add(o)
        Pick("Soon")
        Pick("Late")
        Assert.Equal({soon, late}, changed.Skip(changed.Count - 2))
        Assert.Equal({False, True}, overdue.Skip(overdue.Count - 2))

        Dim opened As String = Nothing
        Ui.WhenShown(Of FrmEdit)(Sub(f)
                                     opened = f.txtSummary.Text
                                     f.btnCancel.PerformClick()
                                 End Sub)
        ' Enter opens the current task, Late, in the edit dialog.
        Raise("OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal("Late", opened)

        ' Yes answers each delete confirmation, and a deleted task stays in the table marked
        ' IsDeleted.
        Using boxes As New MessageBoxAnswers(DialogResult.Yes)
            Pick("Soon")
            Raise("OnKeyDown", New KeyEventArgs(Keys.Delete))
            Assert.Equal({"Are you sure you want to delete the selected task?"}, boxes.Texts)
            Assert.True(TaskManager.GetByPrimaryKey(soon).IsDeleted)

            ' The dropped text is the new task's description; that task is then deleted like any.
            Ui.WhenShown(Of FrmAdd)(Sub(f)
                                        opened = f.txtDescription.Text
                                        f.txtSummary.Text = "From the drop"
                                        f.btnOK.PerformClick()
                                    End Sub)
            ' The dropped text becomes the new task's description.
            Raise("OnDragDrop", New DragEventArgs(New DataObject(DataFormats.Text, "Dropped text"), 0, 0, 0, DragDropEffects.All, DragDropEffects.Copy))
            Assert.Equal("Dropped text", opened)
            Pick("From the drop")
            Raise("OnKeyDown", New KeyEventArgs(Keys.Delete))
        End Using
        Dim dropped As Business.Task = TaskManager.GetTasksWhere("[Summary]='From the drop'").Single
        Assert.Equal("Dropped text", dropped.Description)
        Assert.True(dropped.IsDeleted)
    End Sub

End Class
