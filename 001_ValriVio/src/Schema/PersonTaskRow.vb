' Gives typed access to one row of a person-task table: its own Integer ID, a name, and the two
' Integer values PersonID and TaskID. The constructor caches the typed table, and each accessor
' reads or writes its cell through that table's column object. Each getter casts with CType and
' throws on DBNull, so the Is…ColumnNull functions guard reads and the Set…ColumnNull subs clear
' values.
Namespace Schema
<System.Diagnostics.DebuggerStepThrough()> _
Public Class PersonTaskRow
    Inherits DataRow

    Private m_PersonTaskTable As PersonTaskTable

    Friend Sub New(ByVal rb As DataRowBuilder)
        MyBase.New(rb)
        ' The cast fails with InvalidCastException unless this row was created by a
        ' PersonTaskTable.
        Me.m_PersonTaskTable = CType(Me.Table, PersonTaskTable)
    End Sub

    Public Property PersonTaskID() As Integer
        Get
            Return CType(Me(Me.m_PersonTaskTable.PersonTaskIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_PersonTaskTable.PersonTaskIDColumn) = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return CType(Me(Me.m_PersonTaskTable.NameColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_PersonTaskTable.NameColumn) = Value
        End Set
    End Property

    Public Property PersonID() As Integer
        Get
            ' A cell holding a Double is rounded by CType using banker's rounding, so 2.5 reads as
            ' 2 and 3.5 as 4.
            Return CType(Me(Me.m_PersonTaskTable.PersonIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_PersonTaskTable.PersonIDColumn) = Value
        End Set
    End Property

    Public Property TaskID() As Integer
        Get
            ' Throws InvalidCastException when the cell is DBNull; test IsTaskIDColumnNull before
            ' reading.
            Return CType(Me(Me.m_PersonTaskTable.TaskIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_PersonTaskTable.TaskIDColumn) = Value
        End Set
    End Property

    Public Function IsPersonTaskIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_PersonTaskTable.PersonTaskIDColumn)
    End Function

    Public Function IsNameColumnNull() As Boolean
        Return Me.IsNull(Me.m_PersonTaskTable.NameColumn)
    End Function

    Public Function IsPersonIDColumnNull() As Boolean
        ' Returns True only for DBNull, never for 0.
        Return Me.IsNull(Me.m_PersonTaskTable.PersonIDColumn)
    End Function

    Public Function IsTaskIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_PersonTaskTable.TaskIDColumn)
    End Function

    Public Sub SetPersonTaskIDColumnNull()
        Me(Me.m_PersonTaskTable.PersonTaskIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetNameColumnNull()
        Me(Me.m_PersonTaskTable.NameColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetPersonIDColumnNull()
        ' Writes DBNull.Value; the row refuses it with NoNullAllowedException when the column
        ' disallows nulls.
        Me(Me.m_PersonTaskTable.PersonIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetTaskIDColumnNull()
        Me(Me.m_PersonTaskTable.TaskIDColumn) = System.Convert.DBNull
    End Sub
End Class
End Namespace
