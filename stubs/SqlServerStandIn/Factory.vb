' Stand-in for SQL Server on this machine (no SQL Server here): hands the program's SQL to SQLite
' through Mono.Data.Sqlite. StandIn.config registers it and names the database file.
Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' The provider factory Servers.DbSingletonFactorySql gets from DbProviderFactories. A new
''' database file gets the tables and rows of the schema the connection string names (Schema=,
''' relative to the program's folder) before its first command runs.
''' </summary>
Public NotInheritable Class Factory
  Inherits DbProviderFactory

  Public Shared ReadOnly Instance As New Factory
  Private Shared ReadOnly m_Ready As New HashSet(Of String)

  Public Overrides Function CreateConnection() As DbConnection
    Return New SqliteConnection
  End Function

  Public Overrides Function CreateCommand() As DbCommand
    Return New Command
  End Function

  Public Overrides Function CreateDataAdapter() As DbDataAdapter
    Return New DataAdapter
  End Function

  ''' <summary>Gives an open connection to a new (empty) database file the schema's tables and rows.</summary>
  Friend Shared Sub Create(ByVal connection As SqliteConnection)
    ' Each database (data directory and connection string) is looked at once, not on every command.
    If Not m_Ready.Add(CStr(AppDomain.CurrentDomain.GetData("DataDirectory")) & "|" & connection.ConnectionString) Then Return
    Using cmd As SqliteCommand = connection.CreateCommand()
      cmd.CommandText = "SELECT count(*) FROM sqlite_master"
      If CLng(cmd.ExecuteScalar()) > 0 Then Return
      Dim builder As New DbConnectionStringBuilder With {.ConnectionString = connection.ConnectionString}
      Dim schema As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, CStr(builder("Schema"))))
      ' SQLite numbers a column declared INTEGER PRIMARY KEY itself; text compares without case as
      ' in SQL Server's default collation; bit columns keep the text 'True'/'False' the program
      ' writes (Mono.Data.Sqlite reads such text in a bit column as False).
      schema = Regex.Replace(schema, "\s+IDENTITY\(1,\s*1\)", "", RegexOptions.IgnoreCase)
      schema = Regex.Replace(schema, "\bbit\b", "nvarchar(5)", RegexOptions.IgnoreCase)
      cmd.CommandText = Regex.Replace(schema, "nvarchar\(\d+\)", "$0 COLLATE NOCASE", RegexOptions.IgnoreCase)
      cmd.ExecuteNonQuery()
    End Using
  End Sub

End Class

''' <summary>
''' Fills data sets through Command; DbDataAdapter does the work.
''' </summary>
Public NotInheritable Class DataAdapter
  Inherits DbDataAdapter
End Class
