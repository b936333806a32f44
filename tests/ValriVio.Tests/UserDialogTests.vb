Imports ValriVio.Business
Imports ValriVio.Common
Imports ValriVio.Forms.Users
Imports ValriVio.Managers

''' <summary>
''' The user dialogs run as a user runs them: fields filled, buttons clicked and
''' message boxes answered, on a fresh database.
''' </summary>
Public Class UserDialogTests

    ''' <summary>
    ''' Each failed validation below shows a message for its broken rule followed by this one. The
    ''' one exception is a taken name, which shows only its own message.
    ''' </summary>
    Private Const UnableToAdd As String = "Unable to add user at this time."

    Public Sub New()
        ' xUnit builds a new instance for each test, so this runs before every test.
        Database.Ready()
    End Sub

    ''' <summary>Fills the Add User dialog, clicks Add and cancels if it stays open; the boxes' texts.</summary>
    Private Shared Function AddUser(ByVal name As String, ByVal password As String, ByVal confirm As String, ByVal fullName As String, ByVal email As String) As String()
        Using boxes As New MessageBoxAnswers()
            ' The handler is registered before ShowDialog blocks, and its timer then fires inside
            ' the dialog's message loop.
            Ui.WhenShown(Of FrmAdd)(Sub(f)
                                        f.txtUserName.Text = name
                                        f.txtPassword.Text = password
                                        f.txtConfirmPassword.Text = confirm
                                        f.txtUserFullName.Text = fullName
                                        f.txtUserEmail.Text = email
                                        f.btnAdd.PerformClick()
                                        ' After a refused Add the dialog stays open with
                                        ' DialogResult None. Without the Cancel click, ShowDialog
                                        ' would never return and the test would hang.
                                        If f.DialogResult = DialogResult.None Then f.btnCancel.PerformClick()
                                    End Sub)
            Using frm As New FrmAdd
                frm.Databind(New EventArgs.UserEventArgs(New User))
                frm.ShowDialog()
            End Using
            ' The texts come back in the order the boxes appeared, so the tests compare them as
            ' ordered arrays.
            Return boxes.Texts.ToArray
        End Using
    End Function

    ''' <summary>Opens the Edit User dialog on the stored user, runs act on it and cancels if it stays open.</summary>
    Private Shared Function EditUser(ByVal id As Integer, ByVal act As Action(Of FrmEdit)) As String()
        Using boxes As New MessageBoxAnswers()
            Ui.WhenShown(Of FrmEdit)(Sub(f)
                                         act(f)
                                         If f.DialogResult = DialogResult.None Then f.btnCancel.PerformClick()
                                     End Sub)
            Using frm As New FrmEdit
                ' The user is loaded from the store, so the dialog shows saved values rather than
                ' values from an earlier dialog.
                frm.Databind(New EventArgs.UserEventArgs(UserManager.GetByPrimaryKey(id)))
                frm.ShowDialog()
            End Using
            Return boxes.Texts.ToArray
        End Using
    End Function

    Private Shared Function NewUser(ByVal name As String) As Integer
        ' Later assertions rely on these values: the password "secret" and a full name of the form
        ' "<name> Smith".
        Return UserManager.Insert(New User With {.Name = name, .Password = "secret", .FullName = name & " Smith", .Email = name & "@example.com"})
    End Function

    <Fact>
    Public Sub AddUserSavesAValidUserThatTheListsShow()
        ' An empty result means no box appeared, which is success. The spaces around the full name
        ' are trimmed before saving, as the next check expects "Bob Builder". Cache.AllUsers must
        ' already hold the new user.
        Assert.Empty(AddUser("bob", "pw1", "pw1", " Bob Builder ", "bob@example.com"))
        Dim bob As User = UserManager.GetUsersWhere("[Name]='bob'").Single
        Assert.Equal({"Bob Builder", "pw1", "bob@example.com"}, {bob.FullName, bob.Password, bob.Email})
        Assert.Contains(Cache.AllUsers, Function(u) u.FullName = "Bob Builder")
    End Sub

    <Fact>
    Public Sub AddUserShowsEachBrokenRuleAndSavesNothing()
        ' Each call breaks exactly one rule and keeps every other field valid, so the first
        ' message names that rule alone.
        Assert.Equal({"User name may not contain spaces.", UnableToAdd}, AddUser("bo b", "pw1", "pw1", "Bob", "b@x.org"))
        Assert.Equal({"User name must be between 3 and 50 characters.", UnableToAdd}, AddUser("bo", "pw1", "pw1", "Bob", "b@x.org"))
        Assert.Equal({"Password may not contain spaces.", UnableToAdd}, AddUser("bob", "pw 1", "pw 1", "Bob", "b@x.org"))
        Assert.Equal({"Password must be between 3 and 50 characters.", UnableToAdd}, AddUser("bob", "pw", "pw", "Bob", "b@x.org"))
        Assert.Equal({"Password fields do not match.", UnableToAdd}, AddUser("bob", "pw1", "pw2", "Bob", "b@x.org"))
        ' " Bo " fails the length rule even though it has four characters, because it is trimmed
        ' to "Bo" before the length is checked.
        Assert.Equal({"Full name must be between 3 and 50 characters.", UnableToAdd}, AddUser("bob", "pw1", "pw1", " Bo ", "b@x.org"))
        Assert.Equal({"E-mail address is not valid.", UnableToAdd}, AddUser("bob", "pw1", "pw1", "Bob", "bob@x"))
        ' "admin" already exists, so the name is refused with a single message and no "Unable to
        ' add" follows it.
        Assert.Equal({"That user name is already taken."}, AddUser("admin", "pw1", "pw1", "Bob", "b@x.org"))
        ' None of the eight attempts saved anything: the only user left is the one the test
        ' started with.
        Assert.Equal("admin", UserManager.GetAllUsers.Single.Name)
    End Sub

    <Fact>
    Public Sub EditUserShowsTheUserSavesChangesAndKeepsThePasswordUnlessChanged()
        Dim ann As Integer = NewUser("ann")
        ' Admin is signed in here, so ann is edited by someone else. The check on
        ' MyCache.CurrentUser below depends on this.
        UserManager.GetCredentials("admin", "admin")
        Dim shown As Object() = Nothing
        Assert.Empty(EditUser(ann, Sub(f)
                                       ' The values are captured before any change, to prove that
                                       ' Databind filled the fields from the stored user.
                                       shown = {f.txtUserName.Text, f.txtUserFullName.Text, f.txtUserEmail.Text, f.cbAdministrator.Checked, f.cbLocked.Checked}
                                       f.txtUserFullName.Text = "Ann Jones"
                                       f.txtUserEmail.Text = "ann@example.org"
                                       f.cbAdministrator.Checked = True
                                       f.cbLocked.Checked = True
                                       ' The password fields stay blank, so the saved password
                                       ' must still be "secret".
                                       f.btnAccept.PerformClick()
                                   End Sub))
        Assert.Equal(New Object() {"ann", "ann Smith", "ann@example.com", False, False}, shown)
        Dim saved As User = UserManager.GetByPrimaryKey(ann)
        Assert.Equal(New Object() {"Ann Jones", "ann@example.org", True, True, "secret"}, {saved.FullName, saved.Email, saved.IsAdministrator, saved.IsLocked, saved.Password})
        ' The current user is admin, so locking ann does not lock the cached user.
        Assert.False(MyCache.CurrentUser.IsLocked)

        ' The signed-in user edits herself with a new password: the cached details follow.
        UserManager.GetCredentials("ann", "secret")
        ' Now ann is signed in and edits herself. The password and its confirmation match, and the
        ' full name changes too.
        Assert.Empty(EditUser(ann, Sub(f)
                                       f.txtPassword.Text = "fresh"
                                       f.txtConfirmPassword.Text = "fresh"
                                       f.txtUserFullName.Text = "Ann Lee"
                                       f.cbLocked.Checked = False
                                       f.btnAccept.PerformClick()
                                   End Sub))
        Assert.Equal("fresh", UserManager.GetByPrimaryKey(ann).Password)
        ' The cached current user picks up both the new full name and the new password.
        Assert.Equal({"Ann Lee", "fresh"}, {MyCache.CurrentUser.FullName, MyCache.CurrentUser.Password})
        Assert.False(MyCache.CurrentUser.IsLocked)
    End Sub

    <Fact>
    Public Sub EditUserRefusesSuperUserAndAdminAndBrokenRules()
        UserManager.GetCredentials("admin", "admin")
        ' Each name is inserted straight through UserManager, not the dialog. Editing it is then
        ' refused with a single message, and the stored full name stays "<name> Smith".
        For Each name As String In {"SuperUser", "Admin"}
            Dim id As Integer = NewUser(name)
            Assert.Equal({"Changes to this user account is not allowed."}, EditUser(id, Sub(f)
                                                                                           f.txtUserFullName.Text = "Changed"
                                                                                           f.btnAccept.PerformClick()
                                                                                       End Sub))
            Assert.Equal(name & " Smith", UserManager.GetByPrimaryKey(id).FullName)
        Next
        Dim ann As Integer = NewUser("ann")
        ' Only the password is set and the confirmation is left blank, so the fields do not match.
        ' Nothing is saved, not even the new full name.
        Assert.Equal({"Password fields do not match.", "Unable to edit user at this time."}, EditUser(ann, Sub(f)
                                                                                                                 f.txtPassword.Text = "fresh"
                                                                                                                 f.txtUserFullName.Text = "Ann Lee"
                                                                                                                 f.btnAccept.PerformClick()
                                                                                                             End Sub))
        Dim kept As User = UserManager.GetByPrimaryKey(ann)
        Assert.Equal({"ann Smith", "secret"}, {kept.FullName, kept.Password})
    End Sub

    ''' <summary>Fills the Add User dialog, once shown, with a valid user and clicks Add.</summary>
    Private Shared Sub AddsBob()
        ' This only registers the handler. The caller must then click whatever opens FrmAdd, and
        ' the timer acts inside that dialog's loop.
        Ui.WhenShown(Of FrmAdd)(Sub(a)
                                    a.txtUserName.Text = "bob"
                                    a.txtPassword.Text = "pw1"
                                    a.txtConfirmPassword.Text = "pw1"
                                    a.txtUserFullName.Text = "Bob Builder"
                                    a.txtUserEmail.Text = "bob@example.com"
                                    a.btnAdd.PerformClick()
                                End Sub)
    End Sub

    ''' <summary>On Mono a dialog left undisposed after a message box can bring the process down here.</summary>
    Private Shared Sub CollectForms()
        ' Collection and finalizers are forced at a point where every dialog of the test has
        ' already been disposed.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    <Fact>
    Public Sub UsersDialogListsFullNamesAddsEditsAndCloses()
        NewUser("ann")
        UserManager.GetCredentials("admin", "admin")
        Dim seen As New List(Of String())
        Dim editEnabled As New List(Of Boolean)
        ' Both FrmList and the answerer are disposed when the block ends, after ShowDialog has
        ' returned.
        Using list As New FrmList, boxes As New MessageBoxAnswers()
            ' GetItemText reads the text the list box shows for each item; the assertions expect
            ' full names there.
            Dim names As Func(Of String()) = Function() list.lbUsers.Items.Cast(Of Object).Select(Function(i) list.lbUsers.GetItemText(i)).ToArray
            ' The whole scenario runs inside FrmList's modal loop. Each nested dialog gets its own
            ' handler registered before the click that opens it.
            Ui.WhenShown(Of FrmList)(Sub(f)
                                         seen.Add(names())
                                         editEnabled.Add(f.btnEdit.Enabled)
                                         AddsBob()
                                         ' PerformClick returns only after FrmAdd closes, so the
                                         ' next names() call already sees Bob.
                                         f.btnAdd.PerformClick()
                                         seen.Add(names())
                                         ' Nothing is selected at first, so Edit starts disabled.
                                         ' Selecting ann's row enables it, as the two entries in
                                         ' editEnabled record.
                                         f.lbUsers.SelectedIndex = Array.IndexOf(names(), "ann Smith")
                                         editEnabled.Add(f.btnEdit.Enabled)
                                         Ui.WhenShown(Of FrmEdit)(Sub(e)
                                                                      ' "A" breaks the length rule, so the edit dialog
                                                                      ' stays open while its message box is answered. The
                                                                      ' second Accept, with a valid name, then closes it.
                                                                      e.txtUserFullName.Text = "A"
                                                                      e.btnAccept.PerformClick()
                                                                      e.txtUserFullName.Text = "Ann Jones"
                                                                      e.btnAccept.PerformClick()
                                                                  End Sub)
                                         f.btnEdit.PerformClick()
                                         seen.Add(names())
                                         f.btnClose.PerformClick()
                                     End Sub)
            list.ShowDialog()
            ' Closing hides the list, but the form is only disposed when the Using block ends.
            Assert.False(list.Visible)
        End Using
        CollectForms()
        ' seen holds the list at three points: before the add, after the add, and after the edit.
        Assert.Equal({"Administrator", "ann Smith"}, seen(0))
        Assert.Equal({"Administrator", "ann Smith", "Bob Builder"}, seen(1))
        Assert.Equal({"Administrator", "Ann Jones", "Bob Builder"}, seen(2))
        Assert.Equal({False, True}, editEnabled)
    End Sub

    <Fact>
    Public Sub UsersListNewOpenAndTheMenusUsersDialog()
        UserManager.GetCredentials("admin", "admin")
        Using main As New FrmMain, boxes As New MessageBoxAnswers()
            main.Show()
            main.TabControl1.SelectedTab = main.tabUsers
            ' The tab change gets a turn of the message loop before the grid is looked up.
            Application.DoEvents()
            ' The grid is expected as the single DataGridView inside the tab's first control.
            Dim grid As DataGridView = main.tabUsers.Controls(0).Controls.OfType(Of DataGridView).Single
            Dim fullNames As Func(Of String()) = Function() grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("FullName").Value)).ToArray
            AddsBob()
            ' cmiNew opens FrmAdd, which the AddsBob handler fills and submits. The grid then
            ' shows Bob too.
            main.UserList1.cmiNew.PerformClick()
            Assert.Equal({"Administrator", "Bob Builder"}, fullNames())

            grid.ClearSelection()
            ' Row 1 is Bob, as the assertion above shows, so Open edits Bob rather than the
            ' administrator.
            grid.Rows(1).Selected = True
            Ui.WhenShown(Of FrmEdit)(Sub(e)
                                         ' "B" is refused first and its message box answered, and
                                         ' then a valid name is accepted.
                                         e.txtUserFullName.Text = "B"
                                         e.btnAccept.PerformClick()
                                         e.txtUserFullName.Text = "Bob Bauer"
                                         e.btnAccept.PerformClick()
                                     End Sub)
            main.UserList1.cmiOpen.PerformClick()
            Assert.Equal({"Administrator", "Bob Bauer"}, fullNames())

            Dim listed As String() = Nothing
            ' The Users menu opens the list dialog, which must show the same full names as the
            ' grid.
            Ui.WhenShown(Of FrmList)(Sub(f)
                                         listed = f.lbUsers.Items.Cast(Of Object).Select(Function(i) f.lbUsers.GetItemText(i)).ToArray
                                         f.btnClose.PerformClick()
                                     End Sub)
            main.mnuUsers.PerformClick()
            Assert.Equal({"Administrator", "Bob Bauer"}, listed)
            main.Close()
        End Using
        CollectForms()
    End Sub

End Class
