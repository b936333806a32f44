' Wraps a task record and links it in both directions. Category, Priority, Project, State, User
' and the parent Task are looked up from their IDs on first read and then cached. Children,
' Expenses, PersonTasks and TaskFiles run a new query on every read. Each of the last three lists
' has an OrderXBy method with a chosen sort, plus a RemoveAll and UpdateAll pair that walk
' whatever the matching proxy list last held. Children has no such methods.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Business

    Public Class Task
        Inherits ValriVio.Models.Task

#Region "Member Variables"
        'Foreign object references
        Private m_Category As Category
        Private m_Priority As Priority
        Private m_Project As Project
        Private m_State As State
        Private m_User As User
        ''' <summary>
        ''' Cached parent task. A ParentID of zero or less skips the lookup, so a top-level task
        ''' keeps this Nothing.
        ''' </summary>
        Private m_Parent As Task
        'Lists
        Private m_ExpenseProxy As List(Of Expense) = Nothing
        Private m_PersonTaskProxy As List(Of PersonTask) = Nothing
        Private m_TaskFileProxy As List(Of TaskFile) = Nothing
        ''' <summary>
        ''' The constructors do not create this list, unlike the other three, so it stays Nothing
        ''' until Children is first read.
        ''' </summary>
        Private m_TaskChildrenProxy As List(Of Task) = Nothing
#End Region

#Region "Constructors"
        Public Sub New()
            Call Me.InitializeClass()
            m_ExpenseProxy = New List(Of Expense)()
            m_PersonTaskProxy = New List(Of PersonTask)()
            m_TaskFileProxy = New List(Of TaskFile)()
        End Sub

        ''' <summary>
        ''' The parameter names match the inherited properties, so MyBase is required; without it
        ''' each line would assign a parameter to itself.
        ''' </summary>
        Public Sub New(ByVal TaskID As Integer, ByVal CategoryID As Integer, ByVal Comments As String, ByVal DateCompleted As DateTime, ByVal DateModified As DateTime, ByVal Datestamp As DateTime, ByVal Description As String, ByVal DueDate As DateTime, ByVal Duration As Double, ByVal EstimatedHours As Double, ByVal IsDeleted As Boolean, ByVal Name As String, ByVal Number As String, ByVal ParentID As Integer, ByVal PriorityID As Integer, ByVal Progress As Double, ByVal ProjectID As Integer, ByVal Risk As Integer, ByVal StartDate As DateTime, ByVal StateID As Integer, ByVal Summary As String, ByVal UserID As Integer)

            MyBase.TaskID = TaskID
            MyBase.CategoryID = CategoryID
            MyBase.Comments = Comments
            MyBase.DateCompleted = DateCompleted
            MyBase.DateModified = DateModified
            MyBase.Datestamp = Datestamp
            MyBase.Description = Description
            MyBase.DueDate = DueDate
            MyBase.Duration = Duration
            MyBase.EstimatedHours = EstimatedHours
            MyBase.IsDeleted = IsDeleted
            MyBase.Name = Name
            MyBase.Number = Number
            MyBase.ParentID = ParentID
            MyBase.PriorityID = PriorityID
            MyBase.Progress = Progress
            MyBase.ProjectID = ProjectID
            MyBase.Risk = Risk
            MyBase.StartDate = StartDate
            MyBase.StateID = StateID
            MyBase.Summary = Summary
            MyBase.UserID = UserID

            m_ExpenseProxy = New List(Of Expense)()
            m_PersonTaskProxy = New List(Of PersonTask)()
            m_TaskFileProxy = New List(Of TaskFile)()
        End Sub

        ''' <summary>
        ''' Copies all 22 fields from the schema row. Unlike the parameterless constructor, it does
        ''' not call InitializeClass.
        ''' </summary>
        Public Sub New(ByVal row As ValriVio.Schema.TaskRow)
            TaskID = row.TaskID
            CategoryID = row.CategoryID
            Comments = row.Comments
            DateCompleted = row.DateCompleted
            DateModified = row.DateModified
            Datestamp = row.Datestamp
            Description = row.Description
            DueDate = row.DueDate
            Duration = row.Duration
            EstimatedHours = row.EstimatedHours
            IsDeleted = row.IsDeleted
            Name = row.Name
            Number = row.Number
            ParentID = row.ParentID
            PriorityID = row.PriorityID
            Progress = row.Progress
            ProjectID = row.ProjectID
            Risk = row.Risk
            StartDate = row.StartDate
            StateID = row.StateID
            Summary = row.Summary
            UserID = row.UserID

            m_ExpenseProxy = New List(Of Expense)()
            m_PersonTaskProxy = New List(Of PersonTask)()
            m_TaskFileProxy = New List(Of TaskFile)()
        End Sub
