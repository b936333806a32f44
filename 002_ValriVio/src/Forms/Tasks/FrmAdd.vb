' Collects the fields for a new task, fills it into a task object and inserts it. The caller
' passes the task through Databind before the form loads, because Load reads the task's
' Description and Project. Load fills the combo boxes from the cache, loads the priority images
' and labels used by the owner-drawn priority list, and then attaches change handlers that enable
' OK. OK runs SaveTask; a failed save leaves the dialog open.
Imports ValriVio.Common
Imports ValriVio.Business
Imports ValriVio.Models

Namespace Forms.Tasks
Public Class FrmAdd
    ''' <summary>
    ''' Replaced by Databind, so the task's Project and Description come from the caller.
    ''' </summary>
    Private m_ActiveTask As New Business.Task
    ''' <summary>
    ''' Parallel to m_TextList: both are indexed by the combo item position in cbPriority_DrawItem,
    ''' so item 0 shows the first image with "Major".
    ''' </summary>
    Private m_ImageList As New ImageList
    Private m_TextList As New ArrayList
    Private m_ProgressList As ArrayList
    Private Const c_PriorityImagesPath As String = "Images\"
    Private m_ResourceManager As New System.Resources.ResourceManager("ValriVio.Localize", System.Reflection.Assembly.GetExecutingAssembly)

    Private Sub TaskForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbStatus.DataSource = Cache.AllStates
        cbStatus.DisplayMember = Columns.State.Name
        cbStatus.ValueMember = Columns.State.StateID

        cbPriority.DataSource = Cache.AllPriorities
        cbPriority.DisplayMember = Columns.Priority.Name
        cbPriority.ValueMember = Columns.Priority.PriorityID

        cbAssignedTo.DataSource = Cache.AllUsers
        cbAssignedTo.DisplayMember = Columns.User.Name
        cbAssignedTo.ValueMember = Columns.User.UserID

        ' If any image resource fails, the form closes at once, and the lists may be only partly
        ' filled.
        Try
            m_ImageList.Images.Add(My.Resources.Major)
            m_ImageList.Images.Add(My.Resources.Medium)
            m_ImageList.Images.Add(My.Resources.Minor)
            m_TextList.Add("Major")
            m_TextList.Add("Medium")
            m_TextList.Add("Minor")

        Catch
            MessageBox.Show(m_ResourceManager.GetString("gif_was_not_found"), m_ResourceManager.GetString("File_Not_Found"))
            LogError.Write(m_ResourceManager.GetString("gif_was_not_found"))
            Me.Close()
            Exit Sub
        End Try

        ' A database null description is shown as empty text. This runs before the handlers below
        ' are attached, so setting the text here does not enable OK.
        If m_ActiveTask.Description Is DBNull.Value Then
            txtDescription.Text = String.Empty
        Else
            txtDescription.Text = m_ActiveTask.Description
        End If

        'bind events
        AddHandler txtSummary.TextChanged, AddressOf EnableUpdate
        AddHandler txtDescription.TextChanged, AddressOf EnableUpdate
        AddHandler cbPriority.SelectedValueChanged, AddressOf EnableUpdate
        AddHandler barProgress.ValueChanged, AddressOf EnableUpdate
        AddHandler cbAssignedTo.SelectedValueChanged, AddressOf EnableUpdate
        AddHandler cbStatus.SelectedValueChanged, AddressOf EnableUpdate
        AddHandler dtDueDate.ValueChanged, AddressOf EnableUpdate

        lblHeader.Text = m_ResourceManager.GetString("Add_new_task_to") & " " & m_ActiveTask.Project.Name


    End Sub

    Public Sub Databind(ByVal e As EventArgs.TaskEventArgs)
        m_ActiveTask = e.Task
    End Sub

    ''' <summary>
    ''' One handler shared by every input control: any edit enables OK.
    ''' </summary>
    Private Sub EnableUpdate(ByVal sender As Object, ByVal e As System.EventArgs)
        btnOK.Enabled = True
    End Sub

    Private Function SaveTask() As Boolean

        ' The summary is required after trimming, so "   " is rejected and focus returns to the
        ' summary box.
        If txtSummary.Text.Trim.Length > 0 Then
            With m_ActiveTask
                .Summary = txtSummary.Text.Trim
                .Description = txtDescription.Text.Trim
                .PriorityID = CInt(cbPriority.SelectedValue)
                .StateID = CInt(cbStatus.SelectedValue)
                .UserID = CInt(cbAssignedTo.SelectedValue)
                .Progress = barProgress.Value
                .IsDeleted = False
                .DueDate = dtDueDate.Value
                .DateModified = Date.Now
                ' DateCompleted is set only when progress reaches 100 or more; otherwise it is
                ' left unchanged.
                If .Progress >= 100 Then
                    .DateCompleted = Now()
                End If
                .Datestamp = Now

            End With
            ' The insert result is not checked, so the method returns True once the summary is
            ' present.
            Managers.TaskManager.Insert(m_ActiveTask)
            Return True
        Else
            MessageBox.Show(m_ResourceManager.GetString("Please_enter_a_Summary"))
            txtSummary.Focus()
            Return False
        End If
    End Function

    Private Sub cbPriority_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cbPriority.DrawItem
        e.DrawBackground()
        e.DrawFocusRectangle()
        ' Index -1: no item selected, so there is no image or text to draw.
        If e.Index < 0 Then Exit Sub
        ' The image is drawn at the item's top-left corner, and the text is drawn 4 pixels right
        ' of the image width.
        e.Graphics.DrawImage(m_ImageList.Images(e.Index), New Point(e.Bounds.X, e.Bounds.Y))
        e.Graphics.DrawString(CStr(m_TextList(e.Index)), e.Font, Brushes.Black, m_ImageList.Images(e.Index).Width + 4, e.Bounds.Top + 1)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If SaveTask() Then
            Me.Close()
        Else
            ' Resetting DialogResult to None keeps the form open after a rejected save.
            Me.DialogResult = DialogResult.None
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub txtDescription_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.Enter
        ' While the description box has focus, Enter does not press OK. The Leave handler restores
        ' it.
        Me.AcceptButton = Nothing
    End Sub

    Private Sub txtDescription_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.Leave
        Me.AcceptButton = btnOK
    End Sub

End Class
End Namespace
