Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Text
Imports ValriVio.Common
Imports ValriVio.Business
Imports ValriVio.Schema

Namespace Managers

    ''' <summary>
    ''' Maps rows of the [Displays] table to Display objects, DisplayTable rows and, for one child
    ''' query, Project objects, and turns Display objects back into INSERT, UPDATE and DELETE
    ''' statements. Every member is Shared and builds a SQL string in a StringBuilder, then hands it
    ''' to DataHandler for execution. Each result column is passed through a Utility conversion
    ''' before it is copied into the target. The DataObjectMethod attributes expose these methods to
    ''' design-time data binding, with GetAllDisplays, Insert, Update and Delete marked as the
    ''' defaults for their kind. The class keeps no fields, so its calls can be made in any order.
    ''' </summary>
    Public NotInheritable Class DisplayManager
        ''' <summary>
        ''' Private so the class cannot be instantiated; callers use only the Shared members.
        ''' </summary>
        Private Sub New()
            ' disallow the creation of an instance of our class
        End Sub

#Region "Select"


        ''' <summary>
        ''' Database 'GetByPrimaryKey' returns a single populated object of Display
        ''' for the given key.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
        Public Shared Function GetByPrimaryKey(ByVal DisplayID As Integer) As Display
            Dim sb As New StringBuilder
            sb.Append("SELECT * FROM [Displays] WHERE ")
            ' The key is an Integer, so its text is only digits with an optional minus sign;
            ' DisplayID 7 gives SELECT * FROM [Displays] WHERE  [DisplayID]=7.
            sb.Append(" [DisplayID]=" + DisplayID.ToString)
            Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString)
            Dim row As DataRow = Nothing
            ' No match returns Nothing rather than an empty Display, so callers must test the
            ' result; if several rows matched, only the first is used.
            If dt.Rows.Count = 0 Then Return Nothing
            row = dt.Rows(0)
            Dim biz As New Display
            biz.DisplayID = Utility.NullToZero(row("DisplayID"))
            biz.Description = Utility.NullToString(row("Description"))
            biz.Name = Utility.NullToString(row("Name"))
            Return biz
        End Function

        ''' <summary>
        ''' Database 'GetByWhere' find objects of Display, given a specified where clause,
        ''' returned as a list of Displays.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
      Public Shared Function GetDisplaysWhere(WhereSQL As String) As List(Of Display)
            Dim sb As New StringBuilder
            ' WhereSQL is appended verbatim after WHERE, so it must be a nonempty condition
            ' without the keyword; [Name]='Main' yields SELECT * FROM [Displays] WHERE
            ' [Name]='Main'.
            sb.Append("SELECT * FROM [Displays] WHERE ")
            sb.Append(WhereSQL)
            Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString)
            Dim row As DataRow = Nothing
            Dim i As Integer
            Dim list As New List(Of Display)
            ' An empty result skips the loop and returns an empty list, never Nothing.
            For i = 0 To dt.Rows.Count - 1
                row = dt.Rows(i)
                Dim biz As New Display
                biz.DisplayID = Utility.NullToZero(row("DisplayID"))
                biz.Description = Utility.NullToString(row("Description"))
                biz.Name = Utility.NullToString(row("Name"))
                list.Add(biz)
            Next
            Return list
        End Function


        ''' <summary>
        ''' Runs the same query as GetDisplaysWhere but fills a DisplayTable instead of a list, for
        ''' callers that bind to a table.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
        Public Shared Function GetDisplayTableWhere(ByVal WhereSQL As String) As DisplayTable
            Dim sb As New StringBuilder
            sb.Append("SELECT * FROM [Displays] WHERE ")
            sb.Append(WhereSQL)
            Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString)
            Dim row As DataRow = Nothing
            Dim i As Integer
            Dim biztable As New DisplayTable
            Dim bizrow As DisplayRow = Nothing
            For i = 0 To dt.Rows.Count - 1
                row = dt.Rows(i)
                ' Each row is created from biztable and populated before AddDisplayRow adds it, so
                ' rows keep the order of the query result.
                bizrow = biztable.NewDisplayRow
                bizrow.DisplayID = Utility.NullToZero(row("DisplayID"))
                bizrow.Description = Utility.NullToString(row("Description"))
                bizrow.Name = Utility.NullToString(row("Name"))
                biztable.AddDisplayRow(bizrow)
            Next
            Return biztable
        End Function

        ''' <summary>
        ''' Database 'GetAll' returns the complete set of Display objects
        ''' as a list of Displays.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
                Public Shared Function GetAllDisplays() As List(Of Display)
            ' Marked True in its attribute, which makes this the default Select for design-time
            ' binding; it reads the whole table with no filter.
            Dim sb As New StringBuilder
            sb.Append("SELECT * FROM [Displays]")
            Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString)
            Dim row As DataRow = Nothing
            Dim i As Integer
            Dim list As New List(Of Display)
            For i = 0 To dt.Rows.Count - 1
                row = dt.Rows(i)
                Dim biz As New Display
                biz.DisplayID = Utility.NullToZero(row("DisplayID"))
                biz.Description = Utility.NullToString(row("Description"))
                biz.Name = Utility.NullToString(row("Name"))
                list.Add(biz)
            Next
            Return list
        End Function

#End Region

