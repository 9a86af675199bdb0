' Starts the version service stand-in: VersionService.exe NEWEST_VERSION DOWNLOAD_URL BUY_LICENSE_URL
' on the port of its App.config setting "Port", until it is stopped.
Imports System.Configuration

Module Program

    Sub Main(ByVal args As String())
        If args.Length <> 3 Then
            Console.Error.WriteLine("usage: VersionService.exe NEWEST_VERSION DOWNLOAD_URL BUY_LICENSE_URL")
            Environment.Exit(2)
        End If
        Dim port As Integer = CInt(ConfigurationManager.AppSettings("Port"))
        Dim server As New VersionServer(port, args(0), args(1), args(2))
        server.Start()
        Console.WriteLine("Version service stand-in on port " & port & ", newest version " & args(0))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module
