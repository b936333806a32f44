Imports System.Drawing
Imports System.Drawing.Printing
Imports ValriVio.Business
Imports ValriVio.Common
Imports ValriVio.EventArgs
Imports ValriVio.Managers

''' <summary>
''' The main window as My.Application opens it (the Server joined first), on a fresh database; each
''' list used as a user uses it: its tab picked, then the commands of its context menu.
''' </summary>
Public Class MainWindowTests
    Implements IDisposable

    ''' <summary>
    ''' Drives the main window as a user would, with one fresh database and window per test: the
    ''' constructor readies the database, adds one task, shows FrmMain and pumps messages, and
    ''' Dispose closes the window. Open switches tabs, Names reads the rows back, and PrintsTheRows
    ''' is shared by the three list tests. PrintsTheRows arms Answer before clicking Print, because
    ''' the click blocks in the modal dialog until Answer's timer closes it. Each list test narrows
    ''' its rows, reloads them with an empty filter, prints, then deletes every selected row but
    ''' one.
    ''' </summary>
    Private ReadOnly m_Main As FrmMain

    Public Sub New()
        Database.Ready()
        ' Inserted before the window opens, so the Tasks tab's first binding already holds this
        ' task.
        TaskManager.Insert(New Models.Task With {.Name = "Write", .Summary = "Write", .CategoryID = 1, .PriorityID = 1, .ProjectID = 1, .StateID = 1, .UserID = 1})
        m_Main = New FrmMain
        m_Main.Show()
        ' Lets the shown window handle its pending load and binding messages before a test reads
        ' any grid.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Main.Close()
    End Sub

    ''' <summary>Picks the tab and lets its list bind; gives the list's grid.</summary>
    Private Function Open(ByVal page As TabPage) As DataGridView
        ' The grid must sit directly in the page's first control, and Single throws unless there
        ' is exactly one.
        m_Main.TabControl1.SelectedTab = page
        Application.DoEvents()
        Return page.Controls(0).Controls.OfType(Of DataGridView).Single
    End Function

    Private Shared Function Names(ByVal grid As DataGridView) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Name").Value)).ToArray
    End Function

    ''' <summary>Answers the next modal dialog (the print dialog) with the given result.</summary>
    Private Shared Sub Answer(ByVal result As DialogResult)
        ' The tick runs on the UI thread inside the dialog's modal loop. Until a visible modal
        ' form is open it returns and waits for the next tick; then it disposes the timer so it
        ' answers only once, and setting DialogResult closes that form.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.Modal)
                                   If f Is Nothing Then Return
                                   timer.Dispose()
                                   f.DialogResult = result
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Print from the menu on all rows: the print dialog answered OK, this machine has no printer,
    ''' so the list says so, and the dialog worked on the job's own printer settings; then the grid
    ''' drawn page by page as the list's print job draws it.
    ''' </summary>
    Private Shared Sub PrintsTheRows(ByVal grid As DataGridView, ByVal print As ToolStripMenuItem, ByVal dialog As PrintDialog)
        grid.SelectAll()
        ' Armed before the click, since PerformClick does not return until the dialog closes.
        Answer(DialogResult.OK)
        Using boxes As New MessageBoxAnswers
            print.PerformClick()
            Assert.Equal({"No printer is installed, or the printer settings are not valid."}, boxes.Texts)
        End Using
        ' The dialog and its document must share one PrinterSettings object.
        Assert.Same(dialog.PrinterSettings, dialog.Document.PrinterSettings)
        Dim printer As New DataGridPrinter(grid, New PrintDocument)
        ' Counting starts at one page, and each True from DrawDataGridView adds another: True,
        ' True, False gives three pages. The small 300 by 160 page is what makes more than one
        ' page come out.
        Dim pages As Integer = 1
        Using page As New Bitmap(300, 160), g As Graphics = Graphics.FromImage(page)
            Do While printer.DrawDataGridView(g)
                pages += 1
            Loop
        End Using
        Assert.Equal(grid.Rows.Count, printer.RowCount)
        Assert.True(pages > 1)
    End Sub

    <Fact>
    Public Sub StartShowsTheDatabaseRowsInEachTab()
        Assert.Equal({"My Project"}, Names(Open(m_Main.tabProjects)))
        Assert.Equal({"Write"}, Names(Open(m_Main.tabTasks)))
        Assert.Equal({"admin"}, Names(Open(m_Main.tabUsers)))
    End Sub

    <Fact>
    Public Sub ProjectsListSortsNarrowsSelectsDeletesAndPrints()
        Dim zeta As Integer = ProjectManager.Insert(New Models.Project With {.Name = "Zeta", .DisplayID = 2, .TeamID = 2})
        ProjectManager.Insert(New Models.Project With {.Name = "Alpha", .DisplayID = 1, .TeamID = 1})
        Dim grid As DataGridView = Open(m_Main.tabProjects)
        Dim list As Controls.Lists.ProjectList = m_Main.ProjectList1
        ' Unfiltered, the rows come back sorted by name, so the inserted Alpha and Zeta fall on
        ' either side of My Project.
        list.Databind()
        Assert.Equal({"Alpha", "My Project", "Zeta"}, Names(grid))
        list.Databind(New ProjectEventArgs(zeta))
        Assert.Equal({"Zeta"}, Names(grid))
        ' My Project passes the team-1 filter beside Alpha, while display 2 keeps only Zeta.
        list.Databind(New TeamEventArgs(New Team With {.TeamID = 1}))
        Assert.Equal({"Alpha", "My Project"}, Names(grid))
        list.Databind(New DisplayEventArgs(New Display With {.DisplayID = 2}))
        Assert.Equal({"Zeta"}, Names(grid))
        list.Reload("Name='Alpha'")
        Assert.Equal({"Alpha"}, Names(grid))
        ' An empty filter restores all three rows, which printing and the select-all count below
        ' rely on.
        list.Reload("")
        PrintsTheRows(grid, list.cmiPrint, list.PrintDialog1)

        grid.ClearSelection()
        list.cmiSelectAll.PerformClick()
        Assert.Equal(3, grid.SelectedRows.Count)
        ' Row 1 is My Project in name order, so only Alpha and Zeta are deleted, from the grid and
        ' from the table.
        grid.Rows(1).Selected = False
        list.cmiDelete.PerformClick()
        Assert.Equal({"My Project"}, Names(grid))
        Assert.Equal(1, ProjectManager.GetProjectTableWhere("ProjectID>0").Count)
    End Sub

    <Fact>
    Public Sub TasksListSortsNarrowsSelectsDeletesAndPrints()
        ' Every ID of this task is 2 and every ID of Write is 1, so each filter below keeps only
        ' Check.
        TaskManager.Insert(New Models.Task With {.Name = "Check", .Summary = "Check", .CategoryID = 2, .PriorityID = 2, .ProjectID = 2, .StateID = 2, .UserID = 2})
        Dim grid As DataGridView = Open(m_Main.tabTasks)
        Dim list As Controls.Lists.TaskList = m_Main.TaskList1
        Assert.Equal({"Check", "Write"}, Names(grid))
        For Each e As Common.EventArgs In New Common.EventArgs() {New CategoryEventArgs(New Category With {.CategoryID = 2}),
                New PriorityEventArgs(New Priority With {.PriorityID = 2}), New ProjectEventArgs(New Project With {.ProjectID = 2}),
                New StateEventArgs(New State With {.StateID = 2}), New UserEventArgs(New User With {.UserID = 2})}
            list.Databind(e)
            Assert.Equal({"Check"}, Names(grid))
        Next
        list.Reload("Name='Write'")
        Assert.Equal({"Write"}, Names(grid))
        list.Reload("")
        PrintsTheRows(grid, list.cmiPrint, list.PrintDialog1)

        grid.ClearSelection()
        list.cmiSelectAll.PerformClick()
        Assert.Equal(2, grid.SelectedRows.Count)
        ' Row 1 is Write in name order, so only Check is deleted.
        grid.Rows(1).Selected = False
        list.cmiDelete.PerformClick()
        Assert.Equal({"Write"}, Names(grid))
    End Sub

    <Fact>
    Public Sub UsersListSortsNarrowsSelectsDeletesAndPrints()
        ' The returned ID is the key that the UserEventArgs filter below matches.
        Dim aaron As Integer = UserManager.Insert(New Models.User With {.Name = "aaron", .FullName = "Aaron", .Email = "", .Password = "secret"})
        Dim grid As DataGridView = Open(m_Main.tabUsers)
        Dim list As Controls.Lists.UserList = m_Main.UserList1
        Assert.Equal({"aaron", "admin"}, Names(grid))
        list.Databind(New UserEventArgs(New User With {.UserID = aaron}))
        Assert.Equal({"aaron"}, Names(grid))
        list.Reload("")
        PrintsTheRows(grid, list.cmiPrint, list.PrintDialog1)

        grid.ClearSelection()
        list.cmiSelectAll.PerformClick()
        Assert.Equal(2, grid.SelectedRows.Count)
        ' Row 1 is the seeded user in name order, so only the inserted user is deleted.
        grid.Rows(1).Selected = False
        list.cmiDelete.PerformClick()
        Assert.Equal({"admin"}, Names(grid))
    End Sub

    <Fact>
    Public Sub DeleteWithNoRowSelectedDeletesNothing()
        ' Pairs each tab with its list's Delete item, and each tab starts with one row. The table
        ' check after the loop shows the Projects delete did not reach the database either.
        For Each used In {(m_Main.tabProjects, m_Main.ProjectList1.cmiDelete), (m_Main.tabTasks, m_Main.TaskList1.cmiDelete), (m_Main.tabUsers, m_Main.UserList1.cmiDelete)}
            Dim grid As DataGridView = Open(used.Item1)
            grid.ClearSelection()
            used.Item2.PerformClick()
            Assert.Equal(1, grid.Rows.Count)
        Next
        Assert.Equal(1, ProjectManager.GetProjectTableWhere("ProjectID>0").Count)
    End Sub

End Class
