' Builds a strongly typed ADO.NET DataSet with fourteen named tables, a read-only EventArgs class
' for each table's row changes, and typed row classes for three of the tables. The dataset keeps
' one private field per table. Ordinary construction creates every table through InitClass.
' Deserialization and ReadXmlSerializable rebuild the tables from a schema or from XML, then call
' InitVars to bind the fields again by table name. A handler on the Tables and Relations
' collections re-runs InitVars when an item is removed. Row classes wrap the DataRow indexer in
' typed column properties and provide null test and null set helpers.
Imports System
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml

Namespace Schema

    ''' <summary>
    ''' Serializable makes the class usable with SerializationInfo, which the protected constructor
    ''' below relies on. DebuggerStepThrough makes the debugger step over its members.
    ''' DesignerCategory("code") opens the class in code view rather than in a visual designer.
    ''' </summary>
    <Serializable(), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.ToolboxItem(True), _
     System.ComponentModel.DesignerCategory("code")> _
    Public Class dbTeamDataset
        Inherits DataSet

        ''' <summary>
        ''' Each field caches the typed table stored in Tables under the matching name. Only
        ''' InitClass and InitVars assign these fields. After InitVars runs, a field is Nothing
        ''' whenever no table of that name is present.
        ''' </summary>
        Private m_CategoryTable As CategoryTable
        Private m_CostTypeTable As CostTypeTable
        Private m_DisplayTable As DisplayTable
        Private m_ExpenseTable As ExpenseTable
        Private m_PersonTable As PersonTable
        Private m_PersonTaskTable As PersonTaskTable
        Private m_PersonTeamTable As PersonTeamTable
        Private m_PriorityTable As PriorityTable
        Private m_ProjectTable As ProjectTable
        Private m_StateTable As StateTable
        Private m_TaskFileTable As TaskFileTable
        Private m_TaskTable As TaskTable
        Private m_TeamTable As TeamTable
        Private m_UserTable As UserTable

        ''' <summary>
        ''' InitClass runs before the handlers are attached, so adding the fourteen tables does not
        ''' trigger SchemaChanged. Only later changes to the Tables or Relations collections reach
        ''' the handler.
        ''' </summary>
        Sub New()
            MyBase.New()
            InitClass()
            ' One delegate instance serves both collections, so a removal from either collection
            ' calls InitVars in the same way.
            Dim schemaChangedDelegate As ComponentModel.CollectionChangeEventHandler = AddressOf SchemaChanged
            AddHandler Tables.CollectionChanged, schemaChangedDelegate
            AddHandler Relations.CollectionChanged, schemaChangedDelegate
        End Sub

        ''' <summary>
        ''' Deserialization path. When a schema string is present, only the tables named in it get
        ''' typed wrappers and InitClass is skipped. For example, a schema holding just
        ''' CategoryTable and TaskTable yields two typed tables, and InitVars leaves the other
        ''' twelve fields Nothing.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New()
            ' SerializationInfo.GetValue throws SerializationException when the key is missing.
            ' The Is Nothing test below only covers a key stored with a null value.
            Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
            If Not (strSchema Is Nothing) Then
                Dim ds As DataSet = New DataSet()
                ' The temporary dataset receives only structure from the schema text and no rows.
                ' It is used as a template for which typed tables to create and which settings to
                ' copy.
                ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
                If Not (ds.Tables("CategoryTable") Is Nothing) Then
                    Tables.Add(New CategoryTable(ds.Tables("CategoryTable")))
                End If
                If Not (ds.Tables("CostTypeTable") Is Nothing) Then
                    Tables.Add(New CostTypeTable(ds.Tables("CostTypeTable")))
                End If
                If Not (ds.Tables("DisplayTable") Is Nothing) Then
                    Tables.Add(New DisplayTable(ds.Tables("DisplayTable")))
                End If
                If Not (ds.Tables("ExpenseTable") Is Nothing) Then
                    Tables.Add(New ExpenseTable(ds.Tables("ExpenseTable")))
                End If
                If Not (ds.Tables("PersonTable") Is Nothing) Then
                    Tables.Add(New PersonTable(ds.Tables("PersonTable")))
                End If
                If Not (ds.Tables("PersonTaskTable") Is Nothing) Then
                    Tables.Add(New PersonTaskTable(ds.Tables("PersonTaskTable")))
                End If
                If Not (ds.Tables("PersonTeamTable") Is Nothing) Then
                    Tables.Add(New PersonTeamTable(ds.Tables("PersonTeamTable")))
                End If
                If Not (ds.Tables("PriorityTable") Is Nothing) Then
                    Tables.Add(New PriorityTable(ds.Tables("PriorityTable")))
                End If
                If Not (ds.Tables("ProjectTable") Is Nothing) Then
                    Tables.Add(New ProjectTable(ds.Tables("ProjectTable")))
                End If
                If Not (ds.Tables("StateTable") Is Nothing) Then
                    Tables.Add(New StateTable(ds.Tables("StateTable")))
                End If
                If Not (ds.Tables("TaskFileTable") Is Nothing) Then
                    Tables.Add(New TaskFileTable(ds.Tables("TaskFileTable")))
                End If
                If Not (ds.Tables("TaskTable") Is Nothing) Then
                    Tables.Add(New TaskTable(ds.Tables("TaskTable")))
                End If
                If Not (ds.Tables("TeamTable") Is Nothing) Then
                    Tables.Add(New TeamTable(ds.Tables("TeamTable")))
                End If
                If Not (ds.Tables("UserTable") Is Nothing) Then
                    Tables.Add(New UserTable(ds.Tables("UserTable")))
                End If
                ' In this branch InitClass never runs, so the name, namespace, locale, case
                ' sensitivity and constraint enforcement all come from the serialized schema
                ' rather than from the defaults.
                Me.DataSetName = ds.DataSetName
                Me.Prefix = ds.Prefix
                Me.Namespace = ds.Namespace
                Me.Locale = ds.Locale
                Me.CaseSensitive = ds.CaseSensitive
                Me.EnforceConstraints = ds.EnforceConstraints
                ' MissingSchemaAction.Add copies over any table, column or relation in the schema
                ' that the typed tables do not already define. Tables with unknown names end up as
                ' plain DataTables, and InitVars ignores them.
                Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
                ' Binds the fields only after Merge, so each field points at the table instance
                ' that now lives in Tables.
                InitVars()
            Else
                ' With no schema string, the default structure is built exactly as in the
                ' parameterless constructor.
                InitClass()
            End If
            ' The row data is loaded only after the tables exist, so the data lands in the typed
            ' tables created above rather than in tables the base class would create.
            Me.GetSerializationData(info, context)
            ' The handlers are attached last, so none of the table additions or merges during
            ' deserialization trigger InitVars.
            Dim schemaChangedDelegate As ComponentModel.CollectionChangeEventHandler = AddressOf SchemaChanged
            AddHandler Tables.CollectionChanged, schemaChangedDelegate
            AddHandler Relations.CollectionChanged, schemaChangedDelegate
        End Sub

        ''' <summary>
        ''' Each table property returns the cached field and never looks in Tables. It can return
        ''' Nothing when the table is missing from a deserialized schema or has been removed.
        ''' Browsable(False) hides it from property grids. Content tells the designer to serialize
        ''' the table's contents rather than the reference.
        ''' </summary>
        <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Content), _
        ComponentModel.Browsable(False)> _
        Public ReadOnly Property CategoryTable() As CategoryTable
            Get
                Return m_CategoryTable
            End Get
        End Property

        <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Content), _
        ComponentModel.Browsable(False)> _
        Public ReadOnly Property CostTypeTable() As CostTypeTable
            Get
                Return m_CostTypeTable
            End Get
        End Property

        <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Content), _
        ComponentModel.Browsable(False)> _
        Public ReadOnly Property DisplayTable() As DisplayTable
            Get
                Return m_DisplayTable
            End Get
        End Property

        <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Content), _
        ComponentModel.Browsable(False)> _
        Public ReadOnly Property ExpenseTable() As ExpenseTable
            Get
                Return m_ExpenseTable
            End Get
        End Property

        <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Content), _
        ComponentModel.Browsable(False)> _
        Public ReadOnly Property PersonTable() As PersonTable
            Get
                Return m_PersonTable
            End Get
        End Property

        <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Content), _
        ComponentModel.Browsable(False)> _
        Public ReadOnly Property PersonTaskTable() As PersonTaskTable
            Get
                Return m_PersonTaskTable
            End Get
        End Property
        ''' <summary>
        ''' Like the other table properties, this one reflects removal only because SchemaChanged
        ''' calls InitVars. Direct replacement of a table under the same name is not picked up until
        ''' InitVars runs.
        ''' </summary>
        <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Content), _
        ComponentModel.Browsable(False)> _
        Public ReadOnly Property PersonTeamTable() As PersonTeamTable
            Get
                Return m_PersonTeamTable
            End Get
        End Property

        ''' <summary>
        ''' The attribute order differs from the neighbouring properties, but the effect is the
        ''' same: the table is hidden from browsing and serialized as content.
        ''' </summary>
        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property PriorityTable() As PriorityTable
            Get
                Return m_PriorityTable
            End Get
        End Property

        <ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property ProjectTable() As ProjectTable
            Get
                Return m_ProjectTable
            End Get
        End Property

        <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Content), _
         ComponentModel.Browsable(False)> _
        Public ReadOnly Property StateTable() As StateTable
            Get
                Return m_StateTable
            End Get
        End Property
        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property TaskFileTable() As TaskFileTable
            Get
                Return m_TaskFileTable
            End Get
        End Property
        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property TaskTable() As TaskTable
            Get
                Return m_TaskTable
            End Get
        End Property

        <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Content), _
       ComponentModel.Browsable(False)> _
        Public ReadOnly Property TeamTable() As TeamTable
            Get
                Return m_TeamTable
            End Get
        End Property

        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property UserTable() As UserTable
            Get
                Return m_UserTable
            End Get
        End Property

        ''' <summary>
        ''' The base Clone returns an object of this runtime type, so the cast succeeds. InitVars
        ''' then binds the clone's own fields to the tables in its own Tables collection by name.
        ''' </summary>
        Public Overrides Function Clone() As DataSet
            Dim cln As dbTeamDataset = CType(MyBase.Clone, dbTeamDataset)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Returning False keeps the designer from writing out the Tables collection. The typed
        ''' table properties, marked Content, carry it instead.
        ''' </summary>
        Protected Overrides Function ShouldSerializeTables() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Relations likewise are not persisted through the designer.
        ''' </summary>
        Protected Overrides Function ShouldSerializeRelations() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Replaces this dataset's structure and data with what the XML reader supplies. Unlike
        ''' construction, it does not call InitClass, so only tables that appear in the XML get
        ''' typed wrappers.
        ''' </summary>
        Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
            ' Reset clears the existing tables and relations first, so the incoming XML replaces
            ' the current contents instead of merging into them.
            Me.Reset()
            Dim ds As DataSet = New DataSet()
            ' ReadXml loads both schema and rows into the temporary dataset. Its settings and
            ' tables are then copied across below.
            ds.ReadXml(reader)
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Not binds more loosely than Is in Visual Basic, so this test reads as Not (table Is
            ' Nothing), the same as in the constructor.
            If (Not (ds.Tables("CategoryTable")) Is Nothing) Then
                Tables.Add(New CategoryTable(ds.Tables("CategoryTable")))
            End If
            If (Not (ds.Tables("CostTypeTable")) Is Nothing) Then
                Tables.Add(New CostTypeTable(ds.Tables("CostTypeTable")))
            End If
            If (Not (ds.Tables("DisplayTable")) Is Nothing) Then
                Tables.Add(New DisplayTable(ds.Tables("DisplayTable")))
            End If
            If (Not (ds.Tables("ExpenseTable")) Is Nothing) Then
                Tables.Add(New ExpenseTable(ds.Tables("ExpenseTable")))
            End If
            If (Not (ds.Tables("PersonTable")) Is Nothing) Then
                Tables.Add(New PersonTable(ds.Tables("PersonTable")))
            End If
            If (Not (ds.Tables("PersonTaskTable")) Is Nothing) Then
                Tables.Add(New PersonTaskTable(ds.Tables("PersonTaskTable")))
            End If
            If (Not (ds.Tables("PersonTeamTable")) Is Nothing) Then
                Tables.Add(New PersonTeamTable(ds.Tables("PersonTeamTable")))
            End If
            If (Not (ds.Tables("PriorityTable")) Is Nothing) Then
                Tables.Add(New PriorityTable(ds.Tables("PriorityTable")))
            End If
            If (Not (ds.Tables("ProjectTable")) Is Nothing) Then
                Tables.Add(New ProjectTable(ds.Tables("ProjectTable")))
            End If
            If (Not (ds.Tables("StateTable")) Is Nothing) Then
                Tables.Add(New StateTable(ds.Tables("StateTable")))
            End If
            If (Not (ds.Tables("TaskFileTable")) Is Nothing) Then
                Tables.Add(New TaskFileTable(ds.Tables("TaskFileTable")))
            End If
            If (Not (ds.Tables("TaskTable")) Is Nothing) Then
                Tables.Add(New TaskTable(ds.Tables("TaskTable")))
            End If
            If (Not (ds.Tables("TeamTable")) Is Nothing) Then
                Tables.Add(New TeamTable(ds.Tables("TeamTable")))
            End If
            If (Not (ds.Tables("UserTable")) Is Nothing) Then
                Tables.Add(New UserTable(ds.Tables("UserTable")))
            End If
            ' The typed tables are in place first, so Merge fills them by name and InitVars binds them.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        End Sub

        ''' <summary>
        ''' Serializes the current schema into memory and parses it back as an XmlSchema object.
        ''' Passing Nothing as the encoding makes the writer use UTF-8.
        ''' </summary>
        Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
            Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream
            WriteXmlSchema(New XmlTextWriter(stream, Nothing))
            ' The stream is rewound because writing leaves its position at the end. Without this,
            ' the reader would start at the end and find no schema.
            stream.Position = 0
            ' Passing Nothing as the validation handler means schema errors surface as exceptions
            ' rather than callbacks.
            Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
        End Function

        ''' <summary>
        ''' Binds every field again by looking up its table by name. Tables returns Nothing for a
        ''' missing name, and that Nothing passes through the cast and skips the table's own
        ''' InitVars. A table with a matching name that is not the expected typed class makes CType
        ''' throw InvalidCastException. This runs after Clone, deserialization and
        ''' ReadXmlSerializable, and from SchemaChanged on removals.
        ''' </summary>
        Friend Sub InitVars()
            m_CategoryTable = CType(Tables("CategoryTable"), CategoryTable)
            If Not m_CategoryTable Is Nothing Then
                m_CategoryTable.InitVars()
            End If
            m_CostTypeTable = CType(Tables("CostTypeTable"), CostTypeTable)
            If Not m_CostTypeTable Is Nothing Then
                m_CostTypeTable.InitVars()
            End If
            m_DisplayTable = CType(Tables("DisplayTable"), DisplayTable)
            If Not m_DisplayTable Is Nothing Then
                m_DisplayTable.InitVars()
            End If
            m_ExpenseTable = CType(Tables("ExpenseTable"), ExpenseTable)
            If Not m_ExpenseTable Is Nothing Then
                m_ExpenseTable.InitVars()
            End If
            m_PersonTable = CType(Tables("PersonTable"), PersonTable)
            If Not m_PersonTable Is Nothing Then
                m_PersonTable.InitVars()
            End If
            m_PersonTaskTable = CType(Tables("PersonTaskTable"), PersonTaskTable)
            If Not m_PersonTaskTable Is Nothing Then
                m_PersonTaskTable.InitVars()
            End If
            m_PersonTeamTable = CType(Tables("PersonTeamTable"), PersonTeamTable)
            If Not m_PersonTeamTable Is Nothing Then
                m_PersonTeamTable.InitVars()
            End If
            m_PriorityTable = CType(Tables("PriorityTable"), PriorityTable)
            If Not m_PriorityTable Is Nothing Then
                m_PriorityTable.InitVars()
            End If
            m_ProjectTable = CType(Tables("ProjectTable"), ProjectTable)
            If Not m_ProjectTable Is Nothing Then
                m_ProjectTable.InitVars()
            End If
            m_StateTable = CType(Tables("StateTable"), StateTable)
            If Not m_StateTable Is Nothing Then
                m_StateTable.InitVars()
            End If
            m_TaskFileTable = CType(Tables("TaskFileTable"), TaskFileTable)
            If Not m_TaskFileTable Is Nothing Then
                m_TaskFileTable.InitVars()
            End If
            m_TaskTable = CType(Tables("TaskTable"), TaskTable)
            If Not m_TaskTable Is Nothing Then
                m_TaskTable.InitVars()
            End If
            m_TeamTable = CType(Tables("TeamTable"), TeamTable)
            If Not m_TeamTable Is Nothing Then
                m_TeamTable.InitVars()
            End If
            m_UserTable = CType(Tables("UserTable"), UserTable)
            If Not m_UserTable Is Nothing Then
                m_UserTable.InitVars()
            End If
        End Sub

        ''' <summary>
        ''' Default structure and settings for a newly built dataset. The lookups in InitVars find
        ''' these tables again only if each table's TableName equals the literal string used there.
        ''' </summary>
        Private Sub InitClass()
            Me.DataSetName = "MydbTeamDataset"
            Me.Prefix = ""
            ' This namespace is written into the dataset's XML and schema output. XML read back
            ' through ReadXmlSerializable supplies its own namespace instead.
            Me.Namespace = "http://web.ixteria.com/MyDataSet.xsd"
            ' A fixed en-US locale makes string comparison, sorting and parsing inside the dataset
            ' independent of the machine's culture.
            Me.Locale = New System.Globalization.CultureInfo("en-US")
            ' With CaseSensitive False, string comparisons in filters, Select expressions and
            ' unique constraints ignore case. For example, "Alpha" and "alpha" count as equal.
            Me.CaseSensitive = False
            ' With EnforceConstraints True, constraint violations throw as soon as rows change,
            ' instead of being checked later.
            Me.EnforceConstraints = True
            ' Each table is assigned to its field before it is added, so the field is set even
            ' though no InitVars call follows here.
            m_CategoryTable = New CategoryTable
            Tables.Add(m_CategoryTable)
            m_CostTypeTable = New CostTypeTable
            Tables.Add(m_CostTypeTable)
            m_DisplayTable = New DisplayTable
            Tables.Add(m_DisplayTable)
            m_ExpenseTable = New ExpenseTable
            Tables.Add(m_ExpenseTable)
            m_PersonTable = New PersonTable
            Tables.Add(m_PersonTable)
            m_PersonTaskTable = New PersonTaskTable
            Tables.Add(m_PersonTaskTable)
            m_PersonTeamTable = New PersonTeamTable
            Tables.Add(m_PersonTeamTable)
            m_PriorityTable = New PriorityTable
            Tables.Add(m_PriorityTable)
            m_ProjectTable = New ProjectTable
            Tables.Add(m_ProjectTable)
            m_StateTable = New StateTable
            Tables.Add(m_StateTable)
            m_TaskFileTable = New TaskFileTable
            Tables.Add(m_TaskFileTable)
            m_TaskTable = New TaskTable
            Tables.Add(m_TaskTable)
            m_TeamTable = New TeamTable
            Tables.Add(m_TeamTable)
            m_UserTable = New UserTable
            Tables.Add(m_UserTable)
        End Sub

        ''' <summary>
        ''' Only Remove actions trigger a rebind. For example, removing the table named TeamTable
        ''' fires Remove. InitVars then finds no TeamTable, sets m_TeamTable to Nothing, and the
        ''' TeamTable property returns Nothing. Add and Refresh actions leave the fields as they
        ''' were.
        ''' </summary>
        Private Sub SchemaChanged(ByVal sender As Object, ByVal e As ComponentModel.CollectionChangeEventArgs)
            If e.Action = ComponentModel.CollectionChangeAction.Remove Then
                InitVars()
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Immutable event data for a CategoryRow change. The row and the DataRowAction are fixed at
    ''' construction and exposed only through read-only properties.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class CategoryRowChangeEvent
        Inherits System.EventArgs

        ''' <summary>
        ''' These fields are assigned only in the constructor. Nothing in this class changes them
        ''' afterwards.
        ''' </summary>
        Private eventRow As CategoryRow
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As CategoryRow, ByVal action As DataRowAction)
            MyBase.New()
            eventRow = row
            eventAction = action
        End Sub

        Public ReadOnly Property Row() As CategoryRow
            Get
                Return eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same shape as the Category event data, typed for CostTypeRow so handlers can skip a cast.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class CostTypeRowChangeEvent
        Inherits System.EventArgs

        Private eventRow As CostTypeRow
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As CostTypeRow, ByVal action As DataRowAction)
            MyBase.New()
            eventRow = row
            eventAction = action
        End Sub

        Public ReadOnly Property Row() As CostTypeRow
            Get
                Return eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for a DisplayRow change. It holds the row reference, not a copy of the row.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class DisplayRowChangeEvent
        Inherits System.EventArgs

        Private eventRow As DisplayRow
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As DisplayRow, ByVal action As DataRowAction)
            MyBase.New()
            eventRow = row
            eventAction = action
        End Sub

        Public ReadOnly Property Row() As DisplayRow
            Get
                Return eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for an ExpenseRow change, with the same read-only row and action pair.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class ExpenseRowChangeEvent
        Inherits System.EventArgs

        Private eventRow As ExpenseRow
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As ExpenseRow, ByVal action As DataRowAction)
            MyBase.New()
            eventRow = row
            eventAction = action
        End Sub

        Public ReadOnly Property Row() As ExpenseRow
            Get
                Return eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for a PersonRow change. Action reports the DataRowAction passed in, such as Add,
    ''' Change or Delete.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class PersonRowChangeEvent
        Inherits System.EventArgs

        Private eventRow As PersonRow
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As PersonRow, ByVal action As DataRowAction)
            MyBase.New()
            eventRow = row
            eventAction = action
        End Sub

        Public ReadOnly Property Row() As PersonRow
            Get
                Return eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for a PersonTaskRow change, built the same way as the other event classes.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class PersonTaskRowChangeEvent
        Inherits System.EventArgs

        Private eventRow As PersonTaskRow
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As PersonTaskRow, ByVal action As DataRowAction)
            MyBase.New()
            eventRow = row
            eventAction = action
        End Sub

        Public ReadOnly Property Row() As PersonTaskRow
            Get
                Return eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for a PersonTeamRow change. Both members are read-only once constructed.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class PersonTeamRowChangeEvent
        Inherits System.EventArgs

        Private eventRow As PersonTeamRow
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As PersonTeamRow, ByVal action As DataRowAction)
            MyBase.New()
            eventRow = row
            eventAction = action
        End Sub

        Public ReadOnly Property Row() As PersonTeamRow
            Get
                Return eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for a PriorityRow change, carrying the typed row and its action.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class PriorityRowChangeEvent
        Inherits System.EventArgs

        Private eventRow As PriorityRow
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As PriorityRow, ByVal action As DataRowAction)
            MyBase.New()
            eventRow = row
            eventAction = action
        End Sub

        Public ReadOnly Property Row() As PriorityRow
            Get
                Return eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for a ProjectRow change. The row may be Nothing if the constructor was given
    ''' Nothing, since no check is made.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class ProjectRowChangeEvent
        Inherits System.EventArgs

        Private eventRow As ProjectRow
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As ProjectRow, ByVal action As DataRowAction)
            MyBase.New()
            eventRow = row
            eventAction = action
        End Sub

        Public ReadOnly Property Row() As ProjectRow
            Get
                Return eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for a StateRow change, with the same immutable pair.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class StateRowChangeEvent
        Inherits System.EventArgs

        Private eventRow As StateRow
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As StateRow, ByVal action As DataRowAction)
            MyBase.New()
            eventRow = row
            eventAction = action
        End Sub

        Public ReadOnly Property Row() As StateRow
            Get
                Return eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for a TaskFileRow change.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class TaskFileRowChangeEvent
        Inherits System.EventArgs

        Private eventRow As TaskFileRow
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As TaskFileRow, ByVal action As DataRowAction)
            MyBase.New()
            eventRow = row
            eventAction = action
        End Sub

        Public ReadOnly Property Row() As TaskFileRow
            Get
                Return eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for a TaskRow change.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class TaskRowChangeEvent
        Inherits System.EventArgs

        Private eventRow As TaskRow
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As TaskRow, ByVal action As DataRowAction)
            MyBase.New()
            eventRow = row
            eventAction = action
        End Sub

        Public ReadOnly Property Row() As TaskRow
            Get
                Return eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for a TeamRow change.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class TeamRowChangeEvent
        Inherits System.EventArgs

        Private eventRow As TeamRow
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As TeamRow, ByVal action As DataRowAction)
            MyBase.New()
            eventRow = row
            eventAction = action
        End Sub

        Public ReadOnly Property Row() As TeamRow
            Get
                Return eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for a UserRow change, the last of the fourteen event classes.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class UserRowChangeEvent
        Inherits System.EventArgs

        Private eventRow As UserRow
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As UserRow, ByVal action As DataRowAction)
            MyBase.New()
            eventRow = row
            eventAction = action
        End Sub

        Public ReadOnly Property Row() As UserRow
            Get
                Return eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Typed row for CategoryTable that exposes columns as typed properties. Getters convert the
    ''' stored value directly, so reading a column that holds DBNull throws InvalidCastException.
    ''' Call the matching IsColumnNull function first.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Public Class CategoryRow
        Inherits DataRow

        ''' <summary>
        ''' Caches the owning table once, so each property can reach its column objects without
        ''' casting on every access.
        ''' </summary>
        Private m_CategoryTable As CategoryTable

        ''' <summary>
        ''' Friend access means rows are created only inside this assembly, through the
        ''' DataRowBuilder the table supplies. The cast below throws InvalidCastException if the
        ''' owning table is not a CategoryTable.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.m_CategoryTable = CType(Me.Table, CategoryTable)
        End Sub

        Public Property CategoryID() As Integer
            Get
                ' Indexes by the DataColumn object rather than by name. This still works if the
                ' column is renamed, but it needs the table's column fields to have been
                ' initialized.
                Return CType(Me(Me.m_CategoryTable.CategoryIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                ' The assigned value is checked against the column's constraints. With
                ' EnforceConstraints on, a duplicate value in a unique key column throws
                ' ConstraintException.
                Me(Me.m_CategoryTable.CategoryIDColumn) = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return CType(Me(Me.m_CategoryTable.NameColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_CategoryTable.NameColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Use this before reading CategoryID, because the getter cannot return a value for DBNull.
        ''' </summary>
        Public Function IsCategoryIDColumnNull() As Boolean
            Return Me.IsNull(Me.m_CategoryTable.CategoryIDColumn)
        End Function

        Public Function IsNameColumnNull() As Boolean
            Return Me.IsNull(Me.m_CategoryTable.NameColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull. This succeeds only if the column allows nulls; otherwise DataRow throws
        ''' NoNullAllowedException.
        ''' </summary>
        Public Sub SetCategoryIDColumnNull()
            Me(Me.m_CategoryTable.CategoryIDColumn) = System.Convert.DBNull
        End Sub

        Public Sub SetNameColumnNull()
            Me(Me.m_CategoryTable.NameColumn) = System.Convert.DBNull
        End Sub
    End Class

    ''' <summary>
    ''' Typed row for CostTypeTable, following the same rules as CategoryRow: getters throw on
    ''' DBNull, so test with the IsColumnNull functions first.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Public Class CostTypeRow
        Inherits DataRow

        Private m_CostTypeTable As CostTypeTable

        ''' <summary>
        ''' The cast fails if the DataRowBuilder belongs to a table that is not a CostTypeTable.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.m_CostTypeTable = CType(Me.Table, CostTypeTable)
        End Sub

        Public Property CostTypeID() As Integer
            Get
                ' Throws InvalidCastException when the column holds DBNull. IsCostTypeIDColumnNull
                ' guards against that.
                Return CType(Me(Me.m_CostTypeTable.CostTypeIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_CostTypeTable.CostTypeIDColumn) = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                ' Reading a DBNull name throws rather than returning Nothing or an empty string.
                Return CType(Me(Me.m_CostTypeTable.NameColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_CostTypeTable.NameColumn) = Value
            End Set
        End Property

        Public Function IsCostTypeIDColumnNull() As Boolean
            Return Me.IsNull(Me.m_CostTypeTable.CostTypeIDColumn)
        End Function

        Public Function IsNameColumnNull() As Boolean
            Return Me.IsNull(Me.m_CostTypeTable.NameColumn)
        End Function

        ''' <summary>
        ''' Clearing the ID to DBNull fails with NoNullAllowedException if the column disallows
        ''' nulls.
        ''' </summary>
        Public Sub SetCostTypeIDColumnNull()
            Me(Me.m_CostTypeTable.CostTypeIDColumn) = System.Convert.DBNull
        End Sub

        Public Sub SetNameColumnNull()
            Me(Me.m_CostTypeTable.NameColumn) = System.Convert.DBNull
        End Sub
    End Class

    ''' <summary>
    ''' Typed row for DisplayTable with three columns. Each column has a getter and setter, a null
    ''' test and a null setter.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Public Class DisplayRow
        Inherits DataRow

        Private m_DisplayTable As DisplayTable

        ''' <summary>
        ''' Binds to the owning DisplayTable once, during row construction.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.m_DisplayTable = CType(Me.Table, DisplayTable)
        End Sub

        Public Property DisplayID() As Integer
            Get
                ' Throws InvalidCastException on DBNull. Check IsDisplayIDColumnNull first.
                Return CType(Me(Me.m_DisplayTable.DisplayIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_DisplayTable.DisplayIDColumn) = Value
            End Set
        End Property

        Public Property Description() As String
            Get
                ' Description can be read only when IsDescriptionColumnNull returns False.
                ' Otherwise the string conversion throws.
                Return CType(Me(Me.m_DisplayTable.DescriptionColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_DisplayTable.DescriptionColumn) = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                ' The same DBNull rule applies to Name.
                Return CType(Me(Me.m_DisplayTable.NameColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_DisplayTable.NameColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Tests for DBNull itself, so a stored empty string counts as not null.
        ''' </summary>
        Public Function IsDisplayIDColumnNull() As Boolean
            Return Me.IsNull(Me.m_DisplayTable.DisplayIDColumn)
        End Function

        Public Function IsDescriptionColumnNull() As Boolean
            Return Me.IsNull(Me.m_DisplayTable.DescriptionColumn)
        End Function

        Public Function IsNameColumnNull() As Boolean
            Return Me.IsNull(Me.m_DisplayTable.NameColumn)
        End Function

        Public Sub SetDisplayIDColumnNull()
            Me(Me.m_DisplayTable.DisplayIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Stores DBNull in Description, subject to the column's AllowDBNull setting.
        ''' </summary>
        Public Sub SetDescriptionColumnNull()
            Me(Me.m_DisplayTable.DescriptionColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Stores DBNull in Name, subject to the same AllowDBNull rule.
        ''' </summary>
        Public Sub SetNameColumnNull()
            Me(Me.m_DisplayTable.NameColumn) = System.Convert.DBNull
        End Sub
    End Class

End Namespace
