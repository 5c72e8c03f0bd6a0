<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntradaEscrita
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.WB = New System.Windows.Forms.WebBrowser()
        Me.txtEntrada = New System.Windows.Forms.TextBox()
        Me.PB = New System.Windows.Forms.ProgressBar()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.WB.Location = New System.Drawing.Point(10, 10)
        Me.WB.Size = New System.Drawing.Size(680, 220)
        Me.WB.ScrollBarsEnabled = False
        Me.PB.Location = New System.Drawing.Point(10, 235)
        Me.PB.Size = New System.Drawing.Size(680, 20)
        Me.PB.Visible = False
        Me.txtEntrada.Font = New System.Drawing.Font("Segoe UI", 20.0!)
        Me.txtEntrada.Location = New System.Drawing.Point(10, 260)
        Me.txtEntrada.Size = New System.Drawing.Size(680, 43)
        Me.cmdOK.Location = New System.Drawing.Point(10, 320)
        Me.cmdOK.Size = New System.Drawing.Size(330, 60)
        Me.cmdCancel.Location = New System.Drawing.Point(360, 320)
        Me.cmdCancel.Size = New System.Drawing.Size(330, 60)
        Me.ClientSize = New System.Drawing.Size(700, 390)
        Me.Controls.Add(Me.WB)
        Me.Controls.Add(Me.PB)
        Me.Controls.Add(Me.txtEntrada)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmEntradaEscrita"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub

    Friend WithEvents WB As System.Windows.Forms.WebBrowser
    Friend WithEvents txtEntrada As System.Windows.Forms.TextBox
    Friend WithEvents PB As System.Windows.Forms.ProgressBar
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
