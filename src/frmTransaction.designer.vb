Partial Class frmTransaction
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTransaction))
        Me.TLP = New System.Windows.Forms.TableLayoutPanel()
        Me.TLPREG = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdAdd4 = New System.Windows.Forms.Button()
        Me.dtpFechaCaducidad4 = New System.Windows.Forms.DateTimePicker()
        Me.lblFechaCad4 = New System.Windows.Forms.Label()
        Me.cmbDestino4 = New System.Windows.Forms.ComboBox()
        Me.lblAlmacen4 = New System.Windows.Forms.Label()
        Me.cmdTipoReg = New System.Windows.Forms.Button()
        Me.lblStockUd4 = New System.Windows.Forms.Label()
        Me.cmdSerials3 = New System.Windows.Forms.Button()
        Me.cmdSeleccionArticulo = New System.Windows.Forms.Button()
        Me.TLPMOVE = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAlmacen3 = New System.Windows.Forms.Label()
        Me.lblStockUd3 = New System.Windows.Forms.Label()
        Me.cmdAdd3 = New System.Windows.Forms.Button()
        Me.cmbDestino3 = New System.Windows.Forms.ComboBox()
        Me.cmdSerials2 = New System.Windows.Forms.Button()
        Me.TLPSALIDA = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAlmacen2 = New System.Windows.Forms.Label()
        Me.lblFechaCad2 = New System.Windows.Forms.Label()
        Me.lblStockUd2 = New System.Windows.Forms.Label()
        Me.dtpFechaCaducidad2 = New System.Windows.Forms.DateTimePicker()
        Me.cmdAdd2 = New System.Windows.Forms.Button()
        Me.cmbDestino2 = New System.Windows.Forms.ComboBox()
        Me.cmdLotes = New System.Windows.Forms.Button()
        Me.cmdSerials = New System.Windows.Forms.Button()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.TLPdgvLineas = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdPick = New System.Windows.Forms.Button()
        Me.cmdExcelCorto = New System.Windows.Forms.Button()
        Me.cmdExportaExcel = New System.Windows.Forms.Button()
        Me.dgvBatch = New System.Windows.Forms.DataGridView()
        Me.TOTALimg = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTotalStock = New System.Windows.Forms.Label()
        Me.lblTotalUd = New System.Windows.Forms.Label()
        Me.TLPdgvCabecera = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdPickingPistola = New System.Windows.Forms.Button()
        Me.cmdServirAutomatico = New System.Windows.Forms.Button()
        Me.cmdStockCero = New System.Windows.Forms.Button()
        Me.cmdExportaExcel2 = New System.Windows.Forms.Button()
        Me.dgvSelector = New System.Windows.Forms.DataGridView()
        Me.lblTransaction = New System.Windows.Forms.Label()
        Me.TLPENTRADA = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFechaCad = New System.Windows.Forms.Label()
        Me.cmdCambiaPerecedero = New System.Windows.Forms.Button()
        Me.lblAlmacen = New System.Windows.Forms.Label()
        Me.lblLotePC = New System.Windows.Forms.Label()
        Me.lblStockUd = New System.Windows.Forms.Label()
        Me.dtpFechaCaducidad = New System.Windows.Forms.DateTimePicker()
        Me.txtLoteExterno = New System.Windows.Forms.TextBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmbDestino = New System.Windows.Forms.ComboBox()
        Me.cmdCloseTransaction = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbUbicaciones = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.cmbPedidos = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrTyping = New System.Windows.Forms.Timer(Me.components)
        Me.UsrStockUnits4 = New CALRODOR.usrStockUnits()
        Me.UsrStockUnits3 = New CALRODOR.usrStockUnits()
        Me.UsrStockUnits2 = New CALRODOR.usrStockUnits()
        Me.UsrPaging2 = New CALRODOR.usrPaging()
        Me.UsrPaging1 = New CALRODOR.usrPaging()
        Me.UsrStockUnits1 = New CALRODOR.usrStockUnits()
        Me.TLP.SuspendLayout()
        Me.TLPREG.SuspendLayout()
        Me.TLPMOVE.SuspendLayout()
        Me.TLPSALIDA.SuspendLayout()
        Me.TLPdgvLineas.SuspendLayout()
        CType(Me.dgvBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TOTALimg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TLPdgvCabecera.SuspendLayout()
        CType(Me.dgvSelector, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TLPENTRADA.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TLP
        '
        Me.TLP.ColumnCount = 3
        Me.TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 282.0!))
        Me.TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 282.0!))
        Me.TLP.Controls.Add(Me.TLPREG, 0, 6)
        Me.TLP.Controls.Add(Me.TLPMOVE, 0, 5)
        Me.TLP.Controls.Add(Me.TLPSALIDA, 0, 4)
        Me.TLP.Controls.Add(Me.cmdRefresh, 1, 0)
        Me.TLP.Controls.Add(Me.TLPdgvLineas, 0, 7)
        Me.TLP.Controls.Add(Me.TLPdgvCabecera, 0, 2)
        Me.TLP.Controls.Add(Me.lblTransaction, 0, 0)
        Me.TLP.Controls.Add(Me.TLPENTRADA, 0, 3)
        Me.TLP.Controls.Add(Me.cmdCloseTransaction, 2, 0)
        Me.TLP.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLP.Location = New System.Drawing.Point(0, 0)
        Me.TLP.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLP.Name = "TLP"
        Me.TLP.Padding = New System.Windows.Forms.Padding(10, 9, 10, 9)
        Me.TLP.RowCount = 8
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLP.Size = New System.Drawing.Size(1566, 1102)
        Me.TLP.TabIndex = 0
        '
        'TLPREG
        '
        Me.TLPREG.ColumnCount = 8
        Me.TLP.SetColumnSpan(Me.TLPREG, 3)
        Me.TLPREG.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 2.0!))
        Me.TLPREG.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 196.0!))
        Me.TLPREG.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.93975!))
        Me.TLPREG.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 201.0!))
        Me.TLPREG.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.93975!))
        Me.TLPREG.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.28912!))
        Me.TLPREG.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.83138!))
        Me.TLPREG.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1140.0!))
        Me.TLPREG.Controls.Add(Me.cmdAdd4, 7, 0)
        Me.TLPREG.Controls.Add(Me.dtpFechaCaducidad4, 3, 1)
        Me.TLPREG.Controls.Add(Me.lblFechaCad4, 3, 0)
        Me.TLPREG.Controls.Add(Me.cmbDestino4, 6, 1)
        Me.TLPREG.Controls.Add(Me.lblAlmacen4, 6, 0)
        Me.TLPREG.Controls.Add(Me.cmdTipoReg, 1, 0)
        Me.TLPREG.Controls.Add(Me.lblStockUd4, 5, 0)
        Me.TLPREG.Controls.Add(Me.UsrStockUnits4, 5, 1)
        Me.TLPREG.Controls.Add(Me.cmdSerials3, 4, 0)
        Me.TLPREG.Controls.Add(Me.cmdSeleccionArticulo, 2, 0)
        Me.TLPREG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPREG.Location = New System.Drawing.Point(13, 703)
        Me.TLPREG.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLPREG.Name = "TLPREG"
        Me.TLPREG.RowCount = 2
        Me.TLPREG.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TLPREG.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TLPREG.Size = New System.Drawing.Size(1540, 96)
        Me.TLPREG.TabIndex = 16
        '
        'cmdAdd4
        '
        Me.cmdAdd4.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdAdd4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAdd4.Image = My.Resources.Resources.shuffle2
        Me.cmdAdd4.Location = New System.Drawing.Point(402, 2)
        Me.cmdAdd4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdAdd4.Name = "cmdAdd4"
        Me.TLPREG.SetRowSpan(Me.cmdAdd4, 2)
        Me.cmdAdd4.Size = New System.Drawing.Size(1135, 92)
        Me.cmdAdd4.TabIndex = 22
        Me.cmdAdd4.UseVisualStyleBackColor = False
        '
        'dtpFechaCaducidad4
        '
        Me.dtpFechaCaducidad4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFechaCaducidad4.Font = New System.Drawing.Font("Segoe UI", 10.8!)
        Me.dtpFechaCaducidad4.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaCaducidad4.Location = New System.Drawing.Point(201, 49)
        Me.dtpFechaCaducidad4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dtpFechaCaducidad4.Name = "dtpFechaCaducidad4"
        Me.dtpFechaCaducidad4.Size = New System.Drawing.Size(195, 36)
        Me.dtpFechaCaducidad4.TabIndex = 21
        Me.dtpFechaCaducidad4.Visible = False
        '
        'lblFechaCad4
        '
        Me.lblFechaCad4.AutoSize = True
        Me.lblFechaCad4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFechaCad4.Location = New System.Drawing.Point(201, 0)
        Me.lblFechaCad4.Name = "lblFechaCad4"
        Me.lblFechaCad4.Size = New System.Drawing.Size(195, 38)
        Me.lblFechaCad4.TabIndex = 20
        Me.lblFechaCad4.Text = "Fecha Caducidad"
        Me.lblFechaCad4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFechaCad4.Visible = False
        '
        'cmbDestino4
        '
        Me.cmbDestino4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDestino4.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbDestino4.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbDestino4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbDestino4.Font = New System.Drawing.Font("Segoe UI", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDestino4.FormattingEnabled = True
        Me.cmbDestino4.Location = New System.Drawing.Point(402, 48)
        Me.cmbDestino4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbDestino4.Name = "cmbDestino4"
        Me.cmbDestino4.Size = New System.Drawing.Size(1, 36)
        Me.cmbDestino4.TabIndex = 19
        Me.cmbDestino4.Visible = False
        '
        'lblAlmacen4
        '
        Me.lblAlmacen4.AutoSize = True
        Me.lblAlmacen4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAlmacen4.Location = New System.Drawing.Point(402, 0)
        Me.lblAlmacen4.Name = "lblAlmacen4"
        Me.lblAlmacen4.Size = New System.Drawing.Size(1, 38)
        Me.lblAlmacen4.TabIndex = 18
        Me.lblAlmacen4.Text = "Almacén Destino"
        Me.lblAlmacen4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAlmacen4.Visible = False
        '
        'cmdTipoReg
        '
        Me.cmdTipoReg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdTipoReg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTipoReg.Font = New System.Drawing.Font("Arial Narrow", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTipoReg.Location = New System.Drawing.Point(5, 2)
        Me.cmdTipoReg.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdTipoReg.Name = "cmdTipoReg"
        Me.TLPREG.SetRowSpan(Me.cmdTipoReg, 2)
        Me.cmdTipoReg.Size = New System.Drawing.Size(190, 92)
        Me.cmdTipoReg.TabIndex = 17
        Me.cmdTipoReg.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdTipoReg.UseVisualStyleBackColor = True
        '
        'lblStockUd4
        '
        Me.lblStockUd4.AutoSize = True
        Me.lblStockUd4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStockUd4.Location = New System.Drawing.Point(402, 0)
        Me.lblStockUd4.Name = "lblStockUd4"
        Me.lblStockUd4.Size = New System.Drawing.Size(1, 38)
        Me.lblStockUd4.TabIndex = 2
        Me.lblStockUd4.Text = "Stock / Unidades"
        Me.lblStockUd4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSerials3
        '
        Me.cmdSerials3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdSerials3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSerials3.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSerials3.Image = My.Resources.Resources.serialdel
        Me.cmdSerials3.Location = New System.Drawing.Point(402, 2)
        Me.cmdSerials3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdSerials3.Name = "cmdSerials3"
        Me.TLPREG.SetRowSpan(Me.cmdSerials3, 2)
        Me.cmdSerials3.Size = New System.Drawing.Size(1, 92)
        Me.cmdSerials3.TabIndex = 12
        Me.cmdSerials3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSerials3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdSerials3.UseVisualStyleBackColor = True
        '
        'cmdSeleccionArticulo
        '
        Me.cmdSeleccionArticulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdSeleccionArticulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSeleccionArticulo.Font = New System.Drawing.Font("Arial Narrow", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSeleccionArticulo.Location = New System.Drawing.Point(201, 2)
        Me.cmdSeleccionArticulo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdSeleccionArticulo.Name = "cmdSeleccionArticulo"
        Me.TLPREG.SetRowSpan(Me.cmdSeleccionArticulo, 2)
        Me.cmdSeleccionArticulo.Size = New System.Drawing.Size(1, 92)
        Me.cmdSeleccionArticulo.TabIndex = 16
        Me.cmdSeleccionArticulo.Text = "Selección Artículo"
        Me.cmdSeleccionArticulo.UseVisualStyleBackColor = True
        Me.cmdSeleccionArticulo.Visible = False
        '
        'TLPMOVE
        '
        Me.TLPMOVE.ColumnCount = 5
        Me.TLP.SetColumnSpan(Me.TLPMOVE, 3)
        Me.TLPMOVE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 2.0!))
        Me.TLPMOVE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TLPMOVE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TLPMOVE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TLPMOVE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 298.0!))
        Me.TLPMOVE.Controls.Add(Me.lblAlmacen3, 3, 0)
        Me.TLPMOVE.Controls.Add(Me.lblStockUd3, 2, 0)
        Me.TLPMOVE.Controls.Add(Me.UsrStockUnits3, 2, 1)
        Me.TLPMOVE.Controls.Add(Me.cmdAdd3, 4, 0)
        Me.TLPMOVE.Controls.Add(Me.cmbDestino3, 3, 1)
        Me.TLPMOVE.Controls.Add(Me.cmdSerials2, 1, 0)
        Me.TLPMOVE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPMOVE.Location = New System.Drawing.Point(13, 603)
        Me.TLPMOVE.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLPMOVE.Name = "TLPMOVE"
        Me.TLPMOVE.RowCount = 2
        Me.TLPMOVE.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TLPMOVE.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TLPMOVE.Size = New System.Drawing.Size(1540, 96)
        Me.TLPMOVE.TabIndex = 11
        '
        'lblAlmacen3
        '
        Me.lblAlmacen3.AutoSize = True
        Me.lblAlmacen3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAlmacen3.Location = New System.Drawing.Point(811, 0)
        Me.lblAlmacen3.Name = "lblAlmacen3"
        Me.lblAlmacen3.Size = New System.Drawing.Size(428, 38)
        Me.lblAlmacen3.TabIndex = 8
        Me.lblAlmacen3.Text = "Almacén Destino"
        Me.lblAlmacen3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStockUd3
        '
        Me.lblStockUd3.AutoSize = True
        Me.lblStockUd3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStockUd3.Location = New System.Drawing.Point(253, 0)
        Me.lblStockUd3.Name = "lblStockUd3"
        Me.lblStockUd3.Size = New System.Drawing.Size(552, 38)
        Me.lblStockUd3.TabIndex = 2
        Me.lblStockUd3.Text = "Stock / Unidades"
        Me.lblStockUd3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAdd3
        '
        Me.cmdAdd3.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdAdd3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAdd3.Image = CType(resources.GetObject("cmdAdd3.Image"), System.Drawing.Image)
        Me.cmdAdd3.Location = New System.Drawing.Point(1245, 2)
        Me.cmdAdd3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdAdd3.Name = "cmdAdd3"
        Me.TLPMOVE.SetRowSpan(Me.cmdAdd3, 2)
        Me.cmdAdd3.Size = New System.Drawing.Size(292, 92)
        Me.cmdAdd3.TabIndex = 15
        Me.cmdAdd3.UseVisualStyleBackColor = False
        '
        'cmbDestino3
        '
        Me.cmbDestino3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDestino3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbDestino3.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbDestino3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbDestino3.Font = New System.Drawing.Font("Segoe UI", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDestino3.FormattingEnabled = True
        Me.cmbDestino3.Location = New System.Drawing.Point(811, 48)
        Me.cmbDestino3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbDestino3.Name = "cmbDestino3"
        Me.cmbDestino3.Size = New System.Drawing.Size(428, 36)
        Me.cmbDestino3.TabIndex = 14
        '
        'cmdSerials2
        '
        Me.cmdSerials2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdSerials2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSerials2.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSerials2.Image = My.Resources.Resources.barcode
        Me.cmdSerials2.Location = New System.Drawing.Point(5, 2)
        Me.cmdSerials2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdSerials2.Name = "cmdSerials2"
        Me.TLPMOVE.SetRowSpan(Me.cmdSerials2, 2)
        Me.cmdSerials2.Size = New System.Drawing.Size(242, 92)
        Me.cmdSerials2.TabIndex = 12
        Me.cmdSerials2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSerials2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdSerials2.UseVisualStyleBackColor = True
        '
        'TLPSALIDA
        '
        Me.TLPSALIDA.ColumnCount = 7
        Me.TLP.SetColumnSpan(Me.TLPSALIDA, 3)
        Me.TLPSALIDA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 2.0!))
        Me.TLPSALIDA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TLPSALIDA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TLPSALIDA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TLPSALIDA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TLPSALIDA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TLPSALIDA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 298.0!))
        Me.TLPSALIDA.Controls.Add(Me.lblAlmacen2, 5, 0)
        Me.TLPSALIDA.Controls.Add(Me.lblFechaCad2, 3, 0)
        Me.TLPSALIDA.Controls.Add(Me.lblStockUd2, 4, 0)
        Me.TLPSALIDA.Controls.Add(Me.dtpFechaCaducidad2, 3, 1)
        Me.TLPSALIDA.Controls.Add(Me.UsrStockUnits2, 4, 1)
        Me.TLPSALIDA.Controls.Add(Me.cmdAdd2, 6, 0)
        Me.TLPSALIDA.Controls.Add(Me.cmbDestino2, 5, 1)
        Me.TLPSALIDA.Controls.Add(Me.cmdLotes, 1, 0)
        Me.TLPSALIDA.Controls.Add(Me.cmdSerials, 2, 0)
        Me.TLPSALIDA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPSALIDA.Location = New System.Drawing.Point(13, 503)
        Me.TLPSALIDA.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLPSALIDA.Name = "TLPSALIDA"
        Me.TLPSALIDA.RowCount = 2
        Me.TLPSALIDA.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TLPSALIDA.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TLPSALIDA.Size = New System.Drawing.Size(1540, 96)
        Me.TLPSALIDA.TabIndex = 10
        '
        'lblAlmacen2
        '
        Me.lblAlmacen2.AutoSize = True
        Me.lblAlmacen2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAlmacen2.Location = New System.Drawing.Point(897, 0)
        Me.lblAlmacen2.Name = "lblAlmacen2"
        Me.lblAlmacen2.Size = New System.Drawing.Size(342, 38)
        Me.lblAlmacen2.TabIndex = 8
        Me.lblAlmacen2.Text = "Almacén Destino"
        Me.lblAlmacen2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFechaCad2
        '
        Me.lblFechaCad2.AutoSize = True
        Me.lblFechaCad2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFechaCad2.Location = New System.Drawing.Point(317, 0)
        Me.lblFechaCad2.Name = "lblFechaCad2"
        Me.lblFechaCad2.Size = New System.Drawing.Size(168, 38)
        Me.lblFechaCad2.TabIndex = 1
        Me.lblFechaCad2.Text = "Fecha Caducidad"
        Me.lblFechaCad2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStockUd2
        '
        Me.lblStockUd2.AutoSize = True
        Me.lblStockUd2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStockUd2.Location = New System.Drawing.Point(491, 0)
        Me.lblStockUd2.Name = "lblStockUd2"
        Me.lblStockUd2.Size = New System.Drawing.Size(400, 38)
        Me.lblStockUd2.TabIndex = 2
        Me.lblStockUd2.Text = "Stock / Unidades"
        Me.lblStockUd2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpFechaCaducidad2
        '
        Me.dtpFechaCaducidad2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFechaCaducidad2.Enabled = False
        Me.dtpFechaCaducidad2.Font = New System.Drawing.Font("Segoe UI", 10.8!)
        Me.dtpFechaCaducidad2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaCaducidad2.Location = New System.Drawing.Point(317, 49)
        Me.dtpFechaCaducidad2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dtpFechaCaducidad2.Name = "dtpFechaCaducidad2"
        Me.dtpFechaCaducidad2.Size = New System.Drawing.Size(168, 36)
        Me.dtpFechaCaducidad2.TabIndex = 8
        '
        'cmdAdd2
        '
        Me.cmdAdd2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdAdd2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAdd2.Image = CType(resources.GetObject("cmdAdd2.Image"), System.Drawing.Image)
        Me.cmdAdd2.Location = New System.Drawing.Point(1245, 2)
        Me.cmdAdd2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdAdd2.Name = "cmdAdd2"
        Me.TLPSALIDA.SetRowSpan(Me.cmdAdd2, 2)
        Me.cmdAdd2.Size = New System.Drawing.Size(292, 92)
        Me.cmdAdd2.TabIndex = 11
        Me.cmdAdd2.UseVisualStyleBackColor = False
        '
        'cmbDestino2
        '
        Me.cmbDestino2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDestino2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbDestino2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbDestino2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbDestino2.Font = New System.Drawing.Font("Segoe UI", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDestino2.FormattingEnabled = True
        Me.cmbDestino2.Location = New System.Drawing.Point(897, 48)
        Me.cmbDestino2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbDestino2.Name = "cmbDestino2"
        Me.cmbDestino2.Size = New System.Drawing.Size(342, 36)
        Me.cmbDestino2.TabIndex = 10
        '
        'cmdLotes
        '
        Me.cmdLotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdLotes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdLotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLotes.Location = New System.Drawing.Point(5, 2)
        Me.cmdLotes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdLotes.Name = "cmdLotes"
        Me.TLPSALIDA.SetRowSpan(Me.cmdLotes, 2)
        Me.cmdLotes.Size = New System.Drawing.Size(226, 92)
        Me.cmdLotes.TabIndex = 6
        Me.cmdLotes.Text = "..."
        Me.cmdLotes.UseVisualStyleBackColor = True
        '
        'cmdSerials
        '
        Me.cmdSerials.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdSerials.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSerials.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSerials.Image = My.Resources.Resources.barcode
        Me.cmdSerials.Location = New System.Drawing.Point(237, 2)
        Me.cmdSerials.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdSerials.Name = "cmdSerials"
        Me.TLPSALIDA.SetRowSpan(Me.cmdSerials, 2)
        Me.cmdSerials.Size = New System.Drawing.Size(74, 92)
        Me.cmdSerials.TabIndex = 7
        Me.cmdSerials.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSerials.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdSerials.UseVisualStyleBackColor = True
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRefresh.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.Image = My.Resources.Resources.refresh_arrows
        Me.cmdRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRefresh.Location = New System.Drawing.Point(995, 11)
        Me.cmdRefresh.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.TLP.SetRowSpan(Me.cmdRefresh, 2)
        Me.cmdRefresh.Size = New System.Drawing.Size(276, 96)
        Me.cmdRefresh.TabIndex = 15
        Me.cmdRefresh.Text = "Actualiza"
        Me.cmdRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'TLPdgvLineas
        '
        Me.TLPdgvLineas.ColumnCount = 6
        Me.TLP.SetColumnSpan(Me.TLPdgvLineas, 3)
        Me.TLPdgvLineas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPdgvLineas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TLPdgvLineas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPdgvLineas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.TLPdgvLineas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.TLPdgvLineas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.TLPdgvLineas.Controls.Add(Me.cmdPick, 3, 0)
        Me.TLPdgvLineas.Controls.Add(Me.cmdExcelCorto, 4, 0)
        Me.TLPdgvLineas.Controls.Add(Me.cmdExportaExcel, 5, 0)
        Me.TLPdgvLineas.Controls.Add(Me.dgvBatch, 0, 1)
        Me.TLPdgvLineas.Controls.Add(Me.UsrPaging2, 0, 0)
        Me.TLPdgvLineas.Controls.Add(Me.TOTALimg, 1, 0)
        Me.TLPdgvLineas.Controls.Add(Me.TableLayoutPanel2, 2, 0)
        Me.TLPdgvLineas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPdgvLineas.Font = New System.Drawing.Font("Arial Narrow", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLPdgvLineas.Location = New System.Drawing.Point(13, 803)
        Me.TLPdgvLineas.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLPdgvLineas.Name = "TLPdgvLineas"
        Me.TLPdgvLineas.RowCount = 2
        Me.TLPdgvLineas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.TLPdgvLineas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPdgvLineas.Size = New System.Drawing.Size(1540, 288)
        Me.TLPdgvLineas.TabIndex = 6
        '
        'cmdPick
        '
        Me.cmdPick.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdPick.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPick.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPick.Image = My.Resources.Resources.scan_48
        Me.cmdPick.Location = New System.Drawing.Point(1276, 2)
        Me.cmdPick.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdPick.Name = "cmdPick"
        Me.cmdPick.Size = New System.Drawing.Size(83, 85)
        Me.cmdPick.TabIndex = 20
        Me.cmdPick.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPick.UseVisualStyleBackColor = True
        '
        'cmdExcelCorto
        '
        Me.cmdExcelCorto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdExcelCorto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdExcelCorto.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExcelCorto.Image = My.Resources.Resources.list
        Me.cmdExcelCorto.Location = New System.Drawing.Point(1365, 2)
        Me.cmdExcelCorto.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdExcelCorto.Name = "cmdExcelCorto"
        Me.cmdExcelCorto.Size = New System.Drawing.Size(83, 85)
        Me.cmdExcelCorto.TabIndex = 19
        Me.cmdExcelCorto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdExcelCorto.UseVisualStyleBackColor = True
        '
        'cmdExportaExcel
        '
        Me.cmdExportaExcel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdExportaExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdExportaExcel.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExportaExcel.Image = My.Resources.Resources.excel
        Me.cmdExportaExcel.Location = New System.Drawing.Point(1454, 2)
        Me.cmdExportaExcel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdExportaExcel.Name = "cmdExportaExcel"
        Me.cmdExportaExcel.Size = New System.Drawing.Size(83, 85)
        Me.cmdExportaExcel.TabIndex = 16
        Me.cmdExportaExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdExportaExcel.UseVisualStyleBackColor = True
        '
        'dgvBatch
        '
        Me.dgvBatch.AllowUserToAddRows = False
        Me.dgvBatch.AllowUserToDeleteRows = False
        Me.dgvBatch.AllowUserToResizeRows = False
        Me.dgvBatch.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvBatch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TLPdgvLineas.SetColumnSpan(Me.dgvBatch, 6)
        Me.dgvBatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvBatch.Location = New System.Drawing.Point(3, 91)
        Me.dgvBatch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvBatch.MultiSelect = False
        Me.dgvBatch.Name = "dgvBatch"
        Me.dgvBatch.ReadOnly = True
        Me.dgvBatch.RowHeadersVisible = False
        Me.dgvBatch.RowTemplate.Height = 24
        Me.dgvBatch.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBatch.Size = New System.Drawing.Size(1534, 195)
        Me.dgvBatch.TabIndex = 3
        Me.dgvBatch.TabStop = False
        '
        'TOTALimg
        '
        Me.TOTALimg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TOTALimg.Image = My.Resources.Resources.stack_overflow
        Me.TOTALimg.Location = New System.Drawing.Point(952, 2)
        Me.TOTALimg.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TOTALimg.Name = "TOTALimg"
        Me.TOTALimg.Size = New System.Drawing.Size(44, 85)
        Me.TOTALimg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.TOTALimg.TabIndex = 17
        Me.TOTALimg.TabStop = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.lblTotalStock, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTotalUd, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(1002, 2)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(268, 85)
        Me.TableLayoutPanel2.TabIndex = 18
        '
        'lblTotalStock
        '
        Me.lblTotalStock.AutoSize = True
        Me.lblTotalStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalStock.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalStock.Location = New System.Drawing.Point(3, 42)
        Me.lblTotalStock.Name = "lblTotalStock"
        Me.lblTotalStock.Size = New System.Drawing.Size(262, 43)
        Me.lblTotalStock.TabIndex = 1
        Me.lblTotalStock.Text = "TOTAL"
        Me.lblTotalStock.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalUd
        '
        Me.lblTotalUd.AutoSize = True
        Me.lblTotalUd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalUd.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalUd.Location = New System.Drawing.Point(3, 0)
        Me.lblTotalUd.Name = "lblTotalUd"
        Me.lblTotalUd.Size = New System.Drawing.Size(262, 42)
        Me.lblTotalUd.TabIndex = 0
        Me.lblTotalUd.Text = "TOTAL"
        Me.lblTotalUd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TLPdgvCabecera
        '
        Me.TLPdgvCabecera.ColumnCount = 5
        Me.TLP.SetColumnSpan(Me.TLPdgvCabecera, 3)
        Me.TLPdgvCabecera.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPdgvCabecera.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPdgvCabecera.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPdgvCabecera.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPdgvCabecera.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TLPdgvCabecera.Controls.Add(Me.cmdPickingPistola, 1, 0)
        Me.TLPdgvCabecera.Controls.Add(Me.cmdServirAutomatico, 2, 0)
        Me.TLPdgvCabecera.Controls.Add(Me.cmdStockCero, 3, 0)
        Me.TLPdgvCabecera.Controls.Add(Me.cmdExportaExcel2, 4, 0)
        Me.TLPdgvCabecera.Controls.Add(Me.dgvSelector, 0, 1)
        Me.TLPdgvCabecera.Controls.Add(Me.UsrPaging1, 0, 0)
        Me.TLPdgvCabecera.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPdgvCabecera.Font = New System.Drawing.Font("Arial Narrow", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLPdgvCabecera.Location = New System.Drawing.Point(13, 111)
        Me.TLPdgvCabecera.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLPdgvCabecera.Name = "TLPdgvCabecera"
        Me.TLPdgvCabecera.RowCount = 2
        Me.TLPdgvCabecera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.TLPdgvCabecera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPdgvCabecera.Size = New System.Drawing.Size(1540, 288)
        Me.TLPdgvCabecera.TabIndex = 5
        '
        'cmdPickingPistola
        '
        Me.cmdPickingPistola.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPickingPistola.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdPickingPistola.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPickingPistola.Font = New System.Drawing.Font("Segoe UI", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPickingPistola.Image = My.Resources.Resources.auto_scan_48
        Me.cmdPickingPistola.Location = New System.Drawing.Point(1125, 2)
        Me.cmdPickingPistola.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdPickingPistola.Name = "cmdPickingPistola"
        Me.cmdPickingPistola.Size = New System.Drawing.Size(100, 85)
        Me.cmdPickingPistola.TabIndex = 20
        Me.cmdPickingPistola.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPickingPistola.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdPickingPistola.UseVisualStyleBackColor = False
        '
        'cmdServirAutomatico
        '
        Me.cmdServirAutomatico.BackColor = System.Drawing.SystemColors.Control
        Me.cmdServirAutomatico.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdServirAutomatico.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdServirAutomatico.Font = New System.Drawing.Font("Segoe UI", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdServirAutomatico.Image = My.Resources.Resources.auto_48
        Me.cmdServirAutomatico.Location = New System.Drawing.Point(1231, 2)
        Me.cmdServirAutomatico.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdServirAutomatico.Name = "cmdServirAutomatico"
        Me.cmdServirAutomatico.Size = New System.Drawing.Size(100, 85)
        Me.cmdServirAutomatico.TabIndex = 19
        Me.cmdServirAutomatico.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdServirAutomatico.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdServirAutomatico.UseVisualStyleBackColor = False
        '
        'cmdStockCero
        '
        Me.cmdStockCero.BackColor = System.Drawing.Color.Silver
        Me.cmdStockCero.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdStockCero.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStockCero.Font = New System.Drawing.Font("Segoe UI", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStockCero.Image = My.Resources.Resources.prohibition
        Me.cmdStockCero.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdStockCero.Location = New System.Drawing.Point(1337, 2)
        Me.cmdStockCero.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdStockCero.Name = "cmdStockCero"
        Me.cmdStockCero.Size = New System.Drawing.Size(100, 85)
        Me.cmdStockCero.TabIndex = 18
        Me.cmdStockCero.Text = "STOCK = 0"
        Me.cmdStockCero.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdStockCero.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdStockCero.UseVisualStyleBackColor = False
        '
        'cmdExportaExcel2
        '
        Me.cmdExportaExcel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdExportaExcel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdExportaExcel2.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExportaExcel2.Image = My.Resources.Resources.excel
        Me.cmdExportaExcel2.Location = New System.Drawing.Point(1443, 2)
        Me.cmdExportaExcel2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdExportaExcel2.Name = "cmdExportaExcel2"
        Me.cmdExportaExcel2.Size = New System.Drawing.Size(94, 85)
        Me.cmdExportaExcel2.TabIndex = 17
        Me.cmdExportaExcel2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdExportaExcel2.UseVisualStyleBackColor = True
        '
        'dgvSelector
        '
        Me.dgvSelector.AllowUserToAddRows = False
        Me.dgvSelector.AllowUserToDeleteRows = False
        Me.dgvSelector.AllowUserToOrderColumns = True
        Me.dgvSelector.AllowUserToResizeRows = False
        Me.dgvSelector.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvSelector.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TLPdgvCabecera.SetColumnSpan(Me.dgvSelector, 5)
        Me.dgvSelector.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSelector.Location = New System.Drawing.Point(3, 91)
        Me.dgvSelector.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvSelector.MultiSelect = False
        Me.dgvSelector.Name = "dgvSelector"
        Me.dgvSelector.ReadOnly = True
        Me.dgvSelector.RowHeadersVisible = False
        Me.dgvSelector.RowTemplate.Height = 24
        Me.dgvSelector.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSelector.Size = New System.Drawing.Size(1534, 195)
        Me.dgvSelector.TabIndex = 0
        '
        'lblTransaction
        '
        Me.lblTransaction.AutoSize = True
        Me.lblTransaction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTransaction.Location = New System.Drawing.Point(13, 9)
        Me.lblTransaction.Name = "lblTransaction"
        Me.lblTransaction.Size = New System.Drawing.Size(976, 45)
        Me.lblTransaction.TabIndex = 7
        Me.lblTransaction.Text = "-"
        Me.lblTransaction.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TLPENTRADA
        '
        Me.TLPENTRADA.ColumnCount = 7
        Me.TLP.SetColumnSpan(Me.TLPENTRADA, 3)
        Me.TLPENTRADA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 2.0!))
        Me.TLPENTRADA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TLPENTRADA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TLPENTRADA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TLPENTRADA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TLPENTRADA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TLPENTRADA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 328.0!))
        Me.TLPENTRADA.Controls.Add(Me.lblFechaCad, 2, 0)
        Me.TLPENTRADA.Controls.Add(Me.cmdCambiaPerecedero, 3, 0)
        Me.TLPENTRADA.Controls.Add(Me.lblAlmacen, 5, 0)
        Me.TLPENTRADA.Controls.Add(Me.lblLotePC, 1, 0)
        Me.TLPENTRADA.Controls.Add(Me.lblStockUd, 4, 0)
        Me.TLPENTRADA.Controls.Add(Me.dtpFechaCaducidad, 2, 1)
        Me.TLPENTRADA.Controls.Add(Me.txtLoteExterno, 1, 1)
        Me.TLPENTRADA.Controls.Add(Me.UsrStockUnits1, 4, 1)
        Me.TLPENTRADA.Controls.Add(Me.cmdAdd, 6, 0)
        Me.TLPENTRADA.Controls.Add(Me.cmbDestino, 5, 1)
        Me.TLPENTRADA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPENTRADA.Location = New System.Drawing.Point(13, 403)
        Me.TLPENTRADA.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLPENTRADA.Name = "TLPENTRADA"
        Me.TLPENTRADA.RowCount = 2
        Me.TLPENTRADA.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TLPENTRADA.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TLPENTRADA.Size = New System.Drawing.Size(1540, 96)
        Me.TLPENTRADA.TabIndex = 8
        '
        'lblFechaCad
        '
        Me.lblFechaCad.AutoSize = True
        Me.lblFechaCad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFechaCad.Location = New System.Drawing.Point(237, 0)
        Me.lblFechaCad.Name = "lblFechaCad"
        Me.lblFechaCad.Size = New System.Drawing.Size(168, 38)
        Me.lblFechaCad.TabIndex = 11
        Me.lblFechaCad.Text = "Fecha Caducidad"
        Me.lblFechaCad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdCambiaPerecedero
        '
        Me.cmdCambiaPerecedero.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCambiaPerecedero.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCambiaPerecedero.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCambiaPerecedero.Image = My.Resources.Resources.refresh_arrows2
        Me.cmdCambiaPerecedero.Location = New System.Drawing.Point(410, 2)
        Me.cmdCambiaPerecedero.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdCambiaPerecedero.Name = "cmdCambiaPerecedero"
        Me.TLPENTRADA.SetRowSpan(Me.cmdCambiaPerecedero, 2)
        Me.cmdCambiaPerecedero.Size = New System.Drawing.Size(46, 92)
        Me.cmdCambiaPerecedero.TabIndex = 10
        Me.cmdCambiaPerecedero.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCambiaPerecedero.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCambiaPerecedero.UseVisualStyleBackColor = True
        '
        'lblAlmacen
        '
        Me.lblAlmacen.AutoSize = True
        Me.lblAlmacen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAlmacen.Location = New System.Drawing.Point(867, 0)
        Me.lblAlmacen.Name = "lblAlmacen"
        Me.lblAlmacen.Size = New System.Drawing.Size(342, 38)
        Me.lblAlmacen.TabIndex = 8
        Me.lblAlmacen.Text = "Almacén Destino"
        Me.lblAlmacen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLotePC
        '
        Me.lblLotePC.AutoSize = True
        Me.lblLotePC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLotePC.Location = New System.Drawing.Point(5, 0)
        Me.lblLotePC.Name = "lblLotePC"
        Me.lblLotePC.Size = New System.Drawing.Size(226, 38)
        Me.lblLotePC.TabIndex = 0
        Me.lblLotePC.Text = "Lote Proveedor"
        Me.lblLotePC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStockUd
        '
        Me.lblStockUd.AutoSize = True
        Me.lblStockUd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStockUd.Location = New System.Drawing.Point(461, 0)
        Me.lblStockUd.Name = "lblStockUd"
        Me.lblStockUd.Size = New System.Drawing.Size(400, 38)
        Me.lblStockUd.TabIndex = 2
        Me.lblStockUd.Text = "Stock / Unidades"
        Me.lblStockUd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpFechaCaducidad
        '
        Me.dtpFechaCaducidad.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFechaCaducidad.Font = New System.Drawing.Font("Segoe UI", 10.8!)
        Me.dtpFechaCaducidad.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaCaducidad.Location = New System.Drawing.Point(237, 49)
        Me.dtpFechaCaducidad.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dtpFechaCaducidad.Name = "dtpFechaCaducidad"
        Me.dtpFechaCaducidad.Size = New System.Drawing.Size(168, 36)
        Me.dtpFechaCaducidad.TabIndex = 2
        '
        'txtLoteExterno
        '
        Me.txtLoteExterno.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLoteExterno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLoteExterno.Font = New System.Drawing.Font("Segoe UI", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoteExterno.Location = New System.Drawing.Point(5, 49)
        Me.txtLoteExterno.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtLoteExterno.Name = "txtLoteExterno"
        Me.txtLoteExterno.Size = New System.Drawing.Size(226, 36)
        Me.txtLoteExterno.TabIndex = 1
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAdd.Image = CType(resources.GetObject("cmdAdd.Image"), System.Drawing.Image)
        Me.cmdAdd.Location = New System.Drawing.Point(1215, 2)
        Me.cmdAdd.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdAdd.Name = "cmdAdd"
        Me.TLPENTRADA.SetRowSpan(Me.cmdAdd, 2)
        Me.cmdAdd.Size = New System.Drawing.Size(322, 92)
        Me.cmdAdd.TabIndex = 5
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'cmbDestino
        '
        Me.cmbDestino.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDestino.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbDestino.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbDestino.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbDestino.Font = New System.Drawing.Font("Segoe UI", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDestino.FormattingEnabled = True
        Me.cmbDestino.Location = New System.Drawing.Point(867, 48)
        Me.cmbDestino.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbDestino.Name = "cmbDestino"
        Me.cmbDestino.Size = New System.Drawing.Size(342, 36)
        Me.cmbDestino.TabIndex = 4
        '
        'cmdCloseTransaction
        '
        Me.cmdCloseTransaction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCloseTransaction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCloseTransaction.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCloseTransaction.Image = My.Resources.Resources.cancel
        Me.cmdCloseTransaction.Location = New System.Drawing.Point(1277, 11)
        Me.cmdCloseTransaction.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdCloseTransaction.Name = "cmdCloseTransaction"
        Me.TLP.SetRowSpan(Me.cmdCloseTransaction, 2)
        Me.cmdCloseTransaction.Size = New System.Drawing.Size(276, 96)
        Me.cmdCloseTransaction.TabIndex = 9
        Me.cmdCloseTransaction.Text = "Cerrar Transacción"
        Me.cmdCloseTransaction.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCloseTransaction.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCloseTransaction.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.Controls.Add(Me.cmbUbicaciones, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSearch, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPedidos, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(13, 56)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(976, 51)
        Me.TableLayoutPanel1.TabIndex = 12
        '
        'cmbUbicaciones
        '
        Me.cmbUbicaciones.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbUbicaciones.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbUbicaciones.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbUbicaciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbUbicaciones.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUbicaciones.FormattingEnabled = True
        Me.cmbUbicaciones.Location = New System.Drawing.Point(424, 5)
        Me.cmbUbicaciones.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbUbicaciones.Name = "cmbUbicaciones"
        Me.cmbUbicaciones.Size = New System.Drawing.Size(225, 40)
        Me.cmbUbicaciones.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.8!)
        Me.Label3.Location = New System.Drawing.Point(306, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 51)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Ubicación:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.8!)
        Me.Label2.Location = New System.Drawing.Point(655, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 51)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Pedido:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(74, 6)
        Me.txtSearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(226, 39)
        Me.txtSearch.TabIndex = 15
        '
        'cmbPedidos
        '
        Me.cmbPedidos.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPedidos.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbPedidos.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbPedidos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPedidos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbPedidos.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPedidos.FormattingEnabled = True
        Me.cmbPedidos.Location = New System.Drawing.Point(746, 5)
        Me.cmbPedidos.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbPedidos.Name = "cmbPedidos"
        Me.cmbPedidos.Size = New System.Drawing.Size(227, 40)
        Me.cmbPedidos.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 51)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Filtra:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "8")
        Me.ImageList1.Images.SetKeyName(1, "7")
        Me.ImageList1.Images.SetKeyName(2, "1")
        Me.ImageList1.Images.SetKeyName(3, "4")
        Me.ImageList1.Images.SetKeyName(4, "0")
        Me.ImageList1.Images.SetKeyName(5, "1B")
        Me.ImageList1.Images.SetKeyName(6, "9")
        '
        'tmrTyping
        '
        Me.tmrTyping.Enabled = True
        Me.tmrTyping.Interval = 500
        '
        'UsrStockUnits4
        '
        Me.UsrStockUnits4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UsrStockUnits4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrStockUnits4.Location = New System.Drawing.Point(402, 40)
        Me.UsrStockUnits4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UsrStockUnits4.Name = "UsrStockUnits4"
        Me.UsrStockUnits4.Size = New System.Drawing.Size(1, 54)
        Me.UsrStockUnits4.TabIndex = 13
        '
        'UsrStockUnits3
        '
        Me.UsrStockUnits3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UsrStockUnits3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrStockUnits3.Location = New System.Drawing.Point(253, 40)
        Me.UsrStockUnits3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UsrStockUnits3.Name = "UsrStockUnits3"
        Me.UsrStockUnits3.Size = New System.Drawing.Size(552, 54)
        Me.UsrStockUnits3.TabIndex = 13
        '
        'UsrStockUnits2
        '
        Me.UsrStockUnits2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UsrStockUnits2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrStockUnits2.Location = New System.Drawing.Point(491, 40)
        Me.UsrStockUnits2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UsrStockUnits2.Name = "UsrStockUnits2"
        Me.UsrStockUnits2.Size = New System.Drawing.Size(400, 54)
        Me.UsrStockUnits2.TabIndex = 9
        '
        'UsrPaging2
        '
        Me.UsrPaging2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrPaging2.Location = New System.Drawing.Point(2, 4)
        Me.UsrPaging2.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.UsrPaging2.Name = "UsrPaging2"
        Me.UsrPaging2.Size = New System.Drawing.Size(945, 81)
        Me.UsrPaging2.TabIndex = 4
        Me.UsrPaging2.TabStop = False
        '
        'UsrPaging1
        '
        Me.UsrPaging1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrPaging1.Location = New System.Drawing.Point(2, 5)
        Me.UsrPaging1.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
        Me.UsrPaging1.Name = "UsrPaging1"
        Me.UsrPaging1.Size = New System.Drawing.Size(1118, 79)
        Me.UsrPaging1.TabIndex = 4
        Me.UsrPaging1.TabStop = False
        '
        'UsrStockUnits1
        '
        Me.UsrStockUnits1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UsrStockUnits1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrStockUnits1.Location = New System.Drawing.Point(461, 40)
        Me.UsrStockUnits1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UsrStockUnits1.Name = "UsrStockUnits1"
        Me.UsrStockUnits1.Size = New System.Drawing.Size(400, 54)
        Me.UsrStockUnits1.TabIndex = 3
        '
        'frmTransaction
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1566, 1102)
        Me.ControlBox = False
        Me.Controls.Add(Me.TLP)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmTransaction"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Transacción"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TLP.ResumeLayout(False)
        Me.TLP.PerformLayout()
        Me.TLPREG.ResumeLayout(False)
        Me.TLPREG.PerformLayout()
        Me.TLPMOVE.ResumeLayout(False)
        Me.TLPMOVE.PerformLayout()
        Me.TLPSALIDA.ResumeLayout(False)
        Me.TLPSALIDA.PerformLayout()
        Me.TLPdgvLineas.ResumeLayout(False)
        CType(Me.dgvBatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TOTALimg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TLPdgvCabecera.ResumeLayout(False)
        CType(Me.dgvSelector, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TLPENTRADA.ResumeLayout(False)
        Me.TLPENTRADA.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
