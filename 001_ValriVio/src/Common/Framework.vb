' Routes data requests from the business layer to whatever code handles the shared DataHandler
' events, and supplies the event-argument types, titles and null-conversion helpers the rest of
' the program builds on. Each DataHandler wrapper packs a SQL string into a DataRequestEventArgs,
' raises one shared event, lets the subscriber fill Data or set Cancel, then converts Data to the
' wanted type, often through Utility. The per-domain EventArgs classes each carry one business
' object and a filter string built at construction from its ID. EmptyEventArgs maps between a
' Model subtype and its Domains value, and Titles supplies each class's Text.
Option Explicit On 
Option Strict On

Imports System
Imports System.Data
Imports System.Data.Odbc
Imports System.Security.Cryptography


Namespace Common
	''' <summary>
	''' Holds shared enums only; each lists None or its first member first, so a field of any of
	''' these types is 0, that first member, until it is set.
	''' </summary>
	Module FrameworkModule

#Region " Public Shared Variable "

    Public Enum DatabaseTypes
      None
      SqlServer
      OleDb
      MySql
      Oracle
      Odbc
    End Enum

    Public Enum ConnectionTypes
      None
      File
      None_Authentication
      System_Authentication
      Database_Authentication
    End Enum

    Public Enum SortDirections
      Ascending
      Descending
    End Enum

    Public Enum TextBoxFormats
      Text
      PhoneNumber
      WebAddress
      EmailAddress
      RegistrationKey
    End Enum

#End Region

  End Module

  ''' <summary>
  ''' Static gateway with no data access of its own: every method raises one of the shared events
  ''' below and reads the answer back from the event args. Results therefore depend entirely on the
  ''' subscribed handler; with no subscriber RaiseEvent does nothing, Cancel stays False and Data
  ''' stays Nothing.
  ''' </summary>
  Public NotInheritable Class DataHandler

