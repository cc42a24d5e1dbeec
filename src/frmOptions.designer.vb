<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmbSprak = New System.Windows.Forms.ComboBox
        Me.lblSprak = New System.Windows.Forms.Label
        Me.chkUpdatesStartup = New System.Windows.Forms.CheckBox
        Me.cmdCheckForUpdate = New System.Windows.Forms.Button
        Me.lblNrLatestRecept = New System.Windows.Forms.Label
        Me.txtNrLatestRecept = New System.Windows.Forms.TextBox
        Me.chkSubmitRecept = New System.Windows.Forms.CheckBox
        Me.lblReceptLang = New System.Windows.Forms.Label
        Me.cmbReceptDatabas = New System.Windows.Forms.ComboBox
        Me.lblDbPath = New System.Windows.Forms.Label
        Me.cmdSpix = New System.Windows.Forms.Button
        Me.cmdSvenskaRecept = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cmdOk, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(292, 236)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdOk.Location = New System.Drawing.Point(3, 3)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(67, 23)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(76, 3)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(67, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        '
        'cmbSprak
        '
        Me.cmbSprak.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSprak.FormattingEnabled = True
        Me.cmbSprak.Location = New System.Drawing.Point(12, 42)
        Me.cmbSprak.Name = "cmbSprak"
        Me.cmbSprak.Size = New System.Drawing.Size(140, 21)
        Me.cmbSprak.TabIndex = 4
        '
        'lblSprak
        '
        Me.lblSprak.Location = New System.Drawing.Point(12, 9)
        Me.lblSprak.Name = "lblSprak"
        Me.lblSprak.Size = New System.Drawing.Size(143, 30)
        Me.lblSprak.TabIndex = 3
        Me.lblSprak.Text = "Välj det språk du föredrar att använda."
        '
        'chkUpdatesStartup
        '
        Me.chkUpdatesStartup.AutoSize = True
        Me.chkUpdatesStartup.Location = New System.Drawing.Point(264, 12)
        Me.chkUpdatesStartup.Name = "chkUpdatesStartup"
        Me.chkUpdatesStartup.Size = New System.Drawing.Size(172, 17)
        Me.chkUpdatesStartup.TabIndex = 5
        Me.chkUpdatesStartup.Text = "Search for updates on startaup"
        Me.chkUpdatesStartup.UseVisualStyleBackColor = True
        '
        'cmdCheckForUpdate
        '
        Me.cmdCheckForUpdate.Location = New System.Drawing.Point(264, 35)
        Me.cmdCheckForUpdate.Name = "cmdCheckForUpdate"
        Me.cmdCheckForUpdate.Size = New System.Drawing.Size(75, 23)
        Me.cmdCheckForUpdate.TabIndex = 6
        Me.cmdCheckForUpdate.Text = "Search now"
        Me.cmdCheckForUpdate.UseVisualStyleBackColor = True
        '
        'lblNrLatestRecept
        '
        Me.lblNrLatestRecept.AutoSize = True
        Me.lblNrLatestRecept.Location = New System.Drawing.Point(9, 75)
        Me.lblNrLatestRecept.Name = "lblNrLatestRecept"
        Me.lblNrLatestRecept.Size = New System.Drawing.Size(198, 13)
        Me.lblNrLatestRecept.TabIndex = 7
        Me.lblNrLatestRecept.Text = "Number of recipes in ""Latest recipes"" list"
        '
        'txtNrLatestRecept
        '
        Me.txtNrLatestRecept.Location = New System.Drawing.Point(12, 91)
        Me.txtNrLatestRecept.Name = "txtNrLatestRecept"
        Me.txtNrLatestRecept.Size = New System.Drawing.Size(140, 20)
        Me.txtNrLatestRecept.TabIndex = 8
        '
        'chkSubmitRecept
        '
        Me.chkSubmitRecept.AutoSize = True
        Me.chkSubmitRecept.Location = New System.Drawing.Point(264, 71)
        Me.chkSubmitRecept.Name = "chkSubmitRecept"
        Me.chkSubmitRecept.Size = New System.Drawing.Size(169, 17)
        Me.chkSubmitRecept.TabIndex = 9
        Me.chkSubmitRecept.Text = "Submit new recipes to Internet"
        Me.chkSubmitRecept.UseVisualStyleBackColor = True
        '
        'lblReceptLang
        '
        Me.lblReceptLang.AutoSize = True
        Me.lblReceptLang.Location = New System.Drawing.Point(9, 126)
        Me.lblReceptLang.Name = "lblReceptLang"
        Me.lblReceptLang.Size = New System.Drawing.Size(116, 13)
        Me.lblReceptLang.TabIndex = 10
        Me.lblReceptLang.Text = "Select recipe database"
        Me.lblReceptLang.Visible = False
        '
        'cmbReceptDatabas
        '
        Me.cmbReceptDatabas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReceptDatabas.FormattingEnabled = True
        Me.cmbReceptDatabas.Location = New System.Drawing.Point(12, 142)
        Me.cmbReceptDatabas.Name = "cmbReceptDatabas"
        Me.cmbReceptDatabas.Size = New System.Drawing.Size(140, 21)
        Me.cmbReceptDatabas.TabIndex = 11
        Me.cmbReceptDatabas.Visible = False
        '
        'lblDbPath
        '
        Me.lblDbPath.AutoSize = True
        Me.lblDbPath.Location = New System.Drawing.Point(9, 166)
        Me.lblDbPath.Name = "lblDbPath"
        Me.lblDbPath.Size = New System.Drawing.Size(68, 13)
        Me.lblDbPath.TabIndex = 12
        Me.lblDbPath.Text = "Databaspath"
        Me.lblDbPath.Visible = False
        '
        'cmdSpix
        '
        Me.cmdSpix.Location = New System.Drawing.Point(264, 94)
        Me.cmdSpix.Name = "cmdSpix"
        Me.cmdSpix.Size = New System.Drawing.Size(169, 23)
        Me.cmdSpix.TabIndex = 13
        Me.cmdSpix.Text = "Kopiera från SPIX Kokbok..."
        Me.cmdSpix.UseVisualStyleBackColor = True
        Me.cmdSpix.Visible = False
        '
        'cmdSvenskaRecept
        '
        Me.cmdSvenskaRecept.Location = New System.Drawing.Point(264, 126)
        Me.cmdSvenskaRecept.Name = "cmdSvenskaRecept"
        Me.cmdSvenskaRecept.Size = New System.Drawing.Size(169, 23)
        Me.cmdSvenskaRecept.TabIndex = 14
        Me.cmdSvenskaRecept.Text = "Ladda ner svenska recept..."
        Me.cmdSvenskaRecept.UseVisualStyleBackColor = True
        Me.cmdSvenskaRecept.Visible = False
        '
        'frmOptions
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(450, 277)
        Me.Controls.Add(Me.cmdSvenskaRecept)
        Me.Controls.Add(Me.cmdSpix)
        Me.Controls.Add(Me.lblDbPath)
        Me.Controls.Add(Me.cmbReceptDatabas)
        Me.Controls.Add(Me.lblReceptLang)
        Me.Controls.Add(Me.chkSubmitRecept)
        Me.Controls.Add(Me.txtNrLatestRecept)
        Me.Controls.Add(Me.lblNrLatestRecept)
        Me.Controls.Add(Me.cmdCheckForUpdate)
        Me.Controls.Add(Me.chkUpdatesStartup)
        Me.Controls.Add(Me.cmbSprak)
        Me.Controls.Add(Me.lblSprak)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmOptions"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmbSprak As System.Windows.Forms.ComboBox
    Friend WithEvents lblSprak As System.Windows.Forms.Label
    Friend WithEvents chkUpdatesStartup As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCheckForUpdate As System.Windows.Forms.Button
    Friend WithEvents lblNrLatestRecept As System.Windows.Forms.Label
    Friend WithEvents txtNrLatestRecept As System.Windows.Forms.TextBox
    Friend WithEvents chkSubmitRecept As System.Windows.Forms.CheckBox
    Friend WithEvents lblReceptLang As System.Windows.Forms.Label
    Friend WithEvents cmbReceptDatabas As System.Windows.Forms.ComboBox
    Friend WithEvents lblDbPath As System.Windows.Forms.Label
    Friend WithEvents cmdSpix As System.Windows.Forms.Button
    Friend WithEvents cmdSvenskaRecept As System.Windows.Forms.Button
End Class
