<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVisualizador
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdPDF = New System.Windows.Forms.Button()
        Me.cmdExcel = New System.Windows.Forms.Button()
        Me.txtBusqueda = New System.Windows.Forms.TextBox()
        Me.cmdMax = New System.Windows.Forms.Button()
        Me.dgvVisualizador = New System.Windows.Forms.DataGridView()
        Me.lblTexto = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdSeleccionar = New System.Windows.Forms.Button()
        Me.picSearch = New System.Windows.Forms.PictureBox()
        Me.cmdSelAll = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgvVisualizador, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cmdSelAll, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdPDF, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdExcel, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBusqueda, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdMax, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.dgvVisualizador, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTexto, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdClose, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdSeleccionar, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.picSearch, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 62.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1232, 958)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'cmdPDF
        '
        Me.cmdPDF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdPDF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPDF.Image = My.Resources.Resources.pdf
        Me.cmdPDF.Location = New System.Drawing.Point(1025, 4)
        Me.cmdPDF.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdPDF.Name = "cmdPDF"
        Me.cmdPDF.Size = New System.Drawing.Size(64, 62)
        Me.cmdPDF.TabIndex = 9
        Me.cmdPDF.TabStop = False
        Me.cmdPDF.UseVisualStyleBackColor = True
        '
        'cmdExcel
        '
        Me.cmdExcel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdExcel.Image = My.Resources.Resources.excel
        Me.cmdExcel.Location = New System.Drawing.Point(1095, 4)
        Me.cmdExcel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdExcel.Name = "cmdExcel"
        Me.cmdExcel.Size = New System.Drawing.Size(64, 62)
        Me.cmdExcel.TabIndex = 8
        Me.cmdExcel.TabStop = False
        Me.cmdExcel.UseVisualStyleBackColor = True
        '
        'txtBusqueda
        '
        Me.txtBusqueda.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBusqueda.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtBusqueda, 5)
        Me.txtBusqueda.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBusqueda.Location = New System.Drawing.Point(73, 75)
        Me.txtBusqueda.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtBusqueda.Name = "txtBusqueda"
        Me.txtBusqueda.Size = New System.Drawing.Size(1156, 39)
        Me.txtBusqueda.TabIndex = 0
        '
        'cmdMax
        '
        Me.cmdMax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdMax.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMax.Image = My.Resources.Resources.maximize
        Me.cmdMax.Location = New System.Drawing.Point(1165, 4)
        Me.cmdMax.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdMax.Name = "cmdMax"
        Me.cmdMax.Size = New System.Drawing.Size(64, 62)
        Me.cmdMax.TabIndex = 4
        Me.cmdMax.TabStop = False
        Me.cmdMax.UseVisualStyleBackColor = True
        '
        'dgvVisualizador
        '
        Me.dgvVisualizador.AllowUserToAddRows = False
        Me.dgvVisualizador.AllowUserToDeleteRows = False
        Me.dgvVisualizador.AllowUserToOrderColumns = True
        Me.dgvVisualizador.AllowUserToResizeRows = False
        Me.dgvVisualizador.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvVisualizador.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel1.SetColumnSpan(Me.dgvVisualizador, 6)
        Me.dgvVisualizador.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvVisualizador.Location = New System.Drawing.Point(3, 124)
        Me.dgvVisualizador.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dgvVisualizador.MultiSelect = False
        Me.dgvVisualizador.Name = "dgvVisualizador"
        Me.dgvVisualizador.ReadOnly = True
        Me.dgvVisualizador.RowHeadersVisible = False
        Me.dgvVisualizador.RowTemplate.Height = 24
        Me.dgvVisualizador.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvVisualizador.Size = New System.Drawing.Size(1226, 768)
        Me.dgvVisualizador.TabIndex = 1
        '
        'lblTexto
        '
        Me.lblTexto.AutoSize = True
        Me.lblTexto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTexto.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTexto.Location = New System.Drawing.Point(73, 0)
        Me.lblTexto.Name = "lblTexto"
        Me.lblTexto.Size = New System.Drawing.Size(760, 70)
        Me.lblTexto.TabIndex = 2
        Me.lblTexto.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Image = My.Resources.Resources.cancel
        Me.cmdClose.Location = New System.Drawing.Point(3, 4)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 62)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.TabStop = False
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdSeleccionar
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmdSeleccionar, 4)
        Me.cmdSeleccionar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdSeleccionar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSeleccionar.Image = My.Resources.Resources.ok
        Me.cmdSeleccionar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSeleccionar.Location = New System.Drawing.Point(73, 900)
        Me.cmdSeleccionar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdSeleccionar.Name = "cmdSeleccionar"
        Me.cmdSeleccionar.Size = New System.Drawing.Size(1086, 54)
        Me.cmdSeleccionar.TabIndex = 5
        Me.cmdSeleccionar.TabStop = False
        Me.cmdSeleccionar.Text = "Seleccionar"
        Me.cmdSeleccionar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSeleccionar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSeleccionar.UseVisualStyleBackColor = True
        '
        'picSearch
        '
        Me.picSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picSearch.Image = My.Resources.Resources.search_24
        Me.picSearch.Location = New System.Drawing.Point(3, 72)
        Me.picSearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.picSearch.Name = "picSearch"
        Me.picSearch.Size = New System.Drawing.Size(64, 46)
        Me.picSearch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picSearch.TabIndex = 7
        Me.picSearch.TabStop = False
        '
        'cmdSelAll
        '
        Me.cmdSelAll.AutoSize = True
        Me.cmdSelAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdSelAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelAll.Location = New System.Drawing.Point(839, 4)
        Me.cmdSelAll.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdSelAll.Name = "cmdSelAll"
        Me.cmdSelAll.Size = New System.Drawing.Size(180, 62)
        Me.cmdSelAll.TabIndex = 10
        Me.cmdSelAll.TabStop = False
        Me.cmdSelAll.Text = "Selecciona Todo"
        Me.cmdSelAll.UseVisualStyleBackColor = True
        '
        'frmVisualizador
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(1232, 958)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmVisualizador"
        Me.ShowInTaskbar = False
        Me.Text = "frmVisualizador"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.dgvVisualizador, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvVisualizador As System.Windows.Forms.DataGridView
    Friend WithEvents lblTexto As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdMax As System.Windows.Forms.Button
    Friend WithEvents cmdSeleccionar As System.Windows.Forms.Button
    Friend WithEvents txtBusqueda As System.Windows.Forms.TextBox
    Friend WithEvents picSearch As System.Windows.Forms.PictureBox
    Friend WithEvents cmdExcel As System.Windows.Forms.Button
    Friend WithEvents cmdPDF As System.Windows.Forms.Button
    Friend WithEvents cmdSelAll As System.Windows.Forms.Button
End Class