#Region "Global Events"

    ''' <summary>
    ''' Shared events, so one set of subscribers serves the whole application. A handler reads
    ''' Request and IsIdentity, puts its result in Data, or sets Cancel to make the wrapper return
    ''' its failure value.
    ''' </summary>
    Public Shared Shadows Event RequestUpdate As DataRequestEventHandler
    Public Shared Shadows Event RequestInsert As DataRequestEventHandler
    Public Shared Shadows Event RequestDataset As DataRequestEventHandler
    Public Shared Shadows Event RequestDataTable As DataRequestEventHandler
    Public Shared Shadows Event RequestDataRow As DataRequestEventHandler
    Public Shared Shadows Event RequestScalar As DataRequestEventHandler
    Public Shared Shadows Event RequestCredentials As DataRequestEventHandler  'AAA function, not a data function
    Public Shared Shadows Event RequestUser As DataRequestEventHandler
    Public Shared Shadows Event CreateCredential As DataRequestEventHandler    'AAA ADMIN function, not a data function
    Public Shared Shadows Event UpdateCredentials As DataRequestEventHandler  'AAA function

#End Region

#Region "Private Methods (Wrappers)"

    ''' <summary>
    ''' Returns the count the handler stores in Data, -1 when the handler cancels, and 0 when Data
    ''' is Nothing, DBNull or non-numeric. NullToZero yields a Double, so CType rounds to the
    ''' nearest Int32 with banker's rounding (2.5 becomes 2) and throws OverflowException outside
    ''' the Int32 range.
    ''' </summary>
    Friend Shared Shadows Function Update(ByVal sql As String) As Integer

      Dim dre As New DataRequestEventArgs(sql)

      'Get affected records
      RaiseEvent RequestUpdate(dre)
      If dre.Cancel Then Return -1

      Return CType(Utility.NullToZero(dre.Data), System.Int32)
    End Function

    ''' <summary>
    ''' Asks for no identity and discards the returned value, including the -1 from a cancel.
    ''' </summary>
    Friend Shared Shadows Sub Insert(ByVal sql As String)
      Insert(sql, False)
    End Sub
    ''' <summary>
    ''' RequestIdentity travels as IsIdentity so the handler knows to put the new identity value in Data.
    ''' The Sub overload discards that value.
    ''' </summary>
    Friend Shared Shadows Function Insert(ByVal sql As String, ByVal RequestIdentity As Boolean) As Long

      ' Data goes through NullToZero and CType to Int64, so Nothing, DBNull or non-numeric data
      ' gives 0, which stays distinct from the -1 returned on cancel.
      Dim dre As New DataRequestEventArgs(sql, RequestIdentity)

      'Get affected records
      RaiseEvent RequestInsert(dre)
      If dre.Cancel Then Return -1

      Return CType(Utility.NullToZero(dre.Data), System.Int64)
    End Function

    ''' <summary>
    ''' Raises RequestUser with an empty request and returns the args' User as is, without checking
    ''' Cancel or Data.
    ''' </summary>
    Public Shared Shadows Function GetUser() As Business.User
      Dim dre As New DataRequestEventArgs(String.Empty)

      RaiseEvent RequestUser(dre)

      'Process the data object.
      Return dre.User
    End Function
    ''' <summary>
    ''' Unlike GetDataSet, every exception here is swallowed. If Data is not a DataSet, TryCast
    ''' gives Nothing and the Tables access throws, as does a DataSet with no tables; the empty
    ''' Catch then falls through to Return Nothing, so cancel, missing data and errors all look the
    ''' same to the caller.
    ''' </summary>
    Friend Shared Shadows Function GetCredentials(ByVal sql As String) As DataTable

      Try
        Dim dre As New DataRequestEventArgs(sql)

        'Raise the event to retrieve the data.
        RaiseEvent RequestCredentials(dre)
        ' Returning here keeps a cancelled request from reaching the cast and Tables access below.
        If dre.Cancel Then Return Nothing

        'Process the data object.
        Return TryCast(dre.Data, DataSet).Tables(0)

      Catch ex As Exception

      End Try

      Return Nothing
    End Function

    ''' <summary>
    ''' Passes True for the identity flag, so the handler is asked to return the new credential's
    ''' identity. Return Nothing in a Long function yields 0, so a cancel, a missing or non-numeric
    ''' Data and a caught exception all return 0, whereas Insert returns -1 on cancel.
    ''' </summary>
    Friend Shared Shadows Function AddCredentials(ByVal sql As String) As Long

      Try
        Dim dre As New DataRequestEventArgs(sql, True)

        'Raise the event to retrieve the data.
        RaiseEvent CreateCredential(dre)
        If dre.Cancel Then Return Nothing

        'Process the data object.
        Return CType(Utility.NullToZero(dre.Data), System.Int64)

      Catch ex As Exception

      End Try

      Return 0
    End Function

    ''' <summary>
    ''' Expects the handler to answer UpdateCredentials with a DataSet and returns its first table,
    ''' with the same Nothing-on-any-failure handling as GetCredentials.
    ''' </summary>
    Friend Shared Shadows Function EditCredentials(ByVal sql As String) As DataTable
      Try
        Dim dre As New DataRequestEventArgs(sql)

        'Raise the event to retrieve the data.
        RaiseEvent UpdateCredentials(dre)
        If dre.Cancel Then Return Nothing

        'Process the data object.
        Return TryCast(dre.Data, DataSet).Tables(0)

      Catch ex As Exception

      End Try

      Return Nothing
    End Function

    ''' <summary>
    ''' Takes the first table of GetDataSet's result without a Try block, so the handler must supply
    ''' a DataSet with at least one table; otherwise the exception reaches the caller.
    ''' </summary>
    Friend Shared Shadows Function GetDataTable(ByVal sql As String) As DataTable
      Return GetDataSet(sql).Tables(0)
    End Function

    ''' <summary>
    ''' Returns Nothing both on cancel and when Data holds something other than a DataSet, because
    ''' TryCast does not throw on a type mismatch.
    ''' </summary>
    Friend Shared Shadows Function GetDataSet(ByVal sql As String) As DataSet

      Dim dre As New DataRequestEventArgs(sql)

      'Raise the event to retrieve the data.
      RaiseEvent RequestDataset(dre)
      If dre.Cancel Then Return Nothing

      'Process the data object.
      Return TryCast(dre.Data, DataSet)
    End Function

    ''' <summary>
    ''' Nothing comes back on cancel, with no handler, or when Data is not a DataRow.
    ''' </summary>
    Friend Shared Shadows Function GetDataRow(ByVal sql As String) As DataRow

      Dim dre As New DataRequestEventArgs(sql)

      'Raise the event to retrieve the data.
      RaiseEvent RequestDataRow(dre)
      If dre.Cancel Then Return Nothing

      'Process the data object.
      Return TryCast(dre.Data, DataRow)
    End Function

    ''' <summary>
    ''' Returns Data untyped, so a real value, DBNull or Nothing all pass through, and the
    ''' Utility.NullTo helpers accept each of these. A cancel also returns Nothing, which cannot be
    ''' told apart from an empty result.
    ''' </summary>
    Friend Shared Shadows Function GetScalar(ByVal sql As String) As Object

      Dim dre As New DataRequestEventArgs(sql)

      'Raise the event to retrieve the data.
      RaiseEvent RequestScalar(dre)
      If dre.Cancel Then Return Nothing

      'Process the data object.
      Return dre.Data
    End Function

#End Region

  End Class

#Region " Event Classes "

  ''' <summary>
  ''' Carrier passed through every DataHandler event: Request and IsIdentity travel from caller to
  ''' handler, Data travels back, and Cancel, inherited from CancelEventArgs and False by default,
  ''' signals failure.
  ''' </summary>
  Public Class DataRequestEventArgs
    Inherits ComponentModel.CancelEventArgs

    ''' <summary>
    ''' Query form: Result starts as None and User as Nothing, and afterwards only Data can change.
    ''' </summary>
    Public Sub New(ByVal sql As String, Optional ByVal RequestIdentity As Boolean = False)
      m_Request = sql
      m_RequestIdentity = RequestIdentity
      m_Result = DataLayerResult.None
    End Sub

    ''' <summary>
    ''' This form leaves Request empty and IsIdentity False; it carries a result and a user instead
    ''' of a query.
    ''' </summary>
    Public Sub New(ByVal Response As DataLayerResult, ByVal RequestUser As Business.User)
      m_Result = Response
      m_User = RequestUser
    End Sub


    Private m_Request As String = String.Empty
    Private m_RequestIdentity As Boolean = False
    Private m_Data As Object = Nothing
    Private m_Result As DataLayerResult = DataLayerResult.None
    Private m_User As Business.User = Nothing

    Public ReadOnly Property Request() As String
      Get
        Return m_Request
      End Get
    End Property
    Public ReadOnly Property IsIdentity() As Boolean
      Get
        Return m_RequestIdentity
      End Get
    End Property
    ''' <summary>
    ''' The only writable member, so handlers may store any object here; each wrapper casts or
    ''' converts it to the type it expects.
    ''' </summary>
    Public Property Data() As Object
      Get
        Return m_Data
      End Get
      Set(ByVal Value As Object)
        m_Data = Value
      End Set
    End Property

    Public ReadOnly Property Result() As DataLayerResult
      Get
        Return m_Result
      End Get
    End Property

    Public ReadOnly Property User() As Business.User
      Get
        Return m_User
      End Get
    End Property

  End Class

#End Region

End Namespace

Namespace Common

	''' <summary>
	''' Base for the argument classes: Domain names the kind of record, Text gives a display title,
	''' and Filter is a condition on that domain's ID column, such as the column name followed by
	''' "&gt;0" or "=7".
	''' </summary>
	Public MustInherit Class EventArgs
		Inherits System.EventArgs

		Public MustOverride ReadOnly Property Domain() As Domains
    Public MustOverride Property Filter() As String
    Public MustOverride ReadOnly Property Text() As String

	End Class

  ''' <summary>
  ''' Domain-generic args carrying a Model. Its constructors derive Domain from Model or Model from
  ''' Domain and then set a filter matching every positive ID for that domain.
  ''' </summary>
  Public Class EmptyEventArgs
    Inherits EventArgs

