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
        ' Con la letra por defecto, Mono deja las filas de los días en unos 10 px y no se ven.
        Me.Calendario.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Calendario.Location = New System.Drawing.Point(86, 60)
        Me.Calendario.MaxSelectionCount = 1
        Me.cmdOK.Location = New System.Drawing.Point(20, 270)
        Me.cmdOK.Size = New System.Drawing.Size(180, 50)
        Me.cmdCancel.Location = New System.Drawing.Point(220, 270)
        Me.cmdCancel.Size = New System.Drawing.Size(180, 50)
        Me.ClientSize = New System.Drawing.Size(420, 340)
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
