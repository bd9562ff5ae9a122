' STAND-IN for the Velvalin Core server, which can't be had here: hosts ICoreService on the address in
' this program's .config (NetTcpBinding, security None), with data seeded from a plain file beside it. Stops on Enter or when killed.
Imports System.Configuration
Imports System.IO
Imports System.ServiceModel

Module Program

    Sub Main(args As String())
        Dim seedFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("SeedFile"))
        Using host As ServiceHost = CoreService.CreateHost(seedFile, ConfigurationManager.AppSettings("Address"))
            host.Open()
            Console.WriteLine("Velvalin Core stand-in listening on {0}", ConfigurationManager.AppSettings("Address"))
            If Console.IsInputRedirected Then
                Threading.Thread.Sleep(Threading.Timeout.Infinite)
            End If
            Console.ReadLine()
            host.Abort()
        End Using
    End Sub

End Module
