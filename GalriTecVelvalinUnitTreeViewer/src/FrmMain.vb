' Main window of a station that starts a networked label printer, a scanner engine and an optional
' serial barcode repeater, then connects to a Velvalin core service once the printer reports it is
' ready. The core client is given the printer's serial number and MAC as its endpoint name. A
' small state machine (SysStateEngine with mCurrentState and mPreviousState) moves the form from
' Startup to WaitingForSelection after core login. In that state, scanned or typed ticket numbers
' and date ranges are queried from the core, and the unit records are shown as a tree; clicking a
' node opens its ticket. Device and core events arrive off the UI thread and are re-posted with
' BeginInvoke, and most failures are caught and logged rather than shown.
Imports System.IO.Ports
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions
Imports RenleTro.Communications
Imports RenleTro.Velvalin.Core
Imports RenleTro.Logger
Imports RenleTro.Utility
Imports RenleTro.Windows.Forms
Imports RenleTro.Zebra.BarcodeEngine

Public Class FrmMain : Inherits System.Windows.Forms.Form

#Region "Private Declarations"
    ''' <summary>
    ''' States passed to SysStateEngine. Only Startup and WaitingForSelection have actions in
    ''' ApplyNewState; Menu and Fault have none, and UnwindPreviousState has none for any state.
    ''' </summary>
    Public Enum SysState As Integer
        Startup = 0
        WaitingForSelection
        Menu
        [Fault]
    End Enum
    ''' <summary>
    ''' Assigned by StartupLabelPrinter and set to Nothing at the end of a completed
    ''' ShutDownLabelPrinter. mnuOptions_Click checks for that Nothing before starting a new
    ''' control.
    ''' </summary>
    Private mLabelPrinterCtrl As PrinterControl
    ''' <summary>
    ''' Filled from the printer control when it reaches Idle or PrintingLabel, and joined with the
    ''' MAC by a space to form the core endpoint name.
    ''' </summary>
    Private mCurrentPrinterSerialNumber As String
    Private mCurrentPrinterMACAddress As String
    ''' <summary>
    ''' Written by SysStateEngine, except in mnuOptions_Click, which may set it back to Startup
    ''' directly so the devices are not started twice.
    ''' </summary>
    Private mCurrentState As SysState
    ''' <summary>
    ''' The state replaced by the latest SysStateEngine call; mnuOptions_Click returns to it after
    ''' the options dialog.
    ''' </summary>
    Private mPreviousState As SysState
    ''' <summary>
    ''' Becomes True once cbOutputProcess has been filled, so later entries into WaitingForSelection
    ''' do not add the items again. It stays False after an empty or failed reply, so the fetch is
    ''' tried again on the next entry.
    ''' </summary>
    Private mShownOutputProcessOptions As Boolean
#End Region

#Region "Public Declarations"
    ''' <summary>
    ''' Rebuilt by StartupCoreServices each time the printer reports ready; it is Nothing before
    ''' that and after ShutdownCoreServices.
    ''' </summary>
    Dim mCoreClient As CoreClientControl
    ''' <summary>
    ''' Set by Core_ConnectionStatusChanged and read by Core_AuthenticationChanged to add a note
    ''' when the core cannot be reached.
    ''' </summary>
    Public mCoreConnected As Boolean
    ''' <summary>
    ''' True when the last authentication reply had no error; it gates the machine-center fetch in
    ''' ApplyNewState.
    ''' </summary>
    Private mCoreAuthenticated As Boolean

    Public Const EVENTLOGGER_SOURCE As String = "GalriTec.Velvalin.UnitTreeViewer"
    Public Const EVENTLOGGER_LOGNAME As String = "GalriTec"
    ''' <summary>
    ''' Created in OnLoad; Core_AuthenticationChanged writes entries under its Source.
    ''' </summary>
    Public elog As EventLog

    Private mBarcodeEngine As RenleTro.Zebra.BarcodeEngine.BarcodeEngine
    ''' <summary>
    ''' The scanner from the latest connect event, or the last one enumerated in InitBarcodeReader;
    ''' a disconnect event clears it.
    ''' </summary>
    Private mZebraScanner As scanner
    ''' <summary>
    ''' Open serial link for the barcode repeater, or Nothing when the repeater is disabled or has
    ''' been released.
    ''' </summary>
    Private mSerialPortSendBarcode As SerialConnection
#End Region

#Region "Form Events"
    ''' <summary>
    ''' Adds a file logger at a level chosen by configuration, runs the base load, restores the
    ''' saved window bounds, and then, inside the Try, sets up the event log and enters Startup.
    ''' Startup is what starts the printer, scanner and repeater.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        If App.Configuration.VerboseLoggingEnabled Then
            AppLogger.Add(New FileLogger(LogLevel.Verbose))
        Else
            AppLogger.Add(New FileLogger(LogLevel.Minimal))
        End If
        MyBase.OnLoad(e)
        ' Runs after the base OnLoad, so the saved bounds override whatever the designer set
        ' during load.
        RestoreWindowState()


        Try
            ActivityLogger.Log("GalriTec.Velvalin.UI.OUTPUT.exe Started")
            ' Creating an event source needs administrative rights on Windows. If this or the next
            ' line throws, the Catch logs it and SysStateEngine(Startup) below is skipped, so no
            ' device is started in that run.
            If Not EventLog.SourceExists(EVENTLOGGER_SOURCE) Then EventLog.CreateEventSource(EVENTLOGGER_SOURCE, EVENTLOGGER_LOGNAME)
            elog = New EventLog(EVENTLOGGER_LOGNAME) With {.Source = EVENTLOGGER_SOURCE}
            If App.Configuration.VerboseLoggingEnabled Then
                AppLogger.Add(New FileLogger(LogLevel.Dev))
            Else
                AppLogger.Add(New FileLogger(LogLevel.Minimal))
            End If

            ' Entered last, after logging and the event log are ready, because Startup immediately
            ' starts the devices whose failures are logged.
            SysStateEngine(SysState.Startup)

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "Error starting up: {0}", ex.Message & vbNewLine & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Devices are released in order: printer, then scanner, then the repeater port, then the core
    ''' connection.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        ' The base call raises the FormClosing event before any device is released.
        MyBase.OnFormClosing(e)

        ShutDownLabelPrinter()
        ReleaseBarcodeScanner()
        DisableBarcodeRepeater()
        ShutdownCoreServices()

        ActivityLogger.Log("GalriTec.Velvalin.UI.OUTPUT.exe Shutdown")

        ' Only processes with an empty main window title are killed, meaning those with no titled
        ' top-level window.
        For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcessesByName("DevExpress.DataAccess.UI.Wizard.exe")
            If p.MainWindowTitle = "" Then
                p.Kill()
            End If
        Next

    End Sub


    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        MyBase.OnFormClosed(e)
        ' Saving happens after the form has closed, so the final bounds and window state are the
        ' ones recorded.
        SaveWindowState()
    End Sub

    Private Sub btnMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMenu.Click
        ' Opens the context menu anchored at the button's top-left corner in screen coordinates,
        ' unfolding upward and to the right.
        cmsMenu.Show(btnMenu.PointToScreen(New Point(0, 0)), ToolStripDropDownDirection.AboveRight)
    End Sub

    Private Sub cmsMenu_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles cmsMenu.Closed

    End Sub

    ''' <summary>
    ''' Guards the options dialog with a password, moves to Menu while the dialog is open, and then
    ''' re-applies repeater and printer settings that may have changed.
    ''' </summary>
    Private Sub mnuOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOptions.Click

        Try
            ' InstalledResourceCode holds the value that the typed password must equal after
            ' CheckPasswordEntry passes it through Security.EncryptStringSHA256.
            Dim password As String = App.Configuration.InstalledResourceCode
            Dim validated As Boolean
            Dim cancelled As Boolean = False
            validated = CheckPasswordEntry(password, cancelled)
            ' A wrong password and a cancel both leave here; the cancelled flag is not read
            ' further.
            If (validated = False) Then
                Exit Try
            End If

            ' Entering Menu stores the current state in mPreviousState for the return after the
            ' dialog.
            SysStateEngine(SysState.Menu)

            ' This line is only reached with validated True, so the form is always constructed
            ' with False.
            Using options As New FrmOptions(Not validated)
                ' The printer address is captured before the dialog so that an edit made in it can
                ' be detected afterward.
                Dim PrinterIP As String = App.Configuration.Printer_IP_Address

                options.ShowDialog()

                ' Back to the state before Menu, unless a core login has moved it on meanwhile.
                ' Startup is not applied again: that would start the devices a second time.
                If mCurrentState = SysState.Menu Then
                    If mPreviousState = SysState.Startup Then mCurrentState = mPreviousState Else SysStateEngine(mPreviousState)
                End If

                'Shutdown and restart the barcode repeater, if any values have changed
                DisableBarcodeRepeater()
                If App.Configuration.BarcodeRepeaterEnabled Then
                    EnableBarcodeRepeater()
                End If

                ' Only a changed printer address restarts the printer. If ShutDownLabelPrinter
                ' fails before it clears mLabelPrinterCtrl, the old control stays assigned and no
                ' new one is started.
                If PrinterIP <> App.Configuration.Printer_IP_Address Then
                    ShutDownLabelPrinter()
                    If mLabelPrinterCtrl Is Nothing Then
                        StartupLabelPrinter()
                    End If

                End If

            End Using


        Catch ex As Exception

            AppLogger.LogMsg(LogLevel.Normal, "Error Loading Options form: {0}", ex)
        End Try

    End Sub

    Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click

        Me.Close()

    End Sub
