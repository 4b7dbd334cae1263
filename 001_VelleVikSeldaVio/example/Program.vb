Module Program
    ''' <summary>Usage: Example.exe LogFile. Logs a few records, shows the log window and saves on close.</summary>
    Sub Main(ByVal Args As String())
        Dim Logger As New MainCore
        Logger.InitLog(Args(0), "Example", "Demo", "1.0", "Inner")
        Logger.AddRecord("Event", "Example started")
        Logger.AddRecord("Event", "Log file: " & Args(0))
        Logger.AddRecord("Error", "A sample error")
        Logger.ShowForm()
        Application.Run(Application.OpenForms(0))
        Logger.Shutdown()
    End Sub
End Module
