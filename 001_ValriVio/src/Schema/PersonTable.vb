Imports System.ComponentModel
Imports System.Diagnostics

Namespace Schema
''' <summary>
''' Typed table of persons.
''' </summary>
<DebuggerStepThrough()> _
Public Class PersonTable
    Inherits DataTable
    Implements IEnumerable

#Region " Column Variables "

    ''' <summary>
    ''' Set by InitClass for new tables and by InitVars for clones, always by column name.
    ''' </summary>
    Private m_PersonIDColumn As DataColumn
    Private m_NameColumn As DataColumn

#End Region

#Region " Constructors "

    Friend Sub New()
        MyBase.New("PersonTable")
        InitClass()
    End Sub

    ''' <summary>
    ''' Copies only table-level settings from the given table; CaseSensitive, Locale and Namespace
    ''' are taken when they differ from its DataSet's, which must exist. No PersonID key is set, so
    ''' FindByPrimaryKey would throw on a table built only this way.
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

    <Browsable(False)> _
    Public ReadOnly Property Count() As Integer
        Get
            Return Me.Rows.Count
        End Get
    End Property

    Public ReadOnly Property Item(ByVal index As Integer) As PersonRow
        Get
            ' Returns the row at that position as a PersonRow; an index outside the row range
            ' throws.
            Return DirectCast(Me.Rows(index), PersonRow)
        End Get
    End Property

    Friend ReadOnly Property PersonIDColumn() As DataColumn
        Get
            Return m_PersonIDColumn
        End Get
    End Property

    Friend ReadOnly Property NameColumn() As DataColumn
        Get
            Return m_NameColumn
        End Get
    End Property

#End Region

#Region " Methods "

    Public Sub AddPersonRow(ByVal row As PersonRow)
        Me.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Uses the PersonID primary key and returns Nothing when no person has that ID.
    ''' </summary>
    Public Function FindByPrimaryKey(ByVal PersonID As Integer) As PersonRow
        Return DirectCast(Me.Rows.Find(New Object() {PersonID}), PersonRow)
    End Function

    Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.Rows.GetEnumerator
    End Function

    ''' <summary>
    ''' The base clone copies the structure, and InitVars then points both fields at the clone's own
    ''' PersonID and Name columns.
    ''' </summary>
    Public Overrides Function Clone() As DataTable
        Dim cln As PersonTable = CType(MyBase.Clone(), PersonTable)
        cln.InitVars()
        Return cln
    End Function

    Protected Overrides Function CreateInstance() As DataTable
        Return New PersonTable()
    End Function

    Friend Sub InitVars()
        m_PersonIDColumn = Me.Columns("PersonID")
        m_NameColumn = Me.Columns("Name")
    End Sub

    ''' <summary>
    ''' PersonID is ordinal 0 and Name ordinal 1, the order AddPersonRow's ItemArray needs. The key
    ''' makes PersonID unique and non-null, so the default ID of 0 can be used by only one row.
    ''' </summary>
    Private Sub InitClass()
        m_PersonIDColumn = New DataColumn("PersonID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_PersonIDColumn)
        m_PersonIDColumn.AllowDBNull = True
        m_PersonIDColumn.Caption = "Person"
        m_PersonIDColumn.DefaultValue = 0
        m_NameColumn = New DataColumn("Name", GetType(System.String), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_NameColumn)
        m_NameColumn.AllowDBNull = True
        m_NameColumn.Caption = "Name"
        m_NameColumn.DefaultValue = String.Empty
        Me.PrimaryKey = New DataColumn() {m_PersonIDColumn}
    End Sub

    ''' <summary>
    ''' The row is a PersonRow from NewRowFromBuilder with defaults 0 and an empty string, and stays
    ''' detached until added.
    ''' </summary>
    Public Function NewPersonRow() As PersonRow
        Return DirectCast(Me.NewRow, PersonRow)
    End Function

    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return New PersonRow(builder)
    End Function

    Protected Overrides Function GetRowType() As System.Type
        Return GetType(PersonRow)
    End Function

    ''' <summary>
    ''' Forwards to the base so row events still reach subscribers; the three overrides after it
    ''' only forward as well.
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
    ''' Removes the row at once rather than marking it Deleted.
    ''' </summary>
    Public Sub RemovePersonRow(ByVal row As PersonRow)
        Me.Rows.Remove(row)
    End Sub

    ''' <summary>
    ''' AddPersonRow(4, "Ann") stores 4 at ordinal 0 and "Ann" at ordinal 1. Adding 4 again throws a
    ''' ConstraintException.
    ''' </summary>
    Public Function AddPersonRow(ByVal PersonID As Integer, ByVal Name As String) As PersonRow
        Dim rowPersonRow As PersonRow = DirectCast(Me.NewRow, PersonRow)
        rowPersonRow.ItemArray = New Object() {PersonID, Name}
        Me.Rows.Add(rowPersonRow)
        Return rowPersonRow
    End Function

#End Region

End Class
End Namespace
