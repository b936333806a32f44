Namespace Schema
''' <summary>
''' One row of a TeamTable. Getters throw on DBNull, so test the matching Is...ColumnNull first.
''' </summary>
<System.Diagnostics.DebuggerStepThrough()> _
Public Class TeamRow
    Inherits DataRow

    ''' <summary>
    ''' The owning TeamTable, cached at construction so each property can reach its column objects
    ''' directly.
    ''' </summary>
    Private m_TeamTable As TeamTable

    ''' <summary>
    ''' The cast throws InvalidCastException if the row is built for any table other than a
    ''' TeamTable.
    ''' </summary>
    Friend Sub New(ByVal rb As DataRowBuilder)
        MyBase.New(rb)
        Me.m_TeamTable = CType(Me.Table, TeamTable)
    End Sub

    Public Property TeamID() As Integer
        Get
            Return CType(Me(Me.m_TeamTable.TeamIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_TeamTable.TeamIDColumn) = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return CType(Me(Me.m_TeamTable.DescriptionColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_TeamTable.DescriptionColumn) = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return CType(Me(Me.m_TeamTable.NameColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_TeamTable.NameColumn) = Value
        End Set
    End Property

    ''' <summary>
    ''' A null TeamID is distinct from 0. This returns True only for DBNull.
    ''' </summary>
    Public Function IsTeamIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_TeamTable.TeamIDColumn)
    End Function

    Public Function IsDescriptionColumnNull() As Boolean
        Return Me.IsNull(Me.m_TeamTable.DescriptionColumn)
    End Function

    Public Function IsNameColumnNull() As Boolean
        Return Me.IsNull(Me.m_TeamTable.NameColumn)
    End Function

    ''' <summary>
    ''' Stores DBNull.Value, so the matching Is...ColumnNull returns True until the property is set
    ''' again. The store throws if that column disallows nulls.
    ''' </summary>
    Public Sub SetTeamIDColumnNull()
        Me(Me.m_TeamTable.TeamIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetDescriptionColumnNull()
        Me(Me.m_TeamTable.DescriptionColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetNameColumnNull()
        Me(Me.m_TeamTable.NameColumn) = System.Convert.DBNull
    End Sub
End Class
End Namespace
