' Holds the names of the Category columns as shared read-only properties. Each column comes in two
' forms: a bracketed one for SQL text, such as "[CategoryID]", and a bare one, such as
' "CategoryID".
Namespace Columns

    Public NotInheritable Class Category
        Private Shared m_CategoryIDColumn As String = "[CategoryID]"
        Private Shared m_CategoryID As String = "CategoryID"
        Private Shared m_NameColumn As String = "[Name]"
        Private Shared m_Name As String = "Name"

        ''' <summary>
        ''' The constructor is private so the class cannot be instantiated; every member is shared.
        ''' </summary>
        Private Sub New()
        End Sub
        Public Shared ReadOnly Property CategoryIDColumn() As String
            Get
                Return m_CategoryIDColumn
            End Get
        End Property
        Public Shared ReadOnly Property CategoryID() As String
            Get
                Return m_CategoryID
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
