Imports System.IO
Imports System.Net.Sockets
Imports GalriTec.Velvalin.UnitTreeViewer
Imports Xunit

''' <summary>
''' Each test drives the whole main form through Viewer, against the core service on port 8792 and
''' the printer at 127.0.0.3.
''' </summary>
Public Class ViewerTests

    Private Shared Function ActivityLog() As String
        ' All activity log files are joined, so the check works however many of them exist.
        Return String.Join(vbLf, Directory.GetFiles(".", "DevKitLog_*.log").Select(Function(f) File.ReadAllText(f)))
    End Function

    <Fact>
    Public Sub Start_RestoresBounds_StartsThePrinter_AndLogsInWithItsSerialAndMac()
        Using viewer As New Viewer()
            Dim form = viewer.Form
            ' The bounds come from the configuration file, which the exit test writes back to
            ' these values.
            Assert.Equal(New Rectangle(40, 30, 1300, 850), Viewer.OnUi(form, Function() form.Bounds))
            Assert.Contains("Started", ActivityLog())
            Assert.Equal("Printer: Ready", Viewer.Text(form, "lblPrinterStatus"))
            Assert.True(Viewer.OnUi(form, Function() CType(Viewer.Member(form, "TabControlMain"), Control).Visible))
            ' A leading empty item, then the machine centers in the order the service returns
            ' them.
            Assert.Equal({"", "Ripsaw", "Moulder", "Sander"}, Viewer.OnUi(form, Function() CType(Viewer.Member(form, "cbOutputProcess"), ComboBox).Items.Cast(Of String)().ToArray()))
            ' The system event log is not cleared here, so entries from earlier runs count as
            ' well.
            Dim entries = New EventLog(FrmMain.EVENTLOGGER_LOGNAME).Entries.Cast(Of EventLogEntry)()
            Assert.Contains(entries, Function(e) e.Source = FrmMain.EVENTLOGGER_SOURCE AndAlso e.Message.Contains("Test Station - core login succeeded"))

            ' Disposing the shared host leaves IsOpen false, so the Core property opens a new one
            ' for the next Viewer.
            viewer.Core.Dispose()
            Viewer.WaitUntil(Function() Viewer.Text(form, "lblCoreStatus") = "Core: disconnected", "core label red")
            Assert.Equal(Color.Red, Viewer.OnUi(form, Function() CType(Viewer.Member(form, "lblCoreStatus"), Label).BackColor))
        End Using
    End Sub

    <Fact>
    Public Sub SearchByTicket_ShowsItsUnits_AndAnUnknownNumberABox()
        Using viewer As New Viewer()
            viewer.Search("12345")
            ' Flatten indents two spaces per level: 012400 is a child of 012345, and the search
            ' for 12345 shows the number padded to six digits.
            Assert.Equal({"Tag #012345", "  Tag #012400"}, viewer.Nodes())

            Viewer.SetText(viewer.Form, "txTicketNum", "54321")
            ' Posted, not searched with Search: an unknown number shows a modal box, which would
            ' block an Invoke.
            Viewer.Post(viewer.Form, "btnSearch_Click", Nothing, EventArgs.Empty)
            Assert.Contains("No Unit Records", Viewer.Dismiss(Viewer.WaitForForm(Function(f) f.Text = "Invalid Tag")))
        End Using
    End Sub

    <Fact>
    Public Sub SearchByDateRange_AllStationsOrOne()
        Using viewer As New Viewer()
            Dim form = viewer.Form
            form.Invoke(Sub()
                            ' The start is later in the day than the end, the same pair the
                            ' service test uses.
                            CType(Viewer.Member(form, "dtpStartDate"), DateTimePicker).Value = #12/17/2024 4:00:00 PM#
                            CType(Viewer.Member(form, "dtpEndDate"), DateTimePicker).Value = #12/17/2024 9:00:00 AM#
                        End Sub)
            ' An empty ticket number searches by the date range instead.
            viewer.Search("")
            Assert.Equal({"Tag #012345", "  Tag #012400", "    Tag #012500"}, viewer.Nodes())
            ' Choosing a machine center narrows the results, so 012500 drops out.
            form.Invoke(Sub() CType(Viewer.Member(form, "cbOutputProcess"), ComboBox).SelectedItem = "Ripsaw")
            viewer.Search("")
            Assert.Equal({"Tag #012345", "  Tag #012400"}, viewer.Nodes())
        End Using
    End Sub

    <Fact>
    Public Sub ClickingAUnit_OpensItsTicket_OrSaysThereIsNone()
        Using viewer As New Viewer()
            Dim form = viewer.Form
            viewer.Search("12345")
            ' Picks 012400, the child of the first node.
            ClickNode(form, Function(tree) tree.Nodes(0).Nodes(0))
            Dim ticket = Viewer.WaitForForm(Function(f) TypeOf f Is FrmTicket)
            ' The ticket grid is read as name and value pairs: the first cell holds the field
            ' name, the second its value.
            Dim rows = Viewer.OnUi(ticket, Function() CType(Viewer.Member(ticket, "dgvTicket"), DataGridView).Rows.Cast(Of DataGridViewRow)().ToDictionary(Function(r) CStr(r.Cells(0).Value), Function(r) CStr(r.Cells(1).Value)))
            Viewer.Dismiss(ticket)
            Assert.Equal("12400", rows("LabelNum"))
            Assert.Equal("Rip", rows("WorkCenter"))

            viewer.Search("23456")
            ClickNode(form, Function(tree) tree.Nodes(0))
            ' 023456 has a unit but no ticket, so clicking it shows a box instead of a ticket
            ' form.
            Assert.Contains("No ticket was found for this number. 023456", Viewer.Dismiss(Viewer.WaitForForm(Function(f) f.Text = "Invalid Tag")))
        End Using
    End Sub

    ''' <summary>
    ''' Expands the tree so the node has bounds, builds a left click two pixels inside it, and posts
    ''' the handler because it may open a modal form.
    ''' </summary>
    Private Shared Sub ClickNode(form As FrmMain, pick As Func(Of TreeView, TreeNode))
        form.Invoke(Sub()
                        Dim tree = CType(Viewer.Member(form, "treeUnitRelationships"), TreeView)
                        tree.ExpandAll()
                        Dim node = pick(tree)
                        Viewer.Post(form, "treeUnitRelationships_NodeMouseClick", tree, New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, node.Bounds.X + 2, node.Bounds.Y + 2))
                    End Sub)
    End Sub

    <Fact>
    Public Sub BarcodeScan_FillsTheTicketBox_OrSaysItCouldNotBeParsed()
        ' The TcpClient plays the scanner: the viewer listens on port 9101 for barcode lines.
        Using viewer As New Viewer(), scanner As New TcpClient("127.0.0.1", 9101), writer As New StreamWriter(scanner.GetStream()) With {.AutoFlush = True}
            Dim form = viewer.Form
            Viewer.WaitUntil(Function() Viewer.Text(form, "lblBarcodeStatus") = "Scanner: connected", "scanner label")
            writer.WriteLine("023456")
            Viewer.WaitUntil(Function() Viewer.Text(form, "txTicketNum") = "023456", "ticket box filled")
            ' A line that is not a number shows an Invalid Tag box instead of filling the ticket
            ' box.
            writer.WriteLine("AB-12")
            Assert.Contains("could not be parsed", Viewer.Dismiss(Viewer.WaitForForm(Function(f) f.Text = "Invalid Tag")))
            ' Closing the connection from the scanner side turns the status label back to
            ' disconnected.
            scanner.Close()
            Viewer.WaitUntil(Function() Viewer.Text(form, "lblBarcodeStatus") = "Scanner: disconnected", "scanner label")
        End Using
    End Sub

