' Main window of a live TV and video-on-demand browser: it lists the categories of the current
' division, builds a tile and a name label for each item in a chosen category, and plays the
' chosen item's URL in an embedded VLC control. CurList points at Lists (live) or Lists2 (VOD);
' CurList(0) holds categories and CurList(1) holds items, and each item is matched to a category
' through its division's category field. Control runs from a division button to DrawCats, then
' from a category click or combo pick to CatLink_Click, which builds the tiles and starts
' bgwLoadImages to fill their pictures in the background. Play and channel clicks check an item's
' password once per session, then pass its URL to the player, and Timer2 later widens the player
' over the form. Timer1 reruns the PIN activation in the background and returns to the activation
' window when the answer's status is not "100".
Imports Vlc.DotNet.Forms
Imports System.IO

Public Class frmMain
    ''' <summary>
    ''' Id of the category whose tiles are shown; set in CatLink_Click and read by both play
    ''' handlers and LogoRunState to pick items from CurList(1).
    ''' </summary>
    Dim CurCatID As String
    ''' <summary>
    ''' Caption of the item last chosen for playback; used to mark its name label black in the
    ''' channel strip.
    ''' </summary>
    Dim CurChanName As String
    ''' <summary>
    ''' "LIVE" or "VOD"; every lookup picks its field names from it
    ''' (tv_categories/tv_category_id/streaming_url/icon_url against
    ''' vod_category/vod_category_id/v_url/poster_url).
    ''' </summary>
    Dim CurDiv As String
    Dim DontChange As Boolean = False
    Dim AnimateTo As String

    Private Sub Player_VlcLibDirectoryNeeded(sender As Object, e As Vlc.DotNet.Forms.VlcLibDirectoryNeededEventArgs) Handles Player.VlcLibDirectoryNeeded
        ' Vlc.DotNet raises this to locate the native libvlc files, which are looked for in
        ' lib\vlc under the application folder.
        e.VlcLibDirectory = New DirectoryInfo(Application.StartupPath & "\lib\vlc\")
    End Sub
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

        ' The slider and the Sound object start at the same level, so the bar shows the real
        ' volume before any user change.
        SoundBar.Value = 50
        snd.SetVolume(50)


        ' The player is laid over the tile list with the same bounds and anchoring and stays
        ' hidden until something is played, so the two swap places by visibility alone.
        Player.Capture = True
        Player.Size = flpnlList.Size
        Player.Location = flpnlList.Location
        Player.Anchor = flpnlList.Anchor
        Player.Visible = False
        Me.Controls.Add(Player)

        Dim ImagePath As String = RegKey.BGImage

        ' A background path from the registry is used only when it is set and the file exists;
        ' otherwise the bundled images\bg\001.png is used if present, and when neither exists the
        ' form keeps its designer background.
        If RegKey.BGImage <> "" Then
            If File.Exists(ImagePath) Then
                Me.BackgroundImage = Core.ImageFromFile(ImagePath)
            Else
                If File.Exists(Application.StartupPath & "\images\bg\001.png") Then
                    Me.BackgroundImage = Core.ImageFromFile(Application.StartupPath & "\images\bg\001.png")
                End If
            End If
        Else
            If File.Exists(Application.StartupPath & "\images\bg\001.png") Then
                Me.BackgroundImage = Core.ImageFromFile(Application.StartupPath & "\images\bg\001.png")
            End If
        End If

        Call LayoutCategory()
        Timer1.Enabled = True

        ' bttFullScreen_Click toggles, so the window ends up in the mode opposite to its designer
        ' border style.
        Call bttFullScreen_Click(bttFullScreen, New EventArgs)
        ' Draws the live categories; DontChange is still False here, so the call is not skipped.
        Call bttLive_Click(bttLive, New EventArgs)

        ' Selecting the first entry raises cmbCats_SelectedIndexChanged, which finds the category
        ' label with the same caption and calls CatLink_Click, so the first category's tiles load
        ' at start-up.
        cmbCats.SelectedIndex = 0

    End Sub
    Private Sub bttLive_Click(sender As Object, e As EventArgs) Handles bttLive.Click
        If DontChange Then Exit Sub
        ' Clearing this makes a password-protected item ask again after a division change.
        SessionPasswordDone = False
        ' The player is stopped only when leaving VOD; switching from live to live leaves it
        ' running.
        If CurDiv = "VOD" Then Player.Stop()
        CurDiv = "LIVE"
        CurList = Lists
        pnlLeftTitle.BackgroundImage = My.Resources.Resources.live_left01
        bttVODPause.Visible = False
        bttVODPlay.Visible = False
        bttVODStop.Visible = False
        DrawCats()
    End Sub
    ''' <summary>
    ''' Resets the view to the category list and rebuilds one label per category of CurList(0),
    ''' filling cmbCats and lstCatIDs in the same order so an index in one matches the other. It is
    ''' called by both division buttons after they set CurDiv and CurList.
    ''' </summary>
    Public Sub DrawCats()
        Player.Visible = False
        flpnlList.Visible = True
        pnlCats.Visible = True
        pnlChannels.Visible = False
        cmbCats.Visible = False
        pnlCats.SuspendLayout()
        pnlChannels.SuspendLayout()
        cmbCats.SuspendLayout()
        flpnlList.SuspendLayout()
        ' Old labels and tiles are disposed before Clear, because Clear only detaches controls and
        ' leaves their handles alive.
        DisposeChildren(pnlCats, pnlChannels, flpnlList)
        pnlCats.Controls.Clear()
        pnlChannels.Controls.Clear()
        flpnlList.Controls.Clear()
        cmbCats.Items.Clear()
        lstCatIDs.Items.Clear()
        lstChanIDs.Items.Clear()
        lblTitle.Text = ""
        cmbCats.MaxDropDownItems = 5

        For Each Category As Object In CurList(0)
            cmbCats.Items.Add(Category("caption"))
            lstCatIDs.Items.Add(Category("id"))

            Dim Link As New Label
            Link.Text = Category("caption")
            Link.TextAlign = ContentAlignment.MiddleCenter
            Link.ForeColor = Color.White
            Link.BackColor = Color.Transparent
            Link.Font = New Font("Microsoft Sans Serif", 14, FontStyle.Regular)
            Link.AutoSize = False
            Link.Width = pnlCats.Width - 25
            Link.Height = 40
            Link.Anchor = AnchorStyles.None
            ' The tag has the form "L, id"; CatLink_Click splits it on the comma and trims index 1
            ' to get the id back, e.g. "L, 7" gives " 7" and then "7".
            Link.Tag = "L, " & Category("id")
            pnlCats.Controls.Add(Link)
            AddHandler Link.Click, AddressOf CatLink_Click
            AddHandler Link.MouseLeave, AddressOf Link_MouseLeave
            AddHandler Link.MouseEnter, AddressOf Link_MouseEnter
        Next

        pnlCats.ResumeLayout()
        pnlChannels.ResumeLayout()
        cmbCats.ResumeLayout()
        flpnlList.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Disposes the controls in these panels, which takes them out and lets their window handles go.
    ''' </summary>
    Private Sub DisposeChildren(ParamArray Panels() As Control)
        ' ToArray takes a copy first, because disposing a WinForms control removes it from its
        ' parent's Controls collection, which would otherwise change the collection under the
        ' loop.
        For Each Old As Control In Panels.SelectMany(Function(p) p.Controls.Cast(Of Control)).ToArray()
            Old.Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Builds the tiles and name labels for one category, then starts the logo run. The sender must
    ''' be a category label whose Tag holds "L, id". It is reached from a category click and from
    ''' cmbCats_SelectedIndexChanged.
    ''' </summary>
    Private Sub CatLink_Click(sender As Object, e As EventArgs)
        If DontChange Then Exit Sub
        Player.Stop()
        SessionPasswordDone = False
        ' Setting cmbCats.Text below raises SelectedIndexChanged. This flag stops that handler
        ' from calling back into this method, and it is cleared again once the tiles are built.
        ' Until then, a category or division clicked while the build lets events through is not
        ' taken either.
        DontChange = True


        ' CancelAsync only asks; the worker sees it at its next tile, and RunWorkerCompleted
        ' decides whether a new run starts.
        If bgwLoadImages.IsBusy Then bgwLoadImages.CancelAsync()

        If Player.Visible Then
            Player.Visible = False
            flpnlList.Visible = True
            Player.Stop()
        End If

        Dim Link As Label
        Link = sender
        Dim CatData() As String = Link.Tag.ToString.Split(",")
        ' Black marks the selected label across all handlers; every other label is reset before
        ' the clicked one is marked.
        For Each lbl As Control In pnlCats.Controls
            DirectCast(lbl, Label).BackColor = Color.Transparent
        Next
        Link.BackColor = Color.Black
        ' lstCatIDs and the combo box are moved to the clicked category so the hidden lists agree
        ' with the labels.
        lstCatIDs.Text = CatData(1).Trim
        Me.cmbCats.Text = Link.Text
        lblLoading.Text = "Loading channels name ..."
        lblLoading.Visible = True
        PBar.Visible = True

        'Count the channels in the category
        Dim NTags As Integer = 0
        ' The first pass only counts the items of this category so the tile array and the progress
        ' bar can be sized before any control is made; e.g. 12 matches give a bar maximum of 13.
        For Each Data As Object In CurList(1)
            If CurDiv = "LIVE" Then
                If Data("tv_categories")(0)("tv_category_id") = CatData(1).Trim Then NTags += 1
            Else
                If Data("vod_category")(0)("vod_category_id") = CatData(1).Trim Then NTags += 1
            End If
        Next

        'Actual allocation 
        Dim cntr As Integer = 0
        ' VB declares the upper bound here, so the array has NTags + 1 slots; the second pass
        ' fills slots 0 to NTags - 1 in the same order as the count.
        Dim Ctrl(NTags) As Control

        PBar.Maximum = NTags + 1
        PBar.Step = 1
        PBar.Value = 0

        CurCatID = CatData(1).Trim

        ' Layout is suspended and the list hidden while the tiles are built, so the panel lays out
        ' once when all tiles are added together by AddRange.
        flpnlList.SuspendLayout()
        flpnlList.Visible = False
        lstChanIDs.SuspendLayout()
        pnlChannels.SuspendLayout()

        DisposeChildren(flpnlList, pnlChannels)
        flpnlList.Controls.Clear()
        lstChanIDs.Items.Clear()
        pnlChannels.Controls.Clear()
        lblTitle.Text = Link.Text
        Dim CatTag As String = ""
        Dim CatID As String = ""


        For Each Data As Object In CurList(1)
            ' Keeps the window painting while many tiles are built; other queued events can also
            ' run here, but DontChange keeps clicks on categories and divisions out.
            Application.DoEvents()
            If CurDiv = "LIVE" Then
                CatTag = "tv_categories"
                CatID = "tv_category_id"
            Else
                CatTag = "vod_category"
                CatID = "vod_category_id"
            End If

            ' The comparison is late-bound on the item's dictionary-like data, matching the same
            ' category test used in the counting pass.
            If Data(CatTag)(0)(CatID) = CatData(1).Trim Then
                ' Guarded so the bar cannot pass its maximum of NTags + 1.
                If PBar.Value < PBar.Maximum Then PBar.Value = PBar.Value + 1
                lstChanIDs.Items.Add(Data("id"))

                Dim Link2 As New Label
                Link2.Text = Data("caption")
                Link2.TextAlign = ContentAlignment.MiddleCenter
                Link2.ForeColor = Color.Yellow
                Link2.BackColor = Color.Transparent
                Link2.Font = New Font("Microsoft Sans Serif", 14, FontStyle.Regular)
                Link2.AutoSize = False
                ' The name labels take the width of the category panel, not of the channel panel.
                Link2.Width = pnlCats.Width
                Link2.Height = 40
                Link2.Anchor = AnchorStyles.None
                ' The name label's Tag holds the stream URL; ChanLink_Click matches it against the
                ' item's URL field to find the item again.
                If CurDiv = "LIVE" Then
                    Link2.Tag = Data("streaming_url")
                Else
                    Link2.Tag = Data("v_url")
                End If
                pnlChannels.Controls.Add(Link2)
                AddHandler Link2.Click, AddressOf ChanLink_Click
                AddHandler Link2.MouseLeave, AddressOf Link_MouseLeave
                AddHandler Link2.MouseEnter, AddressOf Link_MouseEnter

                Dim pnlItem As New Panel
                Dim bttPlay As New Button
                Dim bttFavorite As New Button
                Dim pb As New PictureBox
                Dim lblItem As New Label


                pnlItem.BackgroundImage = My.Resources.Resources.livec_bg
                ' Each tile is 350 by 159: picture at the left (7,7, 178 by 105), Play and
                ' Favorite buttons stacked at x 194, and the caption docked along the bottom 40
                ' pixels high.
                pnlItem.Size = New Size(350, 159)
                pnlItem.Controls.Add(bttPlay)
                pnlItem.Controls.Add(bttFavorite)
                pnlItem.Controls.Add(pb)
                pnlItem.Controls.Add(lblItem)

                With bttPlay
                    .FlatStyle = FlatStyle.Flat
                    .FlatAppearance.MouseDownBackColor = Color.RoyalBlue
                    .FlatAppearance.MouseOverBackColor = Color.SteelBlue
                    .Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold)
                    .ForeColor = Color.White
                    .Image = My.Resources.Resources.livec_play
                    .ImageAlign = ContentAlignment.MiddleLeft
                    .Text = "Play"
                    If CurDiv = "LIVE" Then
                        ' The Play button also carries the URL, which bttPlay_Click compares to
                        ' find the item and then plays.
                        .Tag = Data("streaming_url")
                    Else
                        .Tag = Data("v_url")
                    End If
                    .Size = New Size(144, 44)
                    .Location = New Point(194, 15)
                End With

                With bttFavorite
                    .FlatStyle = FlatStyle.Flat
                    .FlatAppearance.MouseDownBackColor = Color.RoyalBlue
                    .FlatAppearance.MouseOverBackColor = Color.SteelBlue
                    .Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold)
                    .ForeColor = Color.White
                    ' The favorite image is chosen once from Core.InFavorite; bttFavorite_Click
                    ' swaps it afterwards.
                    If Core.InFavorite(Data("id"), CurDiv) Then
                        .Image = My.Resources.Resources.livec_favourite1
                    Else
                        .Image = My.Resources.Resources.livec_favourite
                    End If

                    .ImageAlign = ContentAlignment.MiddleLeft
                    .Text = "Favorite"
                    .Tag = Data("id")
                    .Size = New Size(144, 44)
                    .Location = New Point(194, 65)
                End With

                With pb
                    .Location = New Point(7, 7)
                    .Size = New Size(178, 105)
                    .SizeMode = PictureBoxSizeMode.StretchImage
                    ' The picture's Tag is the item id, which is how the logo worker finds the
                    ' item whose image goes in this box.
                    .Tag = Data("id")
                End With

                With lblItem
                    .Text = Data("caption")
                    .Height = 40
                    .Dock = DockStyle.Bottom
                    .Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold)
                    .ForeColor = Color.White
                End With

                AddHandler bttPlay.Click, AddressOf bttPlay_Click
                AddHandler bttFavorite.Click, AddressOf bttFavorite_Click

                Ctrl(cntr) = pnlItem
                cntr = cntr + 1
            End If
        Next

        flpnlList.Controls.AddRange(Ctrl)


        flpnlList.ResumeLayout()
        lstChanIDs.ResumeLayout()
        pnlChannels.ResumeLayout()

        flpnlList.Visible = True
        lblLoading.Text = "Loading channels logos .. please wait"
        lblLoading.Visible = True
        PBar.Visible = True
        ' The bar is reused for the logo run, now one step per item, e.g. 12 items give a maximum
        ' of 12 stepped by bgwLoadImages_ProgressChanged.
        PBar.Maximum = lstChanIDs.Items.Count
        PBar.Step = 1
        PBar.Value = 0
        ' Clearing the flag here, after the tiles exist, lets RunWorkerCompleted restart a
        ' cancelled run, and lets category and division clicks through again.
        DontChange = False
        ' If the earlier logo run, cancelled above, is still busy, it starts again for these tiles
        ' when it ends.
        If Not bgwLoadImages.IsBusy Then
            bgwLoadImages.RunWorkerAsync(LogoRunState())
        End If
    End Sub
    Private Sub bttVod_Click(sender As Object, e As EventArgs) Handles bttVod.Click
        If DontChange Then Exit Sub
        ' The movie catalogue comes after this window opens (bgwRun2), or an error text in its place.
        If Lists2(0) Is Nothing OrElse TypeOf Lists2(0) Is String Then Exit Sub
        SessionPasswordDone = False
        If CurDiv = "LIVE" Then Player.Stop()
        CurDiv = "VOD"
        ' From here DrawCats and every lookup use the movie catalogue, with its vod_ field names
        ' chosen through CurDiv.
        CurList = Lists2
        pnlLeftTitle.BackgroundImage = My.Resources.Resources.vod_left01
        bttVODPause.Visible = True
        bttVODPlay.Visible = True
        bttVODStop.Visible = True
        DrawCats()
    End Sub
    Private Sub bttExit_Click(sender As Object, e As EventArgs) Handles bttExit.Click
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Toggles between a borderless maximized window and a sizable normal one, switching the button
    ''' image to match; layout is suspended so the border and state changes are laid out once.
    ''' </summary>
    Private Sub bttFullScreen_Click(sender As Object, e As EventArgs) Handles bttFullScreen.Click
        Me.SuspendLayout()
        Me.ResizeRedraw = False
        If Me.FormBorderStyle = FormBorderStyle.None Then
            Me.MaximizeBox = True
            Me.MinimizeBox = True
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            Me.WindowState = FormWindowState.Normal
            bttFullScreen.BackgroundImage = My.Resources.Resources.full_screen1
        Else
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            Me.WindowState = FormWindowState.Maximized
            bttFullScreen.BackgroundImage = My.Resources.Resources.restore
        End If
        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Plays the item whose URL is on the clicked tile's Play button and switches the view from
    ''' tiles to the player with the channel strip and category combo shown.
    ''' </summary>
    Private Sub bttPlay_Click(sender As Object, e As EventArgs)
        LayoutChannels()
        AnimateTo = "PLAYER"
        pnlCats.Visible = False
        flpnlList.Visible = False
        pnlChannels.Visible = True
        Player.Visible = True
        cmbCats.Visible = True
        Dim bttPlay As Button
        bttPlay = sender


        ' Every channel label is reset before the one for the chosen item is marked black below.
        For Each lbl As Control In pnlChannels.Controls
            DirectCast(lbl, Label).BackColor = Color.Transparent
        Next

        Dim CatTag As String = ""
        Dim CatID As String = ""
        Dim LinkTag As String = ""
        If CurDiv = "LIVE" Then
            CatTag = "tv_categories"
            CatID = "tv_category_id"
            LinkTag = "streaming_url"
        Else
            CatTag = "vod_category"
            CatID = "vod_category_id"
            LinkTag = "v_url"
        End If

        For Each Data As Object In CurList(1)
            ' An item is found by category and URL together; if none matches, CurChanName keeps
            ' its earlier value and the URL is still played.
            If Data(CatTag)(0)(CatID) = CurCatID Then
                If Data(LinkTag) = bttPlay.Tag Then
                    CurChanName = Data("caption")
                    ' ThePassword is cleared and, for a protected item, set to that item's
                    ' password before frmPassword opens; playback goes on only if
                    ' SessionPasswordDone is True once the dialog closes.
                    ThePassword = ""
                    If Data("password") <> "" Then
                        ' Once one password is accepted, later protected items in the same
                        ' category play without asking, until a category or division change clears
                        ' SessionPasswordDone.
                        If Not SessionPasswordDone Then
                            ThePassword = Data("password")
                            frmPassword.ShowDialog()
                            If Not SessionPasswordDone Then Exit Sub
                        End If
                    End If

                    Exit For
                End If
            End If
        Next

        For Each lb As Label In pnlChannels.Controls
            If lb.Text = CurChanName Then
                lb.BackColor = Color.Black
            End If
        Next


        Player.SetMedia(bttPlay.Tag, "")
        Player.Play()
        ' Starts the countdown after which Timer2_Tick hides the top bar and side panels and
        ' widens the player.
        Timer2.Enabled = True
        Player.Visible = True
        ' The tile list goes behind the player, which now covers the same area.
        flpnlList.SendToBack()
    End Sub
    ''' <summary>
    ''' Same lookup and password check as bttPlay_Click, started from a name label in the channel
    ''' strip; it passes an aspect-ratio option to VLC and does not start Timer2.
    ''' </summary>
    Private Sub ChanLink_Click(sender As Object, e As EventArgs)
        LayoutChannels()
        AnimateTo = "PLAYER"
        pnlCats.Visible = False
        flpnlList.Visible = False
        pnlChannels.Visible = True
        Player.Visible = True
        flpnlList.Visible = False
        cmbCats.Visible = True
        Dim Link2 As Label
        Link2 = sender

        For Each lbl As Control In pnlChannels.Controls
            DirectCast(lbl, Label).BackColor = Color.Transparent
        Next
        Link2.BackColor = Color.Black

        Dim CatTag As String = ""
        Dim CatID As String = ""
        Dim LinkTag As String = ""
        If CurDiv = "LIVE" Then
            CatTag = "tv_categories"
            CatID = "tv_category_id"
            LinkTag = "streaming_url"
        Else
            CatTag = "vod_category"
            CatID = "vod_category_id"
            LinkTag = "v_url"
        End If

        For Each Data As Object In CurList(1)
            If Data(CatTag)(0)(CatID) = CurCatID Then
                If Data(LinkTag) = Link2.Tag Then
                    CurChanName = Data("caption")
                    ThePassword = ""
                    If Data("password") <> "" Then
                        If Not SessionPasswordDone Then
                            ThePassword = Data("password")
                            frmPassword.ShowDialog()
                            If Not SessionPasswordDone Then Exit Sub
                        End If
                    End If
                    Exit For
                End If
            End If
        Next


        Player.Visible = True
        Player.SetMedia(Link2.Tag, "--aspect-ratio=1.7")
        Player.Play()
        flpnlList.SendToBack()
    End Sub
    ''' <summary>
    ''' The button's Tag holds the item id, and CurDiv keeps live and VOD favorites apart; the image
    ''' always follows the new state.
    ''' </summary>
    Private Sub bttFavorite_Click(sender As Object, e As EventArgs)
        Dim bttFavorite As Button
        bttFavorite = sender
        If Core.InFavorite(bttFavorite.Tag, CurDiv) Then
            Core.FavoriteDel(bttFavorite.Tag, CurDiv)
            bttFavorite.Image = My.Resources.Resources.livec_favourite
        Else
            Core.FavoriteAdd(bttFavorite.Tag, CurDiv)
            bttFavorite.Image = My.Resources.Resources.livec_favourite1
        End If
    End Sub
    Private Sub frmMain_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Application.Exit()
    End Sub
    Private Sub frmMain_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' Applies to drawing done through this form's Paint handler.
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed
    End Sub
    Private Sub bttBack_MouseLeave(sender As Object, e As EventArgs) Handles bttBack.MouseLeave
        bttBack.BackgroundImage = My.Resources.Resources.back02
    End Sub
    Public Sub LayoutCategory()

    End Sub
    Public Sub LayoutChannels()

    End Sub
    Dim snd As New Sound

    ''' <summary>
    ''' The tile panels, items, category and division that a logo run works on, taken on the UI
    ''' thread, which clears and replaces its own while the run goes on.
    ''' </summary>
    Private Function LogoRunState() As Object()
        ' The tile list is copied to an array here, on the UI thread, so the worker loops over a
        ' fixed set even after CatLink_Click clears flpnlList.
        Return New Object() {flpnlList.Controls.Cast(Of Control).ToArray(), CurList(1), CurCatID, CurDiv}
    End Function

    ''' <summary>
    ''' Runs on the worker thread. For each tile panel handed in (LogoRunState), it finds the
    ''' PictureBox whose Tag equals an item id in that category and loads the icon (live) or poster
    ''' (VOD) for it, until the run is cancelled.
    ''' </summary>
    Private Sub bgwLoadImages_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwLoadImages.DoWork
        Dim Data As Object
        Dim FoundLogo As String = ""
        Dim PictureDone As Boolean = False
        Dim CatTag As String = ""
        Dim CatID As String = ""
        Dim FieldTag As String = ""
        ' The run reads only these four values, never CurCatID or CurDiv directly, so a new
        ' category chosen during the run does not change what it matches.
        Dim Tiles() As Control = e.Argument(0), Items As Object = e.Argument(1), RunCatID As String = e.Argument(2), RunDiv As String = e.Argument(3)
        If RunDiv = "LIVE" Then
            CatTag = "tv_categories"
            CatID = "tv_category_id"
            FieldTag = "icon_url"
        Else
            CatTag = "vod_category"
            CatID = "vod_category_id"
            FieldTag = "poster_url"
        End If


        For Each ctrl As Control In Tiles
            ' CatLink_Click cancels the run before it replaces the tiles.
            If bgwLoadImages.CancellationPending Then Exit For
            If TypeOf ctrl Is Panel Then
                PictureDone = False
                For Each Child As Control In ctrl.Controls
                    If TypeOf Child Is PictureBox Then
                        For Each Data In Items
                            If Data(CatTag)(0)(CatID) = RunCatID Then
                                ' The tile's PictureBox Tag was set to the item id when the tile
                                ' was built.
                                If Data("id") = Child.Tag Then

                                    Call Core.LoadImage(Child, Data(FieldTag), RunDiv, Data("id"), False)
                                    PictureDone = True
                                    ' Each found picture reports one step; the value itself is
                                    ' ignored by the progress handler.
                                    bgwLoadImages.ReportProgress(1)
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                    ' Only one picture per tile is filled, so the scan of that tile's children
                    ' stops once it is done.
                    If PictureDone Then Exit For
                Next
            End If
        Next
        ' Also when the cancel came after the last tile, so that the new tiles get a run.
        e.Cancel = bgwLoadImages.CancellationPending

    End Sub

    Private Sub bgwLoadImages_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwLoadImages.ProgressChanged
        ' One step per ReportProgress(1) call from DoWork. A cancelled run may still report after
        ' the bar was set for fewer tiles.
        If PBar.Value < PBar.Maximum Then PBar.Value += 1
    End Sub

    Private Sub bgwLoadImages_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwLoadImages.RunWorkerCompleted
        ' A run cancelled by CatLink_Click starts again for the tiles it built, unless a build is
        ' still under way (that build starts its own run).
        If e.Cancelled AndAlso Not DontChange Then
            bgwLoadImages.RunWorkerAsync(LogoRunState())
            Exit Sub
        End If
        PBar.Visible = False
        lblLoading.Visible = False
    End Sub

    Private Sub cmbCats_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCats.SelectedIndexChanged
        ' Moving through the combo restarts the hide timer while something plays, so the controls
        ' slide away again.
        If Player.IsPlaying Then Timer2.Enabled = True
        If DontChange Then Exit Sub
        ' The category is chosen by caption text, not by id, so the label whose text equals the
        ' combo text is the one loaded.
        For Each Link As Label In pnlCats.Controls
            If Link.Text = Me.cmbCats.Text Then
                Link.BackColor = Color.Black
                Call CatLink_Click(Link, New EventArgs)
            Else
                Link.BackColor = Color.Transparent
            End If
        Next
    End Sub

    Private Sub bttBack_Click(sender As Object, e As EventArgs) Handles bttBack.Click
        ' With the player shown, Back returns to the tile view and puts the player back over the
        ' list's bounds; with the tiles shown it hides this form and opens the activation window.
        If Player.Visible Then
            Player.Visible = False
            Player.Size = flpnlList.Size
            Player.Location = flpnlList.Location
            pnlCats.Visible = True
            flpnlList.Visible = True
            pnlChannels.Visible = False
            cmbCats.Visible = False
            Player.Stop()
        Else
            Me.Hide()
            frmActivate.Show()
        End If
    End Sub

    Private Sub bttBack_MouseEnter(sender As Object, e As EventArgs) Handles bttBack.MouseEnter
        bttBack.BackgroundImage = My.Resources.Resources.back01
    End Sub

    Private Sub Link_MouseEnter(sender As Object, e As EventArgs)
        Dim Link As Label = sender
        ' Black marks the selected label, so hovering tints only unselected ones; entering a label
        ' also stops the hide timer so the panels stay while the mouse is on them.
        If Link.BackColor <> Color.Black Then Link.BackColor = Color.Chocolate
        Timer2.Enabled = False
    End Sub

    Private Sub Link_MouseLeave(sender As Object, e As EventArgs)
        Dim Link As Label = sender
        If Link.BackColor <> Color.Black Then Link.BackColor = Color.Transparent
        ' The hide timer restarts only while something plays, so the panels never slide away over
        ' an idle view.
        If Player.IsPlaying Then Timer2.Enabled = True
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' A new activation check starts only when the previous one has finished, so checks never
        ' overlap.
        If Not bgwReLogin.IsBusy Then bgwReLogin.RunWorkerAsync()
    End Sub
    Private Sub bgwReLogin_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwReLogin.DoWork
        Core.GenerateActivateURL()
        ' GenerateActivateURL runs first so that ActivatePIN uses the fresh URL.
        e.Result = Core.ActivatePIN()
    End Sub

    Private Sub bgwReLogin_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwReLogin.RunWorkerCompleted
        ' The message is stored even on success; any status other than "100" stops playback, shows
        ' the activation window and disposes this form.
        Dim r As clsHttpResponse = e.Result
        Core.LastLoginMessage = r.Message
        If r.Status <> "100" Then
            If Player.IsPlaying Then Player.Stop()
            frmActivate.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub bttSettings_Click(sender As Object, e As EventArgs) Handles bttSettings.Click
        frmSettings.ShowDialog()
    End Sub

    Private Sub bttSound_Click(sender As Object, e As EventArgs) Handles bttSound.Click
        SoundBar.Visible = Not SoundBar.Visible

        ' The slider is placed 10 pixels right of the sound button's left edge and 10 pixels below
        ' a point one button height from the top.
        SoundBar.Left = bttSound.Left + 10
        SoundBar.Top = bttSound.Height + 10
    End Sub

    Private Sub SoundBar_ValueChanged(sender As Object, e As EventArgs) Handles SoundBar.ValueChanged
        snd.SetVolume(SoundBar.Value)
        ' A value of 0 shows the mute icon; every other value shows the sound icon.
        If SoundBar.Value = 0 Then
            bttSound.BackgroundImage = My.Resources.Resources.mute
        Else
            bttSound.BackgroundImage = My.Resources.Resources.sound
        End If
    End Sub

    Private Sub SoundBar_Scroll(sender As Object, e As EventArgs) Handles SoundBar.Scroll
        ' Same as SoundBar_ValueChanged, so the volume and icon follow while dragging.
        snd.SetVolume(SoundBar.Value)
        If SoundBar.Value = 0 Then
            bttSound.BackgroundImage = My.Resources.Resources.mute
        Else
            bttSound.BackgroundImage = My.Resources.Resources.sound
        End If
    End Sub

    Private Sub bttVODStop_Click(sender As Object, e As EventArgs) Handles bttVODStop.Click
        Player.Stop()
    End Sub

    Private Sub bttVODPause_Click(sender As Object, e As EventArgs) Handles bttVODPause.Click
        Player.Pause()
    End Sub

    Private Sub bttVODPlay_Click(sender As Object, e As EventArgs) Handles bttVODPlay.Click
        Player.Play()
    End Sub

    Private Sub frmMain_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        SoundBar.Left = bttSound.Left + 10
        SoundBar.Top = bttSound.Height + 10
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' The top bar moves up so only 5 pixels stay visible, enough for pnlTop_MouseEnter to
        ' still fire; both side panels move fully off the left edge.
        pnlTop.Top = -pnlTop.Height + 5
        pnlChannels.Left = -pnlChannels.Width
        pnlCats.Left = -pnlCats.Width
        pnlTitle.Visible = False
        ' The player takes the whole form except a 10-pixel strip at the top, just below the
        ' visible edge of the top bar.
        Player.Left = 0
        Player.Top = 10
        Player.Height = Me.Height - 10
        Player.Width = Me.Width
        ' One-shot: the timer turns itself off, and only mouse-leave handlers, the combo and
        ' bttPlay_Click start it again.
        Timer2.Enabled = False

    End Sub

    Private Sub pnlTop_MouseEnter(sender As Object, e As EventArgs) Handles pnlTop.MouseEnter
        ' Undoes Timer2_Tick: the bars come back and the player shrinks to the tile list's bounds
        ' again.
        pnlTop.Top = 0
        pnlChannels.Left = 0
        pnlCats.Left = 0
        pnlTitle.Visible = True
        Player.Size = flpnlList.Size
        Player.Location = flpnlList.Location
        Player.Anchor = flpnlList.Anchor

        Timer2.Enabled = False
    End Sub
    Private Sub pnlTop_MouseLeave(sender As Object, e As EventArgs) Handles pnlTop.MouseLeave
        If Player.IsPlaying Then Timer2.Enabled = True
    End Sub
    Private Sub pnlChannels_MouseEnter(sender As Object, e As EventArgs) Handles pnlChannels.MouseEnter, pnlCats.MouseEnter
        Timer2.Enabled = False
    End Sub

    Private Sub pnlChannels_MouseLeave(sender As Object, e As EventArgs) Handles pnlChannels.MouseLeave, pnlCats.MouseLeave
        If Player.IsPlaying Then Timer2.Enabled = True
    End Sub

    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        ' Fires after the mouse leaves the slider, hiding it once; entering the slider again stops
        ' the timer first.
        SoundBar.Visible = False
        Timer3.Enabled = False
    End Sub

    Private Sub SoundBar_MouseLeave(sender As Object, e As EventArgs) Handles SoundBar.MouseLeave
        Timer3.Enabled = True
    End Sub

    Private Sub SoundBar_MouseEnter(sender As Object, e As EventArgs) Handles SoundBar.MouseEnter
        Timer3.Enabled = False
    End Sub

    Private Sub frmMain_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        Me.SuspendLayout()
        Me.ResizeRedraw = False

        ' During a drag-resize the tile list is hidden unless the player is shown, so the many
        ' tiles are not laid out at each step; ResizeEnd shows it again.
        If Not Player.Visible Then flpnlList.Visible = False
    End Sub

    Private Sub frmMain_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        If Not Player.Visible Then flpnlList.Visible = True

        Me.ResumeLayout()
    End Sub

    Private Sub pnlChannels_Paint(sender As Object, e As PaintEventArgs) Handles pnlChannels.Paint

    End Sub

    Private Sub pnlChannels_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlChannels.MouseMove
    End Sub

    Private Sub cmbCats_MouseMove(sender As Object, e As MouseEventArgs) Handles cmbCats.MouseMove
        If Player.IsPlaying Then Timer2.Enabled = True
    End Sub

    Private Sub frmMain_Invalidated(sender As Object, e As InvalidateEventArgs) Handles Me.Invalidated
    End Sub
End Class
