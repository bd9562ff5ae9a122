Imports System.Reflection
Imports System.Threading
Imports GalriTec.Velvalin.UnitTreeViewer
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helper: the viewer's main form on a UI thread of its own, with the core service and label
''' printer stand-ins in this process; the station key in seed.txt is this printer's serial and MAC.
''' </summary>
Public Class Viewer
    Implements IDisposable

    Private Const FLAGS As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance
    Private Shared mCore As CoreServiceHost
    Public ReadOnly Printer As New ZebraPrinterStandIn.PrinterStandIn("127.0.0.3", "ZBR4410001", "00:07:4d:5a:10:01")
    Public Form As FrmMain

    ''' <summary>
    ''' One UI thread for every test's main form, as a program has one, reached through a control made
    ''' on it. Mono's WindowsFormsSynchronizationContext can't lead there: every one of them sends to
    ''' one control, made on whichever thread used Windows Forms first (this test thread, after a form
    ''' test), and the main form would then be made on a thread that runs no message loop.
    ''' </summary>
    Private Shared ReadOnly UiThread As Control = StartUiThread()

    Private Shared Function StartUiThread() As Control
        Dim marshal As Control = Nothing
        Dim ready As New ManualResetEvent(False)
        Dim ui As New Thread(Sub()
                                 marshal = New Control()
                                 marshal.CreateControl()
                                 ready.Set()
                                 Application.Run()
                             End Sub) With {.IsBackground = True}
        ui.Start()
        ready.WaitOne()
        Return marshal
    End Function

    ''' <summary>
    ''' The core service the viewers log in to, opened again after a test has stopped it.
    ''' </summary>
    Public ReadOnly Property Core As CoreServiceHost
        Get
            If mCore Is Nothing OrElse Not mCore.IsOpen Then mCore = New CoreServiceHost(8792)
            Return mCore
        End Get
    End Property

    Public Sub New()
        ' A form made on this test thread before leaves a WinForms context here that nothing pumps.
        SynchronizationContext.SetSynchronizationContext(Nothing)
        Printer.Start()
        Dim opened = Core ' opens the core service when none is open
        UiThread.Invoke(New MethodInvoker(Sub()
                                              Form = New FrmMain()
                                              Form.Show()
                                          End Sub))
        Try
            WaitUntil(Function() Text(Form, "lblCoreStatus") = "Core: Online", "core login")
        Catch ex As Exception
            Dim labels = Text(Form, "lblPrinterStatus") & ", " & Text(Form, "lblCoreStatus")
            Dispose()
            Throw New Exception(ex.Message & " (" & labels & ")", ex)
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            UiThread.Invoke(New MethodInvoker(AddressOf Form.Close))
            Assert.True(Form.IsDisposed, "the main form did not close")
        Finally
            Printer.Stop()
        End Try
    End Sub

    Public Shared Function Member(target As Object, name As String) As Object
        Dim prop = target.GetType().GetProperty(name, FLAGS)
        Return If(prop IsNot Nothing, prop.GetValue(target), target.GetType().GetField(name, FLAGS).GetValue(target))
    End Function

    ''' <summary>
    ''' Runs a private member of the target on the target's UI thread, without waiting for it.
    ''' </summary>
    Public Shared Sub Post(target As Control, method As String, ParamArray args As Object())
        target.BeginInvoke(Sub() target.GetType().GetMethod(method, FLAGS).Invoke(target, args))
    End Sub

    Public Shared Function OnUi(Of T)(target As Control, read As Func(Of T)) As T
        Return CType(target.Invoke(read), T)
    End Function

    Public Shared Function Text(target As Control, name As String) As String
        Return OnUi(target, Function() CType(Member(target, name), Control).Text)
    End Function

    Public Shared Sub SetText(target As Control, name As String, value As String)
        target.Invoke(New MethodInvoker(Sub() CType(Member(target, name), Control).Text = value))
    End Sub

    Public Sub Search(ticket As String)
        SetText(Form, "txTicketNum", ticket)
        OnUi(Form, Function() Form.GetType().GetMethod("btnSearch_Click", FLAGS).Invoke(Form, {Nothing, EventArgs.Empty}))
    End Sub

    Public Function Nodes() As String()
        Return OnUi(Form, Function() Flatten(CType(Member(Form, "treeUnitRelationships"), TreeView).Nodes, "").ToArray())
    End Function

    Private Shared Function Flatten(nodes As TreeNodeCollection, indent As String) As List(Of String)
        Dim lines As New List(Of String)
        For Each node As TreeNode In nodes
            lines.Add(indent & node.Text)
            lines.AddRange(Flatten(node.Nodes, indent & "  "))
        Next
        Return lines
    End Function

    Public Shared Sub WaitUntil(condition As Func(Of Boolean), Optional what As String = "condition")
        Dim deadline = DateTime.Now.AddSeconds(30)
        Do Until condition()
            Assert.True(DateTime.Now < deadline, what & " not met in time")
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>
    ''' Waits for an open form (a dialog or message box) that matches, and hands it back.
    ''' </summary>
    Public Shared Function WaitForForm(match As Func(Of Form, Boolean)) As Form
        Dim found As Form = Nothing
        WaitUntil(Function()
                      Try
                          found = Application.OpenForms.Cast(Of Form)().FirstOrDefault(match)
                      Catch ex As InvalidOperationException
                      End Try
                      Return found IsNot Nothing
                  End Function, "an open form")
        Thread.Sleep(300)
        Return found
    End Function

    ''' <summary>
    ''' The whole text of a form's labels, then closes it with the result given.
    ''' </summary>
    Public Shared Function Dismiss(dialog As Form, Optional result As DialogResult = DialogResult.Cancel) As String
        Return OnUi(dialog, Function()
                                Dim text As String = String.Join(" ", AllControls(dialog).OfType(Of Label).Select(Function(l) l.Text))
                                dialog.DialogResult = result
                                Return text
                            End Function)
    End Function

    Private Shared Function AllControls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

End Class
