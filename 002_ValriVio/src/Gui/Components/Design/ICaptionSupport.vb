Namespace Gui.Components.Design
''' <summary>
''' Implementers expose a read-only Caption string and need nothing else.
''' </summary>
Public Interface ICaptionSupport
    ReadOnly Property Caption() As String
End Interface
End Namespace
