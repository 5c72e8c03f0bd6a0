<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TLPMENU = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdTPV = New System.Windows.Forms.Button()
        Me.cmdWarehouse = New System.Windows.Forms.Button()
        Me.cmdUsers = New System.Windows.Forms.Button()
        Me.cmdDBS = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txturiAPI = New System.Windows.Forms.TextBox()
        Me.lbluriAPI = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdPruebaR = New System.Windows.Forms.Button()
        Me.cmbServerR = New System.Windows.Forms.ComboBox()
        Me.cmdPruebaL = New System.Windows.Forms.Button()
        Me.cmbServerL = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvUsers = New System.Windows.Forms.DataGridView()
        Me.UsrPaging1 = New CALRODOR.usrPaging()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkPrintPurchase = New System.Windows.Forms.CheckBox()
        Me.chkPrintSale = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbCentro = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblNumReg2 = New System.Windows.Forms.Label()
        Me.cmbPeso = New System.Windows.Forms.ComboBox()
        Me.lblDefaultMeasure = New System.Windows.Forms.Label()
        Me.lblNumReg = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblIdioma = New System.Windows.Forms.Label()
        Me.cmbPistola = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbCompany = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbAlmacen = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdES = New System.Windows.Forms.Button()
        Me.cmdEN = New System.Windows.Forms.Button()
        Me.cmdLabelPrinter = New System.Windows.Forms.Button()
        Me.chkRutaAlmacen = New System.Windows.Forms.CheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblCharMax = New System.Windows.Forms.Label()
        Me.lblFuenteTiquet = New System.Windows.Forms.Label()
        Me.lblCajon = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdTiquetPrinter = New System.Windows.Forms.Button()
        Me.txtDrawerCodes = New System.Windows.Forms.TextBox()
        Me.cmdTiquetFont = New System.Windows.Forms.Button()
        Me.cmdTestDrawer = New System.Windows.Forms.Button()
        Me.CharNumber = New System.Windows.Forms.NumericUpDown()
        Me.PrintPreview = New System.Windows.Forms.PrintPreviewControl()
        Me.cmbPaginacion2 = New CALRODOR.CenteredComboBox()
        Me.cmbPaginacion = New CALRODOR.CenteredComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TLPMENU.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.dgvUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        CType(Me.CharNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TLPMENU, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1636, 882)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TLPMENU
        '
        Me.TLPMENU.ColumnCount = 5
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TLPMENU.Controls.Add(Me.cmdTPV, 3, 0)
        Me.TLPMENU.Controls.Add(Me.cmdWarehouse, 2, 0)
        Me.TLPMENU.Controls.Add(Me.cmdUsers, 1, 0)
        Me.TLPMENU.Controls.Add(Me.cmdDBS, 0, 0)
        Me.TLPMENU.Dock = System.Windows.Forms.DockStyle.Top
        Me.TLPMENU.Location = New System.Drawing.Point(3, 2)
        Me.TLPMENU.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLPMENU.Name = "TLPMENU"
        Me.TLPMENU.RowCount = 1
        Me.TLPMENU.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPMENU.Size = New System.Drawing.Size(1630, 124)
        Me.TLPMENU.TabIndex = 0
        '
        'cmdTPV
        '
        Me.cmdTPV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdTPV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTPV.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.cmdTPV.Image = My.Resources.Resources.shopping_basket
        Me.cmdTPV.Location = New System.Drawing.Point(981, 2)
        Me.cmdTPV.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdTPV.Name = "cmdTPV"
        Me.cmdTPV.Size = New System.Drawing.Size(320, 120)
        Me.cmdTPV.TabIndex = 4
        Me.cmdTPV.Text = "TPV"
        Me.cmdTPV.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdTPV.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdTPV.UseVisualStyleBackColor = True
        '
        'cmdWarehouse
        '
        Me.cmdWarehouse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdWarehouse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdWarehouse.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.cmdWarehouse.Image = My.Resources.Resources.warehouse
        Me.cmdWarehouse.Location = New System.Drawing.Point(655, 2)
        Me.cmdWarehouse.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdWarehouse.Name = "cmdWarehouse"
        Me.cmdWarehouse.Size = New System.Drawing.Size(320, 120)
        Me.cmdWarehouse.TabIndex = 3
        Me.cmdWarehouse.Text = "Entorno"
        Me.cmdWarehouse.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdWarehouse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdWarehouse.UseVisualStyleBackColor = True
        '
        'cmdUsers
        '
        Me.cmdUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdUsers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdUsers.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.cmdUsers.Image = My.Resources.Resources.login
        Me.cmdUsers.Location = New System.Drawing.Point(329, 2)
        Me.cmdUsers.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdUsers.Name = "cmdUsers"
        Me.cmdUsers.Size = New System.Drawing.Size(320, 120)
        Me.cmdUsers.TabIndex = 2
        Me.cmdUsers.Text = "Usuarios"
        Me.cmdUsers.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdUsers.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdUsers.UseVisualStyleBackColor = True
        '
        'cmdDBS
        '
        Me.cmdDBS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdDBS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDBS.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.cmdDBS.Image = My.Resources.Resources.database
        Me.cmdDBS.Location = New System.Drawing.Point(3, 2)
        Me.cmdDBS.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdDBS.Name = "cmdDBS"
        Me.cmdDBS.Size = New System.Drawing.Size(320, 120)
        Me.cmdDBS.TabIndex = 1
        Me.cmdDBS.Text = "Bases de datos"
        Me.cmdDBS.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDBS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdDBS.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(3, 130)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1630, 750)
        Me.TabControl1.TabIndex = 4
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 31)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage1.Size = New System.Drawing.Size(1622, 715)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Bases de Datos"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.txturiAPI, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lbluriAPI, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdPruebaR, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbServerR, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdPruebaL, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbServerL, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 2)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Padding = New System.Windows.Forms.Padding(27, 25, 27, 25)
        Me.TableLayoutPanel2.RowCount = 8
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1616, 711)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'txturiAPI
        '
        Me.txturiAPI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txturiAPI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txturiAPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.txturiAPI.Location = New System.Drawing.Point(202, 305)
        Me.txturiAPI.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txturiAPI.Name = "txturiAPI"
        Me.txturiAPI.Size = New System.Drawing.Size(1384, 28)
        Me.txturiAPI.TabIndex = 23
        '
        'lbluriAPI
        '
        Me.lbluriAPI.AutoSize = True
        Me.lbluriAPI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbluriAPI.Location = New System.Drawing.Point(30, 303)
        Me.lbluriAPI.Name = "lbluriAPI"
        Me.lbluriAPI.Size = New System.Drawing.Size(166, 32)
        Me.lbluriAPI.TabIndex = 14
        Me.lbluriAPI.Text = "Servidor API"
        Me.lbluriAPI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(30, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(166, 34)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Servidor Remoto"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPruebaR
        '
        Me.cmdPruebaR.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmdPruebaR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPruebaR.Location = New System.Drawing.Point(202, 61)
        Me.cmdPruebaR.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdPruebaR.Name = "cmdPruebaR"
        Me.cmdPruebaR.Size = New System.Drawing.Size(1384, 53)
        Me.cmdPruebaR.TabIndex = 8
        Me.cmdPruebaR.Text = "Prueba Conexión Servidor Remoto"
        Me.cmdPruebaR.UseVisualStyleBackColor = True
        '
        'cmbServerR
        '
        Me.cmbServerR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbServerR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServerR.FormattingEnabled = True
        Me.cmbServerR.Location = New System.Drawing.Point(202, 27)
        Me.cmbServerR.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbServerR.Name = "cmbServerR"
        Me.cmbServerR.Size = New System.Drawing.Size(1384, 30)
        Me.cmbServerR.TabIndex = 9
        '
        'cmdPruebaL
        '
        Me.cmdPruebaL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdPruebaL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPruebaL.Location = New System.Drawing.Point(202, 200)
        Me.cmdPruebaL.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdPruebaL.Name = "cmdPruebaL"
        Me.cmdPruebaL.Size = New System.Drawing.Size(1384, 53)
        Me.cmdPruebaL.TabIndex = 12
        Me.cmdPruebaL.Text = "Prueba Conexión Servidor Local"
        Me.cmdPruebaL.UseVisualStyleBackColor = True
        '
        'cmbServerL
        '
        Me.cmbServerL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbServerL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServerL.FormattingEnabled = True
        Me.cmbServerL.Location = New System.Drawing.Point(202, 166)
        Me.cmbServerL.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbServerL.Name = "cmbServerL"
        Me.cmbServerL.Size = New System.Drawing.Size(1384, 30)
        Me.cmbServerL.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(30, 164)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(166, 34)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Servidor Local"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 31)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage2.Size = New System.Drawing.Size(1622, 715)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Usuarios"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.UsrPaging1, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.dgvUsers, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 2)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(1616, 711)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'UsrPaging1
        '
        Me.UsrPaging1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrPaging1.Name = "UsrPaging1"
        Me.UsrPaging1.TabStop = False
        '
        'dgvUsers
        '
        Me.dgvUsers.AllowUserToAddRows = False
        Me.dgvUsers.AllowUserToDeleteRows = False
        Me.dgvUsers.AllowUserToOrderColumns = True
        Me.dgvUsers.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvUsers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvUsers.Location = New System.Drawing.Point(3, 72)
        Me.dgvUsers.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvUsers.MultiSelect = False
        Me.dgvUsers.Name = "dgvUsers"
        Me.dgvUsers.ReadOnly = True
        Me.dgvUsers.RowTemplate.Height = 28
        Me.dgvUsers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvUsers.Size = New System.Drawing.Size(1610, 637)
        Me.dgvUsers.TabIndex = 2
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 31)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage3.Size = New System.Drawing.Size(1622, 715)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Entorno"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoScroll = True
        Me.TableLayoutPanel3.AutoScrollMinSize = New System.Drawing.Size(0, 700)
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.chkPrintPurchase, 1, 20)
        Me.TableLayoutPanel3.Controls.Add(Me.chkPrintSale, 1, 22)
        Me.TableLayoutPanel3.Controls.Add(Me.Label12, 0, 20)
        Me.TableLayoutPanel3.Controls.Add(Me.Label11, 0, 22)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbCentro, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label10, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbPaginacion2, 1, 16)
        Me.TableLayoutPanel3.Controls.Add(Me.lblNumReg2, 0, 16)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbPeso, 1, 18)
        Me.TableLayoutPanel3.Controls.Add(Me.lblDefaultMeasure, 0, 18)
        Me.TableLayoutPanel3.Controls.Add(Me.lblNumReg, 0, 14)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbPaginacion, 1, 14)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 0, 12)
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 0, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.lblIdioma, 0, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbPistola, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbCompany, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbAlmacen, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel5, 1, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.cmdLabelPrinter, 1, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.chkRutaAlmacen, 1, 12)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 2)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.Padding = New System.Windows.Forms.Padding(27, 25, 27, 25)
        Me.TableLayoutPanel3.RowCount = 24
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 96.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1616, 711)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'chkPrintPurchase
        '
        Me.chkPrintPurchase.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPrintPurchase.AutoSize = True
        Me.chkPrintPurchase.Location = New System.Drawing.Point(264, 547)
        Me.chkPrintPurchase.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkPrintPurchase.Name = "chkPrintPurchase"
        Me.chkPrintPurchase.Size = New System.Drawing.Size(1301, 24)
        Me.chkPrintPurchase.TabIndex = 35
        Me.chkPrintPurchase.Text = "Sí"
        Me.chkPrintPurchase.UseVisualStyleBackColor = True
        '
        'chkPrintSale
        '
        Me.chkPrintSale.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPrintSale.AutoSize = True
        Me.chkPrintSale.Location = New System.Drawing.Point(264, 587)
        Me.chkPrintSale.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkPrintSale.Name = "chkPrintSale"
        Me.chkPrintSale.Size = New System.Drawing.Size(1301, 24)
        Me.chkPrintSale.TabIndex = 34
        Me.chkPrintSale.Text = "Sí"
        Me.chkPrintSale.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label12.Location = New System.Drawing.Point(30, 545)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(228, 28)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "Imp. Alb. Compra"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(30, 585)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(228, 28)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "Imp. Alb. Venta"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbCentro
        '
        Me.cmbCentro.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCentro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCentro.FormattingEnabled = True
        Me.cmbCentro.Location = New System.Drawing.Point(264, 115)
        Me.cmbCentro.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbCentro.Name = "cmbCentro"
        Me.cmbCentro.Size = New System.Drawing.Size(1301, 28)
        Me.cmbCentro.TabIndex = 31
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(30, 113)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(228, 32)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "Centro predeterminado"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNumReg2
        '
        Me.lblNumReg2.AutoSize = True
        Me.lblNumReg2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNumReg2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblNumReg2.Location = New System.Drawing.Point(30, 456)
        Me.lblNumReg2.Name = "lblNumReg2"
        Me.lblNumReg2.Size = New System.Drawing.Size(228, 33)
        Me.lblNumReg2.TabIndex = 28
        Me.lblNumReg2.Text = "Reg./pág. Almacén"
        Me.lblNumReg2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbPeso
        '
        Me.cmbPeso.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPeso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPeso.FormattingEnabled = True
        Me.cmbPeso.Location = New System.Drawing.Point(264, 503)
        Me.cmbPeso.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbPeso.Name = "cmbPeso"
        Me.cmbPeso.Size = New System.Drawing.Size(1301, 28)
        Me.cmbPeso.TabIndex = 27
        '
        'lblDefaultMeasure
        '
        Me.lblDefaultMeasure.AutoSize = True
        Me.lblDefaultMeasure.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefaultMeasure.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblDefaultMeasure.Location = New System.Drawing.Point(30, 501)
        Me.lblDefaultMeasure.Name = "lblDefaultMeasure"
        Me.lblDefaultMeasure.Size = New System.Drawing.Size(228, 32)
        Me.lblDefaultMeasure.TabIndex = 26
        Me.lblDefaultMeasure.Text = "Medida por defecto"
        Me.lblDefaultMeasure.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNumReg
        '
        Me.lblNumReg.AutoSize = True
        Me.lblNumReg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNumReg.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblNumReg.Location = New System.Drawing.Point(30, 411)
        Me.lblNumReg.Name = "lblNumReg"
        Me.lblNumReg.Size = New System.Drawing.Size(228, 33)
        Me.lblNumReg.TabIndex = 25
        Me.lblNumReg.Text = "Registros por página"
        Me.lblNumReg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(30, 359)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(228, 40)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Mostrar Ruta" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Completa Almacén"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(30, 309)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(228, 38)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Impresora etiquetas"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIdioma
        '
        Me.lblIdioma.AutoSize = True
        Me.lblIdioma.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblIdioma.Location = New System.Drawing.Point(30, 201)
        Me.lblIdioma.Name = "lblIdioma"
        Me.lblIdioma.Size = New System.Drawing.Size(228, 96)
        Me.lblIdioma.TabIndex = 14
        Me.lblIdioma.Text = "Idioma"
        Me.lblIdioma.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbPistola
        '
        Me.cmbPistola.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPistola.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPistola.FormattingEnabled = True
        Me.cmbPistola.Location = New System.Drawing.Point(264, 159)
        Me.cmbPistola.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbPistola.Name = "cmbPistola"
        Me.cmbPistola.Size = New System.Drawing.Size(1301, 28)
        Me.cmbPistola.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(30, 157)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(228, 32)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Pistola"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbCompany
        '
        Me.cmbCompany.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCompany.FormattingEnabled = True
        Me.cmbCompany.Location = New System.Drawing.Point(264, 27)
        Me.cmbCompany.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbCompany.Name = "cmbCompany"
        Me.cmbCompany.Size = New System.Drawing.Size(1301, 28)
        Me.cmbCompany.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(30, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(228, 32)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Compañía predeterminada"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(30, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(228, 32)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Almacén predeterminado"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbAlmacen
        '
        Me.cmbAlmacen.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAlmacen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlmacen.FormattingEnabled = True
        Me.cmbAlmacen.Location = New System.Drawing.Point(264, 71)
        Me.cmbAlmacen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbAlmacen.Name = "cmbAlmacen"
        Me.cmbAlmacen.Size = New System.Drawing.Size(1301, 28)
        Me.cmbAlmacen.TabIndex = 9
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 8
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 109.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 19.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 109.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 19.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 109.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 19.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 109.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.cmdES, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cmdEN, 2, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(264, 203)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(1301, 92)
        Me.TableLayoutPanel5.TabIndex = 15
        '
        'cmdES
        '
        Me.cmdES.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdES.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdES.Image = My.Resources.Resources.icon_flag_es_medium
        Me.cmdES.Location = New System.Drawing.Point(3, 2)
        Me.cmdES.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdES.Name = "cmdES"
        Me.cmdES.Size = New System.Drawing.Size(103, 88)
        Me.cmdES.TabIndex = 0
        Me.cmdES.UseVisualStyleBackColor = True
        '
        'cmdEN
        '
        Me.cmdEN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdEN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEN.Image = My.Resources.Resources.icon_flag_en_medium
        Me.cmdEN.Location = New System.Drawing.Point(131, 2)
        Me.cmdEN.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdEN.Name = "cmdEN"
        Me.cmdEN.Size = New System.Drawing.Size(103, 88)
        Me.cmdEN.TabIndex = 1
        Me.cmdEN.UseVisualStyleBackColor = True
        '
        'cmdLabelPrinter
        '
        Me.cmdLabelPrinter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdLabelPrinter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdLabelPrinter.Location = New System.Drawing.Point(264, 311)
        Me.cmdLabelPrinter.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdLabelPrinter.Name = "cmdLabelPrinter"
        Me.cmdLabelPrinter.Size = New System.Drawing.Size(1301, 34)
        Me.cmdLabelPrinter.TabIndex = 21
        Me.cmdLabelPrinter.Text = "Printer"
        Me.cmdLabelPrinter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLabelPrinter.UseVisualStyleBackColor = True
        '
        'chkRutaAlmacen
        '
        Me.chkRutaAlmacen.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRutaAlmacen.AutoSize = True
        Me.chkRutaAlmacen.Location = New System.Drawing.Point(264, 367)
        Me.chkRutaAlmacen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkRutaAlmacen.Name = "chkRutaAlmacen"
        Me.chkRutaAlmacen.Size = New System.Drawing.Size(1301, 24)
        Me.chkRutaAlmacen.TabIndex = 23
        Me.chkRutaAlmacen.Text = "Sí"
        Me.chkRutaAlmacen.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPage4.Location = New System.Drawing.Point(4, 31)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage4.Size = New System.Drawing.Size(1622, 715)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "TPV"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 3
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label9, 1, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.lblCharMax, 0, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.lblFuenteTiquet, 0, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.lblCajon, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label6, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.cmdTiquetPrinter, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.txtDrawerCodes, 1, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.cmdTiquetFont, 1, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.cmdTestDrawer, 2, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.CharNumber, 1, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.PrintPreview, 1, 7)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 2)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.Padding = New System.Windows.Forms.Padding(27, 25, 27, 25)
        Me.TableLayoutPanel6.RowCount = 8
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(1616, 711)
        Me.TableLayoutPanel6.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(267, 142)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(1186, 25)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "(27,112,0,30,255)  (16,20,1,0,1)  ..."
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCharMax
        '
        Me.lblCharMax.AutoSize = True
        Me.lblCharMax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCharMax.Location = New System.Drawing.Point(30, 245)
        Me.lblCharMax.Name = "lblCharMax"
        Me.lblCharMax.Size = New System.Drawing.Size(231, 39)
        Me.lblCharMax.TabIndex = 27
        Me.lblCharMax.Text = "Núm. Caracteres Tiquet"
        Me.lblCharMax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFuenteTiquet
        '
        Me.lblFuenteTiquet.AutoSize = True
        Me.lblFuenteTiquet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFuenteTiquet.Location = New System.Drawing.Point(30, 206)
        Me.lblFuenteTiquet.Name = "lblFuenteTiquet"
        Me.lblFuenteTiquet.Size = New System.Drawing.Size(231, 39)
        Me.lblFuenteTiquet.TabIndex = 24
        Me.lblFuenteTiquet.Text = "Fuente Tiquet"
        Me.lblFuenteTiquet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCajon
        '
        Me.lblCajon.AutoSize = True
        Me.lblCajon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCajon.Location = New System.Drawing.Point(30, 103)
        Me.lblCajon.Name = "lblCajon"
        Me.TableLayoutPanel6.SetRowSpan(Me.lblCajon, 2)
        Me.lblCajon.Size = New System.Drawing.Size(231, 64)
        Me.lblCajon.TabIndex = 21
        Me.lblCajon.Text = "Códigos Cajón"
        Me.lblCajon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(30, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(231, 39)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Impresora Tiquet"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdTiquetPrinter
        '
        Me.cmdTiquetPrinter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdTiquetPrinter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTiquetPrinter.Location = New System.Drawing.Point(267, 27)
        Me.cmdTiquetPrinter.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdTiquetPrinter.Name = "cmdTiquetPrinter"
        Me.cmdTiquetPrinter.Size = New System.Drawing.Size(1186, 35)
        Me.cmdTiquetPrinter.TabIndex = 20
        Me.cmdTiquetPrinter.Text = "Printer"
        Me.cmdTiquetPrinter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTiquetPrinter.UseVisualStyleBackColor = True
        '
        'txtDrawerCodes
        '
        Me.txtDrawerCodes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDrawerCodes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDrawerCodes.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.txtDrawerCodes.Location = New System.Drawing.Point(267, 112)
        Me.txtDrawerCodes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtDrawerCodes.Name = "txtDrawerCodes"
        Me.txtDrawerCodes.Size = New System.Drawing.Size(1186, 28)
        Me.txtDrawerCodes.TabIndex = 22
        '
        'cmdTiquetFont
        '
        Me.cmdTiquetFont.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdTiquetFont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTiquetFont.Location = New System.Drawing.Point(267, 208)
        Me.cmdTiquetFont.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdTiquetFont.Name = "cmdTiquetFont"
        Me.cmdTiquetFont.Size = New System.Drawing.Size(1186, 35)
        Me.cmdTiquetFont.TabIndex = 23
        Me.cmdTiquetFont.Text = "Button1"
        Me.cmdTiquetFont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTiquetFont.UseVisualStyleBackColor = True
        '
        'cmdTestDrawer
        '
        Me.cmdTestDrawer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdTestDrawer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTestDrawer.Location = New System.Drawing.Point(1459, 105)
        Me.cmdTestDrawer.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdTestDrawer.Name = "cmdTestDrawer"
        Me.TableLayoutPanel6.SetRowSpan(Me.cmdTestDrawer, 2)
        Me.cmdTestDrawer.Size = New System.Drawing.Size(127, 60)
        Me.cmdTestDrawer.TabIndex = 25
        Me.cmdTestDrawer.Text = "Prueba"
        Me.cmdTestDrawer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTestDrawer.UseVisualStyleBackColor = True
        '
        'CharNumber
        '
        Me.CharNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CharNumber.Location = New System.Drawing.Point(267, 250)
        Me.CharNumber.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CharNumber.Minimum = New Decimal(New Integer() {26, 0, 0, 0})
        Me.CharNumber.Name = "CharNumber"
        Me.CharNumber.Size = New System.Drawing.Size(91, 28)
        Me.CharNumber.TabIndex = 28
        Me.CharNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CharNumber.Value = New Decimal(New Integer() {26, 0, 0, 0})
        '
        'PrintPreview
        '
        Me.PrintPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrintPreview.Location = New System.Drawing.Point(267, 286)
        Me.PrintPreview.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PrintPreview.Name = "PrintPreview"
        Me.PrintPreview.Size = New System.Drawing.Size(1186, 398)
        Me.PrintPreview.TabIndex = 30
        '
        'cmbPaginacion2
        '
        Me.cmbPaginacion2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPaginacion2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPaginacion2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaginacion2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPaginacion2.FormattingEnabled = True
        Me.cmbPaginacion2.Location = New System.Drawing.Point(264, 458)
        Me.cmbPaginacion2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbPaginacion2.Name = "cmbPaginacion2"
        Me.cmbPaginacion2.Size = New System.Drawing.Size(1301, 29)
        Me.cmbPaginacion2.TabIndex = 29
        '
        'cmbPaginacion
        '
        Me.cmbPaginacion.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPaginacion.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPaginacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaginacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPaginacion.FormattingEnabled = True
        Me.cmbPaginacion.Location = New System.Drawing.Point(264, 413)
        Me.cmbPaginacion.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbPaginacion.Name = "cmbPaginacion"
        Me.cmbPaginacion.Size = New System.Drawing.Size(1301, 29)
        Me.cmbPaginacion.TabIndex = 24
        '
        'frmConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1636, 882)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configuración"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TLPMENU.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        CType(Me.dgvUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        CType(Me.CharNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TLPMENU As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdPruebaR As System.Windows.Forms.Button
    Friend WithEvents cmbServerR As System.Windows.Forms.ComboBox
    Friend WithEvents cmdPruebaL As System.Windows.Forms.Button
    Friend WithEvents cmbServerL As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdDBS As System.Windows.Forms.Button
    Friend WithEvents cmdUsers As System.Windows.Forms.Button
    Friend WithEvents cmdWarehouse As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbAlmacen As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCompany As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvUsers As System.Windows.Forms.DataGridView
    Friend WithEvents UsrPaging1 As CALRODOR.usrPaging
    Friend WithEvents RowDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmbPistola As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblIdioma As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdES As System.Windows.Forms.Button
    Friend WithEvents cmdEN As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdLabelPrinter As System.Windows.Forms.Button
    Friend WithEvents cmdTPV As System.Windows.Forms.Button
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdTiquetPrinter As System.Windows.Forms.Button
    Friend WithEvents lblCajon As System.Windows.Forms.Label
    Friend WithEvents txtDrawerCodes As System.Windows.Forms.TextBox
    Friend WithEvents cmdTiquetFont As System.Windows.Forms.Button
    Friend WithEvents lblFuenteTiquet As System.Windows.Forms.Label
    Friend WithEvents cmdTestDrawer As System.Windows.Forms.Button
    Friend WithEvents lblCharMax As System.Windows.Forms.Label
    Friend WithEvents CharNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkRutaAlmacen As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbPaginacion As CALRODOR.CenteredComboBox
    Friend WithEvents lblNumReg As System.Windows.Forms.Label
    Friend WithEvents lblDefaultMeasure As System.Windows.Forms.Label
    Friend WithEvents cmbPeso As System.Windows.Forms.ComboBox
    Friend WithEvents PrintPreview As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents cmbPaginacion2 As CALRODOR.CenteredComboBox
    Friend WithEvents lblNumReg2 As System.Windows.Forms.Label
    Friend WithEvents txturiAPI As System.Windows.Forms.TextBox
    Friend WithEvents lbluriAPI As System.Windows.Forms.Label
    Friend WithEvents cmbCentro As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkPrintPurchase As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintSale As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