#End Region

#Region "Save/Restore Window Size, etc."
    ''' <summary>
    ''' An empty Bounds in configuration leaves the designer's size and position, while WindowState
    ''' is applied either way. Read errors are logged, and the form keeps its defaults.
    ''' </summary>
    Protected Sub RestoreWindowState()

        Try
            If Not App.Configuration.Bounds.IsEmpty Then Me.Bounds = App.Configuration.Bounds
            Me.WindowState = App.Configuration.WindowState
        Catch ex As Exception
            'Just dont restore anything!
            AppLogger.LogMsg(LogLevel.Normal, "Error Reading Window State from Config: {0}", ex)
        End Try
    End Sub


    ''' <summary>
    ''' Called from OnFormClosed. When the window is maximized or minimized, RestoreBounds gives its
    ''' normal-state rectangle, so a later restore still has a usable size. The method also stamps
    ''' Previous_Time_Interval with the current time and writes the whole configuration.
    ''' </summary>
    Protected Sub SaveWindowState()
        Try
            If (Me.WindowState = FormWindowState.Normal) Then
                App.Configuration.Bounds = Me.Bounds
            Else
                'No need for a special case for minimized because to get there you are normalized, and we cant save minimized
                'Either way use the restorebounds
                App.Configuration.Bounds = Me.RestoreBounds
            End If

            App.Configuration.WindowState = Me.WindowState
            App.Configuration.Previous_Time_Interval = DateTime.Now
            App.Configuration.Write()
        Catch ex As Exception
            'Just dont save anything!
            AppLogger.LogMsg(LogLevel.Normal, "Error Writing Window State to Config: {0}", ex)
        End Try
    End Sub
#End Region

#Region "Utility Functions"
    ''' <summary>
    ''' Shows the password dialog, passes the typed text through Security.EncryptStringSHA256 and
    ''' compares the result with EncryptedValidPassword by plain string equality. It returns True
    ''' only on a match. A mismatch shows a warning and returns False. Closing the dialog without OK
    ''' sets Cancelled to True and returns False. Any exception is logged and also gives False.
    ''' </summary>
    Protected Function CheckPasswordEntry(ByVal EncryptedValidPassword As String, Optional ByRef Cancelled As Boolean = False) As Boolean

        Dim result As Boolean = False
        Try
            Using pwDlg As New FrmEnterPassword()
                If pwDlg.ShowDialog() = DialogResult.OK Then
                    Dim enteredPassword As String = Security.EncryptStringSHA256(pwDlg.Password)
                    If enteredPassword = EncryptedValidPassword Then
                        result = True
                    Else
                        MessageBox.Show("Your attempt to get past this point has failed.", "Nice Try, Hacker!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Else
                    Cancelled = True
                End If
            End Using
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "Error checking password entry {0}", ex)
        End Try

        Return result


    End Function
    ''' <summary>
    ''' Sends one ping to the trimmed address with a 5000 ms timeout and returns True only on
    ''' Success. An exception, such as a Nothing or unresolvable address, shows a message box, and
    ''' the function then falls through to return its default, False.
    ''' </summary>
    Private Function HasInternetConnection(ipAddress As String) As Boolean

        Try
            ' Create a new Ping object and ping the given address
            Dim pingSender As New Ping()
            Dim response As PingReply = pingSender.Send(ipAddress.Trim(), 5000) ' 5-second timeout

            ' Check if the reply status is Success
            If response.Status = IPStatus.Success Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            BigMessageBox.Show(ex.Message, "No Internet", System.Windows.Forms.MessageBoxButtons.OK,
                                  MessageBoxIcon.Stop, System.Windows.Forms.MessageBoxDefaultButton.Button1,
                                  RightToLeft.No)
        End Try

    End Function