#Region " Public Methods "

    ''' <summary>
    ''' Private, so every instance goes through a constructor that sets Domain and Filter.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Picks Domain from the model's runtime type; the first TypeOf test that matches wins. Nothing
    ''' or an unlisted type gives Domains.None, which leaves Filter empty.
    ''' </summary>
    Public Sub New(ByVal model As Model)

      m_Model = model

      If TypeOf m_Model Is Business.Category Then
        m_Domain = Domains.Categories
      ElseIf TypeOf m_Model Is Business.CostType Then
        m_Domain = Domains.CostTypes
      ElseIf TypeOf m_Model Is Business.Display Then
        m_Domain = Domains.Displays
      ElseIf TypeOf m_Model Is Business.Expense Then
        m_Domain = Domains.Expenses
      ElseIf TypeOf m_Model Is Business.Person Then
        m_Domain = Domains.Persons
      ElseIf TypeOf m_Model Is Business.PersonTask Then
        m_Domain = Domains.PersonTasks
      ElseIf TypeOf m_Model Is Business.PersonTeam Then
        m_Domain = Domains.PersonTeams
      ElseIf TypeOf m_Model Is Business.Priority Then
        m_Domain = Domains.Priorities
      ElseIf TypeOf m_Model Is Business.Project Then
        m_Domain = Domains.Projects
      ElseIf TypeOf m_Model Is Business.State Then
        m_Domain = Domains.States
      ElseIf TypeOf m_Model Is Business.TaskFile Then
        m_Domain = Domains.TaskFiles
      ElseIf TypeOf m_Model Is Business.Task Then
        m_Domain = Domains.Tasks
      ElseIf TypeOf m_Model Is Business.Team Then
        m_Domain = Domains.Teams
      ElseIf TypeOf m_Model Is Business.User Then
        m_Domain = Domains.Users
      Else
        m_Domain = Domains.None
      End If

      InitializeFilter()
    End Sub

    ''' <summary>
    ''' Reverse mapping that creates a new default business object for the domain. Domains.None, or
    ''' any value without a Case, leaves Model as Nothing.
    ''' </summary>
    Public Sub New(ByVal domain As Domains)

      m_Domain = domain

      Select Case m_Domain
        Case Domains.Categories
          m_Model = New Business.Category
        Case Domains.CostTypes
          m_Model = New Business.CostType
        Case Domains.Displays
          m_Model = New Business.Display
        Case Domains.Expenses
          m_Model = New Business.Expense
        Case Domains.Persons
          m_Model = New Business.Person
        Case Domains.PersonTasks
          m_Model = New Business.PersonTask
        Case Domains.PersonTeams
          m_Model = New Business.PersonTeam
        Case Domains.Priorities
          m_Model = New Business.Priority
        Case Domains.Projects
          m_Model = New Business.Project
        Case Domains.States
          m_Model = New Business.State
        Case Domains.TaskFiles
          m_Model = New Business.TaskFile
        Case Domains.Tasks
          m_Model = New Business.Task
        Case Domains.Teams
          m_Model = New Business.Team
        Case Domains.Users
          m_Model = New Business.User
      End Select

      InitializeFilter()
    End Sub

    ''' <summary>
    ''' Takes both values as given with no check that the model matches the domain; Filter follows
    ''' the domain argument.
    ''' </summary>
    Public Sub New(ByVal domain As Domains, ByVal model As Model)

      m_Domain = domain
      m_Model = model
      InitializeFilter()
    End Sub

