Imports System.Net
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program as mdlMain.main does, on a UI thread of its own, against the portal stand-in
''' (started once for all tests, on ports of its own, and reached as a proxy like http_proxy).
''' </summary>
Public Module App
    Public Const PortalPort As Integer = 8652
    Public Const UpdatePortalPort As Integer = 8653
    Public Const DeadPort As Integer = 8659
    ''' <summary>Answers each request half a second late, with a text that is none of the portal's data.</summary>
    Public Const SlowPort As Integer = 8658
    Public ReadOnly SlowPortTaken As New AutoResetEvent(False)
    Public ReadOnly Requests As New List(Of String)
    Private Portals As New List(Of Process)
    Private UiThread As Thread
    Private ReadOnly Runs As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly Running As New ManualResetEvent(True)

    ''' <summary>
    ''' Starts the portal stand-ins and the thread that every run of the program uses: it makes the
    ''' first control, and Mono posts the BackgroundWorkers' completions to that thread.
    ''' </summary>
    Public Sub Prepare()
        If Portals.Count > 0 Then Return
        Running.Reset()
        UiThread = New Thread(Sub()
                                  Call New Control().CreateControl()
                                  Running.Set()
                                  For Each run As Action In Runs.GetConsumingEnumerable()
                                      Try
                                          run()
                                      Finally
                                          Running.Set()
                                      End Try
                                  Next
                              End Sub)
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.IsBackground = True
        UiThread.Start()
        Running.WaitOne()
        For Each args As String In {PortalPort & " 1", UpdatePortalPort & " 2"}
            Dim p As New Process
            p.StartInfo = New ProcessStartInfo("mono", "Portal.exe " & args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
            AddHandler p.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing Then SyncLock Requests : Requests.Add(e.Data) : End SyncLock
            p.Start()
            p.BeginOutputReadLine()
            Portals.Add(p)
        Next
        AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() Portals.ForEach(Sub(p) p.Kill())
        Dim slow As New Sockets.TcpListener(IPAddress.Loopback, SlowPort)
        slow.Start()
        Call New Thread(Sub()
                            Do
                                Dim client As Sockets.TcpClient = slow.AcceptTcpClient()
                                SlowPortTaken.Set()
                                ThreadPool.QueueUserWorkItem(Sub()
                                                                 Thread.Sleep(500)
                                                                 Using client
                                                                     Dim reader As New IO.StreamReader(client.GetStream())
                                                                     Do Until reader.ReadLine() = ""
                                                                     Loop
                                                                     Dim answer As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: 7" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & "Expired")
                                                                     client.GetStream().Write(answer, 0, answer.Length)
                                                                 End Using
                                                             End Sub)
                            Loop
                        End Sub) With {.IsBackground = True}.Start()
        WaitUntil(Function() Requests.Count >= 2)
        UsePortal(PortalPort)
    End Sub

    Public Sub UsePortal(ByVal port As Integer)
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & port)
    End Sub

    Public Function RequestCount(ByVal part As String) As Integer
        SyncLock Requests
            Return Requests.FindAll(Function(r) r.Contains(part)).Count
        End SyncLock
    End Function

    ''' <summary>Starts the program through mdlMain.main with a new activation window.</summary>
    Public Sub Start()
        RunMain()
        WaitUntil(Function() Activate IsNot Nothing AndAlso Activate.IsHandleCreated AndAlso Activate.Visible)
        ' Timer1 activates the stored PIN 500 ms after the window opens. (Windows Forms state is
        ' read from this thread: a stream of Invoke calls keeps Mono's timers from firing.)
        WaitUntil(Function() Not Activate.Timer1.Enabled AndAlso Not Activate.bgwActivate.IsBusy AndAlso Activate.txtPIN.Enabled)
    End Sub

    ''' <summary>Runs mdlMain.main with a new activation window on the program's thread.</summary>
    Public Sub RunMain()
        Running.Reset()
        Runs.Add(Sub()
                     Activate = New frmActivate
                     main()
                     ' Mono's Application.Exit outside a message loop leaves a quit message that would
                     ' end the next run at once.
                     Application.DoEvents()
                 End Sub)
    End Sub

    Public Function Ended() As Boolean
        Return Running.WaitOne(15000)
    End Function

    Public Sub Quit()
        If Not Running.WaitOne(0) Then
            Ui(Sub() Application.Exit())
            Assert.True(Ended(), "the program did not end")
        End If
    End Sub

    Public Sub Ui(ByVal a As Action)
        Activate.Invoke(a)
    End Sub

    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Activate.Invoke(f), T)
    End Function

    ''' <summary>The visible form of that type (read from this thread, see Start).</summary>
    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso Not f.IsDisposed)
    End Function

    Public Function WaitForForm(Of T As Form)() As T
        WaitUntil(Function() OpenForm(Of T)() IsNot Nothing)
        Ui(Sub() Return) ' its Load is done once the program's thread answers
        Return OpenForm(Of T)()
    End Function

    ''' <summary>
    ''' Starts the program and goes behind the activation, which the portal stand-in refuses: the
    ''' result layout is shown and Enter pressed. Returns once the main window has its lists and logos.
    ''' </summary>
    Public Function EnterMain() As frmMain
        Lists2 = New Object(1) {}
        Start()
        Ui(Sub()
               Activate.ShowResultLayout()
               Activate.bttEnter.PerformClick()
           End Sub)
        WaitUntil(Function() OpenForm(Of frmMain)() IsNot Nothing AndAlso Lists2(0) IsNot Nothing)
        Dim main As frmMain = OpenForm(Of frmMain)()
        WaitUntil(Function() main.flpnlList.Controls.Count > 0 AndAlso Not main.PBar.Visible AndAlso Not main.bgwLoadImages.IsBusy)
        Return main
    End Function

    ''' <summary>Clicks a control as a person would, and waits until its handlers are done.</summary>
    Public Sub Click(ByVal control As Control)
        Dim done As IAsyncResult = Open(control)
        WaitUntil(Function() done.IsCompleted)
    End Sub

    ''' <summary>Clicks a control that opens a dialog, which stays open.</summary>
    Public Function Open(ByVal control As Control) As IAsyncResult
        Dim onClick = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return Activate.BeginInvoke(Sub() onClick.Invoke(control, {EventArgs.Empty}))
    End Function

    ''' <summary>Waits for a message box, closes it and returns its text.</summary>
    Public Function CloseMessageBox() As String
        Dim box As Form = Nothing
        WaitUntil(Function()
                      box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name.Contains("MessageBox"))
                      Return box IsNot Nothing AndAlso box.Visible
                  End Function)
        Dim text As String = CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
        box.Invoke(Sub() box.Close())
        Return text
    End Function

    Public Sub WaitUntil(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until condition()
            Assert.True(Now < until, "timed out")
            Thread.Sleep(100)
        Loop
    End Sub
End Module

''' <summary>A test of the program: it is ended, and the portal stand-in used again, after each test.</summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Public Sub New()
        Prepare()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Quit()
        UsePortal(PortalPort)
    End Sub
End Class
