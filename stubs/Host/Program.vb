' Starts the stand-in host: Host.exe FILE [eu]
Module Program
    <STAThread>
    Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        Application.Run(New HostForm(args(0), args.Length > 1 AndAlso args(1) = "eu"))
    End Sub
End Module