#End Region

#Region " Private Variables "

    Private m_Model As Model = Nothing
    Private m_Domain As Domains = Domains.None
    Private m_Filter As String = String.Empty

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Assigning a new model here leaves Domain and Filter as they were computed at construction.
    ''' </summary>
    Public Property Model() As Model
      Get
        Return m_Model
      End Get
      Set(ByVal Value As Model)
        m_Model = Value
      End Set
    End Property
    Public Overrides ReadOnly Property Domain() As Domains
      Get
        Return m_Domain
      End Get
    End Property
    Public Overrides Property Filter() As String
      Get
        Return m_Filter
      End Get
      Set(ByVal Value As String)
        m_Filter = Value
      End Set
    End Property
    ''' <summary>
    ''' Always the empty-object title, whatever the domain.
    ''' </summary>
    Public Overrides ReadOnly Property Text() As String
      Get
        Return Titles.Empty
      End Get
    End Property

#End Region

#Region " Initialize Methods "

    ''' <summary>
    ''' Builds a filter selecting every row whose ID column is above zero; for Domains.Tasks it is
    ''' the Task ID column name followed by "&gt;0". A domain without a Case keeps the String.Empty
    ''' set by the field initializer.
    ''' </summary>
    Private Sub InitializeFilter()

      Select Case m_Domain
        Case Domains.Categories
          m_Filter = Columns.Category.CategoryIDColumn & ">0"
        Case Domains.CostTypes
          m_Filter = Columns.CostType.CostTypeIDColumn & ">0"
        Case Domains.Displays
          m_Filter = Columns.Display.DisplayIDColumn & ">0"
        Case Domains.Expenses
          m_Filter = Columns.Expense.ExpenseIDColumn & ">0"
        Case Domains.Persons
          m_Filter = Columns.Person.PersonIDColumn & ">0"
        Case Domains.PersonTasks
          m_Filter = Columns.PersonTask.PersonTaskIDColumn & ">0"
        Case Domains.PersonTeams
          m_Filter = Columns.PersonTeam.PersonTeamIDColumn & ">0"
        Case Domains.Priorities
          m_Filter = Columns.Priority.PriorityIDColumn & ">0"
        Case Domains.Projects
          m_Filter = Columns.Project.ProjectIDColumn & ">0"
        Case Domains.States
          m_Filter = Columns.State.StateIDColumn & ">0"
        Case Domains.TaskFiles
          m_Filter = Columns.TaskFile.TaskFileIDColumn & ">0"
        Case Domains.Tasks
          m_Filter = Columns.Task.TaskIDColumn & ">0"
        Case Domains.Teams
          m_Filter = Columns.Team.TeamIDColumn & ">0"
        Case Domains.Users
          m_Filter = Columns.User.UserIDColumn & ">0"
      End Select

    End Sub

#End Region

  End Class

End Namespace

Namespace EventArgs

  ''' <summary>
  ''' Args for one category or all of them: Filter is the CategoryID column "=" the ID when a
  ''' category with a positive ID is held, and the column "&gt;0" otherwise. CostType, Display,
  ''' Expense, Person and PersonTask below repeat this shape.
  ''' </summary>
  Public Class CategoryEventArgs
    Inherits Common.EventArgs

