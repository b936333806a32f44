' Defines a typed DataTable of projects with eleven columns, keyed on the integer ProjectID,
' alongside dates, text, flags and a TeamID. InitClass builds the columns once in the
' parameterless constructor, stores each one in a field and sets defaults. InitVars finds the same
' columns again by name, so the fields stay correct on a copy made by Clone. Rows come from the
' overridden NewRowFromBuilder as ProjectRow objects. AddProjectRow fills them positionally, in
' the exact order InitClass adds the columns.
Imports System.ComponentModel
Imports System.Diagnostics

Namespace Schema
''' <summary>
''' DebuggerStepThrough keeps the debugger from stepping into this class's code.
''' </summary>
<DebuggerStepThrough()> _
Public Class ProjectTable
	Inherits DataTable
	Implements IEnumerable

#Region " Column Variables "

    ''' <summary>
    ''' Each field holds a column created in InitClass and is exposed through a matching Friend
    ''' property. After Clone, InitVars resets all eleven fields.
    ''' </summary>
    Private m_ProjectIDColumn As DataColumn
    Private m_DateCreatedColumn As DataColumn
    Private m_DatestampColumn As DataColumn
    Private m_DescriptionColumn As DataColumn
    Private m_DisplayIDColumn As DataColumn
    Private m_FileUrlColumn As DataColumn
    Private m_IsArchivedColumn As DataColumn
    Private m_IsDeletedColumn As DataColumn
    Private m_LastModifiedColumn As DataColumn
    Private m_NameColumn As DataColumn
    Private m_TeamIDColumn As DataColumn

#End Region

#Region " Constructors "

	Friend Sub New()
		MyBase.New("ProjectTable")
		InitClass()
	End Sub

	''' <summary>
	''' Copies settings from another table without creating any columns. The source table needs a
	''' DataSet, because case sensitivity, locale and namespace are copied only where they differ
	''' from that DataSet's values.
	''' </summary>
	Friend Sub New(ByVal table As DataTable)
		MyBase.New(table.TableName)
		If table.CaseSensitive <> table.DataSet.CaseSensitive Then
			Me.CaseSensitive = table.CaseSensitive
		End If
		If table.Locale.ToString <> table.DataSet.Locale.ToString Then
			Me.Locale = table.Locale
		End If
		If table.Namespace <> table.DataSet.Namespace Then
			Me.Namespace = table.Namespace
		End If
		Me.Prefix = table.Prefix
		Me.MinimumCapacity = table.MinimumCapacity
		Me.DisplayExpression = table.DisplayExpression
	End Sub

#End Region

#Region " Properties "

	''' <summary>
	''' Hidden from design-time property grids. The count is Rows.Count, which includes rows marked
	''' Deleted but not yet accepted.
	''' </summary>
	<Browsable(False)> _
	Public ReadOnly Property Count() As Integer
		Get
			Return Me.Rows.Count
		End Get
	End Property

	''' <summary>
	''' Returns the row at a zero-based position, cast to ProjectRow. The cast works because
	''' NewRowFromBuilder creates every row this table makes.
	''' </summary>
	Public ReadOnly Property Item(ByVal index As Integer) As ProjectRow
		Get
			Return DirectCast(Me.Rows(index), ProjectRow)
		End Get
	End Property

	Friend ReadOnly Property ProjectIDColumn() As DataColumn
		Get
			Return m_ProjectIDColumn
		End Get
	End Property

    ''' <summary>
    ''' Each of these Friend properties returns the field InitClass set, or InitVars on a clone. If
    ''' read before either runs, it is Nothing.
    ''' </summary>
    Friend ReadOnly Property DateCreatedColumn() As DataColumn
        Get
            Return m_DateCreatedColumn
        End Get
    End Property

    Friend ReadOnly Property DatestampColumn() As DataColumn
        Get
            Return m_DatestampColumn
        End Get
    End Property

    Friend ReadOnly Property DescriptionColumn() As DataColumn
        Get
            Return m_DescriptionColumn
        End Get
    End Property

    Friend ReadOnly Property DisplayIDColumn() As DataColumn
        Get
            Return m_DisplayIDColumn
        End Get
    End Property

    Friend ReadOnly Property FileUrlColumn() As DataColumn
        Get
            Return m_FileUrlColumn
        End Get
    End Property

    Friend ReadOnly Property IsArchivedColumn() As DataColumn
        Get
            Return m_IsArchivedColumn
        End Get
    End Property

    Friend ReadOnly Property IsDeletedColumn() As DataColumn
        Get
            Return m_IsDeletedColumn
        End Get
    End Property

    Friend ReadOnly Property LastModifiedColumn() As DataColumn
        Get
            Return m_LastModifiedColumn
        End Get
    End Property

    Friend ReadOnly Property NameColumn() As DataColumn
        Get
            Return m_NameColumn
        End Get
    End Property

    Friend ReadOnly Property TeamIDColumn() As DataColumn
        Get
            Return m_TeamIDColumn
        End Get
    End Property

