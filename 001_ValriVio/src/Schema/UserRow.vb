Namespace Schema
''' <summary>
''' One row of a UserTable. Getters throw on DBNull, so test the matching Is...ColumnNull first.
''' </summary>
<System.Diagnostics.DebuggerStepThrough()> _
Public Class UserRow
    Inherits DataRow

    ''' <summary>
    ''' The owning UserTable, cached once so every property and null helper reaches its column
    ''' objects without casting Me.Table again.
    ''' </summary>
    Private m_UserTable As UserTable

    ''' <summary>
    ''' The table calls this when it builds a row. The cast throws InvalidCastException unless that
    ''' table is a UserTable.
    ''' </summary>
    Friend Sub New(ByVal rb As DataRowBuilder)
        MyBase.New(rb)
        Me.m_UserTable = CType(Me.Table, UserTable)
    End Sub

    ''' <summary>
    ''' Properties index the row by column object. Setters go through DataRow's indexer, so they
    ''' raise column-change events and throw on a deleted row.
    ''' </summary>
    Public Property UserID() As Integer
        Get
            Return CType(Me(Me.m_UserTable.UserIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_UserTable.UserIDColumn) = Value
        End Set
    End Property

    ''' <summary>
    ''' A Date cannot express "unset", so an unset stamp is kept as a null column and cleared with
    ''' SetDateStampColumnNull.
    ''' </summary>
    Public Property DateStamp() As Date
        Get
            Return CType(Me(Me.m_UserTable.DateStampColumn), Date)
        End Get
        Set(ByVal Value As Date)
            Me(Me.m_UserTable.DateStampColumn) = Value
        End Set
    End Property

    ''' <summary>
    ''' Email is stored as the string given. No format check happens in this class.
    ''' </summary>
    Public Property Email() As String
        Get
            Return CType(Me(Me.m_UserTable.EmailColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_UserTable.EmailColumn) = Value
        End Set
    End Property

    Public Property FullName() As String
        Get
            Return CType(Me(Me.m_UserTable.FullNameColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_UserTable.FullNameColumn) = Value
        End Set
    End Property

    ''' <summary>
    ''' IsAdministrator and IsLocked can each be null, which is a third state beside True and False.
    ''' Callers must decide how to treat that state after testing the matching Is...ColumnNull.
    ''' </summary>
    Public Property IsAdministrator() As Boolean
        Get
            Return CType(Me(Me.m_UserTable.IsAdministratorColumn), Boolean)
        End Get
        Set(ByVal Value As Boolean)
            Me(Me.m_UserTable.IsAdministratorColumn) = Value
        End Set
    End Property

    Public Property IsLocked() As Boolean
        Get
            Return CType(Me(Me.m_UserTable.IsLockedColumn), Boolean)
        End Get
        Set(ByVal Value As Boolean)
            Me(Me.m_UserTable.IsLockedColumn) = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return CType(Me(Me.m_UserTable.NameColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_UserTable.NameColumn) = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return CType(Me(Me.m_UserTable.PasswordColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_UserTable.PasswordColumn) = Value
        End Set
    End Property

    ''' <summary>
    ''' Each Is...ColumnNull passes the column object to DataRow.IsNull and is True only for DBNull.
    ''' An empty Name or a False IsLocked still counts as set.
    ''' </summary>
    Public Function IsUserIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_UserTable.UserIDColumn)
    End Function

    Public Function IsDateStampColumnNull() As Boolean
        Return Me.IsNull(Me.m_UserTable.DateStampColumn)
    End Function

    Public Function IsEmailColumnNull() As Boolean
        Return Me.IsNull(Me.m_UserTable.EmailColumn)
    End Function

    Public Function IsFullNameColumnNull() As Boolean
        Return Me.IsNull(Me.m_UserTable.FullNameColumn)
    End Function

    Public Function IsIsAdministratorColumnNull() As Boolean
        Return Me.IsNull(Me.m_UserTable.IsAdministratorColumn)
    End Function

    Public Function IsIsLockedColumnNull() As Boolean
        Return Me.IsNull(Me.m_UserTable.IsLockedColumn)
    End Function

    Public Function IsNameColumnNull() As Boolean
        Return Me.IsNull(Me.m_UserTable.NameColumn)
    End Function

    Public Function IsPasswordColumnNull() As Boolean
        Return Me.IsNull(Me.m_UserTable.PasswordColumn)
    End Function

    ''' <summary>
    ''' Each Set...ColumnNull stores DBNull.Value and throws if that column disallows nulls. The
    ''' column stays null until its property is assigned again.
    ''' </summary>
    Public Sub SetUserIDColumnNull()
        Me(Me.m_UserTable.UserIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetDateStampColumnNull()
        Me(Me.m_UserTable.DateStampColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetEmailColumnNull()
        Me(Me.m_UserTable.EmailColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetFullNameColumnNull()
        Me(Me.m_UserTable.FullNameColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetIsAdministratorColumnNull()
        Me(Me.m_UserTable.IsAdministratorColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetIsLockedColumnNull()
        Me(Me.m_UserTable.IsLockedColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetNameColumnNull()
        Me(Me.m_UserTable.NameColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetPasswordColumnNull()
        Me(Me.m_UserTable.PasswordColumn) = System.Convert.DBNull
    End Sub
End Class
End Namespace
