' Wraps a display record and reaches the projects that carry its DisplayID, with all loading,
' updating and deleting done by ProjectManager. Projects and OrderProjectsBy each replace
' m_ProjectProxy with a freshly queried list. RemoveAllProjects and UpdateAllProjects then walk
' whatever list was stored last. Until one of those loaders runs, the stored list is the empty one
' the constructors create.
Imports ValriVio.Schema
Imports ValriVio.Managers

Namespace Business

    Public Class Display
        Inherits ValriVio.Models.Display

        '''<summary>
        '''Class properties
        '''</summary>
        Private m_ProjectProxy As List(Of Project) = Nothing
        ''' <summary>
        ''' Each read runs the query again and overwrites the list the bulk methods use.
        ''' </summary>
        Public ReadOnly Property Projects() As List(Of Project)
            Get
                m_ProjectProxy = ProjectManager.GetProjectsByDisplayID(DisplayID)
                Return m_ProjectProxy
            End Get
        End Property


        ' Default Constructor
        Public Sub New()
            MyBase.New()
            InitializeClass()
            m_ProjectProxy = New List(Of Project)
        End Sub


        ' Overloaded Constructor (full)
        Public Sub New(ByVal DisplayID As Integer, ByVal Description As String, ByVal Name As String)
            Me.DisplayID = DisplayID
            Me.Description = Description
            Me.Name = Name
            m_ProjectProxy = New List(Of Project)
        End Sub


        ' Suggested Constructor
        Public Sub New(ByVal row As DisplayRow)
            DisplayID = row.DisplayID
            Description = row.Description
            Name = row.Name
            m_ProjectProxy = New List(Of Project)
        End Sub

        Private Sub InitializeClass()
        End Sub


        Public Function OrderProjectsBy(ByVal ColumnName As String, ByVal ASC As String) As List(Of Project)
            Dim strWhere As String = ""
            Dim strOrder As String = "ASC"
            If String.Compare(Trim(ASC), "DESC", True) = 0 Then strOrder = "DESC"
            ' With DisplayID 4, ColumnName "Name]" and ASC "asc" the clause is "[DisplayID]=4
            ' ORDER BY [Name] ASC"; only a trimmed, case-insensitive "DESC" flips the order.
            strWhere = "[DisplayID]=" & DisplayID.ToString & " ORDER BY [" & Replace(Replace(ColumnName & "", "[", ""), "]", "") & "] " & strOrder
            m_ProjectProxy = ProjectManager.GetProjectsWhere(strWhere)
            Return m_ProjectProxy
        End Function

        Public Sub RemoveProject(ByVal o As Project)
            ProjectManager.Delete(o.ProjectID)
        End Sub

        Public Sub RemoveAllProjects()
            m_ProjectProxy.ForEach(AddressOf Me.RemoveProject)
        End Sub


        Public Sub UpdateProject(ByVal o As Project)
            ProjectManager.Update(o)
        End Sub

        ''' <summary>
        ''' Sends each stored project back through ProjectManager.Update one at a time, in list
        ''' order.
        ''' </summary>
        Public Sub UpdateAllProjects()
            m_ProjectProxy.ForEach(AddressOf Me.UpdateProject)
        End Sub

        Public Overrides Function ToString() As String
            Try
                Dim result As System.Text.StringBuilder = New System.Text.StringBuilder
                result.Append("DisplayID=" & DisplayID.ToString() & "::")
                ' Description and Name are both dereferenced, so either being Nothing sends
                ' control to the Catch and an empty string.
                result.Append("Description=" & Description.ToString() & "::")
                result.Append("Name=" & Name.ToString() & "::")
                Return result.ToString
            Catch ex As Exception
                Return ""
            End Try
        End Function

    End Class

End Namespace
