<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlmacen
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlmacen))
        Me.TLP = New System.Windows.Forms.TableLayoutPanel()
        Me.TLPdgvStock = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdExportaExcel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNodoSel = New System.Windows.Forms.Label()
        Me.pb1 = New System.Windows.Forms.PictureBox()
        Me.dgvStock = New System.Windows.Forms.DataGridView()
        Me.UsrPaging1 = New CALRODOR.usrPaging()
        Me.tv = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TLPOptions = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdStockTotal = New System.Windows.Forms.Button()
        Me.cmdTraces = New System.Windows.Forms.Button()
        Me.cmdStock = New System.Windows.Forms.Button()
        Me.cmbWH = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdExpand = New System.Windows.Forms.Button()
        Me.cmdCollapse = New System.Windows.Forms.Button()
        Me.tmrTyping = New System.Windows.Forms.Timer(Me.components)
        Me.TLP.SuspendLayout()
        Me.TLPdgvStock.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.pb1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TLPOptions.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TLP
        '
        Me.TLP.ColumnCount = 2
        Me.TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TLP.Controls.Add(Me.TLPdgvStock, 1, 1)
        Me.TLP.Controls.Add(Me.tv, 0, 2)
        Me.TLP.Controls.Add(Me.TLPOptions, 1, 0)
        Me.TLP.Controls.Add(Me.cmbWH, 0, 0)
        Me.TLP.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLP.Location = New System.Drawing.Point(0, 0)
        Me.TLP.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLP.Name = "TLP"
        Me.TLP.RowCount = 3
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 64.0!))
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 64.0!))
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP.Size = New System.Drawing.Size(1339, 793)
        Me.TLP.TabIndex = 0
        '
        'TLPdgvStock
        '
        Me.TLPdgvStock.ColumnCount = 2
        Me.TLPdgvStock.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPdgvStock.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.TLPdgvStock.Controls.Add(Me.cmdExportaExcel, 1, 1)
        Me.TLPdgvStock.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.TLPdgvStock.Controls.Add(Me.dgvStock, 0, 2)
        Me.TLPdgvStock.Controls.Add(Me.UsrPaging1, 0, 1)
        Me.TLPdgvStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPdgvStock.Font = New System.Drawing.Font("Arial Narrow", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLPdgvStock.Location = New System.Drawing.Point(407, 70)
        Me.TLPdgvStock.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TLPdgvStock.Name = "TLPdgvStock"
        Me.TLPdgvStock.RowCount = 3
        Me.TLP.SetRowSpan(Me.TLPdgvStock, 2)
        Me.TLPdgvStock.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TLPdgvStock.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TLPdgvStock.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPdgvStock.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TLPdgvStock.Size = New System.Drawing.Size(926, 717)
        Me.TLPdgvStock.TabIndex = 6
        '
        'cmdExportaExcel
        '
        Me.cmdExportaExcel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdExportaExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdExportaExcel.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExportaExcel.Image = My.Resources.Resources.excel
        Me.cmdExportaExcel.Location = New System.Drawing.Point(840, 47)
        Me.cmdExportaExcel.Name = "cmdExportaExcel"
        Me.cmdExportaExcel.Size = New System.Drawing.Size(83, 66)
        Me.cmdExportaExcel.TabIndex = 18
        Me.cmdExportaExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdExportaExcel.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TLPdgvStock.SetColumnSpan(Me.TableLayoutPanel1, 2)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtSearch, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNodoSel, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pb1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 2)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(920, 40)
        Me.TableLayoutPanel1.TabIndex = 13
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(531, 3)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(386, 34)
        Me.txtSearch.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(465, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 40)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Filtra:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNodoSel
        '
        Me.lblNodoSel.AutoSize = True
        Me.lblNodoSel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNodoSel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblNodoSel.Location = New System.Drawing.Point(47, 0)
        Me.lblNodoSel.Name = "lblNodoSel"
        Me.lblNodoSel.Size = New System.Drawing.Size(385, 40)
        Me.lblNodoSel.TabIndex = 16
        Me.lblNodoSel.Text = "Label2"
        Me.lblNodoSel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pb1
        '
        Me.pb1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pb1.Location = New System.Drawing.Point(3, 2)
        Me.pb1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(38, 36)
        Me.pb1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb1.TabIndex = 17
        Me.pb1.TabStop = False
        '
        'dgvStock
        '
        Me.dgvStock.AllowUserToAddRows = False
        Me.dgvStock.AllowUserToDeleteRows = False
        Me.dgvStock.AllowUserToOrderColumns = True
        Me.dgvStock.AllowUserToResizeRows = False
        Me.dgvStock.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvStock.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TLPdgvStock.SetColumnSpan(Me.dgvStock, 2)
        Me.dgvStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvStock.Location = New System.Drawing.Point(3, 119)
        Me.dgvStock.MultiSelect = False
        Me.dgvStock.Name = "dgvStock"
        Me.dgvStock.ReadOnly = True
        Me.dgvStock.RowHeadersVisible = False
        Me.dgvStock.RowTemplate.Height = 24
        Me.dgvStock.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvStock.Size = New System.Drawing.Size(920, 595)
        Me.dgvStock.TabIndex = 0
        '
        'UsrPaging1
        '
        Me.UsrPaging1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrPaging1.Location = New System.Drawing.Point(4, 48)
        Me.UsrPaging1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UsrPaging1.Name = "UsrPaging1"
        Me.UsrPaging1.Size = New System.Drawing.Size(829, 64)
        Me.UsrPaging1.TabIndex = 4
        Me.UsrPaging1.TabStop = False
        '
        'tv
        '
        Me.tv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tv.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tv.ImageIndex = 0
        Me.tv.ImageList = Me.ImageList1
        Me.tv.Location = New System.Drawing.Point(9, 136)
        Me.tv.Margin = New System.Windows.Forms.Padding(9, 8, 9, 8)
        Me.tv.Name = "tv"
        Me.tv.SelectedImageIndex = 0
        Me.tv.Size = New System.Drawing.Size(383, 649)
        Me.tv.TabIndex = 0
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
        'TLPOptions
        '
        Me.TLPOptions.ColumnCount = 3
        Me.TLPOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TLPOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TLPOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TLPOptions.Controls.Add(Me.cmdStockTotal, 0, 0)
        Me.TLPOptions.Controls.Add(Me.cmdTraces, 2, 0)
        Me.TLPOptions.Controls.Add(Me.cmdStock, 1, 0)
        Me.TLPOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPOptions.Location = New System.Drawing.Point(404, 2)
        Me.TLPOptions.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLPOptions.Name = "TLPOptions"
        Me.TLPOptions.RowCount = 1
        Me.TLPOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPOptions.Size = New System.Drawing.Size(932, 60)
        Me.TLPOptions.TabIndex = 7
        '
        'cmdStockTotal
        '
        Me.cmdStockTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdStockTotal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStockTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStockTotal.Location = New System.Drawing.Point(3, 2)
        Me.cmdStockTotal.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdStockTotal.Name = "cmdStockTotal"
        Me.cmdStockTotal.Size = New System.Drawing.Size(304, 56)
        Me.cmdStockTotal.TabIndex = 2
        Me.cmdStockTotal.Text = "Stock"
        Me.cmdStockTotal.UseVisualStyleBackColor = True
        '
        'cmdTraces
        '
        Me.cmdTraces.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdTraces.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTraces.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTraces.Location = New System.Drawing.Point(623, 2)
        Me.cmdTraces.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdTraces.Name = "cmdTraces"
        Me.cmdTraces.Size = New System.Drawing.Size(306, 56)
        Me.cmdTraces.TabIndex = 1
        Me.cmdTraces.Text = "Trazas"
        Me.cmdTraces.UseVisualStyleBackColor = True
        '
        'cmdStock
        '
        Me.cmdStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdStock.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStock.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStock.Location = New System.Drawing.Point(313, 2)
        Me.cmdStock.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdStock.Name = "cmdStock"
        Me.cmdStock.Size = New System.Drawing.Size(304, 56)
        Me.cmdStock.TabIndex = 0
        Me.cmdStock.Text = "Stock por Lote"
        Me.cmdStock.UseVisualStyleBackColor = True
        '
        'cmbWH
        '
        Me.cmbWH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbWH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWH.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbWH.FormattingEnabled = True
        Me.cmbWH.Location = New System.Drawing.Point(3, 15)
        Me.cmbWH.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbWH.Name = "cmbWH"
        Me.cmbWH.Size = New System.Drawing.Size(395, 33)
        Me.cmbWH.TabIndex = 8
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.cmdExpand, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdCollapse, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 67)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(395, 58)
        Me.TableLayoutPanel2.TabIndex = 9
        '
        'cmdExpand
        '
        Me.cmdExpand.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdExpand.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdExpand.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExpand.Image = My.Resources.Resources.expand
        Me.cmdExpand.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdExpand.Location = New System.Drawing.Point(3, 3)
        Me.cmdExpand.Name = "cmdExpand"
        Me.cmdExpand.Size = New System.Drawing.Size(191, 52)
        Me.cmdExpand.TabIndex = 0
        Me.cmdExpand.Text = "Button1"
        Me.cmdExpand.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdExpand.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdExpand.UseVisualStyleBackColor = True
        '
        'cmdCollapse
        '
        Me.cmdCollapse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCollapse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCollapse.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCollapse.Image = My.Resources.Resources.collapse
        Me.cmdCollapse.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCollapse.Location = New System.Drawing.Point(200, 3)
        Me.cmdCollapse.Name = "cmdCollapse"
        Me.cmdCollapse.Size = New System.Drawing.Size(192, 52)
        Me.cmdCollapse.TabIndex = 1
        Me.cmdCollapse.Text = "Button2"
        Me.cmdCollapse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCollapse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCollapse.UseVisualStyleBackColor = True
        '
        'tmrTyping
        '
        Me.tmrTyping.Enabled = True
        Me.tmrTyping.Interval = 500
        '
        'frmAlmacen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1339, 793)
        Me.ControlBox = False
        Me.Controls.Add(Me.TLP)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmAlmacen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TLP.ResumeLayout(False)
        Me.TLPdgvStock.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.pb1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TLPOptions.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLP As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tv As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TLPdgvStock As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvStock As System.Windows.Forms.DataGridView
    Friend WithEvents UsrPaging1 As CALRODOR.usrPaging
    Friend WithEvents TLPOptions As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdTraces As System.Windows.Forms.Button
    Friend WithEvents cmdStock As System.Windows.Forms.Button
    Friend WithEvents cmbWH As System.Windows.Forms.ComboBox
    Friend WithEvents cmdStockTotal As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblNodoSel As System.Windows.Forms.Label
    Friend WithEvents pb1 As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdExpand As System.Windows.Forms.Button
    Friend WithEvents cmdCollapse As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents tmrTyping As System.Windows.Forms.Timer
    Friend WithEvents cmdExportaExcel As System.Windows.Forms.Button
End Class
