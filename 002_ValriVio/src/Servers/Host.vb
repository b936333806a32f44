Imports System.Data.SqlClient
Imports System.IO
Imports System.Threading

Namespace Servers
Friend NotInheritable Class Host
  ''' <summary>
  ''' The shared constructor fills both fields before any member of Host runs. Each method then
  ''' opens a new connection from them for every call.
  ''' </summary>
  Private Shared _ConnectionString As String = ""
  Private Shared _Factory As DbSingletonFactorySql = Nothing
  '-----------------------------------------------------------------------
  Public Shared ReadOnly Property IsReady() As Boolean
    Get
      ' True only when a connection string exists and a fresh connection reaches the Open state.
      ' Any exception, such as an unreachable server, yields False instead of propagating.
      Dim r As Boolean = False
      Try
        If _ConnectionString.Length > 0 Then
          Using connection As System.Data.IDbConnection = _Factory.CreateConnection()
            connection.ConnectionString = _ConnectionString
            connection.Open()
            If connection.State = ConnectionState.Open Then
              r = True
              connection.Close()
            End If
          End Using
        End If

      Catch ex As Exception
        'Nothing

      End Try
      Return r
    End Get

  End Property

  ''' <summary>
  ''' Returns the folder one level above Application.StartupPath, so a startup path ending in
  ''' \App\bin gives the path ending in \App.
  ''' </summary>
  Private Shared ReadOnly Property ParentDirectory() As String
    Get
      ' This assumes that the application is located in the appropriate \bin folder
      Return New DirectoryInfo(Application.StartupPath).Parent.FullName
    End Get
  End Property

  '-----------------------------------------------------------------------

  Shared Sub New()
    ' Runs once, before the first use of any shared member of Host.
    InitializeClass()
  End Sub

  Private Shared Sub InitializeClass()
    Application.DoEvents()
    ' Reads the same "dbTeam" entry the factory uses, so the connection string and the provider
    ' come from one configuration record.
    _ConnectionString = System.Configuration.ConfigurationManager.ConnectionStrings("dbTeam").ConnectionString

    _Factory = DbSingletonFactorySql.Instance 'Select SQL factory

  End Sub

  '============================================
  ' Purpose : This function is used for single
  '           return updates
  '============================================

  Public Shared Function Update(ByVal sql As String) As Integer
    ' Returns ExecuteNonQuery's affected-row count. The Finally closes and disposes the connection
    ' even when the command throws, and the exception still reaches the caller.
    Update = 0
    Dim connection As System.Data.IDbConnection = _Factory.CreateConnection()
    connection.ConnectionString = _ConnectionString
    Dim command As System.Data.IDbCommand = _Factory.CreateCommand()
    command.Connection = connection
    command.CommandText = sql
    connection.Open()
    Try
      Update = command.ExecuteNonQuery()
    Finally
      connection.Close()
      connection.Dispose()
    End Try
  End Function

  '============================================
  ' Purpose : This function is used for single
  '           return updates
  '============================================

  Public Shared Sub Insert(ByVal sql As String)
    ' Runs the insert without fetching an identity and discards the -1 result.
    Host.Insert(sql, False)
  End Sub


  Public Shared Function Insert(ByVal sql As String, ByVal GetID As Boolean) As Long
    ' -1 is the result whenever GetID is False.
    Insert = -1
    Dim connection As System.Data.IDbConnection = _Factory.CreateConnection()
    connection.ConnectionString = _ConnectionString
    Dim command As System.Data.IDbCommand = _Factory.CreateCommand()
    command.Connection = connection
    command.CommandText = sql
    connection.Open()
    Try
      command.ExecuteNonQuery()

      If GetID Then
        'Retrieve the last record inserted
        'This only works if there is an identify field
        command.CommandText = "SELECT @@IDENTITY"
        ' Reuses the same command on the still-open connection because @@IDENTITY is scoped to the
        ' session. If no identity value was generated, the scalar is DBNull and CType throws
        ' InvalidCastException.
        Insert = CType(command.ExecuteScalar(), Long)
      End If

    Finally
      connection.Close()
      connection.Dispose()
    End Try

  End Function

  '========================================================================
  ' Purpose : This function is used for multiple returns of single value
  '           Usually in dropdown lists
  '========================================================================

  Public Shared Function GetDataSet(ByVal sql As String) As DataSet
    ' No Open call is needed here, because Fill opens a closed connection itself and closes it
    ' again afterwards.
    Dim connection As System.Data.IDbConnection = _Factory.CreateConnection()
    connection.ConnectionString = _ConnectionString
    Dim command As System.Data.IDbCommand = _Factory.CreateCommand()
    command.Connection = connection
    command.CommandText = sql
    Dim adp As System.Data.IDbDataAdapter = _Factory.CreateDataAdapter()
    adp.SelectCommand = command
    Dim ds As New DataSet
    adp.Fill(ds)
    connection.Close()
    connection.Dispose()
    Return ds

  End Function
  '===============================================================================
  ' Purpose : This function is used for multiple returns of single fields data
  '           such as retrieving an array of a field like Top# Tasks or todo items
  '    Ex.    strArray = Host.GetDataTable(sql).Rows.Count
  '===============================================================================
  Public Shared Function GetDataTable(ByVal sql As String) As DataTable
    ' Takes the first result table only. A statement that returns no result set leaves Tables
    ' empty, and indexing 0 throws.
    Return Host.GetDataSet(sql).Tables(0)
  End Function

  Public Shared Function GetDataRow(ByVal sql As String) As DataRow
    Dim dt As DataTable = Host.GetDataTable(sql)
    ' Returns Nothing when the query matches no rows, so callers must check before reading fields.
    If dt.Rows.Count > 0 Then
      Return dt.Rows(0)
    Else
      Return Nothing
    End If
  End Function


  Public Shared Function GetScalar(ByVal sql As String) As Object
    Dim connection As System.Data.IDbConnection = _Factory.CreateConnection()
    connection.ConnectionString = _ConnectionString
    Dim command As System.Data.IDbCommand = _Factory.CreateCommand()
    command.Connection = connection
    command.CommandText = sql
    connection.Open()
    Try
      ' ExecuteScalar gives the first column of the first row. It returns Nothing when there are
      ' no rows and DBNull for a database NULL.
      GetScalar = command.ExecuteScalar()
    Finally
      connection.Close()
      connection.Dispose()
    End Try
  End Function

End Class
End Namespace
