' Gives typed access to one row of a priority table, an Integer ID and a String name, through the
' owning table cached at construction.
Namespace Schema
<System.Diagnostics.DebuggerStepThrough()> _
Public Class PriorityRow
    Inherits DataRow

    Private m_PriorityTable As PriorityTable

    Friend Sub New(ByVal rb As DataRowBuilder)
        MyBase.New(rb)
        ' The cast throws InvalidCastException when the row belongs to a table other than
        ' PriorityTable.
        Me.m_PriorityTable = CType(Me.Table, PriorityTable)
    End Sub

    Public Property PriorityID() As Integer
        Get
            ' Throws on DBNull; check IsPriorityIDColumnNull first.
            Return CType(Me(Me.m_PriorityTable.PriorityIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_PriorityTable.PriorityIDColumn) = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return CType(Me(Me.m_PriorityTable.NameColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_PriorityTable.NameColumn) = Value
        End Set
    End Property

    Public Function IsPriorityIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_PriorityTable.PriorityIDColumn)
    End Function

    Public Function IsNameColumnNull() As Boolean
        Return Me.IsNull(Me.m_PriorityTable.NameColumn)
    End Function

    Public Sub SetPriorityIDColumnNull()
        ' Stores DBNull.Value, which the row rejects if the column does not allow nulls.
        Me(Me.m_PriorityTable.PriorityIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetNameColumnNull()
        Me(Me.m_PriorityTable.NameColumn) = System.Convert.DBNull
    End Sub
End Class
End Namespace