#End Region

#Region "Application State, Menu and Timer Engine"
    ''' <summary>
    ''' The order of steps matters. UnwindPreviousState runs while mCurrentState still names the old
    ''' state, then the old state moves to mPreviousState, then ApplyNewState acts on the new one.
    ''' For example, going from WaitingForSelection to Menu unwinds WaitingForSelection, sets
    ''' mPreviousState to WaitingForSelection and mCurrentState to Menu, and applies nothing.
    ''' Entering the same state again is not filtered out, so a second Startup would start the
    ''' devices again.
    ''' </summary>
    Private Sub SysStateEngine(ByVal newState As SysState)

        Try
            AppLogger.LogMsg(LogLevel.Verbose, "Entering {0}", newState.ToString)
            ActivityLogger.Log("Entering State " & newState.ToString)

            UnwindPreviousState()

            mPreviousState = mCurrentState
            mCurrentState = newState

            ApplyNewState()
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "Error changing system state: {0}", ex)
        End Try

    End Sub

    Private Sub ApplyNewState()


        Try
            Select Case mCurrentState
                Case SysState.Startup
                    AppLogger.LogMsg(LogLevel.Verbose, "{0} selected", "Startup")
                    ' Startup brings up the printer, scanner and repeater in that order. The core
                    ' connection is not started here; it starts later from
                    ' PrinterControl_StatusChange when the printer reports Idle or PrintingLabel.
                    StartupLabelPrinter()
                    InitBarcodeReader()
                    EnableBarcodeRepeater()
                    Me.Refresh()
                    Me.Label4.Visible = True


                Case SysState.WaitingForSelection
                    TabControlMain.Visible = True

                    TabControlMain.SelectedTabPage = tbpTreeView

                    ' The machine-center list is fetched only after core authentication, and only
                    ' until it has been filled once.
                    If mCoreAuthenticated AndAlso Not mShownOutputProcessOptions Then
                        Dim coreStationResponse As CoreMachineCenterResponse = Nothing
                        mCoreClient.MachineCenterInfo_GetAll(coreStationResponse)
                        If coreStationResponse IsNot Nothing AndAlso
                    Not coreStationResponse.IsError AndAlso coreStationResponse.MachineCenterList.Count > 0 Then
                            ' The leading empty item is the "no filter" choice: btnSearch_Click
                            ' keeps every unit when the selection is blank.
                            cbOutputProcess.Items.Add("")
                            For Each x As MachineCenter In coreStationResponse.MachineCenterList
                                cbOutputProcess.Items.Add(x.MachineCenter)
                                mShownOutputProcessOptions = True
                            Next
                        End If
                    End If

                Case SysState.Fault
                Case Else
                    'Nothing to do 
            End Select

            AppLogger.LogMsg(LogLevel.Verbose, "Done applying state")

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "Error updating screen for system state change: {0}", ex)
        End Try


    End Sub
    ''' <summary>
    ''' No state has teardown work yet, so this method only logs. It must run before SysStateEngine
    ''' overwrites mCurrentState.
    ''' </summary>
    Private Sub UnwindPreviousState()


        Try
            AppLogger.LogMsg(LogLevel.Verbose, "Unwinding state {0}", mCurrentState.ToString)

            Select Case mCurrentState
                Case SysState.Startup
                Case SysState.Fault
                Case Else
                    'Nothing to do 
            End Select

            AppLogger.LogMsg(LogLevel.Verbose, "Done unwinding state")

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "Error unwinding system state: {0}", ex)
        End Try

    End Sub

#End Region

