' Stand-in for the online services MarketInvestorPro calls: the console program,
' `mono MarketData.exe <port>`, which serves on 127.0.0.1:<port> until it is stopped.
Module Program
    Sub Main(args As String())
        Dim port = If(args.Length > 0, CInt(args(0)), 5080)
        Server.Start(port)
        Console.WriteLine("MarketData serving on http://127.0.0.1:" & port & "/")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
