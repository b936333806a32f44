' Keeps one lazily loaded list per business domain in shared fields, so every caller in the
' application domain sees the same lists. Each All property checks its field and, when it is
' Nothing, fills it from the matching manager's GetAll call before returning it; later reads
' return the stored list without calling the manager. Invalidate clears one field chosen by a
' Domains value, so the next read of that property reloads it. The User property stands apart: it
' stores nothing and asks DataHandler on every read.
Imports System.Collections.Generic

Namespace Common
''' <exclude />
Public Class Cache

    #Region "Field Declarations"

    ''' <summary>
    ''' Nothing means not loaded yet; each field is set only by its own property getter and reset
    ''' only by Invalidate.
    ''' </summary>
    Private Shared _Categories As List(Of ValriVio.Business.Category) = Nothing
    Private Shared _CostTypes As List(Of ValriVio.Business.CostType) = Nothing
    Private Shared _Displays As List(Of ValriVio.Business.Display) = Nothing
    Private Shared _Expenses As List(Of ValriVio.Business.Expense) = Nothing
    Private Shared _Persons As List(Of ValriVio.Business.Person) = Nothing
    Private Shared _PersonTasks As List(Of ValriVio.Business.PersonTask) = Nothing
    Private Shared _PersonTeams As List(Of ValriVio.Business.PersonTeam) = Nothing
    Private Shared _Priorities As List(Of ValriVio.Business.Priority) = Nothing
    Private Shared _Projects As List(Of ValriVio.Business.Project) = Nothing
    Private Shared _States As List(Of ValriVio.Business.State) = Nothing
    Private Shared _TaskFiles As List(Of ValriVio.Business.TaskFile) = Nothing
    Private Shared _Tasks As List(Of ValriVio.Business.Task) = Nothing
    Private Shared _Teams As List(Of ValriVio.Business.Team) = Nothing
    Private Shared _Users As List(Of ValriVio.Business.User) = Nothing

    #End Region


    #Region "Public Properties By Business Object"

    ''' <summary>
    ''' Not cached: every read calls DataHandler.GetUser, and nothing about the result is kept in
    ''' this class.
    ''' </summary>
    Public Shared ReadOnly Property [User]() As ValriVio.Business.User
        Get
            Return DataHandler.GetUser()
        End Get
    End Property

    ''' <summary>
    ''' Example: the first read finds _Categories is Nothing, calls CategoryManager.GetAllCategories
    ''' and stores the list; a second read skips the call and returns that same list until
    ''' Invalidate(Domains.Categories) clears it.
    ''' </summary>
    Public Shared ReadOnly Property AllCategories() As List(Of ValriVio.Business.Category)
        Get
            ' If the manager itself returns Nothing, the field stays Nothing, and every later read
            ' calls the manager again.
            If _Categories Is Nothing Then
                _Categories = ValriVio.Managers.CategoryManager.GetAllCategories()
            End If
            ' Returns the stored list itself, so a caller that adds to or removes from it changes
            ' what every other caller sees.
            Return _Categories
        End Get
    End Property

    Public Shared ReadOnly Property AllCostTypes() As List(Of ValriVio.Business.CostType)
        Get
            If _CostTypes Is Nothing Then
                _CostTypes = ValriVio.Managers.CostTypeManager.GetAllCostTypes()
            End If
            Return _CostTypes
        End Get
    End Property

    Public Shared ReadOnly Property AllDisplays() As List(Of ValriVio.Business.Display)
        Get
            If _Displays Is Nothing Then
                _Displays = ValriVio.Managers.DisplayManager.GetAllDisplays()
            End If
            Return _Displays
        End Get
    End Property

    Public Shared ReadOnly Property AllExpenses() As List(Of ValriVio.Business.Expense)
        Get
            If _Expenses Is Nothing Then
                _Expenses = ValriVio.Managers.ExpenseManager.GetAllExpenses()
            End If
            Return _Expenses
        End Get
    End Property

    ''' <summary>
    ''' Persons, PersonTasks and PersonTeams are cached independently; loading one does not load or
    ''' refresh the others.
    ''' </summary>
    Public Shared ReadOnly Property AllPersons() As List(Of ValriVio.Business.Person)
        Get
            If _Persons Is Nothing Then
                _Persons = ValriVio.Managers.PersonManager.GetAllPersons()
            End If
            Return _Persons
        End Get
    End Property

    Public Shared ReadOnly Property AllPersonTasks() As List(Of ValriVio.Business.PersonTask)
        Get
            If _PersonTasks Is Nothing Then
                _PersonTasks = ValriVio.Managers.PersonTaskManager.GetAllPersonTasks()
            End If
            Return _PersonTasks
        End Get
    End Property

    Public Shared ReadOnly Property AllPersonTeams() As List(Of ValriVio.Business.PersonTeam)
        Get
            If _PersonTeams Is Nothing Then
                _PersonTeams = ValriVio.Managers.PersonTeamManager.GetAllPersonTeams()
            End If
            Return _PersonTeams
        End Get
    End Property

    Public Shared ReadOnly Property AllPriorities() As List(Of ValriVio.Business.Priority)
        Get
            If _Priorities Is Nothing Then
                _Priorities = ValriVio.Managers.PriorityManager.GetAllPriorities()
            End If
            Return _Priorities
        End Get
    End Property

    Public Shared ReadOnly Property AllProjects() As List(Of ValriVio.Business.Project)
        Get
            If _Projects Is Nothing Then
                _Projects = ValriVio.Managers.ProjectManager.GetAllProjects()
            End If
            Return _Projects
        End Get
    End Property

    Public Shared ReadOnly Property AllStates() As List(Of ValriVio.Business.State)
        Get
            If _States Is Nothing Then
                _States = ValriVio.Managers.StateManager.GetAllStates()
            End If
            Return _States
        End Get
    End Property

    Public Shared ReadOnly Property AllTaskFiles() As List(Of ValriVio.Business.TaskFile)
        Get
            If _TaskFiles Is Nothing Then
                _TaskFiles = ValriVio.Managers.TaskFileManager.GetAllTaskFiles()
            End If
            Return _TaskFiles
        End Get
    End Property

    ''' <summary>
    ''' Reading AllTasks fills only _Tasks; _TaskFiles and _PersonTasks load separately through
    ''' their own properties.
    ''' </summary>
    Public Shared ReadOnly Property AllTasks() As List(Of ValriVio.Business.Task)
        Get
            If _Tasks Is Nothing Then
                _Tasks = ValriVio.Managers.TaskManager.GetAllTasks()
            End If
            Return _Tasks
        End Get
    End Property

    Public Shared ReadOnly Property AllTeams() As List(Of ValriVio.Business.Team)
        Get
            If _Teams Is Nothing Then
                _Teams = ValriVio.Managers.TeamManager.GetAllTeams()
            End If
            Return _Teams
        End Get
    End Property

    ''' <summary>
    ''' AllUsers is a cached list, unlike the User property, which is fetched fresh on each read.
    ''' </summary>
    Public Shared ReadOnly Property AllUsers() As List(Of ValriVio.Business.User)
        Get
            If _Users Is Nothing Then
                _Users = ValriVio.Managers.UserManager.GetAllUsers()
            End If
            Return _Users
        End Get
    End Property

    #End Region


    #Region "Execution Methods"

    ''' <summary>
    ''' Clears the single list chosen by domain. For example, Invalidate(Domains.Tasks) sets _Tasks
    ''' to Nothing so the next AllTasks read calls TaskManager.GetAllTasks again, while the other
    ''' lists keep their contents. Until a domain is invalidated, readers keep getting the list
    ''' loaded before any later data change.
    ''' </summary>
    Public Shared Sub Invalidate(ByVal domain As Domains)

        ' There is no Case Else, so a Domains value not listed here changes nothing.
        Select Case domain
            Case Domains.Categories
                _Categories = Nothing
            Case Domains.CostTypes
                _CostTypes = Nothing
            Case Domains.Displays
                _Displays = Nothing
            Case Domains.Expenses
                _Expenses = Nothing
            Case Domains.Persons
                _Persons = Nothing
            Case Domains.PersonTasks
                _PersonTasks = Nothing
            Case Domains.PersonTeams
                _PersonTeams = Nothing
            Case Domains.Priorities
                _Priorities = Nothing
            Case Domains.Projects
                _Projects = Nothing
            Case Domains.States
                _States = Nothing
            Case Domains.TaskFiles
                _TaskFiles = Nothing
            ' Clearing Tasks leaves _TaskFiles and _PersonTasks cached; invalidate those domains
            ' separately when their data changes too.
            Case Domains.Tasks
                _Tasks = Nothing
            Case Domains.Teams
                _Teams = Nothing
            Case Domains.Users
                _Users = Nothing
        End Select

    End Sub

    #End Region

End Class
End Namespace