#Region "Label Printer Control"
    ''' <summary>
    ''' Builds a ZebraConfig from the configured address and creates the control. The four handlers
    ''' are attached before Start, so events raised while starting already reach the form. Its
    ''' status events later start the core client.
    ''' </summary>
    Private Sub StartupLabelPrinter()
        Try
            'Force an immediate, synchronized connection at startup for labels printer
            Dim cfg As New ZebraConfig(App.Configuration.Printer_IP_Address, False)
            mLabelPrinterCtrl = New PrinterControl(cfg) 'the Zebra Print Control handles it's own threading 
            AddHandler mLabelPrinterCtrl.ConnectionStatusChanged, AddressOf PrinterControl_ConnectionStatusChanged
            AddHandler mLabelPrinterCtrl.LabelPrinted, AddressOf PrinterControl_LabelPrinted
            AddHandler mLabelPrinterCtrl.PrintQueueEmpty, AddressOf PrinterControl_PrintQueueEmpty
            AddHandler mLabelPrinterCtrl.StatusChange, AddressOf PrinterControl_StatusChange
            mLabelPrinterCtrl.Start()
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Minimal, "Unable to startup {0} label printer control: {1}", Me.Text, ex.Message & vbNewLine & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Detaches the handlers, asks the control to stop with a 2000 ms wait, then polls
    ''' WaitForShutdown(2500) with 500 ms pauses until it reports done. It forces Shutdown if the
    ''' control is still running, then clears the field. All of this blocks the UI thread while it
    ''' runs.
    ''' </summary>
    Private Sub ShutDownLabelPrinter()
        Try
            RemoveHandler mLabelPrinterCtrl.ConnectionStatusChanged, AddressOf PrinterControl_ConnectionStatusChanged
            RemoveHandler mLabelPrinterCtrl.LabelPrinted, AddressOf PrinterControl_LabelPrinted
            RemoveHandler mLabelPrinterCtrl.PrintQueueEmpty, AddressOf PrinterControl_PrintQueueEmpty
            RemoveHandler mLabelPrinterCtrl.StatusChange, AddressOf PrinterControl_StatusChange

            If mLabelPrinterCtrl IsNot Nothing Then
                mLabelPrinterCtrl.ShutdownWithWait(2000)
            End If

            While mLabelPrinterCtrl IsNot Nothing AndAlso mLabelPrinterCtrl.WaitForShutdown(2500) = False
                'Max time to wait for the thread to shutdown is the sum of the seconds here
                System.Threading.Thread.Sleep(500) 'wait half a second before checking again
            End While

            If mLabelPrinterCtrl IsNot Nothing Then
                If mLabelPrinterCtrl.IsRunning Then
                    mLabelPrinterCtrl.Shutdown()
                End If
            End If
            mLabelPrinterCtrl = Nothing
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Minimal, "Unable to shutdown {0} label printer control: {1}",
                             Me.Text, ex.Message & vbNewLine & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Raised on the printer control's own thread. It re-posts itself to the UI thread with the
    ''' same arguments, and on that thread it refreshes the label from IsConnected.
    ''' </summary>
    Private Sub PrinterControl_ConnectionStatusChanged(ByVal pc As PrinterControl, ByVal isConnected As Boolean)
        If (Me.InvokeRequired) Then
            'we're not in the UI thread, so we need to call BeginInvoke
            Me.BeginInvoke(New PrinterControl.ConnectionStatusChangedDelegate(AddressOf PrinterControl_ConnectionStatusChanged), New Object() {pc, isConnected})
            Return
        End If
        UpdateLabelPrinterStatus()
    End Sub
    ''' <summary>
    ''' Marshals to the UI thread, shows the new state, and on Idle or PrintingLabel reads the
    ''' printer's identity and rebuilds the core client with it.
    ''' </summary>
    Private Sub PrinterControl_StatusChange(ByVal pc As PrinterControl, ByVal thisState As PrinterControl.CtrlState)
        Try
            If (Me.InvokeRequired) Then
                'we're not in the UI thread, so we need to call BeginInvoke
                Me.BeginInvoke(New PrinterControl.StatusChangeDelegate(AddressOf PrinterControl_StatusChange), New Object() {pc, thisState})
                Return
            End If
            UpdateLabelPrinterStatus(thisState)


            If thisState = PrinterControl.CtrlState.Idle Or thisState = PrinterControl.CtrlState.PrintingLabel Then
                mCurrentPrinterSerialNumber = mLabelPrinterCtrl.PrinterSerialNbr
                mCurrentPrinterMACAddress = mLabelPrinterCtrl.PrinterMAC
                ' The endpoint name is the serial number, a space, then the MAC;
                ' StartupCoreServices passes it as the second CoreClientControl argument.
                StartupCoreServices(mCurrentPrinterSerialNumber & " " & mCurrentPrinterMACAddress)
            End If

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "Error setting Printer Status {0}", ex.Message & vbNewLine & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Maps each printer control state to a label text and colors. Stopped, Faulted and any state
    ''' not listed show red, Idle shows light green, and PrintingLabel shows green. It must run on
    ''' the UI thread, because it sets control properties.
    ''' </summary>
    Private Sub UpdateLabelPrinterStatus(ByVal thisState As PrinterControl.CtrlState)
        Try

            Dim txt As String = "Initializing"
            Dim forecolor As Color = Color.Black
            Dim backcolor As Color = Color.Yellow

            Select Case thisState
                Case PrinterControl.CtrlState.Initializing
                    txt = "Initializing"
                    forecolor = Color.Black
                    backcolor = Color.Yellow
                Case PrinterControl.CtrlState.Stopped
                    txt = "Offline"
                    forecolor = Color.White
                    backcolor = Color.Red
                Case PrinterControl.CtrlState.Faulted
                    txt = "Fault"
                    forecolor = Color.White
                    backcolor = Color.Red
                Case PrinterControl.CtrlState.Idle
                    txt = "Ready"
                    forecolor = Color.Black
                    backcolor = Color.LightGreen
                Case PrinterControl.CtrlState.PrintingLabel
                    txt = "Printing"
                    forecolor = Color.Black
                    backcolor = Color.Green
                Case Else
                    txt = "Unknown"
                    forecolor = Color.White
                    backcolor = Color.Red
            End Select

            lblPrinterStatus.Text = "Printer: " & txt
            lblPrinterStatus.ForeColor = forecolor
            lblPrinterStatus.BackColor = backcolor

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Minimal, "{0} Updating Label Printer Status: {1}", Text, ex.Message & vbNewLine & ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Shows connected or disconnected from IsConnected, and treats a Nothing control as
    ''' disconnected. Unlike the scanner status, it writes LP IDLE or LP OFFLINE to the activity log
    ''' on every call, not only on a change.
    ''' </summary>
    Private Sub UpdateLabelPrinterStatus()
        Try
            Dim RunningProcess As Boolean = False
            If mLabelPrinterCtrl IsNot Nothing Then
                RunningProcess = mLabelPrinterCtrl.IsConnected
            End If

            If RunningProcess Then
                ActivityLogger.Log("LP IDLE")
            Else
                ActivityLogger.Log("LP OFFLINE")
            End If

            Dim txt As String = $"Printer: {If(RunningProcess, "connected", "disconnected")}"


            lblPrinterStatus.Text = txt
            lblPrinterStatus.ForeColor = If(RunningProcess, Color.Black, Color.White)
            lblPrinterStatus.BackColor = If(RunningProcess, Color.LimeGreen, Color.Red)

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Minimal, "{0} Updating Label Printer Status: {1}", Text, ex.Message & vbNewLine & ex.ToString)
        End Try
    End Sub


    Private Sub PrinterControl_PrintQueueEmpty(ByVal pc As PrinterControl)
        ' Do nothing for now; This will be a better method for removing old labels form the database
        ' but for now, we will leave the labels in the addressqueue table of the database.

    End Sub
    Private Sub PrinterControl_LabelPrinted(ByVal pc As PrinterControl, ByVal success As Boolean, ByVal msg As String)

        Try
            If (Me.InvokeRequired = False) Then
                Exit Sub
            End If

            'we're not in the UI thread, so we need to call BeginInvoke
            Me.BeginInvoke(New PrinterControl.LabelPrintedDelegate(AddressOf PrinterControl_LabelPrinted), New Object() {pc, success, msg})

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Minimal, "{0} Updating UI upon LabelPrinted: {1}", Text, ex.Message & vbNewLine & ex.ToString)
        End Try
    End Sub
#End Region

#Region "Barcode Tag Processing Functions"
    ''' <summary>
    ''' Acts only in WaitingForSelection; in any other state, scans are dropped without a message. A
    ''' valid code is only placed in txTicketNum, and the search waits for btnSearch_Click. For
    ''' example, "012345" is accepted, while "1234" or "12345A" shows the Invalid Tag box.
    ''' </summary>
    Private Sub ProcessReadString(ByVal requestId As String)
        Try
            If mCurrentState = SysState.WaitingForSelection Then

                If IsFiveOrSixDigitNumber(requestId) Then
                    Me.txTicketNum.Text = requestId
                Else
                    BigMessageBox.Show(String.Format("The barcode scanned could not be parsed into a valid or recognized ticket number.{0}" &
                                   "{0}   Please rescan the ticket. {0}" &
                                   "{0}   If the tag repeatedly fails to parse properly, contact your supervisor for assistance.",
                                  vbNewLine, vbNewLine, vbNewLine, vbNewLine), "Invalid Tag",
                                   System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning,
                                   System.Windows.Forms.MessageBoxDefaultButton.Button1, RightToLeft.No)

                End If
            End If
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "Error Processing Read string {0}", ex)
        End Try
    End Sub
    ''' <summary>
    ''' The length is checked before the digits. A Nothing input throws here, so callers either pass
    ''' checked text or catch the exception.
    ''' </summary>
    Function IsFiveOrSixDigitNumber(ByVal input As String) As Boolean
        ' Check if the length is either 5 or 6
        If input.Length = 5 OrElse input.Length = 6 Then
            ' Check that the string is all digits
            If input.All(Function(ch) ch >= "0"c AndAlso ch <= "9"c) Then
                ' Only the characters '0' through '9' pass, so other Unicode digits fail. For
                ' example, "01234" gives True and "1234567" gives False.
                Return True
            End If
        End If
        Return False
    End Function
