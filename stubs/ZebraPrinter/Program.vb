' STAND-IN for a Zebra label printer (a device): runs PrinterStandIn with the settings in this program's
' .config until Enter is pressed or it is killed.
Imports System.Configuration

Module Program

    Sub Main()
        Dim settings = ConfigurationManager.AppSettings
        Dim printer As New PrinterStandIn(settings("Address"), settings("SerialNumber"), settings("MacAddress"))
        printer.Start()
        Console.WriteLine("Zebra printer stand-in on {0}:9100, serial {1}, MAC {2}", settings("Address"), settings("SerialNumber"), settings("MacAddress"))
        If Console.IsInputRedirected Then Threading.Thread.Sleep(Threading.Timeout.Infinite)
        Console.ReadLine()
        printer.Stop()
    End Sub

End Module
