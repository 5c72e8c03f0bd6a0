<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPesoPedido
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPeso = New System.Windows.Forms.Label()
        Me.nudPeso = New System.Windows.Forms.NumericUpDown()
        Me.cmbMeasure = New System.Windows.Forms.ComboBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        CType(Me.nudPeso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.lblPeso.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.lblPeso.Location = New System.Drawing.Point(10, 10)
        Me.lblPeso.Size = New System.Drawing.Size(400, 40)
        Me.lblPeso.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.nudPeso.DecimalPlaces = 3
        Me.nudPeso.Font = New System.Drawing.Font("Segoe UI", 20.0!)
        Me.nudPeso.Location = New System.Drawing.Point(10, 60)
        Me.nudPeso.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nudPeso.Size = New System.Drawing.Size(240, 43)
        Me.nudPeso.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cmbMeasure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMeasure.Font = New System.Drawing.Font("Segoe UI", 20.0!)
        Me.cmbMeasure.Location = New System.Drawing.Point(260, 60)
        Me.cmbMeasure.Size = New System.Drawing.Size(150, 43)
        Me.cmdOK.Location = New System.Drawing.Point(10, 120)
        Me.cmdOK.Size = New System.Drawing.Size(195, 60)
        Me.cmdCancel.Location = New System.Drawing.Point(215, 120)
        Me.cmdCancel.Size = New System.Drawing.Size(195, 60)
        Me.ClientSize = New System.Drawing.Size(420, 190)
        Me.Controls.Add(Me.lblPeso)
        Me.Controls.Add(Me.nudPeso)
        Me.Controls.Add(Me.cmbMeasure)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPesoPedido"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.nudPeso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblPeso As System.Windows.Forms.Label
    Friend WithEvents nudPeso As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbMeasure As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