#End Region

#Region "Barcode Scanner Control"
    ''' <summary>
    ''' Opens the engine, attaches the connection and read handlers, and then, for each scanner
    ''' already connected, switches its USB host mode and enables scanning. Scanners that connect
    ''' later only raise ScannerConnectionChange; this setup is not repeated for them here.
    ''' </summary>
    Private Sub InitBarcodeReader()

        Try
            'Initialize the Zebra scanner

            '*********************** This code is only CERTIFIED for the Zebra scanner *******************
            '*********************** Using the Zebra DLLs to activate the scanner         *******************
            mBarcodeEngine = New RenleTro.Zebra.BarcodeEngine.BarcodeEngine
            mBarcodeEngine.Open()
            AddHandler mBarcodeEngine.ScannerConnectionChange, AddressOf BarcodeEngine_ScannerConnectionChange
            AddHandler mBarcodeEngine.BarcodeRead, AddressOf BarcodeEngine_BarcodeRead

            If mBarcodeEngine.NumberOfConnectedScanners > 0 Then
                For Each tempscanner In mBarcodeEngine.ConnectedScanners
                    ' After the loop, mZebraScanner holds the last scanner enumerated.
                    mZebraScanner = tempscanner

                    mBarcodeEngine.ChangeScannerHostMode(mZebraScanner.ScannerId, RenleTro.Zebra.BarcodeEngine.USBHostMode.IBMTableTop46xx, True, True)
                    mBarcodeEngine.ScanEnable(mZebraScanner.ScannerId)

                Next

                ' The status label is updated here only when at least one scanner was found. With
                ' none, it keeps its designer text until a connection event arrives.
                UpdateBarcodeStatus()
            End If
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "Error initializing barcode reader: {0}", ex)
        End Try


    End Sub

    ''' <summary>
    ''' Engine callbacks are re-posted to the UI thread, and the decoded text from BarcodeData goes
    ''' to ProcessReadString.
    ''' </summary>
    Private Sub BarcodeEngine_BarcodeRead(ByVal scnr As scanner, ByVal scanData As BarcodeScanData)

        Try

            If Me.InvokeRequired Then
                'we're not in the UI thread, so we need to call BeginInvoke
                Me.BeginInvoke(New BarcodeEngine.BarcodeReadDelegate(AddressOf BarcodeEngine_BarcodeRead), New Object() {scnr, scanData})
                Return
            End If
            ProcessReadString(scanData.BarcodeData())
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "Error processing barcode read: {0}", ex)
        End Try


    End Sub

    ''' <summary>
    ''' Connected means the engine reports at least one scanner, regardless of mZebraScanner. The
    ''' current label text is compared first, so SR IDLE or SR OFFLINE is logged only on a change.
    ''' </summary>
    Private Sub UpdateBarcodeStatus()

        Try

            Dim RunningProcess As Boolean = False
            If mBarcodeEngine IsNot Nothing Then
                RunningProcess = mBarcodeEngine.NumberOfConnectedScanners > 0
            End If

            If RunningProcess Then
                If lblBarcodeStatus.Text <> "Scanner: connected" Then
                    ActivityLogger.Log("SR IDLE")
                End If
            Else
                If lblBarcodeStatus.Text <> "Scanner: disconnected" Then
                    ActivityLogger.Log("SR OFFLINE")
                End If
            End If

            Dim txt As String = $"Scanner: {If(RunningProcess, "connected", "disconnected")}"
            lblBarcodeStatus.Text = txt
            lblBarcodeStatus.ForeColor = If(RunningProcess, Color.Black, Color.White)
            lblBarcodeStatus.BackColor = If(RunningProcess, Color.LimeGreen, Color.Red)

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "Error updating barcode status: {0}", ex)
        End Try

    End Sub

    Private Sub BarcodeEngine_ScannerConnectionChange(ByVal scnr As scanner, ByVal connected As Boolean)

        Try

            'Set a module level scanner for other subs to use
            If Me.InvokeRequired Then
                'we're not in the UI thread, so we need to call BeginInvoke
                Me.BeginInvoke(New BarcodeEngine.ScannerConnectionChangeDelegate(AddressOf BarcodeEngine_ScannerConnectionChange), New Object() {scnr, connected})
                Return
            End If

            ' A disconnect clears mZebraScanner even if another scanner remains; the label still
            ' follows the engine's count.
            If connected Then
                mZebraScanner = scnr
            Else
                mZebraScanner = Nothing
            End If
            UpdateBarcodeStatus()

            AppLogger.LogMsg(LogLevel.Verbose, "Scanner {0}: {1} {2} {3}", scnr.ScannerId, scnr.ModelNumber, scnr.SerialNumber, IIf(connected, "connected", "disconnected"))
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "Error changing scanner connection: {0}", ex)
        End Try

    End Sub

#End Region

#Region "Barcode Repeater Functions"
    ''' <summary>
    ''' Opens the configured COM port at 9600 baud, no parity, 8 data bits and one stop bit, but
    ''' only when the repeater is enabled. If Connect throws, the failure is logged at Minimal, and
    ''' the field still holds the new SerialConnection.
    ''' </summary>
    Private Sub EnableBarcodeRepeater()
        'Fired some different places - need to be mindful of duplication
        Try
            If App.Configuration.BarcodeRepeaterEnabled Then
                Try
                    'Dont try to access the serial port if the barcode repeater is disabled
                    mSerialPortSendBarcode = New SerialConnection(App.Configuration.BarcodeRepeaterComPort, 9600, Parity.None, 8, StopBits.One)
                    mSerialPortSendBarcode.Connect()
                Catch ex As Exception
                    AppLogger.LogMsg(LogLevel.Minimal, "Unable to open barcode repeater port: {0}", ex)
                End Try

            End If

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "Error enabling barcode repeater: {0}", ex)
        End Try

    End Sub
    ''' <summary>
    ''' Does nothing when no connection is held, so it can be called repeatedly, as OnFormClosing
    ''' and mnuOptions_Click both do.
    ''' </summary>
    Private Sub DisableBarcodeRepeater()
        Try
            If (mSerialPortSendBarcode IsNot Nothing) Then
                mSerialPortSendBarcode.Disconnect()
                mSerialPortSendBarcode.Dispose()
                mSerialPortSendBarcode = Nothing
            End If
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "Error disabling barcode repeater: {0}", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The handlers are removed before Close, so engine events raised while closing no longer reach
    ''' the form.
    ''' </summary>
    Private Sub ReleaseBarcodeScanner()

        Try
            RemoveHandler mBarcodeEngine.ScannerConnectionChange, AddressOf BarcodeEngine_ScannerConnectionChange
            RemoveHandler mBarcodeEngine.BarcodeRead, AddressOf BarcodeEngine_BarcodeRead

            mBarcodeEngine.Close()

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "Error releasing barcode scanner: {0}", ex)
        End Try

    End Sub
