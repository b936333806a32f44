Imports ValriVio.Managers
Imports ValriVio.EventArgs

Namespace Forms.Projects
Public Class FrmEdit

    ' resources
    Private m_ResourceManager As New System.Resources.ResourceManager("ValriVio.Localize", System.Reflection.Assembly.GetExecutingAssembly)

    ' variables
    Private m_ActiveProject As Business.Project

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " --- overrides --- "

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' in order to check that the user took the time to input the name, we would rather rely on
        ' a string comparison as opposed to checking length
        If Not txtProjectName.Text.Trim = String.Empty Then

            ' the opened project takes the new name and description
            Dim project As Business.Project = m_ActiveProject
            With project
                .Name = txtProjectName.Text.Trim
                .Description = txtDescription.Text.Trim
            End With

            ' update this object into the database
            ProjectManager.Update(project)

            ' Update gives no return value, so success is judged only by the opened project's
            ' ProjectID being positive.
            If (project.ProjectID > 0) Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                MessageBox.Show(m_ResourceManager.GetString("Unable_to_add_project"))
                ' btnOk's own DialogResult is None (Mono closes a dialog as soon as it turns OK), so
                ' only a save closes the dialog; None keeps it open.
                Me.DialogResult = Windows.Forms.DialogResult.None
            End If
        Else
            ' A blank or whitespace-only name also keeps the dialog open, with no message.
            Me.DialogResult = Windows.Forms.DialogResult.None
        End If
    End Sub

    Public Sub Databind(ByVal e As ProjectEventArgs)
        m_ActiveProject = e.Project
        txtProjectName.Text = m_ActiveProject.Name
        txtDescription.Text = m_ActiveProject.Description
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

End Class
End Namespace
