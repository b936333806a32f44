' Edits one existing user account in a dialog. The caller passes the user through Databind before
' showing the form, and Load then copies its name, full name, email and flags into the controls.
' On accept, IsFormValid checks the password, the full name and the email in turn and stops at the
' first failure. The edited fields are then written back onto the same user object, which is saved
' through UserManager, and the Users cache is invalidated. If the edited user is the one held in
' MyCache.CurrentUser, that copy is updated as well.
Imports System.Text.RegularExpressions
Imports ValriVio.Business
Imports ValriVio.Common
Imports ValriVio.Managers
Imports ValriVio.EventArgs

Namespace Forms.Users
Public Class FrmEdit

    '========================================================================
    '= [Private] Member Variables
    '========================================================================
    Private Const DefaultPassword As String = "********"
    ''' <summary>
    ''' The user being edited. Databind sets it, and Load and the accept handler read it. It is
    ''' Nothing until Databind runs.
    ''' </summary>
    Private m_ActiveUser As ValriVio.Business.User
    Private m_ResourceManager As System.Resources.ResourceManager
    '========================================================================
    '= Class Constructors
    '========================================================================
    Public Sub New()
        ' Localized messages are looked up in the "ValriVio.Localize" resources embedded in this
        ' assembly.
        m_ResourceManager = New System.Resources.ResourceManager("ValriVio.Localize", System.Reflection.Assembly.GetExecutingAssembly())
        InitializeComponent()
    End Sub

    '========================================================================
    '= Form Behaviour
    '========================================================================
    Private Sub EditUserForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The name is only displayed here. The accept handler never writes it back.
        txtUserName.Text = m_ActiveUser.Name
        txtUserFullName.Text = m_ActiveUser.FullName
        txtUserEmail.Text = m_ActiveUser.Email
        cbAdministrator.Checked = m_ActiveUser.IsAdministrator
        cbLocked.Checked = m_ActiveUser.IsLocked
    End Sub

    '========================================================================
    '= Form Logic
    '========================================================================
    Public Sub Databind(ByVal e As UserEventArgs)
        ' Must run before the form is shown, or m_ActiveUser is Nothing. Only the user is stored;
        ' Load fills the controls from it.
        m_ActiveUser = e.User
        Exit Sub
    End Sub

    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        ' Accounts named exactly "SuperUser" or "Admin" cannot be changed, and the comparison is
        ' case-sensitive. Setting DialogResult to None keeps a modal dialog open.
        If String.Compare(m_ActiveUser.Name, "SuperUser") = 0 OrElse _
            String.Compare(m_ActiveUser.Name, "Admin") = 0 Then
            MessageBox.Show("Changes to this user account is not allowed.")
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            Return
        End If

        ' The placeholder "********" passes validation when both password boxes hold it, because
        ' it has eight characters and no spaces. In that case the stored password stays unchanged.
        If IsFormValid() Then 'validate form first
            With m_ActiveUser
                .UserID = m_ActiveUser.UserID
                .FullName = txtUserFullName.Text
                .Email = txtUserEmail.Text
                .IsAdministrator = cbAdministrator.Checked
                .IsLocked = cbLocked.Checked
                ' if password is default -> DO NOT update for security reasons.
                If txtPassword.Text <> DefaultPassword Then
                    .Password = txtPassword.Text
                End If

                ' The whole user object is saved here. After that, the cached Users data is
                ' invalidated.
                Managers.UserManager.Update(m_ActiveUser)
                Cache.Invalidate(Domains.Users)

                ' When logged-in users edit their own account, this keeps the session copy in
                ' MyCache in step with what was saved.
                If .UserID = MyCache.CurrentUser.UserID Then
                    MyCache.CurrentUser.IsLocked = cbLocked.Checked
                End If

                If .UserID = MyCache.CurrentUser.UserID Then
                    MyCache.CurrentUser.FullName = txtUserFullName.Text
                    MyCache.CurrentUser.Email = txtUserEmail.Text
                    MyCache.CurrentUser.IsAdministrator = cbAdministrator.Checked
                    If txtPassword.Text <> DefaultPassword Then
                        MyCache.CurrentUser.Password = txtPassword.Text
                    End If
                End If

            End With
            ' Setting OK closes a modal dialog and tells the caller that the save happened.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            MessageBox.Show(m_ResourceManager.GetString("Unable_to_edit_user_at_this_time"))
            Me.DialogResult = System.Windows.Forms.DialogResult.None
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Function IsFormValid() As Boolean
        ' validate the user password -- make sure it contains no spaces. Must be >=3
        If txtPassword.Text.IndexOf(" ") > -1 Then
            MessageBox.Show(m_ResourceManager.GetString("Password_may_not_contain_spaces"))
            Return False
        End If

        ' For example, "ab" fails this check and "abc" passes.
        If txtPassword.Text.Length < 3 Then
            MessageBox.Show(m_ResourceManager.GetString("Password_must_be_between"))
            Return False
        End If

        ' validate the password matches the confirmation
        If txtPassword.Text <> txtConfirmPassword.Text Then
            MessageBox.Show(m_ResourceManager.GetString("Password_fields_do_not_match"))
            Return False
        End If

        ' validate the user full name
        txtUserFullName.Text = txtUserFullName.Text.Trim
        If txtUserFullName.Text.Length < 3 Then
            MessageBox.Show(m_ResourceManager.GetString("Full_name_must_be_between"))
            Return False
        End If

        ' now lets verify the email address is valid
        Dim EmailExpression As New Regex("^\w+([-+.]\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*$", _
                                         RegexOptions.IgnoreCase)

        ' For example, "a.b@mail-host.com" matches, but "a@b" fails because at least one
        ' dot-separated part must follow the domain.
        If Not (EmailExpression.IsMatch(txtUserEmail.Text)) Then
            MessageBox.Show(m_ResourceManager.GetString("Email_address_is_not_valid"))
            Return False
        End If

        Return True 'all tests passed!
    End Function

End Class
End Namespace
