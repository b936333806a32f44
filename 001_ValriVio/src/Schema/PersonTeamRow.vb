' Gives typed access to one row of a person-team table: its own Integer ID, a name, and the
' Integer values PersonID and TeamID. The owning table is cast once in the constructor, and every
' accessor goes through that table's column objects. Getters throw on DBNull, so readers pair each
' with its Is…ColumnNull test, and the Set…ColumnNull subs store DBNull to clear a value.
Namespace Schema
<System.Diagnostics.DebuggerStepThrough()> _
Public Class PersonTeamRow
    Inherits DataRow

    Private m_PersonTeamTable As PersonTeamTable

    Friend Sub New(ByVal rb As DataRowBuilder)
        MyBase.New(rb)
        ' Requires the row's table to be a PersonTeamTable; any other table makes this cast throw.
        Me.m_PersonTeamTable = CType(Me.Table, PersonTeamTable)
    End Sub

    Public Property PersonTeamID() As Integer
        Get
            Return CType(Me(Me.m_PersonTeamTable.PersonTeamIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_PersonTeamTable.PersonTeamIDColumn) = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            ' CType on a DBNull cell raises InvalidCastException rather than returning Nothing, so
            ' an unset name must be checked with IsNameColumnNull.
            Return CType(Me(Me.m_PersonTeamTable.NameColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_PersonTeamTable.NameColumn) = Value
        End Set
    End Property

    Public Property PersonID() As Integer
        Get
            Return CType(Me(Me.m_PersonTeamTable.PersonIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            ' The indexer converts the Integer to the column's DataType and raises the table's
            ' column-changing and column-changed events.
            Me(Me.m_PersonTeamTable.PersonIDColumn) = Value
        End Set
    End Property

    Public Property TeamID() As Integer
        Get
            Return CType(Me(Me.m_PersonTeamTable.TeamIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_PersonTeamTable.TeamIDColumn) = Value
        End Set
    End Property

    Public Function IsPersonTeamIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_PersonTeamTable.PersonTeamIDColumn)
    End Function

    Public Function IsNameColumnNull() As Boolean
        Return Me.IsNull(Me.m_PersonTeamTable.NameColumn)
    End Function

    Public Function IsPersonIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_PersonTeamTable.PersonIDColumn)
    End Function

    Public Function IsTeamIDColumnNull() As Boolean
        ' Detects only DBNull; a TeamID of 0 reads as set.
        Return Me.IsNull(Me.m_PersonTeamTable.TeamIDColumn)
    End Function

    Public Sub SetPersonTeamIDColumnNull()
        Me(Me.m_PersonTeamTable.PersonTeamIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetNameColumnNull()
        Me(Me.m_PersonTeamTable.NameColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetPersonIDColumnNull()
        Me(Me.m_PersonTeamTable.PersonIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetTeamIDColumnNull()
        ' Convert.DBNull is DBNull.Value; this throws NoNullAllowedException if the column's
        ' AllowDBNull is False.
        Me(Me.m_PersonTeamTable.TeamIDColumn) = System.Convert.DBNull
    End Sub
End Class
End Namespace
