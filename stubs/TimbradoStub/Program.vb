' Stand-in for the certification provider's stamping and cancellation web services, which can't be
' had here. Usage: TimbradoStub.exe [port] [usuario] [password]; defaults 8080, demo, demo.
Module Program

    Sub Main(args As String())
        Dim port = If(args.Length > 0, Integer.Parse(args(0)), 8080)
        Dim service As New TimbradoService(port, If(args.Length > 1, args(1), "demo"), If(args.Length > 2, args(2), "demo"))
        service.Start()
        Console.WriteLine("Stand-in listening on http://localhost:{0}/", port)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
