' Wraps a category record and reaches the tasks that carry its CategoryID, leaving all loading,
' updating and deleting to TaskManager. Tasks and OrderTasksBy each fetch a fresh list and keep it
' in m_TaskProxy, which is the only list RemoveAllTasks and UpdateAllTasks walk. A new instance
' holds an empty list, so one of the loaders must run first.
Imports ValriVio.Schema
Imports ValriVio.Managers

Namespace Business

    Public Class Category
        Inherits ValriVio.Models.Category

        '''<summary>
        '''Class properties
        '''</summary>
        Private m_TaskProxy As List(Of Task) = Nothing
        ''' <summary>
        ''' Queries again on every read, and the result replaces the list the bulk methods reuse.
        ''' </summary>
        Public ReadOnly Property Tasks() As List(Of Task)
            Get
                m_TaskProxy = TaskManager.GetTasksByCategoryID(CategoryID)
                Return m_TaskProxy
            End Get
        End Property


        ' Default Constructor
        Public Sub New()
            MyBase.New()
            InitializeClass()
            m_TaskProxy = New List(Of Task)
        End Sub


        ' Overloaded Constructor (full)
        Public Sub New(ByVal CategoryID As Integer, ByVal Name As String)
            Me.CategoryID = CategoryID
            Me.Name = Name
            m_TaskProxy = New List(Of Task)
        End Sub


        ' Suggested Constructor
        Public Sub New(ByVal row As CategoryRow)
            CategoryID = row.CategoryID
            Name = row.Name
            m_TaskProxy = New List(Of Task)
        End Sub

        Private Sub InitializeClass()
        End Sub


        Public Function OrderTasksBy(ByVal ColumnName As String, ByVal ASC As String) As List(Of Task)
            Dim strWhere As String = ""
            Dim strOrder As String = "ASC"
            If String.Compare(Trim(ASC), "DESC", True) = 0 Then strOrder = "DESC"
            ' For CategoryID 7, ColumnName "[Name]" and ASC " desc " this gives "[CategoryID]=7
            ' ORDER BY [Name] DESC". Any other ASC, blank included, sorts ascending, and & ""
            ' turns a Nothing column into an empty one.
            strWhere = "[CategoryID]=" & CategoryID.ToString & " ORDER BY [" & Replace(Replace(ColumnName & "", "[", ""), "]", "") & "] " & strOrder
            m_TaskProxy = TaskManager.GetTasksWhere(strWhere)
            Return m_TaskProxy
        End Function

        Public Sub RemoveTask(ByVal o As Task)
            TaskManager.Delete(o.TaskID)
        End Sub

        Public Sub RemoveAllTasks()
            m_TaskProxy.ForEach(AddressOf Me.RemoveTask)
        End Sub


        Public Sub UpdateTask(ByVal o As Task)
            TaskManager.Update(o)
        End Sub

        Public Sub UpdateAllTasks()
            m_TaskProxy.ForEach(AddressOf Me.UpdateTask)
        End Sub

        Public Overrides Function ToString() As String
            Try
                Dim result As System.Text.StringBuilder = New System.Text.StringBuilder
                result.Append("CategoryID=" & CategoryID.ToString() & "::")
                ' A Nothing Name throws here and the Catch returns an empty string; otherwise
                ' CategoryID 3 and Name "Home" give "CategoryID=3::Name=Home::".
                result.Append("Name=" & Name.ToString() & "::")
                Return result.ToString
            Catch ex As Exception
                Return ""
            End Try
        End Function

    End Class

End Namespace
