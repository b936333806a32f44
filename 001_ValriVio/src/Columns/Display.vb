' Holds the names of the three Display columns, DisplayID, Description and Name, as shared
' read-only properties. Each column comes in two forms: a bracketed one for SQL text and a bare
' one.
Namespace Columns

    Public NotInheritable Class Display
        Private Shared m_DisplayIDColumn As String = "[DisplayID]"
        Private Shared m_DisplayID As String = "DisplayID"
        Private Shared m_DescriptionColumn As String = "[Description]"
        Private Shared m_Description As String = "Description"
        Private Shared m_NameColumn As String = "[Name]"
        Private Shared m_Name As String = "Name"

        ''' <summary>
        ''' The constructor is private so the class cannot be instantiated; every member is shared.
        ''' </summary>
        Private Sub New()
        End Sub
        ''' <summary>
        ''' The bracketed form passes the ColumnName pattern that the OrderXBy methods check, since
        ''' it holds only word characters and square brackets.
        ''' </summary>
        Public Shared ReadOnly Property DisplayIDColumn() As String
            Get
                Return m_DisplayIDColumn
            End Get
        End Property
        Public Shared ReadOnly Property DisplayID() As String
            Get
                Return m_DisplayID
            End Get
        End Property

        Public Shared ReadOnly Property DescriptionColumn() As String
            Get
                Return m_DescriptionColumn
            End Get
        End Property
        Public Shared ReadOnly Property Description() As String
            Get
                Return m_Description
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