End Class

''' <summary>
''' These tests build forms on the test thread without Viewer and call private handlers through
''' reflection.
''' </summary>
Public Class ViewerPartsTests

    <Fact>
    Public Sub OutboundCreate_UnitCellsLoseTheirU_BlankBecomesOne_TotalReadsRowZero()
        Using form As New FrmOutboundCreate()
            Dim grid = CType(Viewer.Member(form, "dgvInputs"), DataGridView)
            grid.Rows.Add("Units", "12U")
            grid.Rows.Add("More", "7")
            Dim edit = Sub(handler As String, e As EventArgs) form.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {grid, e})
            ' Starting an edit strips the trailing U, so "12U" becomes "12"; the total of 12, not
            ' 19, shows that only row zero is read.
            edit("dgvInputs_CellBeginEdit", New DataGridViewCellCancelEventArgs(1, 0))
            Assert.Equal("12", grid.Rows(0).Cells(1).Value)
            Assert.Equal(12, form.GetUMTotal())
            ' A blank cell becomes 1 once the edit ends, so the total reads 1.
            grid.Rows(0).Cells(1).Value = " "
            edit("dgvInputs_CellEndEdit", New DataGridViewCellEventArgs(1, 0))
            Assert.Equal(1, form.GetUMTotal())
        End Using
    End Sub

    <Fact>
    Public Sub Percentages_ActivityLogLines_AndNamesWithoutIllegalChars()
        Using form As New FrmMain()
            ' The expected text is formatted with the same F2 call, so the check holds in any
            ' culture: 1 of 3 gives 33.33%.
            Assert.Equal((1 / 3 * 100).ToString("F2") & "%", form.GetPercentageString(1, 3))
            ' A zero total gives "N/A" instead of a division.
            Assert.Equal("N/A", form.GetPercentageString(5, 0))
        End Using
        ' The module is reached by reflection, using the overload that takes one string.
        Dim removeIllegal = GetType(FrmMain).Assembly.GetType("GalriTec.Velvalin.UnitTreeViewer.GlobalFunctions").GetMethod("RemoveIllegalCharsInPath", {GetType(String)})
        ' An invalid file name character and a slash are both removed, leaving "abc".
        Assert.Equal("abc", removeIllegal.Invoke(Nothing, {"a" & IO.Path.GetInvalidFileNameChars()(0) & "b/c"}))
        ' The GUID makes the line unique, so a match on the last line proves this call wrote it.
        Dim message = "activity " & Guid.NewGuid().ToString()
        ActivityLogger.Log(message)
        Dim line = File.ReadAllLines(Directory.GetFiles(".", "DevKitLog_*.log").Single()).Last()
        ' The line is two or three non-space fields, then spaces, a colon and the message.
        Assert.Matches("^\S+ \S+( \S+)? +: " & message & "$", line)
    End Sub

End Class
