' A user control that lists users in a grid and offers new, open, delete, select-all and print
' commands. On Load, binding is queued with BeginInvoke and the grid handlers are attached.
' Databind turns m_Filter into a query through UserManager and rebinds the grid. Filter-setting
' methods and the command methods all end in a rebind. Printing pages through DataGridPrinter,
' driven by the PrintPage handler.
Imports ValriVio.Common
Imports ValriVio.EventArgs
Imports ValriVio.Language

Namespace Controls.Lists
Public Class UserList
    ''' <summary>
    ''' Read from this assembly's "ValriVio.Localize" resources; here it is used only for the
    ''' printer error text.
    ''' </summary>
    Private m_ResourceManager As Resources.ResourceManager = New System.Resources.ResourceManager("ValriVio.Localize", System.Reflection.Assembly.GetExecutingAssembly)
    ''' <summary>
    ''' A new instance is created for each Print call, and the PrintPage handler advances and resets
    ''' its page counters.
    ''' </summary>
    Private WithEvents DataGridPrinter1 As DataGridPrinter = Nothing
    ''' <summary>
    ''' Open stores this grid row index before rebinding and selects the same index afterwards.
    ''' </summary>
    Private m_SelectedIndex As Integer = 0

    Private m_User As Business.User
    ''' <summary>
    ''' When empty, Databind uses its default condition. Otherwise this is the complete where
    ''' clause, without ORDER BY.
    ''' </summary>
    Private m_Filter As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        AddHandler Load, AddressOf UserListPane_Load
    End Sub

    Private Sub UserListPane_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Initialize()
    End Sub

    Public Sub Initialize()

        ' BeginInvoke only queues the bind, so the cursor is back to default before Databind
        ' actually runs.
        Me.Cursor = Cursors.WaitCursor

        ' Queues InitializeListView on the control's UI thread to run after the current Load
        ' handling finishes.
        Me.BeginInvoke(New InitializeData(AddressOf InitializeListView))
        InitializeHandlers()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Initialize the Listview
    ''' </summary>
    Private Sub InitializeListView()
        Databind()
    End Sub

    ''' <summary>
    ''' Initialize the ListView's event Handlers
    ''' </summary>
    Private Sub InitializeHandlers()
        AddHandler UsersGrid1.SelectionChanged, AddressOf SelectionChanged
        ' Double-clicking a row works the same as the Open command.
        AddHandler UsersGrid1.DoubleClick, AddressOf Me.cmiOpen_Click
    End Sub

    ''' <summary>
    ''' With no filter, all positive user IDs are listed; a filter replaces that condition rather
    ''' than adding to it, and the sort by name is always appended. Any failure is logged and the
    ''' grid keeps its previous rows.
    ''' </summary>
    Public Sub Databind()
        Try
            Dim dt As Schema.UserTable
            Dim where As String
            where = "UserID >0"
            If (m_Filter.Length > 0) Then
                where = m_Filter
            End If
            where &= " ORDER By " & Columns.User.Name
            dt = Managers.UserManager.GetUserTableWhere(where)
            UsersGrid1.DataBind(dt)
        Catch ex As Exception
            LogError.Write(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only the Users domain changes the filter, restricting it to one user ID, and e must then be
    ''' a UserEventArgs. Other domains rebind with the current filter.
    ''' </summary>
    Public Sub Databind(ByVal e As Common.EventArgs)
        Select Case e.Domain
            Case Common.Domains.Users
                m_User = TryCast(e, UserEventArgs).User
                m_Filter = Columns.User.UserIDColumn & "=" & m_User.UserID.ToString
        End Select
        Databind()
    End Sub


    Private Sub Reload()
        ' Example: a filter "UserID=5" becomes "UserID > 0 AND UserID=5" before the rebind.
        m_Filter = "UserID > 0 AND " & m_Filter
        InitializeListView()
    End Sub


    ''' <summary>
    ''' The filter is replaced entirely and must not contain ORDER BY, since Databind appends one.
    ''' An empty string restores the default list.
    ''' </summary>
    Public Sub Reload(ByVal Filter As String)
        m_Filter = Filter
        Databind()
    End Sub


    Private Sub SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub cmiNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CreateNew()
    End Sub

    Private Sub cmiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Delete()
    End Sub

    ''' <summary>
    ''' Every selected row's Tag is treated as a UserRow and deleted on its own. A failure on one
    ''' row is ignored and the loop moves on, and the grid is rebound once at the end.
    ''' </summary>
    Public Sub Delete()
        Try

            If (UsersGrid1.SelectedRows.Count <= 0) Then
                Exit Sub
            End If

            Dim i As Integer = 0
            Do While i <= UsersGrid1.SelectedRows.Count - 1
                Try
                    Dim userRow As Schema.UserRow = CType(UsersGrid1.SelectedRows.Item(i).Tag, Schema.UserRow)
                    Managers.UserManager.Delete(userRow.UserID)


                Catch ex As Exception
                End Try
                i += 1
            Loop
            Databind()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmiSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectAll()
    End Sub

    Public Sub SelectAll()
        UsersGrid1.SelectAll()
    End Sub

    Private Sub cmiPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The print command does nothing when no row is selected.
            If (UsersGrid1.SelectedRows.Count <= 0) Then
                Exit Sub
            End If
            Print()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmiOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Open()
    End Sub

    ''' <summary>
    ''' A new empty user goes to the add form, and the grid is rebound only if that dialog returns
    ''' OK.
    ''' </summary>
    Public Sub CreateNew()
        Try
            Dim User As New Business.User
            Dim Frm As New Forms.Users.FrmAdd
            Frm.Databind(New UserEventArgs(User))
            If Frm.ShowDialog() = DialogResult.OK Then Databind()
            Frm.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Edits the first selected row and rebinds whatever the dialog result. If the remembered index
    ''' no longer exists after the rebind, the exception is caught and the method ends.
    ''' </summary>
    Public Sub Open()
        Try
            If (UsersGrid1.SelectedRows.Count <= 0) Then
                Exit Sub
            End If
            m_SelectedIndex = UsersGrid1.SelectedRows.Item(0).Index
            Dim userRow As Schema.UserRow = CType(UsersGrid1.SelectedRows.Item(0).Tag, Schema.UserRow)

            Dim Frm As New Forms.Users.FrmEdit
            Dim Usr As New Business.User(userRow)
            Frm.Databind(New UserEventArgs(Usr))
            Frm.ShowDialog()
            Frm.Dispose()
            Databind()
            ' The selection is restored by row index, not by user, so it lands on whichever row
            ' now sits at that position.
            UsersGrid1.Rows(0).Selected = False
            UsersGrid1.Rows(m_SelectedIndex).Selected = True
            UsersGrid1.CurrentCell = UsersGrid1.Rows(m_SelectedIndex).Cells(0)


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each call builds a fresh PrintDocument and printer. Printing starts only if the dialog
    ''' returns OK. Only InvalidPrinterException is handled here, and it shows the localized
    ''' message.
    ''' </summary>
    Friend Sub Print()
        Try
            Dim printDoc As New Drawing.Printing.PrintDocument()
            AddHandler printDoc.PrintPage, AddressOf PrintDocument1_PrintPage
            DataGridPrinter1 = New DataGridPrinter(UsersGrid1, printDoc)
            PrintDialog1.Document = printDoc

            Dim result As DialogResult = PrintDialog1.ShowDialog()
            ' Repaints the control once the print dialog has closed.
            Me.Refresh()

            If (result = DialogResult.OK) Then printDoc.Print()

        Catch ex As Printing.InvalidPrinterException
            MessageBox.Show(m_ResourceManager.GetString("no_printer"), "Printer Error")
        End Try
    End Sub

    ''' <summary>
    ''' DrawDataGridView reports whether more pages follow. After the last page, the page number and
    ''' row counter go back to 1 and 0 so the next print starts fresh.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        e.HasMorePages = DataGridPrinter1.DrawDataGridView(e.Graphics)
        If (e.HasMorePages) Then
            DataGridPrinter1.PageNumber += 1
        Else
            DataGridPrinter1.PageNumber = 1
            DataGridPrinter1.RowCount = 0
        End If
    End Sub


    ''' <summary>
    ''' Has no parameters, to match InitializeListView for the BeginInvoke call.
    ''' </summary>
    Private Delegate Sub InitializeData()
End Class
End Namespace
