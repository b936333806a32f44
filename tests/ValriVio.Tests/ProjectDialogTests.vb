Imports ValriVio.Managers

''' <summary>
''' The project dialogs as a user reaches them in the main window: Add and Edit from the Projects
''' list's menu, Work Offline from the File menu. The fresh database holds "My Project" (ID 1, the
''' settings' project); Alpha and Beta are added before the window opens.
''' </summary>
Public Class ProjectDialogTests
    Implements IDisposable

    ''' <summary>
    ''' Works the project dialogs through the main window, on a fresh database with two extra
    ''' projects. Each dialog is modal, so its handler is registered with Ui.WhenShown before the
    ''' click that opens it. A second WhenShown inside a handler then runs on the dialog that a
    ''' refused OK left open. m_Grid is read after the first binding, and Names and SelectOnly read
    ''' and set it. The offline test runs three dialogs in turn on one window, each depending on the
    ''' archive state the one before it left.
    ''' </summary>
    Private ReadOnly m_Main As FrmMain
    Private ReadOnly m_Grid As DataGridView

    Public Sub New()
        Database.Ready()
        ProjectManager.Insert(New Business.Project With {.Name = "Alpha", .Description = "First"})
        ProjectManager.Insert(New Business.Project With {.Name = "Beta"})
        m_Main = New FrmMain
        m_Main.Show()
        Application.DoEvents()
        ' Read after Show and DoEvents, so the list has already bound its rows.
        m_Grid = m_Main.ProjectList1.ProjectsGrid1
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Main.Close()
    End Sub

    Private Function Names() As String()
        Return m_Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Name").Value)).ToArray
    End Function

    Private Sub SelectOnly(ByVal row As Integer)
        m_Grid.ClearSelection()
        ' A negative row leaves nothing selected, which is the case where the offline dialog ticks
        ' the settings' project.
        If row >= 0 Then m_Grid.Rows(row).Selected = True
    End Sub

    <Fact>
    Public Sub NewSavesANamedProjectIntoTheList()
        Dim blankKeptOpen As Boolean
        Ui.WhenShown(Of Forms.Projects.FrmAdd)(Sub(f)
                                                   f.txtProjectName.Text = "  "
                                                   f.btnOk.PerformClick()
                                                   ' Still shown at the next tick: the blank name kept it open.
                                                   Ui.WhenShown(Of Forms.Projects.FrmAdd)(Sub(g)
                                                                                              ' Three projects means nothing was saved for the
                                                                                              ' whitespace name: only My Project, Alpha and Beta.
                                                                                              blankKeptOpen = ProjectManager.GetAllProjects.Count = 3
                                                                                              g.txtProjectName.Text = "Gamma"
                                                                                              g.txtDescription.Text = "Third"
                                                                                              g.btnOk.PerformClick()
                                                                                          End Sub)
                                               End Sub)
        Using boxes As New MessageBoxAnswers
            m_Main.ProjectList1.cmiNew.PerformClick()
            ' Neither the refused OK nor the accepted one shows a message box.
            Assert.Empty(boxes.Texts)
        End Using
        Assert.True(blankKeptOpen)
        ' Gamma lands in name order, between Beta and My Project.
        Assert.Equal({"Alpha", "Beta", "Gamma", "My Project"}, Names())
        Assert.Equal("Third", ProjectManager.GetProjectsWhere("[Name]='Gamma'").Single.Description)
    End Sub

    <Fact>
    Public Sub OpenEditsTheSelectedProject()
        Dim shown As String = Nothing, blankKeptOpen As Boolean
        ' Row 0 is Alpha in name order.
        SelectOnly(0)
        Ui.WhenShown(Of Forms.Projects.FrmEdit)(Sub(f)
                                                    shown = f.txtProjectName.Text & "/" & f.txtDescription.Text
                                                    f.txtProjectName.Text = ""
                                                    f.btnOk.PerformClick()
                                                    Ui.WhenShown(Of Forms.Projects.FrmEdit)(Sub(g)
                                                                                                ' Reaching this handler at all means the empty name
                                                                                                ' kept the dialog open.
                                                                                                blankKeptOpen = True
                                                                                                g.txtProjectName.Text = "Aleph"
                                                                                                g.btnOk.PerformClick()
                                                                                            End Sub)
                                                End Sub)
        Using boxes As New MessageBoxAnswers
            m_Main.ProjectList1.cmiOpen.PerformClick()
            Assert.Empty(boxes.Texts)
        End Using
        Assert.Equal("Alpha/First", shown)
        Assert.True(blankKeptOpen)
        Assert.Equal({"Aleph", "Beta", "My Project"}, Names())
        ' Editing only the name keeps the stored description.
        Assert.Equal("First", ProjectManager.GetProjectsWhere("[Name]='Aleph'").Single.Description)
    End Sub

    <Fact>
    Public Sub WorkOfflineArchivesTheTickedProjects()
        ' A function, so each call reads the database as the previous dialog left it.
        Dim archived = Function() ProjectManager.GetAllProjects.Where(Function(p) p.IsArchived).Select(Function(p) p.Name).ToArray
        Dim names As String() = Nothing, ticked As Integer() = Nothing

        ' Beta selected in the list is the active project; Alpha ticked too.
        SelectOnly(1)
        ' The items are "(All)" followed by the projects in ID order. Index 3 is Beta, ticked up
        ' front because it is selected, and index 2 is Alpha.
        Ui.WhenShown(Of FrmOffline)(Sub(f)
                                        names = f.clbProjects.Items.Cast(Of Object).Select(Function(i) f.clbProjects.GetItemText(i)).ToArray
                                        ticked = f.clbProjects.CheckedIndices.Cast(Of Integer).ToArray
                                        f.clbProjects.SetItemChecked(2, True)
                                        f.btnOK.PerformClick()
                                    End Sub)
        m_Main.mnuOffline.PerformClick()
        Assert.Equal({"(All)", "My Project", "Alpha", "Beta"}, names)
        Assert.Equal({3}, ticked)
        Assert.Equal({"Alpha", "Beta"}, archived())
        ' The grid shows both projects as archived without the test rebinding it.
        Assert.Equal({"Alpha", "Beta"}, m_Grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) CBool(r.Cells("IsArchived").Value)).Select(Function(r) CStr(r.Cells("Name").Value)).ToArray)

        ' Nothing selected: the settings' project is ticked; unticking it disables OK.
        Dim okAfterUntick As Boolean = True
        SelectOnly(-1)
        Ui.WhenShown(Of FrmOffline)(Sub(f)
                                        ticked = f.clbProjects.CheckedIndices.Cast(Of Integer).ToArray
                                        ' Index 1 is My Project, and unticking it leaves nothing
                                        ' ticked, so OK is disabled. Ticking "(All)" and then
                                        ' pressing Cancel must still archive nothing.
                                        f.clbProjects.SetItemChecked(1, False)
                                        okAfterUntick = f.btnOK.Enabled
                                        f.clbProjects.SetItemChecked(0, True)
                                        f.btnCancel.PerformClick()
                                    End Sub)
        m_Main.mnuOffline.PerformClick()
        Assert.Equal({1}, ticked)
        Assert.False(okAfterUntick)
        Assert.Equal({"Alpha", "Beta"}, archived())

        Ui.WhenShown(Of FrmOffline)(Sub(f)
                                        ' Ticking "(All)" and pressing OK archives My Project as
                                        ' well.
                                        f.clbProjects.SetItemChecked(0, True)
                                        f.btnOK.PerformClick()
                                    End Sub)
        m_Main.mnuOffline.PerformClick()
        Assert.Equal({"My Project", "Alpha", "Beta"}, archived())
    End Sub

End Class
