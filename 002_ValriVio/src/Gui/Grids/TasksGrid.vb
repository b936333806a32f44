Imports System.Resources

Namespace Gui.Grids
''' <summary>
''' Shows task rows, loads and reloads them through the task manager, opens the add and edit forms,
''' and reports the selected task and whether it is overdue to listeners through its events.
''' </summary>
Public Class TasksGrid
    Inherits System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Raised at the end of every DataBind (and so of every Reload), after the TaskID primary key
    ''' is set, with the table that is now bound.
    ''' </summary>
    Public Event DataTableChanged(ByVal sender As Object, ByVal tbl As Schema.TaskTable)

    ''' <summary>
    ''' Raised by ChangeCurrentCell; the event args are Nothing when no task matches the selected
    ''' row's ID.
    ''' </summary>
    Public Event TaskChanged As EventHandler(Of EventArgs.TaskEventArgs)

    ''' <summary>
    ''' Raised right after TaskChanged: True only when the selected task's due date is before today,
    ''' False when no task is found.
    ''' </summary>
    Public Event TaskOverdue(ByVal IsOverdue As Boolean)

#Region " Private Members "

    ''' <summary>
    ''' Image cache keyed by the cell's text, kept for the life of the grid; a Nothing value marks a
    ''' file that failed to load.
    ''' </summary>
    Private m_HtImages As New Hashtable
    ''' <summary>
    ''' Resolved under Application.StartupPath; the file name is the cell text plus ".gif".
    ''' </summary>
    Private Const c_PriorityImagesPath As String = "Images\"
    Private m_ResourceManager As New ResourceManager("ValriVio.Localize", System.Reflection.Assembly.GetExecutingAssembly())
    ''' <summary>
    ''' Table last passed to DataBind; it stays Nothing until the first bind, which
    ''' ChangeCurrentCell and CreateNew check.
    ''' </summary>
    Private m_TaskTable As Schema.TaskTable

#End Region

    ''' <summary>
    ''' Turns a priority text into a picture, for example "High" into StartupPath\Images\High.gif.
    ''' On a load failure it exits without setting FormattingApplied, so the grid draws that cell
    ''' its default way.
    ''' </summary>
    Public Sub FormatImage(ByVal imageCell As System.Windows.Forms.DataGridViewCellFormattingEventArgs)
        ' The cell must hold a value; its text is both the cache key and the file name.
        Dim ImageName As String = Me.Item(imageCell.ColumnIndex, imageCell.RowIndex).Value.ToString
        Dim myImage As System.Drawing.Image
        'See if we already have this image
        If m_HtImages.ContainsKey(ImageName) Then
            ' A cached Nothing is assigned as the cell value without another load attempt or
            ' message.
            myImage = m_HtImages.Item(ImageName)
        Else
            Try
                myImage = Drawing.Image.FromFile(IO.Path.Combine(Application.StartupPath, c_PriorityImagesPath & ImageName & ".gif"))
                m_HtImages.Add(ImageName, myImage)
            Catch
                ' Kept as missing, so the message comes once and not on every repaint.
                m_HtImages.Add(ImageName, Nothing)
                MessageBox.Show(m_ResourceManager.GetString("The_image_file") & " " & Application.StartupPath & "\Images\" & ImageName & m_ResourceManager.GetString("gif_was_not_found"), m_ResourceManager.GetString("File_Not_Found"))
                LogError.Write(m_ResourceManager.GetString("The_image_file") & " " & Application.StartupPath & "\Images\" & ImageName & m_ResourceManager.GetString("gif_was_not_found"))
                Exit Sub
            End Try
        End If
        imageCell.Value = myImage
        imageCell.FormattingApplied = True
    End Sub

    ''' <summary>
    ''' The cell value must convert to DateTime. A German UI culture gets the custom pattern
    ''' dd/MM/yy; other cultures get the current culture's short date pattern from "{0:d}".
    ''' </summary>
    Public Sub FormatDate(ByVal cell As System.Windows.Forms.DataGridViewCellFormattingEventArgs)
        If System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName = "de" Then
            cell.Value = String.Format("{0:d}", Convert.ToDateTime(cell.Value).ToString("dd/MM/yy"))
        Else
            cell.Value = String.Format("{0:d}", Convert.ToDateTime(cell.Value))
        End If

        ' Every due date cell is painted red, not only overdue ones; overdue state is reported
        ' separately through TaskOverdue.
        If Me.Columns(cell.ColumnIndex).Name = ValriVio.Columns.Task.DueDate Then
            cell.CellStyle.ForeColor = System.Drawing.Color.Red
        End If

        cell.FormattingApplied = True
    End Sub

    Public Sub DataBind(ByVal o As Schema.TaskTable)
        ' Setting DataSource first lets DataBindingComplete run TagRows before the key and event
        ' below.
        Me.DataSource = o

        m_TaskTable = o

        Dim pk(0) As DataColumn
        pk(0) = m_TaskTable.Columns(ValriVio.Columns.Task.TaskID)
        ' Keying on TaskID lets GetByPrimaryKey-style lookups find rows; setting it throws if the
        ' table holds duplicate or null TaskIDs.
        m_TaskTable.PrimaryKey = pk

        RaiseEvent DataTableChanged(Me, m_TaskTable)
    End Sub

    ''' <summary>Each bound row, after binding or sorting, carries its typed row in Tag for the lists' Open and Delete.</summary>
    Private Sub TagRows() Handles Me.DataBindingComplete, Me.Sorted
        ' Rows are re-tagged after a sort because the grid rows then map to different bound items.
        For Each row As DataGridViewRow In Me.Rows
            row.Tag = CType(row.DataBoundItem, DataRowView).Row
        Next
    End Sub

    ''' <summary>
    ''' Extra SQL condition appended unchanged by Reload; an empty string adds no condition.
    ''' </summary>
    Private m_Filter As String = ""

    Public Property Filter() As String
        Get
            Return m_Filter
        End Get
        Set(ByVal Value As String)
            m_Filter = Value
        End Set
    End Property

    ''' <summary>
    ''' With Filter "ProjectID=3" the query becomes "&lt;TaskID column&gt;&lt;&gt;0 AND
    ''' ProjectID=3"; without a filter only the TaskID&lt;&gt;0 condition is used.
    ''' </summary>
    Public Sub Reload()
        Dim sqlWhere As String = ValriVio.Columns.Task.TaskID & "<>0"
        If m_Filter.Length > 0 Then sqlWhere &= " AND " & m_Filter
        DataBind(Managers.TaskManager.GetTaskTableWhere(sqlWhere))
    End Sub

#Region " Datagrid Events "

    Private Sub TasksGrid_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles Me.CellFormatting
        'If the cell's column name equals "PriorityText", format it as an image
        If Me.Columns(e.ColumnIndex).Name = "PriorityText" Then
            FormatImage(e)
        End If

        'If the cell's column name equals Columns.Task.DueDate, Columns.Task.DateModified or Columns.Task.Datestamp, format it as a date.
        If Me.Columns(e.ColumnIndex).Name = ValriVio.Columns.Task.DueDate _
            Or Me.Columns(e.ColumnIndex).Name = ValriVio.Columns.Task.DateModified _
            Or Me.Columns(e.ColumnIndex).Name = ValriVio.Columns.Task.Datestamp Then
            FormatDate(e)
        End If
    End Sub

    Private Sub TasksGrid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CurrentCellChanged
        ChangeCurrentCell()
    End Sub

    Private Sub TasksGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter opens the edit form for the selected task; Delete asks for confirmation first.
        If e.KeyCode = Keys.Enter Then
            ShowTaskFormFromDataGrid()
        ElseIf e.KeyCode = Keys.Delete Then
            Dim MsgResult As DialogResult = MessageBox.Show(m_ResourceManager.GetString("Are_you_sure_you_want_to_delete"), _
                m_ResourceManager.GetString("Confirm_Task_Delete"), _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, _
                MessageBoxOptions.DefaultDesktopOnly)
            ' Repaints the grid after the modal dialog closes and before any reload.
            Me.Refresh()
            If MsgResult = DialogResult.Yes Then
                ' Deletion is a soft delete: the task is flagged IsDeleted and saved. When no task
                ' matches (for example ID -1), nothing is saved but the list still reloads.
                Dim myTask As Business.Task = Managers.TaskManager.GetByPrimaryKey(GetSelectedTaskID())
                If Not myTask Is Nothing Then
                    myTask.IsDeleted = True
                    Managers.TaskManager.Update(myTask)
                End If
                Reload()
            End If
        End If
    End Sub

#Region "Drag and Drop functionality"

    Private Sub TasksGrid_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        ' Only text drags are accepted; the dropped text becomes the new task's description in
        ' CreateNew.
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub TasksGrid_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        If e.Data.GetDataPresent(DataFormats.Text) Then
            Dim description As String = CType(e.Data.GetData(DataFormats.Text), String)

            Call CreateNew(description)
        End If
    End Sub

#End Region

#End Region

#Region " Handle current cell "

    ''' <summary>
    ''' The new cell has just received focus; fire the event for the selected task
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ChangeCurrentCell()
        ' Runs from CurrentCellChanged, so exceptions are logged rather than allowed to escape the
        ' event handler.
        Try
            ' Before the first DataBind no events are raised at all.
            If m_TaskTable Is Nothing Then
                Exit Sub
            End If

            Dim myTask As ValriVio.Business.Task = Managers.TaskManager.GetByPrimaryKey(GetSelectedTaskID())

            If myTask Is Nothing Then
                RaiseEvent TaskChanged(Me, Nothing)
                RaiseEvent TaskOverdue(False)
            Else
                RaiseEvent TaskChanged(Me, New EventArgs.TaskEventArgs(myTask))
                'If the task is overdue, raise the TaskOverdue event
                If myTask.DueDate < Date.Now.Date Then
                    RaiseEvent TaskOverdue(True)
                Else
                    RaiseEvent TaskOverdue(False)
                End If
            End If
        Catch ex As Exception
            LogError.Write(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns -1 when nothing is bound or when reading the cell fails, for example an empty grid
    ''' or a missing TaskID column.
    ''' </summary>
    Private Function GetSelectedTaskID() As Integer
        If Me.DataSource Is Nothing Then
            Return -1
        End If

        Try
            'get the column index of the task id
            Dim myTaskIDColIndex As Integer = Me.Columns(ValriVio.Columns.Task.TaskID).Index
            Dim selectedTaskRowIndex As Integer = 0
            ' Without a current row, the first row's ID is used.
            If Not IsNothing(Me.CurrentRow) Then selectedTaskRowIndex = Me.CurrentRow.Index
            'Get the selected task id
            Return CType(Me.Item(myTaskIDColIndex, selectedTaskRowIndex).Value, Integer)
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Private Sub ShowTaskFormFromDataGrid()
        'Don't try to display a form if there are no items in the datagrid.
        If m_TaskTable.DefaultView.Count = 0 Then Exit Sub

        Try
            Dim selectedTask As Business.Task = Managers.TaskManager.GetByPrimaryKey(GetSelectedTaskID)
            Dim myTaskForm As New ValriVio.Forms.Tasks.FrmEdit
            myTaskForm.Databind(New EventArgs.TaskEventArgs(selectedTask))
            ' The form is modal; the list reloads after it closes whatever the dialog result.
            myTaskForm.ShowDialog()
            myTaskForm.Dispose()
            Reload()
        Catch ex As Exception
            LogError.Write(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The project comes from the first row of the underlying table (not the selected row or the
    ''' sorted order), or from My.Settings.ProjectID when no table is bound or it is empty.
    ''' </summary>
    Public Sub CreateNew(Optional ByVal description As String = "(blank)")
        ' The first listed task's project, else (an empty list) the settings' project.
        Dim selectedProject As Integer = My.Settings.ProjectID
        If m_TaskTable IsNot Nothing AndAlso m_TaskTable.Rows.Count > 0 Then selectedProject = CType(m_TaskTable.Rows(0)(ValriVio.Columns.Task.ProjectID), Integer)

        ' The description and project chosen above and the current user's ID are passed
        ' positionally; the dates are fixed offsets from Now.
        Dim newTask As New Business.Task(-1, -1, String.Empty, Now.AddDays(30), Now, Now, description, _
            Now.AddDays(31), 30, 400, False, "New Task1", Guid.NewGuid.ToString, -1, 1, 0, selectedProject, 1, Now.AddDays(1), 1, String.Empty, MyCache.CurrentUser.UserID)
        Dim myTaskForm As New ValriVio.Forms.Tasks.FrmAdd
        myTaskForm.Databind(New EventArgs.TaskEventArgs(newTask))
        Dim result As DialogResult = myTaskForm.ShowDialog()
        myTaskForm.Dispose()
        ' Only a non-cancelled add form triggers a reload.
        If result <> DialogResult.Cancel Then Reload()
    End Sub

#End Region

End Class
End Namespace
