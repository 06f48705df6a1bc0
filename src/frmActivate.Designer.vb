<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActivate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmActivate))
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.cmbLang = New System.Windows.Forms.ComboBox()
        Me.txtPIN = New System.Windows.Forms.TextBox()
        Me.bttActivate = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.bttExit = New System.Windows.Forms.Button()
        Me.picLoading = New System.Windows.Forms.PictureBox()
        Me.bttReset = New System.Windows.Forms.Button()
        Me.bttEnter = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bgwActivate = New System.ComponentModel.BackgroundWorker()
        Me.bgwRun = New System.ComponentModel.BackgroundWorker()
        Me.bgwRun2 = New System.ComponentModel.BackgroundWorker()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblLanguage
        '
        resources.ApplyResources(Me.lblLanguage, "lblLanguage")
        Me.lblLanguage.BackColor = System.Drawing.Color.Transparent
        Me.lblLanguage.ForeColor = System.Drawing.Color.White
        Me.lblLanguage.Name = "lblLanguage"
        '
        'cmbLang
        '
        Me.cmbLang.BackColor = System.Drawing.Color.Black
        Me.cmbLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbLang, "cmbLang")
        Me.cmbLang.ForeColor = System.Drawing.Color.White
        Me.cmbLang.FormattingEnabled = True
        Me.cmbLang.Items.AddRange(New Object() {resources.GetString("cmbLang.Items"), resources.GetString("cmbLang.Items1"), resources.GetString("cmbLang.Items2"), resources.GetString("cmbLang.Items3"), resources.GetString("cmbLang.Items4"), resources.GetString("cmbLang.Items5")})
        Me.cmbLang.Name = "cmbLang"
        '
        'txtPIN
        '
        resources.ApplyResources(Me.txtPIN, "txtPIN")
        Me.txtPIN.BackColor = System.Drawing.Color.Black
        Me.txtPIN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPIN.ForeColor = System.Drawing.Color.White
        Me.txtPIN.Name = "txtPIN"
        '
        'bttActivate
        '
        resources.ApplyResources(Me.bttActivate, "bttActivate")
        Me.bttActivate.BackColor = System.Drawing.Color.Transparent
        Me.bttActivate.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.bttActivate.FlatAppearance.CheckedBackColor = System.Drawing.Color.DimGray
        Me.bttActivate.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.bttActivate.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bttActivate.ForeColor = System.Drawing.Color.White
        Me.bttActivate.Name = "bttActivate"
        Me.bttActivate.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = Global.GaldeNo.My.Resources.Resources.logo_new
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'bttExit
        '
        resources.ApplyResources(Me.bttExit, "bttExit")
        Me.bttExit.BackColor = System.Drawing.Color.Transparent
        Me.bttExit.BackgroundImage = Global.GaldeNo.My.Resources.Resources._exit
        Me.bttExit.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.bttExit.FlatAppearance.BorderSize = 0
        Me.bttExit.FlatAppearance.CheckedBackColor = System.Drawing.Color.DimGray
        Me.bttExit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.bttExit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bttExit.ForeColor = System.Drawing.Color.White
        Me.bttExit.Name = "bttExit"
        Me.bttExit.UseVisualStyleBackColor = False
        '
        'picLoading
        '
        Me.picLoading.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.picLoading, "picLoading")
        Me.picLoading.Image = Global.GaldeNo.My.Resources.Resources.loadingw
        Me.picLoading.Name = "picLoading"
        Me.picLoading.TabStop = False
        '
        'bttReset
        '
        resources.ApplyResources(Me.bttReset, "bttReset")
        Me.bttReset.BackColor = System.Drawing.Color.Transparent
        Me.bttReset.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.bttReset.FlatAppearance.CheckedBackColor = System.Drawing.Color.DimGray
        Me.bttReset.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.bttReset.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bttReset.ForeColor = System.Drawing.Color.White
        Me.bttReset.Name = "bttReset"
        Me.bttReset.UseVisualStyleBackColor = False
        '
        'bttEnter
        '
        resources.ApplyResources(Me.bttEnter, "bttEnter")
        Me.bttEnter.BackColor = System.Drawing.Color.Transparent
        Me.bttEnter.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.bttEnter.FlatAppearance.CheckedBackColor = System.Drawing.Color.DimGray
        Me.bttEnter.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.bttEnter.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bttEnter.ForeColor = System.Drawing.Color.White
        Me.bttEnter.Name = "bttEnter"
        Me.bttEnter.UseVisualStyleBackColor = False
        '
        'lblMessage
        '
        resources.ApplyResources(Me.lblMessage, "lblMessage")
        Me.lblMessage.BackColor = System.Drawing.Color.Transparent
        Me.lblMessage.ForeColor = System.Drawing.Color.White
        Me.lblMessage.Name = "lblMessage"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'bgwActivate
        '
        Me.bgwActivate.WorkerReportsProgress = True
        Me.bgwActivate.WorkerSupportsCancellation = True
        '
        'frmActivate
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.GaldeNo.My.Resources.Resources.activate
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.bttReset)
        Me.Controls.Add(Me.bttEnter)
        Me.Controls.Add(Me.picLoading)
        Me.Controls.Add(Me.bttExit)
        Me.Controls.Add(Me.txtPIN)
        Me.Controls.Add(Me.bttActivate)
        Me.Controls.Add(Me.cmbLang)
        Me.Controls.Add(Me.lblLanguage)
        Me.Controls.Add(Me.PictureBox1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmActivate"
        Me.TransparencyKey = System.Drawing.Color.Gray
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lblLanguage As Label
    Friend WithEvents cmbLang As ComboBox
    Friend WithEvents txtPIN As TextBox
    Friend WithEvents bttActivate As Button
    Friend WithEvents bttExit As Button
    Friend WithEvents picLoading As PictureBox
    Friend WithEvents bttReset As Button
    Friend WithEvents bttEnter As Button
    Friend WithEvents lblMessage As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Label1 As Label
    Friend WithEvents bgwActivate As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwRun As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwRun2 As System.ComponentModel.BackgroundWorker
End Class
