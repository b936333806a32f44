Imports System.Data
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Text 'for string builder
Imports ValriVio.Schema
Imports ValriVio.Business
Imports ValriVio.Common

Namespace Managers

  ''' <summary>
  ''' Business object for Teams
  ''' </summary>
  Public NotInheritable Class TeamManager


    ''' <summary>
    ''' The constructor is private so the class cannot be created; every member is Shared and called
    ''' on the class itself.
    ''' </summary>
    Private Sub New()
      '//static methods
    End Sub

#Region "GET,SELECT"

    ''' <summary>
    ''' The attribute marks this for design-time data binding tools as a select method; False means
    ''' it is not the default select. The ID is an Integer, so the condition holds only digits and
    ''' perhaps a minus sign. For example, 7 gives "SELECT * FROM [Teams] WHERE  [TeamID]=7".
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
    Public Shared Function GetByPrimaryKey(ByVal TeamID As Integer) As Team
      Dim strSQL As New StringBuilder
      strSQL.Append("SELECT * FROM [Teams] WHERE ")
      strSQL.Append(" [TeamID]=" & TeamID.ToString)

      Dim dt As DataTable
      dt = DataHandler.GetDataTable(strSQL.ToString)

      Dim dr As DataRow = Nothing
      ' No match returns Nothing rather than an empty Team, so callers must test for Nothing. If
      ' several rows match, only the first is read.
      If dt.Rows.Count = 0 Then Return Nothing
      dr = dt.Rows(0)

      Dim ret As New Team
      ' Each column passes through a Utility helper before it is assigned. The same three columns
      ' are mapped in every team reader below, so a new column must be added to each one.
      ret.TeamID = CInt(Utility.NullToZero(dr("TeamID")))
      ret.Description = Utility.NullToString(dr("Description"))
      ret.Name = Utility.NullToString(dr("Name"))

      Return ret
    End Function

    ''' <summary>
    ''' WhereSQL is appended unchanged after "WHERE ", so the caller must pass a complete condition.
    ''' For example, "[Name]='Alpha'" gives "SELECT * FROM [Teams] WHERE [Name]='Alpha'". No matches
    ''' give an empty list, not Nothing.
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
    Public Shared Function GetTeamsWhere(ByVal WhereSQL As String) As List(Of Team)
      Dim strSQL As New StringBuilder
      strSQL.Append("SELECT * FROM [Teams] WHERE ")
      strSQL.Append(WhereSQL)

      Dim dt As DataTable
      dt = DataHandler.GetDataTable(strSQL.ToString)

      Dim dr As DataRow = Nothing
      '//create a list object for return
      Dim ret As New List(Of Team)
      For i As Integer = 0 To dt.Rows.Count - 1
        dr = dt.Rows(i)
        Dim biz As New Team
        biz.TeamID = CInt(Utility.NullToZero(dr("TeamID")))
        biz.Description = Utility.NullToString(dr("Description"))
        biz.Name = Utility.NullToString(dr("Name"))
        ret.Add(biz)
      Next

      Return ret
    End Function

    ''' <summary>
    ''' This runs the same query as GetTeamsWhere but fills a TeamTable instead of a list.
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
    Public Shared Function GetTeamTableWhere(ByVal WhereSQL As String) As TeamTable
      Dim strSQL As New StringBuilder
      strSQL.Append("SELECT * FROM [Teams] WHERE ")
      strSQL.Append(WhereSQL)

      Dim dt As DataTable
      dt = DataHandler.GetDataTable(strSQL.ToString)

      Dim dr As DataRow = Nothing
      '//create a table object for return
      Dim ret As New TeamTable
      Dim tr As TeamRow = Nothing
      For i As Integer = 0 To dt.Rows.Count - 1
        dr = dt.Rows(i)
        ' Each row comes from the table's own NewTeamRow, so it carries that table's columns. It
        ' belongs to the table only after AddTeamRow.
        tr = ret.NewTeamRow
        tr.TeamID = CInt(Utility.NullToZero(dr("TeamID")))
        tr.Description = Utility.NullToString(dr("Description"))
        tr.Name = Utility.NullToString(dr("Name"))
        ret.AddTeamRow(tr)
      Next

      Return ret
    End Function

    ''' <summary>
    ''' This is marked as the default select method, so data binding tools pick it first. It has no
    ''' WHERE clause and reads every team.
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
    Public Shared Function GetAllTeams() As List(Of Team)
      Dim strSQL As New StringBuilder
      strSQL.Append("SELECT * FROM [Teams]")

      Dim dt As DataTable
      dt = DataHandler.GetDataTable(strSQL.ToString)

      Dim dr As DataRow = Nothing
      '//create a list object for return
      Dim ret As New List(Of Team)
      For i As Integer = 0 To dt.Rows.Count - 1
        dr = dt.Rows(i)
        Dim biz As New Team
        biz.TeamID = CInt(Utility.NullToZero(dr("TeamID")))
        biz.Description = Utility.NullToString(dr("Description"))
        biz.Name = Utility.NullToString(dr("Name"))
        ret.Add(biz)
      Next

      Return ret
    End Function


    'Business objects
