' Diseño de los diálogos pequeños que usa modFunc: frmLoading, frmConfirma, frmFecha y frmEntradaEscrita.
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

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfirma
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMensaje = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblMensaje.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMensaje.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.lblMensaje.Size = New System.Drawing.Size(560, 150)
        Me.lblMensaje.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdOK.Location = New System.Drawing.Point(60, 170)
        Me.cmdOK.Size = New System.Drawing.Size(200, 60)
        Me.cmdCancel.Location = New System.Drawing.Point(300, 170)
        Me.cmdCancel.Size = New System.Drawing.Size(200, 60)
        Me.ClientSize = New System.Drawing.Size(560, 250)
        Me.Controls.Add(Me.lblMensaje)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmConfirma"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub

    Friend WithEvents lblMensaje As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFecha
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMensaje = New System.Windows.Forms.Label()
        Me.Calendario = New System.Windows.Forms.MonthCalendar()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblMensaje.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMensaje.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.lblMensaje.Size = New System.Drawing.Size(420, 50)
        Me.lblMensaje.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Calendario.Location = New System.Drawing.Point(20, 60)
        Me.Calendario.MaxSelectionCount = 1
        Me.cmdOK.Location = New System.Drawing.Point(20, 250)
        Me.cmdOK.Size = New System.Drawing.Size(180, 50)
        Me.cmdCancel.Location = New System.Drawing.Point(220, 250)
        Me.cmdCancel.Size = New System.Drawing.Size(180, 50)
        Me.ClientSize = New System.Drawing.Size(420, 320)
        Me.Controls.Add(Me.lblMensaje)
        Me.Controls.Add(Me.Calendario)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmFecha"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub

    Friend WithEvents lblMensaje As System.Windows.Forms.Label
    Friend WithEvents Calendario As System.Windows.Forms.MonthCalendar
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class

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