#End Region

#Region "Velvalin Core Client Control"
    ''' <summary>
    ''' Replaces the core client with a new one for the given endpoint name, attaching both handlers
    ''' before Start so the first connection and authentication events are received.
    ''' </summary>
    Private Sub StartupCoreServices(ByVal endPointName As String)

        Try

            ' Any earlier client loses its handlers, is shut down and dropped first, with a half-second pause, because
            ' StartupCoreServices runs again on every printer Idle/Printing state.
            If mCoreClient IsNot Nothing Then
                RemoveHandler mCoreClient.ConnectionStatusChanged, AddressOf Core_ConnectionStatusChanged
                RemoveHandler mCoreClient.AuthenticationChanged, AddressOf Core_AuthenticationChanged
                mCoreClient.Shutdown()
                Threading.Thread.Sleep(500)
                mCoreClient = Nothing
            End If

            AppLogger.LogMsg(LogLevel.Verbose, "CHECK INBOX Core Initializing: {0}, {1}", Me.Name, App.Configuration.CoreEndPointName)

            ' The first argument is the configured core endpoint; the second is the
            ' printer-derived name from PrinterControl_StatusChange.
            mCoreClient = New CoreClientControl(App.Configuration.CoreEndPointName, endPointName)

            AddHandler mCoreClient.ConnectionStatusChanged, AddressOf Core_ConnectionStatusChanged
            AddHandler mCoreClient.AuthenticationChanged, AddressOf Core_AuthenticationChanged

            AppLogger.LogMsg(LogLevel.Verbose, "Starting Core Control")

            mCoreClient.Start()

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "Startup Error in Velvalin Client Control {0}", ex.Message & vbNewLine & ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Waits up to 2000 ms for the client to stop, sleeps a fixed 2500 ms, then calls Shutdown.
    ''' Because this runs on the UI thread during closing, closing takes at least 2.5 seconds
    ''' whenever a client exists. The label is then reset to disconnected.
    ''' </summary>
    Private Sub ShutdownCoreServices()
        Try

            If mCoreClient IsNot Nothing Then
                RemoveHandler mCoreClient.ConnectionStatusChanged, AddressOf Core_ConnectionStatusChanged
                RemoveHandler mCoreClient.AuthenticationChanged, AddressOf Core_AuthenticationChanged
                mCoreClient.ShutdownWithWait(2000)
                Threading.Thread.Sleep(2500)
                mCoreClient.Shutdown()
            End If

            mCoreClient = Nothing

            ' lblCoreStatus.Tag holds a format string with a {0} placeholder, filled here and
            ' elsewhere with "connected" or "disconnected".
            lblCoreStatus.Text = String.Format(lblCoreStatus.Tag.ToString(), "disconnected")
            lblCoreStatus.BackColor = Color.Red
            lblCoreStatus.ForeColor = Color.White
            ActivityLogger.Log("CORE OFFLINE")

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "ShutdownCoreServices() {0}", ex.Message & vbNewLine & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Marshals to the UI thread, records whether the reply has an error, and on success moves the
    ''' form to WaitingForSelection and writes an event log entry.
    ''' </summary>
    Private Sub Core_AuthenticationChanged(ByVal sender As Object, ByVal authResponse As CoreAuthResponse)

        Try
            If (Me.InvokeRequired) Then
                Me.BeginInvoke(New CoreClientControl.AuthenticationChangedDelegate(AddressOf Core_AuthenticationChanged), New Object() {sender, authResponse})
                Return
            End If


            If authResponse Is Nothing Then
                ' A missing reply is treated as a CoreNotAvail error, so the station counts as not
                ' authenticated.
                authResponse = New CoreAuthResponse(ErrorCode.CoreNotAvail, "Unknown Error")
            End If

            AppLogger.LogMsg(LogLevel.Verbose, "Core authentication changed: {0}", authResponse.ErrMsg.ToString)
            ' If Core_ConnectionStatusChanged has not reported a connection, the reply's message
            ' gets an extra line before it is used.
            If mCoreConnected = False Then
                authResponse.ErrMsg += vbCrLf & "Unable to communicate with Velvalin Core!"
            End If

            Me.mCoreAuthenticated = Not authResponse.IsError

            If Me.mCoreAuthenticated = True Then

                If lblCoreStatus.BackColor <> Color.LimeGreen Then
                    ActivityLogger.Log("CORE ONLINE")
                End If
                ' A successful login moves the form to WaitingForSelection, which loads the
                ' output-process list once. This is the case mnuOptions_Click checks for when it
                ' returns from Menu.
                SysStateEngine(SysState.WaitingForSelection)

                ' The online text is set directly here, not through the Tag format used for the
                ' other core states.
                lblCoreStatus.Text = "Core: Online"
                lblCoreStatus.BackColor = Color.LimeGreen
                lblCoreStatus.ForeColor = Color.Black


                Dim EndPointMsg As String = "No trace configured for " & App.Configuration.StationName & " - core login succeeded."


                ' Writes through the shared EventLog.WriteEntry, using elog's Source and event id
                ' 1.
                EventLog.WriteEntry(elog.Source, EndPointMsg, EventLogEntryType.Information, 1)


            Else
                If lblCoreStatus.BackColor <> Color.Red Then
                    ActivityLogger.Log("CORE OFFLINE")
                End If
                lblCoreStatus.Text = String.Format(lblCoreStatus.Tag.ToString(), "disconnected")
                lblCoreStatus.BackColor = Color.Red
                lblCoreStatus.ForeColor = Color.White
                ActivityLogger.Log("CORE OFFLINE")

            End If
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "{0}", ex.Message & vbNewLine & ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Marshals to the UI thread, stores the flag that Core_AuthenticationChanged reads, and
    ''' recolors the label. CORE ONLINE or CORE OFFLINE is logged only when the label's back color
    ''' shows a change.
    ''' </summary>
    Private Sub Core_ConnectionStatusChanged(ByVal sender As Object, isConnected As Boolean)
        Try
            If (Me.InvokeRequired) Then
                Me.BeginInvoke(New CoreClientControl.ConnectionStatusChangedDelegate(AddressOf Core_ConnectionStatusChanged), New Object() {sender, isConnected})
                Return
            End If

            AppLogger.LogMsg(LogLevel.Verbose, "Core connection status changed: {0}", isConnected.ToString())

            mCoreConnected = isConnected

            If mCoreConnected Then
                If lblCoreStatus.BackColor <> Color.LimeGreen Then
                    ActivityLogger.Log("CORE ONLINE")
                End If
                lblCoreStatus.Text = String.Format(lblCoreStatus.Tag.ToString(), "connected")
                lblCoreStatus.BackColor = Color.LimeGreen
                lblCoreStatus.ForeColor = Color.Black
            Else
                If lblCoreStatus.BackColor <> Color.Red Then
                    ActivityLogger.Log("CORE OFFLINE")
                End If
                lblCoreStatus.Text = String.Format(lblCoreStatus.Tag.ToString(), "disconnected")
                lblCoreStatus.BackColor = Color.Red
                lblCoreStatus.ForeColor = Color.White
            End If


        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Normal, "{0}", ex.Message & vbNewLine & ex.ToString)
        End Try

    End Sub

