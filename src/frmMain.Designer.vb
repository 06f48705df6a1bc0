<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.bttVODPlay = New System.Windows.Forms.Button()
        Me.bttVODPause = New System.Windows.Forms.Button()
        Me.bttVODStop = New System.Windows.Forms.Button()
        Me.bttSound = New System.Windows.Forms.Button()
        Me.bttBack = New System.Windows.Forms.Button()
        Me.lstChanIDs = New System.Windows.Forms.ListBox()
        Me.lstCatIDs = New System.Windows.Forms.ListBox()
        Me.bttFullScreen = New System.Windows.Forms.Button()
        Me.bttSettings = New System.Windows.Forms.Button()
        Me.bttExit = New System.Windows.Forms.Button()
        Me.bttVod = New System.Windows.Forms.Button()
        Me.bttLive = New System.Windows.Forms.Button()
        Me.pnlLeftTitle = New System.Windows.Forms.Panel()
        Me.cmbCats = New System.Windows.Forms.ComboBox()
        Me.pnlChannels = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlCats = New System.Windows.Forms.FlowLayoutPanel()
        Me.flpnlList = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlTitle = New System.Windows.Forms.Panel()
        Me.lblLoading = New System.Windows.Forms.Label()
        Me.PBar = New System.Windows.Forms.ProgressBar()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.bgwLoadImages = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.bgwReLogin = New System.ComponentModel.BackgroundWorker()
        Me.Player = New Vlc.DotNet.Forms.VlcControl()
        Me.SoundBar = New System.Windows.Forms.TrackBar()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.pnlTop.SuspendLayout()
        Me.pnlLeftTitle.SuspendLayout()
        Me.pnlTitle.SuspendLayout()
        CType(Me.Player, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SoundBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        resources.ApplyResources(Me.pnlTop, "pnlTop")
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.bttVODPlay)
        Me.pnlTop.Controls.Add(Me.bttVODPause)
        Me.pnlTop.Controls.Add(Me.bttVODStop)
        Me.pnlTop.Controls.Add(Me.bttSound)
        Me.pnlTop.Controls.Add(Me.bttBack)
        Me.pnlTop.Controls.Add(Me.lstChanIDs)
        Me.pnlTop.Controls.Add(Me.lstCatIDs)
        Me.pnlTop.Controls.Add(Me.bttFullScreen)
        Me.pnlTop.Controls.Add(Me.bttSettings)
        Me.pnlTop.Controls.Add(Me.bttExit)
        Me.pnlTop.Controls.Add(Me.bttVod)
        Me.pnlTop.Controls.Add(Me.bttLive)
        Me.pnlTop.Name = "pnlTop"
        '
        'bttVODPlay
        '
        resources.ApplyResources(Me.bttVODPlay, "bttVODPlay")
        Me.bttVODPlay.BackgroundImage = My.Resources.Resources.play
        Me.bttVODPlay.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bttVODPlay.FlatAppearance.BorderSize = 0
        Me.bttVODPlay.FlatAppearance.MouseDownBackColor = System.Drawing.Color.RoyalBlue
        Me.bttVODPlay.FlatAppearance.MouseOverBackColor = System.Drawing.Color.RoyalBlue
        Me.bttVODPlay.ForeColor = System.Drawing.Color.SkyBlue
        Me.bttVODPlay.Name = "bttVODPlay"
        Me.bttVODPlay.UseVisualStyleBackColor = True
        '
        'bttVODPause
        '
        resources.ApplyResources(Me.bttVODPause, "bttVODPause")
        Me.bttVODPause.BackgroundImage = My.Resources.Resources.pause
        Me.bttVODPause.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bttVODPause.FlatAppearance.BorderSize = 0
        Me.bttVODPause.FlatAppearance.MouseDownBackColor = System.Drawing.Color.RoyalBlue
        Me.bttVODPause.FlatAppearance.MouseOverBackColor = System.Drawing.Color.RoyalBlue
        Me.bttVODPause.ForeColor = System.Drawing.Color.SkyBlue
        Me.bttVODPause.Name = "bttVODPause"
        Me.bttVODPause.UseVisualStyleBackColor = True
        '
        'bttVODStop
        '
        resources.ApplyResources(Me.bttVODStop, "bttVODStop")
        Me.bttVODStop.BackgroundImage = My.Resources.Resources._stop
        Me.bttVODStop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bttVODStop.FlatAppearance.BorderSize = 0
        Me.bttVODStop.FlatAppearance.MouseDownBackColor = System.Drawing.Color.RoyalBlue
        Me.bttVODStop.FlatAppearance.MouseOverBackColor = System.Drawing.Color.RoyalBlue
        Me.bttVODStop.ForeColor = System.Drawing.Color.SkyBlue
        Me.bttVODStop.Name = "bttVODStop"
        Me.bttVODStop.UseVisualStyleBackColor = True
        '
        'bttSound
        '
        resources.ApplyResources(Me.bttSound, "bttSound")
        Me.bttSound.BackgroundImage = My.Resources.Resources.sound
        Me.bttSound.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bttSound.FlatAppearance.BorderSize = 0
        Me.bttSound.FlatAppearance.MouseDownBackColor = System.Drawing.Color.RoyalBlue
        Me.bttSound.FlatAppearance.MouseOverBackColor = System.Drawing.Color.RoyalBlue
        Me.bttSound.ForeColor = System.Drawing.Color.SkyBlue
        Me.bttSound.Name = "bttSound"
        Me.bttSound.UseVisualStyleBackColor = True
        '
        'bttBack
        '
        resources.ApplyResources(Me.bttBack, "bttBack")
        Me.bttBack.BackColor = System.Drawing.Color.Transparent
        Me.bttBack.BackgroundImage = My.Resources.Resources.back02
        Me.bttBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bttBack.FlatAppearance.BorderSize = 0
        Me.bttBack.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.bttBack.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.bttBack.ForeColor = System.Drawing.Color.SkyBlue
        Me.bttBack.Name = "bttBack"
        Me.bttBack.UseVisualStyleBackColor = False
        '
        'lstChanIDs
        '
        Me.lstChanIDs.FormattingEnabled = True
        resources.ApplyResources(Me.lstChanIDs, "lstChanIDs")
        Me.lstChanIDs.Name = "lstChanIDs"
        '
        'lstCatIDs
        '
        Me.lstCatIDs.FormattingEnabled = True
        resources.ApplyResources(Me.lstCatIDs, "lstCatIDs")
        Me.lstCatIDs.Name = "lstCatIDs"
        '
        'bttFullScreen
        '
        resources.ApplyResources(Me.bttFullScreen, "bttFullScreen")
        Me.bttFullScreen.BackgroundImage = My.Resources.Resources.full_screen1
        Me.bttFullScreen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bttFullScreen.FlatAppearance.BorderSize = 0
        Me.bttFullScreen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.RoyalBlue
        Me.bttFullScreen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.RoyalBlue
        Me.bttFullScreen.ForeColor = System.Drawing.Color.SkyBlue
        Me.bttFullScreen.Name = "bttFullScreen"
        Me.bttFullScreen.UseVisualStyleBackColor = True
        '
        'bttSettings
        '
        resources.ApplyResources(Me.bttSettings, "bttSettings")
        Me.bttSettings.BackgroundImage = My.Resources.Resources.home_set_new
        Me.bttSettings.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bttSettings.FlatAppearance.BorderSize = 0
        Me.bttSettings.FlatAppearance.MouseDownBackColor = System.Drawing.Color.RoyalBlue
        Me.bttSettings.FlatAppearance.MouseOverBackColor = System.Drawing.Color.RoyalBlue
        Me.bttSettings.ForeColor = System.Drawing.Color.SkyBlue
        Me.bttSettings.Name = "bttSettings"
        Me.bttSettings.UseVisualStyleBackColor = True
        '
        'bttExit
        '
        resources.ApplyResources(Me.bttExit, "bttExit")
        Me.bttExit.BackgroundImage = My.Resources.Resources._exit
        Me.bttExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bttExit.FlatAppearance.BorderSize = 0
        Me.bttExit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.RoyalBlue
        Me.bttExit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.RoyalBlue
        Me.bttExit.ForeColor = System.Drawing.Color.SkyBlue
        Me.bttExit.Name = "bttExit"
        Me.bttExit.UseVisualStyleBackColor = True
        '
        'bttVod
        '
        Me.bttVod.BackgroundImage = My.Resources.Resources.home_vod_small
        resources.ApplyResources(Me.bttVod, "bttVod")
        Me.bttVod.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bttVod.FlatAppearance.BorderSize = 0
        Me.bttVod.FlatAppearance.MouseDownBackColor = System.Drawing.Color.RoyalBlue
        Me.bttVod.FlatAppearance.MouseOverBackColor = System.Drawing.Color.RoyalBlue
        Me.bttVod.ForeColor = System.Drawing.Color.SkyBlue
        Me.bttVod.Name = "bttVod"
        Me.bttVod.UseVisualStyleBackColor = True
        '
        'bttLive
        '
        Me.bttLive.BackgroundImage = My.Resources.Resources.home_live_small
        resources.ApplyResources(Me.bttLive, "bttLive")
        Me.bttLive.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bttLive.FlatAppearance.BorderSize = 0
        Me.bttLive.FlatAppearance.MouseDownBackColor = System.Drawing.Color.RoyalBlue
        Me.bttLive.FlatAppearance.MouseOverBackColor = System.Drawing.Color.RoyalBlue
        Me.bttLive.ForeColor = System.Drawing.Color.SkyBlue
        Me.bttLive.Name = "bttLive"
        Me.bttLive.UseVisualStyleBackColor = True
        '
        'pnlLeftTitle
        '
        Me.pnlLeftTitle.BackgroundImage = My.Resources.Resources.live_left01
        resources.ApplyResources(Me.pnlLeftTitle, "pnlLeftTitle")
        Me.pnlLeftTitle.Controls.Add(Me.cmbCats)
        Me.pnlLeftTitle.Name = "pnlLeftTitle"
        '
        'cmbCats
        '
        Me.cmbCats.BackColor = System.Drawing.Color.Black
        Me.cmbCats.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbCats, "cmbCats")
        Me.cmbCats.ForeColor = System.Drawing.Color.White
        Me.cmbCats.FormattingEnabled = True
        Me.cmbCats.Name = "cmbCats"
        '
        'pnlChannels
        '
        resources.ApplyResources(Me.pnlChannels, "pnlChannels")
        Me.pnlChannels.BackColor = System.Drawing.Color.Transparent
        Me.pnlChannels.BackgroundImage = My.Resources.Resources.leftbg
        Me.pnlChannels.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlChannels.Name = "pnlChannels"
        '
        'pnlCats
        '
        resources.ApplyResources(Me.pnlCats, "pnlCats")
        Me.pnlCats.BackColor = System.Drawing.Color.Transparent
        Me.pnlCats.BackgroundImage = My.Resources.Resources.leftbg
        Me.pnlCats.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlCats.Name = "pnlCats"
        '
        'flpnlList
        '
        resources.ApplyResources(Me.flpnlList, "flpnlList")
        Me.flpnlList.BackColor = System.Drawing.Color.Transparent
        Me.flpnlList.Name = "flpnlList"
        '
        'pnlTitle
        '
        resources.ApplyResources(Me.pnlTitle, "pnlTitle")
        Me.pnlTitle.BackgroundImage = My.Resources.Resources.titlebar
        Me.pnlTitle.Controls.Add(Me.lblLoading)
        Me.pnlTitle.Controls.Add(Me.PBar)
        Me.pnlTitle.Controls.Add(Me.lblTitle)
        Me.pnlTitle.Controls.Add(Me.pnlLeftTitle)
        Me.pnlTitle.Name = "pnlTitle"
        '
        'lblLoading
        '
        resources.ApplyResources(Me.lblLoading, "lblLoading")
        Me.lblLoading.BackColor = System.Drawing.Color.Transparent
        Me.lblLoading.ForeColor = System.Drawing.Color.White
        Me.lblLoading.Name = "lblLoading"
        '
        'PBar
        '
        resources.ApplyResources(Me.PBar, "PBar")
        Me.PBar.BackColor = System.Drawing.Color.Black
        Me.PBar.Name = "PBar"
        Me.PBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.lblTitle.Name = "lblTitle"
        '
        'bgwLoadImages
        '
        Me.bgwLoadImages.WorkerReportsProgress = True
        Me.bgwLoadImages.WorkerSupportsCancellation = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 300000
        '
        'bgwReLogin
        '
        '
        'Player
        '
        Me.Player.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Player, "Player")
        Me.Player.Name = "Player"
        Me.Player.VlcLibDirectory = Nothing
        Me.Player.VlcMediaplayerOptions = New String() {"--network-caching=3000", "--rotate-angle=180"}
        '
        'SoundBar
        '
        Me.SoundBar.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.SoundBar, "SoundBar")
        Me.SoundBar.LargeChange = 10
        Me.SoundBar.Maximum = 100
        Me.SoundBar.Name = "SoundBar"
        Me.SoundBar.TickFrequency = 5
        Me.SoundBar.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.SoundBar.Value = 10
        '
        'Timer2
        '
        Me.Timer2.Interval = 5000
        '
        'Timer3
        '
        Me.Timer3.Interval = 1000
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SoundBar)
        Me.Controls.Add(Me.Player)
        Me.Controls.Add(Me.pnlTitle)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlChannels)
        Me.Controls.Add(Me.pnlCats)
        Me.Controls.Add(Me.flpnlList)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.pnlTop.ResumeLayout(False)
        Me.pnlLeftTitle.ResumeLayout(False)
        Me.pnlTitle.ResumeLayout(False)
        Me.pnlTitle.PerformLayout()
        CType(Me.Player, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SoundBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bttVod As System.Windows.Forms.Button
    Friend WithEvents bttLive As System.Windows.Forms.Button
    Friend WithEvents pnlCats As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents bttExit As System.Windows.Forms.Button
    Friend WithEvents bttSettings As System.Windows.Forms.Button
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents bttFullScreen As System.Windows.Forms.Button
    Friend WithEvents flpnlList As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlLeftTitle As System.Windows.Forms.Panel
    Friend WithEvents cmbCats As System.Windows.Forms.ComboBox
    Friend WithEvents pnlChannels As FlowLayoutPanel
    Friend WithEvents lstCatIDs As System.Windows.Forms.ListBox
    Friend WithEvents lstChanIDs As System.Windows.Forms.ListBox
    Friend WithEvents pnlTitle As System.Windows.Forms.Panel
    Friend WithEvents bgwLoadImages As System.ComponentModel.BackgroundWorker
    Friend WithEvents bttBack As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents PBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents bgwReLogin As System.ComponentModel.BackgroundWorker
    Friend WithEvents Player As Vlc.DotNet.Forms.VlcControl
    Friend WithEvents bttSound As System.Windows.Forms.Button
    Friend WithEvents SoundBar As System.Windows.Forms.TrackBar
    Friend WithEvents bttVODPlay As System.Windows.Forms.Button
    Friend WithEvents bttVODPause As System.Windows.Forms.Button
    Friend WithEvents bttVODStop As System.Windows.Forms.Button
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
End Class
