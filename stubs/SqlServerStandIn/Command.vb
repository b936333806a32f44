' Stand-in for SQL Server on this machine (no SQL Server here): runs the program's SQL Server SQL
' on SQLite, turning what SQLite reads otherwise into its own form first.
Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>
''' A command over a Mono.Data.Sqlite command. Before it runs, the text is put in SQLite's terms:
''' DELETE * FROM becomes DELETE FROM, SELECT @@IDENTITY the id this connection inserted last, and
''' dates written with the current culture (in quotes or #...#) become yyyy-MM-dd HH:mm:ss, which
''' reads back as the same Date and compares in date order. [Bracketed] names SQLite takes as they are.
''' </summary>
Public NotInheritable Class Command
  Inherits DbCommand

  Private ReadOnly m_Inner As New SqliteCommand

  Public Overrides Property CommandText As String
  Public Overrides Property CommandTimeout As Integer
  Public Overrides Property CommandType As CommandType
  Protected Overrides Property DbConnection As DbConnection
  Protected Overrides Property DbTransaction As DbTransaction
  Public Overrides Property DesignTimeVisible As Boolean
  Public Overrides Property UpdatedRowSource As UpdateRowSource

  Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
    Get
      Return m_Inner.Parameters
    End Get
  End Property

  Public Overrides Sub Cancel()
  End Sub

  Public Overrides Sub Prepare()
  End Sub

  Protected Overrides Function CreateDbParameter() As DbParameter
    Return m_Inner.CreateParameter()
  End Function

  Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
    Return Inner().ExecuteReader(behavior)
  End Function

  Public Overrides Function ExecuteNonQuery() As Integer
    Return Inner().ExecuteNonQuery()
  End Function

  Public Overrides Function ExecuteScalar() As Object
    Return Inner().ExecuteScalar()
  End Function

  Private Function Inner() As SqliteCommand
    Dim sql As String = Regex.Replace(CommandText, "DELETE\s+\*\s+FROM", "DELETE FROM", RegexOptions.IgnoreCase)
    sql = Regex.Replace(sql, "SELECT\s+@@IDENTITY", "SELECT last_insert_rowid()", RegexOptions.IgnoreCase)
    m_Inner.CommandText = Regex.Replace(sql, "#([^#']+)#|'((?:[^']|'')*)'", AddressOf Literal)
    m_Inner.Connection = CType(DbConnection, SqliteConnection)
    Factory.Create(m_Inner.Connection)
    Return m_Inner
  End Function

  Private Shared Function Literal(ByVal m As Match) As String
    Dim value As Date
    Dim culture As CultureInfo = CultureInfo.CurrentCulture
    If m.Groups(1).Success Then
      value = Date.Parse(m.Groups(1).Value, culture)
    ElseIf Not Date.TryParseExact(m.Groups(2).Value, culture.DateTimeFormat.GetAllDateTimePatterns("G"), culture, DateTimeStyles.None, value) Then
      Return m.Value
    End If
    Return "'" & value.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'"
  End Function

End Class
