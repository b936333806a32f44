Imports ValriVio.Business
Imports ValriVio.Managers
Imports ValriVio.EventArgs

Namespace Forms.Projects
Public Class FrmAdd
    Private m_ActiveProject As New Project
    Private m_ResourceManager As New Resources.ResourceManager("ValriVio.Localize", Reflection.Assembly.GetExecutingAssembly)

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' A name of only whitespace counts as empty.
        If txtProjectName.Text.Trim <> String.Empty Then
            'All required Data is populated
            With m_ActiveProject
                .ProjectID = -1
                .Name = txtProjectName.Text.Trim
                .Description = txtDescription.Text.Trim
                .DateCreated = Date.Now
            End With
            m_ActiveProject.ProjectID = ProjectManager.Insert(m_ActiveProject)
            ' Only a positive ID returned by Insert counts as saved; zero or below keeps the
            ' dialog open.
            If m_ActiveProject.ProjectID > 0 Then
                Me.DialogResult = DialogResult.OK
            Else
                MessageBox.Show(m_ResourceManager.GetString("Unable_to_add_project"))
                ' btnOk's own DialogResult is None (Mono closes a dialog as soon as it turns OK), so
                ' only a save closes the dialog; None keeps it open after the failed save.
                Me.DialogResult = DialogResult.None
            End If
        Else
            'Required Data is not available
            Me.DialogResult = DialogResult.None
        End If
    End Sub

    Public Sub Databind(ByVal e As ProjectEventArgs)
        m_ActiveProject = e.Project
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
End Namespace
