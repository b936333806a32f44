' A dialog lists cached projects in a checked list and, on OK, marks the ticked ones as archived
' through ProjectManager. Databind must run before the form loads, because Load reads the stored
' project to pre-tick it. Index 0 holds an "(All)" entry. ItemCheck keeps "(All)" and single
' projects mutually exclusive, and enables OK only while something is ticked.
Imports ValriVio.Business

Public Class FrmOffline

    Private m_ActiveProject As Project

    ''' <summary>
    ''' Pairs a display name with a project ID so list items can be mapped back to projects.
    ''' </summary>
    Private Class ProjectNameAndID

        Private m_Name As String
        Private m_ID As Integer

        Public Sub New(ByVal projectName As String, ByVal projectID As Integer)
            m_Name = projectName
            m_ID = projectID
        End Sub

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = value
            End Set
        End Property

        Public Property ID() As Integer
            Get
                Return m_ID
            End Get
            Set(ByVal value As Integer)
                m_ID = value
            End Set
        End Property

    End Class

    Private Const SelectAll As String = "(All)"

    Private Sub FrmOffline_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.clbProjects.DisplayMember = "Name"
        ' ID -1 marks the "(All)" row, which stays at index 0; btnOK_Click starts its loop at 1 to
        ' skip it.
        Me.clbProjects.Items.Add(New ProjectNameAndID(SelectAll, -1), False)
        For Each CurrentProject As Business.Project In Common.Cache.AllProjects
            If CurrentProject.ProjectID = m_ActiveProject.ProjectID Then
                Me.clbProjects.Items.Add(New ProjectNameAndID(CurrentProject.Name, CurrentProject.ProjectID), True)
            Else
                Me.clbProjects.Items.Add(New ProjectNameAndID(CurrentProject.Name, CurrentProject.ProjectID), False)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Stores the project to pre-tick; call it before showing the form.
    ''' </summary>
    Public Sub Databind(ByVal e As EventArgs.ProjectEventArgs)
        m_ActiveProject = e.Project
    End Sub


    Private Sub clbProjects_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles clbProjects.ItemCheck

        Dim index As Integer

        ' ItemCheck fires before the state changes, and SetItemCheckState raises it again
        ' re-entrantly.
        If e.Index = 0 AndAlso e.NewValue = CheckState.Checked Then

            ' A copy: each untick changes CheckedIndices, which Mono won't go on enumerating.
            For Each index In New ArrayList(Me.clbProjects.CheckedIndices)
                If index <> 0 Then Me.clbProjects.SetItemCheckState(index, CheckState.Unchecked)
            Next

            ' Setting this last matters: if project 3 alone was ticked, unticking it re-enters
            ' with one checked item and disables OK, and this line turns it back on.
            Me.btnOK.Enabled = True
        ElseIf e.Index <> 0 AndAlso e.NewValue = CheckState.Checked Then

            Me.clbProjects.SetItemCheckState(0, CheckState.Unchecked)
            ' Likewise, unticking a lone "(All)" re-enters and disables OK first.
            Me.btnOK.Enabled = True
        Else
            'User is unchecking something
            If Me.clbProjects.CheckedItems.Count = 1 Then
                ' Last item was just unchecked
                Me.btnOK.Enabled = False
            End If

        End If


    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Me.clbProjects.CheckedItems.Count > 0 Then
            Dim selectAllEncountered As Boolean = False
            For i As Integer = 1 To Me.clbProjects.Items.Count - 1

                ' CheckState values combine bitwise and nonzero means True, so project i is
                ' archived when it or "(All)" is ticked.
                If Me.clbProjects.GetItemCheckState(i) Or Me.clbProjects.GetItemCheckState(0) Then
                    ' Archive the selected projects.
                    If selectAllEncountered Then
                        selectAllEncountered = False
                    Else
                        Dim projectId As Integer = CType(Me.clbProjects.Items(i), ProjectNameAndID).ID
                        ' Reloads the project by key and saves it with IsArchived set.
                        Dim selectedProject As Project = Managers.ProjectManager.GetByPrimaryKey(projectId)
                        selectedProject.IsArchived = True
                        Managers.ProjectManager.Update(selectedProject)
                    End If
                End If
            Next
        End If
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
