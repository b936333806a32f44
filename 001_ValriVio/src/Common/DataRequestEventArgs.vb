' Declares shared data-request types: two enums of result codes and data domains, and a handler
' delegate that receives its argument by reference.
Imports System

Namespace Common
    Public Enum DataLayerResult
        None = 0
        Success = 1
        ServiceFailure = 2
        UnknownFailure = 3
        ConnectionFailure = 4
        AuthenticationFailure = 5
    End Enum

    ''' <summary>
    ''' Members without explicit values run 0 to 14 in declared order, so inserting a member
    ''' renumbers every later one.
    ''' </summary>
    Public Enum Domains
        None
        Categories
        CostTypes
        Displays
        Expenses
        Persons
        PersonTasks
        PersonTeams
        Priorities
        Projects
        States
        TaskFiles
        Tasks
        Teams
        Users
    End Enum

    Public Delegate Sub DataRequestEventHandler(ByRef e As DataRequestEventArgs)

End Namespace
