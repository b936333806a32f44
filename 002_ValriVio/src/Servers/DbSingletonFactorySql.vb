Namespace Servers
Friend Class DbSingletonFactorySql
  ''' <summary>
  ''' Created when the shared field initializes, so the first access to Instance reads the
  ''' configuration. Every caller shares this one provider factory.
  ''' </summary>
  Private Shared _instance As DbSingletonFactorySql = New DbSingletonFactorySql
  Private _Provider As System.Data.Common.DbProviderFactory

  Private Sub New()
    InitializeClass()
  End Sub

  Public Shared ReadOnly Property Instance() As DbSingletonFactorySql
    Get
      Return _instance
    End Get
  End Property

  Private Sub InitializeClass()
    ' The provider is whatever ProviderName the "dbTeam" connection string names. If that entry is
    ' missing, ConnectionStrings returns Nothing and this line throws during type initialization.
    _Provider = System.Data.Common.DbProviderFactories.GetFactory(System.Configuration.ConfigurationManager.ConnectionStrings("dbTeam").ProviderName)
  End Sub

  Public Function CreateConnection() As System.Data.IDbConnection
    Return _Provider.CreateConnection()
  End Function

  Public Function CreateCommand() As System.Data.IDbCommand
    Return _Provider.CreateCommand()
  End Function

  ''' <summary>
  ''' Executes the command directly, so the command's connection must already be open.
  ''' </summary>
  Public Function CreateDataReader(ByVal command As System.Data.IDbCommand) As System.Data.IDataReader
    Return command.ExecuteReader()
  End Function

  Public Function CreateDataAdapter() As System.Data.IDbDataAdapter
    Return _Provider.CreateDataAdapter()
  End Function
End Class
End Namespace
