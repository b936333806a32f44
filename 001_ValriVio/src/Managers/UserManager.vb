Imports System.ComponentModel
Imports System.Text
Imports ValriVio.Common
Imports ValriVio.Schema
Imports ValriVio.Business
Imports Utility = ValriVio.Common.Utility

Namespace Managers

    ''' <summary>
    ''' Shared data-access methods for the Users table. Each method builds a SQL string in a
    ''' StringBuilder and runs it through DataHandler. Result rows are copied column by column into
    ''' Business.User objects, a typed UserTable or Business.Task objects. The DataObjectMethod
    ''' attributes let design-time data sources find the select, insert, update and delete methods.
    ''' </summary>
    Public NotInheritable Class UserManager

#Region " Constructors "

        ''' <summary>
        ''' This constructor is private and empty, so the class cannot be instantiated and its
        ''' members are reached only through the class name.
        ''' </summary>
        Private Sub New()

        End Sub

#End Region

#Region " GetByPrimaryKey "

        ''' <summary>
        ''' Gets a single user record.
        ''' </summary>     
        <DataObjectMethod(DataObjectMethodType.Select, False)> _
        Public Overloads Shared Function GetByPrimaryKey(ByVal UserID As Integer) As Business.User

            ' The key is an Integer, so it is concatenated without quotes; for UserID 42 the text
            ' becomes SELECT * FROM [Users] WHERE  [UserID]=42.
            Dim sbSQL As New StringBuilder
            sbSQL.Append("SELECT * FROM [Users] WHERE ")
            sbSQL.Append(" [UserID]=" & UserID.ToString)

            Dim dtb As DataTable = DataHandler.GetDataTable(sbSQL.ToString)
            Dim row As DataRow = Nothing
            ' When no row matches, this returns Nothing rather than an empty User, so callers must
            ' test the result before using it.
            If dtb.Rows.Count = 0 Then Return Nothing
            ' Only the first row is read, so any further rows with the same UserID are ignored.
            row = dtb.Rows(0)

            Dim biz As New Business.User

            ' Each column is read by name and passed through a Utility conversion. The same
            ' eight-column mapping is repeated in GetUsersWhere, GetUserTableWhere and
            ' GetAllUsers, so a new Users column also has to be added there and in Insert, Update
            ' and GetCredentials.
            biz.UserID = Utility.NullToZero(row("UserID"))
            biz.DateStamp = Utility.NullToDate(row("DateStamp"))
            biz.Email = Utility.NullToString(row("Email"))
            biz.FullName = Utility.NullToString(row("FullName"))
            biz.IsAdministrator = Utility.NullToBool(row("IsAdministrator"))
            biz.IsLocked = Utility.NullToBool(row("IsLocked"))
            biz.Name = Utility.NullToString(row("Name"))
            biz.Password = Utility.NullToString(row("Password"))

            Return biz

        End Function

#End Region

#Region " GetWhere "

        ''' <summary>
        ''' Gets a collection of business objects based on a WHERE condition.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, False)> _
        Public Overloads Shared Function GetUsersWhere(ByVal WhereSQL As String) As List(Of Business.User)

            ' WhereSQL is appended verbatim after WHERE, so it must be a complete condition; for
            ' example [IsLocked]=True gives SELECT * FROM [Users] WHERE [IsLocked]=True.
            Dim sbSQL As New StringBuilder
            sbSQL.Append("SELECT * FROM [Users] WHERE ")
            sbSQL.Append(WhereSQL)

            Dim dtb As DataTable = DataHandler.GetDataTable(sbSQL.ToString)
            Dim row As DataRow = Nothing
            Dim index As Integer

            ' The list exists before the loop starts, so a query that matches no rows returns an
            ' empty list, never Nothing.
            Dim col As New List(Of Business.User)
            For index = 0 To dtb.Rows.Count - 1
                row = dtb.Rows(index)
                Dim biz As New Business.User

                biz.UserID = Utility.NullToZero(row("UserID"))
                biz.DateStamp = Utility.NullToDate(row("DateStamp"))
                biz.Email = Utility.NullToString(row("Email"))
                biz.FullName = Utility.NullToString(row("FullName"))
                biz.IsAdministrator = Utility.NullToBool(row("IsAdministrator"))
                biz.IsLocked = Utility.NullToBool(row("IsLocked"))
                biz.Name = Utility.NullToString(row("Name"))
                biz.Password = Utility.NullToString(row("Password"))

                col.Add(biz)
            Next

            Return col

        End Function

#End Region

#Region " GetTableWhere "

        ''' <summary>
        ''' Gets a table of user rows based on a WHERE condition.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, False)> _
        Public Overloads Shared Function GetUserTableWhere(ByVal WhereSQL As String) As UserTable

            ' The query text is the same as in GetUsersWhere; only the type of the result differs.
            Dim sbSQL As New StringBuilder
            sbSQL.Append("SELECT * FROM [Users] WHERE ")
            sbSQL.Append(WhereSQL)

            Dim dtb As DataTable = DataHandler.GetDataTable(sbSQL.ToString)
            Dim row As DataRow = Nothing
            Dim index As Integer

            Dim tbl As New UserTable
            Dim new_row As UserRow = Nothing

            For index = 0 To dtb.Rows.Count - 1
                row = dtb.Rows(index)
                ' NewUserRow creates a row with the UserTable's columns but does not attach it.
                ' AddUserRow below adds it, so both calls are needed for the row to appear in the
                ' returned table.
                new_row = tbl.NewUserRow

                new_row.UserID = Utility.NullToZero(row("UserID"))
                new_row.DateStamp = Utility.NullToDate(row("DateStamp"))
                new_row.Email = Utility.NullToString(row("Email"))
                new_row.FullName = Utility.NullToString(row("FullName"))
                new_row.IsAdministrator = Utility.NullToBool(row("IsAdministrator"))
                new_row.IsLocked = Utility.NullToBool(row("IsLocked"))
                new_row.Name = Utility.NullToString(row("Name"))
                new_row.Password = Utility.NullToString(row("Password"))

                tbl.AddUserRow(new_row)
            Next

            Return tbl

        End Function

#End Region

#Region " GetAll "

        ''' <summary>
        ''' Gets a collection of business objects.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Overloads Shared Function GetAllUsers() As List(Of Business.User)

            ' There is no WHERE clause, so every Users row is loaded. The True in the
            ' DataObjectMethod attribute marks this method as the default select method.
            Dim sbSQL As New StringBuilder
            sbSQL.Append("SELECT * FROM [Users]")

            Dim dtb As DataTable = DataHandler.GetDataTable(sbSQL.ToString)
            Dim row As DataRow = Nothing
            Dim index As Integer

            Dim col As New List(Of Business.User)
            For index = 0 To dtb.Rows.Count - 1
                row = dtb.Rows(index)
                Dim biz As New Business.User

                biz.UserID = Utility.NullToZero(row("UserID"))
                biz.DateStamp = Utility.NullToDate(row("DateStamp"))
                biz.Email = Utility.NullToString(row("Email"))
                biz.FullName = Utility.NullToString(row("FullName"))
                biz.IsAdministrator = Utility.NullToBool(row("IsAdministrator"))
                biz.IsLocked = Utility.NullToBool(row("IsLocked"))
                biz.Name = Utility.NullToString(row("Name"))
                biz.Password = Utility.NullToString(row("Password"))

                col.Add(biz)
            Next

            Return col

        End Function

#End Region

#Region " Insert "

        ''' <summary>
        ''' Inserts a record into the database. This overload inserts
        ''' a User object.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Overloads Shared Function Insert( _
            ByVal biz As Models.User) As Integer

            ' UserID is left out of the column list, so its value comes from the database, not
            ' from biz. This column list and the VALUES list below must keep the same seven
            ' entries in the same order.
            Dim sbSQL As New StringBuilder
            sbSQL.Append("INSERT INTO [Users] ( ")
            sbSQL.Append("[DateStamp], ")
            sbSQL.Append("[Email], ")
            sbSQL.Append("[FullName], ")
            sbSQL.Append("[IsAdministrator], ")
            sbSQL.Append("[IsLocked], ")
            sbSQL.Append("[Name], ")
            sbSQL.Append("[Password] ")
            sbSQL.Append(") VALUES ( ")
            ' Every value is wrapped in single quotes, including the dates and Booleans.
            ' DateStamp.ToString uses the current culture's format, and a Boolean's ToString
            ' writes True or False, so those columns receive that text.
            sbSQL.Append("'" & biz.DateStamp.ToString & "'")
            sbSQL.Append(", ")
            ' Doubling each single quote stops a quote inside the value from ending the SQL
            ' literal early; for example, it's is written as 'it''s'.
            sbSQL.Append("'" & biz.Email.ToString.Replace("'", "''") & "'")
            sbSQL.Append(", ")
            sbSQL.Append("'" & biz.FullName.ToString.Replace("'", "''") & "'")
            sbSQL.Append(", ")
            sbSQL.Append("'" & biz.IsAdministrator.ToString & "'")
            sbSQL.Append(", ")
            sbSQL.Append("'" & biz.IsLocked.ToString & "'")
            sbSQL.Append(", ")
            sbSQL.Append("'" & biz.Name.ToString.Replace("'", "''") & "'")
            sbSQL.Append(", ")
            sbSQL.Append("'" & biz.Password.ToString.Replace("'", "''") & "'")
            sbSQL.Append(")")

            ' The Integer that DataHandler.Insert returns for this statement is passed straight
            ' back to the caller.
            Return DataHandler.Insert(sbSQL.ToString, True)

        End Function

