' Gives each test a fresh database, then checks the manager, cache, event-args and credential
' layers against it. The DatabaseTests constructor calls Database.Ready, so tests never see each
' other's rows. Ready clears the caches and the stored user because both outlive a single test.
' The tests depend on seeded rows: five states, three priorities, user 1 "admin" and project 1 "My
' Project". Task counts start at zero.
Imports System.IO
Imports ValriVio.Common
Imports ValriVio.Managers

''' <summary>
''' The database for every test that needs one: Ready() joins Servers.Server to the core library
''' (once per process) and points the SQL Server stand-in at a fresh database file in a new temp
''' folder, made from dbTeam.sql on first use, with the caches emptied.
''' </summary>
Public Module Database

    ''' <summary>
    ''' Set only after Initialize returns, so if Initialize throws, the next Ready call tries again.
    ''' </summary>
    Private m_Joined As Boolean
    ''' <summary>
    ''' The previous call's folder, or Nothing before the first call. It is deleted on the next
    ''' call, so only one test folder exists at a time.
    ''' </summary>
    Private m_Folder As String

    Public Sub Ready()
        If Not m_Joined Then Servers.Server.Initialize()
        m_Joined = True
        ' The recursive delete removes the previous database file along with its folder.
        If m_Folder IsNot Nothing Then Directory.Delete(m_Folder, True)
        ' A random file name under the temp path gives a new folder name for each test.
        m_Folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(m_Folder)
        ' This key moves the data to the new folder. The trailing separator keeps a file name
        ' appended to it inside that folder.
        AppDomain.CurrentDomain.SetData("DataDirectory", m_Folder & Path.DirectorySeparatorChar)
        ' Walking every Domains value covers new members automatically, so no cached list from the
        ' previous database survives.
        For Each d As Domains In [Enum].GetValues(GetType(Domains))
            Cache.Invalidate(d)
        Next
        ' Clears any sign-in left by an earlier test. CurrentUser must start as Nothing for the
        ' credential test.
        MyCache.StoreUser(Nothing)
    End Sub

End Module

