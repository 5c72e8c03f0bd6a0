<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLoading
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMsj = New System.Windows.Forms.Label()
        Me.PB = New System.Windows.Forms.ProgressBar()
        Me.lblMsj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMsj.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.lblMsj.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PB.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ClientSize = New System.Drawing.Size(500, 120)
        Me.Controls.Add(Me.lblMsj)
        Me.Controls.Add(Me.PB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmLoading"
        Me.ShowInTaskbar = False
        Me.TopMost = True
    End Sub

    Friend WithEvents lblMsj As System.Windows.Forms.Label
    Friend WithEvents PB As System.Windows.Forms.ProgressBar
End Class
