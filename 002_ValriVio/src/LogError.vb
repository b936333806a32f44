Imports System.IO

''' <summary>
''' Appends error messages, dated, to the log file beside the program.
''' </summary>
Friend Module LogError

    Friend ReadOnly Property LogFile() As String
        Get
            Return Path.Combine(Application.StartupPath, "ValriVio.log")
        End Get
    End Property

    Friend Sub Write(ByVal message As String)
        File.AppendAllText(LogFile, Now.ToString & " " & message & Environment.NewLine)
    End Sub

End Module
