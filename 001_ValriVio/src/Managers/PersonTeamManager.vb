Option Strict On
Option Explicit On 

Imports System
Imports System.Data
Imports System.Text
Imports System.Collections.Generic
Imports System.ComponentModel
Imports ValriVio.Business
Imports ValriVio.Common
Imports ValriVio.Models
Imports ValriVio.Schema

Namespace Managers
    #Region "PersonTeamManager"
    ''' <summary>
    ''' Manager class for table [PersonTeams]
    ''' </summary>
    Public NotInheritable Class PersonTeamManager
        Private Sub New()
        End Sub
        ''' <summary>
        ''' Returns the row from the PersonTeams table that matches the provided PersonTeamID.
        ''' </summary>
        ''' <param name="PersonTeamID">The unique id value for PersonTeamID.</param>
        ''' <returns>PersonTeam business object.</returns>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
        Public Shared Function [GetByPrimaryKey](ByVal PersonTeamID As Integer) As Business.PersonTeam
            ' Build the sql command to send.
            Dim strSQL As New StringBuilder()
            strSQL.Append("SELECT * FROM [PersonTeams] WHERE ")
            strSQL.Append(" [PersonTeamID]=" + PersonTeamID.ToString())
            ' Return the records as a table.
            Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString())
            ' Create the datarow.
            Dim dr As DataRow = Nothing
            If dt.Rows.Count = 0 Then Return Nothing
            dr = dt.Rows(0)
            ' Create the business object.
            Dim objPersonTeam As New Business.PersonTeam()
            objPersonTeam.PersonTeamID = CInt(Utility.NullToZero(dr("PersonTeamID")))
            objPersonTeam.Name = Utility.NullToString(dr("Name"))
            objPersonTeam.PersonID = CInt(Utility.NullToZero(dr("PersonID")))
            objPersonTeam.TeamID = CInt(Utility.NullToZero(dr("TeamID")))
            ' Return the business object.
            Return objPersonTeam
        End Function
        
        ''' <summary>
        ''' Returns rows from the PersonTeams table that match the provided WhereSQL string.
        ''' </summary>
        ''' <param name="WhereSQL">The where clause to use in the select for this table.</param>
        ''' <returns>List(Of PersonTeam)</returns>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
        Public Shared Function [GetPersonTeamsWhere](ByVal WhereSQL As String) As List(Of Business.PersonTeam)
            ' Build the sql command to send.
            Dim strSQL As New StringBuilder()
            strSQL.Append("SELECT * FROM [PersonTeams] WHERE ")
            strSQL.Append(WhereSQL)
            ' Return the records as a table.
            Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString())
            ' Create the datarow.
            Dim dr As DataRow = Nothing
            ' Create the business objects.
            Dim objPersonTeams As New List(Of Business.PersonTeam)()
            Dim i As Integer = 0
            While i < dt.Rows.Count
                dr = dt.Rows(i)
                Dim objPersonTeam As New Business.PersonTeam()
                objPersonTeam.PersonTeamID = CInt(Utility.NullToZero(dr("PersonTeamID")))
                objPersonTeam.Name = Utility.NullToString(dr("Name"))
                objPersonTeam.PersonID = CInt(Utility.NullToZero(dr("PersonID")))
                objPersonTeam.TeamID = CInt(Utility.NullToZero(dr("TeamID")))
                objPersonTeams.Add(objPersonTeam)
                i = i + 1
            End While
            ' Return the business objects.
            Return objPersonTeams
        End Function
        ''' <summary>
        ''' Returns rows from the PersonTeams table that match the provided WhereSQL string.
        ''' </summary>
        ''' <param name="WhereSQL">The where clause to use in the select for this table.</param>
        ''' <returns>PersonTeamTable</returns>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
        Public Shared Function [GetPersonTeamTableWhere](ByVal WhereSQL As String) As PersonTeamTable
            ' Build the sql command to send.
            Dim strSQL As New StringBuilder()
            strSQL.Append("SELECT * FROM [PersonTeams] WHERE ")
            strSQL.Append(WhereSQL)
            ' Return the records as a table.
            Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString())
            ' Create the datarow.
            Dim dr As DataRow = Nothing
            ' Create the business objects.
            Dim objPersonTeamTable As New PersonTeamTable()
            Dim objPersonTeamRow As PersonTeamRow = Nothing
            Dim i As Integer = 0
            While i < dt.Rows.Count
                dr = dt.Rows(i)
                objPersonTeamRow = objPersonTeamTable.NewPersonTeamRow()
                objPersonTeamRow.PersonTeamID = CInt(Utility.NullToZero(dr("PersonTeamID")))
                objPersonTeamRow.Name = Utility.NullToString(dr("Name"))
                objPersonTeamRow.PersonID = CInt(Utility.NullToZero(dr("PersonID")))
                objPersonTeamRow.TeamID = CInt(Utility.NullToZero(dr("TeamID")))
                objPersonTeamTable.AddPersonTeamRow(objPersonTeamRow)
                i = i + 1
            End While
            ' Return the business objects.
            Return objPersonTeamTable
        End Function

        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
        Public Shared Function [GetAllPersonTeams]() As List(Of Business.PersonTeam)
            ' Build the sql command to send.
            Dim strSQL As New StringBuilder()
            strSQL.Append("SELECT * FROM [PersonTeams]")
            ' Return the records as a table.
            Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString())
            ' Create the datarow.
            Dim dr As DataRow = Nothing
            ' Create the business objects.
            Dim objPersonTeams As New List(Of Business.PersonTeam)()
            Dim i As Integer = 0
            While i < dt.Rows.Count
                dr = dt.Rows(i)
                Dim objPersonTeam As New Business.PersonTeam()
                objPersonTeam.PersonTeamID = CInt(Utility.NullToZero(dr("PersonTeamID")))
                objPersonTeam.Name = Utility.NullToString(dr("Name"))
                objPersonTeam.PersonID = CInt(Utility.NullToZero(dr("PersonID")))
                objPersonTeam.TeamID = CInt(Utility.NullToZero(dr("TeamID")))
                objPersonTeams.Add(objPersonTeam)
                i = i + 1
            End While
            ' Return the business objects.
            Return objPersonTeams
        End Function
        ''' <summary>
        ''' Inserts the provided PersonTeam object into the database. 
        ''' </summary>
        ''' <param name="biz">The PersonTeambusiness object.</param>
        <DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
        Public Shared Function Insert(ByVal biz As Models.PersonTeam) As Integer
            ' Build the sql command to send.
            Dim strSQL As New StringBuilder()
            strSQL.Append("INSERT INTO [PersonTeams] ( ")
            strSQL.Append("[Name], ")
            strSQL.Append("[PersonID], ")
            strSQL.Append("[TeamID] ")
            strSQL.Append(") VALUES ( ")
            strSQL.Append("'" + biz.Name.ToString().Replace("'", "''") + "'")
            strSQL.Append(", ")
            strSQL.Append("'" + biz.PersonID.ToString() + "'")
            strSQL.Append(", ")
            strSQL.Append("'" + biz.TeamID.ToString() + "'")
            strSQL.Append(")")
            ' Perform the insert and return the unique ID value.
            Return CInt(DataHandler.Insert(strSQL.ToString(), True))
        End Function
        ''' <summary>
        ''' Updates the database with the values in the passed in PersonTeam object.
        ''' </summary>
        ''' <param name="biz">The PersonTeam object to update.</param>
        <DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
        Public Shared Sub Update(ByVal biz As Models.PersonTeam)
            ' Build the sql command to send.
            Dim strSQL As New StringBuilder()
            strSQL.Append("UPDATE [PersonTeams] ")
            strSQL.Append(" SET ")
            strSQL.Append(" [Name]='" + biz.Name.ToString().Replace("'", "''") + "', ")
            strSQL.Append(" [PersonID]='" + biz.PersonID.ToString() + "', ")
            strSQL.Append(" [TeamID]='" + biz.TeamID.ToString() + "' ")
            strSQL.Append(" WHERE [PersonTeamID]=" + biz.PersonTeamID.ToString())
            ' Perform the update.
            DataHandler.Update(strSQL.ToString())
        End Sub
        ''' <summary>
        ''' Deletes the row with the provided PersonTeamID from the database.
        ''' </summary>
        ''' <param name="PersonTeamID">The unique id value for PersonTeamID.</param>
        <DataObjectMethodAttribute(DataObjectMethodType.Delete, True)> _
        Public Shared Sub Delete(ByVal PersonTeamID As Integer)
            Try
                ' Build the sql command to send.
                Dim strSQL As New StringBuilder()
                strSQL.Append("DELETE * FROM [PersonTeams] WHERE ")
                strSQL.Append(" [PersonTeamID]=" + PersonTeamID.ToString())
                DataHandler.Update(strSQL.ToString())
            Catch ex As Exception
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Deletes a row in the PersonTeams table that matches the provided WhereSQL string.
        ''' </summary>
        ''' <param name="WhereSQL">The where clause to use in the delete from this table.</param>
        <DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
        Public Shared Sub DeleteWhere(ByVal WhereSQL As String)
            ' Build the sql command to send.
            Dim strSQL As New StringBuilder()
            strSQL.Append("DELETE * FROM [PersonTeams] WHERE ")
            strSQL.Append(WhereSQL)
            DataHandler.Update(strSQL.ToString())
        End Sub
        ''' <summary>
        ''' Returns a count from the PersonTeams table.
        ''' </summary>
        Public Shared Function [Count]() As Integer
            ' Build the sql command to send.
            Dim strSQL As New StringBuilder()
            strSQL.Append("SELECT * FROM [PersonTeams]")
            ' Return results as table.
            Dim dt As DataTable = DataHandler.GetDataTable(strSQL.ToString())
            ' Return the count of the table.
            Return dt.Rows.Count
        End Function
        
        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
        Public Shared Function [GetPersonTeamsByPersonID](ByVal PersonID As Integer) As List(Of Business.PersonTeam)
            ' Create the where clause string.
            Dim WhereSQL As String = "[PersonID]=" + PersonID.ToString()
            ' Return the where results.
            Return GetPersonTeamsWhere(WhereSQL)
        End Function
        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
        Public Shared Function [GetPersonTeamsByTeamID](ByVal TeamID As Integer) As List(Of Business.PersonTeam)
            ' Create the where clause string.
            Dim WhereSQL As String = "[TeamID]=" + TeamID.ToString()
            ' Return the where results.
            Return GetPersonTeamsWhere(WhereSQL)
        End Function
    End Class
    #End Region

End Namespace