#Region " Public Methods "

    ''' <summary>
    ''' No category is held, so Filter matches every positive ID.
    ''' </summary>
    Public Sub New()
      InitializeFilter()
		End Sub

    ''' <summary>
    ''' Looks the category up only for a positive ID. A found category with ID 7 gives the column
    ''' "=7"; ID 0, or a lookup that returns Nothing, gives the all-rows "&gt;0" filter.
    ''' </summary>
    Public Sub New(ByVal CategoryID As Int32)

      If CategoryID > 0 Then m_Category = Managers.CategoryManager.GetByPrimaryKey(CategoryID)
      InitializeFilter()
		End Sub

    ''' <summary>
    ''' Uses the given object as is; an unsaved category with ID 0 yields the all-rows filter.
    ''' </summary>
    Public Sub New(ByVal biz As Business.Category)

      m_Category = biz
      InitializeFilter()
		End Sub

#End Region

#Region " Private Variables "

		Private m_Category As Business.Category
    Private m_Filter As String = String.Empty

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Assigning a different category here does not rebuild Filter, which still reflects the object
    ''' held at construction.
    ''' </summary>
    Public Property Category() As Business.Category
      Get
        Return m_Category
      End Get
      Set(ByVal Value As Business.Category)
        m_Category = Value
      End Set
    End Property
    Public Overrides Property Filter() As String
      Get
        Return m_Filter
      End Get
      Set(ByVal Value As String)
        m_Filter = Value
      End Set
    End Property
    Public Overrides ReadOnly Property Domain() As Common.Domains
      Get
        Return Common.Domains.Categories
      End Get
    End Property
    Public Overrides ReadOnly Property Text() As String
      Get
        Return Common.Titles.Category
      End Get
    End Property

#End Region

#Region " Initialize Methods "

  ''' <summary>
  ''' Runs once from each constructor; the positive-ID check keeps a Nothing or unsaved category
  ''' from producing an "=0" filter.
  ''' </summary>
  Private Sub InitializeFilter()

    If Not IsNothing(m_Category) AndAlso m_Category.CategoryID > 0 Then
      m_Filter = Columns.Category.CategoryIDColumn & "=" & m_Category.CategoryID.ToString
    Else
      m_Filter = Columns.Category.CategoryIDColumn & ">0"
    End If

  End Sub

#End Region

End Class

  ''' <summary>
  ''' Same pattern as CategoryEventArgs, keyed on the cost-type ID and loaded through
  ''' CostTypeManager.
  ''' </summary>
  Public Class CostTypeEventArgs
    Inherits Common.EventArgs

#Region " Public Methods "

    Public Sub New()
      InitializeFilter()
		End Sub

    Public Sub New(ByVal CostTypeID As Int32)

      If CostTypeID > 0 Then m_CostType = Managers.CostTypeManager.GetByPrimaryKey(CostTypeID)
      InitializeFilter()
		End Sub

    Public Sub New(ByVal biz As Business.CostType)

      m_CostType = biz
      InitializeFilter()
		End Sub

#End Region

#Region " Private Variables "

		Private m_CostType As Business.CostType
    Private m_Filter As String = String.Empty

#End Region

#Region " Public Properties "

    Public Property CostType() As Business.CostType
      Get
        Return m_CostType
      End Get
      Set(ByVal Value As Business.CostType)
        m_CostType = Value
      End Set
    End Property
    Public Overrides Property Filter() As String
      Get
        Return m_Filter
      End Get
      Set(ByVal Value As String)
        m_Filter = Value
      End Set
    End Property
    Public Overrides ReadOnly Property Domain() As Common.Domains
      Get
        Return Common.Domains.CostTypes
      End Get
    End Property
    Public Overrides ReadOnly Property Text() As String
      Get
        Return Common.Titles.CostType
      End Get
    End Property

#End Region

#Region " Initialize Methods "

  ''' <summary>
  ''' A held cost type with ID 3 gives the CostTypeID column "=3"; no object, or an ID of 0, gives
  ''' the column "&gt;0".
  ''' </summary>
  Private Sub InitializeFilter()

    If Not IsNothing(m_CostType) AndAlso m_CostType.CostTypeID > 0 Then
      m_Filter = Columns.CostType.CostTypeIDColumn & "=" & m_CostType.CostTypeID.ToString
    Else
      m_Filter = Columns.CostType.CostTypeIDColumn & ">0"
    End If

  End Sub

#End Region

