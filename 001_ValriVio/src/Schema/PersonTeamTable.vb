Imports System.ComponentModel
Imports System.Diagnostics

Namespace Schema
''' <summary>
''' Typed table linking persons to teams.
''' </summary>
<DebuggerStepThrough()> _
Public Class PersonTeamTable
    Inherits DataTable
    Implements IEnumerable

#Region " Column Variables "

    ''' <summary>
    ''' Column fields that the typed accessors read through the Friend properties below. InitClass
    ''' creates them for a new table, and InitVars rebinds them by name after a clone, so they
    ''' always point at this table's own columns.
    ''' </summary>
    Private m_PersonTeamIDColumn As DataColumn
    Private m_NameColumn As DataColumn
    Private m_PersonIDColumn As DataColumn
    Private m_TeamIDColumn As DataColumn

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Builds an empty table named PersonTeamTable with its four columns and primary key.
    ''' CreateInstance also uses this constructor when the table is cloned.
    ''' </summary>
    Friend Sub New()
        MyBase.New("PersonTeamTable")
        InitClass()
    End Sub

    ''' <summary>
    ''' Copies only table-level settings from the given table, not its columns or rows. The table
    ''' must belong to a DataSet, because its DataSet's settings are read. Case sensitivity, locale
    ''' and namespace are set only where they differ from the DataSet's, so values that match keep
    ''' following the DataSet.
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
    ''' Hidden from designers and property grids. It counts rows in the collection, including rows
    ''' marked deleted whose changes are not yet accepted.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Count() As Integer
        Get
            Return Me.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' Casts the row at the zero-based index. An index outside 0 to Count-1 throws from the row
    ''' collection.
    ''' </summary>
    Public ReadOnly Property Item(ByVal index As Integer) As PersonTeamRow
        Get
            Return DirectCast(Me.Rows(index), PersonTeamRow)
        End Get
    End Property

    ''' <summary>
    ''' These column properties are Friend, so only code in this assembly can index rows by these
    ''' column objects.
    ''' </summary>
    Friend ReadOnly Property PersonTeamIDColumn() As DataColumn
        Get
            Return m_PersonTeamIDColumn
        End Get
    End Property

    Friend ReadOnly Property NameColumn() As DataColumn
        Get
            Return m_NameColumn
        End Get
    End Property

    Friend ReadOnly Property PersonIDColumn() As DataColumn
        Get
            Return m_PersonIDColumn
        End Get
    End Property

    Friend ReadOnly Property TeamIDColumn() As DataColumn
        Get
            Return m_TeamIDColumn
        End Get
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Rows.Add throws if the row belongs to another table, is already in this one, or has a
    ''' PersonTeamID equal to an existing key.
    ''' </summary>
    Public Sub AddPersonTeamRow(ByVal row As PersonTeamRow)
        Me.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Looks the row up through the primary key that InitClass sets. It returns Nothing when no row
    ''' has that ID.
    ''' </summary>
    Public Function FindByPrimaryKey(ByVal PersonTeamID As Integer) As PersonTeamRow
        Return DirectCast(Me.Rows.Find(New Object() {PersonTeamID}), PersonTeamRow)
    End Function

    ''' <summary>
    ''' Because NewRowFromBuilder creates every row of this table, For Each over the table yields
    ''' PersonTeamRow objects.
    ''' </summary>
    Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.Rows.GetEnumerator
    End Function

    ''' <summary>
    ''' The base Clone builds the copy through CreateInstance and gives it this table's schema.
    ''' InitVars then looks the columns up again by name, so the copy's fields point at its own
    ''' columns and not at the ones its constructor made.
    ''' </summary>
    Public Overrides Function Clone() As DataTable
        Dim cln As PersonTeamTable = CType(MyBase.Clone(), PersonTeamTable)
        cln.InitVars()
        Return cln
    End Function

    Protected Overrides Function CreateInstance() As DataTable
        Return New PersonTeamTable()
    End Function

    ''' <summary>
    ''' Must run after the columns exist. A name that is not found leaves its field Nothing.
    ''' </summary>
    Friend Sub InitVars()
        m_PersonTeamIDColumn = Me.Columns("PersonTeamID")
        m_NameColumn = Me.Columns("Name")
        m_PersonIDColumn = Me.Columns("PersonID")
        m_TeamIDColumn = Me.Columns("TeamID")
    End Sub

    Private Sub InitClass()
        ' Columns are added in the order PersonTeamID, Name, PersonID, TeamID. The ItemArray in
        ' AddPersonTeamRow relies on that order.
        m_PersonTeamIDColumn = New DataColumn("PersonTeamID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_PersonTeamIDColumn)
        m_PersonTeamIDColumn.AllowDBNull = True
        m_PersonTeamIDColumn.Caption = "Person Team"
        ' New rows get 0 here unless the ID is set. Two rows added without setting PersonTeamID
        ' therefore share the key 0, and the second Rows.Add throws a ConstraintException.
        m_PersonTeamIDColumn.DefaultValue = 0
        m_NameColumn = New DataColumn("Name", GetType(System.String), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_NameColumn)
        m_NameColumn.AllowDBNull = True
        m_NameColumn.Caption = "Name"
        m_NameColumn.DefaultValue = String.Empty
        m_PersonIDColumn = New DataColumn("PersonID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_PersonIDColumn)
        m_PersonIDColumn.AllowDBNull = True
        m_PersonIDColumn.Caption = "Person"
        m_PersonIDColumn.DefaultValue = 0
        m_TeamIDColumn = New DataColumn("TeamID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_TeamIDColumn)
        m_TeamIDColumn.AllowDBNull = True
        m_TeamIDColumn.Caption = "Team"
        m_TeamIDColumn.DefaultValue = 0
        ' Setting the key adds a unique constraint and makes PersonTeamID non-null, which
        ' overrides the AllowDBNull value set above.
        Me.PrimaryKey = New DataColumn() {m_PersonTeamIDColumn}
    End Sub

    ''' <summary>
    ''' The row stays detached, holding the defaults 0, empty string, 0 and 0, until it is added.
    ''' </summary>
    Public Function NewPersonTeamRow() As PersonTeamRow
        Return DirectCast(Me.NewRow, PersonTeamRow)
    End Function

    ''' <summary>
    ''' Every row of this table is built here as a PersonTeamRow, which the DirectCasts in this
    ''' class depend on.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return New PersonTeamRow(builder)
    End Function

    Protected Overrides Function GetRowType() As System.Type
        Return GetType(PersonTeamRow)
    End Function

    ''' <summary>
    ''' These four overrides only pass the event on to the base class, which raises the matching
    ''' public event.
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

    Public Sub RemovePersonTeamRow(ByVal row As PersonTeamRow)
        Me.Rows.Remove(row)
    End Sub

    ''' <summary>
    ''' Builds and adds a row in one call. The array follows the column order from InitClass, so (5,
    ''' "Lead", 12, 3) gives PersonTeamID 5, Name "Lead", PersonID 12 and TeamID 3.
    ''' </summary>
    Public Function AddPersonTeamRow(ByVal PersonTeamID As Integer, ByVal Name As String, ByVal PersonID As Integer, ByVal TeamID As Integer) As PersonTeamRow
        Dim rowPersonTeamRow As PersonTeamRow = DirectCast(Me.NewRow, PersonTeamRow)
        rowPersonTeamRow.ItemArray = New Object() {PersonTeamID, Name, PersonID, TeamID}
        Me.Rows.Add(rowPersonTeamRow)
        Return rowPersonTeamRow
    End Function

#End Region

End Class
End Namespace
