Imports ValriVio.Business

''' <summary>
''' Holds the signed-in user for the life of the program; Server stores it, the forms read it.
''' </summary>
Friend Module MyCache

    Private m_CurrentUser As User = Nothing

    Friend ReadOnly Property CurrentUser() As User
        Get
            Return m_CurrentUser
        End Get
    End Property

    Friend Sub StoreUser(ByVal user As User)
        m_CurrentUser = user
    End Sub

End Module
