Namespace Common.Helpers
''' <summary>
''' CollectionChange callbacks get the affected index and value, while CollectionClear callbacks
''' take no arguments.
''' </summary>
Public Delegate Sub CollectionChange(ByVal index As Integer, ByVal value As Object)
Public Delegate Sub CollectionClear()
End Namespace
