<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRequestTransfer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRequestTransfer))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbAlmacenDestino = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbAlmacenOrigen = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TLPdgvLineas = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvRequest = New System.Windows.Forms.DataGridView()
        Me.UsrPaging2 = New CALRODOR.usrPaging()
        Me.TLPMOVE = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblStockUd = New System.Windows.Forms.Label()
        Me.UsrStockUnits1 = New CALRODOR.usrStockUnits()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.txtAdditionalInfo = New System.Windows.Forms.TextBox()
        Me.TLPdgvStock = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbProduct = New System.Windows.Forms.ComboBox()
        Me.dgvStock = New System.Windows.Forms.DataGridView()
        Me.UsrPaging1 = New CALRODOR.usrPaging()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TLPdgvLineas.SuspendLayout()
        CType(Me.dgvRequest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TLPMOVE.SuspendLayout()
        Me.TLPdgvStock.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.dgvStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1395, 1064)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.cmbAlmacenDestino, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbAlmacenOrigen, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 2)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1389, 96)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'cmbAlmacenDestino
        '
        Me.cmbAlmacenDestino.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAlmacenDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlmacenDestino.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAlmacenDestino.FormattingEnabled = True
        Me.cmbAlmacenDestino.Location = New System.Drawing.Point(893, 29)
        Me.cmbAlmacenDestino.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbAlmacenDestino.Name = "cmbAlmacenDestino"
        Me.cmbAlmacenDestino.Size = New System.Drawing.Size(493, 37)
        Me.cmbAlmacenDestino.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(693, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(194, 96)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Almacén Destino"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(186, 96)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Almacén Origen"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbAlmacenOrigen
        '
        Me.cmbAlmacenOrigen.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAlmacenOrigen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlmacenOrigen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAlmacenOrigen.FormattingEnabled = True
        Me.cmbAlmacenOrigen.Location = New System.Drawing.Point(195, 29)
        Me.cmbAlmacenOrigen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbAlmacenOrigen.Name = "cmbAlmacenOrigen"
        Me.cmbAlmacenOrigen.Size = New System.Drawing.Size(492, 37)
        Me.cmbAlmacenOrigen.TabIndex = 1
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TLPdgvLineas, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TLPMOVE, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TLPdgvStock, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 102)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1389, 960)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'TLPdgvLineas
        '
        Me.TLPdgvLineas.ColumnCount = 1
        Me.TLPdgvLineas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPdgvLineas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TLPdgvLineas.Controls.Add(Me.dgvRequest, 0, 1)
        Me.TLPdgvLineas.Controls.Add(Me.UsrPaging2, 0, 0)
        Me.TLPdgvLineas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPdgvLineas.Font = New System.Drawing.Font("Arial Narrow", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLPdgvLineas.Location = New System.Drawing.Point(3, 534)
        Me.TLPdgvLineas.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TLPdgvLineas.Name = "TLPdgvLineas"
        Me.TLPdgvLineas.RowCount = 2
        Me.TLPdgvLineas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TLPdgvLineas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPdgvLineas.Size = New System.Drawing.Size(1383, 422)
        Me.TLPdgvLineas.TabIndex = 13
        '
        'dgvRequest
        '
        Me.dgvRequest.AllowUserToAddRows = False
        Me.dgvRequest.AllowUserToDeleteRows = False
        Me.dgvRequest.AllowUserToOrderColumns = True
        Me.dgvRequest.AllowUserToResizeRows = False
        Me.dgvRequest.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvRequest.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRequest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvRequest.Location = New System.Drawing.Point(3, 94)
        Me.dgvRequest.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dgvRequest.MultiSelect = False
        Me.dgvRequest.Name = "dgvRequest"
        Me.dgvRequest.ReadOnly = True
        Me.dgvRequest.RowHeadersVisible = False
        Me.dgvRequest.RowTemplate.Height = 24
        Me.dgvRequest.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRequest.Size = New System.Drawing.Size(1377, 324)
        Me.dgvRequest.TabIndex = 3
        Me.dgvRequest.TabStop = False
        '
        'UsrPaging2
        '
        Me.UsrPaging2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrPaging2.Location = New System.Drawing.Point(4, 5)
        Me.UsrPaging2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UsrPaging2.Name = "UsrPaging2"
        Me.UsrPaging2.Size = New System.Drawing.Size(1375, 80)
        Me.UsrPaging2.TabIndex = 4
        Me.UsrPaging2.TabStop = False
        '
        'TLPMOVE
        '
        Me.TLPMOVE.ColumnCount = 5
        Me.TLPMOVE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.TLPMOVE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TLPMOVE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TLPMOVE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TLPMOVE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 202.0!))
        Me.TLPMOVE.Controls.Add(Me.Label4, 2, 0)
        Me.TLPMOVE.Controls.Add(Me.lblStockUd, 1, 0)
        Me.TLPMOVE.Controls.Add(Me.UsrStockUnits1, 1, 1)
        Me.TLPMOVE.Controls.Add(Me.cmdAdd, 4, 0)
        Me.TLPMOVE.Controls.Add(Me.txtAdditionalInfo, 2, 1)
        Me.TLPMOVE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPMOVE.Location = New System.Drawing.Point(3, 432)
        Me.TLPMOVE.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLPMOVE.Name = "TLPMOVE"
        Me.TLPMOVE.RowCount = 2
        Me.TLPMOVE.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TLPMOVE.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TLPMOVE.Size = New System.Drawing.Size(1383, 96)
        Me.TLPMOVE.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(535, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(407, 38)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Observaciones"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStockUd
        '
        Me.lblStockUd.AutoSize = True
        Me.lblStockUd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStockUd.Location = New System.Drawing.Point(4, 0)
        Me.lblStockUd.Name = "lblStockUd"
        Me.lblStockUd.Size = New System.Drawing.Size(525, 38)
        Me.lblStockUd.TabIndex = 2
        Me.lblStockUd.Text = "Stock / Unidades"
        Me.lblStockUd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UsrStockUnits1
        '
        Me.UsrStockUnits1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrStockUnits1.Location = New System.Drawing.Point(4, 40)
        Me.UsrStockUnits1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UsrStockUnits1.Name = "UsrStockUnits1"
        Me.UsrStockUnits1.Size = New System.Drawing.Size(525, 54)
        Me.UsrStockUnits1.TabIndex = 13
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAdd.Image = CType(resources.GetObject("cmdAdd.Image"), System.Drawing.Image)
        Me.cmdAdd.Location = New System.Drawing.Point(1184, 2)
        Me.cmdAdd.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdAdd.Name = "cmdAdd"
        Me.TLPMOVE.SetRowSpan(Me.cmdAdd, 2)
        Me.cmdAdd.Size = New System.Drawing.Size(196, 92)
        Me.cmdAdd.TabIndex = 15
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'txtAdditionalInfo
        '
        Me.txtAdditionalInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAdditionalInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPMOVE.SetColumnSpan(Me.txtAdditionalInfo, 2)
        Me.txtAdditionalInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtAdditionalInfo.Location = New System.Drawing.Point(535, 49)
        Me.txtAdditionalInfo.Name = "txtAdditionalInfo"
        Me.txtAdditionalInfo.Size = New System.Drawing.Size(643, 35)
        Me.txtAdditionalInfo.TabIndex = 17
        '
        'TLPdgvStock
        '
        Me.TLPdgvStock.ColumnCount = 1
        Me.TLPdgvStock.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPdgvStock.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TLPdgvStock.Controls.Add(Me.dgvStock, 0, 2)
        Me.TLPdgvStock.Controls.Add(Me.UsrPaging1, 0, 1)
        Me.TLPdgvStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPdgvStock.Font = New System.Drawing.Font("Arial Narrow", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLPdgvStock.Location = New System.Drawing.Point(7, 8)
        Me.TLPdgvStock.Margin = New System.Windows.Forms.Padding(7, 8, 7, 8)
        Me.TLPdgvStock.Name = "TLPdgvStock"
        Me.TLPdgvStock.RowCount = 3
        Me.TLPdgvStock.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TLPdgvStock.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TLPdgvStock.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPdgvStock.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TLPdgvStock.Size = New System.Drawing.Size(1375, 414)
        Me.TLPdgvStock.TabIndex = 7
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cmbProduct, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 2)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(1369, 51)
        Me.TableLayoutPanel4.TabIndex = 13
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 51)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Filtra:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbProduct
        '
        Me.cmbProduct.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbProduct.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbProduct.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProduct.FormattingEnabled = True
        Me.cmbProduct.Location = New System.Drawing.Point(82, 7)
        Me.cmbProduct.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbProduct.Name = "cmbProduct"
        Me.cmbProduct.Size = New System.Drawing.Size(424, 37)
        Me.cmbProduct.TabIndex = 13
        '
        'dgvStock
        '
        Me.dgvStock.AllowUserToAddRows = False
        Me.dgvStock.AllowUserToDeleteRows = False
        Me.dgvStock.AllowUserToOrderColumns = True
        Me.dgvStock.AllowUserToResizeRows = False
        Me.dgvStock.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvStock.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvStock.Location = New System.Drawing.Point(3, 149)
        Me.dgvStock.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dgvStock.MultiSelect = False
        Me.dgvStock.Name = "dgvStock"
        Me.dgvStock.ReadOnly = True
        Me.dgvStock.RowHeadersVisible = False
        Me.dgvStock.RowTemplate.Height = 24
        Me.dgvStock.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvStock.Size = New System.Drawing.Size(1369, 261)
        Me.dgvStock.TabIndex = 0
        '
        'UsrPaging1
        '
        Me.UsrPaging1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrPaging1.Location = New System.Drawing.Point(4, 60)
        Me.UsrPaging1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UsrPaging1.Name = "UsrPaging1"
        Me.UsrPaging1.Size = New System.Drawing.Size(1367, 80)
        Me.UsrPaging1.TabIndex = 4
        Me.UsrPaging1.TabStop = False
        '
        'frmRequestTransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1395, 1064)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmRequestTransfer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmRequestTransfer"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TLPdgvLineas.ResumeLayout(False)
        CType(Me.dgvRequest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TLPMOVE.ResumeLayout(False)
        Me.TLPMOVE.PerformLayout()
        Me.TLPdgvStock.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.dgvStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbAlmacenOrigen As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbAlmacenDestino As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TLPdgvStock As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbProduct As System.Windows.Forms.ComboBox
    Friend WithEvents dgvStock As System.Windows.Forms.DataGridView
    Friend WithEvents UsrPaging1 As CALRODOR.usrPaging
    Friend WithEvents TLPMOVE As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblStockUd As System.Windows.Forms.Label
    Friend WithEvents UsrStockUnits1 As usrStockUnits
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents TLPdgvLineas As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvRequest As System.Windows.Forms.DataGridView
    Friend WithEvents UsrPaging2 As CALRODOR.usrPaging
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAdditionalInfo As System.Windows.Forms.TextBox
End Class
