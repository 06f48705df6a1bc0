''' <summary>
''' Shows device details and lets the user pick the background image. On load, it applies the saved
''' background or the default 001.png, fills the info labels, and builds one thumbnail button for
''' each file in images\bg. ListBox1 switches between the info panel and the thumbnails. Clicking a
''' thumbnail stores its path in RegKey.BGImage and applies it to this form and frmMain.
''' </summary>
Public Class frmSettings
    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim ImagePath As String = RegKey.BGImage
        Dim Shown As Image = Me.BackgroundImage
        ' An empty stored path means no choice has been saved yet, so the default image is used.
        If RegKey.BGImage <> "" Then
            Me.BackgroundImage = Core.ImageFromFile(ImagePath)
        Else
            Me.BackgroundImage = Core.ImageFromFile(Application.StartupPath & "\images\bg\001.png")
        End If
        ' The image of the last showing is let go.
        Shown?.Dispose()
        lblMac.Text = Core.getMacAddress
        lblSerial.Text = Core.getSerialNumber
        lblPINCode.Text = RegKey.PINCode
        lblExpiry.Text = Core.LastLoginMessage
        ' Each load starts on the info panel, whatever ListBox1 last showed.
        Panel1.Visible = True
        FlowLayoutPanel1.Visible = False

        Dim files() As String

        ' Every file in the folder becomes a thumbnail, whatever its extension.
        files = IO.Directory.GetFiles(Application.StartupPath & "\images\bg\")

        ' The dialog is loaded again on each showing: the thumbnails of the last one are let go.
        For Each Old As Control In FlowLayoutPanel1.Controls.Cast(Of Control).ToArray()
            Old.BackgroundImage.Dispose()
            Old.Dispose()
        Next
        Dim f As String
        For Each f In files

            Dim Btn As New RadioButton
            Btn.AutoSize = False
            Btn.Size = New Size(120, 80)
            Btn.Text = ""

            Btn.Appearance = Appearance.Button
            ' Background_Click reads the full path back from Tag.
            Btn.Tag = f
            Btn.BackgroundImage = Core.ImageFromFile(f)
            AddHandler Btn.Click, AddressOf Me.Background_Click
            FlowLayoutPanel1.Controls.Add(Btn)
        Next
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        ' Index 0 shows the info panel; any other index, including -1 when nothing is selected,
        ' shows the thumbnails.
        If ListBox1.SelectedIndex = 0 Then
            Panel1.Visible = True
            FlowLayoutPanel1.Visible = False
        Else
            Panel1.Visible = False
            FlowLayoutPanel1.Visible = True
        End If
    End Sub

    Private Sub Background_Click(sender As Object, e As EventArgs)
        Dim btn As RadioButton = DirectCast(sender, RadioButton)
        Dim ImagePath As String = CStr(btn.Tag)
        RegKey.BGImage = ImagePath
        ' The current images are captured before they are replaced, so they can be disposed once
        ' the new ones are shown.
        Dim Shown() As Image = {Me.BackgroundImage, frmMain.BackgroundImage}
        Me.BackgroundImage = Core.ImageFromFile(ImagePath)
        ' The file is loaded a second time, so each form holds its own image object.
        frmMain.BackgroundImage = Core.ImageFromFile(ImagePath)
        ' The images shown before are let go, with the files they keep locked.
        Shown(0).Dispose()
        Shown(1)?.Dispose()
    End Sub
End Class
