' Gives typed access to one row of a project table with eleven values: Integer IDs, Date stamps,
' Boolean flags and String text. The constructor caches the typed table, and each property,
' Is…ColumnNull function and Set…ColumnNull sub indexes the row with that table's column objects.
' Every getter converts the boxed cell with CType, which throws on DBNull, so a read of an
' optional value is guarded by its null test; the setters pass values to the DataRow indexer,
' which enforces the column's type and constraints.
Namespace Schema
<System.Diagnostics.DebuggerStepThrough()> _
Public Class ProjectRow
    Inherits DataRow

    ''' <summary>
    ''' Cached in the constructor and never reassigned, so every accessor uses the table the row was
    ''' created in.
    ''' </summary>
    Private m_ProjectTable As ProjectTable

    ''' <summary>
    ''' The DataRowBuilder is supplied by the DataTable machinery, and Friend keeps construction
    ''' inside the assembly.
    ''' </summary>
    Friend Sub New(ByVal rb As DataRowBuilder)
        MyBase.New(rb)
        ' Me.Table is set by the base constructor, which is why the cast comes after MyBase.New;
        ' it throws InvalidCastException if the table is not a ProjectTable.
        Me.m_ProjectTable = CType(Me.Table, ProjectTable)
    End Sub

    Public Property ProjectID() As Integer
        Get
            ' A DBNull cell makes CType throw InvalidCastException, so an unsaved or unset ID must
            ' be tested with IsProjectIDColumnNull.
            Return CType(Me(Me.m_ProjectTable.ProjectIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_ProjectTable.ProjectIDColumn) = Value
        End Set
    End Property

    Public Property DateCreated() As Date
        Get
            Return CType(Me(Me.m_ProjectTable.DateCreatedColumn), Date)
        End Get
        Set(ByVal Value As Date)
            Me(Me.m_ProjectTable.DateCreatedColumn) = Value
        End Set
    End Property

    Public Property Datestamp() As Date
        Get
            ' CType to Date throws on DBNull, and a String cell is parsed as a date, so text that
            ' does not parse also throws InvalidCastException.
            Return CType(Me(Me.m_ProjectTable.DatestampColumn), Date)
        End Get
        Set(ByVal Value As Date)
            Me(Me.m_ProjectTable.DatestampColumn) = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return CType(Me(Me.m_ProjectTable.DescriptionColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_ProjectTable.DescriptionColumn) = Value
        End Set
    End Property

    Public Property DisplayID() As Integer
        Get
            ' A Double cell is rounded with banker's rounding, so 4.5 reads as 4.
            Return CType(Me(Me.m_ProjectTable.DisplayIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_ProjectTable.DisplayIDColumn) = Value
        End Set
    End Property

    Public Property FileUrl() As String
        Get
            Return CType(Me(Me.m_ProjectTable.FileUrlColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_ProjectTable.FileUrlColumn) = Value
        End Set
    End Property

    Public Property IsArchived() As Boolean
        Get
            ' CType maps numbers to Boolean, so a cell holding 1 reads True and 0 reads False;
            ' DBNull throws.
            Return CType(Me(Me.m_ProjectTable.IsArchivedColumn), Boolean)
        End Get
        Set(ByVal Value As Boolean)
            Me(Me.m_ProjectTable.IsArchivedColumn) = Value
        End Set
    End Property

    Public Property IsDeleted() As Boolean
        Get
            Return CType(Me(Me.m_ProjectTable.IsDeletedColumn), Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' The value passes through the DataRow indexer, which converts it to the column's
            ' DataType and raises column-change events.
            Me(Me.m_ProjectTable.IsDeletedColumn) = Value
        End Set
    End Property

    Public Property LastModified() As Date
        Get
            ' Throws on DBNull like the other Date getters; check IsLastModifiedColumnNull first.
            Return CType(Me(Me.m_ProjectTable.LastModifiedColumn), Date)
        End Get
        Set(ByVal Value As Date)
            Me(Me.m_ProjectTable.LastModifiedColumn) = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return CType(Me(Me.m_ProjectTable.NameColumn), String)
        End Get
        Set(ByVal Value As String)
            Me(Me.m_ProjectTable.NameColumn) = Value
        End Set
    End Property

    Public Property TeamID() As Integer
        Get
            Return CType(Me(Me.m_ProjectTable.TeamIDColumn), Integer)
        End Get
        Set(ByVal Value As Integer)
            Me(Me.m_ProjectTable.TeamIDColumn) = Value
        End Set
    End Property

    Public Function IsProjectIDColumnNull() As Boolean
        ' True only for DBNull, so an ID of 0 counts as set.
        Return Me.IsNull(Me.m_ProjectTable.ProjectIDColumn)
    End Function

    Public Function IsDateCreatedColumnNull() As Boolean
        Return Me.IsNull(Me.m_ProjectTable.DateCreatedColumn)
    End Function

    Public Function IsDatestampColumnNull() As Boolean
        Return Me.IsNull(Me.m_ProjectTable.DatestampColumn)
    End Function

    Public Function IsDescriptionColumnNull() As Boolean
        Return Me.IsNull(Me.m_ProjectTable.DescriptionColumn)
    End Function

    Public Function IsDisplayIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_ProjectTable.DisplayIDColumn)
    End Function

    Public Function IsFileUrlColumnNull() As Boolean
        Return Me.IsNull(Me.m_ProjectTable.FileUrlColumn)
    End Function

    Public Function IsIsArchivedColumnNull() As Boolean
        ' Guards the IsArchived getter: when this returns True that getter would throw rather than
        ' return False.
        Return Me.IsNull(Me.m_ProjectTable.IsArchivedColumn)
    End Function

    Public Function IsIsDeletedColumnNull() As Boolean
        Return Me.IsNull(Me.m_ProjectTable.IsDeletedColumn)
    End Function

    Public Function IsLastModifiedColumnNull() As Boolean
        Return Me.IsNull(Me.m_ProjectTable.LastModifiedColumn)
    End Function

    Public Function IsNameColumnNull() As Boolean
        Return Me.IsNull(Me.m_ProjectTable.NameColumn)
    End Function

    Public Function IsTeamIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_ProjectTable.TeamIDColumn)
    End Function

    Public Sub SetProjectIDColumnNull()
        ' Stores DBNull.Value; the row throws NoNullAllowedException when this column's
        ' AllowDBNull is False.
        Me(Me.m_ProjectTable.ProjectIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetDateCreatedColumnNull()
        Me(Me.m_ProjectTable.DateCreatedColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetDatestampColumnNull()
        Me(Me.m_ProjectTable.DatestampColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetDescriptionColumnNull()
        Me(Me.m_ProjectTable.DescriptionColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetDisplayIDColumnNull()
        Me(Me.m_ProjectTable.DisplayIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetFileUrlColumnNull()
        Me(Me.m_ProjectTable.FileUrlColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetIsArchivedColumnNull()
        ' Clearing the flag stores DBNull, not False, so later reads of IsArchived throw until a
        ' value is set again.
        Me(Me.m_ProjectTable.IsArchivedColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetIsDeletedColumnNull()
        Me(Me.m_ProjectTable.IsDeletedColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetLastModifiedColumnNull()
        Me(Me.m_ProjectTable.LastModifiedColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetNameColumnNull()
        Me(Me.m_ProjectTable.NameColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetTeamIDColumnNull()
        ' Like every Set…ColumnNull sub, this writes Convert.DBNull through the same column object
        ' its getter reads.
        Me(Me.m_ProjectTable.TeamIDColumn) = System.Convert.DBNull
    End Sub
End Class
End Namespace
