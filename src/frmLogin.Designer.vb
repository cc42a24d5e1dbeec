<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.picFood = New System.Windows.Forms.PictureBox()
        Me.lblDaysLeft = New System.Windows.Forms.Label()
        Me.progressBar = New System.Windows.Forms.ProgressBar()
        Me.browserVerify = New System.Windows.Forms.WebBrowser()
        Me.lblOrderLink = New System.Windows.Forms.LinkLabel()
        Me.lblRegister = New System.Windows.Forms.Label()
        Me.cmdRegister = New System.Windows.Forms.Button()
        CType(Me.picFood, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOk
        '
        Me.cmdOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOk.Location = New System.Drawing.Point(526, 228)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(445, 228)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "Quit"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'picFood
        '
        Me.picFood.Image = CType(resources.GetObject("picFood.Image"), System.Drawing.Image)
        Me.picFood.Location = New System.Drawing.Point(12, 12)
        Me.picFood.Name = "picFood"
        Me.picFood.Size = New System.Drawing.Size(269, 239)
        Me.picFood.TabIndex = 9
        Me.picFood.TabStop = False
        '
        'lblDaysLeft
        '
        Me.lblDaysLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDaysLeft.Location = New System.Drawing.Point(287, 55)
        Me.lblDaysLeft.Name = "lblDaysLeft"
        Me.lblDaysLeft.Size = New System.Drawing.Size(314, 36)
        Me.lblDaysLeft.TabIndex = 10
        Me.lblDaysLeft.Text = "You have xx days left on your trialperiod"
        Me.lblDaysLeft.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'progressBar
        '
        Me.progressBar.Location = New System.Drawing.Point(287, 102)
        Me.progressBar.Maximum = 30
        Me.progressBar.Name = "progressBar"
        Me.progressBar.Size = New System.Drawing.Size(314, 23)
        Me.progressBar.TabIndex = 12
        '
        'browserVerify
        '
        Me.browserVerify.Location = New System.Drawing.Point(12, 296)
        Me.browserVerify.MinimumSize = New System.Drawing.Size(20, 20)
        Me.browserVerify.Name = "browserVerify"
        Me.browserVerify.Size = New System.Drawing.Size(107, 20)
        Me.browserVerify.TabIndex = 13
        Me.browserVerify.Visible = False
        Me.browserVerify.WebBrowserShortcutsEnabled = False
        '
        'lblOrderLink
        '
        Me.lblOrderLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderLink.Location = New System.Drawing.Point(287, 146)
        Me.lblOrderLink.Name = "lblOrderLink"
        Me.lblOrderLink.Size = New System.Drawing.Size(314, 18)
        Me.lblOrderLink.TabIndex = 14
        Me.lblOrderLink.TabStop = True
        Me.lblOrderLink.Text = "Order your license by clicking this link."
        Me.lblOrderLink.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRegister
        '
        Me.lblRegister.Location = New System.Drawing.Point(287, 182)
        Me.lblRegister.Name = "lblRegister"
        Me.lblRegister.Size = New System.Drawing.Size(314, 32)
        Me.lblRegister.TabIndex = 15
        Me.lblRegister.Text = "If you have a licenskey, click the Register-button below to unlock your copy."
        '
        'cmdRegister
        '
        Me.cmdRegister.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdRegister.Location = New System.Drawing.Point(364, 228)
        Me.cmdRegister.Name = "cmdRegister"
        Me.cmdRegister.Size = New System.Drawing.Size(75, 23)
        Me.cmdRegister.TabIndex = 16
        Me.cmdRegister.Text = "Register..."
        Me.cmdRegister.UseVisualStyleBackColor = True
        '
        'frmLogin
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(614, 263)
        Me.Controls.Add(Me.cmdRegister)
        Me.Controls.Add(Me.lblRegister)
        Me.Controls.Add(Me.lblOrderLink)
        Me.Controls.Add(Me.browserVerify)
        Me.Controls.Add(Me.progressBar)
        Me.Controls.Add(Me.lblDaysLeft)
        Me.Controls.Add(Me.picFood)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FennoZa"
        CType(Me.picFood, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents picFood As System.Windows.Forms.PictureBox
    Friend WithEvents lblDaysLeft As System.Windows.Forms.Label
    Friend WithEvents progressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents browserVerify As System.Windows.Forms.WebBrowser
    Friend WithEvents lblOrderLink As System.Windows.Forms.LinkLabel
    Friend WithEvents lblRegister As System.Windows.Forms.Label
    Friend WithEvents cmdRegister As System.Windows.Forms.Button
End Class