#Region "Insert, Update, Delete"


        ''' <summary>
        ''' Database 'Insert' adds a new record to the table 
        ''' given a populated object of Display.
        ''' </summary>
        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert,  True)>  _
        public Shared Function Insert(ByVal biz As ValriVio.Models.Display) As Integer
            ' DisplayID is left out of the column list, so its value comes from the database; the
            ' Integer that DataHandler.Insert returns is passed back to the caller.
            Dim sb As New StringBuilder
            sb.Append("INSERT INTO [Displays] ( ")
            sb.Append("[Description], ")
            sb.Append("[Name] ")
            sb.Append(") VALUES ( ")
            ' Single quotes are doubled inside the literal, so a Description of Joe's becomes
            ' 'Joe''s'. Description and Name must not be Nothing, or calling ToString on them
            ' throws.
            sb.Append("'" + biz.Description.ToString.Replace("'", "''") + "'")
            sb.Append(", ")
            sb.Append("'" + biz.Name.ToString.Replace("'", "''") + "'")
            sb.Append(")")
            Dim id As Integer = DataHandler.Insert(sb.ToString, True)
            Return id
        End Function

        ''' <summary>
        ''' Database 'Update' updates a specific record in the table
        ''' given a populated object of Display.
        ''' </summary>
        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update,  True)>  _
                Public Shared Sub Update(ByVal biz As ValriVio.Models.Display)
            Dim sb As New StringBuilder
            sb.Append("UPDATE [Displays] ")
            sb.Append(" SET ")
            ' Both columns are overwritten from biz, and the row is chosen by biz.DisplayID, so
            ' the object must carry the key it was loaded with.
            sb.Append(" [Description]='" + biz.Description.ToString.Replace("'", "''") + "', ")
            sb.Append(" [Name]='" + biz.Name.ToString.Replace("'", "''") + "' ")
            sb.Append(" WHERE [DisplayID]=" + biz.DisplayID.ToString)
            DataHandler.Update(sb.ToString)
        End Sub

        ''' <summary>
        ''' Database 'Delete' removes a specific record in the table
        ''' given the key of a Display.
        ''' </summary>
        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete,  True)>  _
        Public Shared Sub Delete(ByVal DisplayID As Integer)
            ' The Catch rethrows the same exception unchanged, so failures reach the caller just
            ' as they would without the Try.
            Try
                Dim sb As New StringBuilder
                sb.Append("DELETE * FROM [Displays] WHERE ")
                sb.Append(" [DisplayID]=" + DisplayID.ToString)
                DataHandler.Update(sb.ToString)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Database 'Delete' removes a set of objects given a specified where clause.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
         Public Shared Sub DeleteWhere(ByVal WhereSQL As String)
            Dim sb As New StringBuilder
            ' WhereSQL follows WHERE verbatim, as in GetDisplaysWhere, and every row it matches is
            ' removed.
            sb.Append("DELETE * FROM [Displays] WHERE ")
            sb.Append(WhereSQL)
            DataHandler.Update(sb.ToString)
        End Sub

#End Region

#Region "GetChildren"

        ''' <summary>
        ''' This method is used to return the list of Project(s) based
        ''' on the given Display. The list is a
        ''' list of Project objects.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
        Public Shared Function GetProjects(ByVal biz As Display) As List(Of Project)
            Dim sb As New StringBuilder
            sb.Append("SELECT * FROM [Projects] ")
            sb.Append(" WHERE ")
            ' Only biz.DisplayID is read; the other fields of biz play no part in the query.
            sb.Append(" [Projects].[DisplayID]=" + biz.DisplayID.ToString)
            Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString)
            Dim list As New List(Of Project)
            Dim i As Integer
            For i = 0 To dt.Rows.Count - 1

                Dim row As DataRow = dt.Rows(i)
                Dim ProjectID As Integer = Utility.NullToZero(row("ProjectID"))
                Dim DateCreated As DateTime = Utility.NullToDate(row("DateCreated"))
                Dim Datestamp As DateTime = Utility.NullToDate(row("Datestamp"))
                Dim Description As String = Utility.NullToString(row("Description"))
                Dim DisplayID As Integer = Utility.NullToZero(row("DisplayID"))
                Dim FileUrl As String = Utility.NullToString(row("FileUrl"))
                Dim IsArchived As Boolean = Utility.NullToBool(row("IsArchived"))
                Dim IsDeleted As Boolean = Utility.NullToBool(row("IsDeleted"))
                Dim LastModified As DateTime = Utility.NullToDate(row("LastModified"))
                Dim Name As String = Utility.NullToString(row("Name"))
                Dim TeamID As Integer = Utility.NullToZero(row("TeamID"))
                ' The eleven values go to the Project constructor by position, so this argument
                ' order must match its parameter order.
                list.Add(New ValriVio.Business.Project(ProjectID, DateCreated, Datestamp, Description, DisplayID, FileUrl, IsArchived, IsDeleted, LastModified, Name, TeamID))
            Next

            Return list
        End Function


#End Region

#Region "Count"

        ''' <summary>
        ''' Database 'Count' returns a tally of Displays.
        ''' </summary>
        Public Shared Function Count() As Integer
            Dim sb As New StringBuilder
            ' The tally is the row count of a full-table read, so an empty table gives 0.
            sb.Append("SELECT * FROM [Displays]")
            Dim dt As DataTable = DataHandler.GetDataTable(sb.ToString)
            Return dt.Rows.Count
        End Function

#End Region

    End Class

End Namespace