End Class

  ''' <summary>
  ''' Same pattern, keyed on the display ID and loaded through DisplayManager.
  ''' </summary>
  Public Class DisplayEventArgs
    Inherits Common.EventArgs

#Region " Public Methods "

    Public Sub New()
      InitializeFilter()
		End Sub

    Public Sub New(ByVal DisplayID As Int32)

      If DisplayID > 0 Then m_Display = Managers.DisplayManager.GetByPrimaryKey(DisplayID)
      InitializeFilter()
		End Sub

    Public Sub New(ByVal biz As Business.Display)

      m_Display = biz
      InitializeFilter()
		End Sub

#End Region

#Region " Private Variables "

		Private m_Display As Business.Display
    Private m_Filter As String = String.Empty

#End Region

#Region " Public Properties "

    Public Property Display() As Business.Display
      Get
        Return m_Display
      End Get
      Set(ByVal Value As Business.Display)
        m_Display = Value
      End Set
    End Property
    Public Overrides Property Filter() As String
      Get
        Return m_Filter
      End Get
      Set(ByVal Value As String)
        m_Filter = Value
      End Set
    End Property
    Public Overrides ReadOnly Property Domain() As Common.Domains
      Get
        Return Common.Domains.Displays
      End Get
    End Property
    Public Overrides ReadOnly Property Text() As String
      Get
        Return Common.Titles.Display
      End Get
    End Property

#End Region

#Region " Initialize Methods "

  ''' <summary>
  ''' A held display with ID 12 gives the DisplayID column "=12"; otherwise every positive ID
  ''' matches.
  ''' </summary>
  Private Sub InitializeFilter()

    If Not IsNothing(m_Display) AndAlso m_Display.DisplayID > 0 Then
      m_Filter = Columns.Display.DisplayIDColumn & "=" & m_Display.DisplayID.ToString
    Else
      m_Filter = Columns.Display.DisplayIDColumn & ">0"
    End If

  End Sub

#End Region

End Class

  ''' <summary>
  ''' Same pattern, keyed on the expense ID and loaded through ExpenseManager.
  ''' </summary>
  Public Class ExpenseEventArgs
    Inherits Common.EventArgs

#Region " Public Methods "

    Public Sub New()
      InitializeFilter()
		End Sub

    Public Sub New(ByVal ExpenseID As Int32)

      ' Negative or zero IDs skip the lookup, leaving Expense as Nothing.
      If ExpenseID > 0 Then m_Expense = Managers.ExpenseManager.GetByPrimaryKey(ExpenseID)
      InitializeFilter()
		End Sub

    Public Sub New(ByVal biz As Business.Expense)

      m_Expense = biz
      InitializeFilter()
		End Sub

#End Region

#Region " Private Variables "

		Private m_Expense As Business.Expense
    Private m_Filter As String = String.Empty

#End Region

#Region " Public Properties "

    Public Property Expense() As Business.Expense
      Get
        Return m_Expense
      End Get
      Set(ByVal Value As Business.Expense)
        m_Expense = Value
      End Set
    End Property
    Public Overrides Property Filter() As String
      Get
        Return m_Filter
      End Get
      Set(ByVal Value As String)
        m_Filter = Value
      End Set
    End Property
    Public Overrides ReadOnly Property Domain() As Common.Domains
      Get
        Return Common.Domains.Expenses
      End Get
    End Property
    Public Overrides ReadOnly Property Text() As String
      Get
        Return Common.Titles.Expense
      End Get
    End Property

#End Region

#Region " Initialize Methods "

  Private Sub InitializeFilter()

    If Not IsNothing(m_Expense) AndAlso m_Expense.ExpenseID > 0 Then
      m_Filter = Columns.Expense.ExpenseIDColumn & "=" & m_Expense.ExpenseID.ToString
    Else
      m_Filter = Columns.Expense.ExpenseIDColumn & ">0"
    End If

  End Sub

#End Region

End Class

  ''' <summary>
  ''' Same pattern, keyed on the person ID and loaded through PersonManager.
  ''' </summary>
  Public Class PersonEventArgs
    Inherits Common.EventArgs

#Region " Public Methods "

    Public Sub New()
      InitializeFilter()
		End Sub

    Public Sub New(ByVal PersonID As Int32)

      If PersonID > 0 Then m_Person = Managers.PersonManager.GetByPrimaryKey(PersonID)
      InitializeFilter()
		End Sub

    Public Sub New(ByVal biz As Business.Person)

      m_Person = biz
      InitializeFilter()
		End Sub

#End Region

#Region " Private Variables "

		Private m_Person As Business.Person
    Private m_Filter As String = String.Empty

#End Region

#Region " Public Properties "

    Public Property Person() As Business.Person
      Get
        Return m_Person
      End Get
      Set(ByVal Value As Business.Person)
        m_Person = Value
      End Set
    End Property
    Public Overrides Property Filter() As String
      Get
        Return m_Filter
      End Get
      Set(ByVal Value As String)
        m_Filter = Value
      End Set
    End Property
    Public Overrides ReadOnly Property Domain() As Common.Domains
      Get
        Return Common.Domains.Persons
      End Get
    End Property
    Public Overrides ReadOnly Property Text() As String
      Get
        Return Common.Titles.Person
      End Get
    End Property

#End Region

#Region " Initialize Methods "

  ''' <summary>
  ''' A held person with ID 5 gives the PersonID column "=5"; a Nothing person falls back to
  ''' "&gt;0".
  ''' </summary>
  Private Sub InitializeFilter()

    If Not IsNothing(m_Person) AndAlso m_Person.PersonID > 0 Then
      m_Filter = Columns.Person.PersonIDColumn & "=" & m_Person.PersonID.ToString
    Else
      m_Filter = Columns.Person.PersonIDColumn & ">0"
    End If

  End Sub

#End Region

End Class

  ''' <summary>
  ''' Same pattern, keyed on the person-task ID and loaded through PersonTaskManager.
  ''' </summary>
  Public Class PersonTaskEventArgs
    Inherits Common.EventArgs

