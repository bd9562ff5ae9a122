Imports System.IO
Imports System.Net.Sockets
Imports GalriTec.Velvalin.UnitTreeViewer
Imports RenleTro.Utility
Imports Xunit

''' <summary>
''' Each test builds its own Viewer, which waits for the core login; settings changed in
''' App.Configuration are written back at the end, because later tests read the same configuration
''' file, for instance the start test expects bounds 40, 30, 1300, 850.
''' </summary>
Public Class ViewerOptionsTests

    ''' <summary>
    ''' This is the password the Options menu accepts at the start; the security test changes it and
    ''' then sets it back to this value.
    ''' </summary>
    Private Const PASSWORD As String = "velvalin"

    ''' <summary>
    ''' Menu > Options with the password given; the options form when it opens.
    ''' </summary>
    Private Shared Function OpenOptions(form As FrmMain, typed As String, Optional result As DialogResult = DialogResult.OK) As Form
        ' Posted, not invoked: the click handler shows the password dialog modally, so Invoke
        ' would block the test thread until the dialog closed and the test could never fill it in.
        Viewer.Post(form, "mnuOptions_Click", Nothing, EventArgs.Empty)
        Dim dialog = Viewer.WaitForForm(Function(f) TypeOf f Is FrmEnterPassword)
        Viewer.SetText(dialog, "txtPassword", typed)
        ' Setting DialogResult closes the modal dialog and lets the click handler carry on.
        Viewer.Dismiss(dialog, result)
        ' A wrong password or a cancel opens no options form, and waiting for one would time out,
        ' so Nothing is returned.
        If result <> DialogResult.OK OrElse typed <> PASSWORD Then Return Nothing
        Return Viewer.WaitForForm(Function(f) TypeOf f Is FrmOptions)
    End Function

    Private Shared Function OptionsOpen() As Boolean
        ' A fixed one-second wait: the test checks that a form does not appear, and there is no
        ' event to wait on for that.
        Threading.Thread.Sleep(1000)
        Return Application.OpenForms.OfType(Of FrmOptions)().Any()
    End Function

    <Fact>
    Public Sub Options_AskForThePassword_WrongCancelOrRight()
        Using viewer As New Viewer()
            OpenOptions(viewer.Form, "guess")
            ' A wrong password brings up a message box with this title, which has to be closed
            ' before the click handler can return.
            Viewer.Dismiss(Viewer.WaitForForm(Function(f) f.Text = "Nice Try, Hacker!"), DialogResult.OK)
            Assert.False(OptionsOpen())
            OpenOptions(viewer.Form, PASSWORD, DialogResult.Cancel)
            Assert.False(OptionsOpen())
            ' Dismiss with its default Cancel closes the options form without saving.
            Viewer.Dismiss(OpenOptions(viewer.Form, PASSWORD))
            Viewer.WaitUntil(Function() Not Application.OpenForms.OfType(Of FrmOptions)().Any(), "options closed")
            ' After the options form has closed, the scanner port 9101 must still accept a
            ' connection and pass a scanned line into the ticket box.
            Using scanner As New TcpClient("127.0.0.1", 9101), writer As New StreamWriter(scanner.GetStream()) With {.AutoFlush = True}
                writer.WriteLine("23456")
                Viewer.WaitUntil(Function() Viewer.Text(viewer.Form, "txTicketNum") = "23456", "scan after options")
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub OptionsGeneral_OkSavesAndRestartsThePrinter_CancelKeeps()
        Try
            Using viewer As New Viewer()
                Dim options = OpenOptions(viewer.Form, PASSWORD)
                Assert.Equal("127.0.0.3", Viewer.Text(options, "txtPrinterIPAddress"))
                Assert.Equal("TEST-01", Viewer.Text(options, "lblMachineID"))
                options.Invoke(New MethodInvoker(Sub() CType(Viewer.Member(options, "cbEnableVerboseLogging"), CheckBox).Checked = True))
                Viewer.SetText(options, "txtPrinterIPAddress", "127.0.0.4")
                ' Posted because OK saves the settings and restarts the printer, which should not
                ' hold the test thread.
                Viewer.Post(options, "BtnOK_Click", Nothing, EventArgs.Empty)
                ' The status label going back to Initializing shows that saving restarted the
                ' printer connection.
                Viewer.WaitUntil(Function() Viewer.Text(viewer.Form, "lblPrinterStatus") = "Printer: Initializing", "printer restarted")
                Assert.True(App.Configuration.VerboseLoggingEnabled)
                ' Checks that the new address reached the configuration file on disk, not only
                ' App.Configuration in memory.
                Assert.Contains("""127.0.0.4""", File.ReadAllText(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile))

                options = OpenOptions(viewer.Form, PASSWORD)
                ' The label text is changed and then Cancel is pressed; MachineID must keep its
                ' old value.
                Viewer.SetText(options, "lblMachineID", "CHANGED")
                Viewer.Post(options, "BtnCancel_Click", Nothing, EventArgs.Empty)
                Viewer.WaitUntil(Function() Not Application.OpenForms.OfType(Of FrmOptions)().Any(), "options closed")
                Assert.Equal("TEST-01", App.Configuration.MachineID)
            End Using
        Finally
            App.Configuration.Printer_IP_Address = "127.0.0.3"
            App.Configuration.VerboseLoggingEnabled = False
            App.Configuration.Write()
        End Try
    End Sub

    <Fact>
    Public Sub OptionsSecurity_ChangesThePasswordOnlyWhenItShould()
        Using viewer As New Viewer()
            Dim options = OpenOptions(viewer.Form, PASSWORD)
            ' Returns True only so that it can be written as a Function; the click is posted
            ' because a wrong entry shows a modal message box.
            Dim change = Function(current As String, new1 As String, new2 As String)
                             Viewer.SetText(options, "txtCurrentPassword", current)
                             Viewer.SetText(options, "txtNewPassword1", new1)
                             Viewer.SetText(options, "txtNewPassword2", new2)
                             Viewer.Post(options, "btnSetNewPassword_Click", Nothing, EventArgs.Empty)
                             Return True
                         End Function
            change("wrong", "a", "a")
            ' Dismiss returns the label text of the message box, which holds the reason the change
            ' was refused.
            Assert.Contains("current password is incorrect", Viewer.Dismiss(Viewer.WaitForForm(Function(f) f.Text = "Security")))
            change(PASSWORD, "a", "b")
            Assert.Contains("do not match", Viewer.Dismiss(Viewer.WaitForForm(Function(f) f.Text = "Security")))
            change(PASSWORD, "newpass", "newpass")
            ' The setting holds the SHA-256 form of the password; WaitUntil is needed because the
            ' posted click runs later on the UI thread.
            Viewer.WaitUntil(Function() App.Configuration.InstalledResourceCode = Security.EncryptStringSHA256("newpass"), "new password saved")
            ' The new password is now the current one, and the original is restored so other tests
            ' can still open the options form.
            change("newpass", PASSWORD, PASSWORD)
            Viewer.WaitUntil(Function() App.Configuration.InstalledResourceCode = Security.EncryptStringSHA256(PASSWORD), "password changed back")
            Viewer.Dismiss(options)
        End Using
    End Sub

    <Fact>
    Public Sub OnScreenKeyboardButton_OpensTheKeyboard()
        Using viewer As New Viewer()
            Dim options = OpenOptions(viewer.Form, PASSWORD)
            ' BeginInvoke, so the test thread is not held while the button's handler runs.
            options.BeginInvoke(New MethodInvoker(Sub() CType(Viewer.Member(options, "oskbOptions"), Button).PerformClick()))
            ' The keyboard runs as a separate process; every process of that name is killed so
            ' none outlives the test.
            Viewer.WaitUntil(Function() Process.GetProcessesByName("xvkbd").Any(), "on-screen keyboard")
            For Each keyboard In Process.GetProcessesByName("xvkbd")
                keyboard.Kill()
            Next
            Viewer.Dismiss(options)
        End Using
    End Sub

    <Fact>
    Public Sub BarcodeRepeater_OpensItsPort_ReopensAfterOptions_AndClosesAtExit()
        ' The old link is deleted first so that the wait below sees the one made by the new
        ' process, not a leftover.
        File.Delete("/tmp/velvalin-test-repeater")
        ' Starts a process that links two pseudo-terminals; the viewer opens the repeater end as
        ' its barcode port.
        Dim pair = Process.Start("socat", "pty,raw,echo=0,link=/tmp/velvalin-test-repeater pty,raw,echo=0,link=/tmp/velvalin-test-device")
        Viewer.WaitUntil(Function() File.Exists("/tmp/velvalin-test-repeater"), "serial pair")
        ' Set before the Viewer is built, because the assertion right after construction expects
        ' the port to be open already.
        App.Configuration.BarcodeRepeaterEnabled = True
        Try
            Dim first As Object
            Using viewer As New Viewer()
                first = Viewer.Member(viewer.Form, "mSerialPortSendBarcode")
                Assert.True(IsOpen(first))
                ' OK on the options form makes the main form replace its port object: the old one
                ' closes and a new one opens.
                Viewer.Dismiss(OpenOptions(viewer.Form, PASSWORD), DialogResult.OK)
                Dim second As Object = first
                Viewer.WaitUntil(Function()
                                     ' Read on the UI thread, where the form swaps this field.
                                     second = Viewer.OnUi(viewer.Form, Function() Viewer.Member(viewer.Form, "mSerialPortSendBarcode"))
                                     Return second IsNot Nothing AndAlso second IsNot first
                                 End Function, "port reopened")
                Assert.False(IsOpen(first))
                Assert.True(IsOpen(second))
                first = second
            End Using
            ' Disposing the viewer closes the main form, and with it the last port.
            Assert.False(IsOpen(first))
        Finally
            ' Turned off again and written, then the terminal pair process is killed, whether or
            ' not the test passed.
            App.Configuration.BarcodeRepeaterEnabled = False
            App.Configuration.Write()
            pair.Kill()
        End Try
    End Sub

    Private Shared Function IsOpen(connection As Object) As Boolean
        ' The port object is reached through its private mPort field.
        Return CType(Viewer.Member(connection, "mPort"), IO.Ports.SerialPort).IsOpen
    End Function

    <Fact>
    Public Sub MenuExit_ReleasesTheDevices_SavesTheWindow_AndLogsShutdown()
        Using viewer As New Viewer()
            ' The bounds are set on the UI thread; exiting must save exactly these values.
            Dim bounds = New Rectangle(60, 50, 1200, 800)
            viewer.Form.Invoke(New MethodInvoker(Sub() viewer.Form.Bounds = bounds))
            Viewer.Post(viewer.Form, "mnuExit_Click", Nothing, EventArgs.Empty)
            Viewer.WaitUntil(Function() Not viewer.Form.Visible, "main form closed")
            Viewer.WaitUntil(Function() App.Configuration.Bounds = bounds, "bounds saved")
            ' Checks that the saved bounds reached the configuration file in this text form.
            Assert.Contains("key=""Bounds"" value=""60, 50, 1200, 800""", File.ReadAllText(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile))
            ' Exit stops the listener on 9101, so a new connection is refused with a
            ' SocketException.
            Assert.Throws(Of SocketException)(Function() New TcpClient("127.0.0.1", 9101))
            ' Single requires exactly one activity log file in the working directory.
            Assert.Contains("Shutdown", File.ReadAllText(Directory.GetFiles(".", "DevKitLog_*.log").Single()))
            ' Restores the bounds that the start test in ViewerTests expects.
            App.Configuration.Bounds = New Rectangle(40, 30, 1300, 850)
            App.Configuration.Write()
        End Using
    End Sub

End Class
