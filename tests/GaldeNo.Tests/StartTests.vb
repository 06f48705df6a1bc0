Imports System.IO

''' <summary>
''' Tests share helpers from ProgramTest and settings kept through RegKey, so several tests set
''' PINCode or Lang back to empty once they have changed it.
''' </summary>
Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub StartMakesTheFoldersAndShowsTheActivationWindow()
        For Each folder In {"live", "livecat", "vod", "vodcat"}
            ' Each image folder is removed first, so the later checks pass only if Start creates
            ' the folders again.
            If Directory.Exists(Path.Combine(Application.StartupPath, "images", folder)) Then Directory.Delete(Path.Combine(Application.StartupPath, "images", folder), True)
        Next
        Start()
        For Each folder In {"live", "livecat", "vod", "vodcat"}
            Assert.True(Directory.Exists(Path.Combine(Application.StartupPath, "images", folder)))
        Next
        ' Start is also expected to leave this library beside the executable.
        Assert.True(File.Exists(Path.Combine(Application.StartupPath, "Vlc.DotNet.Forms.dll")))
        Assert.Equal(6, Ui(Function() Activate.cmbLang.Items.Count))
        Assert.Contains("English", Ui(Function() Activate.cmbLang.Items.Cast(Of String)().ToList()))
    End Sub

    <Fact>
    Public Sub RequiredUpdateStartsAutoupdateAndShowsNoWindow()
        Dim marker As String = Path.Combine(Application.StartupPath, "autoupdate-started.txt")
        If File.Exists(marker) Then File.Delete(marker)
        ' The saved Core is put back in Finally, so a failed assertion cannot leave the
        ' update-portal instance in place for other tests.
        Dim saved As CoreFunctions = Core
        UsePortal(UpdatePortalPort)
        ' The instance is built after the portal is switched, so it is created against the port
        ' just chosen.
        Core = New CoreFunctions
        Try
            RunMain()
            ' The message box text is checked as the box is closed, and the program is then
            ' expected to have ended.
            Assert.StartsWith("A new version is available.", CloseMessageBox())
            Assert.True(Ended())
            ' The test waits for the marker file instead of checking it once, so that late
            ' creation still passes.
            WaitUntil(Function() File.Exists(marker))
            ' No handle means the activation window was never created on this path.
            Assert.False(Activate.IsHandleCreated)
            ' With the update server out of reach the program starts without updating.
            UsePortal(DeadPort)
            ' When built again against the dead port, the new instance must not require an update.
            Core = New CoreFunctions
            Assert.False(Core.MustUpdate)
        Finally
            Core = saved
        End Try
    End Sub

    <Fact>
    Public Sub ActivationRefusedShowsThePortalMessageAndReopensPinEntry()
        RegKey.PINCode = ""
        Start()
        Ui(Sub()
               ' The padded entry is later read back as 1234, so the PIN is trimmed and stays in
               ' the box after a refusal.
               Activate.txtPIN.Text = "  1234 "
               Activate.bttActivate.PerformClick()
           End Sub)
        WaitUntil(Function() Activate.lblMessage.Text.StartsWith("Activation refused"))
        Assert.Equal("1234", Ui(Function() Activate.txtPIN.Text))
        Assert.True(Ui(Function() Activate.txtPIN.Enabled AndAlso Activate.bttActivate.Visible AndAlso Not Activate.bttEnter.Visible))
        ' A refused PIN is not stored.
        Assert.Equal("", RegKey.PINCode)
    End Sub

    <Fact>
    Public Sub EmptyPinShowsTheMessageAndSendsNothing()
        RegKey.PINCode = ""
        Start()
        ' The request count is taken before the click, so equal counts afterwards show that a
        ' blank PIN sent nothing.
        Dim sent As Integer = RequestCount("Activate.php")
        Ui(Sub()
               Activate.txtPIN.Text = "   "
               Activate.lblMessage.Text = ""
               Activate.bttActivate.PerformClick()
           End Sub)
        ' This fixed pause gives any request that was started time to reach the portal before the
        ' count is compared.
        Threading.Thread.Sleep(500)
        Assert.Equal("Please enter PIN Cocde to activate your GaldeNo TV", Ui(Function() Activate.lblMessage.Text))
        Assert.False(Ui(Function() Activate.bgwActivate.IsBusy))
        Assert.Equal(sent, RequestCount("Activate.php"))
    End Sub

    <Fact>
    Public Sub LanguageIsStoredAndSelectedAgain()
        ' With no stored language, English is expected to be selected.
        RegKey.Lang = ""
        Start()
        Assert.Equal("English", Ui(Function() Activate.cmbLang.Text))
        Ui(Sub() Activate.cmbLang.SelectedItem = "German")
        Assert.Equal("German", RegKey.Lang)
        ' Quitting and starting again shows the choice comes from the stored setting and not from
        ' the open window.
        Quit()
        Start()
        Assert.Equal("German", Ui(Function() Activate.cmbLang.Text))
        RegKey.Lang = ""
    End Sub

    <Fact>
    Public Sub StoredPinIsActivatedByItselfAndResetBringsItBack()
        RegKey.PINCode = "5555"
        ' The query prefix with the stored PIN identifies the request that is sent without a
        ' click.
        Dim sent As Integer = RequestCount("Activate.php?a=5555&")
        Start()
        ' The test waits, with a limit of 5, for exactly one new request.
        WaitUntil(Function() RequestCount("Activate.php?a=5555&") = sent + 1, 5)
        Ui(Sub()
               ' Reset is clicked from the result layout with 999 typed, so the check below shows
               ' what Reset puts back.
               Activate.ShowResultLayout()
               Activate.txtPIN.Text = "999"
               Activate.bttReset.PerformClick()
           End Sub)
        ' Reset restores the stored PIN, not the typed text.
        Assert.Equal("5555", Ui(Function() Activate.txtPIN.Text))
        Assert.True(Ui(Function() Activate.txtPIN.Enabled AndAlso Activate.bttActivate.Visible AndAlso Not Activate.bttReset.Visible))
        RegKey.PINCode = ""
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        Start()
        Ui(Sub() Activate.bttExit.PerformClick())
        ' Ended is checked right after the click, with no wait.
        Assert.True(Ended())
    End Sub
End Class