Public Class DatabaseTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so Ready runs before each one.
    ''' </summary>
    Public Sub New()
        Database.Ready()
    End Sub

    <Fact>
    Public Sub TaskRoundTripsThroughItsManager()
        ' Each call below opens its own connection, so every read is the next connection's.
        Dim task As New Business.Task With {.Summary = "It's done", .Datestamp = #12/31/2009 11:00:00 PM#, .IsDeleted = True, .Progress = 12.5}
        ' Insert returns the new key, and a positive value shows a row was written.
        Dim id As Integer = TaskManager.Insert(task)
        Assert.True(id > 0)
        Dim back As Business.Task = TaskManager.GetByPrimaryKey(id)
        Assert.Equal("It's done", back.Summary)
        ' Compared exactly, so the time of day must survive storage.
        Assert.Equal(#12/31/2009 11:00:00 PM#, back.Datestamp)
        Assert.True(back.IsDeleted)
        ' 12.5 is exact in binary, so Equal needs no tolerance.
        Assert.Equal(12.5, back.Progress)

        back.Summary = "Reopened"
        back.IsDeleted = False
        TaskManager.Update(back)
        ' This date falls between the two ranges checked by CountByDate below.
        Dim second As Integer = TaskManager.Insert(New Business.Task With {.Summary = "Next", .Datestamp = #1/2/2010#})
        ' Filters are raw WHERE fragments joined to the id. IsDeleted is compared with the text
        ' 'False', and Single fails unless exactly one row matches.
        Assert.Equal("Reopened", TaskManager.GetTasksWhere("[IsDeleted]='False' AND [TaskID]=" & id).Single.Summary)
        Assert.Equal("Next", TaskManager.GetTaskTableWhere("[TaskID]=" & second).Item(0).Summary)
        ' Two tasks means the seed data holds none.
        Assert.Equal(2, TaskManager.GetAllTasks.Count)
        Assert.Equal(2, TaskManager.Count)
        ' Only "Next" (1/2/2010) falls in 1/1–1/3. Widening the range to start at 12/31/2009
        ' midnight also takes the 11 PM task, giving 2.
        Assert.Equal(1, TaskManager.CountByDate(#1/1/2010#, #1/3/2010#))
        Assert.Equal(2, TaskManager.CountByDate(#12/31/2009#, #1/3/2010#))

        TaskManager.Delete(id)
        TaskManager.DeleteWhere("[Summary]='Next'")
        ' Zero shows that the delete by key and the delete by filter each removed their row.
        Assert.Equal(0, TaskManager.Count)
    End Sub

    <Fact>
    Public Sub EveryKindKeepsItsRecordsAndRelatedLists()
        ' Each key returned here becomes a foreign key in a later insert, so the order of inserts
        ' matters.
        Dim task As Integer = TaskManager.Insert(New Business.Task With {.Summary = "Task"})
        Dim cost As Integer = CostTypeManager.Insert(New Business.CostType With {.Name = "Travel"})
        Dim expense As Integer = ExpenseManager.Insert(New Business.Expense With {.Name = "Train", .Amount = 9.5, .CostTypeID = cost, .TaskID = task})
        Dim person As Integer = PersonManager.Insert(New Business.Person With {.Name = "Ann"})
        Dim team As Integer = TeamManager.Insert(New Business.Team With {.Name = "Blue", .Description = "d"})
        PersonTaskManager.Insert(New Business.PersonTask With {.Name = "pt", .PersonID = person, .TaskID = task})
        PersonTeamManager.Insert(New Business.PersonTeam With {.Name = "pm", .PersonID = person, .TeamID = team})
        TaskFileManager.Insert(New Business.TaskFile With {.Name = "spec", .FileURL = "/tmp/spec.txt", .TaskID = task})

        ' Each line inserts a row, reads it back by the returned key and compares the name.
        Assert.Equal("Bug", CategoryManager.GetByPrimaryKey(CategoryManager.Insert(New Business.Category With {.Name = "Bug"})).Name)
        Assert.Equal("Wall", DisplayManager.GetByPrimaryKey(DisplayManager.Insert(New Business.Display With {.Name = "Wall", .Description = "d"})).Name)
        Assert.Equal("Low", PriorityManager.GetByPrimaryKey(PriorityManager.Insert(New Business.Priority With {.Name = "Low"})).Name)
        Assert.Equal("Held", StateManager.GetByPrimaryKey(StateManager.Insert(New Business.State With {.Name = "Held"})).Name)
        Assert.Equal("Side", ProjectManager.GetByPrimaryKey(ProjectManager.Insert(New Business.Project With {.Name = "Side"})).Name)
        Assert.Equal("bob", UserManager.GetByPrimaryKey(UserManager.Insert(New Business.User With {.Name = "bob"})).Name)
        Assert.Equal(9.5, ExpenseManager.GetByPrimaryKey(expense).Amount)
        Assert.Equal("Train", CostTypeManager.GetExpenses(CostTypeManager.GetByPrimaryKey(cost)).Single.Name)
        Dim t As Business.Task = TaskManager.GetByPrimaryKey(task)
        Assert.Equal("Train", TaskManager.GetExpenses(t).Single.Name)
        Assert.Equal(person, TaskManager.GetPersonTasks(t).Single.PersonID)
        Assert.Equal("/tmp/spec.txt", TaskManager.GetTaskFiles(t).Single.FileURL)
        Assert.Equal(team, PersonTeamManager.GetPersonTeamsByPersonID(person).Single.TeamID)
        ' The first task sets no UserID, yet the test expects it under user 1.
        Assert.Equal("Task", UserManager.GetTasks(UserManager.GetByPrimaryKey(1)).Single.Summary)
    End Sub

    <Fact>
    Public Sub CacheLoadsOnceUntilInvalidatedAndKnowsTheSignedInUser()
        Dim states As List(Of Business.State) = Cache.AllStates
        Assert.Equal({"Open", "Closed", "Deferred", "In Progress", "Completed"}, states.Select(Function(s) s.Name))
        Assert.Equal({"Major", "Medium", "Minor"}, Cache.AllPriorities.Select(Function(p) p.Name))
        StateManager.Insert(New Business.State With {.Name = "Held"})
        ' The State inserted above is not seen yet: until invalidated, the cache hands back the
        ' same list instance.
        Assert.Same(states, Cache.AllStates)
        Cache.Invalidate(Domains.States)
        ' After invalidation the list reloads: five seeded states plus "Held" makes 6.
        Assert.Equal(6, Cache.AllStates.Count)

        ' Ready stored no user, yet Cache.User is expected to give admin without a login.
        Assert.Equal("admin", Cache.User.Name)
        Assert.Equal(1, Cache.User.UserID)
    End Sub

    <Fact>
    Public Sub TaskAndProjectReachTheirRelatedRecords()
        ' The test expects StateID 4 to be "In Progress" and PriorityID 2 to be "Medium", which
        ' are the fourth and second names in the cache test's seed order.
        Dim parent As Integer = TaskManager.Insert(New Business.Task With {.Summary = "Parent", .ProjectID = 1, .StateID = 4, .PriorityID = 2, .UserID = 1})
        TaskManager.Insert(New Business.Task With {.Summary = "Child", .ProjectID = 1, .ParentID = parent})
        Dim task As Business.Task = TaskManager.GetByPrimaryKey(parent)
        Assert.Equal("My Project", task.Project.Name)
        Assert.Equal("In Progress", task.State.Name)
        Assert.Equal("Medium", task.Priority.Name)
        Assert.Equal("admin", task.User.Name)
        ' No CategoryID is set, yet "General" is expected.
        Assert.Equal("General", task.Category.Name)
        Assert.Equal("Child", task.Children.Single.Summary)
        ' The child's Parent link leads back to the task it was loaded from.
        Assert.Equal("Parent", task.Children.Single.Parent.Summary)

        Dim project As Business.Project = ProjectManager.GetByPrimaryKey(1)
        Assert.Equal("Default", project.Display.Name)
        Assert.Equal("My Team", project.Team.Name)
        ' Both inserted tasks use ProjectID 1, and the seed has no tasks, hence 2.
        Assert.Equal(2, project.Tasks.Count)
        project.RemoveAllTasks()
        Assert.Empty(project.Tasks)
    End Sub

    <Fact>
    Public Sub EventArgsFromAnIdLoadTheRecordAndItsFilter()
        Dim id As Integer = TaskManager.Insert(New Business.Task With {.Summary = "Found"})
        Dim e As New EventArgs.TaskEventArgs(id)
        Assert.Equal("Found", e.Task.Summary)
        ' Filter has the same WHERE-fragment form that GetTasksWhere takes.
        Assert.Equal("[TaskID]=" & id, e.Filter)
        Dim p As New EventArgs.ProjectEventArgs(1)
        Assert.Equal("My Project", p.Project.Name)
        Assert.Equal("[ProjectID]=1", p.Filter)
    End Sub

    <Fact>
    Public Sub CredentialsLogInOnlyWithTheRightPassword()
        ' A matching name and password returns the user and also stores it as MyCache.CurrentUser.
        Dim user As Business.User = UserManager.GetCredentials("admin", "admin")
        Assert.Equal(1, user.UserID)
        Assert.True(user.IsAdministrator)
        Assert.Equal("admin", MyCache.CurrentUser.Name)

        ' No row matches, so the handler answers nothing and no user comes back.
        MyCache.StoreUser(Nothing)
        Assert.Null(UserManager.GetCredentials("admin", "wrong"))
        Assert.Null(MyCache.CurrentUser)
        ' Only the end of the text is checked. The password is masked with asterisks, not shown.
        Assert.EndsWith("Name=admin::Password=********::", UserManager.GetByPrimaryKey(1).ToString)
    End Sub

    <Fact>
    Public Sub CredentialRequestsRunTheirStatement()
        ' AddCredentials returns the new key as a Long, narrowed with CInt for the manager lookup.
        Dim id As Long = DataHandler.AddCredentials("INSERT INTO [Users] ([Name], [Password]) VALUES ('carl', 'pw1')")
        Assert.Equal("carl", UserManager.GetByPrimaryKey(CInt(id)).Name)
        ' The raw UPDATE runs through the handler, and reading back proves the password changed.
        DataHandler.EditCredentials("UPDATE [Users] SET [Password]='pw2' WHERE [UserID]=" & id)
        Assert.Equal("pw2", UserManager.GetByPrimaryKey(CInt(id)).Password)
    End Sub

    <Fact>
    Public Sub AnUnknownKeyFindsNothing()
        ' Key 99 lies past every seeded or inserted row. Boxing each lookup as Object lets one
        ' Assert.Null cover all fourteen managers.
        For Each find As Func(Of Object) In New Func(Of Object)() {Function() CategoryManager.GetByPrimaryKey(99), Function() CostTypeManager.GetByPrimaryKey(99),
                Function() DisplayManager.GetByPrimaryKey(99), Function() ExpenseManager.GetByPrimaryKey(99), Function() PersonManager.GetByPrimaryKey(99),
                Function() PersonTaskManager.GetByPrimaryKey(99), Function() PersonTeamManager.GetByPrimaryKey(99), Function() PriorityManager.GetByPrimaryKey(99),
                Function() ProjectManager.GetByPrimaryKey(99), Function() StateManager.GetByPrimaryKey(99), Function() TaskFileManager.GetByPrimaryKey(99),
                Function() TaskManager.GetByPrimaryKey(99), Function() TeamManager.GetByPrimaryKey(99), Function() UserManager.GetByPrimaryKey(99)}
            Assert.Null(find())
        Next
    End Sub

    <Fact>
    Public Sub DeleteReportsThatTheDatabaseIsUnavailable()
        ' The random folder is never created, so no database can be opened under this path.
        AppDomain.CurrentDomain.SetData("DataDirectory", Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "missing") & Path.DirectorySeparatorChar)
        Try
            For Each delete As Action In New Action() {Sub() CategoryManager.Delete(1), Sub() CostTypeManager.Delete(1), Sub() DisplayManager.Delete(1),
                    Sub() ExpenseManager.Delete(1), Sub() PersonManager.Delete(1), Sub() PersonTaskManager.Delete(1), Sub() PersonTeamManager.Delete(1),
                    Sub() PriorityManager.Delete(1), Sub() ProjectManager.Delete(1), Sub() StateManager.Delete(1), Sub() TaskFileManager.Delete(1),
                    Sub() TaskManager.Delete(1), Sub() TeamManager.Delete(1), Sub() UserManager.Delete(1)}
                ' ThrowsAny accepts any exception type, since only the failure itself is checked.
                Assert.ThrowsAny(Of Exception)(delete)
            Next
        Finally
            ' The joined Server answers every later request too, so later tests get a database again.
            Database.Ready()
        End Try
    End Sub

End Class
