Imports System.Reflection

''' <summary>
''' Plays the user's part while a modal dialog runs: a timer in the dialog's own message loop
''' finds the open form and acts on it.
''' </summary>
Public Module Ui

    ''' <summary>Runs act on the first shown form of type T, once, then lets the dialog go on.</summary>
    Public Sub WhenShown(Of T As Form)(ByVal act As Action(Of T))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim f As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                   If f Is Nothing Then Return
                                   timer.Stop()
                                   timer.Dispose()
                                   act(f)
                               End Sub
        timer.Start()
    End Sub

End Module

''' <summary>
''' Answers every message box shown while it lives: each text is added to Texts and the box closes
''' with the answer given.
''' </summary>
Public Class MessageBoxAnswers
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly m_Timer As New Timer With {.Interval = 50}

    Public Sub New(Optional ByVal answer As DialogResult = DialogResult.OK)
        AddHandler m_Timer.Tick, Sub()
                                     For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                         If f.GetType.Name = "MessageBoxForm" AndAlso f.Visible AndAlso f.DialogResult = DialogResult.None Then
                                             Texts.Add(MessageText(f))
                                             f.DialogResult = answer
                                         End If
                                     Next
                                 End Sub
        m_Timer.Start()
    End Sub

    Private Shared Function MessageText(ByVal box As Form) As String
        Dim field As FieldInfo = box.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(field Is Nothing, box.Text, CStr(field.GetValue(box)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Timer.Dispose()
    End Sub

End Class
