<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogistica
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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TLP = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.dgvLineas = New System.Windows.Forms.DataGridView()
        Me.dgvCargas = New System.Windows.Forms.DataGridView()
        Me.dgvContenido = New System.Windows.Forms.DataGridView()
        Me.pnlCarga = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblPeso = New System.Windows.Forms.Label()
        Me.nudPeso = New System.Windows.Forms.NumericUpDown()
        Me.cmdCerrarCarga = New System.Windows.Forms.Button()
        Me.lblEstado = New System.Windows.Forms.Label()
        Me.cmbEstado = New System.Windows.Forms.ComboBox()
        Me.cmdEstado = New System.Windows.Forms.Button()
        Me.lblEnvio = New System.Windows.Forms.Label()
        Me.pnlBotones = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdCaja = New System.Windows.Forms.Button()
        Me.cmdMeter = New System.Windows.Forms.Button()
        Me.cmdSacar = New System.Windows.Forms.Button()
        Me.cmdVaciar = New System.Windows.Forms.Button()
        Me.cmdPale = New System.Windows.Forms.Button()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.cmdCerrar = New System.Windows.Forms.Button()
        Me.TLP.SuspendLayout()
        CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCargas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvContenido, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCarga.SuspendLayout()
        CType(Me.nudPeso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBotones.SuspendLayout()
        Me.SuspendLayout()
        '
        'TLP
        '
        Me.TLP.ColumnCount = 2
        Me.TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLP.Controls.Add(Me.lblTitulo, 0, 0)
        Me.TLP.Controls.Add(Me.dgvLineas, 0, 1)
        Me.TLP.Controls.Add(Me.dgvCargas, 1, 1)
        Me.TLP.Controls.Add(Me.dgvContenido, 0, 2)
        Me.TLP.Controls.Add(Me.pnlCarga, 1, 2)
        Me.TLP.Controls.Add(Me.pnlBotones, 0, 3)
        Me.TLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLP.Location = New System.Drawing.Point(0, 0)
        Me.TLP.Name = "TLP"
        Me.TLP.RowCount = 4
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TLP.Size = New System.Drawing.Size(1000, 650)
        Me.TLP.TabIndex = 0
        '
        'lblTitulo
        '
        Me.TLP.SetColumnSpan(Me.lblTitulo, 2)
        Me.lblTitulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgvLineas
        '
        Me.dgvLineas.AllowUserToAddRows = False
        Me.dgvLineas.AllowUserToDeleteRows = False
        Me.dgvLineas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvLineas.MultiSelect = False
        Me.dgvLineas.Name = "dgvLineas"
        Me.dgvLineas.ReadOnly = True
        Me.dgvLineas.RowHeadersVisible = False
        Me.dgvLineas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLineas.TabIndex = 1
        '
        'dgvCargas
        '
        Me.dgvCargas.AllowUserToAddRows = False
        Me.dgvCargas.AllowUserToDeleteRows = False
        Me.dgvCargas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCargas.Name = "dgvCargas"
        Me.dgvCargas.ReadOnly = True
        Me.dgvCargas.RowHeadersVisible = False
        Me.dgvCargas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCargas.TabIndex = 2
        '
        'dgvContenido
        '
        Me.dgvContenido.AllowUserToAddRows = False
        Me.dgvContenido.AllowUserToDeleteRows = False
        Me.dgvContenido.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvContenido.MultiSelect = False
        Me.dgvContenido.Name = "dgvContenido"
        Me.dgvContenido.ReadOnly = True
        Me.dgvContenido.RowHeadersVisible = False
        Me.dgvContenido.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvContenido.TabIndex = 3
        '
        'pnlCarga
        '
        Me.pnlCarga.Controls.Add(Me.lblPeso)
        Me.pnlCarga.Controls.Add(Me.nudPeso)
        Me.pnlCarga.Controls.Add(Me.cmdCerrarCarga)
        Me.pnlCarga.Controls.Add(Me.lblEstado)
        Me.pnlCarga.Controls.Add(Me.cmbEstado)
        Me.pnlCarga.Controls.Add(Me.cmdEstado)
        Me.pnlCarga.Controls.Add(Me.lblEnvio)
        Me.pnlCarga.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCarga.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlCarga.Name = "pnlCarga"
        Me.pnlCarga.TabIndex = 4
        '
        'lblPeso
        '
        Me.lblPeso.AutoSize = True
        Me.lblPeso.Name = "lblPeso"
        '
        'nudPeso
        '
        Me.nudPeso.DecimalPlaces = 3
        Me.nudPeso.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudPeso.Name = "nudPeso"
        Me.nudPeso.Size = New System.Drawing.Size(200, 27)
        Me.nudPeso.TabIndex = 5
        '
        'cmdCerrarCarga
        '
        Me.cmdCerrarCarga.Name = "cmdCerrarCarga"
        Me.cmdCerrarCarga.Size = New System.Drawing.Size(200, 40)
        Me.cmdCerrarCarga.TabIndex = 6
        Me.cmdCerrarCarga.UseVisualStyleBackColor = True
        '
        'lblEstado
        '
        Me.lblEstado.AutoSize = True
        Me.lblEstado.Name = "lblEstado"
        '
        'cmbEstado
        '
        Me.cmbEstado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEstado.Name = "cmbEstado"
        Me.cmbEstado.Size = New System.Drawing.Size(200, 28)
        Me.cmbEstado.TabIndex = 7
        '
        'cmdEstado
        '
        Me.cmdEstado.Name = "cmdEstado"
        Me.cmdEstado.Size = New System.Drawing.Size(200, 40)
        Me.cmdEstado.TabIndex = 8
        Me.cmdEstado.UseVisualStyleBackColor = True
        '
        'lblEnvio
        '
        Me.lblEnvio.AutoSize = True
        Me.lblEnvio.MaximumSize = New System.Drawing.Size(450, 0)
        Me.lblEnvio.Name = "lblEnvio"
        '
        'pnlBotones
        '
        Me.TLP.SetColumnSpan(Me.pnlBotones, 2)
        Me.pnlBotones.Controls.Add(Me.cmdCaja)
        Me.pnlBotones.Controls.Add(Me.cmdMeter)
        Me.pnlBotones.Controls.Add(Me.cmdSacar)
        Me.pnlBotones.Controls.Add(Me.cmdVaciar)
        Me.pnlBotones.Controls.Add(Me.cmdPale)
        Me.pnlBotones.Controls.Add(Me.cmdEliminar)
        Me.pnlBotones.Controls.Add(Me.cmdCerrar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.TabIndex = 9
        '
        'cmdCaja
        '
        Me.cmdCaja.Name = "cmdCaja"
        Me.cmdCaja.Size = New System.Drawing.Size(135, 50)
        Me.cmdCaja.TabIndex = 10
        Me.cmdCaja.UseVisualStyleBackColor = True
        '
        'cmdMeter
        '
        Me.cmdMeter.Name = "cmdMeter"
        Me.cmdMeter.Size = New System.Drawing.Size(135, 50)
        Me.cmdMeter.TabIndex = 11
        Me.cmdMeter.UseVisualStyleBackColor = True
        '
        'cmdSacar
        '
        Me.cmdSacar.Name = "cmdSacar"
        Me.cmdSacar.Size = New System.Drawing.Size(135, 50)
        Me.cmdSacar.TabIndex = 12
        Me.cmdSacar.UseVisualStyleBackColor = True
        '
        'cmdVaciar
        '
        Me.cmdVaciar.Name = "cmdVaciar"
        Me.cmdVaciar.Size = New System.Drawing.Size(135, 50)
        Me.cmdVaciar.TabIndex = 13
        Me.cmdVaciar.UseVisualStyleBackColor = True
        '
        'cmdPale
        '
        Me.cmdPale.Name = "cmdPale"
        Me.cmdPale.Size = New System.Drawing.Size(135, 50)
        Me.cmdPale.TabIndex = 14
        Me.cmdPale.UseVisualStyleBackColor = True
        '
        'cmdEliminar
        '
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.Size = New System.Drawing.Size(135, 50)
        Me.cmdEliminar.TabIndex = 15
        Me.cmdEliminar.UseVisualStyleBackColor = True
        '
        'cmdCerrar
        '
        Me.cmdCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCerrar.Name = "cmdCerrar"
        Me.cmdCerrar.Size = New System.Drawing.Size(135, 50)
        Me.cmdCerrar.TabIndex = 16
        Me.cmdCerrar.UseVisualStyleBackColor = True
        '
        'frmLogistica
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.cmdCerrar
        Me.ClientSize = New System.Drawing.Size(1000, 650)
        Me.Controls.Add(Me.TLP)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.Name = "frmLogistica"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TLP.ResumeLayout(False)
        CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCargas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvContenido, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCarga.ResumeLayout(False)
        Me.pnlCarga.PerformLayout()
        CType(Me.nudPeso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBotones.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TLP As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents dgvLineas As System.Windows.Forms.DataGridView
    Friend WithEvents dgvCargas As System.Windows.Forms.DataGridView
    Friend WithEvents dgvContenido As System.Windows.Forms.DataGridView
    Friend WithEvents pnlCarga As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblPeso As System.Windows.Forms.Label
    Friend WithEvents nudPeso As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdCerrarCarga As System.Windows.Forms.Button
    Friend WithEvents lblEstado As System.Windows.Forms.Label
    Friend WithEvents cmbEstado As System.Windows.Forms.ComboBox
    Friend WithEvents cmdEstado As System.Windows.Forms.Button
    Friend WithEvents lblEnvio As System.Windows.Forms.Label
    Friend WithEvents pnlBotones As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmdCaja As System.Windows.Forms.Button
    Friend WithEvents cmdMeter As System.Windows.Forms.Button
    Friend WithEvents cmdSacar As System.Windows.Forms.Button
    Friend WithEvents cmdVaciar As System.Windows.Forms.Button
    Friend WithEvents cmdPale As System.Windows.Forms.Button
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents cmdCerrar As System.Windows.Forms.Button
End Class
