''' <summary>
''' Delegate signature for item-click handlers, taking the sender and a ClickItemEventArgs.
''' </summary>
Public Delegate Sub ClickItemEventHandler(ByVal sender As Object, ByVal e As ClickItemEventArgs)