#End Region

#Region "Public Properties"
        Public Property Category() As Category
            Get
                ' All six references follow this pattern. The lookup runs only while the field is
                ' Nothing and only when the ID is above zero. A Nothing result is not kept, so
                ' each later read repeats the check and the lookup.
                If (Me.m_Category Is Nothing) Then Call Me.LazyLoadCategory()
                Return Me.m_Category
            End Get
            Set(ByVal value As Category)
                ' Assigning does not change CategoryID, and the getter will not reload while a
                ' value is held. Setting Nothing forces a reload from CategoryID on the next read.
                Me.m_Category = value
            End Set
        End Property

        Public Property Priority() As Priority
            Get
                If (Me.m_Priority Is Nothing) Then Call Me.LazyLoadPriority()
                Return Me.m_Priority
            End Get
            Set(ByVal value As Priority)
                Me.m_Priority = value
            End Set
        End Property

        Public Property Project() As Project
            Get
                If (Me.m_Project Is Nothing) Then Call Me.LazyLoadProject()
                Return Me.m_Project
            End Get
            Set(ByVal value As Project)
                Me.m_Project = value
            End Set
        End Property

        Public Property State() As State
            Get
                If (Me.m_State Is Nothing) Then Call Me.LazyLoadState()
                Return Me.m_State
            End Get
            Set(ByVal value As State)
                Me.m_State = value
            End Set
        End Property

        Public Property User() As User
            Get
                If (Me.m_User Is Nothing) Then Call Me.LazyLoadUser()
                Return Me.m_User
            End Get
            Set(ByVal value As User)
                Me.m_User = value
            End Set
        End Property

        Public Property Parent() As Task
            Get
                ' Only one level is loaded. Reaching the root costs one GetByPrimaryKey call per
                ' level, each made as an ancestor's Parent is read.
                If (Me.m_Parent Is Nothing) Then Call Me.LazyLoadParent()
                Return Me.m_Parent
            End Get
            Set(ByVal value As Task)
                Me.m_Parent = value
            End Set
        End Property

        Public ReadOnly Property Children() As List(Of Task)
            Get
                ' Runs a new query by this task's own TaskID on every read. It shows stored
                ' ParentID values, not Parent objects assigned in memory.
                Me.m_TaskChildrenProxy = ValriVio.Managers.TaskManager.GetTasksByParentID(TaskID)
                Return Me.m_TaskChildrenProxy
            End Get
        End Property

        Public ReadOnly Property Expenses() As List(Of Expense)
            Get
                ' Each read replaces m_ExpenseProxy, which is the list RemoveAllExpenses and
                ' UpdateAllExpenses act on.
                Me.m_ExpenseProxy = ValriVio.Managers.ExpenseManager.GetExpensesByTaskID(TaskID)
                Return Me.m_ExpenseProxy
            End Get
        End Property

        Public ReadOnly Property PersonTasks() As List(Of PersonTask)
            Get
                Me.m_PersonTaskProxy = ValriVio.Managers.PersonTaskManager.GetPersonTasksByTaskID(TaskID)
                Return Me.m_PersonTaskProxy
            End Get
        End Property

        Public ReadOnly Property TaskFiles() As List(Of TaskFile)
            Get
                Me.m_TaskFileProxy = ValriVio.Managers.TaskFileManager.GetTaskFilesByTaskID(TaskID)
                Return Me.m_TaskFileProxy
            End Get
        End Property
#End Region

