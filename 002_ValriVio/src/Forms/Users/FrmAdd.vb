' Collects a new user's details, validates them, rejects a user name that already exists, and then
' inserts the user through UserManager. On success it invalidates the cached Users domain and
' closes with DialogResult.OK. Databind may replace the user object beforehand, but Add overwrites
' its editable fields from the controls.
Namespace Forms.Users
Public Class FrmAdd
    ''' <summary>
    ''' Replaced by Databind. On Add it receives the form values and then the new UserID from the
    ''' insert.
    ''' </summary>
    Private m_ActiveUser As New ValriVio.Business.User
    Private m_ResourceManager As New System.Resources.ResourceManager("ValriVio.Localize", Reflection.Assembly.GetExecutingAssembly)

#Region "Events"

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        If ((IsFormValid = True)) Then

            With Me.m_ActiveUser
                .Name = Me.txtUserName.Text.Trim
                ' Unlike the other fields, the password is stored untrimmed. Validation has
                ' already rejected spaces in it.
                .Password = Me.txtPassword.Text
                .FullName = Me.txtUserFullName.Text.Trim
                .Email = Me.txtUserEmail.Text.Trim
                .IsAdministrator = Me.cbAdministrator.Checked
                .IsLocked = Me.cbLocked.Checked
            End With

            If (UserExist(m_ActiveUser) = False) Then
                m_ActiveUser.UserID = ValriVio.Managers.UserManager.Insert(m_ActiveUser)
                ' Invalidating after the insert makes any cached Users data reload and include the
                ' new row.
                ValriVio.Common.Cache.Invalidate(ValriVio.Common.Domains.Users)
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Else
                MessageBox.Show(m_ResourceManager.GetString("That_user_name_is_already_taken"))
                Me.txtUserName.Focus()
            End If
        Else
            MessageBox.Show(m_ResourceManager.GetString("Unable_to_add_user_at_this_time"))
            ' Setting None keeps the dialog open so the user can correct the input.
            Me.DialogResult = DialogResult.None
        End If
    End Sub


    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

#Region "Methods"

    Public Sub Databind(ByVal e As ValriVio.EventArgs.UserEventArgs)
        Me.m_ActiveUser = e.User
    End Sub

    Private Function UserExist(ByVal NewUser As ValriVio.Business.User) As Boolean
        ' Embedded quotes are doubled inside the quoted literal. For the name ab"c, the clause is
        ' the Name column followed by ="ab""c".
        Dim _where As String = ValriVio.Columns.User.Name & "=""" & NewUser.Name.Replace("""", """""") & """"

        ' Any matching row counts as taken.
        If (ValriVio.Managers.UserManager.GetUsersWhere(_where).Count = 0) Then
            Return False
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' Checks run in order and stop at the first failure, which shows only that rule's message.
    ''' </summary>
    Private Function IsFormValid() As Boolean
        If Me.txtUserName.Text.IndexOf(" ") > -1 Then
            MessageBox.Show(m_ResourceManager.GetString("User_name_may_not_contain_spaces"))
            Return False
        End If

        If Me.txtUserName.Text.Length < 3 Then
            MessageBox.Show(m_ResourceManager.GetString("User_name_must_be_between"))
            Return False
        End If

        If Me.txtPassword.Text.IndexOf(" ") > -1 Then
            MessageBox.Show(m_ResourceManager.GetString("Password_may_not_contain_spaces"))
            Return False
        End If

        If Me.txtPassword.Text.Length < 3 Then
            MessageBox.Show(m_ResourceManager.GetString("Password_must_be_between"))
            Return False
        End If

        If Me.txtPassword.Text <> Me.txtConfirmPassword.Text Then
            MessageBox.Show(m_ResourceManager.GetString("Password_fields_do_not_match"))
            Return False
        End If

        If Me.txtUserFullName.Text.Trim.Length < 3 Then
            MessageBox.Show(m_ResourceManager.GetString("Full_name_must_be_between"))
            Return False
        End If

        Dim _reg As New System.Text.RegularExpressions.Regex("^\w+([-+.]\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase)

        If _reg.IsMatch(Me.txtUserEmail.Text) = False Then
            MessageBox.Show(m_ResourceManager.GetString("Email_address_is_not_valid"))
            Return False
        End If

        Return True
    End Function

#End Region


End Class
End Namespace
