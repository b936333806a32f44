Imports ValriVio.Common
Imports ValriVio.EventArgs
Imports ValriVio.Business

Namespace Forms.Users
Public Class FrmList

#Region "Class Variables"

#End Region

#Region "Class to hold Users FullName and ID"

    ''' <summary>
    ''' Pairs each display name with its ID so a selected entry can be traced back to the cached
    ''' User, even when two users share a full name.
    ''' </summary>
    Private Class UserFullNameAndID

#Region "Class Variables"

        Private m_UserID As Integer

        Private m_UserFullName As String

#End Region

#Region "Class Constructors"

        Public Sub New(ByVal uID As Integer, ByVal uFullName As String)
            m_UserID = uID
            m_UserFullName = uFullName
        End Sub

#End Region

#Region "Public Properties"

        Public Property UserID() As Integer
            Get
                Return m_UserID
            End Get
            Set(ByVal value As Integer)
                m_UserID = value
            End Set
        End Property

        Public Property UserFullName() As String
            Get
                Return m_UserFullName
            End Get
            Set(ByVal value As String)
                m_UserFullName = value
            End Set
        End Property

#End Region

    End Class

#End Region

#Region "Event Handlers"

    Private Sub FrmList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateListBox()

    End Sub

#Region "Class Methods"

    ''' <summary>
    ''' Clearing first keeps repeated refreshes from adding duplicates. DisplayMember must match the
    ''' UserFullName property name, or the ListBox falls back to showing each item's ToString.
    ''' </summary>
    Private Sub PopulateListBox()

        'Clear out the current items in the ListBox
        lbUsers.Items.Clear()

        'Set up the display member parameters
        lbUsers.DisplayMember = "UserFullName"

        'Get the list of all users
        For Each User As User In Cache.AllUsers
            lbUsers.Items.Add(New UserFullNameAndID(User.UserID, User.FullName))
        Next

    End Sub

#End Region

#Region "Control Event Handlers"

    Private Sub lbUsers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbUsers.SelectedIndexChanged

        ' This handler only ever enables the button, so it stays enabled. DisplayEditForm checks
        ' the selection again itself.
        If lbUsers.SelectedItem IsNot Nothing Then
            btnEdit.Enabled = True
        End If

    End Sub

    Private Sub lbUsers_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbUsers.DoubleClick

        DisplayEditForm()

    End Sub

#End Region

#End Region

#Region "Button Event Handlers"

    Private Sub DisplayEditForm()

        If lbUsers.SelectedItem IsNot Nothing Then

            'Get the name of the user, so we can find the user in the cache
            Dim selectedEntry As UserFullNameAndID = CType(lbUsers.SelectedItem, UserFullNameAndID)

            'Get the actual User object
            Dim User As User = FindUser(selectedEntry.UserFullName, selectedEntry.UserID)

            ' The selected user may have left the cache since the list was filled; in that case no
            ' edit form opens.
            If User Is Nothing Then Exit Sub

            'Open the edit form
            Dim editForm As New Users.FrmEdit
            editForm.Databind(New UserEventArgs(User))

            'Display the form
            Dim result As DialogResult = editForm.ShowDialog
            ' Disposed here: on Mono a dialog left to the finalizer takes the program down with it.
            editForm.Dispose()

            'If the user clicked OK, update will have occured, therefore refresh the list
            If result = Windows.Forms.DialogResult.OK Then
                ' The list is rebuilt only after OK; a cancelled edit leaves it as it was.
                PopulateListBox()
            End If

        End If

    End Sub

#Region "Lambda Search Method"

    ''' <summary>
    ''' Matching uses UserID only; the name argument plays no part in the lookup.
    ''' </summary>
    Private Function FindUser(ByVal UserName As String, ByVal UserID As Integer) As User

        Return Cache.AllUsers.Find(Function(biz) biz.UserID = UserID)

    End Function

#End Region


    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        'Call the add form
        Dim addForm As New FrmAdd()
        ' The add form receives a new, empty User to fill in.
        addForm.Databind(New EventArgs.UserEventArgs(New User))
        Dim result As DialogResult = addForm.ShowDialog
        addForm.Dispose()

        'If the user clicked OK, an insert will have been successful, therefore refresh the list
        If result = Windows.Forms.DialogResult.OK Then
            PopulateListBox()
        End If

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        DisplayEditForm()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub
#End Region

End Class
End Namespace
