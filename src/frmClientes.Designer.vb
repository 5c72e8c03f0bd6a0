<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClientes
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TLPClientes = New System.Windows.Forms.TableLayoutPanel()
        Me.TLPCliente = New System.Windows.Forms.TableLayoutPanel()
        Me.lblPersona = New System.Windows.Forms.Label()
        Me.lblTipoCliente = New System.Windows.Forms.Label()
        Me.lblApellido1 = New System.Windows.Forms.Label()
        Me.cmbTipoCliente = New System.Windows.Forms.ComboBox()
        Me.lblTipoResidencia = New System.Windows.Forms.Label()
        Me.lblNombre = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.txtApellido1 = New System.Windows.Forms.TextBox()
        Me.cmbPersona = New System.Windows.Forms.ComboBox()
        Me.lblIdentificacionFiscal = New System.Windows.Forms.Label()
        Me.cmbTipoIF = New System.Windows.Forms.ComboBox()
        Me.lblTelefono = New System.Windows.Forms.Label()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.lblTipoCalle = New System.Windows.Forms.Label()
        Me.cmbTipoResidencia = New System.Windows.Forms.ComboBox()
        Me.txtIF = New System.Windows.Forms.TextBox()
        Me.cmbTipoCalle = New System.Windows.Forms.ComboBox()
        Me.lblNum1 = New System.Windows.Forms.Label()
        Me.lblNum2 = New System.Windows.Forms.Label()
        Me.lblCalle = New System.Windows.Forms.Label()
        Me.txtCalle = New System.Windows.Forms.TextBox()
        Me.txtNum1 = New System.Windows.Forms.TextBox()
        Me.txtNum2 = New System.Windows.Forms.TextBox()
        Me.lblBloque = New System.Windows.Forms.Label()
        Me.lblEscalera = New System.Windows.Forms.Label()
        Me.lblEMail = New System.Windows.Forms.Label()
        Me.lblMovil = New System.Windows.Forms.Label()
        Me.txtEMail = New System.Windows.Forms.TextBox()
        Me.txtMovil = New System.Windows.Forms.TextBox()
        Me.txtInfo = New System.Windows.Forms.TextBox()
        Me.lblCiudad = New System.Windows.Forms.Label()
        Me.lblProvincia = New System.Windows.Forms.Label()
        Me.txtBloque = New System.Windows.Forms.TextBox()
        Me.txtEscalera = New System.Windows.Forms.TextBox()
        Me.txtCiudad = New System.Windows.Forms.TextBox()
        Me.txtProvincia = New System.Windows.Forms.TextBox()
        Me.lblPiso = New System.Windows.Forms.Label()
        Me.txtPiso = New System.Windows.Forms.TextBox()
        Me.lblPuerta = New System.Windows.Forms.Label()
        Me.txtPuerta = New System.Windows.Forms.TextBox()
        Me.lblFax = New System.Windows.Forms.Label()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.lblWeb = New System.Windows.Forms.Label()
        Me.txtWeb = New System.Windows.Forms.TextBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblCP = New System.Windows.Forms.Label()
        Me.lblPais = New System.Windows.Forms.Label()
        Me.txtCP = New System.Windows.Forms.TextBox()
        Me.cmbPais = New System.Windows.Forms.ComboBox()
        Me.lblNotas = New System.Windows.Forms.Label()
        Me.txtNotas = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblCorporateName = New System.Windows.Forms.Label()
        Me.chkRecargo = New System.Windows.Forms.CheckBox()
        Me.chkDistribuidor = New System.Windows.Forms.CheckBox()
        Me.lblApellido2 = New System.Windows.Forms.Label()
        Me.txtApellido2 = New System.Windows.Forms.TextBox()
        Me.lblNombreComercial = New System.Windows.Forms.Label()
        Me.txtNombreComercial = New System.Windows.Forms.TextBox()
        Me.dgvClientes = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.cmdActualiza = New System.Windows.Forms.Button()
        Me.picSearch = New System.Windows.Forms.PictureBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.txtBusqueda = New System.Windows.Forms.TextBox()
        Me.TLPClientes.SuspendLayout()
        Me.TLPCliente.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.dgvClientes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.picSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TLPClientes
        '
        Me.TLPClientes.ColumnCount = 1
        Me.TLPClientes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPClientes.Controls.Add(Me.TLPCliente, 0, 2)
        Me.TLPClientes.Controls.Add(Me.dgvClientes, 0, 1)
        Me.TLPClientes.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.TLPClientes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPClientes.Location = New System.Drawing.Point(0, 0)
        Me.TLPClientes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLPClientes.Name = "TLPClientes"
        Me.TLPClientes.RowCount = 3
        Me.TLPClientes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TLPClientes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPClientes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.TLPClientes.Size = New System.Drawing.Size(1188, 1038)
        Me.TLPClientes.TabIndex = 4
        '
        'TLPCliente
        '
        Me.TLPCliente.ColumnCount = 8
        Me.TLPCliente.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPCliente.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPCliente.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPCliente.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPCliente.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPCliente.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPCliente.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPCliente.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPCliente.Controls.Add(Me.lblPersona, 0, 2)
        Me.TLPCliente.Controls.Add(Me.lblTipoCliente, 0, 1)
        Me.TLPCliente.Controls.Add(Me.lblApellido1, 0, 4)
        Me.TLPCliente.Controls.Add(Me.cmbTipoCliente, 1, 1)
        Me.TLPCliente.Controls.Add(Me.lblTipoResidencia, 2, 1)
        Me.TLPCliente.Controls.Add(Me.lblNombre, 0, 3)
        Me.TLPCliente.Controls.Add(Me.txtNombre, 1, 3)
        Me.TLPCliente.Controls.Add(Me.txtApellido1, 1, 4)
        Me.TLPCliente.Controls.Add(Me.cmbPersona, 1, 2)
        Me.TLPCliente.Controls.Add(Me.lblIdentificacionFiscal, 0, 7)
        Me.TLPCliente.Controls.Add(Me.cmbTipoIF, 1, 7)
        Me.TLPCliente.Controls.Add(Me.lblTelefono, 0, 8)
        Me.TLPCliente.Controls.Add(Me.txtTelefono, 1, 8)
        Me.TLPCliente.Controls.Add(Me.lblTipoCalle, 0, 10)
        Me.TLPCliente.Controls.Add(Me.cmbTipoResidencia, 3, 1)
        Me.TLPCliente.Controls.Add(Me.txtIF, 2, 7)
        Me.TLPCliente.Controls.Add(Me.cmbTipoCalle, 1, 10)
        Me.TLPCliente.Controls.Add(Me.lblNum1, 0, 11)
        Me.TLPCliente.Controls.Add(Me.lblNum2, 2, 11)
        Me.TLPCliente.Controls.Add(Me.lblCalle, 2, 10)
        Me.TLPCliente.Controls.Add(Me.txtCalle, 3, 10)
        Me.TLPCliente.Controls.Add(Me.txtNum1, 1, 11)
        Me.TLPCliente.Controls.Add(Me.txtNum2, 3, 11)
        Me.TLPCliente.Controls.Add(Me.lblBloque, 0, 12)
        Me.TLPCliente.Controls.Add(Me.lblEscalera, 2, 12)
        Me.TLPCliente.Controls.Add(Me.lblEMail, 0, 9)
        Me.TLPCliente.Controls.Add(Me.lblMovil, 2, 8)
        Me.TLPCliente.Controls.Add(Me.txtEMail, 1, 9)
        Me.TLPCliente.Controls.Add(Me.txtMovil, 3, 8)
        Me.TLPCliente.Controls.Add(Me.txtInfo, 1, 13)
        Me.TLPCliente.Controls.Add(Me.lblCiudad, 0, 14)
        Me.TLPCliente.Controls.Add(Me.lblProvincia, 0, 15)
        Me.TLPCliente.Controls.Add(Me.txtBloque, 1, 12)
        Me.TLPCliente.Controls.Add(Me.txtEscalera, 3, 12)
        Me.TLPCliente.Controls.Add(Me.txtCiudad, 1, 14)
        Me.TLPCliente.Controls.Add(Me.txtProvincia, 1, 15)
        Me.TLPCliente.Controls.Add(Me.lblPiso, 4, 12)
        Me.TLPCliente.Controls.Add(Me.txtPiso, 5, 12)
        Me.TLPCliente.Controls.Add(Me.lblPuerta, 6, 12)
        Me.TLPCliente.Controls.Add(Me.txtPuerta, 7, 12)
        Me.TLPCliente.Controls.Add(Me.lblFax, 4, 8)
        Me.TLPCliente.Controls.Add(Me.txtFax, 5, 8)
        Me.TLPCliente.Controls.Add(Me.lblWeb, 4, 9)
        Me.TLPCliente.Controls.Add(Me.txtWeb, 5, 9)
        Me.TLPCliente.Controls.Add(Me.lblInfo, 0, 13)
        Me.TLPCliente.Controls.Add(Me.lblCP, 4, 14)
        Me.TLPCliente.Controls.Add(Me.lblPais, 4, 15)
        Me.TLPCliente.Controls.Add(Me.txtCP, 5, 14)
        Me.TLPCliente.Controls.Add(Me.cmbPais, 5, 15)
        Me.TLPCliente.Controls.Add(Me.lblNotas, 0, 16)
        Me.TLPCliente.Controls.Add(Me.txtNotas, 1, 16)
        Me.TLPCliente.Controls.Add(Me.TableLayoutPanel2, 4, 16)
        Me.TLPCliente.Controls.Add(Me.lblCorporateName, 0, 0)
        Me.TLPCliente.Controls.Add(Me.chkRecargo, 4, 7)
        Me.TLPCliente.Controls.Add(Me.chkDistribuidor, 6, 7)
        Me.TLPCliente.Controls.Add(Me.lblApellido2, 0, 5)
        Me.TLPCliente.Controls.Add(Me.txtApellido2, 1, 5)
        Me.TLPCliente.Controls.Add(Me.lblNombreComercial, 0, 6)
        Me.TLPCliente.Controls.Add(Me.txtNombreComercial, 1, 6)
        Me.TLPCliente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPCliente.Location = New System.Drawing.Point(3, 317)
        Me.TLPCliente.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLPCliente.MinimumSize = New System.Drawing.Size(0, 680)
        Me.TLPCliente.Name = "TLPCliente"
        Me.TLPCliente.Padding = New System.Windows.Forms.Padding(18, 16, 18, 16)
        Me.TLPCliente.RowCount = 18
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPCliente.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TLPCliente.Size = New System.Drawing.Size(1182, 719)
        Me.TLPCliente.TabIndex = 3
        '
        'lblPersona
        '
        Me.lblPersona.AutoSize = True
        Me.lblPersona.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPersona.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPersona.Location = New System.Drawing.Point(21, 91)
        Me.lblPersona.Name = "lblPersona"
        Me.lblPersona.Size = New System.Drawing.Size(200, 35)
        Me.lblPersona.TabIndex = 13
        Me.lblPersona.Text = "Persona Física / Jurídica"
        Me.lblPersona.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTipoCliente
        '
        Me.lblTipoCliente.AutoSize = True
        Me.lblTipoCliente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTipoCliente.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoCliente.Location = New System.Drawing.Point(21, 56)
        Me.lblTipoCliente.Name = "lblTipoCliente"
        Me.lblTipoCliente.Size = New System.Drawing.Size(200, 35)
        Me.lblTipoCliente.TabIndex = 0
        Me.lblTipoCliente.Text = "Tipo de cliente"
        Me.lblTipoCliente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblApellido1
        '
        Me.lblApellido1.AutoSize = True
        Me.lblApellido1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblApellido1.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApellido1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblApellido1.Location = New System.Drawing.Point(21, 160)
        Me.lblApellido1.Name = "lblApellido1"
        Me.lblApellido1.Size = New System.Drawing.Size(200, 34)
        Me.lblApellido1.TabIndex = 2
        Me.lblApellido1.Text = "1º Apellido"
        Me.lblApellido1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbTipoCliente
        '
        Me.cmbTipoCliente.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTipoCliente.BackColor = System.Drawing.Color.Silver
        Me.cmbTipoCliente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTipoCliente.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoCliente.FormattingEnabled = True
        Me.cmbTipoCliente.Location = New System.Drawing.Point(227, 58)
        Me.cmbTipoCliente.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbTipoCliente.Name = "cmbTipoCliente"
        Me.cmbTipoCliente.Size = New System.Drawing.Size(140, 31)
        Me.cmbTipoCliente.TabIndex = 4
        '
        'lblTipoResidencia
        '
        Me.lblTipoResidencia.AutoSize = True
        Me.lblTipoResidencia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTipoResidencia.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoResidencia.Location = New System.Drawing.Point(373, 56)
        Me.lblTipoResidencia.Name = "lblTipoResidencia"
        Me.lblTipoResidencia.Size = New System.Drawing.Size(160, 35)
        Me.lblTipoResidencia.TabIndex = 1
        Me.lblTipoResidencia.Text = "Tipo de Residencia"
        Me.lblTipoResidencia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNombre
        '
        Me.lblNombre.AutoSize = True
        Me.lblNombre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNombre.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombre.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNombre.Location = New System.Drawing.Point(21, 126)
        Me.lblNombre.Name = "lblNombre"
        Me.lblNombre.Size = New System.Drawing.Size(200, 34)
        Me.lblNombre.TabIndex = 6
        Me.lblNombre.Text = "Razón Social"
        Me.lblNombre.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNombre
        '
        Me.txtNombre.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNombre.BackColor = System.Drawing.Color.MistyRose
        Me.txtNombre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPCliente.SetColumnSpan(Me.txtNombre, 7)
        Me.txtNombre.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNombre.Location = New System.Drawing.Point(227, 128)
        Me.txtNombre.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtNombre.MaxLength = 255
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(934, 30)
        Me.txtNombre.TabIndex = 7
        '
        'txtApellido1
        '
        Me.txtApellido1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtApellido1.BackColor = System.Drawing.Color.MistyRose
        Me.txtApellido1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPCliente.SetColumnSpan(Me.txtApellido1, 3)
        Me.txtApellido1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtApellido1.Location = New System.Drawing.Point(227, 162)
        Me.txtApellido1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtApellido1.MaxLength = 255
        Me.txtApellido1.Name = "txtApellido1"
        Me.txtApellido1.Size = New System.Drawing.Size(452, 30)
        Me.txtApellido1.TabIndex = 8
        '
        'cmbPersona
        '
        Me.cmbPersona.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPersona.BackColor = System.Drawing.Color.Silver
        Me.cmbPersona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPersona.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbPersona.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPersona.FormattingEnabled = True
        Me.cmbPersona.Location = New System.Drawing.Point(227, 93)
        Me.cmbPersona.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbPersona.Name = "cmbPersona"
        Me.cmbPersona.Size = New System.Drawing.Size(140, 31)
        Me.cmbPersona.TabIndex = 6
        '
        'lblIdentificacionFiscal
        '
        Me.lblIdentificacionFiscal.AutoSize = True
        Me.lblIdentificacionFiscal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblIdentificacionFiscal.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIdentificacionFiscal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblIdentificacionFiscal.Location = New System.Drawing.Point(21, 262)
        Me.lblIdentificacionFiscal.Name = "lblIdentificacionFiscal"
        Me.lblIdentificacionFiscal.Size = New System.Drawing.Size(200, 35)
        Me.lblIdentificacionFiscal.TabIndex = 14
        Me.lblIdentificacionFiscal.Text = "Identificación Fiscal"
        Me.lblIdentificacionFiscal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbTipoIF
        '
        Me.cmbTipoIF.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTipoIF.BackColor = System.Drawing.Color.MistyRose
        Me.cmbTipoIF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoIF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTipoIF.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoIF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTipoIF.FormattingEnabled = True
        Me.cmbTipoIF.Location = New System.Drawing.Point(227, 264)
        Me.cmbTipoIF.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbTipoIF.Name = "cmbTipoIF"
        Me.cmbTipoIF.Size = New System.Drawing.Size(140, 31)
        Me.cmbTipoIF.TabIndex = 1
        '
        'lblTelefono
        '
        Me.lblTelefono.AutoSize = True
        Me.lblTelefono.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTelefono.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTelefono.Location = New System.Drawing.Point(21, 297)
        Me.lblTelefono.Name = "lblTelefono"
        Me.lblTelefono.Size = New System.Drawing.Size(200, 34)
        Me.lblTelefono.TabIndex = 19
        Me.lblTelefono.Text = "Teléfono"
        Me.lblTelefono.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTelefono
        '
        Me.txtTelefono.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTelefono.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTelefono.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTelefono.Location = New System.Drawing.Point(227, 299)
        Me.txtTelefono.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtTelefono.MaxLength = 255
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.Size = New System.Drawing.Size(140, 30)
        Me.txtTelefono.TabIndex = 13
        '
        'lblTipoCalle
        '
        Me.lblTipoCalle.AutoSize = True
        Me.lblTipoCalle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTipoCalle.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoCalle.Location = New System.Drawing.Point(21, 365)
        Me.lblTipoCalle.Name = "lblTipoCalle"
        Me.lblTipoCalle.Size = New System.Drawing.Size(200, 35)
        Me.lblTipoCalle.TabIndex = 27
        Me.lblTipoCalle.Text = "Tipo Calle"
        Me.lblTipoCalle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbTipoResidencia
        '
        Me.cmbTipoResidencia.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTipoResidencia.BackColor = System.Drawing.Color.MistyRose
        Me.TLPCliente.SetColumnSpan(Me.cmbTipoResidencia, 5)
        Me.cmbTipoResidencia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoResidencia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTipoResidencia.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoResidencia.FormattingEnabled = True
        Me.cmbTipoResidencia.Location = New System.Drawing.Point(539, 58)
        Me.cmbTipoResidencia.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbTipoResidencia.Name = "cmbTipoResidencia"
        Me.cmbTipoResidencia.Size = New System.Drawing.Size(622, 31)
        Me.cmbTipoResidencia.TabIndex = 5
        '
        'txtIF
        '
        Me.txtIF.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIF.BackColor = System.Drawing.Color.MistyRose
        Me.txtIF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPCliente.SetColumnSpan(Me.txtIF, 2)
        Me.txtIF.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtIF.Location = New System.Drawing.Point(373, 264)
        Me.txtIF.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtIF.MaxLength = 20
        Me.txtIF.Name = "txtIF"
        Me.txtIF.Size = New System.Drawing.Size(306, 30)
        Me.txtIF.TabIndex = 12
        '
        'cmbTipoCalle
        '
        Me.cmbTipoCalle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTipoCalle.BackColor = System.Drawing.Color.MistyRose
        Me.cmbTipoCalle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCalle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTipoCalle.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoCalle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTipoCalle.FormattingEnabled = True
        Me.cmbTipoCalle.Location = New System.Drawing.Point(227, 367)
        Me.cmbTipoCalle.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbTipoCalle.Name = "cmbTipoCalle"
        Me.cmbTipoCalle.Size = New System.Drawing.Size(140, 31)
        Me.cmbTipoCalle.TabIndex = 18
        '
        'lblNum1
        '
        Me.lblNum1.AutoSize = True
        Me.lblNum1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNum1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum1.Location = New System.Drawing.Point(21, 400)
        Me.lblNum1.Name = "lblNum1"
        Me.lblNum1.Size = New System.Drawing.Size(200, 34)
        Me.lblNum1.TabIndex = 33
        Me.lblNum1.Text = "Número Inicial"
        Me.lblNum1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNum2
        '
        Me.lblNum2.AutoSize = True
        Me.lblNum2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNum2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum2.Location = New System.Drawing.Point(373, 400)
        Me.lblNum2.Name = "lblNum2"
        Me.lblNum2.Size = New System.Drawing.Size(160, 34)
        Me.lblNum2.TabIndex = 34
        Me.lblNum2.Text = "Número Final"
        Me.lblNum2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCalle
        '
        Me.lblCalle.AutoSize = True
        Me.lblCalle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCalle.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalle.Location = New System.Drawing.Point(373, 365)
        Me.lblCalle.Name = "lblCalle"
        Me.lblCalle.Size = New System.Drawing.Size(160, 35)
        Me.lblCalle.TabIndex = 28
        Me.lblCalle.Text = "Calle"
        Me.lblCalle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCalle
        '
        Me.txtCalle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCalle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPCliente.SetColumnSpan(Me.txtCalle, 5)
        Me.txtCalle.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCalle.Location = New System.Drawing.Point(539, 367)
        Me.txtCalle.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtCalle.MaxLength = 255
        Me.txtCalle.Name = "txtCalle"
        Me.txtCalle.Size = New System.Drawing.Size(622, 30)
        Me.txtCalle.TabIndex = 19
        '
        'txtNum1
        '
        Me.txtNum1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNum1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNum1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNum1.Location = New System.Drawing.Point(227, 402)
        Me.txtNum1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtNum1.MaxLength = 20
        Me.txtNum1.Name = "txtNum1"
        Me.txtNum1.Size = New System.Drawing.Size(140, 30)
        Me.txtNum1.TabIndex = 20
        '
        'txtNum2
        '
        Me.txtNum2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNum2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNum2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNum2.Location = New System.Drawing.Point(539, 402)
        Me.txtNum2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtNum2.MaxLength = 10
        Me.txtNum2.Name = "txtNum2"
        Me.txtNum2.Size = New System.Drawing.Size(140, 30)
        Me.txtNum2.TabIndex = 21
        '
        'lblBloque
        '
        Me.lblBloque.AutoSize = True
        Me.lblBloque.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBloque.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBloque.Location = New System.Drawing.Point(21, 434)
        Me.lblBloque.Name = "lblBloque"
        Me.lblBloque.Size = New System.Drawing.Size(200, 34)
        Me.lblBloque.TabIndex = 37
        Me.lblBloque.Text = "Bloque"
        Me.lblBloque.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEscalera
        '
        Me.lblEscalera.AutoSize = True
        Me.lblEscalera.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEscalera.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEscalera.Location = New System.Drawing.Point(373, 434)
        Me.lblEscalera.Name = "lblEscalera"
        Me.lblEscalera.Size = New System.Drawing.Size(160, 34)
        Me.lblEscalera.TabIndex = 38
        Me.lblEscalera.Text = "Escalera"
        Me.lblEscalera.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEMail
        '
        Me.lblEMail.AutoSize = True
        Me.lblEMail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEMail.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEMail.Location = New System.Drawing.Point(21, 331)
        Me.lblEMail.Name = "lblEMail"
        Me.lblEMail.Size = New System.Drawing.Size(200, 34)
        Me.lblEMail.TabIndex = 23
        Me.lblEMail.Text = "eMail"
        Me.lblEMail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMovil
        '
        Me.lblMovil.AutoSize = True
        Me.lblMovil.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMovil.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMovil.Location = New System.Drawing.Point(373, 297)
        Me.lblMovil.Name = "lblMovil"
        Me.lblMovil.Size = New System.Drawing.Size(160, 34)
        Me.lblMovil.TabIndex = 18
        Me.lblMovil.Text = "Móvil"
        Me.lblMovil.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEMail
        '
        Me.txtEMail.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEMail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPCliente.SetColumnSpan(Me.txtEMail, 3)
        Me.txtEMail.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtEMail.Location = New System.Drawing.Point(227, 333)
        Me.txtEMail.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtEMail.MaxLength = 255
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.Size = New System.Drawing.Size(452, 30)
        Me.txtEMail.TabIndex = 16
        '
        'txtMovil
        '
        Me.txtMovil.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMovil.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMovil.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtMovil.Location = New System.Drawing.Point(539, 299)
        Me.txtMovil.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtMovil.MaxLength = 255
        Me.txtMovil.Name = "txtMovil"
        Me.txtMovil.Size = New System.Drawing.Size(140, 30)
        Me.txtMovil.TabIndex = 14
        '
        'txtInfo
        '
        Me.txtInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPCliente.SetColumnSpan(Me.txtInfo, 7)
        Me.txtInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInfo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtInfo.Location = New System.Drawing.Point(227, 470)
        Me.txtInfo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtInfo.MaxLength = 255
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.Size = New System.Drawing.Size(934, 30)
        Me.txtInfo.TabIndex = 26
        '
        'lblCiudad
        '
        Me.lblCiudad.AutoSize = True
        Me.lblCiudad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCiudad.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCiudad.Location = New System.Drawing.Point(21, 502)
        Me.lblCiudad.Name = "lblCiudad"
        Me.lblCiudad.Size = New System.Drawing.Size(200, 34)
        Me.lblCiudad.TabIndex = 43
        Me.lblCiudad.Text = "Ciudad"
        Me.lblCiudad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblProvincia
        '
        Me.lblProvincia.AutoSize = True
        Me.lblProvincia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblProvincia.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvincia.Location = New System.Drawing.Point(21, 536)
        Me.lblProvincia.Name = "lblProvincia"
        Me.lblProvincia.Size = New System.Drawing.Size(200, 35)
        Me.lblProvincia.TabIndex = 45
        Me.lblProvincia.Text = "Provincia"
        Me.lblProvincia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBloque
        '
        Me.txtBloque.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBloque.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBloque.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtBloque.Location = New System.Drawing.Point(227, 436)
        Me.txtBloque.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtBloque.MaxLength = 25
        Me.txtBloque.Name = "txtBloque"
        Me.txtBloque.Size = New System.Drawing.Size(140, 30)
        Me.txtBloque.TabIndex = 22
        '
        'txtEscalera
        '
        Me.txtEscalera.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEscalera.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEscalera.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtEscalera.Location = New System.Drawing.Point(539, 436)
        Me.txtEscalera.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtEscalera.MaxLength = 10
        Me.txtEscalera.Name = "txtEscalera"
        Me.txtEscalera.Size = New System.Drawing.Size(140, 30)
        Me.txtEscalera.TabIndex = 23
        '
        'txtCiudad
        '
        Me.txtCiudad.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCiudad.BackColor = System.Drawing.Color.MistyRose
        Me.txtCiudad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPCliente.SetColumnSpan(Me.txtCiudad, 3)
        Me.txtCiudad.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCiudad.Location = New System.Drawing.Point(227, 504)
        Me.txtCiudad.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtCiudad.MaxLength = 255
        Me.txtCiudad.Name = "txtCiudad"
        Me.txtCiudad.Size = New System.Drawing.Size(452, 30)
        Me.txtCiudad.TabIndex = 27
        '
        'txtProvincia
        '
        Me.txtProvincia.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProvincia.BackColor = System.Drawing.Color.MistyRose
        Me.txtProvincia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPCliente.SetColumnSpan(Me.txtProvincia, 3)
        Me.txtProvincia.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtProvincia.Location = New System.Drawing.Point(227, 538)
        Me.txtProvincia.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtProvincia.MaxLength = 255
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.Size = New System.Drawing.Size(452, 30)
        Me.txtProvincia.TabIndex = 29
        '
        'lblPiso
        '
        Me.lblPiso.AutoSize = True
        Me.lblPiso.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPiso.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPiso.Location = New System.Drawing.Point(685, 434)
        Me.lblPiso.Name = "lblPiso"
        Me.lblPiso.Size = New System.Drawing.Size(115, 34)
        Me.lblPiso.TabIndex = 39
        Me.lblPiso.Text = "Piso"
        Me.lblPiso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPiso
        '
        Me.txtPiso.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPiso.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPiso.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtPiso.Location = New System.Drawing.Point(806, 436)
        Me.txtPiso.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtPiso.MaxLength = 10
        Me.txtPiso.Name = "txtPiso"
        Me.txtPiso.Size = New System.Drawing.Size(140, 30)
        Me.txtPiso.TabIndex = 24
        '
        'lblPuerta
        '
        Me.lblPuerta.AutoSize = True
        Me.lblPuerta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPuerta.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPuerta.Location = New System.Drawing.Point(952, 434)
        Me.lblPuerta.Name = "lblPuerta"
        Me.lblPuerta.Size = New System.Drawing.Size(60, 34)
        Me.lblPuerta.TabIndex = 40
        Me.lblPuerta.Text = "Puerta"
        Me.lblPuerta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPuerta
        '
        Me.txtPuerta.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPuerta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPuerta.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtPuerta.Location = New System.Drawing.Point(1018, 436)
        Me.txtPuerta.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtPuerta.MaxLength = 10
        Me.txtPuerta.Name = "txtPuerta"
        Me.txtPuerta.Size = New System.Drawing.Size(143, 30)
        Me.txtPuerta.TabIndex = 25
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFax.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFax.Location = New System.Drawing.Point(685, 297)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(115, 34)
        Me.lblFax.TabIndex = 17
        Me.lblFax.Text = "Fax"
        Me.lblFax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFax
        '
        Me.txtFax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFax.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtFax.Location = New System.Drawing.Point(806, 299)
        Me.txtFax.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtFax.MaxLength = 255
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(140, 30)
        Me.txtFax.TabIndex = 15
        '
        'lblWeb
        '
        Me.lblWeb.AutoSize = True
        Me.lblWeb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWeb.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeb.Location = New System.Drawing.Point(685, 331)
        Me.lblWeb.Name = "lblWeb"
        Me.lblWeb.Size = New System.Drawing.Size(115, 34)
        Me.lblWeb.TabIndex = 24
        Me.lblWeb.Text = "Web"
        Me.lblWeb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWeb
        '
        Me.txtWeb.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWeb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPCliente.SetColumnSpan(Me.txtWeb, 3)
        Me.txtWeb.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtWeb.Location = New System.Drawing.Point(806, 333)
        Me.txtWeb.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtWeb.MaxLength = 255
        Me.txtWeb.Name = "txtWeb"
        Me.txtWeb.Size = New System.Drawing.Size(355, 30)
        Me.txtWeb.TabIndex = 17
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInfo.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(21, 468)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(200, 34)
        Me.lblInfo.TabIndex = 41
        Me.lblInfo.Text = "Información Adicional"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCP
        '
        Me.lblCP.AutoSize = True
        Me.lblCP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCP.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCP.Location = New System.Drawing.Point(685, 502)
        Me.lblCP.Name = "lblCP"
        Me.lblCP.Size = New System.Drawing.Size(115, 34)
        Me.lblCP.TabIndex = 44
        Me.lblCP.Text = "Código Postal"
        Me.lblCP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPais
        '
        Me.lblPais.AutoSize = True
        Me.lblPais.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPais.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPais.Location = New System.Drawing.Point(685, 536)
        Me.lblPais.Name = "lblPais"
        Me.lblPais.Size = New System.Drawing.Size(115, 35)
        Me.lblPais.TabIndex = 46
        Me.lblPais.Text = "País"
        Me.lblPais.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCP
        '
        Me.txtCP.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCP.BackColor = System.Drawing.Color.MistyRose
        Me.txtCP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPCliente.SetColumnSpan(Me.txtCP, 3)
        Me.txtCP.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCP.Location = New System.Drawing.Point(806, 504)
        Me.txtCP.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtCP.MaxLength = 255
        Me.txtCP.Name = "txtCP"
        Me.txtCP.Size = New System.Drawing.Size(355, 30)
        Me.txtCP.TabIndex = 28
        '
        'cmbPais
        '
        Me.cmbPais.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPais.BackColor = System.Drawing.Color.MistyRose
        Me.TLPCliente.SetColumnSpan(Me.cmbPais, 3)
        Me.cmbPais.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPais.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbPais.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPais.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPais.FormattingEnabled = True
        Me.cmbPais.Location = New System.Drawing.Point(806, 538)
        Me.cmbPais.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbPais.Name = "cmbPais"
        Me.cmbPais.Size = New System.Drawing.Size(355, 31)
        Me.cmbPais.TabIndex = 30
        '
        'lblNotas
        '
        Me.lblNotas.AutoSize = True
        Me.lblNotas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNotas.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotas.Location = New System.Drawing.Point(21, 571)
        Me.lblNotas.Name = "lblNotas"
        Me.lblNotas.Size = New System.Drawing.Size(200, 12)
        Me.lblNotas.TabIndex = 55
        Me.lblNotas.Text = "Notas"
        Me.lblNotas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNotas
        '
        Me.txtNotas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPCliente.SetColumnSpan(Me.txtNotas, 3)
        Me.txtNotas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotas.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNotas.Location = New System.Drawing.Point(227, 573)
        Me.txtNotas.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtNotas.MaxLength = 255
        Me.txtNotas.Multiline = True
        Me.txtNotas.Name = "txtNotas"
        Me.TLPCliente.SetRowSpan(Me.txtNotas, 2)
        Me.txtNotas.Size = New System.Drawing.Size(452, 128)
        Me.txtNotas.TabIndex = 31
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TLPCliente.SetColumnSpan(Me.TableLayoutPanel2, 4)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.cmdCancel, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdSave, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(702, 581)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(20, 10, 20, 10)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TLPCliente.SetRowSpan(Me.TableLayoutPanel2, 2)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(442, 112)
        Me.TableLayoutPanel2.TabIndex = 57
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Image = My.Resources.Resources.cancel_64
        Me.cmdCancel.Location = New System.Drawing.Point(15, 5)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(15, 5, 15, 5)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(191, 102)
        Me.cmdCancel.TabIndex = 32
        Me.cmdCancel.TabStop = False
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSave.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Image = My.Resources.Resources.ok_64
        Me.cmdSave.Location = New System.Drawing.Point(236, 5)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(15, 5, 15, 5)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(191, 102)
        Me.cmdSave.TabIndex = 31
        Me.cmdSave.TabStop = False
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblCorporateName
        '
        Me.lblCorporateName.AutoSize = True
        Me.TLPCliente.SetColumnSpan(Me.lblCorporateName, 8)
        Me.lblCorporateName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCorporateName.Font = New System.Drawing.Font("Segoe UI", 14.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCorporateName.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblCorporateName.Location = New System.Drawing.Point(21, 16)
        Me.lblCorporateName.Name = "lblCorporateName"
        Me.lblCorporateName.Size = New System.Drawing.Size(1140, 40)
        Me.lblCorporateName.TabIndex = 58
        Me.lblCorporateName.Text = "-"
        Me.lblCorporateName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkRecargo
        '
        Me.chkRecargo.AutoSize = True
        Me.chkRecargo.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TLPCliente.SetColumnSpan(Me.chkRecargo, 2)
        Me.chkRecargo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkRecargo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkRecargo.Font = New System.Drawing.Font("Segoe UI", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRecargo.Location = New System.Drawing.Point(685, 265)
        Me.chkRecargo.Name = "chkRecargo"
        Me.chkRecargo.Size = New System.Drawing.Size(261, 29)
        Me.chkRecargo.TabIndex = 59
        Me.chkRecargo.Text = "Recargo de equivalencia"
        Me.chkRecargo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRecargo.UseVisualStyleBackColor = True
        '
        'chkDistribuidor
        '
        Me.chkDistribuidor.AutoSize = True
        Me.chkDistribuidor.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TLPCliente.SetColumnSpan(Me.chkDistribuidor, 2)
        Me.chkDistribuidor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkDistribuidor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkDistribuidor.Font = New System.Drawing.Font("Segoe UI", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDistribuidor.Location = New System.Drawing.Point(952, 265)
        Me.chkDistribuidor.Name = "chkDistribuidor"
        Me.chkDistribuidor.Size = New System.Drawing.Size(209, 29)
        Me.chkDistribuidor.TabIndex = 60
        Me.chkDistribuidor.Text = "Distribuidor"
        Me.chkDistribuidor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDistribuidor.UseVisualStyleBackColor = True
        Me.chkDistribuidor.Visible = False
        '
        'lblApellido2
        '
        Me.lblApellido2.AutoSize = True
        Me.lblApellido2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblApellido2.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApellido2.Location = New System.Drawing.Point(21, 194)
        Me.lblApellido2.Name = "lblApellido2"
        Me.lblApellido2.Size = New System.Drawing.Size(200, 34)
        Me.lblApellido2.TabIndex = 7
        Me.lblApellido2.Text = "2º Apellido"
        Me.lblApellido2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtApellido2
        '
        Me.txtApellido2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtApellido2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPCliente.SetColumnSpan(Me.txtApellido2, 3)
        Me.txtApellido2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtApellido2.Location = New System.Drawing.Point(227, 196)
        Me.txtApellido2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtApellido2.MaxLength = 255
        Me.txtApellido2.Name = "txtApellido2"
        Me.txtApellido2.Size = New System.Drawing.Size(452, 30)
        Me.txtApellido2.TabIndex = 9
        '
        'lblNombreComercial
        '
        Me.lblNombreComercial.AutoSize = True
        Me.lblNombreComercial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNombreComercial.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombreComercial.Location = New System.Drawing.Point(21, 228)
        Me.lblNombreComercial.Name = "lblNombreComercial"
        Me.lblNombreComercial.Size = New System.Drawing.Size(200, 34)
        Me.lblNombreComercial.TabIndex = 3
        Me.lblNombreComercial.Text = "Nombre Comercial"
        Me.lblNombreComercial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNombreComercial
        '
        Me.txtNombreComercial.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNombreComercial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPCliente.SetColumnSpan(Me.txtNombreComercial, 7)
        Me.txtNombreComercial.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNombreComercial.Location = New System.Drawing.Point(227, 230)
        Me.txtNombreComercial.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtNombreComercial.MaxLength = 255
        Me.txtNombreComercial.Name = "txtNombreComercial"
        Me.txtNombreComercial.Size = New System.Drawing.Size(934, 30)
        Me.txtNombreComercial.TabIndex = 10
        '
        'dgvClientes
        '
        Me.dgvClientes.AllowUserToAddRows = False
        Me.dgvClientes.AllowUserToDeleteRows = False
        Me.dgvClientes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvClientes.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvClientes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvClientes.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvClientes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvClientes.Location = New System.Drawing.Point(3, 77)
        Me.dgvClientes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvClientes.MultiSelect = False
        Me.dgvClientes.Name = "dgvClientes"
        Me.dgvClientes.ReadOnly = True
        Me.dgvClientes.RowHeadersVisible = False
        Me.dgvClientes.RowTemplate.Height = 28
        Me.dgvClientes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvClientes.Size = New System.Drawing.Size(1182, 236)
        Me.dgvClientes.TabIndex = 2
        Me.dgvClientes.TabStop = False
        Me.dgvClientes.VirtualMode = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cmdEdit, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdActualiza, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.picSearch, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdAdd, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBusqueda, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1182, 69)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'cmdEdit
        '
        Me.cmdEdit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEdit.Image = My.Resources.Resources.pencil
        Me.cmdEdit.Location = New System.Drawing.Point(1035, 3)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(69, 63)
        Me.cmdEdit.TabIndex = 10
        Me.cmdEdit.TabStop = False
        Me.cmdEdit.UseVisualStyleBackColor = True
        '
        'cmdActualiza
        '
        Me.cmdActualiza.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdActualiza.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdActualiza.Image = My.Resources.Resources.refresh_arrows
        Me.cmdActualiza.Location = New System.Drawing.Point(960, 3)
        Me.cmdActualiza.Name = "cmdActualiza"
        Me.cmdActualiza.Size = New System.Drawing.Size(69, 63)
        Me.cmdActualiza.TabIndex = 9
        Me.cmdActualiza.TabStop = False
        Me.cmdActualiza.UseVisualStyleBackColor = True
        '
        'picSearch
        '
        Me.picSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picSearch.Image = My.Resources.Resources.search_24
        Me.picSearch.Location = New System.Drawing.Point(3, 2)
        Me.picSearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.picSearch.Name = "picSearch"
        Me.picSearch.Size = New System.Drawing.Size(69, 65)
        Me.picSearch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picSearch.TabIndex = 8
        Me.picSearch.TabStop = False
        '
        'cmdAdd
        '
        Me.cmdAdd.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAdd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAdd.Image = My.Resources.Resources.add
        Me.cmdAdd.Location = New System.Drawing.Point(1110, 3)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(69, 63)
        Me.cmdAdd.TabIndex = 4
        Me.cmdAdd.TabStop = False
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'txtBusqueda
        '
        Me.txtBusqueda.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBusqueda.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBusqueda.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBusqueda.Location = New System.Drawing.Point(78, 17)
        Me.txtBusqueda.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtBusqueda.Name = "txtBusqueda"
        Me.txtBusqueda.Size = New System.Drawing.Size(876, 34)
        Me.txtBusqueda.TabIndex = 0
        '
        'frmClientes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1188, 1038)
        Me.Controls.Add(Me.TLPClientes)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmClientes"
        Me.ShowInTaskbar = False
        Me.Text = "frmClientes"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TLPClientes.ResumeLayout(False)
        Me.TLPCliente.ResumeLayout(False)
        Me.TLPCliente.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.dgvClientes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.picSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLPClientes As TableLayoutPanel
    Friend WithEvents TLPCliente As TableLayoutPanel
    Friend WithEvents dgvClientes As DataGridView
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents cmdActualiza As Button
    Friend WithEvents picSearch As PictureBox
    Friend WithEvents cmdAdd As Button
    Friend WithEvents txtBusqueda As TextBox
    Friend WithEvents lblTipoCliente As Label
    Friend WithEvents lblTipoResidencia As Label
    Friend WithEvents lblApellido1 As Label
    Friend WithEvents lblNombreComercial As Label
    Friend WithEvents cmbTipoCliente As ComboBox
    Friend WithEvents cmbTipoResidencia As ComboBox
    Friend WithEvents lblNombre As Label
    Friend WithEvents lblApellido2 As Label
    Friend WithEvents txtNombre As TextBox
    Friend WithEvents txtApellido1 As TextBox
    Friend WithEvents txtApellido2 As TextBox
    Friend WithEvents lblPersona As Label
    Friend WithEvents txtNombreComercial As TextBox
    Friend WithEvents cmbPersona As ComboBox
    Friend WithEvents lblIdentificacionFiscal As Label
    Friend WithEvents cmbTipoIF As ComboBox
    Friend WithEvents txtIF As TextBox
    Friend WithEvents lblTelefono As Label
    Friend WithEvents lblMovil As Label
    Friend WithEvents lblFax As Label
    Friend WithEvents txtTelefono As TextBox
    Friend WithEvents txtMovil As TextBox
    Friend WithEvents txtFax As TextBox
    Friend WithEvents lblEMail As Label
    Friend WithEvents lblWeb As Label
    Friend WithEvents txtEMail As TextBox
    Friend WithEvents txtWeb As TextBox
    Friend WithEvents lblTipoCalle As Label
    Friend WithEvents lblCalle As Label
    Friend WithEvents cmbTipoCalle As ComboBox
    Friend WithEvents txtCalle As TextBox
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents lblNum1 As Label
    Friend WithEvents lblNum2 As Label
    Friend WithEvents txtNum1 As TextBox
    Friend WithEvents txtNum2 As TextBox
    Friend WithEvents lblBloque As Label
    Friend WithEvents lblEscalera As Label
    Friend WithEvents lblPiso As Label
    Friend WithEvents lblPuerta As Label
    Friend WithEvents lblInfo As Label
    Friend WithEvents txtInfo As TextBox
    Friend WithEvents lblCiudad As Label
    Friend WithEvents lblCP As Label
    Friend WithEvents lblProvincia As Label
    Friend WithEvents lblPais As Label
    Friend WithEvents txtBloque As TextBox
    Friend WithEvents txtEscalera As TextBox
    Friend WithEvents txtPiso As TextBox
    Friend WithEvents txtPuerta As TextBox
    Friend WithEvents txtCiudad As TextBox
    Friend WithEvents txtCP As TextBox
    Friend WithEvents txtProvincia As TextBox
    Friend WithEvents cmbPais As ComboBox
    Friend WithEvents lblNotas As Label
    Friend WithEvents txtNotas As TextBox
    Friend WithEvents cmdEdit As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents lblCorporateName As Label
    Friend WithEvents chkRecargo As CheckBox
    Friend WithEvents chkDistribuidor As CheckBox
End Class