#Region " Public Methods "

    Public Sub New()
      InitializeFilter()
		End Sub

    Public Sub New(ByVal PersonTaskID As Int32)

      If PersonTaskID > 0 Then m_PersonTask = Managers.PersonTaskManager.GetByPrimaryKey(PersonTaskID)
      InitializeFilter()
		End Sub

    Public Sub New(ByVal biz As Business.PersonTask)

      m_PersonTask = biz
      InitializeFilter()
		End Sub

#End Region

#Region " Private Variables "

		Private m_PersonTask As Business.PersonTask
    Private m_Filter As String = String.Empty

#End Region

#Region " Public Properties "

    Public Property PersonTask() As Business.PersonTask
      Get
        Return m_PersonTask
      End Get
      Set(ByVal Value As Business.PersonTask)
        m_PersonTask = Value
      End Set
    End Property
    Public Overrides Property Filter() As String
      Get
        Return m_Filter
      End Get
      Set(ByVal Value As String)
        m_Filter = Value
      End Set
    End Property
    Public Overrides ReadOnly Property Domain() As Common.Domains
      Get
        Return Common.Domains.PersonTasks
      End Get
    End Property
    Public Overrides ReadOnly Property Text() As String
      Get
        Return Common.Titles.PersonTask
      End Get
    End Property

#End Region

#Region " Initialize Methods "

  ''' <summary>
  ''' Filter stays fixed after construction even if PersonTask is later assigned.
  ''' </summary>
  Private Sub InitializeFilter()

    If Not IsNothing(m_PersonTask) AndAlso m_PersonTask.PersonTaskID > 0 Then
      m_Filter = Columns.PersonTask.PersonTaskIDColumn & "=" & m_PersonTask.PersonTaskID.ToString
    Else
      m_Filter = Columns.PersonTask.PersonTaskIDColumn & ">0"
    End If

  End Sub

#End Region

End Class

End Namespace

Namespace Common

  ''' <summary>
  ''' Abstract base for business objects, each exposing a Name and a read-only PrimaryID;
  ''' EmptyEventArgs stores any subclass under this type.
  ''' </summary>
  Public MustInherit Class Model


#Region " Public Properties "

    Public MustOverride Property Name() As String

    Public MustOverride ReadOnly Property PrimaryID() As Int32

#End Region

  End Class

  ''' <summary>
  ''' Converters for values read from DataHandler results, where a value can be Nothing, DBNull or
  ''' the wrong type. Each maps missing values to a fixed default, though NullToBool and NullToGuid
  ''' can still throw on a present but unconvertible value.
  ''' </summary>
  Public Class Utility

