<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmErecept
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Friend WithEvents splitErecptMain As System.Windows.Forms.SplitContainer
    Friend WithEvents lblShowHide As System.Windows.Forms.Label
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents txtMeddelande As System.Windows.Forms.TextBox
    Friend WithEvents lblMeddelande As System.Windows.Forms.Label
    Friend WithEvents txtToEpost As System.Windows.Forms.TextBox
    Friend WithEvents lblToMail As System.Windows.Forms.Label
    Friend WithEvents cmdSend As System.Windows.Forms.Button
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents txtMail As System.Windows.Forms.TextBox
    Friend WithEvents lblMail As System.Windows.Forms.Label
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents txtSmtp As System.Windows.Forms.TextBox
    Friend WithEvents lblSmtpServer As System.Windows.Forms.Label
    Friend WithEvents statusStripErecept As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tmrErecept As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmErecept))
        Me.splitErecptMain = New System.Windows.Forms.SplitContainer()
        Me.pnlSettings = New System.Windows.Forms.Panel()
        Me.txtMail = New System.Windows.Forms.TextBox()
        Me.lblMail = New System.Windows.Forms.Label()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.txtSmtp = New System.Windows.Forms.TextBox()
        Me.lblSmtpServer = New System.Windows.Forms.Label()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.txtMeddelande = New System.Windows.Forms.TextBox()
        Me.lblMeddelande = New System.Windows.Forms.Label()
        Me.txtToEpost = New System.Windows.Forms.TextBox()
        Me.lblToMail = New System.Windows.Forms.Label()
        Me.statusStripErecept = New System.Windows.Forms.StatusStrip()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdSend = New System.Windows.Forms.Button()
        Me.lblShowHide = New System.Windows.Forms.Label()
        Me.tmrErecept = New System.Windows.Forms.Timer(Me.components)
        Me.splitErecptMain.Panel1.SuspendLayout()
        Me.splitErecptMain.Panel2.SuspendLayout()
        Me.splitErecptMain.SuspendLayout()
        Me.pnlSettings.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.statusStripErecept.SuspendLayout()
        Me.SuspendLayout()
        '
        'splitErecptMain
        '
        Me.splitErecptMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitErecptMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splitErecptMain.Location = New System.Drawing.Point(0, 0)
        Me.splitErecptMain.Name = "splitErecptMain"
        Me.splitErecptMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitErecptMain.Panel1
        '
        Me.splitErecptMain.Panel1.Controls.Add(Me.pnlSettings)
        Me.splitErecptMain.Panel1.Controls.Add(Me.pnlMain)
        '
        'splitErecptMain.Panel2
        '
        Me.splitErecptMain.Panel2.BackColor = System.Drawing.Color.White
        Me.splitErecptMain.Panel2.Controls.Add(Me.statusStripErecept)
        Me.splitErecptMain.Panel2.Controls.Add(Me.cmdSend)
        Me.splitErecptMain.Panel2.Controls.Add(Me.lblShowHide)
        Me.splitErecptMain.Size = New System.Drawing.Size(565, 171)
        Me.splitErecptMain.SplitterDistance = 117
        Me.splitErecptMain.TabIndex = 0
        '
        'pnlSettings
        '
        Me.pnlSettings.Controls.Add(Me.txtMail)
        Me.pnlSettings.Controls.Add(Me.lblMail)
        Me.pnlSettings.Controls.Add(Me.txtPort)
        Me.pnlSettings.Controls.Add(Me.lblPort)
        Me.pnlSettings.Controls.Add(Me.txtPassword)
        Me.pnlSettings.Controls.Add(Me.lblPassword)
        Me.pnlSettings.Controls.Add(Me.txtUserName)
        Me.pnlSettings.Controls.Add(Me.lblUsername)
        Me.pnlSettings.Controls.Add(Me.txtSmtp)
        Me.pnlSettings.Controls.Add(Me.lblSmtpServer)
        Me.pnlSettings.Location = New System.Drawing.Point(21, 12)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(241, 98)
        Me.pnlSettings.TabIndex = 5
        '
        'txtMail
        '
        Me.txtMail.Location = New System.Drawing.Point(196, 65)
        Me.txtMail.Name = "txtMail"
        Me.txtMail.Size = New System.Drawing.Size(173, 20)
        Me.txtMail.TabIndex = 33
        '
        'lblMail
        '
        Me.lblMail.AutoSize = True
        Me.lblMail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMail.Location = New System.Drawing.Point(196, 49)
        Me.lblMail.Name = "lblMail"
        Me.lblMail.Size = New System.Drawing.Size(103, 13)
        Me.lblMail.TabIndex = 32
        Me.lblMail.Text = "Your emailadress"
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(14, 65)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(173, 20)
        Me.txtPort.TabIndex = 31
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPort.Location = New System.Drawing.Point(14, 49)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(30, 13)
        Me.lblPort.TabIndex = 30
        Me.lblPort.Text = "Port"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(378, 23)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = "*"c
        Me.txtPassword.Size = New System.Drawing.Size(173, 20)
        Me.txtPassword.TabIndex = 29
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.Location = New System.Drawing.Point(378, 7)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(61, 13)
        Me.lblPassword.TabIndex = 28
        Me.lblPassword.Text = "Password"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(196, 23)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(173, 20)
        Me.txtUserName.TabIndex = 27
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = True
        Me.lblUsername.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.Location = New System.Drawing.Point(196, 7)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(63, 13)
        Me.lblUsername.TabIndex = 26
        Me.lblUsername.Text = "Username"
        '
        'txtSmtp
        '
        Me.txtSmtp.Location = New System.Drawing.Point(14, 23)
        Me.txtSmtp.Name = "txtSmtp"
        Me.txtSmtp.Size = New System.Drawing.Size(173, 20)
        Me.txtSmtp.TabIndex = 25
        '
        'lblSmtpServer
        '
        Me.lblSmtpServer.AutoSize = True
        Me.lblSmtpServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSmtpServer.Location = New System.Drawing.Point(14, 7)
        Me.lblSmtpServer.Name = "lblSmtpServer"
        Me.lblSmtpServer.Size = New System.Drawing.Size(82, 13)
        Me.lblSmtpServer.TabIndex = 24
        Me.lblSmtpServer.Text = "SMTP Server"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.txtMeddelande)
        Me.pnlMain.Controls.Add(Me.lblMeddelande)
        Me.pnlMain.Controls.Add(Me.txtToEpost)
        Me.pnlMain.Controls.Add(Me.lblToMail)
        Me.pnlMain.Location = New System.Drawing.Point(286, 6)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(267, 85)
        Me.pnlMain.TabIndex = 4
        '
        'txtMeddelande
        '
        Me.txtMeddelande.Location = New System.Drawing.Point(14, 65)
        Me.txtMeddelande.Multiline = True
        Me.txtMeddelande.Name = "txtMeddelande"
        Me.txtMeddelande.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMeddelande.Size = New System.Drawing.Size(537, 49)
        Me.txtMeddelande.TabIndex = 41
        '
        'lblMeddelande
        '
        Me.lblMeddelande.AutoSize = True
        Me.lblMeddelande.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeddelande.Location = New System.Drawing.Point(14, 49)
        Me.lblMeddelande.Name = "lblMeddelande"
        Me.lblMeddelande.Size = New System.Drawing.Size(57, 13)
        Me.lblMeddelande.TabIndex = 40
        Me.lblMeddelande.Text = "Message"
        '
        'txtToEpost
        '
        Me.txtToEpost.Location = New System.Drawing.Point(14, 23)
        Me.txtToEpost.Name = "txtToEpost"
        Me.txtToEpost.Size = New System.Drawing.Size(173, 20)
        Me.txtToEpost.TabIndex = 35
        '
        'lblToMail
        '
        Me.lblToMail.AutoSize = True
        Me.lblToMail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToMail.Location = New System.Drawing.Point(14, 7)
        Me.lblToMail.Name = "lblToMail"
        Me.lblToMail.Size = New System.Drawing.Size(100, 13)
        Me.lblToMail.TabIndex = 34
        Me.lblToMail.Text = "To (emailadress)"
        '
        'statusStripErecept
        '
        Me.statusStripErecept.BackColor = System.Drawing.SystemColors.Control
        Me.statusStripErecept.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus})
        Me.statusStripErecept.Location = New System.Drawing.Point(0, 28)
        Me.statusStripErecept.Name = "statusStripErecept"
        Me.statusStripErecept.Size = New System.Drawing.Size(565, 22)
        Me.statusStripErecept.SizingGrip = False
        Me.statusStripErecept.Stretch = False
        Me.statusStripErecept.TabIndex = 6
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 17)
        '
        'cmdSend
        '
        Me.cmdSend.Location = New System.Drawing.Point(476, 2)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(75, 23)
        Me.cmdSend.TabIndex = 5
        Me.cmdSend.Text = "Send"
        Me.cmdSend.UseVisualStyleBackColor = True
        '
        'lblShowHide
        '
        Me.lblShowHide.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.lblShowHide.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShowHide.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShowHide.Location = New System.Drawing.Point(179, 5)
        Me.lblShowHide.Name = "lblShowHide"
        Me.lblShowHide.Size = New System.Drawing.Size(207, 16)
        Me.lblShowHide.TabIndex = 4
        Me.lblShowHide.Text = "<< Show settings >>"
        Me.lblShowHide.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tmrErecept
        '
        Me.tmrErecept.Interval = 3000
        '
        'frmErecept
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(565, 171)
        Me.Controls.Add(Me.splitErecptMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmErecept"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmErecept"
        Me.splitErecptMain.Panel1.ResumeLayout(False)
        Me.splitErecptMain.Panel2.ResumeLayout(False)
        Me.splitErecptMain.Panel2.PerformLayout()
        Me.splitErecptMain.ResumeLayout(False)
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlSettings.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.statusStripErecept.ResumeLayout(False)
        Me.statusStripErecept.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
#End Region
End Class
