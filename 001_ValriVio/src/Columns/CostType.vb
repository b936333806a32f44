' Holds the names of the CostType columns as shared read-only properties. Each column comes in two
' forms: a bracketed one for SQL text, such as "[CostTypeID]", and a bare one, such as
' "CostTypeID".
Namespace Columns

    Public NotInheritable Class CostType
        Private Shared m_CostTypeIDColumn As String = "[CostTypeID]"
        Private Shared m_CostTypeID As String = "CostTypeID"
        Private Shared m_NameColumn As String = "[Name]"
        Private Shared m_Name As String = "Name"

        Private Sub New()
        End Sub
        ''' <summary>
        ''' The bracketed form passes the ColumnName pattern that the OrderXBy methods check.
        ''' </summary>
        Public Shared ReadOnly Property CostTypeIDColumn() As String
            Get
                Return m_CostTypeIDColumn
            End Get
        End Property
        Public Shared ReadOnly Property CostTypeID() As String
            Get
                Return m_CostTypeID
            End Get
        End Property

        Public Shared ReadOnly Property NameColumn() As String
            Get
                Return m_NameColumn
            End Get
        End Property
        Public Shared ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property
    End Class

End Namespace
