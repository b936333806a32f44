' Defines a typed DataTable of users whose rows are UserRow objects, with eight columns and UserID
' as the primary key. The parameterless constructor runs InitClass to build the columns, captions
' and defaults. Clone calls InitVars so the clone's column fields point at its own columns.
' NewRowFromBuilder and GetRowType make each row the base table creates a UserRow, so the casts in
' Item, NewUserRow and AddUserRow hold.
Imports System
Imports System.Collections
Imports System.ComponentModel
Imports System.Data

Namespace Schema
    ''' <summary>
    ''' Tells the debugger to step over this class's code.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Class UserTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' InitClass sets these column fields and InitVars looks them up again by name, so the
        ''' names used in both methods must agree.
        ''' </summary>
        Private m_UserIDColumn As DataColumn
        Private m_DateStampColumn As DataColumn
        Private m_EmailColumn As DataColumn
        Private m_FullNameColumn As DataColumn
        Private m_IsAdministratorColumn As DataColumn
        Private m_IsLockedColumn As DataColumn
        Private m_NameColumn As DataColumn
        Private m_PasswordColumn As DataColumn

        Friend Sub New()
            MyBase.New("UserTable")
            Me.InitClass()
        End Sub

        ''' <summary>
        ''' Case sensitivity, locale and namespace are copied only where they differ from the
        ''' source's DataSet; prefix, capacity and display expression are always copied.
        ''' table.DataSet must not be Nothing. No columns are created, so the column accessors
        ''' return Nothing until InitVars runs.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If table.Locale.ToString <> table.DataSet.Locale.ToString Then
                Me.Locale = table.Locale
            End If
            If table.Namespace <> table.DataSet.Namespace Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
            Me.DisplayExpression = table.DisplayExpression
        End Sub

        ''' <summary>
        ''' Counts every entry in Rows, including rows marked Deleted but not yet accepted.
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As UserRow
            Get
                Return CType(Me.Rows(index), UserRow)
            End Get
        End Property

        ''' <summary>
        ''' These Friend accessors give code in the assembly the typed columns. They depend on
        ''' InitClass or InitVars having run.
        ''' </summary>
        Friend ReadOnly Property UserIDColumn() As DataColumn
            Get
                Return Me.m_UserIDColumn
            End Get
        End Property

        Friend ReadOnly Property DateStampColumn() As DataColumn
            Get
                Return Me.m_DateStampColumn
            End Get
        End Property

        Friend ReadOnly Property EmailColumn() As DataColumn
            Get
                Return Me.m_EmailColumn
            End Get
        End Property

        Friend ReadOnly Property FullNameColumn() As DataColumn
            Get
                Return Me.m_FullNameColumn
            End Get
        End Property

        Friend ReadOnly Property IsAdministratorColumn() As DataColumn
            Get
                Return Me.m_IsAdministratorColumn
            End Get
        End Property

        Friend ReadOnly Property IsLockedColumn() As DataColumn
            Get
                Return Me.m_IsLockedColumn
            End Get
        End Property

        Friend ReadOnly Property NameColumn() As DataColumn
            Get
                Return Me.m_NameColumn
            End Get
        End Property

        Friend ReadOnly Property PasswordColumn() As DataColumn
            Get
                Return Me.m_PasswordColumn
            End Get
        End Property

        ''' <summary>
        ''' Adds a detached row made by NewUserRow. A UserID already in Rows throws a constraint
        ''' error, because UserID is the key.
        ''' </summary>
        Public Overloads Sub AddUserRow(ByVal row As UserRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Uses the primary key InitClass sets on UserID. Returns Nothing for an unknown UserID.
        ''' </summary>
        Public Function FindByPrimaryKey(ByVal UserID As Integer) As UserRow
            Return CType(Me.Rows.Find(New Object() {UserID}), UserRow)
        End Function

        ''' <summary>
        ''' Yields the rows as DataRow objects, including deleted rows still pending, so For Each
        ''' callers cast to UserRow themselves.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        ''' <summary>
        ''' InitVars runs on the clone to bind its column fields by name to the columns the clone
        ''' holds after MyBase.Clone.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As UserTable = CType(MyBase.Clone, UserTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base Clone produce a UserTable, which the cast in Clone depends on.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New UserTable()
        End Function

        Friend Sub InitVars()
            Me.m_UserIDColumn = Me.Columns("UserID")
            Me.m_DateStampColumn = Me.Columns("DateStamp")
            Me.m_EmailColumn = Me.Columns("Email")
            Me.m_FullNameColumn = Me.Columns("FullName")
            Me.m_IsAdministratorColumn = Me.Columns("IsAdministrator")
            Me.m_IsLockedColumn = Me.Columns("IsLocked")
            Me.m_NameColumn = Me.Columns("Name")
            Me.m_PasswordColumn = Me.Columns("Password")
        End Sub

        Private Sub InitClass()
            Me.m_UserIDColumn = New DataColumn("UserID", GetType(Integer), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_UserIDColumn)
            Me.m_UserIDColumn.AllowDBNull = True
            Me.m_UserIDColumn.Caption = "User"
            ' UserID defaults to 0 and must be unique, so a second row added without its own
            ' UserID fails on Rows.Add.
            Me.m_UserIDColumn.DefaultValue = 0
            Me.m_DateStampColumn = New DataColumn("DateStamp", GetType(Date), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_DateStampColumn)
            Me.m_DateStampColumn.AllowDBNull = True
            Me.m_DateStampColumn.Caption = "Date Stamp"
            ' Date.Now is captured once, when the table is built. A table built at 08:00 stamps a
            ' user row added at 12:00 with 08:00 unless DateStamp is set.
            Me.m_DateStampColumn.DefaultValue = Date.Now
            Me.m_EmailColumn = New DataColumn("Email", GetType(String), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_EmailColumn)
            Me.m_EmailColumn.AllowDBNull = True
            Me.m_EmailColumn.Caption = "Email"
            Me.m_EmailColumn.DefaultValue = String.Empty
            Me.m_FullNameColumn = New DataColumn("FullName", GetType(String), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_FullNameColumn)
            Me.m_FullNameColumn.AllowDBNull = True
            Me.m_FullNameColumn.Caption = "Full Name"
            Me.m_FullNameColumn.DefaultValue = String.Empty
            Me.m_IsAdministratorColumn = New DataColumn("IsAdministrator", GetType(Boolean), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_IsAdministratorColumn)
            Me.m_IsAdministratorColumn.AllowDBNull = True
            Me.m_IsAdministratorColumn.Caption = "Is Administrator"
            ' The string form of False is converted to the Boolean column type, so new rows read
            ' IsAdministrator, and IsLocked below, as False.
            Me.m_IsAdministratorColumn.DefaultValue = Boolean.FalseString
            Me.m_IsLockedColumn = New DataColumn("IsLocked", GetType(Boolean), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_IsLockedColumn)
            Me.m_IsLockedColumn.AllowDBNull = True
            Me.m_IsLockedColumn.Caption = "Is Locked"
            Me.m_IsLockedColumn.DefaultValue = Boolean.FalseString
            Me.m_NameColumn = New DataColumn("Name", GetType(String), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_NameColumn)
            Me.m_NameColumn.AllowDBNull = True
            Me.m_NameColumn.Caption = "Name"
            Me.m_NameColumn.DefaultValue = String.Empty
            Me.m_PasswordColumn = New DataColumn("Password", GetType(String), Nothing, MappingType.Element)
            Me.Columns.Add(Me.m_PasswordColumn)
            Me.m_PasswordColumn.AllowDBNull = True
            Me.m_PasswordColumn.Caption = "Password"
            Me.m_PasswordColumn.DefaultValue = String.Empty
            ' This must come after UserID is added. It makes UserID unique and non-null and
            ' enables Rows.Find in FindByPrimaryKey.
            Me.PrimaryKey = New DataColumn() {Me.m_UserIDColumn}
        End Sub

        ''' <summary>
        ''' Returns a detached row filled with the column defaults; it is not in Rows until it is
        ''' passed to AddUserRow.
        ''' </summary>
        Public Function NewUserRow() As UserRow
            Return CType(Me.NewRow, UserRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New UserRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(UserRow)
        End Function

        ''' <summary>
        ''' Each override only forwards, and the MyBase call raises the matching row event, so it
        ''' must stay.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
        End Sub

        ''' <summary>
        ''' Removes the row at once with no pending Deleted state, unlike calling Delete on the row.
        ''' </summary>
        Public Sub RemoveUserRow(ByVal row As UserRow)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Arguments fill ItemArray by position in InitClass's column order, so all eight columns
        ''' are set and no defaults apply. The row is added before it is returned, so a duplicate
        ''' UserID throws instead of returning.
        ''' </summary>
        Public Overloads Function AddUserRow(ByVal UserID As Integer, ByVal DateStamp As Date, ByVal Email As String, _
                ByVal FullName As String, ByVal IsAdministrator As Boolean, ByVal IsLocked As Boolean, _
                ByVal Name As String, ByVal Password As String) As UserRow
            Dim rowUserRow As UserRow = CType(Me.NewRow, UserRow)
            rowUserRow.ItemArray = New Object() {UserID, DateStamp, Email, FullName, IsAdministrator, IsLocked, Name, Password}
            Me.Rows.Add(rowUserRow)
            Return rowUserRow
        End Function
    End Class
End Namespace
