' Shows tasks in a grid, filtered by the last category, priority, project, state or user passed to
' Databind(e), and lets the user add, edit, delete, select all and print them. Databind turns
' m_Filter into a where clause, loads the table through TaskManager and binds it to TasksGrid1.
' CreateNew rebinds only when its dialog returns OK, while Open and Delete always rebind. The
' entities stored by the filtering call prefill a new task. Printing hands the grid to a
' DataGridPrinter, which draws one page per PrintPage event.
Imports ValriVio.Common
Imports System.Drawing.Printing
Imports ValriVio.Business
Imports ValriVio.Managers
Imports ValriVio.EventArgs
Imports System.Resources

Namespace Controls.Lists
Public Class TaskList

    '------------------------------------------------------------------
    'Class Data
    '------------------------------------------------------------------
#Region "Class Data"
    ''' <summary>
    ''' Reads localized strings from the ValriVio.Localize resources of this assembly; here only the
    ''' "no_printer" message is looked up.
    ''' </summary>
    Private m_ResourceManager As System.Resources.ResourceManager = New System.Resources.ResourceManager("ValriVio.Localize", System.Reflection.Assembly.GetExecutingAssembly)
    ''' <summary>
    ''' Replaced by each Print call and used by the PrintPage handler, which advances and resets its
    ''' counters.
    ''' </summary>
    Private WithEvents DataGridPrinter1 As DataGridPrinter = Nothing

    'Objects
    Private m_SelectedIndex As Int32 = 0
    ''' <summary>
    ''' Holds the last entity of each kind received by Databind(e); each stays set until it is
    ''' replaced, and CreateNew copies the category, priority, project and state ones into a new
    ''' task.
    ''' </summary>
    Private m_Category As Category
    Private m_Priority As Priority
    Private m_Project As Project
    Private m_State As State
    Private m_User As User

    'Set Filter
    Private m_Filter As String = ""

    'Delegates
    Private Delegate Sub InitializeData()
#End Region

    '------------------------------------------------------------------
    'Constructors
    '------------------------------------------------------------------
#Region "Constructors"
    Public Sub New()
        InitializeComponent()
        ' Data loading waits for the Load event rather than running in the constructor.
        AddHandler Me.Load, AddressOf TaskListPane_Load
    End Sub

#End Region

    '------------------------------------------------------------------
    'Event Handlers
    '------------------------------------------------------------------
#Region "Event Handlers"
    'Form Load
    Private Sub TaskListPane_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Initialize()
    End Sub
#End Region

    '------------------------------------------------------------------
    'Private Methods
    '------------------------------------------------------------------
#Region "Private Methods"

    'Initializes the screeen
    Public Sub Initialize()
        ' BeginInvoke returns at once, so the default cursor is restored before Databind runs; the
        ' wait cursor only spans queuing the bind and adding handlers.
        Me.Cursor = Cursors.WaitCursor
        ' Queues the bind on the message queue, so it runs after the Load handler has finished.
        Me.BeginInvoke(New InitializeData(AddressOf InitializeListView))
        InitializeHandlers()
        Me.Cursor = Cursors.Default
    End Sub

    'Binds data to ListView
    Private Sub InitializeListView()
        Databind()
    End Sub

    'Event Handlers
    Private Sub InitializeHandlers()
        AddHandler TasksGrid1.SelectionChanged, AddressOf SelectionChanged
        ' A double-click on the grid opens the selected task in the edit form, the same as the
        ' Open menu item.
        AddHandler TasksGrid1.DoubleClick, AddressOf cmiOpen_Click
    End Sub

#End Region

    '------------------------------------------------------------------
    'Public Methods
    '------------------------------------------------------------------
#Region "Delegate Methods"

    'Databind
    Public Sub Databind()
        Try
            ' The default lists every task with a positive TaskID; a filter that is set replaces
            ' it entirely rather than being joined to it.
            Dim where As String = "TaskID >0"
            If m_Filter.Length > 0 Then
                where = m_Filter
            End If
            ' For example, after a state with StateID 2 arrives, where becomes the StateIDColumn
            ' name followed by "=2 ORDER By" and the Name column.
            where = where & " ORDER By " & Columns.Task.Name
            Dim oTaskTable As Schema.TaskTable = TaskManager.GetTaskTableWhere(where)
            TasksGrid1.DataBind(oTaskTable)
        Catch ex As Exception
            ' A load failure is logged by its message only, and the grid is not rebound.
            LogError.Write(ex.Message)
        End Try
    End Sub

    'Category List Event Handler
    Public Sub Databind(ByVal e As Common.EventArgs)
        ' Each case overwrites m_Filter with one equality test on that entity's ID, so earlier
        ' criteria are dropped; an unlisted domain keeps the old filter and simply rebinds.
        Select Case e.Domain
            Case Domains.Categories
                m_Category = CType(e, CategoryEventArgs).Category
                m_Filter = Columns.Task.CategoryIDColumn & "=" & m_Category.CategoryID.ToString
            Case Domains.Priorities
                m_Priority = CType(e, PriorityEventArgs).Priority
                m_Filter = Columns.Task.PriorityIDColumn & "=" & m_Priority.PriorityID.ToString
            Case Domains.Projects
                m_Project = CType(e, ProjectEventArgs).Project
                m_Filter = Columns.Task.ProjectIDColumn & "=" & m_Project.ProjectID.ToString
            Case Domains.States
                m_State = CType(e, StateEventArgs).State
                m_Filter = Columns.Task.StateIDColumn & "=" & m_State.StateID.ToString
            Case Domains.Users
                m_User = CType(e, UserEventArgs).User
                m_Filter = Columns.Task.UserIDColumn & "=" & m_User.UserID.ToString
        End Select

        Databind()
    End Sub


    'Reload
    Private Sub Reload()
        m_Filter = "TaskID > 0 AND " & m_Filter
        InitializeListView()
    End Sub

    'Reload
    Public Sub Reload(ByVal Filter As String)
        ' The argument becomes the whole where clause before ORDER By; an empty string restores
        ' the positive-ID default.
        m_Filter = Filter
        Databind()
    End Sub

    'Handles the changing of row selection.
    Private Sub SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    'New
    Private Sub cmiNew_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CreateNew()
    End Sub

    'Delete Selected Item
    Private Sub cmiDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Delete()
    End Sub

    Public Sub Delete()
        Try
            ' With nothing selected, the method returns without deleting or rebinding.
            If TasksGrid1.SelectedRows.Count <= 0 Then
                Exit Sub
            End If
            Dim i As Integer = 0
            Dim item As Schema.TaskRow
            ' Each selected row's Tag is read as a Schema.TaskRow and deleted by its TaskID; an
            ' error on one row is ignored so the rest are still attempted, and the grid is rebound
            ' once at the end.
            Do While i <= TasksGrid1.SelectedRows.Count - 1
                Try
                    item = TasksGrid1.SelectedRows(i).Tag
                    TaskManager.Delete(item.TaskID)
                Catch ex As Exception
                End Try
                i = i + 1
            Loop
            Databind()
        Catch ex As Exception

        End Try
    End Sub

    'Select All
    Private Sub cmiSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectAll()
    End Sub
    Public Sub SelectAll()
        TasksGrid1.SelectAll()
    End Sub

    'Print
    Private Sub cmiPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Printing goes ahead only when at least one row is selected.
            If TasksGrid1.SelectedRows.Count <= 0 Then
                Exit Sub
            End If
            Print()
        Catch ex As Exception
        End Try
    End Sub

    'Open
    Private Sub cmiOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Open()
    End Sub

    'New
    Public Sub CreateNew()
        Try
            Dim pTask As New Task
            ' Only stored context IDs are copied; the other fields keep their Task defaults.
            If Not m_Category Is Nothing Then
                pTask.CategoryID = m_Category.CategoryID
            End If
            If Not m_Priority Is Nothing Then
                pTask.PriorityID = m_Priority.PriorityID
            End If
            If Not m_Project Is Nothing Then
                ' Without a project context, the task takes the ProjectID from the application
                ' settings, so a new task is always tied to some project.
                pTask.ProjectID = m_Project.ProjectID
            Else
                pTask.ProjectID = My.Settings.ProjectID
            End If
            If Not m_State Is Nothing Then
                pTask.StateID = m_State.StateID
            End If

            Dim f As New Forms.Tasks.FrmAdd
            f.Databind(New TaskEventArgs(pTask))

            ' Unlike the edit path, the grid is rebound only when the add form returns OK; a
            ' cancelled dialog leaves it as it was.
            If f.ShowDialog() = DialogResult.OK Then Databind()
            f.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    'Open
    Public Sub Open()
        Try
            If TasksGrid1.SelectedRows.Count <= 0 Then
                Exit Sub
            End If
            ' The index is remembered so that the same position can be reselected after the
            ' rebind.
            m_SelectedIndex = TasksGrid1.SelectedRows(0).Index
            Dim oItem As Schema.TaskRow = TasksGrid1.SelectedRows(0).Tag

            Dim f As New Forms.Tasks.FrmEdit
            ' The edit form receives a Task built from the row object, not the row itself.
            Dim pTask As New Task(oItem)
            f.Databind(New TaskEventArgs(pTask))
            f.ShowDialog()
            f.Dispose()
            Me.Databind()
            ' Row 0 is unselected, and the remembered index is selected and made current, so the
            ' highlight returns to where the edited task was.
            TasksGrid1.Rows(0).Selected = False
            TasksGrid1.Rows(m_SelectedIndex).Selected = True
            TasksGrid1.CurrentCell = TasksGrid1.Rows(m_SelectedIndex).Cells(0)
        Catch ex As Exception
        End Try
    End Sub

    'Print
    Friend Sub Print()
        Try
            Dim document As New PrintDocument()

            AddHandler document.PrintPage, AddressOf PrintDocument1_PrintPage
            ' Each print job gets a fresh DataGridPrinter bound to this grid and document.
            DataGridPrinter1 = New DataGridPrinter(TasksGrid1, document)
            PrintDialog1.Document = document

            Dim result As DialogResult = PrintDialog1.ShowDialog()
            Me.Refresh()

            If result = DialogResult.OK Then
                ' Print raises PrintPage once per page until the handler sets HasMorePages to
                ' False.
                document.Print()
            End If

        Catch pex As InvalidPrinterException
            ' Only a printer error is caught here; the user sees the localized "no_printer" text.
            MessageBox.Show(m_ResourceManager.GetString("no_printer"), "Printer Error")
        End Try
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, _
        ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' DrawDataGridView returns True while rows remain, and that value tells PrintDocument
        ' whether to raise PrintPage again.
        e.HasMorePages = DataGridPrinter1.DrawDataGridView(e.Graphics)
        If e.HasMorePages Then
            DataGridPrinter1.PageNumber += 1
        Else
            ' After the last page, the page number goes back to 1 and the row count to 0.
            DataGridPrinter1.PageNumber = 1
            DataGridPrinter1.RowCount = 0
        End If

    End Sub

#End Region

End Class
End Namespace
