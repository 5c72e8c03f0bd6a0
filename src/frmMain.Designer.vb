<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.SesionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EntradaAlmacénToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalidaAlmacénToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MovimientoAlmacénToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegularizaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConsultaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TraspasosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogisticaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.TPVToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClientesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenuTPV = New System.Windows.Forms.ToolStripMenuItem()
        Me.CERRARToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.con1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.con2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SessionUser = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SessionAPI = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Msjs = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tmrMsj = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SesionToolStripMenuItem, Me.EntradaAlmacénToolStripMenuItem, Me.SalidaAlmacénToolStripMenuItem, Me.MovimientoAlmacénToolStripMenuItem, Me.RegularizaToolStripMenuItem, Me.ConsultaToolStripMenuItem, Me.TraspasosToolStripMenuItem, Me.LogisticaToolStripMenuItem, Me.ToolsMenu, Me.TPVToolStripMenuItem1, Me.ClientesToolStripMenuItem1, Me.ToolsMenuTPV, Me.CERRARToolStripMenuItem1})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1024, 28)
        Me.MenuStrip.TabIndex = 0
        '
        'CERRARToolStripMenuItem1
        '
        Me.CERRARToolStripMenuItem1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.CERRARToolStripMenuItem1.Visible = False
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.con1, Me.con2, Me.SessionUser, Me.SessionAPI, Me.Msjs})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 700)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1024, 24)
        Me.StatusStrip.TabIndex = 1
        '
        'SessionAPI
        '
        Me.SessionAPI.Text = "API"
        '
        'Msjs
        '
        Me.Msjs.Spring = True
        Me.Msjs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrMsj
        '
        Me.tmrMsj.Interval = 1000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 724)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "frmMain"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents SesionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EntradaAlmacénToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalidaAlmacénToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MovimientoAlmacénToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegularizaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConsultaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TraspasosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogisticaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TPVToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClientesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsMenuTPV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CERRARToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents con1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents con2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SessionUser As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SessionAPI As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Msjs As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tmrMsj As System.Windows.Forms.Timer
End Class
