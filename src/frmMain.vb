' Main window form, declared in parts; this part holds the form's state fields and its designer
' control fields, and releases the component container before the base form runs its own cleanup.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Visual Basic sizes arrays by upper bound, so (6) gives seven slots, 0 through 6, each
    ''' Nothing until assigned.
    ''' </summary>
    Dim objLstBox(6) As ListBox
    ''' <summary>
    ''' Seven Label slots, indices 0 to 6, the same size as objLstBox.
    ''' </summary>
    Dim objLabel(6) As Label

    Dim sConnectionState As String
    Dim iWinMaximized As Integer
    Dim iHashCode As Long
    ''' <summary>
    ''' Upper bound 3 gives four Object slots, indices 0 to 3.
    ''' </summary>
    Dim arrSelectedMatsedel(3) As Object

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Windows Form Designer generated code"

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure MyBase.Dispose still runs if disposing the container
        ' throws.
        Try
            ' Managed components are disposed only on an explicit Dispose call, not during
            ' finalization.
            If disposing Then
                ' Guards against components never having been assigned.
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents menuSearchForUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnNewRecipe As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEditRecipe As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDeleteRecipe As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdRemoveFromMatsedel As System.Windows.Forms.Button
    Friend WithEvents cmdShowRecept As System.Windows.Forms.Button
    Friend WithEvents menyRegistrera As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panelInkopslista As System.Windows.Forms.Panel
    Friend WithEvents btnInkopslista As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmbRating As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lblSearch As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblBetyg As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblAntalRecept As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblSearchResult As System.Windows.Forms.ToolStripStatusLabel

#End Region



End Class
