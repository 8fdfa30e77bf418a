' Stand-in for the EMR and Audio SOAP services: the console program that starts StandInServer.
' Usage: Services.exe <data folder> [port, 8080 by default]
Module Program

    Sub Main(ByVal args As String())
        Dim intPort As Integer = If(args.Length > 1, CInt(args(1)), 8080)
        Using New StandInServer(args(0), intPort)
            Console.WriteLine("Stand-in EMR and Audio services on http://localhost:" & intPort & "/wEMR.asmx and /wAudio.asmx, data: " & args(0))
            Threading.Thread.Sleep(Threading.Timeout.Infinite)
        End Using
    End Sub

End Module
