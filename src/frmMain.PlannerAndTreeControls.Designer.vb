Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnShowKalender As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlKalender As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents PageSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objKalender As FennoZa.usrKalender
    Friend WithEvents lstMatsedel5 As System.Windows.Forms.ListBox
    Friend WithEvents lstMatsedel4 As System.Windows.Forms.ListBox
    Friend WithEvents lstMatsedel3 As System.Windows.Forms.ListBox
    Friend WithEvents lstMatsedel2 As System.Windows.Forms.ListBox
    Friend WithEvents lstMatsedel1 As System.Windows.Forms.ListBox
    Friend WithEvents lstMatsedel0 As System.Windows.Forms.ListBox
    Friend WithEvents lstMatsedel6 As System.Windows.Forms.ListBox
    Friend WithEvents lblMatsedel6 As System.Windows.Forms.Label
    Friend WithEvents lblMatsedel5 As System.Windows.Forms.Label
    Friend WithEvents lblMatsedel4 As System.Windows.Forms.Label
    Friend WithEvents lblMatsedel3 As System.Windows.Forms.Label
    Friend WithEvents lblMatsedel2 As System.Windows.Forms.Label
    Friend WithEvents lblMatsedel1 As System.Windows.Forms.Label
    Friend WithEvents lblMatsedel0 As System.Windows.Forms.Label
    Friend WithEvents browserMatsedel As System.Windows.Forms.WebBrowser
    Friend WithEvents btnEditKategori As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDeleteKategori As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblMatsedelInfo As System.Windows.Forms.Label
    Friend WithEvents cmdSubmitRecipe As System.Windows.Forms.Button
    Friend WithEvents cmdDownloadRecipes As System.Windows.Forms.Button
    Friend WithEvents tmrTreeView As System.Windows.Forms.Timer
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdErecept As System.Windows.Forms.Button
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabTree As System.Windows.Forms.TabControl
    Friend WithEvents tabRecept As System.Windows.Forms.TabPage
    Friend WithEvents tabSearch As System.Windows.Forms.TabPage
    Friend WithEvents treeViewRecept As System.Windows.Forms.TreeView
    Friend WithEvents treeViewSearch As System.Windows.Forms.TreeView
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
End Class