#End Region

#Region " Methods "

	Public Sub AddProjectRow(ByVal row As ProjectRow)
		Me.Rows.Add(row)
	End Sub

    ''' <summary>
    ''' Searches by the ProjectID primary key and returns Nothing when no row matches.
    ''' </summary>
    Public Function FindByPrimaryKey(ByVal ProjectID As Integer) As ProjectRow
        Return DirectCast(Me.Rows.Find(New Object() {ProjectID}), ProjectRow)
    End Function

	''' <summary>
	''' Enumerates Rows in order, yielding each row as Object.
	''' </summary>
	Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		Return Me.Rows.GetEnumerator
	End Function

	''' <summary>
	''' The base Clone produces the copy through CreateInstance. InitVars then rebinds the copy's
	''' eleven column fields to its own columns.
	''' </summary>
	Public Overrides Function Clone() As DataTable
		Dim cln As ProjectTable = CType(MyBase.Clone(), ProjectTable)
		cln.InitVars()
		Return cln
	End Function

	Protected Overrides Function CreateInstance() As DataTable
		Return New ProjectTable()
	End Function

	''' <summary>
	''' Each name must match the name used in InitClass; a mismatch leaves that field Nothing on
	''' clones.
	''' </summary>
	Friend Sub InitVars()
        m_ProjectIDColumn = Me.Columns("ProjectID")
        m_DateCreatedColumn = Me.Columns("DateCreated")
        m_DatestampColumn = Me.Columns("Datestamp")
        m_DescriptionColumn = Me.Columns("Description")
        m_DisplayIDColumn = Me.Columns("DisplayID")
        m_FileUrlColumn = Me.Columns("FileUrl")
        m_IsArchivedColumn = Me.Columns("IsArchived")
        m_IsDeletedColumn = Me.Columns("IsDeleted")
        m_LastModifiedColumn = Me.Columns("LastModified")
        m_NameColumn = Me.Columns("Name")
        m_TeamIDColumn = Me.Columns("TeamID")
    End Sub

	''' <summary>
	''' The order of Columns.Add calls defines the ItemArray order used by AddProjectRow. ProjectID
	''' is index 0 and TeamID is index 10, so adding, removing or moving a column here means
	''' changing that array too.
	''' </summary>
	Private Sub InitClass()
        m_ProjectIDColumn = New DataColumn("ProjectID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_ProjectIDColumn)
        ' Every column but ProjectID, the primary key set at the end, accepts DBNull, even though
        ' new rows start from the defaults set here.
        m_ProjectIDColumn.AllowDBNull = True
        m_ProjectIDColumn.Caption = "Project"
        m_ProjectIDColumn.DefaultValue = 0
        m_DateCreatedColumn = New DataColumn("DateCreated", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_DateCreatedColumn)
        m_DateCreatedColumn.AllowDBNull = True
        m_DateCreatedColumn.Caption = "Date Created"
        ' DateTime.Now is read once, when InitClass runs, so every row created later from this
        ' table defaults to that same moment, not to its own creation time. The same holds for
        ' Datestamp and LastModified.
        m_DateCreatedColumn.DefaultValue = System.DateTime.Now
        m_DatestampColumn = New DataColumn("Datestamp", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_DatestampColumn)
        m_DatestampColumn.AllowDBNull = True
        m_DatestampColumn.Caption = "Datestamp"
        m_DatestampColumn.DefaultValue = System.DateTime.Now
        m_DescriptionColumn = New DataColumn("Description", GetType(System.String), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_DescriptionColumn)
        m_DescriptionColumn.AllowDBNull = True
        m_DescriptionColumn.Caption = "Description"
        m_DescriptionColumn.DefaultValue = String.Empty
        m_DisplayIDColumn = New DataColumn("DisplayID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_DisplayIDColumn)
        m_DisplayIDColumn.AllowDBNull = True
        m_DisplayIDColumn.Caption = "Display"
        m_DisplayIDColumn.DefaultValue = 0
        m_FileUrlColumn = New DataColumn("FileUrl", GetType(System.String), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_FileUrlColumn)
        m_FileUrlColumn.AllowDBNull = True
        m_FileUrlColumn.Caption = "File Url"
        m_FileUrlColumn.DefaultValue = String.Empty
        m_IsArchivedColumn = New DataColumn("IsArchived", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_IsArchivedColumn)
        m_IsArchivedColumn.AllowDBNull = True
        m_IsArchivedColumn.Caption = "Is Archived"
        ' DataColumn converts the string Boolean.FalseString to the column's Boolean type, so new
        ' rows start with IsArchived False. IsDeleted below works the same way.
        m_IsArchivedColumn.DefaultValue = Boolean.FalseString
        m_IsDeletedColumn = New DataColumn("IsDeleted", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_IsDeletedColumn)
        m_IsDeletedColumn.AllowDBNull = True
        m_IsDeletedColumn.Caption = "Is Deleted"
        m_IsDeletedColumn.DefaultValue = Boolean.FalseString
        m_LastModifiedColumn = New DataColumn("LastModified", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_LastModifiedColumn)
        m_LastModifiedColumn.AllowDBNull = True
        m_LastModifiedColumn.Caption = "Last Modified"
        m_LastModifiedColumn.DefaultValue = System.DateTime.Now
        m_NameColumn = New DataColumn("Name", GetType(System.String), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_NameColumn)
        m_NameColumn.AllowDBNull = True
        m_NameColumn.Caption = "Name"
        m_NameColumn.DefaultValue = String.Empty
        m_TeamIDColumn = New DataColumn("TeamID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_TeamIDColumn)
        m_TeamIDColumn.AllowDBNull = True
        m_TeamIDColumn.Caption = "Team"
        m_TeamIDColumn.DefaultValue = 0
        ' Setting the primary key last makes ProjectID unique and non-null, overriding the
        ' AllowDBNull True set above. With its default of 0, two new rows left unset clash on the
        ' key.
        Me.PrimaryKey = New DataColumn() {m_ProjectIDColumn}
    End Sub

    Public Function NewProjectRow() As ProjectRow
        Return DirectCast(Me.NewRow, ProjectRow)
    End Function

	''' <summary>
	''' DataTable calls this each time it builds a row, so NewRow and NewProjectRow return
	''' ProjectRow objects.
	''' </summary>
	Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
		Return New ProjectRow(builder)
	End Function

	''' <summary>
	''' Reports ProjectRow as the row type, matching the objects NewRowFromBuilder creates.
	''' </summary>
	Protected Overrides Function GetRowType() As System.Type
        Return GetType(ProjectRow)
	End Function

	''' <summary>
	''' The four row-event overrides only forward to the base, so RowChanged and the other three
	''' events still fire normally. Removing a MyBase call would stop that event.
	''' </summary>
	Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
		MyBase.OnRowChanged(e)
	End Sub

	Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
		MyBase.OnRowChanging(e)
	End Sub

	Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
		MyBase.OnRowDeleted(e)
	End Sub

	Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
		MyBase.OnRowDeleting(e)
	End Sub

	''' <summary>
	''' Rows.Remove deletes the row from the collection at once rather than marking it Deleted.
	''' </summary>
	Public Sub RemoveProjectRow(ByVal row As ProjectRow)
		Me.Rows.Remove(row)
	End Sub

    ''' <summary>
    ''' Arguments are written to ItemArray in the column order from InitClass. For example,
    ''' ProjectID 7 lands in column 0 and TeamID 3 in column 10. A ProjectID already present makes
    ''' Rows.Add throw a ConstraintException, and the row is not added.
    ''' </summary>
    Public Function AddProjectRow(ByVal ProjectID As Integer, ByVal DateCreated As Date, ByVal Datestamp As Date, ByVal Description As String, ByVal DisplayID As Integer, ByVal FileUrl As String, ByVal IsArchived As Boolean, ByVal IsDeleted As Boolean, ByVal LastModified As Date, ByVal Name As String, ByVal TeamID As Integer) As ProjectRow
        Dim rowProjectRow As ProjectRow = DirectCast(Me.NewRow, ProjectRow)
        rowProjectRow.ItemArray = New Object() {ProjectID, DateCreated, Datestamp, Description, DisplayID, FileUrl, IsArchived, IsDeleted, LastModified, Name, TeamID}
        Me.Rows.Add(rowProjectRow)
        Return rowProjectRow
    End Function

#End Region

End Class
End Namespace
