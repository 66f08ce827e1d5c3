' Stand-in for the cloud web API, its file server and SQL Server, which can't be had here.
' It serves on 127.0.0.1 only what the connection checker calls, from standin.json beside it.
' Usage: CloudStandIn.exe [rate limit in Mbit/s]
Module Program
    Sub Main(ByVal args As String())
        Dim data As StandInData = StandInData.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "standin.json"))
        If args.Length > 0 Then data.RateLimitMbps = Double.Parse(args(0), Globalization.CultureInfo.InvariantCulture)
        Dim api As New CloudApi(data)
        Dim sql As New SqlServerStandIn(data)
        api.Start()
        sql.Start()
        Console.WriteLine("Cloud web API stand-in on {0}, SQL Server stand-in on 127.0.0.1,{1}; rate limit {2} Mbit/s (0: none).", data.CloudPrefix, data.SqlPort, data.RateLimitMbps)
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module
