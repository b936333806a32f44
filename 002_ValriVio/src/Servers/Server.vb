Imports ValriVio.Business
Imports ValriVio.Common
Imports ValriVio.Common.Reporting
Imports System.Text.RegularExpressions

Namespace Servers
''' <summary>
''' Turns each DataHandler request event into the matching Host call, and stores the User built from
''' a Users row in MyCache.
''' </summary>
Friend NotInheritable Class Server

    ''' <summary>
    ''' Must run before DataHandler raises any event. Each call attaches every handler again, so a
    ''' second call would run each request twice.
    ''' </summary>
    Friend Shared Sub Initialize()
        Server.InitializeHandlers()
    End Sub


    Private Shared Sub InitializeHandlers()

        AddHandler DataHandler.CreateCredential, AddressOf OnAddCredentials
        AddHandler DataHandler.RequestCredentials, AddressOf OnRequestCredentials
        AddHandler DataHandler.RequestDataRow, AddressOf OnRequestDataRow
        AddHandler DataHandler.RequestDataset, AddressOf OnRequestDataset
        AddHandler DataHandler.RequestDataTable, AddressOf OnRequestDataTable
        AddHandler DataHandler.RequestInsert, AddressOf OnRequestInsert
        AddHandler DataHandler.RequestScalar, AddressOf OnRequestScalar
        AddHandler DataHandler.RequestUpdate, AddressOf OnRequestUpdate
        AddHandler DataHandler.UpdateCredentials, AddressOf OnUpdateCredentials
        AddHandler DataHandler.RequestUser, AddressOf OnRequestUser

    End Sub


    ''' <summary>
    ''' Returns the cached user, loading it on first use from the first Users row. Because e is
    ''' ByRef, the caller gets a new args object carrying Success and the user.
    ''' </summary>
    Private Shared Sub OnRequestUser(ByRef e As DataRequestEventArgs)
        Try

            Dim currentUser As User = MyCache.CurrentUser

            If IsNothing(currentUser) Then

                Dim row As DataRow
                Dim builder As New Text.StringBuilder

                builder.Append("SELECT * FROM [Users]")

                Dim table As DataTable

                table = Host.GetDataTable(builder.ToString)

                ' An empty Users table makes Rows(0) throw. The empty Catch then leaves e as it
                ' was passed in, with no user and no Cancel.
                row = table.Rows(0)

                currentUser = New User()
                currentUser.UserID = Utility.NullToZero(row(Columns.User.UserID))
                currentUser.DateStamp = Utility.NullToDate(row(Columns.User.DateStamp))
                currentUser.Email = Utility.NullToString(row(Columns.User.Email))
                currentUser.IsLocked = Utility.NullToBool(row(Columns.User.IsLocked))
                currentUser.Name = Utility.NullToString(row(Columns.User.Name))

                ' Later calls skip the query for as long as MyCache holds a user.
                MyCache.StoreUser(currentUser)

            End If

            e = New DataRequestEventArgs(DataLayerResult.Success, currentUser)

        Catch ex As Exception
        End Try
    End Sub

    Private Shared Sub OnAddCredentials(ByRef e As DataRequestEventArgs)
        Try
            ' Throwing here when Host isn't ready sends control to the Catch, so the request comes
            ' back with Cancel set and never reaches Host.
            If Not Host.IsReady Then Throw New Exception
            Dim SqlString As String, Pattern As String, password As String

            SqlString = e.Request
            Pattern = "(\[Password\])='(.+?)'"
            password = Regex.Match(SqlString, Pattern).Groups(2).ToString

            ' The request text runs as given and always asks for the new row's identity, unlike
            ' OnRequestInsert, which takes that flag from e.IsIdentity.
            e.Data = Host.Insert(SqlString, True)
        Catch ex As Exception
            e.Cancel = True
        End Try
    End Sub

    Private Shared Sub OnRequestCredentials(ByRef e As DataRequestEventArgs)
        Try
            If Not Host.IsReady Then Throw New Exception
            Dim nameCondition As String, passwordCondition As String

            ' Request holds two conditions split by "|". For example, "[Name]='a' |
            ' [Password]='b'" becomes "SELECT * FROM [Users] WHERE [Name]='a' AND [Password]='b'".
            ' With no "|", index 1 throws and Cancel is set.
            nameCondition = e.Request.Split("|")(0).TrimEnd(" ")
            passwordCondition = e.Request.Split("|")(1).TrimStart(" ")

            Dim builder As New Text.StringBuilder

            builder.Append("SELECT * FROM [Users] WHERE ")
            builder.Append(nameCondition)
            builder.Append(" AND " & passwordCondition)

            Dim table As DataTable

            table = Host.GetDataTable(builder.ToString)
            ' With no matching row, e.Data is left untouched and Cancel keeps its incoming value,
            ' so only e.Data shows whether a row matched.
            If table.Rows.Count > 0 Then

                Dim row As DataRow

                row = table.Rows(0)
                If IsNothing(row) Then
                    table = Nothing
                Else
                    Dim User As New User()
                    User.UserID = Utility.NullToZero(row(Columns.User.UserID))
                    User.DateStamp = Utility.NullToDate(row(Columns.User.DateStamp))
                    User.Email = Utility.NullToString(row(Columns.User.Email))
                    User.IsLocked = Utility.NullToBool(row(Columns.User.IsLocked))
                    User.Name = Utility.NullToString(row(Columns.User.Name))

                    ' The matched user replaces the cached one, and OnRequestUser then returns it
                    ' without querying.
                    MyCache.StoreUser(User)

                    e.Data = table.DataSet

                End If

            End If

        Catch ex As Exception
            e.Cancel = True
        End Try
    End Sub


    ''' <summary>
    ''' This handler and the five after it pass e.Request straight to Host with no Try. Host
    ''' exceptions therefore reach whoever raised the event, and Cancel is never set.
    ''' </summary>
    Private Shared Sub OnRequestDataRow(ByRef e As DataRequestEventArgs)
        e.Data = Host.GetDataRow(e.Request)
    End Sub


    Private Shared Sub OnRequestDataset(ByRef e As DataRequestEventArgs)
        e.Data = Host.GetDataSet(e.Request)
    End Sub


    Private Shared Sub OnRequestDataTable(ByRef e As DataRequestEventArgs)
        e.Data = Host.GetDataTable(e.Request)
    End Sub


    Private Shared Sub OnRequestInsert(ByRef e As DataRequestEventArgs)
        e.Data = Host.Insert(e.Request, e.IsIdentity)
    End Sub


    Private Shared Sub OnRequestScalar(ByRef e As DataRequestEventArgs)
        e.Data = Host.GetScalar(e.Request)
    End Sub


    Private Shared Sub OnRequestUpdate(ByRef e As DataRequestEventArgs)
        e.Data = Host.Update(e.Request)
    End Sub

    ''' <summary>
    ''' Follows the same flow as OnAddCredentials, but the statement goes to Host.Update, and that
    ''' result lands in e.Data instead of an insert identity.
    ''' </summary>
    Private Shared Sub OnUpdateCredentials(ByRef e As DataRequestEventArgs)
        Try
            If Not Host.IsReady Then Throw New Exception
            Dim SqlString As String, Pattern As String, password As String

            SqlString = e.Request
            Pattern = "(\[Password\])='(.+?)'"
            password = Regex.Match(SqlString, Pattern).Groups(2).ToString

            e.Data = Host.Update(SqlString)
        Catch ex As Exception
            e.Cancel = True
        End Try
    End Sub

End Class
End Namespace