#End Region

#Region " Update "

        ''' <summary>
        ''' Updates a record in the database. This overload takes
        ''' a User object.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Overloads Shared Sub Update( _
            ByVal biz As Models.User)

            ' All seven non-key columns are overwritten with biz's current values. Load the full
            ' record first, for instance with GetByPrimaryKey, because any field left empty
            ' replaces the stored value.
            Dim sbSQL As New StringBuilder
            sbSQL.Append("UPDATE [Users] ")
            sbSQL.Append(" SET ")
            sbSQL.Append(" [DateStamp]='" & biz.DateStamp.ToString & "', ")
            sbSQL.Append(" [Email]='" & biz.Email.ToString.Replace("'", "''") & "', ")
            sbSQL.Append(" [FullName]='" & biz.FullName.ToString.Replace("'", "''") & "', ")
            sbSQL.Append(" [IsAdministrator]='" & biz.IsAdministrator.ToString & "', ")
            sbSQL.Append(" [IsLocked]='" & biz.IsLocked.ToString & "', ")
            sbSQL.Append(" [Name]='" & biz.Name.ToString.Replace("'", "''") & "', ")
            sbSQL.Append(" [Password]='" & biz.Password.ToString.Replace("'", "''") & "' ")
            ' Only the row whose UserID equals biz.UserID is targeted, and that key column is
            ' never changed by this statement.
            sbSQL.Append(" WHERE [UserID]=" & biz.UserID.ToString)

            DataHandler.Update(sbSQL.ToString)

        End Sub

#End Region

#Region " Delete "

        ''' <summary>
        ''' Deletes a record from the database by its primary key.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Overloads Shared Sub Delete( _
            ByVal UserID As Integer)

            ' The bare Throw in the Catch passes the original exception and its stack trace to the
            ' caller unchanged.
            Try

                Dim sbSQL As New StringBuilder
                ' DELETE * FROM is the Access (Jet) form of a delete, which matches the # date
                ' literals used in CountByDate.
                sbSQL.Append("DELETE * FROM [Users] WHERE ")
                sbSQL.Append(" [UserID]=" & UserID.ToString)

                DataHandler.Update(sbSQL.ToString)

            Catch ex As Exception
                Throw

            End Try

        End Sub

#End Region

#Region " DeleteWhere "

        ''' <summary>
        ''' Deletes all records from the database given a where condition.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Overloads Shared Sub DeleteWhere( _
            ByVal WhereSQL As String)

            Dim sbSQL As New StringBuilder
            ' Every row that matches WhereSQL is removed; as in GetUsersWhere, the condition text
            ' is appended verbatim.
            sbSQL.Append("DELETE * FROM [Users] WHERE ")
            sbSQL.Append(WhereSQL)

            DataHandler.Update(sbSQL.ToString)

        End Sub

#End Region

#Region " Related Tables "

        ''' <summary>
        ''' Gets a list of Task records via the UserID foreign key.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, False)> _
        Public Overloads Shared Function GetTasks(ByVal biz As Business.User) As List(Of Business.Task)

            ' Only biz.UserID is used, so a User that carries just its key is enough. The query
            ' does not filter on IsDeleted, so tasks are returned whatever that value is.
            Dim sbSQL As New StringBuilder
            sbSQL.Append("SELECT * FROM [Tasks] ")
            sbSQL.Append(" WHERE ")
            sbSQL.Append(" [Tasks].[UserID]=" & biz.UserID.ToString)

            Dim dtb As DataTable = DataHandler.GetDataTable(sbSQL.ToString)
            Dim index As Integer

            Dim col As New List(Of Business.Task)
            For index = 0 To dtb.Rows.Count - 1
                Dim row As DataRow = dtb.Rows(index)
                ' Each Tasks column is read into a local of the type the Task constructor takes.
                ' Duration, EstimatedHours and Progress go through NullToZero like the Integer
                ' columns but are stored as Double.
                Dim TaskID As Integer = Utility.NullToZero(row("TaskID"))
                Dim CategoryID As Integer = Utility.NullToZero(row("CategoryID"))
                Dim Comments As String = Utility.NullToString(row("Comments"))
                Dim DateCompleted As Date = Utility.NullToDate(row("DateCompleted"))
                Dim DateModified As Date = Utility.NullToDate(row("DateModified"))
                Dim Datestamp As Date = Utility.NullToDate(row("Datestamp"))
                Dim Description As String = Utility.NullToString(row("Description"))
                Dim DueDate As Date = Utility.NullToDate(row("DueDate"))
                Dim Duration As Double = Utility.NullToZero(row("Duration"))
                Dim EstimatedHours As Double = Utility.NullToZero(row("EstimatedHours"))
                Dim IsDeleted As Boolean = Utility.NullToBool(row("IsDeleted"))
                Dim Name As String = Utility.NullToString(row("Name"))
                Dim Number As String = Utility.NullToString(row("Number"))
                Dim ParentID As Integer = Utility.NullToZero(row("ParentID"))
                Dim PriorityID As Integer = Utility.NullToZero(row("PriorityID"))
                Dim Progress As Double = Utility.NullToZero(row("Progress"))
                Dim ProjectID As Integer = Utility.NullToZero(row("ProjectID"))
                Dim Risk As Integer = Utility.NullToZero(row("Risk"))
                Dim StartDate As Date = Utility.NullToDate(row("StartDate"))
                Dim StateID As Integer = Utility.NullToZero(row("StateID"))
                Dim Summary As String = Utility.NullToString(row("Summary"))
                Dim UserID As Integer = Utility.NullToZero(row("UserID"))
                ' The constructor is positional, so these 22 arguments must follow its parameter
                ' order exactly. A new column needs a local above and an argument in the matching
                ' place.
                col.Add(New Business.Task(TaskID, CategoryID, Comments, DateCompleted, DateModified, Datestamp, Description, DueDate, Duration, EstimatedHours, IsDeleted, Name, Number, ParentID, PriorityID, Progress, ProjectID, Risk, StartDate, StateID, Summary, UserID))
            Next

            Return col

        End Function


#End Region

#Region " Record Count "

        ''' <summary>
        ''' Returns the number of records in the Users table.
        ''' </summary>     
        Public Shared Function Count() As Integer

            ' The whole table is fetched and its rows are counted in memory, so an empty Users
            ' table returns 0.
            Dim sbSQL As New StringBuilder
            sbSQL.Append("SELECT * FROM [Users]")

            Dim dtb As DataTable = DataHandler.GetDataTable(sbSQL.ToString)
            Return dtb.Rows.Count

        End Function

        ''' <summary>
        ''' Returns the number of records in the Users table with a datestamp within the specified range.
        ''' </summary>     
        Public Shared Function CountByDate(ByVal StartDate As Date, ByVal EndDate As Date) As Integer

            Dim sbSQL As New StringBuilder
            sbSQL.Append("SELECT * FROM [Users]")
            ' The # delimiters mark Jet/Access date literals, and both comparisons include their
            ' bound.
            sbSQL.Append(" WHERE [DateStamp]>=#")
            ' The invariant culture fixes the text as year-month-day hours:minutes:seconds,
            ' whatever the thread's culture. Because the time is included, an EndDate at midnight
            ' leaves out rows stamped later that day.
            sbSQL.Append(StartDate.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#")
            sbSQL.Append(" AND [DateStamp]<=#")
            sbSQL.Append(EndDate.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#")

            ' If StartDate is later than EndDate, no row can meet both conditions, so the count is
            ' 0.
            Dim dtb As DataTable = DataHandler.GetDataTable(sbSQL.ToString)
            Return dtb.Rows.Count

        End Function

#End Region

        ''' <summary>
        ''' This finds a user by name and an already-encrypted password. Unlike the other lookups,
        ''' it builds a condition string and passes it to DataHandler.GetCredentials instead of
        ''' running a full SELECT here.
        ''' </summary>
        Public Shared Function GetCredentials(ByVal UserName As String, ByVal EncryptedPassword As String) As Business.User

            Dim sbSQL As New StringBuilder

            ' The two column=value pairs are joined by " | " into the single string that
            ' DataHandler.GetCredentials receives; for user name admin and password a'b, the
            ' values appear as 'admin' and 'a''b'. Replace here is the Visual Basic Strings
            ' function, so a Nothing argument becomes empty text in the condition instead of
            ' throwing.
            sbSQL.Append(Columns.User.NameColumn & "='" & Replace(UserName, "'", "''") & "' | ")
            sbSQL.Append(Columns.User.PasswordColumn & "='" & Replace(EncryptedPassword, "'", "''") & "'")


            Dim dtb As DataTable = DataHandler.GetCredentials(sbSQL.ToString)
            Dim row As DataRow = Nothing
            ' A Nothing table and an empty table are both treated as no match, and either one
            ' returns Nothing.
            If dtb Is Nothing OrElse dtb.Rows.Count = 0 Then Return Nothing
            row = dtb.Rows(0)

            Dim biz As New Business.User

            ' Columns are addressed through the Columns.User constants. The password column is not
            ' read, so the returned object's Password is not filled from the database here.
            biz.UserID = Utility.NullToZero(row(Columns.User.UserID))
            biz.DateStamp = Utility.NullToDate(row(Columns.User.DateStamp))
            biz.Email = Utility.NullToString(row(Columns.User.Email))
            biz.IsLocked = Utility.NullToBool(row(Columns.User.IsLocked))
            biz.Name = Utility.NullToString(row(Columns.User.Name))
            biz.FullName = Utility.NullToString(row(Columns.User.FullName))
            biz.IsAdministrator = Utility.NullToBool(row(Columns.User.IsAdministrator))

            Return biz

        End Function


    End Class

End Namespace
