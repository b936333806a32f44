' Defines a typed DataTable of teams with TeamID, Description and Name columns, with TeamID as the
' primary key and TeamRow as the row type. The parameterless constructor builds the schema through
' InitClass, Clone rebinds the column fields through InitVars, and NewRowFromBuilder makes the
' base table create each row as a TeamRow.
Imports System
Imports System.Collections
Imports System.ComponentModel
Imports System.Data

Namespace Schema
    <DebuggerStepThrough()> _
    Public Class TeamTable
        Inherits DataTable
        Implements IEnumerable

        Private m_TeamIDColumn As DataColumn
        Private m_DescriptionColumn As DataColumn
        Private m_NameColumn As DataColumn

        Friend Sub New()
            MyBase.New("TeamTable")
            Me.InitClass()
        End Sub

        ''' <summary>
        ''' Copies only the settings that differ from the source's DataSet, so table.DataSet must
        ''' not be Nothing. It adds no columns, so the column fields stay Nothing until InitVars
        ''' runs.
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

        <Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Casts the row at a position in Rows, which is valid because NewRowFromBuilder creates
        ''' TeamRow rows. An index outside 0 to Count - 1 throws.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As TeamRow
            Get
                Return CType(Me.Rows(index), TeamRow)
            End Get
        End Property

        Friend ReadOnly Property TeamIDColumn() As DataColumn
            Get
                Return Me.m_TeamIDColumn
            End Get
        End Property

        Friend ReadOnly Property DescriptionColumn() As DataColumn
            Get
                Return Me.m_DescriptionColumn
            End Get
        End Property

        Friend ReadOnly Property NameColumn() As DataColumn
            Get
                Return Me.m_NameColumn
            End Get
        End Property

        ''' <summary>
        ''' Accepts only a detached row from this table's NewTeamRow. A TeamID already in Rows
        ''' raises a constraint error.
        ''' </summary>
        Public Overloads Sub AddTeamRow(ByVal row As TeamRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Uses the primary key InitClass sets on TeamID. Returns Nothing for an unknown TeamID.
        ''' </summary>
        Public Function FindByPrimaryKey(ByVal TeamID As Integer) As TeamRow
            Return CType(Me.Rows.Find(New Object() {TeamID}), TeamRow)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        ''' <summary>
        ''' The base clone copies the schema into a TeamTable from CreateInstance. InitVars then
        ''' binds the three column fields by name to the clone's columns.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As TeamTable = CType(MyBase.Clone, TeamTable)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New TeamTable()
        End Function

        Friend Sub InitVars()
            Me.m_TeamIDColumn = Me.Columns("TeamID")
            Me.m_DescriptionColumn = Me.Columns("Description")
            Me.m_NameColumn = Me.Columns("Name")
        End Sub

        Private Sub InitClass()
            Me.m_TeamIDColumn = New DataColumn("TeamID", GetType(Integer), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_TeamIDColumn)
            Me.m_TeamIDColumn.AllowDBNull = True
            Me.m_TeamIDColumn.Caption = "Team"
            ' Because the unique TeamID defaults to 0, two rows added without setting it both hold
            ' 0, and the second Rows.Add fails.
            Me.m_TeamIDColumn.DefaultValue = 0
            Me.m_DescriptionColumn = New DataColumn("Description", GetType(String), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_DescriptionColumn)
            Me.m_DescriptionColumn.AllowDBNull = True
            Me.m_DescriptionColumn.Caption = "Description"
            Me.m_DescriptionColumn.DefaultValue = String.Empty
            Me.m_NameColumn = New DataColumn("Name", GetType(String), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_NameColumn)
            Me.m_NameColumn.AllowDBNull = True
            Me.m_NameColumn.Caption = "Name"
            Me.m_NameColumn.DefaultValue = String.Empty
            ' Set after the column is added. It makes TeamID unique and non-null, and it is what
            ' Rows.Find in FindByPrimaryKey relies on.
            Me.PrimaryKey = New DataColumn() {Me.m_TeamIDColumn}
        End Sub

        Public Function NewTeamRow() As TeamRow
            Return CType(Me.NewRow, TeamRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TeamRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(TeamRow)
        End Function

        ''' <summary>
        ''' Forwarding to MyBase is what raises each row event, so removing a call silences that
        ''' event.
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
        ''' Removes the row outright, leaving no Deleted state to save later.
        ''' </summary>
        Public Sub RemoveTeamRow(ByVal row As TeamRow)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Values go in by position, matching InitClass's column order of TeamID, Description and
        ''' Name. Swapping Description and Name would put each in the other's column without any
        ''' error, since both are strings.
        ''' </summary>
        Public Overloads Function AddTeamRow(ByVal TeamID As Integer, ByVal Description As String, _
                ByVal Name As String) As TeamRow
            Dim rowTeamRow As TeamRow = CType(Me.NewRow, TeamRow)
            rowTeamRow.ItemArray = New Object() {TeamID, Description, Name}
            Me.Rows.Add(rowTeamRow)
            Return rowTeamRow
        End Function
    End Class
End Namespace