#Region "Class Methods"
        Private Sub InitializeClass()
        End Sub


        Public Function OrderExpensesBy(ByVal ColumnName As String, ByVal ASC As String) As List(Of Expense)
            Dim s As String = ""
            ' Appending an empty string turns Nothing into an empty string, which fails because +
            ' needs one character. Only word characters, brackets and dots pass; otherwise the
            ' sort falls back to [TaskID].
            If Not Regex.IsMatch(ColumnName & "", "^[\w\[\]\.]+$") Then ColumnName = "[TaskID]"
            ' Accepts ASC or DESC in any letter case, or empty. Anything else becomes empty, so no
            ' direction is written.
            If Not Regex.IsMatch(ASC & "", "^(?i:ASC|DESC)?$") Then ASC = ""
            ' Example: TaskID 15, ColumnName "[ExpenseID]" and ASC "DESC" give "[TaskID]=15 ORDER
            ' BY [ExpenseID] DESC". With ASC "down", the direction is dropped and the text ends in
            ' a space.
            s = "[TaskID]=" & TaskID.ToString & " ORDER BY " & ColumnName & " " & ASC
            Me.m_ExpenseProxy = ValriVio.Managers.ExpenseManager.GetExpensesWhere(s)
            Return Me.m_ExpenseProxy
        End Function


        Public Function OrderPersonTasksBy(ByVal ColumnName As String, ByVal ASC As String) As List(Of PersonTask)
            Dim s As String = ""
            If Not Regex.IsMatch(ColumnName & "", "^[\w\[\]\.]+$") Then ColumnName = "[TaskID]"
            If Not Regex.IsMatch(ASC & "", "^(?i:ASC|DESC)?$") Then ASC = ""
            s = "[TaskID]=" & TaskID.ToString & " ORDER BY " & ColumnName & " " & ASC
            ' Uses the same filter and checks as OrderExpensesBy. The result replaces
            ' m_PersonTaskProxy for the bulk methods.
            Me.m_PersonTaskProxy = ValriVio.Managers.PersonTaskManager.GetPersonTasksWhere(s)
            Return Me.m_PersonTaskProxy
        End Function


        Public Function OrderTaskFilesBy(ByVal ColumnName As String, ByVal ASC As String) As List(Of TaskFile)
            Dim s As String = ""
            If Not Regex.IsMatch(ColumnName & "", "^[\w\[\]\.]+$") Then ColumnName = "[TaskID]"
            If Not Regex.IsMatch(ASC & "", "^(?i:ASC|DESC)?$") Then ASC = ""
            s = "[TaskID]=" & TaskID.ToString & " ORDER BY " & ColumnName & " " & ASC
            Me.m_TaskFileProxy = ValriVio.Managers.TaskFileManager.GetTaskFilesWhere(s)
            Return Me.m_TaskFileProxy
        End Function


        Public Sub RemoveExpense(ByVal o As Expense)
            ' Deletes by ExpenseID only. m_ExpenseProxy still holds the object, so a later
            ' UpdateAllExpenses would pass it to Update.
            ValriVio.Managers.ExpenseManager.Delete(o.ExpenseID)
        End Sub


        Public Sub RemoveAllExpenses()
            ' Acts on the list from the last Expenses read or OrderExpensesBy call. Before either,
            ' it is the constructor's empty list and nothing is removed.
            m_ExpenseProxy.ForEach(AddressOf RemoveExpense)
        End Sub


        Public Sub UpdateExpense(ByVal o As Expense)
            ValriVio.Managers.ExpenseManager.Update(o)
        End Sub

        Public Sub UpdateAllExpenses()
            ' Expenses returns the same list it caches, so changes a caller makes to those objects
            ' are what this writes back.
            m_ExpenseProxy.ForEach(AddressOf UpdateExpense)
        End Sub


        Public Sub RemovePersonTask(ByVal o As PersonTask)
            ValriVio.Managers.PersonTaskManager.Delete(o.PersonTaskID)
        End Sub


        Public Sub RemoveAllPersonTasks()
            ' The same rule applies: fill m_PersonTaskProxy through PersonTasks or
            ' OrderPersonTasksBy first.
            m_PersonTaskProxy.ForEach(AddressOf RemovePersonTask)
        End Sub


        Public Sub UpdatePersonTask(ByVal o As PersonTask)
            ValriVio.Managers.PersonTaskManager.Update(o)
        End Sub

        Public Sub UpdateAllPersonTasks()
            m_PersonTaskProxy.ForEach(AddressOf UpdatePersonTask)
        End Sub


        Public Sub RemoveTaskFile(ByVal o As TaskFile)
            ValriVio.Managers.TaskFileManager.Delete(o.TaskFileID)
        End Sub


        Public Sub RemoveAllTaskFiles()
            ' The same rule applies to task files: read TaskFiles or call OrderTaskFilesBy first.
            m_TaskFileProxy.ForEach(AddressOf RemoveTaskFile)
        End Sub


        Public Sub UpdateTaskFile(ByVal o As TaskFile)
            ValriVio.Managers.TaskFileManager.Update(o)
        End Sub

        Public Sub UpdateAllTaskFiles()
            m_TaskFileProxy.ForEach(AddressOf UpdateTaskFile)
        End Sub



        Private Sub LazyLoadCategory()
            If (CategoryID > 0) Then Me.m_Category = ValriVio.Managers.CategoryManager.GetByPrimaryKey(CategoryID)
        End Sub

        Private Sub LazyLoadPriority()
            If (PriorityID > 0) Then Me.m_Priority = ValriVio.Managers.PriorityManager.GetByPrimaryKey(PriorityID)
        End Sub

        Private Sub LazyLoadProject()
            If (ProjectID > 0) Then Me.m_Project = ValriVio.Managers.ProjectManager.GetByPrimaryKey(ProjectID)
        End Sub

        Private Sub LazyLoadState()
            If (StateID > 0) Then Me.m_State = ValriVio.Managers.StateManager.GetByPrimaryKey(StateID)
        End Sub

        Private Sub LazyLoadUser()
            If (UserID > 0) Then Me.m_User = ValriVio.Managers.UserManager.GetByPrimaryKey(UserID)
        End Sub

        Private Sub LazyLoadParent()
            If (ParentID > 0) Then Me.m_Parent = ValriVio.Managers.TaskManager.GetByPrimaryKey(ParentID)
        End Sub

        Public Overrides Function ToString() As String
            ' Pairs end in "::", including the last. A Nothing among Comments, Description, Name,
            ' Number or Summary throws on ToString, and the catch returns an empty string for the
            ' whole result.
            Try
                Dim sb As New StringBuilder()
                sb.Append("TaskID=" & TaskID.ToString & "::")
                sb.Append("CategoryID=" & CategoryID.ToString & "::")
                sb.Append("Comments=" & Comments.ToString & "::")
                sb.Append("DateCompleted=" & DateCompleted.ToString & "::")
                sb.Append("DateModified=" & DateModified.ToString & "::")
                sb.Append("Datestamp=" & Datestamp.ToString & "::")
                sb.Append("Description=" & Description.ToString & "::")
                sb.Append("DueDate=" & DueDate.ToString & "::")
                sb.Append("Duration=" & Duration.ToString & "::")
                sb.Append("EstimatedHours=" & EstimatedHours.ToString & "::")
                sb.Append("IsDeleted=" & IsDeleted.ToString & "::")
                sb.Append("Name=" & Name.ToString & "::")
                sb.Append("Number=" & Number.ToString & "::")
                sb.Append("ParentID=" & ParentID.ToString & "::")
                sb.Append("PriorityID=" & PriorityID.ToString & "::")
                sb.Append("Progress=" & Progress.ToString & "::")
                sb.Append("ProjectID=" & ProjectID.ToString & "::")
                sb.Append("Risk=" & Risk.ToString & "::")
                sb.Append("StartDate=" & StartDate.ToString & "::")
                sb.Append("StateID=" & StateID.ToString & "::")
                sb.Append("Summary=" & Summary.ToString & "::")
                sb.Append("UserID=" & UserID.ToString & "::")
                Return sb.ToString()
            Catch ex As Exception
                Return ""
            End Try
        End Function

#End Region

    End Class

End Namespace
