''' <summary>
''' Shows how far a long piece of work has come; Escape turns True when the user cancels.
''' </summary>
Public Class FrmProgress

    Private m_Escape As Boolean

    Public Sub New(ByVal title As String)
        InitializeComponent()
        Me.Text = title
    End Sub

    Public ReadOnly Property Escape() As Boolean
        Get
            Return m_Escape
        End Get
    End Property

    ''' <summary>Shows the text above the bar, in red when isError is True.</summary>
    Public Sub ShowMessage(ByVal text As String, ByVal isError As Boolean)
        Me.lblMessage.Text = text
        Me.lblMessage.ForeColor = If(isError, Color.Red, SystemColors.ControlText)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_Escape = True
    End Sub

End Class