#End Region

#Region "Helper Functions"
    ''' <summary>
    ''' In VB, / divides as Double, so a part of 1 out of 3 gives 33.333…, which "F2" formats as
    ''' "33.33%". A total of 0 returns "N/A" instead of dividing. A part larger than the total gives
    ''' values above 100.
    ''' </summary>
    Public Function GetPercentageString(ByVal part As Integer, ByVal total As Integer) As String
        If total = 0 Then
            Return "N/A"
        Else
            Dim percentage As Double
            percentage = part / total * 100
            Return percentage.ToString("F2") + "%"
        End If
    End Function


#End Region

#Region "Core Messaging"
    ''' <summary>
    ''' Text in txTicketNum selects a lookup by inbound unit; a blank box selects a date-range
    ''' lookup, optionally filtered by output process. Either path hands the units to DisplayTree.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        Try

            If Not String.IsNullOrWhiteSpace(txTicketNum.Text) Then
                ' Non-blank text that is not 5 or 6 digits does nothing, and no message is shown.
                If IsFiveOrSixDigitNumber(txTicketNum.Text) Then
                    Dim responseInboundOneVal As CoreUnitMasterResponse = Nothing
                    ' The reply is returned through the second argument. A reply with IsError set
                    ' or no list leaves the tree as it was.
                    mCoreClient.UnitMaster_GetByInboundUnit(txTicketNum.Text, responseInboundOneVal)
                    If Not responseInboundOneVal.IsError AndAlso responseInboundOneVal.UnitMasterList IsNot Nothing Then
                        If responseInboundOneVal.UnitMasterList.Count > 0 Then
                            DisplayTree(responseInboundOneVal.UnitMasterList)
                        Else
                            BigMessageBox.Show(String.Format("Error! {0}{1}No Unit Records for specific inbound unit was found.",
                                                vbNewLine, vbNewLine), "Invalid Tag",
                                                System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning,
                                                System.Windows.Forms.MessageBoxDefaultButton.Button1, RightToLeft.No)
                            Exit Try
                        End If
                    End If
                End If
            Else
                ' Both picker values are passed to the core exactly as picked.
                Dim InboundDate As DateTime = dtpStartDate.Value
                Dim OutboundDate As DateTime = dtpEndDate.Value

                Dim responseDateRange As CoreUnitMasterResponse = Nothing

                mCoreClient.UnitMaster_GetByDateRange(InboundDate, OutboundDate, responseDateRange)

                If Not responseDateRange.IsError AndAlso responseDateRange.UnitMasterList IsNot Nothing Then
                    If responseDateRange.UnitMasterList.Count > 0 Then
                        ' SelectedItem is compared with each unit's OutputProcess by string
                        ' equality; a blank item or no selection keeps all units. An empty
                        ' date-range result shows no message and leaves the previous tree in
                        ' place, unlike the ticket path.
                        If Not String.IsNullOrWhiteSpace(cbOutputProcess.SelectedItem) Then
                            'Filter the list if an specific output process was selected instead of blank.
                            responseDateRange.UnitMasterList = responseDateRange.UnitMasterList.Where(Function(unit) unit.OutputProcess = cbOutputProcess.SelectedItem).ToList()
                        End If
                        DisplayTree(responseDateRange.UnitMasterList)
                    End If
                End If

            End If
        Catch ex As Exception

            AppLogger.LogMsg(LogLevel.Normal, "Error Retrieving Records: {0}", ex.Message & vbNewLine & ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' A left click on a node whose key (its unit number) starts with 5 or 6 digits opens that ticket.
    ''' Other clicks and keys are ignored.
    ''' </summary>
    Private Sub treeUnitRelationships_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles treeUnitRelationships.NodeMouseClick
        If e.Button = MouseButtons.Left Then
            If e.Node.Bounds.Contains(e.Location) Then
                Dim nodeName = e.Node.Name

                ' Pattern to match a series of digits (5 or 6) at the start of the string
                Dim rgx As New Regex("^\d{5,6}")

                ' For example, the node key "012345" matches as "012345". Integer.Parse drops the
                ' leading zero to give "12345", which PadLeft(5) keeps, so that form is tried
                ' first and "012345" second. For the key "123456", both tries use "123456".
                Dim rxMatch As Match = rgx.Match(nodeName)

                If rxMatch.Success Then
                    ' Get the primary number as a string
                    Dim primaryNumber As String = Integer.Parse(rxMatch.Value).ToString() ' Trims leading zeros automatically

                    ' Pad the primary number to 5 characters for the retrieval
                    primaryNumber = primaryNumber.PadLeft(5, "0"c)


                    ' The reply is returned through the second argument; a found ticket opens
                    ' FrmTicket modally, and the method waits until it closes.
                    Dim response As CoreTicketLogResponse = Nothing
                    mCoreClient.TicketLog_GetByLabelNum(primaryNumber, response)

                    If Not response.IsError AndAlso response.TicketResponse IsNot Nothing Then
                        Using ticketForm As New FrmTicket(response.TicketResponse, True)
                            ticketForm.ShowDialog()
                        End Using
                    Else
                        ' If no ticket for the 5-digit, try the 6-digit version
                        primaryNumber = primaryNumber.PadLeft(6, "0"c)
                        ' If this also fails, the message below shows the 6-digit form and the
                        ' ErrMsg from this second reply.
                        mCoreClient.TicketLog_GetByLabelNum(primaryNumber, response)

                        If Not response.IsError AndAlso response.TicketResponse IsNot Nothing Then

                            Using ticketForm As New FrmTicket(response.TicketResponse, True)
                                ticketForm.ShowDialog()
                            End Using

                        Else
                            ' If no ticket for both 5 and 6 digit versions, display a message box.
                            BigMessageBox.Show("No ticket was found for this number. " & primaryNumber & vbNewLine & vbNewLine & response.ErrMsg,
                                   "Invalid Tag",
                                   System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.None,
                                   System.Windows.Forms.MessageBoxDefaultButton.Button1, RightToLeft.No)
                        End If
                    End If
                End If

            End If
        End If

    End Sub

#End Region

#Region "Unit Master Tree View"

    ''' <summary>
    ''' Clears the tree, groups the units by InboundUnit, then adds one root for each unit whose
    ''' InboundUnit equals its OutboundUnit, and grows that root's branch through AddChildNodes.
    ''' Keys and texts use the number padded to six digits, so 12345 becomes key "012345" and text
    ''' "Tag #012345"; treeUnitRelationships_NodeMouseClick reads that key back.
    ''' </summary>
    Private Sub DisplayTree(unitMasterList As List(Of UnitMaster))

        ' Clear previous nodes
        treeUnitRelationships.Nodes.Clear()

        ' Dictionary to store parent-child relationships
        Dim parentChildMap As New Dictionary(Of Long, List(Of UnitMaster))()

        ' Populate the dictionary to map outbound to related inbounds
        For Each unit In unitMasterList

            ' The dictionary is keyed by Long, so this padded string is converted back to a number
            ' on each use: "012345" keys 12345.
            Dim itemKey As String = unit.InboundUnit.ToString("D6")

            If Not parentChildMap.ContainsKey(itemKey) Then
                parentChildMap(itemKey) = New List(Of UnitMaster)()
            End If
            parentChildMap(itemKey).Add(unit)
        Next

        'Search out all the True Parents and populate the Tree with them as the root nodes
        For Each unit In unitMasterList.Where(Function(u) u.InboundUnit = u.OutboundUnit)

            ' Each root gets a fresh HashSet, so a unit number can appear under several roots but
            ' only once within one root's branch.
            Dim itemKey As String = unit.InboundUnit.ToString("D6")
            Dim itemParent As String = unit.OutboundUnit.ToString("D6")

            ' Add root node
            Dim parentNode As TreeNode = treeUnitRelationships.Nodes.Add(itemKey, $"Tag #{itemKey}")
            ' Recursively add child nodes
            AddChildNodes(parentNode, itemParent, parentChildMap, New HashSet(Of Long)())

        Next

        ' Recursively add child nodes for all children preventing duplicates in parent/child relationships.
        'If i did my math correctly, we are never more than 3 levels deep from Original Parent in the scenario of Finishing.  In a scenario with many layers, such as 
        'sanding then laminating (strip heater), then trimming (edge bander), then final sanding (Widebelt)there are multiple generations of parent/child relationship. 
        'This only looks for one level at a time where PARENT=CHILD is the root and finds children.  CHILD created with new barcode can become the new parent, but the
        'original parent cannot be a child to it's own child. THIS LIMITS finding and displaying duplicate children.  

    End Sub

    ''' <summary>
    ''' Takes the units whose InboundUnit equals parentId and adds a child named after each unit's
    ''' OutboundUnit. It skips units whose inbound and outbound are equal, and outbound numbers
    ''' already added in this branch, then recurses from each new child. For example, the records
    ''' (100,100), (100,200) and (200,300) give root 000100, child 000200 and grandchild 000300.
    ''' Because no number is added twice in a branch, a cycle such as (300,100) stops instead of
    ''' recursing forever.
    ''' </summary>
    Private Sub AddChildNodes(parentNode As TreeNode, parentId As Long, parentChildMap As Dictionary(Of Long, List(Of UnitMaster)), addedItems As HashSet(Of Long))

        If parentChildMap.ContainsKey(parentId) Then

            For Each unit In parentChildMap(parentId) ' this item has a value in the index equal to the current outbound item
                Dim itemKey As String = unit.InboundUnit.ToString("D6")
                Dim itemParent As String = unit.OutboundUnit.ToString("D6")
                If Not addedItems.Contains(itemParent) AndAlso itemKey <> itemParent Then 'Prevent parent from being child of itself
                    addedItems.Add(itemParent)
                    Dim childNode As TreeNode = parentNode.Nodes.Add(itemParent, $"Tag #{itemParent}")
                    ' Recursive call to add children of the current child
                    AddChildNodes(childNode, itemParent, parentChildMap, addedItems)
                End If
            Next
        End If
    End Sub

#End Region

End Class
