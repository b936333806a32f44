' Gives typed access to one row of a task-file table: its own Integer ID, a URL string, a name,
' and an Integer TaskID. The typed table is cached once in the constructor, and each accessor
' indexes the row with that table's column objects. Getters cast with CType and throw on DBNull,
' so each read of an optional value pairs with its Is…ColumnNull test, while the Set…ColumnNull
' subs store DBNull to clear it.
Namespace Schema
<System.Diagnostics.DebuggerStepThrough()> _
Public Class TaskFileRow
    Inherits DataRow

    Private m_TaskFileTable As TaskFileTable

    Friend Sub New(ByVal rb As DataRowBuilder)
        MyBase.New(rb)
        ' The cast succeeds only when the row was created by a TaskFileTable; otherwise it throws
        ' InvalidCastException.
        Me.m_TaskFileTable = CType(Me.Table, TaskFileTable)
    End Sub

    Public Property TaskFileID() As Integer
        Get
            Return CType(Me(Me.m_TaskFileTable.TaskFileIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_TaskFileTable.TaskFileIDColumn) = Value
        End Set
    End Property

    Public Property FileURL() As String
        Get
            ' VB's CType on a DBNull cell throws instead of returning Nothing, so an unset URL
            ' must be detected with IsFileURLColumnNull.
            Return CType(Me(Me.m_TaskFileTable.FileURLColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_TaskFileTable.FileURLColumn) = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return CType(Me(Me.m_TaskFileTable.NameColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_TaskFileTable.NameColumn) = Value
        End Set
    End Property

    Public Property TaskID() As Integer
        Get
            Return CType(Me(Me.m_TaskFileTable.TaskIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            ' The DataRow indexer converts the Integer to the column's DataType and rejects it if
            ' the column is read-only.
            Me(Me.m_TaskFileTable.TaskIDColumn) = Value
        End Set
    End Property

    Public Function IsTaskFileIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskFileTable.TaskFileIDColumn)
    End Function

    Public Function IsFileURLColumnNull() As Boolean
        ' Only DBNull counts as null; an empty URL string returns False.
        Return Me.IsNull(Me.m_TaskFileTable.FileURLColumn)
    End Function

    Public Function IsNameColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskFileTable.NameColumn)
    End Function

    Public Function IsTaskIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_TaskFileTable.TaskIDColumn)
    End Function

    Public Sub SetTaskFileIDColumnNull()
        Me(Me.m_TaskFileTable.TaskFileIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetFileURLColumnNull()
        Me(Me.m_TaskFileTable.FileURLColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetNameColumnNull()
        Me(Me.m_TaskFileTable.NameColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetTaskIDColumnNull()
        ' Writes DBNull.Value, which the row refuses with NoNullAllowedException when the column
        ' disallows nulls.
        Me(Me.m_TaskFileTable.TaskIDColumn) = System.Convert.DBNull
    End Sub
End Class
End Namespace
