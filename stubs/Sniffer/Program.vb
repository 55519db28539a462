' Stand-in for the sniffer device on a serial line: runs SnifferLink on the default SnifferModel
' over the stand-in's end of a pty pair (args(0)). SNIFFER_SILENT=1 makes it answer nothing.
Module Program
    Sub Main(ByVal args() As String)
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: Sniffer.exe <pty path>")
            Environment.Exit(2)
        End If
        Dim link As New SnifferLink(SnifferModel.CreateDefault())
        link.Silent = Environment.GetEnvironmentVariable("SNIFFER_SILENT") = "1"
        Using port As New FileStream(args(0), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            link.Run(port)
        End Using
    End Sub
End Module
