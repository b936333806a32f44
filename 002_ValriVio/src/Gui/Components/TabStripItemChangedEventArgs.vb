Namespace Gui.Components
''' <summary>
''' Passed to TabStripItemChangedHandler when a tab strip item changes.
''' </summary>
Public Class TabStripItemChangedEventArgs
    Inherits System.EventArgs
End Class
End Namespace