#Region " Public Methods "

    Public Shared Function NullToZero(ByVal o As Object) As Double

      Dim bNullObject As Boolean = False

      'Check wide range of possiblities
      If o Is Nothing Then bNullObject = True
      If Convert.IsDBNull(o) Then bNullObject = True
      If Not IsNumeric(o) Then bNullObject = True

      'Return value per above possibilities
      If bNullObject Then Return 0
      Return Convert.ToDouble(o)

    End Function

    ''' <summary>
    ''' Only Nothing and DBNull become an empty string; any other object goes through
    ''' Convert.ToString, so 42 becomes "42".
    ''' </summary>
    Public Shared Function NullToString(ByVal o As Object) As String

      Dim bNullObject As Boolean = False

      'Check wide range of possiblities
      If o Is Nothing Then bNullObject = True
      If Convert.IsDBNull(o) Then bNullObject = True

      'Return value per above possibilities
      If bNullObject Then Return ""
      Return Convert.ToString(o)

    End Function

    ''' <summary>
    ''' Nothing, DBNull and any value IsDate rejects all return the same fixed fallback date, so a
    ''' missing date and an unparseable one cannot be told apart afterwards.
    ''' </summary>
    Public Shared Function NullToDate(ByVal o As Object) As Date

      Dim bNullObject As Boolean = False

      'Check wide range of possiblities
      If o Is Nothing Then bNullObject = True
      If Convert.IsDBNull(o) Then bNullObject = True
      If Not IsDate(o) Then bNullObject = True

      'Return value per above possibilities
      If bNullObject Then
        Return New DateTime(1918, 1, 1)
      End If

      Return Convert.ToDateTime(o)

    End Function

    ''' <summary>
    ''' Only Nothing and DBNull map to False; other values go to Convert.ToBoolean, which accepts
    ''' "True" or "False" strings and numbers (nonzero is True) but throws FormatException for text
    ''' such as "yes".
    ''' </summary>
    Public Shared Function NullToBool(ByVal o As Object) As Boolean

      Dim bNullObject As Boolean = False

      'Check wide range of possiblities
      If o Is Nothing Then bNullObject = True
      If Convert.IsDBNull(o) Then bNullObject = True

      'Return value per above possibilities
      If bNullObject Then Return False
      Return Convert.ToBoolean(o)

    End Function

    ''' <summary>
    ''' Nothing or DBNull yields a new random Guid, so two calls on the same missing value return
    ''' different results. A value that is not already a boxed Guid, such as its string form, fails
    ''' the CType with InvalidCastException.
    ''' </summary>
    Public Shared Function NullToGuid(ByVal o As Object) As System.Guid

      Dim bNullObject As Boolean = False

      'Check wide range of possiblities
      If o Is Nothing Then bNullObject = True
      If Convert.IsDBNull(o) Then bNullObject = True

      'Return value per above possibilities
      If bNullObject Then Return Guid.NewGuid
      Return CType(o, System.Guid)

    End Function

#End Region

  End Class

  ''' <summary>
  ''' Display names returned by the EventArgs Text properties; the private constructor allows only
  ''' shared access.
  ''' </summary>
  Public NotInheritable Class Titles

#Region " Private Variables "

    ''' <summary>
    ''' These shared fields are not ReadOnly, but only the read-only properties below expose them.
    ''' </summary>
    Private Shared m_Empty As String = "Empty Object"
    Private Shared m_Category As String = "Category"
    Private Shared m_CostType As String = "Cost Type"
    Private Shared m_Display As String = "Display"
    Private Shared m_Expense As String = "Expense"
    Private Shared m_Person As String = "Person"
    Private Shared m_PersonTask As String = "Person Task"
    Private Shared m_PersonTeam As String = "Person Team"
    Private Shared m_Priority As String = "Priority"
    Private Shared m_Project As String = "Project"
    Private Shared m_State As String = "State"
    Private Shared m_TaskFile As String = "Task File"
    Private Shared m_Task As String = "Task"
    Private Shared m_Team As String = "Team"
    Private Shared m_User As String = "User"

    Private Sub New()
    End Sub

#End Region

#Region " Public Properties "

    Public Shared ReadOnly Property Empty() As String
      Get
        Return m_Empty
      End Get
    End Property
    Public Shared ReadOnly Property Category() As String
      Get
        Return m_Category
      End Get
    End Property
    Public Shared ReadOnly Property CostType() As String
      Get
        Return m_CostType
      End Get
    End Property
    Public Shared ReadOnly Property Display() As String
      Get
        Return m_Display
      End Get
    End Property
    Public Shared ReadOnly Property Expense() As String
      Get
        Return m_Expense
      End Get
    End Property
    Public Shared ReadOnly Property Person() As String
      Get
        Return m_Person
      End Get
    End Property
    Public Shared ReadOnly Property PersonTask() As String
      Get
        Return m_PersonTask
      End Get
    End Property
    Public Shared ReadOnly Property PersonTeam() As String
      Get
        Return m_PersonTeam
      End Get
    End Property
    Public Shared ReadOnly Property Priority() As String
      Get
        Return m_Priority
      End Get
    End Property
    Public Shared ReadOnly Property Project() As String
      Get
        Return m_Project
      End Get
    End Property
    Public Shared ReadOnly Property State() As String
      Get
        Return m_State
      End Get
    End Property
    Public Shared ReadOnly Property TaskFile() As String
      Get
        Return m_TaskFile
      End Get
    End Property
    Public Shared ReadOnly Property Task() As String
      Get
        Return m_Task
      End Get
    End Property
    Public Shared ReadOnly Property Team() As String
      Get
        Return m_Team
      End Get
    End Property
    Public Shared ReadOnly Property User() As String
      Get
        Return m_User
      End Get
    End Property

#End Region

  End Class
End Namespace
