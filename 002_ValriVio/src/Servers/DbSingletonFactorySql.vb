Namespace Servers
Friend Class DbSingletonFactorySql
  Private Shared _instance As DbSingletonFactorySql = New DbSingletonFactorySql

  Private Sub New()
    InitializeClass()
  End Sub

  Public Shared ReadOnly Property Instance() As DbSingletonFactorySql
    Get
      Return _instance
    End Get
  End Property

  Private Sub InitializeClass()

  End Sub

  Public Function CreateConnection() As System.Data.IDbConnection
    Return New System.Data.SqlClient.SqlConnection
  End Function

  Public Function CreateCommand() As System.Data.IDbCommand
    Return New System.Data.SqlClient.SqlCommand
  End Function

  Public Function CreateDataReader(ByVal command As System.Data.IDbCommand) As System.Data.IDataReader
    Return CType(command, System.Data.SqlClient.SqlCommand).ExecuteReader()
  End Function

  Public Function CreateDataAdapter() As System.Data.IDbDataAdapter
    Return New System.Data.SqlClient.SqlDataAdapter
  End Function
End Class
End Namespace
