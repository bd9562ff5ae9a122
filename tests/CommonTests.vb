Imports System.Collections.Concurrent
Imports System.IO
Imports RenleTro.Communications
Imports RenleTro.Logger
Imports Xunit

Public Class CommonTests

    <Fact>
    Public Sub FileLogger_WritesAtOrUnderItsLevel_AndRemoveTakesTheOneOfThatLevel()
        ' Removing a fresh FileLogger of each level a thousand times clears loggers left
        ' registered by other code in the run, so only the loggers added below take part.
        For Each level As LogLevel In [Enum].GetValues(GetType(LogLevel))
            For Each added In Enumerable.Range(1, 1000)
                AppLogger.Remove(New FileLogger(level))
            Next
        Next
        Dim logger As New FileLogger(LogLevel.Info)
        ' The file is deleted first so the lines read back come only from this test.
        File.Delete(logger.FilePath)
        AppLogger.Add(logger)
        AppLogger.Add(New FileLogger(LogLevel.Dev))
        ' The Dev logger is taken out through a different instance of the same level before any
        ' message is logged, so it must write nothing.
        AppLogger.Remove(New FileLogger(LogLevel.Dev))
        AppLogger.LogMsg(LogLevel.Normal, "kept {0}", 1)
        ' With the Info logger, Normal is written and Verbose is dropped, so a message is written
        ' only when its level is at or under the logger's level.
        AppLogger.LogMsg(LogLevel.Verbose, "dropped {0}", 2)
        AppLogger.Remove(New FileLogger(LogLevel.Info))
        AppLogger.LogMsg(LogLevel.Minimal, "after removal")
        ' After removal the Minimal message is not written either, which leaves one line ending in
        ' the bracketed level and the filled-in argument.
        Dim lines = File.ReadAllLines(logger.FilePath)
        Assert.Single(lines)
        Assert.EndsWith("[Normal] kept 1", lines(0))
    End Sub

    <Fact>
    Public Sub Security_IsTheHexSha256OfTheText()
        Assert.Equal("5e8d4429dcf0d91fefd5339ec971b1781d339b12122d5eebe1fdfa6b2e1a61e7", RenleTro.Utility.Security.EncryptStringSHA256("password"))
        Assert.Equal("a_b_c", RenleTro.Utility.Misc.RemoveIllegalCharsInFileName("a/b" & ChrW(0) & "c", "_"c))
    End Sub

    <Fact>
    Public Sub PrinterControl_ReadsSerialAndMac_ReportsALostPrinter_AndConnectsAgain()
        Dim events As New BlockingCollection(Of String)
        Dim printer As New ZebraPrinterStandIn.PrinterStandIn("127.0.0.2", "SN-T1", "00:11:22:33:44:55")
        printer.Start()
        Dim control As New PrinterControl(New ZebraConfig("127.0.0.2", False))
        AddHandler control.ConnectionStatusChanged, Sub(pc, connected) events.Add("connected " & connected)
        AddHandler control.StatusChange, Sub(pc, state) events.Add(state.ToString())
        control.Start()
        Try
            Assert.Equal("Initializing", Take(events))
            Assert.Equal("connected True", Take(events))
            Assert.Equal("Idle", Take(events))
            Assert.True(control.IsConnected)
            Assert.Equal("SN-T1", control.PrinterSerialNbr)
            Assert.Equal("00:11:22:33:44:55", control.PrinterMAC)

            printer.Stop()
            Assert.Equal("connected False", Take(events))
            Assert.Equal("Faulted", Take(events))

            printer = New ZebraPrinterStandIn.PrinterStandIn("127.0.0.2", "SN-T2", "00:11:22:33:44:66")
            printer.Start()
            Assert.Equal("connected True", Take(events))
            Assert.Equal("Idle", Take(events))
            Assert.Equal("SN-T2", control.PrinterSerialNbr)
        Finally
            ' This is in Finally so the control and the listener are stopped even when an
            ' assertion fails.
            control.ShutdownWithWait(5000)
            printer.Stop()
        End Try
        Assert.True(control.WaitForShutdown(0))
        Assert.False(control.IsRunning)
    End Sub

    ''' <summary>
    ''' Waits up to 20000 ms for the next event and fails the test instead of blocking forever.
    ''' </summary>
    Friend Shared Function Take(Of T)(events As BlockingCollection(Of T)) As T
        Dim item As T = Nothing
        Assert.True(events.TryTake(item, 20000), "no event came")
        Return item
    End Function

End Class
