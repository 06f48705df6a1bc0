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
    Public ReadOnly Requests As New List(Of String)
    Private Portals As New List(Of Process)
    Private UiThread As Thread

    Public Sub StartPortals()
        If Portals.Count > 0 Then Return
        For Each args As String In {PortalPort & " 1", UpdatePortalPort & " 2"}
            Dim p As New Process
            p.StartInfo = New ProcessStartInfo("mono", "Portal.exe " & args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
            AddHandler p.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing Then SyncLock Requests : Requests.Add(e.Data) : End SyncLock
            p.Start()
            p.BeginOutputReadLine()
            Portals.Add(p)
        Next
        AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() Portals.ForEach(Sub(p) p.Kill())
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
    Public Sub Start(Optional ByVal waitForWindow As Boolean = True)
        StartPortals()
        UiThread = New Thread(Sub()
                                  Activate = New frmActivate
                                  main()
                              End Sub)
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.Start()
        If waitForWindow Then
            WaitUntil(Function() Activate IsNot Nothing AndAlso Activate.IsHandleCreated AndAlso Activate.Visible)
            ' Timer1 activates the stored PIN 500 ms after the window opens.
            WaitUntil(Function() Ui(Function() Not Activate.Timer1.Enabled AndAlso Not Activate.bgwActivate.IsBusy AndAlso Activate.txtPIN.Enabled))
        End If
    End Sub

    Public Function Ended() As Boolean
        Return UiThread Is Nothing OrElse UiThread.Join(15000)
    End Function

    Public Sub Quit()
        If UiThread IsNot Nothing AndAlso UiThread.IsAlive Then
            Ui(Sub() Application.Exit())
            Assert.True(Ended(), "the program did not end")
        End If
        UiThread = Nothing
    End Sub

    Public Sub Ui(ByVal a As Action)
        Activate.Invoke(a)
    End Sub

    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Activate.Invoke(f), T)
    End Function

    Public Function OpenForm(Of T As Form)() As T
        Return Ui(Function() Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible))
    End Function

    Public Sub WaitUntil(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until condition()
            Assert.True(Now < until, "timed out")
            Thread.Sleep(50)
        Loop
    End Sub
End Module
