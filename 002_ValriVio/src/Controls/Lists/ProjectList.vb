' Shows projects in a grid, filtered by the last display, project or team passed to Databind(e),
' and lets the user add, edit, delete, select all and print them. Databind builds a where clause
' from m_Filter, loads the table through ProjectManager and binds it to ProjectsGrid1. CreateNew,
' Open and Delete each call Databind when they finish, so the grid reflects the change. The
' entities stored by the filtering call are reused by CreateNew to prefill the new project.
' Printing hands the grid to a DataGridPrinter, which draws one page per PrintPage event.
Imports ValriVio.Common
Imports System.Drawing.Printing
Imports ValriVio.Business
Imports ValriVio.Managers
Imports ValriVio.EventArgs
Imports System.Resources

Namespace Controls.Lists
Public Class ProjectList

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
    ''' Replaced by each Print call and used by the PrintPage handler, which keeps its page number
    ''' and row count up to date.
    ''' </summary>
    Private WithEvents DataGridPrinter1 As DataGridPrinter = Nothing

    'Objects
    Private m_SelectedIndex As Int32 = 0
    ''' <summary>
    ''' Holds the last display, project and team received by Databind(e); each stays set until it is
    ''' replaced, and CreateNew copies whichever are set into the new project.
    ''' </summary>
    Private m_Display As Display
    Private m_Priority As Priority
    Private m_Project As Project
    Private m_Team As Team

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
        AddHandler Me.Load, AddressOf ProjectListPane_Load
    End Sub

#End Region

    '------------------------------------------------------------------
    'Event Handlers
    '------------------------------------------------------------------
#Region "Event Handlers"
    'Form Load
    Private Sub ProjectListPane_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Initialize()
    End Sub
#End Region

    '------------------------------------------------------------------
    'Private Methods
    '------------------------------------------------------------------
#Region "Private Methods"

    'Initializes the screeen
    Public Sub Initialize()
        ' The wait cursor only covers queuing the bind and adding handlers; BeginInvoke returns at
        ' once, so the default cursor comes back before Databind actually runs.
        Me.Cursor = Cursors.WaitCursor
        ' Posts the bind to the control's message queue, so it runs after the Load handler has
        ' returned.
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
        AddHandler ProjectsGrid1.SelectionChanged, AddressOf SelectionChanged
        ' A double-click on the grid opens the selected project in the edit form, the same as the
        ' Open menu item.
        AddHandler ProjectsGrid1.DoubleClick, AddressOf cmiOpen_Click
    End Sub

#End Region

    '------------------------------------------------------------------
    'Public Methods
    '------------------------------------------------------------------
#Region "Delegate Methods"

    'Databind
    Public Sub Databind()
        Try
            ' With no filter, every project with a positive ProjectID is listed; a filter that is
            ' set replaces this default rather than being added to it.
            Dim where As String = "ProjectID >0"
            If m_Filter.Length > 0 Then
                where = m_Filter
            End If
            ' For example, after a team with TeamID 4 arrives, where becomes the TeamIDColumn name
            ' followed by "=4 ORDER By" and the Name column.
            where = where & " ORDER By " & Columns.Project.Name
            Dim oProjectTable As Schema.ProjectTable = ProjectManager.GetProjectTableWhere(where)
            ProjectsGrid1.DataBind(oProjectTable)
        Catch ex As Exception
            ' A load failure is logged by its message only, and the grid is not rebound.
            LogError.Write(ex.Message)
        End Try
    End Sub

    'Display List Event Handler
    Public Sub Databind(ByVal e As Common.EventArgs)
        ' Each case replaces m_Filter with a single equality test on that entity's ID, so filters
        ' never combine; a domain not listed leaves m_Filter unchanged and just rebinds.
        Select Case e.Domain
            Case Domains.Displays
                m_Display = CType(e, DisplayEventArgs).Display
                m_Filter = Columns.Project.DisplayIDColumn & "=" & m_Display.DisplayID.ToString
            Case Domains.Projects
                m_Project = CType(e, ProjectEventArgs).Project
                m_Filter = Columns.Project.ProjectIDColumn & "=" & m_Project.ProjectID.ToString
            Case Domains.Teams
                m_Team = CType(e, TeamEventArgs).Team
                m_Filter = Columns.Project.TeamIDColumn & "=" & m_Team.TeamID.ToString
        End Select

        Databind()
    End Sub


    'Reload
    Private Sub Reload()
        m_Filter = "ProjectID > 0 AND " & m_Filter
        InitializeListView()
    End Sub

    'Reload
    Public Sub Reload(ByVal Filter As String)
        ' The given string becomes the whole where clause before ORDER By; an empty string falls
        ' back to the positive-ID default.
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
            If ProjectsGrid1.SelectedRows.Count <= 0 Then
                Exit Sub
            End If
            Dim i As Integer = 0
            Dim item As Schema.ProjectRow
            ' Each selected row's Tag is read as a Schema.ProjectRow and deleted by its ProjectID;
            ' a failure on one row is ignored so the rest still run, and the grid is rebound once
            ' after the loop.
            Do While i <= ProjectsGrid1.SelectedRows.Count - 1
                Try
                    item = ProjectsGrid1.SelectedRows(i).Tag
                    ProjectManager.Delete(item.ProjectID)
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
        ProjectsGrid1.SelectAll()
    End Sub

    'Print
    Private Sub cmiPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Printing goes ahead only when at least one row is selected.
            If ProjectsGrid1.SelectedRows.Count <= 0 Then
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
            Dim pProject As New Project
            ' Only the IDs of context entities already stored by Databind(e) are copied; the other
            ' fields keep their Project defaults.
            If Not m_Display Is Nothing Then
                pProject.DisplayID = m_Display.DisplayID
            End If
            If Not m_Project Is Nothing Then
                pProject.ProjectID = m_Project.ProjectID
            End If
            If Not m_Team Is Nothing Then
                pProject.TeamID = m_Team.TeamID
            End If

            Dim f As New Forms.Projects.FrmAdd
            f.Databind(New ProjectEventArgs(pProject))

            ' The grid is rebound once the dialog closes, whichever button closed it.
            f.ShowDialog()
            f.Dispose()
            Me.Databind()
        Catch ex As Exception
        End Try
    End Sub

    'Open
    Public Sub Open()
        Try
            If ProjectsGrid1.SelectedRows.Count <= 0 Then
                Exit Sub
            End If
            ' The index is remembered so that the same position can be reselected after the rebind
            ' below.
            m_SelectedIndex = ProjectsGrid1.SelectedRows(0).Index
            Dim oItem As Schema.ProjectRow = ProjectsGrid1.SelectedRows(0).Tag

            Dim f As New Forms.Projects.FrmEdit
            Dim pProject As New Project(oItem)
            f.Databind(New ProjectEventArgs(pProject))
            f.ShowDialog()
            f.Dispose()
            Me.Databind()
            ' Row 0 is unselected, and the remembered index is selected and made current, so the
            ' highlight returns to the edited row's old position.
            ProjectsGrid1.Rows(0).Selected = False
            ProjectsGrid1.Rows(m_SelectedIndex).Selected = True
            ProjectsGrid1.CurrentCell = ProjectsGrid1.Rows(m_SelectedIndex).Cells(0)
        Catch ex As Exception
        End Try
    End Sub

    'Print
    Friend Sub Print()
        Try
            Dim document As New PrintDocument()

            AddHandler document.PrintPage, AddressOf PrintDocument1_PrintPage
            ' Each print job gets a fresh DataGridPrinter bound to this grid and document.
            DataGridPrinter1 = New DataGridPrinter(ProjectsGrid1, document)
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
            ' After the last page, the counters go back to page 1 and row 0.
            DataGridPrinter1.PageNumber = 1
            DataGridPrinter1.RowCount = 0
        End If

    End Sub

#End Region

End Class
End Namespace
