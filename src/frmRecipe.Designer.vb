<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecipe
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecipe))
        Me.panelRecipe = New System.Windows.Forms.Panel
        Me.txtHemsida = New System.Windows.Forms.TextBox
        Me.lblHemsida = New System.Windows.Forms.Label
        Me.txtAnvnamn = New System.Windows.Forms.TextBox
        Me.lblSkribent = New System.Windows.Forms.Label
        Me.txtEpost = New System.Windows.Forms.TextBox
        Me.lblMail = New System.Windows.Forms.Label
        Me.lblPicInfo = New System.Windows.Forms.Label
        Me.cmdDelPicture = New System.Windows.Forms.Button
        Me.txtPicture = New System.Windows.Forms.TextBox
        Me.cmdPicture = New System.Windows.Forms.Button
        Me.picRecept = New System.Windows.Forms.PictureBox
        Me.chkFavorit = New System.Windows.Forms.CheckBox
        Me.cmdResteRanking = New System.Windows.Forms.Button
        Me.picStar5 = New StarPictureBox
        Me.picStar4 = New StarPictureBox
        Me.picStar3 = New StarPictureBox
        Me.picStar2 = New StarPictureBox
        Me.picStar1 = New StarPictureBox
        Me.chkSubmit = New System.Windows.Forms.CheckBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.txtInstructions = New System.Windows.Forms.TextBox
        Me.lblAnvisningar = New System.Windows.Forms.Label
        Me.txtIngredients = New System.Windows.Forms.TextBox
        Me.lblIngredienser = New System.Windows.Forms.Label
        Me.txtTid = New System.Windows.Forms.TextBox
        Me.lblTid = New System.Windows.Forms.Label
        Me.txtPortioner = New System.Windows.Forms.TextBox
        Me.lblPortioner = New System.Windows.Forms.Label
        Me.txtTitel = New System.Windows.Forms.TextBox
        Me.lblTitel = New System.Windows.Forms.Label
        Me.lblKategorier = New System.Windows.Forms.Label
        Me.cmbKategorier = New System.Windows.Forms.ComboBox
        Me.panelRecipe.SuspendLayout()
        CType(Me.picRecept, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStar5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStar4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStar3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelRecipe
        '
        Me.panelRecipe.BackColor = System.Drawing.Color.White
        Me.panelRecipe.Controls.Add(Me.txtHemsida)
        Me.panelRecipe.Controls.Add(Me.lblHemsida)
        Me.panelRecipe.Controls.Add(Me.txtAnvnamn)
        Me.panelRecipe.Controls.Add(Me.lblSkribent)
        Me.panelRecipe.Controls.Add(Me.txtEpost)
        Me.panelRecipe.Controls.Add(Me.lblMail)
        Me.panelRecipe.Controls.Add(Me.lblPicInfo)
        Me.panelRecipe.Controls.Add(Me.cmdDelPicture)
        Me.panelRecipe.Controls.Add(Me.txtPicture)
        Me.panelRecipe.Controls.Add(Me.cmdPicture)
        Me.panelRecipe.Controls.Add(Me.picRecept)
        Me.panelRecipe.Controls.Add(Me.chkFavorit)
        Me.panelRecipe.Controls.Add(Me.cmdResteRanking)
        Me.panelRecipe.Controls.Add(Me.picStar5)
        Me.panelRecipe.Controls.Add(Me.picStar4)
        Me.panelRecipe.Controls.Add(Me.picStar3)
        Me.panelRecipe.Controls.Add(Me.picStar2)
        Me.panelRecipe.Controls.Add(Me.picStar1)
        Me.panelRecipe.Controls.Add(Me.chkSubmit)
        Me.panelRecipe.Controls.Add(Me.cmdCancel)
        Me.panelRecipe.Controls.Add(Me.cmdSave)
        Me.panelRecipe.Controls.Add(Me.txtInstructions)
        Me.panelRecipe.Controls.Add(Me.lblAnvisningar)
        Me.panelRecipe.Controls.Add(Me.txtIngredients)
        Me.panelRecipe.Controls.Add(Me.lblIngredienser)
        Me.panelRecipe.Controls.Add(Me.txtTid)
        Me.panelRecipe.Controls.Add(Me.lblTid)
        Me.panelRecipe.Controls.Add(Me.txtPortioner)
        Me.panelRecipe.Controls.Add(Me.lblPortioner)
        Me.panelRecipe.Controls.Add(Me.txtTitel)
        Me.panelRecipe.Controls.Add(Me.lblTitel)
        Me.panelRecipe.Controls.Add(Me.lblKategorier)
        Me.panelRecipe.Controls.Add(Me.cmbKategorier)
        Me.panelRecipe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelRecipe.Location = New System.Drawing.Point(0, 0)
        Me.panelRecipe.Name = "panelRecipe"
        Me.panelRecipe.Size = New System.Drawing.Size(658, 617)
        Me.panelRecipe.TabIndex = 4
        '
        'txtHemsida
        '
        Me.txtHemsida.Location = New System.Drawing.Point(4, 425)
        Me.txtHemsida.Name = "txtHemsida"
        Me.txtHemsida.Size = New System.Drawing.Size(320, 20)
        Me.txtHemsida.TabIndex = 8
        '
        'lblHemsida
        '
        Me.lblHemsida.AutoSize = True
        Me.lblHemsida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHemsida.Location = New System.Drawing.Point(3, 409)
        Me.lblHemsida.Name = "lblHemsida"
        Me.lblHemsida.Size = New System.Drawing.Size(67, 13)
        Me.lblHemsida.TabIndex = 33
        Me.lblHemsida.Text = "Homepage"
        '
        'txtAnvnamn
        '
        Me.txtAnvnamn.Location = New System.Drawing.Point(165, 386)
        Me.txtAnvnamn.Name = "txtAnvnamn"
        Me.txtAnvnamn.Size = New System.Drawing.Size(159, 20)
        Me.txtAnvnamn.TabIndex = 7
        '
        'lblSkribent
        '
        Me.lblSkribent.AutoSize = True
        Me.lblSkribent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSkribent.Location = New System.Drawing.Point(164, 370)
        Me.lblSkribent.Name = "lblSkribent"
        Me.lblSkribent.Size = New System.Drawing.Size(123, 13)
        Me.lblSkribent.TabIndex = 31
        Me.lblSkribent.Text = "Author (submited by)"
        '
        'txtEpost
        '
        Me.txtEpost.Location = New System.Drawing.Point(4, 386)
        Me.txtEpost.Name = "txtEpost"
        Me.txtEpost.Size = New System.Drawing.Size(159, 20)
        Me.txtEpost.TabIndex = 6
        '
        'lblMail
        '
        Me.lblMail.AutoSize = True
        Me.lblMail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMail.Location = New System.Drawing.Point(3, 370)
        Me.lblMail.Name = "lblMail"
        Me.lblMail.Size = New System.Drawing.Size(41, 13)
        Me.lblMail.TabIndex = 29
        Me.lblMail.Text = "E-mail"
        '
        'lblPicInfo
        '
        Me.lblPicInfo.Location = New System.Drawing.Point(3, 518)
        Me.lblPicInfo.Name = "lblPicInfo"
        Me.lblPicInfo.Size = New System.Drawing.Size(318, 51)
        Me.lblPicInfo.TabIndex = 28
        Me.lblPicInfo.Text = "Pictures will be copied to the programs installationfolder under ""\images"". If yo" & _
            "u delete the picute, you delete this copy."
        '
        'cmdDelPicture
        '
        Me.cmdDelPicture.Location = New System.Drawing.Point(330, 587)
        Me.cmdDelPicture.Name = "cmdDelPicture"
        Me.cmdDelPicture.Size = New System.Drawing.Size(85, 23)
        Me.cmdDelPicture.TabIndex = 27
        Me.cmdDelPicture.TabStop = False
        Me.cmdDelPicture.Text = "Delete picture"
        Me.cmdDelPicture.UseVisualStyleBackColor = True
        '
        'txtPicture
        '
        Me.txtPicture.AllowDrop = True
        Me.txtPicture.Location = New System.Drawing.Point(95, 590)
        Me.txtPicture.Name = "txtPicture"
        Me.txtPicture.Size = New System.Drawing.Size(229, 20)
        Me.txtPicture.TabIndex = 12
        Me.txtPicture.TabStop = False
        '
        'cmdPicture
        '
        Me.cmdPicture.Location = New System.Drawing.Point(4, 587)
        Me.cmdPicture.Name = "cmdPicture"
        Me.cmdPicture.Size = New System.Drawing.Size(85, 23)
        Me.cmdPicture.TabIndex = 11
        Me.cmdPicture.Text = "Add picture"
        Me.cmdPicture.UseVisualStyleBackColor = True
        '
        'picRecept
        '
        Me.picRecept.InitialImage = Nothing
        Me.picRecept.Location = New System.Drawing.Point(334, 372)
        Me.picRecept.Name = "picRecept"
        Me.picRecept.Size = New System.Drawing.Size(319, 209)
        Me.picRecept.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picRecept.TabIndex = 24
        Me.picRecept.TabStop = False
        '
        'chkFavorit
        '
        Me.chkFavorit.AutoSize = True
        Me.chkFavorit.Location = New System.Drawing.Point(4, 498)
        Me.chkFavorit.Name = "chkFavorit"
        Me.chkFavorit.Size = New System.Drawing.Size(64, 17)
        Me.chkFavorit.TabIndex = 10
        Me.chkFavorit.Text = "Favorite"
        Me.chkFavorit.UseVisualStyleBackColor = True
        '
        'cmdResteRanking
        '
        Me.cmdResteRanking.Location = New System.Drawing.Point(3, 451)
        Me.cmdResteRanking.Name = "cmdResteRanking"
        Me.cmdResteRanking.Size = New System.Drawing.Size(80, 23)
        Me.cmdResteRanking.TabIndex = 22
        Me.cmdResteRanking.TabStop = False
        Me.cmdResteRanking.Text = "Reset Rating"
        Me.cmdResteRanking.UseVisualStyleBackColor = True
        '
        'picStar5
        '
        Me.picStar5.Image = CType(resources.GetObject("picStar5.Image"), System.Drawing.Image)
        Me.picStar5.Location = New System.Drawing.Point(177, 454)
        Me.picStar5.Name = "picStar5"
        Me.picStar5.Size = New System.Drawing.Size(21, 18)
        Me.picStar5.TabIndex = 21
        Me.picStar5.TabStop = False
        '
        'picStar4
        '
        Me.picStar4.Image = CType(resources.GetObject("picStar4.Image"), System.Drawing.Image)
        Me.picStar4.Location = New System.Drawing.Point(155, 454)
        Me.picStar4.Name = "picStar4"
        Me.picStar4.Size = New System.Drawing.Size(21, 18)
        Me.picStar4.TabIndex = 20
        Me.picStar4.TabStop = False
        '
        'picStar3
        '
        Me.picStar3.Image = CType(resources.GetObject("picStar3.Image"), System.Drawing.Image)
        Me.picStar3.Location = New System.Drawing.Point(133, 454)
        Me.picStar3.Name = "picStar3"
        Me.picStar3.Size = New System.Drawing.Size(21, 18)
        Me.picStar3.TabIndex = 19
        Me.picStar3.TabStop = False
        '
        'picStar2
        '
        Me.picStar2.Image = CType(resources.GetObject("picStar2.Image"), System.Drawing.Image)
        Me.picStar2.Location = New System.Drawing.Point(111, 454)
        Me.picStar2.Name = "picStar2"
        Me.picStar2.Size = New System.Drawing.Size(21, 18)
        Me.picStar2.TabIndex = 18
        Me.picStar2.TabStop = False
        '
        'picStar1
        '
        Me.picStar1.Image = CType(resources.GetObject("picStar1.Image"), System.Drawing.Image)
        Me.picStar1.Location = New System.Drawing.Point(89, 454)
        Me.picStar1.Name = "picStar1"
        Me.picStar1.Size = New System.Drawing.Size(21, 18)
        Me.picStar1.TabIndex = 17
        Me.picStar1.TabStop = False
        '
        'chkSubmit
        '
        Me.chkSubmit.AutoSize = True
        Me.chkSubmit.Location = New System.Drawing.Point(4, 480)
        Me.chkSubmit.Name = "chkSubmit"
        Me.chkSubmit.Size = New System.Drawing.Size(141, 17)
        Me.chkSubmit.TabIndex = 9
        Me.chkSubmit.Text = "Submit recipe to Internet"
        Me.chkSubmit.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(498, 587)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(579, 587)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 12
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtInstructions
        '
        Me.txtInstructions.Location = New System.Drawing.Point(334, 100)
        Me.txtInstructions.Multiline = True
        Me.txtInstructions.Name = "txtInstructions"
        Me.txtInstructions.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInstructions.Size = New System.Drawing.Size(320, 263)
        Me.txtInstructions.TabIndex = 5
        '
        'lblAnvisningar
        '
        Me.lblAnvisningar.AutoSize = True
        Me.lblAnvisningar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnvisningar.Location = New System.Drawing.Point(331, 84)
        Me.lblAnvisningar.Name = "lblAnvisningar"
        Me.lblAnvisningar.Size = New System.Drawing.Size(73, 13)
        Me.lblAnvisningar.TabIndex = 15
        Me.lblAnvisningar.Text = "Instructions"
        '
        'txtIngredients
        '
        Me.txtIngredients.Location = New System.Drawing.Point(4, 100)
        Me.txtIngredients.Multiline = True
        Me.txtIngredients.Name = "txtIngredients"
        Me.txtIngredients.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtIngredients.Size = New System.Drawing.Size(320, 263)
        Me.txtIngredients.TabIndex = 4
        '
        'lblIngredienser
        '
        Me.lblIngredienser.AutoSize = True
        Me.lblIngredienser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIngredienser.Location = New System.Drawing.Point(1, 84)
        Me.lblIngredienser.Name = "lblIngredienser"
        Me.lblIngredienser.Size = New System.Drawing.Size(70, 13)
        Me.lblIngredienser.TabIndex = 13
        Me.lblIngredienser.Text = "Ingredients"
        '
        'txtTid
        '
        Me.txtTid.Location = New System.Drawing.Point(333, 58)
        Me.txtTid.Name = "txtTid"
        Me.txtTid.Size = New System.Drawing.Size(320, 20)
        Me.txtTid.TabIndex = 3
        '
        'lblTid
        '
        Me.lblTid.AutoSize = True
        Me.lblTid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTid.Location = New System.Drawing.Point(330, 42)
        Me.lblTid.Name = "lblTid"
        Me.lblTid.Size = New System.Drawing.Size(34, 13)
        Me.lblTid.TabIndex = 11
        Me.lblTid.Text = "Time"
        '
        'txtPortioner
        '
        Me.txtPortioner.Location = New System.Drawing.Point(4, 58)
        Me.txtPortioner.Name = "txtPortioner"
        Me.txtPortioner.Size = New System.Drawing.Size(320, 20)
        Me.txtPortioner.TabIndex = 2
        '
        'lblPortioner
        '
        Me.lblPortioner.AutoSize = True
        Me.lblPortioner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPortioner.Location = New System.Drawing.Point(1, 42)
        Me.lblPortioner.Name = "lblPortioner"
        Me.lblPortioner.Size = New System.Drawing.Size(56, 13)
        Me.lblPortioner.TabIndex = 9
        Me.lblPortioner.Text = "Servings"
        '
        'txtTitel
        '
        Me.txtTitel.Location = New System.Drawing.Point(334, 19)
        Me.txtTitel.Name = "txtTitel"
        Me.txtTitel.Size = New System.Drawing.Size(320, 20)
        Me.txtTitel.TabIndex = 1
        '
        'lblTitel
        '
        Me.lblTitel.AutoSize = True
        Me.lblTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitel.Location = New System.Drawing.Point(331, 3)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(32, 13)
        Me.lblTitel.TabIndex = 7
        Me.lblTitel.Text = "Titel"
        '
        'lblKategorier
        '
        Me.lblKategorier.AutoSize = True
        Me.lblKategorier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKategorier.Location = New System.Drawing.Point(1, 2)
        Me.lblKategorier.Name = "lblKategorier"
        Me.lblKategorier.Size = New System.Drawing.Size(57, 13)
        Me.lblKategorier.TabIndex = 5
        Me.lblKategorier.Text = "Category"
        '
        'cmbKategorier
        '
        Me.cmbKategorier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKategorier.FormattingEnabled = True
        Me.cmbKategorier.Location = New System.Drawing.Point(4, 18)
        Me.cmbKategorier.Name = "cmbKategorier"
        Me.cmbKategorier.Size = New System.Drawing.Size(320, 21)
        Me.cmbKategorier.TabIndex = 0
        '
        'frmRecipe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(658, 617)
        Me.Controls.Add(Me.panelRecipe)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRecipe"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmRecipe"
        Me.panelRecipe.ResumeLayout(False)
        Me.panelRecipe.PerformLayout()
        CType(Me.picRecept, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStar5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStar4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStar3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelRecipe As System.Windows.Forms.Panel
    Friend WithEvents txtTitel As System.Windows.Forms.TextBox
    Friend WithEvents lblTitel As System.Windows.Forms.Label
    Friend WithEvents lblKategorier As System.Windows.Forms.Label
    Friend WithEvents cmbKategorier As System.Windows.Forms.ComboBox
    Friend WithEvents lblPortioner As System.Windows.Forms.Label
    Friend WithEvents txtInstructions As System.Windows.Forms.TextBox
    Friend WithEvents lblAnvisningar As System.Windows.Forms.Label
    Friend WithEvents txtIngredients As System.Windows.Forms.TextBox
    Friend WithEvents lblIngredienser As System.Windows.Forms.Label
    Friend WithEvents txtTid As System.Windows.Forms.TextBox
    Friend WithEvents lblTid As System.Windows.Forms.Label
    Friend WithEvents txtPortioner As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents chkSubmit As System.Windows.Forms.CheckBox
    Friend WithEvents picStar5 As StarPictureBox
    Friend WithEvents picStar4 As StarPictureBox
    Friend WithEvents picStar3 As StarPictureBox
    Friend WithEvents picStar2 As StarPictureBox
    Friend WithEvents picStar1 As StarPictureBox
    Friend WithEvents cmdResteRanking As System.Windows.Forms.Button
    Friend WithEvents chkFavorit As System.Windows.Forms.CheckBox
    Friend WithEvents picRecept As System.Windows.Forms.PictureBox
    Friend WithEvents txtPicture As System.Windows.Forms.TextBox
    Friend WithEvents cmdPicture As System.Windows.Forms.Button
    Friend WithEvents cmdDelPicture As System.Windows.Forms.Button
    Friend WithEvents lblPicInfo As System.Windows.Forms.Label
    Friend WithEvents txtEpost As System.Windows.Forms.TextBox
    Friend WithEvents lblMail As System.Windows.Forms.Label
    Friend WithEvents txtHemsida As System.Windows.Forms.TextBox
    Friend WithEvents lblHemsida As System.Windows.Forms.Label
    Friend WithEvents txtAnvnamn As System.Windows.Forms.TextBox
    Friend WithEvents lblSkribent As System.Windows.Forms.Label
End Class
