' Runs the PIN activation screen. It loads the saved language and PIN from RegKey, then does all
' network work on background workers so the form stays responsive. bgwActivate checks the PIN:
' status "100" saves it and shows Reset and Enter, and any other status returns to PIN entry.
' Enter starts bgwRun to fetch the channel list. On success it opens frmMain, hides this form and
' starts bgwRun2 to fetch the movie list. Each worker sets Core.PIN_Code before building its URL
' and calling Core.
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports System.Drawing.Drawing2D
Public Class frmActivate
    Private Sub bttExit_Click(sender As Object, e As EventArgs) Handles bttExit.Click
        Application.Exit()
    End Sub

    Private Sub frmActivate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = Color.Transparent
        Dim cur_bitmap As Bitmap = Me.BackgroundImage

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' Any pixel matching the colour at (1,1) of the background image becomes see-through,
        ' which shapes the borderless window; a form with no BackgroundImage would fail here.
        Me.TransparencyKey = cur_bitmap.GetPixel(1, 1)
        bttReset.Location = New Point(369, 224)
        bttEnter.Location = New Point(509, 224)
        'Check Lang and PIN
        Dim LangName As String = RegKey.Lang
        txtPIN.Text = RegKey.PINCode
        ' An empty saved language falls back to English; setting SelectedItem also raises
        ' cmbLang_SelectedIndexChanged, which writes the choice back to RegKey.
        If LangName = "" Then
            cmbLang.SelectedItem = "English"
        Else
            cmbLang.SelectedItem = LangName
        End If
        lblMessage.Text = "Please enter PIN Cocde to activate your GaldeNo TV"
        LoadLocalization()

    End Sub

    Public Sub LoadLocalization()

    End Sub

    ''' <summary>
    ''' Locks input while a request runs; only bgwActivate_RunWorkerCompleted unlocks it, through
    ''' ShowResultLayout or ShowActivateLayout.
    ''' </summary>
    Public Sub ShowActivatingLayout()
        txtPIN.Enabled = False
        picLoading.Image = My.Resources.loadingw
        bttActivate.Enabled = False
        lblMessage.Visible = True
    End Sub
    ''' <summary>
    ''' The PIN box stays disabled, so the PIN sent by bttEnter_Click is the one just saved to
    ''' RegKey.
    ''' </summary>
    Public Sub ShowResultLayout()
        bttReset.Visible = True
        bttEnter.Visible = True
        picLoading.Image = Nothing
        txtPIN.Enabled = False
        bttActivate.Visible = False
    End Sub

    Public Sub ShowActivateLayout()
        picLoading.Image = Nothing
        bttReset.Visible = False
        bttEnter.Visible = False
        txtPIN.Enabled = True
        bttActivate.Enabled = True
        txtPIN.Visible = True
        bttActivate.Visible = True
        txtPIN.Focus()
    End Sub
    Private Sub bttActivate_Click(sender As Object, e As EventArgs) Handles bttActivate.Click
        ' The trimmed text is stored back, so the worker and the PIN later saved to RegKey both
        ' get it without spaces.
        txtPIN.Text = txtPIN.Text.Trim
        If txtPIN.Text.Trim <> "" Then
            lblMessage.Text = "Activating your account. Please wait ..."
            ShowActivatingLayout()
            'Use background for more faster
            bgwActivate.RunWorkerAsync(txtPIN.Text)

        Else
            lblMessage.Text = "Please enter PIN Cocde to activate your GaldeNo TV"
        End If

    End Sub

    Private Sub bttReset_Click(sender As Object, e As EventArgs) Handles bttReset.Click
        ' Restores the last PIN saved in RegKey rather than the text last typed.
        txtPIN.Text = RegKey.PINCode
        lblMessage.Text = "Please enter PIN Cocde to activate your GaldeNo TV"
        'Reset layout
        ShowActivateLayout()
    End Sub

    Private Sub bttEnter_Click(sender As Object, e As EventArgs) Handles bttEnter.Click
        ' Both buttons stay disabled while bgwRun is busy, because calling RunWorkerAsync on a
        ' busy BackgroundWorker throws; the completed handler re-enables them only on failure.
        bttEnter.Enabled = False
        bttReset.Enabled = False
        picLoading.Image = My.Resources.loadingw
        lblMessage.Text = "Getting things ready! Almost done ..."
        bgwRun.RunWorkerAsync(txtPIN.Text)

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        'Consider to auto run activate
        Timer1.Enabled = False
        ' The timer turns itself off first, so this automatic activation fires only once.
        bttActivate_Click(bttActivate, New EventArgs)

    End Sub

    Private Sub bgwActivate_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwActivate.DoWork
        ' The PIN submitted is handed in by bttActivate_Click, as a worker reads no control.
        Core.PIN_Code = e.Argument
        Core.GenerateActivateURL()
        e.Result = Core.ActivatePIN()


    End Sub

    Private Sub bgwActivate_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwActivate.RunWorkerCompleted
        Dim http As clsHttpResponse = e.Result
        ' Only the status text "100" counts as success; every other value shows the server message
        ' and lets the user try again.
        If http.Status = "100" Then
            'Yes, we in
            Core.LastLoginMessage = http.Message
            'Default function only show login information
            lblMessage.Text = http.Message
            RegKey.PINCode = txtPIN.Text
            ShowResultLayout()


        Else
            lblMessage.Text = http.Message
            ShowActivateLayout()
        End If


    End Sub


    Private Sub bgwRun_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwRun.DoWork
        'Check Register and run

        Core.PIN_Code = e.Argument
        Core.GenerateRunURL("channelsList")
        e.Result = Core.GetList("channelsList")

    End Sub

    Private Sub bgwRun_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwRun.RunWorkerCompleted
        Lists = e.Result

        'Need to check network error here
        Dim result As String = Lists(0).ToString

        ' GetList hands back an error (network, server, or an answer that is no channel list) as a
        ' text in place of the category list. Re-enabling the buttons lets the user retry.
        If TypeOf Lists(0) Is String Then
            lblMessage.Text = result
            bttEnter.Enabled = True
            bttReset.Enabled = True
        Else
            ' frmMain is shown before bgwRun2 finishes, so Lists2 stays unset until
            ' bgwRun2_RunWorkerCompleted runs.
            frmMain.Show()
            bgwRun2.RunWorkerAsync(txtPIN.Text)
            Me.Hide()
        End If


    End Sub

    Private Sub bgwRun2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwRun2.DoWork
        'Check Register and run

        Core.PIN_Code = e.Argument
        Core.GenerateRunURL("vodMovieList")
        e.Result = Core.GetList("vodMovieList")

    End Sub

    Private Sub bgwRun2_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwRun2.RunWorkerCompleted
        ' Unlike bgwRun's handler, this result is stored without checking whether it is an error
        ' text.
        Lists2 = e.Result

    End Sub

    Private Sub cmbLang_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLang.SelectedIndexChanged
        ' Saved on every selection change, including the one made while the form loads.
        RegKey.Lang = cmbLang.Text
    End Sub
End Class
