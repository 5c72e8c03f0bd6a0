Partial Public Class frmTPV
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TLPTop = New System.Windows.Forms.TableLayoutPanel()
        Me.TLPTickets = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TLPProducto = New System.Windows.Forms.TableLayoutPanel()
        Me.TLPDescription = New System.Windows.Forms.TableLayoutPanel()
        Me.TLPEdicion = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdAddTicket = New System.Windows.Forms.Button()
        Me.cmdDelTicket = New System.Windows.Forms.Button()
        Me.cmdAddProduct = New System.Windows.Forms.Button()
        Me.cmdDelProduct = New System.Windows.Forms.Button()
        Me.cmdCliente = New System.Windows.Forms.Button()
        Me.cmdDescuentoGlobal = New System.Windows.Forms.Button()
        Me.cmdPago = New System.Windows.Forms.Button()
        Me.cmdImgAnt = New System.Windows.Forms.Button()
        Me.cmdImgSig = New System.Windows.Forms.Button()
        Me.cmdCantidad = New System.Windows.Forms.Button()
        Me.cmdDescuento = New System.Windows.Forms.Button()
        Me.cmdPrecio = New System.Windows.Forms.Button()
        Me.cmdSigno = New System.Windows.Forms.Button()
        Me.cmdComa = New System.Windows.Forms.Button()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.cmd2 = New System.Windows.Forms.Button()
        Me.cmd3 = New System.Windows.Forms.Button()
        Me.cmd4 = New System.Windows.Forms.Button()
        Me.cmd5 = New System.Windows.Forms.Button()
        Me.cmd6 = New System.Windows.Forms.Button()
        Me.cmd7 = New System.Windows.Forms.Button()
        Me.cmd8 = New System.Windows.Forms.Button()
        Me.cmd9 = New System.Windows.Forms.Button()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblBase = New System.Windows.Forms.Label()
        Me.lblTax = New System.Windows.Forms.Label()
        Me.lblRecargo = New System.Windows.Forms.Label()
        Me.lblDiscount = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblProducto = New System.Windows.Forms.Label()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.lblNumberPics = New System.Windows.Forms.Label()
        Me.lblCantidad = New System.Windows.Forms.Label()
        Me.lblDescuento = New System.Windows.Forms.Label()
        Me.lblPrecio = New System.Windows.Forms.Label()
        Me.picUser = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pic = New System.Windows.Forms.PictureBox()
        Me.picEditor = New System.Windows.Forms.PictureBox()
        Me.dgvTicket = New System.Windows.Forms.DataGridView()
        Me.txtEditor = New System.Windows.Forms.TextBox()
        Me.pbPic = New System.Windows.Forms.ProgressBar()
        Me.WB = New System.Windows.Forms.WebBrowser()
        Me.tmrEdicion = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPic = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TLPTop.SuspendLayout()
        Me.TLPTickets.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TLPProducto.SuspendLayout()
        Me.TLPDescription.SuspendLayout()
        Me.TLPEdicion.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.picUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvTicket, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(4)
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 104.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TLPTop, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TLPTickets, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.dgvTicket, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel5, 0, 3)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'TLPTop
        '
        Me.TLPTop.ColumnCount = 7
        Me.TLPTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TLPTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TLPTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TLPTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TLPTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TLPTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TLPTop.RowCount = 1
        Me.TLPTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TLPTop.Controls.Add(Me.picUser, 0, 0)
        Me.TLPTop.Controls.Add(Me.lblUser, 1, 0)
        Me.TLPTop.Controls.Add(Me.cmdAddTicket, 2, 0)
        Me.TLPTop.Controls.Add(Me.cmdDelTicket, 3, 0)
        Me.TLPTop.Controls.Add(Me.cmdAddProduct, 4, 0)
        Me.TLPTop.Controls.Add(Me.cmdDelProduct, 5, 0)
        Me.TLPTop.Controls.Add(Me.cmdCliente, 6, 0)
        Me.TLPTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPTop.Margin = New System.Windows.Forms.Padding(0)
        Me.TLPTop.Name = "TLPTop"
        '
        'TLPTickets
        '
        Me.TLPTickets.ColumnCount = 1
        Me.TLPTickets.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPTickets.RowCount = 1
        Me.TLPTickets.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPTickets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPTickets.Margin = New System.Windows.Forms.Padding(0)
        Me.TLPTickets.Name = "TLPTickets"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 5
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel6, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cmdDescuentoGlobal, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.PictureBox1, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblTotal, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cmdPago, 4, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.RowCount = 4
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.lblBase, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblTax, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.lblRecargo, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.lblDiscount, 0, 3)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 48.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 52.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TLPProducto, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TLPEdicion, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'TLPProducto
        '
        Me.TLPProducto.ColumnCount = 3
        Me.TLPProducto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TLPProducto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPProducto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TLPProducto.RowCount = 6
        Me.TLPProducto.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TLPProducto.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TLPProducto.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.TLPProducto.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TLPProducto.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TLPProducto.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TLPProducto.Controls.Add(Me.lblProducto, 0, 0)
        Me.TLPProducto.Controls.Add(Me.lblRate, 0, 1)
        Me.TLPProducto.Controls.Add(Me.cmdImgAnt, 0, 2)
        Me.TLPProducto.Controls.Add(Me.pic, 1, 2)
        Me.TLPProducto.Controls.Add(Me.cmdImgSig, 2, 2)
        Me.TLPProducto.Controls.Add(Me.lblNumberPics, 0, 3)
        Me.TLPProducto.Controls.Add(Me.pbPic, 0, 4)
        Me.TLPProducto.Controls.Add(Me.TLPDescription, 0, 5)
        Me.TLPProducto.SetColumnSpan(Me.lblProducto, 3)
        Me.TLPProducto.SetColumnSpan(Me.lblRate, 3)
        Me.TLPProducto.SetColumnSpan(Me.lblNumberPics, 3)
        Me.TLPProducto.SetColumnSpan(Me.pbPic, 3)
        Me.TLPProducto.SetColumnSpan(Me.TLPDescription, 3)
        Me.TLPProducto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPProducto.Margin = New System.Windows.Forms.Padding(0)
        Me.TLPProducto.Name = "TLPProducto"
        '
        'TLPDescription
        '
        Me.TLPDescription.ColumnCount = 1
        Me.TLPDescription.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPDescription.RowCount = 1
        Me.TLPDescription.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPDescription.Controls.Add(Me.WB, 0, 0)
        Me.TLPDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPDescription.Margin = New System.Windows.Forms.Padding(0)
        Me.TLPDescription.Name = "TLPDescription"
        Me.TLPDescription.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Single
        '
        'TLPEdicion
        '
        Me.TLPEdicion.ColumnCount = 5
        Me.TLPEdicion.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.TLPEdicion.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.TLPEdicion.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.TLPEdicion.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.0!))
        Me.TLPEdicion.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 24.0!))
        Me.TLPEdicion.RowCount = 5
        Me.TLPEdicion.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TLPEdicion.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPEdicion.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPEdicion.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPEdicion.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPEdicion.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TLPEdicion.Controls.Add(Me.cmd7, 0, 1)
        Me.TLPEdicion.Controls.Add(Me.cmd8, 1, 1)
        Me.TLPEdicion.Controls.Add(Me.cmd9, 2, 1)
        Me.TLPEdicion.Controls.Add(Me.cmdCantidad, 3, 1)
        Me.TLPEdicion.Controls.Add(Me.lblCantidad, 4, 1)
        Me.TLPEdicion.Controls.Add(Me.cmd4, 0, 2)
        Me.TLPEdicion.Controls.Add(Me.cmd5, 1, 2)
        Me.TLPEdicion.Controls.Add(Me.cmd6, 2, 2)
        Me.TLPEdicion.Controls.Add(Me.cmdDescuento, 3, 2)
        Me.TLPEdicion.Controls.Add(Me.lblDescuento, 4, 2)
        Me.TLPEdicion.Controls.Add(Me.cmd1, 0, 3)
        Me.TLPEdicion.Controls.Add(Me.cmd2, 1, 3)
        Me.TLPEdicion.Controls.Add(Me.cmd3, 2, 3)
        Me.TLPEdicion.Controls.Add(Me.cmdPrecio, 3, 3)
        Me.TLPEdicion.Controls.Add(Me.lblPrecio, 4, 3)
        Me.TLPEdicion.Controls.Add(Me.cmdSigno, 0, 4)
        Me.TLPEdicion.Controls.Add(Me.cmd0, 1, 4)
        Me.TLPEdicion.Controls.Add(Me.cmdComa, 2, 4)
        Me.TLPEdicion.SetColumnSpan(Me.TableLayoutPanel4, 5)
        Me.TLPEdicion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPEdicion.Margin = New System.Windows.Forms.Padding(0)
        Me.TLPEdicion.Name = "TLPEdicion"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.picEditor, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtEditor, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'picUser
        '
        Me.picUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picUser.Size = New System.Drawing.Size(52, 68)
        Me.picUser.Image = My.Resources.Resources.businessman_48
        Me.picUser.Margin = New System.Windows.Forms.Padding(2)
        Me.picUser.Name = "picUser"
        Me.picUser.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picUser.TabStop = False
        '
        'lblUser
        '
        Me.lblUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUser.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUser.ForeColor = System.Drawing.Color.DimGray
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Text = "Vendedor"
        Me.lblUser.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAddTicket
        '
        Me.cmdAddTicket.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdAddTicket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAddTicket.FlatAppearance.BorderSize = 0
        Me.cmdAddTicket.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddTicket.ForeColor = System.Drawing.Color.DimGray
        Me.cmdAddTicket.Image = My.Resources.Resources.ticket_add
        Me.cmdAddTicket.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddTicket.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAddTicket.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdAddTicket.Name = "cmdAddTicket"
        Me.cmdAddTicket.TabStop = False
        Me.cmdAddTicket.Text = "Nuevo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Ctrl + T]"
        Me.cmdAddTicket.UseVisualStyleBackColor = False
        '
        'cmdDelTicket
        '
        Me.cmdDelTicket.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdDelTicket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDelTicket.FlatAppearance.BorderSize = 0
        Me.cmdDelTicket.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelTicket.ForeColor = System.Drawing.Color.DimGray
        Me.cmdDelTicket.Image = My.Resources.Resources.ticket_del
        Me.cmdDelTicket.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDelTicket.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDelTicket.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdDelTicket.Name = "cmdDelTicket"
        Me.cmdDelTicket.TabStop = False
        Me.cmdDelTicket.Text = "Borrar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Ctrl + X]"
        Me.cmdDelTicket.UseVisualStyleBackColor = False
        '
        'cmdAddProduct
        '
        Me.cmdAddProduct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdAddProduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAddProduct.FlatAppearance.BorderSize = 0
        Me.cmdAddProduct.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddProduct.ForeColor = System.Drawing.Color.DimGray
        Me.cmdAddProduct.Image = My.Resources.Resources.add_to_cart
        Me.cmdAddProduct.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddProduct.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAddProduct.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdAddProduct.Name = "cmdAddProduct"
        Me.cmdAddProduct.TabStop = False
        Me.cmdAddProduct.Text = "Añadir" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Ctrl + A]"
        Me.cmdAddProduct.UseVisualStyleBackColor = False
        '
        'cmdDelProduct
        '
        Me.cmdDelProduct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdDelProduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDelProduct.FlatAppearance.BorderSize = 0
        Me.cmdDelProduct.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelProduct.ForeColor = System.Drawing.Color.DimGray
        Me.cmdDelProduct.Image = My.Resources.Resources.delete_from_cart
        Me.cmdDelProduct.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDelProduct.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDelProduct.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdDelProduct.Name = "cmdDelProduct"
        Me.cmdDelProduct.TabStop = False
        Me.cmdDelProduct.Text = "Quitar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Ctrl + D]"
        Me.cmdDelProduct.UseVisualStyleBackColor = False
        '
        'cmdCliente
        '
        Me.cmdCliente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCliente.FlatAppearance.BorderSize = 0
        Me.cmdCliente.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCliente.ForeColor = System.Drawing.Color.DimGray
        Me.cmdCliente.Image = My.Resources.Resources.businessman_48_disabled
        Me.cmdCliente.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCliente.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCliente.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdCliente.Name = "cmdCliente"
        Me.cmdCliente.TabStop = False
        Me.cmdCliente.Text = "CLIENTE"
        Me.cmdCliente.UseVisualStyleBackColor = False
        '
        'dgvTicket
        '
        Me.dgvTicket.AllowUserToAddRows = False
        Me.dgvTicket.AllowUserToDeleteRows = False
        Me.dgvTicket.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.AliceBlue
        Me.dgvTicket.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvTicket.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvTicket.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvTicket.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTicket.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTicket.MultiSelect = False
        Me.dgvTicket.Name = "dgvTicket"
        Me.dgvTicket.ReadOnly = True
        Me.dgvTicket.RowHeadersVisible = False
        Me.dgvTicket.RowTemplate.Height = 30
        Me.dgvTicket.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTicket.TabIndex = 0
        '
        'lblBase
        '
        Me.lblBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBase.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBase.ForeColor = System.Drawing.Color.DimGray
        Me.lblBase.Name = "lblBase"
        Me.lblBase.Text = "BASE IMPONIBLE:"
        Me.lblBase.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTax
        '
        Me.lblTax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTax.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTax.ForeColor = System.Drawing.Color.DimGray
        Me.lblTax.Name = "lblTax"
        Me.lblTax.Text = "IVA:"
        Me.lblTax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRecargo
        '
        Me.lblRecargo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRecargo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecargo.ForeColor = System.Drawing.Color.DimGray
        Me.lblRecargo.Name = "lblRecargo"
        Me.lblRecargo.Text = ""
        Me.lblRecargo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDiscount
        '
        Me.lblDiscount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDiscount.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiscount.ForeColor = System.Drawing.Color.DimGray
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Text = "DESCUENTO:"
        Me.lblDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDescuentoGlobal
        '
        Me.cmdDescuentoGlobal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdDescuentoGlobal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDescuentoGlobal.FlatAppearance.BorderSize = 0
        Me.cmdDescuentoGlobal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDescuentoGlobal.BackColor = System.Drawing.Color.Cornsilk
        Me.cmdDescuentoGlobal.Image = My.Resources.Resources.star_off
        Me.cmdDescuentoGlobal.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdDescuentoGlobal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdDescuentoGlobal.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdDescuentoGlobal.Name = "cmdDescuentoGlobal"
        Me.cmdDescuentoGlobal.TabStop = False
        Me.cmdDescuentoGlobal.Text = "Descuento" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Global"
        Me.cmdDescuentoGlobal.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = My.Resources.Resources.coins
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabStop = False
        '
        'lblTotal
        '
        Me.lblTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotal.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Text = "IMPORTE TOTAL:"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotal.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'cmdPago
        '
        Me.cmdPago.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPago.FlatAppearance.BorderSize = 0
        Me.cmdPago.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPago.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdPago.ForeColor = System.Drawing.Color.DarkGreen
        Me.cmdPago.Image = My.Resources.Resources.payment
        Me.cmdPago.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPago.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdPago.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdPago.Name = "cmdPago"
        Me.cmdPago.TabStop = False
        Me.cmdPago.Text = "Cobrar"
        Me.cmdPago.UseVisualStyleBackColor = False
        Me.cmdPago.Enabled = False
        '
        'lblProducto
        '
        Me.lblProducto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblProducto.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProducto.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblProducto.Name = "lblProducto"
        Me.lblProducto.Text = ""
        Me.lblProducto.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRate
        '
        Me.lblRate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRate.ForeColor = System.Drawing.Color.DimGray
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Text = ""
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdImgAnt
        '
        Me.cmdImgAnt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdImgAnt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImgAnt.FlatAppearance.BorderSize = 0
        Me.cmdImgAnt.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImgAnt.ForeColor = System.Drawing.Color.DimGray
        Me.cmdImgAnt.Image = My.Resources.Resources.previous_24
        Me.cmdImgAnt.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdImgAnt.Name = "cmdImgAnt"
        Me.cmdImgAnt.TabStop = False
        Me.cmdImgAnt.Text = "<"
        Me.cmdImgAnt.UseVisualStyleBackColor = False
        '
        'cmdImgSig
        '
        Me.cmdImgSig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdImgSig.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImgSig.FlatAppearance.BorderSize = 0
        Me.cmdImgSig.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImgSig.ForeColor = System.Drawing.Color.DimGray
        Me.cmdImgSig.Image = My.Resources.Resources.next_24
        Me.cmdImgSig.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdImgSig.Name = "cmdImgSig"
        Me.cmdImgSig.TabStop = False
        Me.cmdImgSig.Text = ">"
        Me.cmdImgSig.UseVisualStyleBackColor = False
        '
        'pic
        '
        Me.pic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pic.Size = New System.Drawing.Size(340, 180)
        Me.pic.Image = My.Resources.Resources.no_photo
        Me.pic.Margin = New System.Windows.Forms.Padding(2)
        Me.pic.Name = "pic"
        Me.pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pic.TabStop = False
        Me.pic.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'lblNumberPics
        '
        Me.lblNumberPics.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNumberPics.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumberPics.ForeColor = System.Drawing.Color.DimGray
        Me.lblNumberPics.Name = "lblNumberPics"
        Me.lblNumberPics.Text = ""
        Me.lblNumberPics.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbPic
        '
        Me.pbPic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbPic.Margin = New System.Windows.Forms.Padding(40, 2, 40, 2)
        Me.pbPic.Name = "pbPic"
        '
        'WB
        '
        Me.WB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WB.Name = "WB"
        Me.WB.ScriptErrorsSuppressed = True
        Me.WB.WebBrowserShortcutsEnabled = False
        '
        'picEditor
        '
        Me.picEditor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picEditor.Image = My.Resources.Resources.pencil
        Me.picEditor.Margin = New System.Windows.Forms.Padding(2)
        Me.picEditor.Name = "picEditor"
        Me.picEditor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picEditor.TabStop = False
        Me.picEditor.Visible = False
        '
        'txtEditor
        '
        Me.txtEditor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEditor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEditor.BackColor = System.Drawing.SystemColors.Control
        Me.txtEditor.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEditor.Name = "txtEditor"
        Me.txtEditor.ReadOnly = True
        Me.txtEditor.TabStop = False
        Me.txtEditor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdCantidad
        '
        Me.cmdCantidad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCantidad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCantidad.FlatAppearance.BorderSize = 0
        Me.cmdCantidad.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCantidad.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdCantidad.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdCantidad.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdCantidad.Name = "cmdCantidad"
        Me.cmdCantidad.TabStop = False
        Me.cmdCantidad.Text = "Cantidad"
        Me.cmdCantidad.UseVisualStyleBackColor = False
        '
        'cmdDescuento
        '
        Me.cmdDescuento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdDescuento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDescuento.FlatAppearance.BorderSize = 0
        Me.cmdDescuento.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDescuento.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDescuento.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdDescuento.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdDescuento.Name = "cmdDescuento"
        Me.cmdDescuento.TabStop = False
        Me.cmdDescuento.Text = "Descuento"
        Me.cmdDescuento.UseVisualStyleBackColor = False
        '
        'cmdPrecio
        '
        Me.cmdPrecio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdPrecio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrecio.FlatAppearance.BorderSize = 0
        Me.cmdPrecio.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrecio.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrecio.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdPrecio.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdPrecio.Name = "cmdPrecio"
        Me.cmdPrecio.TabStop = False
        Me.cmdPrecio.Text = "Precio"
        Me.cmdPrecio.UseVisualStyleBackColor = False
        '
        'lblCantidad
        '
        Me.lblCantidad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCantidad.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCantidad.ForeColor = System.Drawing.Color.DimGray
        Me.lblCantidad.Name = "lblCantidad"
        Me.lblCantidad.Text = ""
        Me.lblCantidad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDescuento
        '
        Me.lblDescuento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDescuento.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescuento.ForeColor = System.Drawing.Color.DimGray
        Me.lblDescuento.Name = "lblDescuento"
        Me.lblDescuento.Text = ""
        Me.lblDescuento.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPrecio
        '
        Me.lblPrecio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPrecio.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrecio.ForeColor = System.Drawing.Color.DimGray
        Me.lblPrecio.Name = "lblPrecio"
        Me.lblPrecio.Text = ""
        Me.lblPrecio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmd0
        '
        Me.cmd0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd0.FlatAppearance.BorderSize = 0
        Me.cmd0.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd0.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd0.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd0.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.TabStop = False
        Me.cmd0.Text = "0"
        Me.cmd0.UseVisualStyleBackColor = False
        '
        'cmd1
        '
        Me.cmd1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd1.FlatAppearance.BorderSize = 0
        Me.cmd1.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd1.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd1.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.TabStop = False
        Me.cmd1.Text = "1"
        Me.cmd1.UseVisualStyleBackColor = False
        '
        'cmd2
        '
        Me.cmd2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd2.FlatAppearance.BorderSize = 0
        Me.cmd2.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd2.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd2.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.TabStop = False
        Me.cmd2.Text = "2"
        Me.cmd2.UseVisualStyleBackColor = False
        '
        'cmd3
        '
        Me.cmd3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd3.FlatAppearance.BorderSize = 0
        Me.cmd3.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd3.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd3.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.TabStop = False
        Me.cmd3.Text = "3"
        Me.cmd3.UseVisualStyleBackColor = False
        '
        'cmd4
        '
        Me.cmd4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd4.FlatAppearance.BorderSize = 0
        Me.cmd4.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd4.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd4.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.TabStop = False
        Me.cmd4.Text = "4"
        Me.cmd4.UseVisualStyleBackColor = False
        '
        'cmd5
        '
        Me.cmd5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd5.FlatAppearance.BorderSize = 0
        Me.cmd5.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd5.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd5.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.TabStop = False
        Me.cmd5.Text = "5"
        Me.cmd5.UseVisualStyleBackColor = False
        '
        'cmd6
        '
        Me.cmd6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd6.FlatAppearance.BorderSize = 0
        Me.cmd6.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd6.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd6.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd6.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.TabStop = False
        Me.cmd6.Text = "6"
        Me.cmd6.UseVisualStyleBackColor = False
        '
        'cmd7
        '
        Me.cmd7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd7.FlatAppearance.BorderSize = 0
        Me.cmd7.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd7.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd7.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd7.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd7.Name = "cmd7"
        Me.cmd7.TabStop = False
        Me.cmd7.Text = "7"
        Me.cmd7.UseVisualStyleBackColor = False
        '
        'cmd8
        '
        Me.cmd8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd8.FlatAppearance.BorderSize = 0
        Me.cmd8.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd8.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd8.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd8.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd8.Name = "cmd8"
        Me.cmd8.TabStop = False
        Me.cmd8.Text = "8"
        Me.cmd8.UseVisualStyleBackColor = False
        '
        'cmd9
        '
        Me.cmd9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd9.FlatAppearance.BorderSize = 0
        Me.cmd9.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd9.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmd9.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd9.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd9.Name = "cmd9"
        Me.cmd9.TabStop = False
        Me.cmd9.Text = "9"
        Me.cmd9.UseVisualStyleBackColor = False
        '
        'cmdSigno
        '
        Me.cmdSigno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdSigno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSigno.FlatAppearance.BorderSize = 0
        Me.cmdSigno.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSigno.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdSigno.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdSigno.Margin = New System.Windows.Forms.Padding(1)
        Me.cmdSigno.Name = "cmdSigno"
        Me.cmdSigno.TabStop = False
        Me.cmdSigno.Text = "+/-"
        Me.cmdSigno.UseVisualStyleBackColor = False
        '
        'cmdComa
        '
        Me.cmdComa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdComa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdComa.FlatAppearance.BorderSize = 0
        Me.cmdComa.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdComa.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdComa.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdComa.Margin = New System.Windows.Forms.Padding(1)
        Me.cmdComa.Name = "cmdComa"
        Me.cmdComa.TabStop = False
        Me.cmdComa.Text = ","
        Me.cmdComa.UseVisualStyleBackColor = False
        '
        'tmrEdicion
        '
        Me.tmrEdicion.Interval = 300
        '
        'tmrPic
        '
        Me.tmrPic.Interval = 10
        '
        'frmTPV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 700)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.KeyPreview = True
        Me.Name = "frmTPV"
        Me.Text = "Punto de venta"
        CType(Me.picUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTicket, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TLPEdicion.ResumeLayout(False)
        Me.TLPDescription.ResumeLayout(False)
        Me.TLPProducto.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TLPTickets.ResumeLayout(False)
        Me.TLPTop.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
