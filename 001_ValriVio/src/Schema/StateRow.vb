' Gives typed access to one row of a state table, an Integer ID and a String name, by way of the
' owning table cached in the constructor.
Namespace Schema
<System.Diagnostics.DebuggerStepThrough()> _
Public Class StateRow
    Inherits DataRow

    Private m_StateTable As StateTable

    Friend Sub New(ByVal rb As DataRowBuilder)
        MyBase.New(rb)
        ' Throws InvalidCastException if the row's table is not a StateTable.
        Me.m_StateTable = CType(Me.Table, StateTable)
    End Sub

    Public Property StateID() As Integer
        Get
            ' A DBNull cell makes CType throw instead of returning 0, so test IsStateIDColumnNull
            ' first.
            Return CType(Me(Me.m_StateTable.StateIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_StateTable.StateIDColumn) = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return CType(Me(Me.m_StateTable.NameColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_StateTable.NameColumn) = Value
        End Set
    End Property

    Public Function IsStateIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_StateTable.StateIDColumn)
    End Function

    Public Function IsNameColumnNull() As Boolean
        Return Me.IsNull(Me.m_StateTable.NameColumn)
    End Function

    Public Sub SetStateIDColumnNull()
        Me(Me.m_StateTable.StateIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetNameColumnNull()
        Me(Me.m_StateTable.NameColumn) = System.Convert.DBNull
    End Sub
End Class
End Namespace
