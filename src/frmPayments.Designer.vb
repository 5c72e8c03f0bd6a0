<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPayments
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
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TLP1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TLPEdicion = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdDeshacer = New System.Windows.Forms.Button()
        Me.cmdCredito = New System.Windows.Forms.Button()
        Me.cmdTarjeta = New System.Windows.Forms.Button()
        Me.cmdComa = New System.Windows.Forms.Button()
        Me.cmdSigno = New System.Windows.Forms.Button()
        Me.cmd9 = New System.Windows.Forms.Button()
        Me.cmd8 = New System.Windows.Forms.Button()
        Me.cmd7 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCantidadPendiente = New System.Windows.Forms.Label()
        Me.lblPendiente = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblEntrega = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtEditor = New System.Windows.Forms.TextBox()
        Me.picEditor = New System.Windows.Forms.PictureBox()
        Me.lblCantidad = New System.Windows.Forms.Label()
        Me.cmd6 = New System.Windows.Forms.Button()
        Me.cmd5 = New System.Windows.Forms.Button()
        Me.cmd4 = New System.Windows.Forms.Button()
        Me.cmd3 = New System.Windows.Forms.Button()
        Me.cmd2 = New System.Windows.Forms.Button()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmdEfectivo = New System.Windows.Forms.Button()
        Me.dgvPayments = New System.Windows.Forms.DataGridView()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.tmrEdicion = New System.Windows.Forms.Timer(Me.components)
        Me.TLP1.SuspendLayout()
        Me.TLPEdicion.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPayments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TLP1
        '
        Me.TLP1.ColumnCount = 3
        Me.TLP1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLP1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 62.0!))
        Me.TLP1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLP1.Controls.Add(Me.TLPEdicion, 0, 0)
        Me.TLP1.Controls.Add(Me.dgvPayments, 0, 1)
        Me.TLP1.Controls.Add(Me.cmdOk, 2, 2)
        Me.TLP1.Controls.Add(Me.cmdCancel, 0, 2)
        Me.TLP1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLP1.Location = New System.Drawing.Point(0, 0)
        Me.TLP1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLP1.Name = "TLP1"
        Me.TLP1.Padding = New System.Windows.Forms.Padding(18, 16, 18, 16)
        Me.TLP1.RowCount = 3
        Me.TLP1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.TLP1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLP1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TLP1.Size = New System.Drawing.Size(1348, 949)
        Me.TLP1.TabIndex = 0
        '
        'TLPEdicion
        '
        Me.TLPEdicion.AutoSize = True
        Me.TLPEdicion.ColumnCount = 5
        Me.TLP1.SetColumnSpan(Me.TLPEdicion, 3)
        Me.TLPEdicion.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TLPEdicion.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TLPEdicion.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TLPEdicion.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TLPEdicion.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TLPEdicion.Controls.Add(Me.cmdDeshacer, 4, 0)
        Me.TLPEdicion.Controls.Add(Me.cmdCredito, 3, 2)
        Me.TLPEdicion.Controls.Add(Me.cmdTarjeta, 3, 1)
        Me.TLPEdicion.Controls.Add(Me.cmdComa, 2, 3)
        Me.TLPEdicion.Controls.Add(Me.cmdSigno, 0, 3)
        Me.TLPEdicion.Controls.Add(Me.cmd9, 2, 2)
        Me.TLPEdicion.Controls.Add(Me.cmd8, 1, 2)
        Me.TLPEdicion.Controls.Add(Me.cmd7, 0, 2)
        Me.TLPEdicion.Controls.Add(Me.TableLayoutPanel4, 3, 3)
        Me.TLPEdicion.Controls.Add(Me.cmd6, 2, 1)
        Me.TLPEdicion.Controls.Add(Me.cmd5, 1, 1)
        Me.TLPEdicion.Controls.Add(Me.cmd4, 0, 1)
        Me.TLPEdicion.Controls.Add(Me.cmd3, 2, 0)
        Me.TLPEdicion.Controls.Add(Me.cmd2, 1, 0)
        Me.TLPEdicion.Controls.Add(Me.cmd1, 0, 0)
        Me.TLPEdicion.Controls.Add(Me.cmd0, 1, 3)
        Me.TLPEdicion.Controls.Add(Me.cmdEfectivo, 3, 0)
        Me.TLPEdicion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPEdicion.Location = New System.Drawing.Point(21, 18)
        Me.TLPEdicion.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLPEdicion.Name = "TLPEdicion"
        Me.TLPEdicion.RowCount = 4
        Me.TLPEdicion.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPEdicion.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPEdicion.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPEdicion.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPEdicion.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TLPEdicion.Size = New System.Drawing.Size(1306, 578)
        Me.TLPEdicion.TabIndex = 7
        '
        'cmdDeshacer
        '
        Me.cmdDeshacer.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.cmdDeshacer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdDeshacer.FlatAppearance.BorderSize = 0
        Me.cmdDeshacer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDeshacer.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeshacer.ForeColor = System.Drawing.Color.Crimson
        Me.cmdDeshacer.Image = My.Resources.Resources.undo
        Me.cmdDeshacer.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDeshacer.Location = New System.Drawing.Point(1069, 24)
        Me.cmdDeshacer.Margin = New System.Windows.Forms.Padding(27, 24, 27, 24)
        Me.cmdDeshacer.Name = "cmdDeshacer"
        Me.TLPEdicion.SetRowSpan(Me.cmdDeshacer, 3)
        Me.cmdDeshacer.Size = New System.Drawing.Size(210, 384)
        Me.cmdDeshacer.TabIndex = 15
        Me.cmdDeshacer.Text = "Deshacer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Ctrl + D]"
        Me.cmdDeshacer.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdDeshacer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdDeshacer.UseVisualStyleBackColor = False
        '
        'cmdCredito
        '
        Me.cmdCredito.BackColor = System.Drawing.Color.NavajoWhite
        Me.cmdCredito.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCredito.FlatAppearance.BorderSize = 0
        Me.cmdCredito.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCredito.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCredito.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdCredito.Image = My.Resources.Resources.timeline
        Me.cmdCredito.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCredito.Location = New System.Drawing.Point(588, 290)
        Me.cmdCredito.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdCredito.Name = "cmdCredito"
        Me.cmdCredito.Size = New System.Drawing.Size(451, 140)
        Me.cmdCredito.TabIndex = 14
        Me.cmdCredito.TabStop = False
        Me.cmdCredito.Text = "Crédito"
        Me.cmdCredito.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCredito.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCredito.UseVisualStyleBackColor = False
        '
        'cmdTarjeta
        '
        Me.cmdTarjeta.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdTarjeta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdTarjeta.FlatAppearance.BorderSize = 0
        Me.cmdTarjeta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTarjeta.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTarjeta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdTarjeta.Image = My.Resources.Resources.credit_card
        Me.cmdTarjeta.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTarjeta.Location = New System.Drawing.Point(588, 146)
        Me.cmdTarjeta.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdTarjeta.Name = "cmdTarjeta"
        Me.cmdTarjeta.Size = New System.Drawing.Size(451, 140)
        Me.cmdTarjeta.TabIndex = 13
        Me.cmdTarjeta.TabStop = False
        Me.cmdTarjeta.Text = "Tarjeta"
        Me.cmdTarjeta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTarjeta.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdTarjeta.UseVisualStyleBackColor = False
        '
        'cmdComa
        '
        Me.cmdComa.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdComa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdComa.FlatAppearance.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmdComa.FlatAppearance.BorderSize = 0
        Me.cmdComa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdComa.Font = New System.Drawing.Font("Segoe UI", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdComa.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdComa.Location = New System.Drawing.Point(391, 433)
        Me.cmdComa.Margin = New System.Windows.Forms.Padding(1)
        Me.cmdComa.Name = "cmdComa"
        Me.cmdComa.Size = New System.Drawing.Size(193, 144)
        Me.cmdComa.TabIndex = 11
        Me.cmdComa.TabStop = False
        Me.cmdComa.Text = ","
        Me.cmdComa.UseVisualStyleBackColor = False
        '
        'cmdSigno
        '
        Me.cmdSigno.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdSigno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdSigno.FlatAppearance.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmdSigno.FlatAppearance.BorderSize = 0
        Me.cmdSigno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSigno.Font = New System.Drawing.Font("Segoe UI", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSigno.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdSigno.Location = New System.Drawing.Point(1, 433)
        Me.cmdSigno.Margin = New System.Windows.Forms.Padding(1)
        Me.cmdSigno.Name = "cmdSigno"
        Me.cmdSigno.Size = New System.Drawing.Size(193, 144)
        Me.cmdSigno.TabIndex = 10
        Me.cmdSigno.TabStop = False
        Me.cmdSigno.Text = "+/-"
        Me.cmdSigno.UseVisualStyleBackColor = False
        Me.cmdSigno.Visible = False
        '
        'cmd9
        '
        Me.cmd9.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmd9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd9.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd9.FlatAppearance.BorderSize = 0
        Me.cmd9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd9.Font = New System.Drawing.Font("Segoe UI", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd9.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd9.Location = New System.Drawing.Point(391, 289)
        Me.cmd9.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd9.Name = "cmd9"
        Me.cmd9.Size = New System.Drawing.Size(193, 142)
        Me.cmd9.TabIndex = 8
        Me.cmd9.TabStop = False
        Me.cmd9.Text = "9"
        Me.cmd9.UseVisualStyleBackColor = False
        '
        'cmd8
        '
        Me.cmd8.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmd8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd8.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd8.FlatAppearance.BorderSize = 0
        Me.cmd8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd8.Font = New System.Drawing.Font("Segoe UI", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd8.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd8.Location = New System.Drawing.Point(196, 289)
        Me.cmd8.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd8.Name = "cmd8"
        Me.cmd8.Size = New System.Drawing.Size(193, 142)
        Me.cmd8.TabIndex = 7
        Me.cmd8.TabStop = False
        Me.cmd8.Text = "8"
        Me.cmd8.UseVisualStyleBackColor = False
        '
        'cmd7
        '
        Me.cmd7.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmd7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd7.FlatAppearance.BorderSize = 0
        Me.cmd7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd7.Font = New System.Drawing.Font("Segoe UI", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd7.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd7.Location = New System.Drawing.Point(1, 289)
        Me.cmd7.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd7.Name = "cmd7"
        Me.cmd7.Size = New System.Drawing.Size(193, 142)
        Me.cmd7.TabIndex = 6
        Me.cmd7.TabStop = False
        Me.cmd7.Text = "7"
        Me.cmd7.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TLPEdicion.SetColumnSpan(Me.TableLayoutPanel4, 2)
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 62.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.lblCantidadPendiente, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lblPendiente, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.PictureBox2, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lblEntrega, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblTotal, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtEditor, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.picEditor, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblCantidad, 2, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(588, 434)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(715, 142)
        Me.TableLayoutPanel4.TabIndex = 9
        '
        'lblCantidadPendiente
        '
        Me.lblCantidadPendiente.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCantidadPendiente.AutoSize = True
        Me.lblCantidadPendiente.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblCantidadPendiente.ForeColor = System.Drawing.Color.DimGray
        Me.lblCantidadPendiente.Location = New System.Drawing.Point(276, 97)
        Me.lblCantidadPendiente.Name = "lblCantidadPendiente"
        Me.lblCantidadPendiente.Size = New System.Drawing.Size(436, 41)
        Me.lblCantidadPendiente.TabIndex = 18
        '
        'lblPendiente
        '
        Me.lblPendiente.AutoSize = True
        Me.lblPendiente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPendiente.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPendiente.ForeColor = System.Drawing.Color.DimGray
        Me.lblPendiente.Location = New System.Drawing.Point(65, 94)
        Me.lblPendiente.Name = "lblPendiente"
        Me.lblPendiente.Size = New System.Drawing.Size(205, 48)
        Me.lblPendiente.TabIndex = 17
        Me.lblPendiente.Text = "PENDIENTE:"
        Me.lblPendiente.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox2
        '
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Image = My.Resources.Resources.advice
        Me.PictureBox2.Location = New System.Drawing.Point(3, 96)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(56, 44)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 16
        Me.PictureBox2.TabStop = False
        '
        'lblEntrega
        '
        Me.lblEntrega.AutoSize = True
        Me.lblEntrega.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEntrega.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntrega.ForeColor = System.Drawing.Color.DimGray
        Me.lblEntrega.Location = New System.Drawing.Point(65, 47)
        Me.lblEntrega.Name = "lblEntrega"
        Me.lblEntrega.Size = New System.Drawing.Size(205, 47)
        Me.lblEntrega.TabIndex = 15
        Me.lblEntrega.Text = "ENTREGADO:"
        Me.lblEntrega.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotal.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.DimGray
        Me.lblTotal.Location = New System.Drawing.Point(65, 0)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(205, 47)
        Me.lblTotal.TabIndex = 14
        Me.lblTotal.Text = "TOTAL A PAGAR:"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = My.Resources.Resources.coins
        Me.PictureBox1.Location = New System.Drawing.Point(3, 2)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 43)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'txtEditor
        '
        Me.txtEditor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEditor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEditor.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtEditor.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEditor.Location = New System.Drawing.Point(276, 50)
        Me.txtEditor.MaxLength = 10
        Me.txtEditor.Name = "txtEditor"
        Me.txtEditor.ReadOnly = True
        Me.txtEditor.Size = New System.Drawing.Size(436, 40)
        Me.txtEditor.TabIndex = 10
        Me.txtEditor.TabStop = False
        '
        'picEditor
        '
        Me.picEditor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picEditor.Image = My.Resources.Resources.pencil
        Me.picEditor.Location = New System.Drawing.Point(3, 49)
        Me.picEditor.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.picEditor.Name = "picEditor"
        Me.picEditor.Size = New System.Drawing.Size(56, 43)
        Me.picEditor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picEditor.TabIndex = 11
        Me.picEditor.TabStop = False
        '
        'lblCantidad
        '
        Me.lblCantidad.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCantidad.AutoSize = True
        Me.lblCantidad.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblCantidad.ForeColor = System.Drawing.Color.DimGray
        Me.lblCantidad.Location = New System.Drawing.Point(276, 3)
        Me.lblCantidad.Name = "lblCantidad"
        Me.lblCantidad.Size = New System.Drawing.Size(436, 41)
        Me.lblCantidad.TabIndex = 13
        '
        'cmd6
        '
        Me.cmd6.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmd6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd6.FlatAppearance.BorderSize = 0
        Me.cmd6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd6.Font = New System.Drawing.Font("Segoe UI", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd6.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd6.Location = New System.Drawing.Point(391, 145)
        Me.cmd6.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(193, 142)
        Me.cmd6.TabIndex = 5
        Me.cmd6.TabStop = False
        Me.cmd6.Text = "6"
        Me.cmd6.UseVisualStyleBackColor = False
        '
        'cmd5
        '
        Me.cmd5.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmd5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd5.FlatAppearance.BorderSize = 0
        Me.cmd5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd5.Font = New System.Drawing.Font("Segoe UI", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd5.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd5.Location = New System.Drawing.Point(196, 145)
        Me.cmd5.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(193, 142)
        Me.cmd5.TabIndex = 4
        Me.cmd5.TabStop = False
        Me.cmd5.Text = "5"
        Me.cmd5.UseVisualStyleBackColor = False
        '
        'cmd4
        '
        Me.cmd4.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmd4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd4.FlatAppearance.BorderSize = 0
        Me.cmd4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd4.Font = New System.Drawing.Font("Segoe UI", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd4.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd4.Location = New System.Drawing.Point(1, 145)
        Me.cmd4.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(193, 142)
        Me.cmd4.TabIndex = 3
        Me.cmd4.TabStop = False
        Me.cmd4.Text = "4"
        Me.cmd4.UseVisualStyleBackColor = False
        '
        'cmd3
        '
        Me.cmd3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmd3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd3.FlatAppearance.BorderSize = 0
        Me.cmd3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd3.Font = New System.Drawing.Font("Segoe UI", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd3.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd3.Location = New System.Drawing.Point(391, 1)
        Me.cmd3.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(193, 142)
        Me.cmd3.TabIndex = 2
        Me.cmd3.TabStop = False
        Me.cmd3.Text = "3"
        Me.cmd3.UseVisualStyleBackColor = False
        '
        'cmd2
        '
        Me.cmd2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmd2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd2.FlatAppearance.BorderSize = 0
        Me.cmd2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd2.Font = New System.Drawing.Font("Segoe UI", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd2.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd2.Location = New System.Drawing.Point(196, 1)
        Me.cmd2.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(193, 142)
        Me.cmd2.TabIndex = 1
        Me.cmd2.TabStop = False
        Me.cmd2.Text = "2"
        Me.cmd2.UseVisualStyleBackColor = False
        '
        'cmd1
        '
        Me.cmd1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmd1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd1.FlatAppearance.BorderSize = 0
        Me.cmd1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd1.Font = New System.Drawing.Font("Segoe UI", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd1.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd1.Location = New System.Drawing.Point(1, 1)
        Me.cmd1.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(193, 142)
        Me.cmd1.TabIndex = 0
        Me.cmd1.TabStop = False
        Me.cmd1.Text = "1"
        Me.cmd1.UseVisualStyleBackColor = False
        '
        'cmd0
        '
        Me.cmd0.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmd0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd0.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.cmd0.FlatAppearance.BorderSize = 0
        Me.cmd0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd0.Font = New System.Drawing.Font("Segoe UI", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd0.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd0.Location = New System.Drawing.Point(196, 433)
        Me.cmd0.Margin = New System.Windows.Forms.Padding(1)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(193, 144)
        Me.cmd0.TabIndex = 9
        Me.cmd0.TabStop = False
        Me.cmd0.Text = "0"
        Me.cmd0.UseVisualStyleBackColor = False
        '
        'cmdEfectivo
        '
        Me.cmdEfectivo.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdEfectivo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdEfectivo.FlatAppearance.BorderSize = 0
        Me.cmdEfectivo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEfectivo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEfectivo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cmdEfectivo.Image = My.Resources.Resources.payment
        Me.cmdEfectivo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEfectivo.Location = New System.Drawing.Point(588, 2)
        Me.cmdEfectivo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdEfectivo.Name = "cmdEfectivo"
        Me.cmdEfectivo.Size = New System.Drawing.Size(451, 140)
        Me.cmdEfectivo.TabIndex = 12
        Me.cmdEfectivo.TabStop = False
        Me.cmdEfectivo.Text = "Efectivo"
        Me.cmdEfectivo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEfectivo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEfectivo.UseVisualStyleBackColor = False
        '
        'dgvPayments
        '
        Me.dgvPayments.AllowUserToAddRows = False
        Me.dgvPayments.AllowUserToDeleteRows = False
        Me.dgvPayments.AllowUserToResizeColumns = False
        Me.dgvPayments.AllowUserToResizeRows = False
        Me.dgvPayments.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvPayments.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvPayments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TLP1.SetColumnSpan(Me.dgvPayments, 3)
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPayments.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgvPayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPayments.Location = New System.Drawing.Point(21, 600)
        Me.dgvPayments.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvPayments.MultiSelect = False
        Me.dgvPayments.Name = "dgvPayments"
        Me.dgvPayments.ReadOnly = True
        Me.dgvPayments.RowHeadersVisible = False
        Me.dgvPayments.RowTemplate.Height = 28
        Me.dgvPayments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPayments.Size = New System.Drawing.Size(1306, 190)
        Me.dgvPayments.TabIndex = 3
        Me.dgvPayments.TabStop = False
        '
        'cmdOk
        '
        Me.cmdOk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOk.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOk.ForeColor = System.Drawing.Color.DimGray
        Me.cmdOk.Image = My.Resources.Resources.ok_64
        Me.cmdOk.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdOk.Location = New System.Drawing.Point(708, 794)
        Me.cmdOk.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(619, 137)
        Me.cmdOk.TabIndex = 1
        Me.cmdOk.Text = "Imprimir Tiquet"
        Me.cmdOk.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdOk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.DimGray
        Me.cmdCancel.Image = My.Resources.Resources.cancel_64
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancel.Location = New System.Drawing.Point(21, 794)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(619, 137)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "Cancelar"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'tmrEdicion
        '
        Me.tmrEdicion.Interval = 300
        '
        'frmPayments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(1348, 949)
        Me.Controls.Add(Me.TLP1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmPayments"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   c   "
        Me.TLP1.ResumeLayout(False)
        Me.TLP1.PerformLayout()
        Me.TLPEdicion.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLP1 As TableLayoutPanel
    Friend WithEvents cmdOk As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents dgvPayments As DataGridView
    Friend WithEvents TLPEdicion As TableLayoutPanel
    Friend WithEvents cmdCredito As Button
    Friend WithEvents cmdTarjeta As Button
    Friend WithEvents cmdComa As Button
    Friend WithEvents cmdSigno As Button
    Friend WithEvents cmd9 As Button
    Friend WithEvents cmd8 As Button
    Friend WithEvents cmd7 As Button
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents txtEditor As TextBox
    Friend WithEvents picEditor As PictureBox
    Friend WithEvents cmd6 As Button
    Friend WithEvents cmd5 As Button
    Friend WithEvents cmd4 As Button
    Friend WithEvents cmd3 As Button
    Friend WithEvents cmd2 As Button
    Friend WithEvents cmd1 As Button
    Friend WithEvents cmd0 As Button
    Friend WithEvents cmdEfectivo As Button
    Friend WithEvents tmrEdicion As Timer
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lblCantidad As Label
    Friend WithEvents lblEntrega As Label
    Friend WithEvents lblTotal As Label
    Friend WithEvents lblPendiente As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents lblCantidadPendiente As Label
    Friend WithEvents cmdDeshacer As Button
End Class
