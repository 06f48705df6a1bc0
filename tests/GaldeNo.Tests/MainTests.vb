Imports System.IO

''' <summary>The main window and its dialogs, behind the activation.</summary>
Public Class MainTests
    Inherits ProgramTest

    Private Shared Function Colour(ByVal image As Image) As Integer
        Return DirectCast(image, Bitmap).GetPixel(1, 1).ToArgb() And &HFFFFFF
    End Function

    Private Shared Function Tiles(ByVal main As frmMain) As List(Of Panel)
        Return main.flpnlList.Controls.OfType(Of Panel)().ToList()
    End Function

    Private Shared Function TileButton(ByVal main As frmMain, ByVal caption As String, ByVal text As String) As Button
        Dim tile = Tiles(main).First(Function(t) t.Controls.OfType(Of Label)().First().Text = caption)
        Return tile.Controls.OfType(Of Button)().First(Function(b) b.Text = text)
    End Function

    Private Shared Function Captions(ByVal panel As Control) As String()
        Return panel.Controls.OfType(Of Label)().Select(Function(l) l.Text).ToArray()
    End Function

    <Fact>
    Public Sub EnterOpensTheMainWindowAndANetworkErrorLetsBothButtonsWorkAgain()
        Start()
        UsePortal(DeadPort)
        Ui(Sub()
               Activate.ShowResultLayout()
               Activate.bttEnter.PerformClick()
           End Sub)
        Assert.False(Activate.bttEnter.Enabled)
        WaitUntil(Function() Activate.lblMessage.Text = "Network Error. Please check your connection and try later.", 30)
        Assert.True(Activate.bttEnter.Enabled AndAlso Activate.bttReset.Enabled)
        Assert.Null(OpenForm(Of frmMain)())
        UsePortal(SlowPort)
        Ui(Sub() Activate.bttEnter.PerformClick())
        WaitUntil(Function() Activate.lblMessage.Text = "Internal Error! Expired")
        Assert.True(Activate.bttEnter.Enabled AndAlso Activate.bttReset.Enabled)
        Assert.Null(OpenForm(Of frmMain)())
        UsePortal(PortalPort)
        Lists2 = New Object(1) {}
        Ui(Sub() Activate.bttEnter.PerformClick())
        WaitUntil(Function() OpenForm(Of frmMain)() IsNot Nothing AndAlso Lists2(0) IsNot Nothing)
        Assert.False(Activate.Visible)
        Assert.Equal(3, CType(Lists(0), Object).Count)
        Assert.Equal(2, CType(Lists2(0), Object).Count)
    End Sub

    <Fact>
    Public Sub OpenShowsTheLiveDivisionFullScreenWithTheFirstCategory()
        RegKey.BGImage = ""
        Dim main = EnterMain()
        Assert.Equal(&H102030, Colour(main.BackgroundImage))
        Assert.Equal(FormBorderStyle.None, main.FormBorderStyle)
        Assert.Equal({"News", "Sports", "Kids"}, Captions(main.pnlCats))
        Assert.False(main.bttVODPlay.Visible)
        Assert.Equal("News", main.lblTitle.Text)
    End Sub

    <Fact>
    Public Sub DivisionsShowTheirCategories()
        Dim main = EnterMain()
        ' Before the movie catalogue has come, the VOD button is not taken.
        Dim catalogue As Object() = Lists2
        Lists2 = New Object(1) {}
        Ui(Sub() main.bttVod.PerformClick())
        Assert.Equal({"News", "Sports", "Kids"}, Captions(main.pnlCats))
        Lists2 = catalogue
        Ui(Sub() main.bttVod.PerformClick())
        Assert.Equal({"Action", "Comedy"}, Captions(main.pnlCats))
        Assert.Equal({"Action", "Comedy"}, Ui(Function() main.cmbCats.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray()))
        Assert.True(main.bttVODPlay.Visible AndAlso main.bttVODPause.Visible AndAlso main.bttVODStop.Visible)
        Ui(Sub() main.bttLive.PerformClick())
        Assert.Equal({"News", "Sports", "Kids"}, Captions(main.pnlCats))
        Assert.False(main.bttVODPlay.Visible)
    End Sub

    <Fact>
    Public Sub OpeningACategoryDrawsATileAndALabelPerItem()
        Dim main = EnterMain()
        Click(main.pnlCats.Controls.OfType(Of Label)().First(Function(l) l.Text = "Sports"))
        Dim captionsOfTiles = Function() Tiles(main).Select(Function(t) t.Controls.OfType(Of Label)().First().Text).ToArray()
        Assert.Equal({"Sports One", "Football HD", "Tennis Live"}, captionsOfTiles())
        Assert.Equal({"Sports One", "Football HD", "Tennis Live"}, Captions(main.pnlChannels))
        Ui(Sub() main.cmbCats.SelectedIndex = 2)
        Assert.Equal({"Cartoon Time", "Kids Club"}, captionsOfTiles())
        Assert.Equal("Kids", main.lblTitle.Text)
        ' Clicks that come while the tiles are built (the build lets events through) are not taken.
        Dim building As IAsyncResult = Open(main.pnlCats.Controls.OfType(Of Label)().First(Function(l) l.Text = "Sports"))
        Open(main.pnlCats.Controls.OfType(Of Label)().First(Function(l) l.Text = "News"))
        Click(main.bttVod)
        WaitUntil(Function() building.IsCompleted)
        Assert.Equal({"Sports One", "Football HD", "Tennis Live"}, captionsOfTiles())
        Assert.Equal({"Sports One", "Football HD", "Tennis Live"}, Captions(main.pnlChannels))
        Assert.Equal({"News", "Sports", "Kids"}, Captions(main.pnlCats))
    End Sub

    <Fact>
    Public Sub LogosAreDownloadedCachedAndTakenFromTheCache()
        For Each f In Directory.GetFiles(Path.Combine(Application.StartupPath, "images", "live"))
            File.Delete(f)
        Next
        Dim main = EnterMain()
        For Each tile In Tiles(main)
            Assert.NotNull(tile.Controls.OfType(Of PictureBox)().First().Image)
        Next
        For Each id In {"101", "102", "103"}
            Assert.True(File.Exists(Path.Combine(Application.StartupPath, "images", "live", id & ".jpg")))
        Next
        Threading.Thread.Sleep(500) ' the portal's log of the downloads is read as it comes
        Dim downloads As Integer = RequestCount("/logos/live/")
        Click(main.pnlCats.Controls.OfType(Of Label)().First())
        WaitUntil(Function() Not main.bgwLoadImages.IsBusy)
        Assert.All(Tiles(main), Sub(t) Assert.NotNull(t.Controls.OfType(Of PictureBox)().First().Image))
        Assert.Equal(downloads, RequestCount("/logos/live/"))
        ' Another category picked while a logo of the last one still loads gets its own logos, and a
        ' report of the earlier run that comes after the bar was set again keeps within the bar.
        UsePortal(SlowPort)
        SlowPortTaken.Reset()
        Click(main.pnlCats.Controls(1))
        Assert.True(SlowPortTaken.WaitOne(5000))
        UsePortal(PortalPort)
        Click(main.pnlCats.Controls(2))
        WaitUntil(Function() Not main.PBar.Visible AndAlso Not main.bgwLoadImages.IsBusy, 10)
        Assert.Equal("Kids", main.lblTitle.Text)
        Assert.All(Tiles(main), Sub(t) Assert.NotNull(t.Controls.OfType(Of PictureBox)().First().Image))
        Dim progress = GetType(frmMain).GetMethod("bgwLoadImages_ProgressChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Ui(Sub()
               main.PBar.Value = main.PBar.Maximum
               progress.Invoke(main, {main.bgwLoadImages, New ComponentModel.ProgressChangedEventArgs(1, Nothing)})
           End Sub)
        Assert.Equal(main.PBar.Maximum, main.PBar.Value)
    End Sub

    <Fact>
    Public Sub PlayShowsTheStreamAndAsksForThePasswordOfAProtectedItem()
        Dim main = EnterMain()
        Click(TileButton(main, "News One", "Play"))
        Assert.True(main.Player.Visible AndAlso main.Player.IsPlaying)
        Assert.Equal("http://stream.tvportal.example/live/101.m3u8", main.Player.Text)
        Assert.Equal(Color.Black, main.pnlChannels.Controls.OfType(Of Label)().First(Function(l) l.Text = "News One").BackColor)
        WaitUntil(Function() main.pnlTop.Top < 0, 10)

        Ui(Sub() main.Player.Stop())
        Dim protectedPlay = main.pnlChannels.Controls.OfType(Of Label)().First(Function(l) l.Text = "Business Desk")
        Open(protectedPlay)
        Dim dialog = WaitForForm(Of frmPassword)()
        Ui(Sub() dialog.bttCancel.PerformClick())
        Assert.False(main.Player.IsPlaying)

        Open(protectedPlay)
        dialog = WaitForForm(Of frmPassword)()
        Ui(Sub() dialog.txtPassword.Text = "0000")
        Dim refused As IAsyncResult = Open(dialog.bttOk)
        Assert.Equal("Invalid Password !!", CloseMessageBox())
        WaitUntil(Function() refused.IsCompleted)
        Ui(Sub() dialog.txtPassword.Text = " 1234 ")
        Ui(Sub() dialog.bttOk.PerformClick())
        WaitUntil(Function() main.Player.IsPlaying)
        Assert.Equal("http://stream.tvportal.example/live/103.m3u8", main.Player.Text)
    End Sub

    <Fact>
    Public Sub FavouritesSwapTheIconAndAreKeptPerDivision()
        Dim main = EnterMain()
        For Each division In {"LIVE", "VOD"}
            If division = "VOD" Then Ui(Sub() main.bttVod.PerformClick())
            Click(main.pnlCats.Controls.OfType(Of Label)().First())
            Dim caption As String = If(division = "LIVE", "World News", "Night Run")
            Dim id As String = If(division = "LIVE", "102", "502")
            Core.FavoriteDel(id, division)
            Click(TileButton(main, caption, "Favorite"))
            Assert.Equal(&HE0B020, Colour(TileButton(main, caption, "Favorite").Image))
            Assert.Equal(id, If(division = "LIVE", RegKey.FavoriteLive(id), RegKey.FavoriteVOD(id)))
            Click(main.pnlCats.Controls.OfType(Of Label)().First())
            Assert.Equal(&HE0B020, Colour(TileButton(main, caption, "Favorite").Image))
            Click(TileButton(main, caption, "Favorite"))
            Assert.Equal(&H707070, Colour(TileButton(main, caption, "Favorite").Image))
            Assert.False(Core.InFavorite(id, division))
        Next
    End Sub

    <Fact>
    Public Sub VolumeBarSetsTheSystemVolumeAndHides()
        Dim main = EnterMain()
        Ui(Sub() main.bttSound.PerformClick())
        Assert.True(main.SoundBar.Visible)
        Ui(Sub() main.SoundBar.Value = 40)
        Assert.Equal("40", File.ReadAllLines("/tmp/galdeno-mixer.txt")(0))
        Ui(Sub() main.SoundBar.Value = 0)
        Assert.Equal("0", File.ReadAllLines("/tmp/galdeno-mixer.txt")(0))
        Assert.Equal(&HA03030, Colour(main.bttSound.BackgroundImage))
        Ui(Sub() GetType(Control).GetMethod("OnMouseLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.SoundBar, {EventArgs.Empty}))
        WaitUntil(Function() Not main.SoundBar.Visible, 5)
    End Sub

    <Fact>
    Public Sub VodButtonsDriveThePlayer()
        Dim main = EnterMain()
        Ui(Sub() main.bttVod.PerformClick())
        Click(main.pnlCats.Controls.OfType(Of Label)().First())
        Click(TileButton(main, "Fast Road", "Play"))
        Assert.Equal("http://stream.tvportal.example/vod/501.mp4", main.Player.Text)
        Ui(Sub() main.bttVODPause.PerformClick())
        Assert.False(main.Player.IsPlaying)
        Ui(Sub() main.bttVODPlay.PerformClick())
        Assert.True(main.Player.IsPlaying)
        Ui(Sub() main.bttVODStop.PerformClick())
        Assert.False(main.Player.IsPlaying)
    End Sub

    <Fact>
    Public Sub FullScreenToggles()
        Dim main = EnterMain()
        Ui(Sub() main.bttFullScreen.PerformClick())
        Assert.Equal(FormBorderStyle.Sizable, main.FormBorderStyle)
        Assert.Equal(FormWindowState.Normal, main.WindowState)
        Ui(Sub() main.bttFullScreen.PerformClick())
        Assert.Equal(FormBorderStyle.None, main.FormBorderStyle)
    End Sub

    <Fact>
    Public Sub BackGoesFromThePlayerToTheTilesThenToTheActivation()
        Dim main = EnterMain()
        Click(TileButton(main, "News One", "Play"))
        Ui(Sub() main.bttBack.PerformClick())
        Assert.False(main.Player.Visible OrElse main.Player.IsPlaying)
        Assert.True(main.flpnlList.Visible)
        Ui(Sub() main.bttBack.PerformClick())
        Assert.False(main.Visible)
        WaitForForm(Of frmActivate)()
    End Sub

    <Fact>
    Public Sub SettingsShowTheAccountAndApplyTheChosenBackground()
        Dim main = EnterMain()
        Core.LastLoginMessage = "Valid until tomorrow"
        Dim shown As IAsyncResult = Open(main.bttSettings)
        Dim settings = WaitForForm(Of frmSettings)()
        Assert.Equal(RegKey.PINCode, settings.lblPINCode.Text)
        Assert.Equal(Core.Serial_Number, settings.lblSerial.Text)
        Assert.Equal(Core.getMacAddress(), settings.lblMac.Text)
        Assert.Equal("Valid until tomorrow", settings.lblExpiry.Text)
        Ui(Sub() settings.ListBox1.SelectedIndex = 1)
        Assert.True(settings.FlowLayoutPanel1.Visible)
        Dim choices = settings.FlowLayoutPanel1.Controls.OfType(Of RadioButton)().ToList()
        Assert.Equal(2, choices.Count)
        Click(choices.First(Function(c) CStr(c.Tag).EndsWith("002.png")))
        Assert.EndsWith("002.png", RegKey.BGImage)
        Assert.Equal(&H302010, Colour(settings.BackgroundImage))
        Assert.Equal(&H302010, Colour(main.BackgroundImage))
        Ui(Sub() settings.Close())
        ' Shown again, it lists each background once.
        WaitUntil(Function() shown.IsCompleted)
        shown = Open(main.bttSettings)
        settings = WaitForForm(Of frmSettings)()
        Assert.Equal(2, settings.FlowLayoutPanel1.Controls.Count)
        Ui(Sub() settings.Close())
        WaitUntil(Function() shown.IsCompleted)
        RegKey.BGImage = ""
    End Sub

    <Fact>
    Public Sub RefusedReLoginClosesTheMainWindowAndShowsTheActivation()
        Dim main = EnterMain()
        Click(TileButton(main, "News One", "Play"))
        Ui(Sub() main.Timer1.Interval = 200)
        WaitUntil(Function() main.IsDisposed)
        Assert.False(main.Player.IsPlaying)
        WaitForForm(Of frmActivate)()
        Assert.StartsWith("Activation refused", Core.LastLoginMessage)
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        Dim main = EnterMain()
        Ui(Sub() main.bttExit.PerformClick())
        Assert.True(Ended())
    End Sub
End Class
