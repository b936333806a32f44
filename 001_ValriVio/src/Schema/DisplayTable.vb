Imports System.ComponentModel
Imports System.Diagnostics

Namespace Schema
''' <summary>
''' Typed table of displays.
''' </summary>
<DebuggerStepThrough()> _
Public Class DisplayTable
    Inherits DataTable
    Implements IEnumerable

#Region " Column Variables "

    ''' <summary>
    ''' The three column fields match InitClass's add order: DisplayID, then Description, then Name.
    ''' </summary>
    Private m_DisplayIDColumn As DataColumn
    Private m_DescriptionColumn As DataColumn
    Private m_NameColumn As DataColumn

#End Region

#Region " Constructors "

    Friend Sub New()
        MyBase.New("DisplayTable")
        InitClass()
    End Sub

    ''' <summary>
    ''' Copies table-level settings only; CaseSensitive, Locale and Namespace are taken only where
    ''' they differ from the source's DataSet, which must exist. Columns and the primary key are
    ''' left for other code, so the fields stay Nothing until InitVars finds the columns.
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

    ''' <summary>
    ''' Positional access that casts to DisplayRow; an out-of-range index throws.
    ''' </summary>
    Public ReadOnly Property Item(ByVal index As Integer) As DisplayRow
        Get
            Return DirectCast(Me.Rows(index), DisplayRow)
        End Get
    End Property

    Friend ReadOnly Property DisplayIDColumn() As DataColumn
        Get
            Return m_DisplayIDColumn
        End Get
    End Property

    Friend ReadOnly Property DescriptionColumn() As DataColumn
        Get
            Return m_DescriptionColumn
        End Get
    End Property

    Friend ReadOnly Property NameColumn() As DataColumn
        Get
            Return m_NameColumn
        End Get
    End Property

#End Region

#Region " Methods "

    Public Sub AddDisplayRow(ByVal row As DisplayRow)
        Me.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Looks up the DisplayID key set in InitClass and returns Nothing when no row matches.
    ''' </summary>
    Public Function FindByPrimaryKey(ByVal DisplayID As Integer) As DisplayRow
        Return DirectCast(Me.Rows.Find(New Object() {DisplayID}), DisplayRow)
    End Function

    Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.Rows.GetEnumerator
    End Function

    ''' <summary>
    ''' The base clone creates the copy through CreateInstance. InitVars then re-points all three
    ''' fields at the clone's own columns by name.
    ''' </summary>
    Public Overrides Function Clone() As DataTable
        Dim cln As DisplayTable = CType(MyBase.Clone(), DisplayTable)
        cln.InitVars()
        Return cln
    End Function

    Protected Overrides Function CreateInstance() As DataTable
        Return New DisplayTable()
    End Function

    ''' <summary>
    ''' A column missing by name leaves its field Nothing, with no error at this point.
    ''' </summary>
    Friend Sub InitVars()
        m_DisplayIDColumn = Me.Columns("DisplayID")
        m_DescriptionColumn = Me.Columns("Description")
        m_NameColumn = Me.Columns("Name")
    End Sub

    ''' <summary>
    ''' Ordinals come from the add order: DisplayID 0, Description 1, Name 2. Both string columns
    ''' default to an empty string. The primary key makes DisplayID unique and non-null, so two new
    ''' rows left at the default ID of 0 collide.
    ''' </summary>
    Private Sub InitClass()
        m_DisplayIDColumn = New DataColumn("DisplayID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_DisplayIDColumn)
        m_DisplayIDColumn.AllowDBNull = True
        m_DisplayIDColumn.Caption = "Display"
        m_DisplayIDColumn.DefaultValue = 0
        m_DescriptionColumn = New DataColumn("Description", GetType(System.String), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_DescriptionColumn)
        m_DescriptionColumn.AllowDBNull = True
        m_DescriptionColumn.Caption = "Description"
        m_DescriptionColumn.DefaultValue = String.Empty
        m_NameColumn = New DataColumn("Name", GetType(System.String), Nothing, System.Data.MappingType.Element)
        Me.Columns.Add(m_NameColumn)
        m_NameColumn.AllowDBNull = True
        m_NameColumn.Caption = "Name"
        m_NameColumn.DefaultValue = String.Empty
        Me.PrimaryKey = New DataColumn() {m_DisplayIDColumn}
    End Sub

    ''' <summary>
    ''' Gives a detached DisplayRow with defaults 0, empty and empty; it is not counted until
    ''' AddDisplayRow adds it.
    ''' </summary>
    Public Function NewDisplayRow() As DisplayRow
        Return DirectCast(Me.NewRow, DisplayRow)
    End Function

    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return New DisplayRow(builder)
    End Function

    Protected Overrides Function GetRowType() As System.Type
        Return GetType(DisplayRow)
    End Function

    ''' <summary>
    ''' Passes straight to the base so RowChanged still fires. Code placed here would run for every
    ''' row change in this table, and the other event overrides behave the same way.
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
    ''' Removes the row outright instead of marking it Deleted.
    ''' </summary>
    Public Sub RemoveDisplayRow(ByVal row As DisplayRow)
        Me.Rows.Remove(row)
    End Sub

    ''' <summary>
    ''' Description comes before Name in both the parameters and the array. Both are strings, so
    ''' swapping them still compiles but stores each value in the other column. A repeated DisplayID
    ''' throws a ConstraintException.
    ''' </summary>
    Public Function AddDisplayRow(ByVal DisplayID As Integer, ByVal Description As String, ByVal Name As String) As DisplayRow
        Dim rowDisplayRow As DisplayRow = DirectCast(Me.NewRow, DisplayRow)
        rowDisplayRow.ItemArray = New Object() {DisplayID, Description, Name}
        Me.Rows.Add(rowDisplayRow)
        Return rowDisplayRow
    End Function

#End Region

End Class
End Namespace
