Namespace My

    ''' <summary>
    ''' Starts the program: joins the library's data requests to the database, then opens the main
    ''' window.
    ''' </summary>
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Servers.Server.Initialize()
            ' The signed-in user the forms read (MyCache): Server's user request takes the first user.
            Common.DataHandler.GetUser()
            Me.MainForm = Global.ValriVio.FrmMain
        End Sub

    End Class

End Namespace
