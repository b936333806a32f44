' Gives typed access to one row of a person table, exposing an Integer ID and a String name
' through the cached owning table. Read a value only after its Is…ColumnNull check returns False,
' since a DBNull cell makes the getter throw.
Namespace Schema
<System.Diagnostics.DebuggerStepThrough()> _
Public Class PersonRow
    Inherits DataRow

    Private m_PersonTable As PersonTable

    Friend Sub New(ByVal rb As DataRowBuilder)
        MyBase.New(rb)
        Me.m_PersonTable = CType(Me.Table, PersonTable)
    End Sub

    Public Property PersonID() As Integer
        Get
            ' CType on a DBNull cell throws InvalidCastException instead of returning 0.
            Return CType(Me(Me.m_PersonTable.PersonIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_PersonTable.PersonIDColumn) = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return CType(Me(Me.m_PersonTable.NameColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_PersonTable.NameColumn) = Value
        End Set
    End Property

    Public Function IsPersonIDColumnNull() As Boolean
        ' True only for DBNull; an ID of 0 is a real value here.
        Return Me.IsNull(Me.m_PersonTable.PersonIDColumn)
    End Function

    Public Function IsNameColumnNull() As Boolean
        Return Me.IsNull(Me.m_PersonTable.NameColumn)
    End Function

    Public Sub SetPersonIDColumnNull()
        Me(Me.m_PersonTable.PersonIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetNameColumnNull()
        Me(Me.m_PersonTable.NameColumn) = System.Convert.DBNull
    End Sub
End Class
End Namespace
