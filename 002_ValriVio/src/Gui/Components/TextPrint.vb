Imports System.Drawing.Printing

Namespace Gui.Components
''' <summary>
''' Prints plain text page by page, wrapped to each page's margin bounds.
''' </summary>
Friend Class TextPrint
    Inherits PrintDocument

    Private m_Text As String
    Private m_Font As Font = Control.DefaultFont
    Private m_Position As Integer = 0

    Public Sub New(ByVal Text As String)
        MyBase.New()
        m_Text = Text
    End Sub

    Public Property Font() As Font
        Get
            Return m_Font
        End Get
        Set(ByVal Value As Font)
            m_Font = Value
        End Set
    End Property

    Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
        MyBase.OnBeginPrint(e)
        m_Position = 0
    End Sub

    Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
        MyBase.OnPrintPage(e)
        ' GenericTypographic limits the text to whole lines, so the next page starts where this
        ' one stopped.
        Dim Chars, Lines As Integer
        Dim Rest As String = m_Text.Substring(m_Position)
        e.Graphics.MeasureString(Rest, m_Font, e.MarginBounds.Size, StringFormat.GenericTypographic, Chars, Lines)
        e.Graphics.DrawString(Rest.Substring(0, Chars), m_Font, Brushes.Black, e.MarginBounds, StringFormat.GenericTypographic)
        m_Position += Chars
        e.HasMorePages = Chars > 0 AndAlso m_Position < m_Text.Length
    End Sub
End Class
End Namespace
