Namespace Gui.Designers
''' <summary>
''' Designer for ExtendedRichTextBox: the standard control designer.
''' </summary>
Friend Class RichTextboxDesigner
    Inherits System.Windows.Forms.Design.ControlDesigner
End Class
End Namespace
