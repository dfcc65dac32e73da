' Stand-in for the courier's SOAP web service wsAccess.asmx: the console host.
' Usage: mono CourierService.exe [port] [dataFile]
Imports System.Configuration

Module Program

    ''' <summary>
    ''' Port from the command line or App.config "Port"; data file from the command line or
    ''' data.json beside the exe. Runs until the process is stopped.
    ''' </summary>
    Sub Main(args As String())
        Dim port = If(args.Length > 0, CInt(args(0)), CInt(If(ConfigurationManager.AppSettings("Port"), "8085")))
        Dim dataFile = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.json"))
        Dim server As New CourierServer(dataFile)
        server.Start(port)
        Console.WriteLine("Courier service stand-in on http://127.0.0.1:{0}/ (data {1})", port, dataFile)
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module