#Region "Business Object Collections"


    <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
    Public Shared Function GetPersonTeams(ByVal biz As Team) As List(Of PersonTeam)
      Dim strSQL As New StringBuilder
      strSQL.Append("SELECT * FROM [PersonTeams] ")
      strSQL.Append(" WHERE ")
      ' Only biz.TeamID is read, so biz must not be Nothing. A Team with only its ID set is
      ' enough.
      strSQL.Append(" [PersonTeams].[TeamID]=" & biz.TeamID.ToString)

      Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString)

      Dim ret As New List(Of PersonTeam)
      For i As Integer = 0 To dt.Rows.Count - 1
        Dim dr As DataRow
        dr = dt.Rows(i)
        Dim _personteamid As Integer = CInt(Utility.NullToZero(dr("PersonTeamID")))
        Dim _name As String = Utility.NullToString(dr("Name"))
        Dim _personid As Integer = CInt(Utility.NullToZero(dr("PersonID")))
        Dim _teamid As Integer = CInt(Utility.NullToZero(dr("TeamID")))
        ' The arguments are positional and must follow the PersonTeam constructor's parameter
        ' order.
        ret.Add(New PersonTeam( _
                _personteamid, _
                _name, _
                _personid, _
                _teamid))
      Next

      Return ret
    End Function


    <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
    Public Shared Function GetProjects(ByVal biz As Team) As List(Of Project)
      Dim strSQL As New StringBuilder
      strSQL.Append("SELECT * FROM [Projects] ")
      strSQL.Append(" WHERE ")
      ' The projects are matched on their TeamID foreign key to this team.
      strSQL.Append(" [Projects].[TeamID]=" & biz.TeamID.ToString)

      Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString)

      Dim ret As New List(Of Project)
      For i As Integer = 0 To dt.Rows.Count - 1
        Dim dr As DataRow
        dr = dt.Rows(i)
        Dim _projectid As Integer = CInt(Utility.NullToZero(dr("ProjectID")))
        Dim _datecreated As Date = Utility.NullToDate(dr("DateCreated"))
        Dim _datestamp As Date = Utility.NullToDate(dr("Datestamp"))
        Dim _description As String = Utility.NullToString(dr("Description"))
        Dim _displayid As Integer = CInt(Utility.NullToZero(dr("DisplayID")))
        Dim _fileurl As String = Utility.NullToString(dr("FileUrl"))
        Dim _isarchived As Boolean = Utility.NullToBool(dr("IsArchived"))
        Dim _isdeleted As Boolean = Utility.NullToBool(dr("IsDeleted"))
        Dim _lastmodified As Date = Utility.NullToDate(dr("LastModified"))
        Dim _name As String = Utility.NullToString(dr("Name"))
        Dim _teamid As Integer = CInt(Utility.NullToZero(dr("TeamID")))
        ' The eleven values are passed by position, so their order must match the Project
        ' constructor exactly. Dates and flags pass through NullToDate and NullToBool.
        ret.Add(New Project( _
                _projectid, _
                _datecreated, _
                _datestamp, _
                _description, _
                _displayid, _
                _fileurl, _
                _isarchived, _
                _isdeleted, _
                _lastmodified, _
                _name, _
                _teamid))
      Next

      Return ret
    End Function
