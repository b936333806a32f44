' Edits one task in a dialog. Databind fills the status, priority and user combos from Cache,
' loads the priority icons, and binds the labels, text boxes, date picker and progress bar to the
' Business.Task carried in the event args. Load shows today's date and wires each editing control
' to EnableUpdate, which turns on btnOK. btnOK runs SaveTask, which copies control values back
' into the task, completes its children at full progress, writes through TaskManager.Update and
' closes. The history tab and SaveTask both read m_ActiveTask, so Databind with a Tasks domain has
' to run before either.
Imports System.Resources
Imports System.Threading

Imports ValriVio.Common

Namespace Forms.Tasks
Partial Public Class FrmEdit

#Region " Class Member Declarations "
    ''' <summary>
    ''' Set only by Databind when the domain is Tasks; SaveTask and the history tab both read it.
    ''' </summary>
    Private m_ActiveTask As Business.Task = Nothing
    ''' <summary>
    ''' Paired with m_TextList by position: cbPriority_DrawItem reads entry n of each list for item
    ''' n.
    ''' </summary>
    Private m_ImageList As New ImageList
    Private m_TextList As New ArrayList
    ''' <summary>
    ''' TabControl1 page index that triggers the history list rebuild.
    ''' </summary>
    Private Const c_HistoryTabIndex As Integer = 1
    Private Const c_PriorityImagesPath As String = "Images\"
    ''' <summary>
    ''' Supplies the localized caption and message shown when the priority images fail to load.
    ''' </summary>
    Private m_ResourceManager As New System.Resources.ResourceManager("ValriVio.Localize", System.Reflection.Assembly.GetExecutingAssembly)
#End Region

#Region " Event Handlers "
    '--------------------------------------------------------------------------- 
    '   Name:   TaskForm_Load()
    '--------------------------------------------------------------------------- 
    Private Sub TaskForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Both branches show only today's date in the current culture's short date pattern.
            ' The German branch first round-trips the date through a two-digit-year string before
            ' formatting it.
            If Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName = "de" Then
                Me.lblChangedOn.Text = String.Format("{0:d}", Date.ParseExact(Now.ToString("dd/MM/yy"), "dd/MM/yy", Nothing))
            Else
                Me.lblChangedOn.Text = String.Format("{0:d}", Now())
            End If
            ' InitializeHandlers removes each handler before adding it, so running it again still
            ' leaves one subscription per event.
            Me.InitializeHandlers()
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " Public Databind Method "
    '--------------------------------------------------------------------------- 
    '   Name:   Databind()
    '   Desc:   All binding takes place in this method
    '   Parm:   Common.EventArgs e
    '   Return:   - 
    '--------------------------------------------------------------------------- 
    Friend Overloads Sub Databind(ByVal e As Common.EventArgs)
        Try
            ' The combos need their DataSource and ValueMember before the SelectedValue
            ' assignments below can pick an item by id.
            Me.InitializeCombos()
            ' Runs on every bind; InitializeImages clears both lists first, so repeated calls
            ' don't append duplicates.
            Me.InitializeImages()

            Me.Text = "Edit Detail Information"
            ' Lets pending window messages, such as the caption repaint, run before binding
            ' starts.
            Application.DoEvents()

            ' For any other domain only the combos and images are reset; no task is bound and
            ' m_ActiveTask keeps its previous value.
            If e.Domain = Domains.Tasks Then
                ' Assumes that event args tagged with the Tasks domain are always a TaskEventArgs;
                ' any other type throws and is swallowed by the Catch.
                Me.m_ActiveTask = CType(e, EventArgs.TaskEventArgs).Task
                ' Each Clear is needed because WinForms throws when a second binding is added to
                ' the same control property on a rebind.
                Me.lblTaskNumber.DataBindings.Clear()
                Me.lblTaskNumber.DataBindings.Add("Text", m_ActiveTask, Columns.Task.Number)
                Me.lblChangedBy.DataBindings.Clear()
                ' Shows the current user from MyCache, not the user assigned to the task.
                Me.lblChangedBy.DataBindings.Add("Text", MyCache.CurrentUser, Columns.User.Name)
                Me.txtSummary.DataBindings.Clear()
                Me.txtSummary.DataBindings.Add("Text", Me.m_ActiveTask, Columns.Task.Summary)
                Me.txtDescription.DataBindings.Clear()
                Me.txtDescription.DataBindings.Add("Text", Me.m_ActiveTask, Columns.Task.Description)
                Me.dtDueDate.DataBindings.Clear()
                Me.dtDueDate.DataBindings.Add("Value", Me.m_ActiveTask, Columns.Task.DueDate)
                Me.barProgress.DataBindings.Clear()
                Me.barProgress.DataBindings.Add("Value", Me.m_ActiveTask, Columns.Task.Progress)

                ' The combos are set by value rather than bound, so SaveTask reads them back into
                ' the task explicitly.
                Me.cbStatus.SelectedValue = Me.m_ActiveTask.StateID
                Me.cbAssignedTo.SelectedValue = Me.m_ActiveTask.UserID
                Me.cbPriority.SelectedValue = Me.m_ActiveTask.PriorityID
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " InitializeCombos() "
    '--------------------------------------------------------------------------- 
    '   Name:   InitializeCombos()
    '   Desc:   Populates the comboboxes with data
    '   Parm:   - 
    '   Return:   - 
    '--------------------------------------------------------------------------- 
    Private Sub InitializeCombos()
        ' Each combo shows the Name column and uses the id column as SelectedValue; SaveTask casts
        ' those ids to Int32.
        Me.cbStatus.DataSource = Cache.AllStates
        Me.cbStatus.DisplayMember = Columns.State.Name
        Me.cbStatus.ValueMember = Columns.State.StateID

        Me.cbPriority.DataSource = Cache.AllPriorities
        Me.cbPriority.DisplayMember = Columns.Priority.Name
        Me.cbPriority.ValueMember = Columns.Priority.PriorityID

        Me.cbAssignedTo.DataSource = Cache.AllUsers
        Me.cbAssignedTo.DisplayMember = Columns.User.Name
        Me.cbAssignedTo.ValueMember = Columns.User.UserID
    End Sub
#End Region

#Region " InitializeImages() "
    '--------------------------------------------------------------------------- 
    '   Name:   InitializeImages()
    '   Desc:   Loads the common images used throughout the interface
    '--------------------------------------------------------------------------- 
    Private Sub InitializeImages()
        Me.m_ImageList.Images.Clear()
        Me.m_TextList.Clear()

        Try
            ' Load Priority images - We have to load them here since comboboxes cannot utilize ImageList controls
            Me.m_ImageList.Images.Add(My.Resources.Major)
            Me.m_ImageList.Images.Add(My.Resources.Medium)
            Me.m_ImageList.Images.Add(My.Resources.Minor)
            Me.m_TextList.Add("Major")
            Me.m_TextList.Add("Medium")
            Me.m_TextList.Add("Minor")
        Catch
            ' On any load failure the form shows a localized message, logs the error and closes
            ' itself.
            MessageBox.Show(Me.m_ResourceManager.GetString("gif_was_not_found"), Me.m_ResourceManager.GetString("File_Not_Found"))
            LogError.Write(Me.m_ResourceManager.GetString("gif_was_not_found"))
            Me.Close()
        End Try
    End Sub
#End Region

#Region " InitializeHandlers() "
    '--------------------------------------------------------------------------- 
    '   Name:   InitializeHandlers()
    '   Desc:   Always remove all event handlers that you are planning to add, before adding  
    '           event handlers. This will avoid you adding multiple event handlers for the 
    '           same event accidently and as a result avoid an Object Reference error.
    '   Parm:   -
    '   Return:   -
    '--------------------------------------------------------------------------- 
    Private Sub InitializeHandlers()
        ' Have to remove all handlers to ensure events aren't added twice.
        RemoveHandler txtSummary.TextChanged, AddressOf EnableUpdate
        RemoveHandler txtDescription.TextChanged, AddressOf EnableUpdate
        RemoveHandler cbPriority.SelectedValueChanged, AddressOf EnableUpdate
        RemoveHandler barProgress.ValueChanged, AddressOf EnableUpdate
        RemoveHandler cbAssignedTo.SelectedValueChanged, AddressOf EnableUpdate
        RemoveHandler cbStatus.SelectedValueChanged, AddressOf EnableUpdate
        RemoveHandler dtDueDate.ValueChanged, AddressOf EnableUpdate

        ' Update button is enabled when a change has been made
        AddHandler txtSummary.TextChanged, AddressOf EnableUpdate
        AddHandler txtDescription.TextChanged, AddressOf EnableUpdate
        AddHandler cbPriority.SelectedValueChanged, AddressOf EnableUpdate
        AddHandler barProgress.ValueChanged, AddressOf EnableUpdate
        AddHandler cbAssignedTo.SelectedValueChanged, AddressOf EnableUpdate
        AddHandler cbStatus.SelectedValueChanged, AddressOf EnableUpdate
        AddHandler dtDueDate.ValueChanged, AddressOf EnableUpdate
    End Sub
#End Region

#Region " EnableUpdate() "
    '--------------------------------------------------------------------------- 
    '   Name:    EnableUpdate()
    '   Desc:    Common method for handling Update button due to multiple events
    '--------------------------------------------------------------------------- 
    Private Sub EnableUpdate(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Nothing here turns the button off again; once any watched control changes, it stays
        ' enabled.
        Me.btnOK.Enabled = True
    End Sub
#End Region

#Region " SaveTask() "
    '--------------------------------------------------------------------------- 
    '   Name:   SaveTask()
    '   Return:   Boolean type that flags whether the task was saved
    '--------------------------------------------------------------------------- 
    Private Function SaveTask() As Boolean
        ' A summary of only spaces trims to length 0, so "   " is rejected with a message, focus
        ' returns to the box, and nothing is saved.
        If Me.txtSummary.Text.Trim().Length > 0 Then
            With Me.m_ActiveTask
                ' Summary and description are stored trimmed, so leading and trailing spaces never
                ' reach the task.
                .Summary = Me.txtSummary.Text.Trim()
                .Description = Me.txtDescription.Text.Trim()
                .PriorityID = CType(Me.cbPriority.SelectedValue, Int32)
                .StateID = CType(Me.cbStatus.SelectedValue, Int32)
                .UserID = CType(Me.cbAssignedTo.SelectedValue, Int32)
                .Progress = Me.barProgress.Value
                ' Every save clears the deleted flag.
                .IsDeleted = False
                .DueDate = Me.dtDueDate.Value
                .DateModified = Date.Now()

                ' barProgress tops out at 100, so this runs only at full progress. Only the
                ' children are forced to StateCompleted and stored; this task keeps the status
                ' chosen in cbStatus.
                If .Progress >= 100 Then
                    ' This task also gets a completion date here, even though its StateID stays as
                    ' chosen.
                    .DateCompleted = Now
                    Dim t As Business.Task
                    For Each t In .Children
                        t.DateCompleted = Now
                        t.StateID = My.Settings.StateCompleted
                        ' Each child is written through its own Update call before the parent is
                        ' saved below.
                        Managers.TaskManager.Update(t)
                    Next t
                End If
            End With

            ' The parent is written last, after any child updates.
            Managers.TaskManager.Update(m_ActiveTask)
            Return True
        Else
            MessageBox.Show("Please enter a Summary for this change.")
            Me.txtSummary.Focus()
            Return False
        End If
    End Function
#End Region

#Region " cbPriority_DrawItem() "
    '----------------------------------------------------------------------------------------------- 
    '   Name:    cbPriority_DrawItem()
    '   Desc:    Allows for custom drawing on dropdownlist 
    '   Parm:    cbPriority_DrawItem(object, system.windows.forms.drawitemeventargs)
    '   Return:  - 
    '----------------------------------------------------------------------------------------------- 
    Private Sub cbPriority_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cbPriority.DrawItem
        e.DrawBackground()
        e.DrawFocusRectangle()

        Dim indx As Integer = 0
        ' e.Index is -1 when no item is being drawn, for example the closed box with no selection;
        ' the code then falls back to entry 0.
        If e.Index >= 0 Then
            indx = e.Index
        End If

        ' The icon is drawn at the item's top-left corner. The text follows the image width plus 4
        ' pixels, so a 16-pixel icon puts the text at x = 20, one pixel below the item's top.
        e.Graphics.DrawImage(Me.m_ImageList.Images(indx), New Point(e.Bounds.X, e.Bounds.Y))
        e.Graphics.DrawString(CType(Me.m_TextList(indx), String), e.Font, Brushes.Black, _
                                Me.m_ImageList.Images(indx).Width + 4, e.Bounds.Top + 1)
    End Sub
#End Region

#Region " btnOK_Click() "
    '----------------------------------------------------------------------------------------------- 
    '   Name:    btnOK_Click()
    '----------------------------------------------------------------------------------------------- 
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Setting DialogResult to None stops a modal form from closing when the button carries a
        ' DialogResult, so the user can correct the summary.
        If Me.SaveTask() Then
            Me.Close()
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.None
        End If
    End Sub
#End Region

#Region " TabControl1_SelectedIndexChanged() "
    '----------------------------------------------------------------------------------------------- 
    '   Name:    TabControl1_SelectedIndexChanged()
    '----------------------------------------------------------------------------------------------- 
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim item As ListViewItem
        ' The list is rebuilt on every visit to the history tab, and the detail boxes are emptied
        ' until a row is chosen.
        If Me.TabControl1.SelectedIndex = c_HistoryTabIndex Then
            Me.lvHistory.Items.Clear()
            Me.txtHistorySummary.Text = String.Empty
            Me.txtHistoryDescription.Text = String.Empty
            Me.txtHistoryStatus.Text = String.Empty
            Me.txtHistoryProgress.Text = String.Empty
            Me.txtHistoryPriority.Text = String.Empty
            Me.txtHistoryDueDate.Text = String.Empty

            ' Lists every task in the active task's project, one row each.
            Dim proj As Business.Project = Me.m_ActiveTask.Project
            Dim t As Business.Task
            Dim u As Business.User
            For Each t In proj.Tasks
                u = t.User
                ' Each row starts with the modification date in short date form. The Task object
                ' goes into Tag so lvHistory_SelectedIndexChanged can show its details.
                item = New ListViewItem(New String() {t.DateModified.ToShortDateString, t.User.Name, u.Name})
                item.Tag = t
                Me.lvHistory.Items.Add(item)
            Next
        End If
    End Sub
#End Region

#Region " lvHistory_SelectedIndexChanged() "
    '----------------------------------------------------------------------------------------------- 
    '   Name:    lvHistory_SelectedIndexChanged()
    '----------------------------------------------------------------------------------------------- 
    Private Sub lvHistory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvHistory.SelectedIndexChanged
        ' The event also fires when the selection is cleared; with no selected item the detail
        ' boxes keep their last values.
        If Me.lvHistory.SelectedItems.Count > 0 Then
            ' TryCast yields Nothing for a Tag that is not a Task, and the method then returns
            ' without changing anything.
            Dim item As Business.Task = TryCast(Me.lvHistory.SelectedItems(0).Tag, Business.Task)
            If item Is Nothing Then Return
            Me.txtHistorySummary.Text = item.Summary
            Me.txtHistoryDescription.Text = item.Description
            Me.txtHistoryStatus.Text = item.State.Name
            ' A progress of 75 displays as "75%".
            Me.txtHistoryProgress.Text = CType(item.Progress, String) + "%"
            Me.txtHistoryPriority.Text = item.Priority.Name
            Me.txtHistoryDueDate.Text = String.Format("{0:d}", item.DueDate)
        End If
    End Sub
#End Region

#Region " btnCancel_Click() "
    ''' <summary>
    ''' Closes without calling SaveTask or TaskManager.Update.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region

#Region " txtDescription_Enter() "
    '----------------------------------------------------------------------------------------------- 
    '   Name:    txtDescription_Enter()
    '   Desc:    Set Accept to None, avoiding ENTER Behavior
    '----------------------------------------------------------------------------------------------- 
    Private Sub txtDescription_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.Enter
        ' While the description has focus, no AcceptButton is set, so Enter is not turned into a
        ' btnOK click.
        Me.AcceptButton = Nothing
    End Sub
#End Region

#Region " txtDescription_Leave() "
    '----------------------------------------------------------------------------------------------- 
    '   Name:    txtDescription_Leave()
    '   Desc:    Set OK to utilize ENTER
    '----------------------------------------------------------------------------------------------- 
    Private Sub txtDescription_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.Leave
        ' Restores btnOK as the Enter target once focus leaves the description.
        Me.AcceptButton = Me.btnOK
    End Sub
#End Region

End Class
End Namespace
