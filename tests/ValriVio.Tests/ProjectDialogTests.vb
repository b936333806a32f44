Imports ValriVio.Managers

''' <summary>
''' The project dialogs as a user runs them: Add and Edit from the Projects list, Work Offline.
''' </summary>
Public Class ProjectDialogTests

    Public Sub New()
        Database.Ready()
    End Sub

    ''' <summary>Opens Work Offline on the active project and lets act play the user.</summary>
    Private Shared Sub Offline(ByVal active As Integer, ByVal act As Action(Of FrmOffline))
        Dim f As New FrmOffline
        f.Databind(New EventArgs.ProjectEventArgs(active))
        Ui.WhenShown(Of FrmOffline)(act)
        f.ShowDialog()
    End Sub

    <Fact>
    Public Sub WorkOfflineArchivesTheTickedProjects()
        Dim alpha As Integer = ProjectManager.Insert(New Business.Project With {.Name = "Alpha"})
        Dim beta As Integer = ProjectManager.Insert(New Business.Project With {.Name = "Beta"})
        Dim gamma As Integer = ProjectManager.Insert(New Business.Project With {.Name = "Gamma"})
        Dim archived = Function() ProjectManager.GetAllProjects.Where(Function(p) p.IsArchived).Select(Function(p) p.Name).ToArray

        ' The new database holds "My Project" already.
        Dim names As String() = Nothing, ticked As Integer() = Nothing
        Offline(beta, Sub(f)
                          names = f.clbProjects.Items.Cast(Of Object).Select(Function(i) f.clbProjects.GetItemText(i)).ToArray
                          ticked = f.clbProjects.CheckedIndices.Cast(Of Integer).ToArray
                          f.clbProjects.SetItemChecked(2, True)
                          f.btnOK.PerformClick()
                      End Sub)
        Assert.Equal({"(All)", "My Project", "Alpha", "Beta", "Gamma"}, names)
        Assert.Equal({3}, ticked)
        Assert.Equal({"Alpha", "Beta"}, archived())

        Dim okAfterUntick As Boolean = True
        Offline(gamma, Sub(f)
                           f.clbProjects.SetItemChecked(4, False)
                           okAfterUntick = f.btnOK.Enabled
                           f.clbProjects.SetItemChecked(0, True)
                           f.btnCancel.PerformClick()
                       End Sub)
        Assert.False(okAfterUntick)
        Assert.Equal({"Alpha", "Beta"}, archived())

        Offline(alpha, Sub(f)
                           f.clbProjects.SetItemChecked(0, True)
                           f.btnOK.PerformClick()
                       End Sub)
        Assert.Equal({"My Project", "Alpha", "Beta", "Gamma"}, archived())
    End Sub

End Class