#End Region
#End Region

#Region "Insert,Update,Delete"

    ''' <summary>
    ''' This takes ValriVio.Models.Team rather than the Team type the readers return. TeamID is left
    ''' out of the column list, so the database supplies it.
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
    Public Shared Function Insert(ByVal biz As ValriVio.Models.Team) As Integer
      Dim strSQL As New StringBuilder
      strSQL.Append("INSERT INTO [Teams] ( ")
      strSQL.Append("[Description], ")
      strSQL.Append("[Name] ")
      strSQL.Append(") VALUES ( ")
      ' Single quotes are doubled so the text stays inside its SQL literal: O'Brien becomes
      ' 'O''Brien'. Calling ToString on a Nothing Description or Name throws, so both must be set.
      strSQL.Append("'" & biz.Description.ToString.Replace("'", "''") & "'")
      strSQL.Append(", ")
      strSQL.Append("'" & biz.Name.ToString.Replace("'", "''") & "'")
      strSQL.Append(")")

      Dim ret As Integer
      ' The result is whatever DataHandler.Insert returns with its second argument True, converted
      ' with CInt.
      ret = CInt(DataHandler.Insert(strSQL.ToString, True))


      Return ret

    End Function

    ''' <summary>
    ''' Both columns are always rewritten, even if unchanged, for the row whose TeamID matches
    ''' biz.TeamID. The same quote doubling as Insert applies.
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
    Public Shared Sub Update(ByVal biz As ValriVio.Models.Team)
      Dim strSQL As New StringBuilder
      strSQL.Append("UPDATE [Teams] ")
      strSQL.Append(" SET ")
      strSQL.Append(" [Description]='" & biz.Description.ToString.Replace("'", "''") & "', ")
      strSQL.Append(" [Name]='" & biz.Name.ToString.Replace("'", "''") & "' ")
      strSQL.Append(" WHERE [TeamID]=" & biz.TeamID.ToString)
      DataHandler.Update(strSQL.ToString)
    End Sub

    <DataObjectMethodAttribute(DataObjectMethodType.Delete, True)> _
    Public Shared Sub Delete(ByVal TeamID As Integer)
      ' The bare Throw rethrows the same exception with its original stack trace, so callers see
      ' it unchanged.
      Try
        Dim strSQL As New StringBuilder
        strSQL.Append("DELETE * FROM [Teams] WHERE ")
        strSQL.Append(" [TeamID]=" & TeamID.ToString)
        ' The delete statements are run through DataHandler.Update as well.
        DataHandler.Update(strSQL.ToString)
      Catch ex As Exception
        Throw
      End Try
    End Sub

    ''' <summary>
    ''' WhereSQL is appended unchanged, as in GetTeamsWhere, and every row it matches is removed.
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
    Public Shared Sub DeleteWhere(ByVal WhereSQL As String)
      Dim strSQL As New StringBuilder
      strSQL.Append("DELETE * FROM [Teams] WHERE ")
      strSQL.Append(WhereSQL)
      DataHandler.Update(strSQL.ToString)
    End Sub

#End Region

    ''' <summary>
    ''' This reads every team row and returns the number of rows in the DataTable. An empty table
    ''' gives 0.
    ''' </summary>
    Public Shared Function Count() As Integer
      Dim strSQL As New StringBuilder
      strSQL.Append("SELECT * FROM [Teams]")

      Dim dt As DataTable
      dt = DataHandler.GetDataTable(strSQL.ToString)

      Return dt.Rows.Count
    End Function


  End Class

End Namespace
