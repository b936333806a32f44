''' <summary>
''' Event data carrying one integer, SelectedItem, which is set by the constructor and can be
''' changed later.
''' </summary>
Public Class ClickItemEventArgs
    Inherits System.EventArgs
    Private m_SelItem As Integer

    Public Sub New(ByVal item As Integer)
        SelectedItem = item
    End Sub

    Public Property SelectedItem() As Integer
        Get
            Return m_SelItem
        End Get
        Set(ByVal Value As Integer)
            m_SelItem = Value
        End Set
    End Property
End Class
