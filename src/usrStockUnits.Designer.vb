<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrStockUnits
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Stock = New System.Windows.Forms.NumericUpDown()
        Me.lblStock = New System.Windows.Forms.Label()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        Me.Units = New System.Windows.Forms.NumericUpDown()
        Me.lblUnits = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.Stock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Units, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Stock, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStock, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTipo, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Units, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUnits, 4, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(400, 54)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Stock
        '
        Me.Stock.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Stock.Location = New System.Drawing.Point(3, 13)
        Me.Stock.Maximum = New Decimal(New Integer() {1215752191, 23, 0, 0})
        Me.Stock.Name = "Stock"
        Me.Stock.Size = New System.Drawing.Size(150, 26)
        Me.Stock.TabIndex = 0
        '
        'lblStock
        '
        Me.lblStock.AutoSize = True
        Me.lblStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStock.Location = New System.Drawing.Point(159, 0)
        Me.lblStock.Name = "lblStock"
        Me.lblStock.Size = New System.Drawing.Size(18, 54)
        Me.lblStock.TabIndex = 1
        Me.lblStock.Text = "u"
        Me.lblStock.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbTipo
        '
        Me.cmbTipo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Enabled = False
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Location = New System.Drawing.Point(183, 13)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(60, 28)
        Me.cmbTipo.TabIndex = 2
        Me.cmbTipo.Visible = False
        '
        'Units
        '
        Me.Units.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Units.Location = New System.Drawing.Point(219, 13)
        Me.Units.Maximum = New Decimal(New Integer() {1215752191, 23, 0, 0})
        Me.Units.Name = "Units"
        Me.Units.Size = New System.Drawing.Size(150, 26)
        Me.Units.TabIndex = 3
        '
        'lblUnits
        '
        Me.lblUnits.AutoSize = True
        Me.lblUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUnits.Location = New System.Drawing.Point(375, 0)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(18, 54)
        Me.lblUnits.TabIndex = 4
        Me.lblUnits.Text = "u"
        Me.lblUnits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'usrStockUnits
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "usrStockUnits"
        Me.Size = New System.Drawing.Size(400, 54)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.Stock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Units, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Stock As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblStock As System.Windows.Forms.Label
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents Units As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblUnits As System.Windows.Forms.Label

End Class
