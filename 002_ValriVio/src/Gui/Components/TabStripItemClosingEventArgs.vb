Namespace Gui.Components
''' <summary>
''' Passed to TabStripItemClosingHandler when a tab strip item is about to close.
''' </summary>
Public Class TabStripItemClosingEventArgs
    Inherits System.EventArgs
End Class
End Namespace
