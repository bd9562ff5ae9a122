' Calls each group of Velvalin Core operations through CoreClient and prints what comes back.
' Run it against the core service stand-in (see the README).
Imports System.ServiceModel
Imports RenleTro.Velvalin.Core

''' <summary>
''' Runs each operation once, in order. Writes are printed through Show and reads by their values,
''' and later steps reuse what earlier ones created.
''' </summary>
Module Program

    Sub Main()
        ' "VelvalinCore" names the endpoint configuration in the program's config file; the
        ' InstanceContext supplies the handler that the duplex contract needs for callbacks.
        Dim client As New CoreClient(New InstanceContext(New CoreCallbackHandler()), "VelvalinCore")

        ' Station
        Console.WriteLine("Version: {0}", client.GetVersion())
        ' Shows the reply to an unknown key; nothing from that reply is used.
        Console.WriteLine("Wrong key: {0}", client.AuthenticateStation("NO-SUCH-KEY"))
        Dim auth As CoreAuthResponse = client.AuthenticateStation("EXAMPLE-STATION-KEY")
        Console.WriteLine("Login: {0}", auth)
        Dim token As String = auth.AuthToken
        client.Subscribe()
        Show("Set status Online", client.SetStationStatus(token, StationStatus.Online))

        ' Ticket log
        Show("Insert ticket 12600", client.TicketLog_Insert(token, New VelvalinLabel("12600", "OAK-S4S", "3/4 x 2", "500", "83", "25", "8", "Hardwood Co", "Moulding", "EX", Today.ToString("yyyy-MM-dd"), "OUT", "Moulder", "MD-02")))
        Console.WriteLine("Highest OUT label: {0}", client.TicketLog_GetHighestLabelNum(token, "OUT").LabelNum)
        Console.WriteLine("Ticket 12345: {0}", client.TicketLog_GetByLabelNum(token, "12345").TicketResponse)

        ' Unit master
        Show("Insert unit 12500 > 12600", client.UnitMaster_Insert(token, New UnitMaster("R104", 12500, 12600, 1.1D, "EX", 0, "LF", "OAK-S4S", 8, "Moulder", "Hardwood Co", "PO-77")))
        ' Outbound unit first, inbound second; Single throws unless exactly one unit matches.
        Dim unit As UnitMaster = client.UnitMaster_GetByInboundAndOutboundUnit(token, 12600, 12500).UnitMasterList.Single()
        unit.CountedBy = "EX2"
        ' The fetched unit is sent back whole, with only CountedBy changed.
        Show("Update unit " & unit.RecId, client.UnitMaster_Update(token, unit))
        ShowUnits("Units from inbound 12345", client.UnitMaster_GetByInboundUnit(token, 12345))
        ' VB date literals are month/day/year in every culture; the same start and end asks for a
        ' single day.
        ShowUnits("Units 2024-12-17", client.UnitMaster_GetByDateRange(token, #12/17/2024#, #12/17/2024#))
        ShowUnits("Units today", client.UnitMaster_GetByDateRange(token, Today, Today))

        ' Production runs
        Show("Insert run R104", client.ProductionRunMaster_Insert(token, New ProductionRunMaster("R104", "MD-02", "Moulder", Now, Nothing, "Open", "OAK-4/4", "OAK-S4S", 300, "LF", "3/4 x 2", Now)))
        Dim run As ProductionRunMaster = client.ProductionRunMaster_GetByProdRunAndMachineID(token, "R104", "MD-02").ProductionRunList.Single()
        run.Status = "Closed"
        run.CloseDate = Now
        Show("Close run R104", client.ProductionRunMaster_Update(token, run))
        ' Fetched again so that the printed status shows what the update stored.
        For Each r In client.ProductionRunMaster_GetByProdRunAndMachineID(token, "R104", "MD-02").ProductionRunList
            Console.WriteLine("  run {0} {1} on {2}: {3}", r.RecordId, r.ProdRun, r.MachineID, r.Status)
        Next

        ' Machine centers
        Console.WriteLine("Machine center Moulder: {0}", client.MachineCenterInfo_GetByMachineCenter(token, "Moulder").MachineCenterList.Single().OutputQuantityUnit)
        ' Select takes each machine center's name and String.Join puts ", " between them; an empty
        ' list prints nothing after the colon.
        Console.WriteLine("All machine centers: {0}", String.Join(", ", client.MachineCenterInfo_GetAll(token).MachineCenterList.Select(Function(m) m.MachineCenter)))

        ' Table master
        Show("Insert table Finishes", client.TableMaster_Insert(token, New TableMaster With {.TableName = "Finishes"}))
        Dim table As TableMaster = client.TableMaster_GetByTableName(token, "Finishes").TableMasterList.Single()
        table.TableName = "Coatings"
        Show("Rename table " & table.RecordId, client.TableMaster_Update(token, table))
        ' Assumes a table with RecordId 1 exists; Single throws otherwise.
        Console.WriteLine("Table 1: {0}", client.TableMaster_GetByRecordId(token, 1).TableMasterList.Single().TableName)
        Console.WriteLine("All tables: {0}", String.Join(", ", client.TableMaster_GetAll(token).TableMasterList.Select(Function(t) t.TableName)))

        client.Unsubscribe()
        client.StationLogOff(token)
        ' Reuses the token after StationLogOff to show what reply it gets.
        Show("After log-off", client.MachineCenterInfo_GetAll(token))
        ' Abort rather than Close, as in CoreClientControl, where closing a duplex client can hang
        ' under Mono.
        client.Abort()
    End Sub

    Private Sub Show(ByVal what As String, ByVal reply As CoreMessage)
        ' IsError is any ErrCode other than NoError. A NotAuthorized reply, for example, prints
        ' "ERROR [NotAuthorized] " followed by its message; any other reply prints "OK".
        Console.WriteLine("{0}: {1}", what, If(reply.IsError, "ERROR [" & reply.ErrCode.ToString() & "] " & reply.ErrMsg, "OK"))
    End Sub

    Private Sub ShowUnits(ByVal what As String, ByVal reply As CoreUnitMasterResponse)
        ' Each unit prints as inbound>outbound, e.g. 12500>12600.
        Console.WriteLine("{0}: {1}", what, String.Join(", ", reply.UnitMasterList.Select(Function(u) u.InboundUnit & ">" & u.OutboundUnit)))
    End Sub

End Module
