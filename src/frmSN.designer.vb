<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSN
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
        Me.TLPMENU = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTrace = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.txtSerial = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.TLPdgv = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvSN = New System.Windows.Forms.DataGridView()
        Me.UsrPaging1 = New CALRODOR.usrPaging()
        Me.TLPMENU.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TLPdgv.SuspendLayout()
        CType(Me.dgvSN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TLPMENU
        '
        Me.TLPMENU.ColumnCount = 6
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TLPMENU.Controls.Add(Me.lblTrace, 0, 0)
        Me.TLPMENU.Controls.Add(Me.Label2, 0, 2)
        Me.TLPMENU.Controls.Add(Me.cmdDel, 3, 0)
        Me.TLPMENU.Controls.Add(Me.cmdNew, 2, 0)
        Me.TLPMENU.Controls.Add(Me.cmdCancel, 5, 0)
        Me.TLPMENU.Controls.Add(Me.txtSerial, 1, 1)
        Me.TLPMENU.Controls.Add(Me.Label1, 0, 1)
        Me.TLPMENU.Controls.Add(Me.NumericUpDown1, 1, 2)
        Me.TLPMENU.Dock = System.Windows.Forms.DockStyle.Top
        Me.TLPMENU.Location = New System.Drawing.Point(0, 0)
        Me.TLPMENU.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLPMENU.Name = "TLPMENU"
        Me.TLPMENU.RowCount = 3
        Me.TLPMENU.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TLPMENU.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TLPMENU.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TLPMENU.Size = New System.Drawing.Size(1269, 185)
        Me.TLPMENU.TabIndex = 3
        '
        'lblTrace
        '
        Me.lblTrace.AutoSize = True
        Me.TLPMENU.SetColumnSpan(Me.lblTrace, 2)
        Me.lblTrace.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTrace.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrace.Location = New System.Drawing.Point(3, 0)
        Me.lblTrace.Name = "lblTrace"
        Me.lblTrace.Size = New System.Drawing.Size(526, 74)
        Me.lblTrace.TabIndex = 12
        Me.lblTrace.Text = "-"
        Me.lblTrace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 129)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(159, 56)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Cantidad (xx):"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDel
        '
        Me.cmdDel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdDel.Enabled = False
        Me.cmdDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDel.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.cmdDel.Image = Global.CALRODOR.My.Resources.Resources.workorder_del
        Me.cmdDel.Location = New System.Drawing.Point(719, 2)
        Me.cmdDel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdDel.Name = "cmdDel"
        Me.TLPMENU.SetRowSpan(Me.cmdDel, 3)
        Me.cmdDel.Size = New System.Drawing.Size(178, 181)
        Me.cmdDel.TabIndex = 9
        Me.cmdDel.TabStop = False
        Me.cmdDel.Text = "ELIMINAR"
        Me.cmdDel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmdNew
        '
        Me.cmdNew.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNew.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.cmdNew.Image = Global.CALRODOR.My.Resources.Resources.workorder_new
        Me.cmdNew.Location = New System.Drawing.Point(535, 2)
        Me.cmdNew.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdNew.Name = "cmdNew"
        Me.TLPMENU.SetRowSpan(Me.cmdNew, 3)
        Me.cmdNew.Size = New System.Drawing.Size(178, 181)
        Me.cmdNew.TabIndex = 8
        Me.cmdNew.TabStop = False
        Me.cmdNew.Text = "AÑADIR"
        Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdNew.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.cmdCancel.Image = Global.CALRODOR.My.Resources.Resources.door
        Me.cmdCancel.Location = New System.Drawing.Point(1087, 2)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdCancel.Name = "cmdCancel"
        Me.TLPMENU.SetRowSpan(Me.cmdCancel, 3)
        Me.cmdCancel.Size = New System.Drawing.Size(179, 181)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.TabStop = False
        Me.cmdCancel.Text = "CERRAR"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'txtSerial
        '
        Me.txtSerial.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSerial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSerial.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerial.Location = New System.Drawing.Point(168, 79)
        Me.txtSerial.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSerial.Name = "txtSerial"
        Me.txtSerial.Size = New System.Drawing.Size(361, 44)
        Me.txtSerial.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(159, 55)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Nº de serie:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(168, 135)
        Me.NumericUpDown1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(361, 44)
        Me.NumericUpDown1.TabIndex = 1
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TLPdgv
        '
        Me.TLPdgv.ColumnCount = 1
        Me.TLPdgv.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPdgv.Controls.Add(Me.dgvSN, 0, 1)
        Me.TLPdgv.Controls.Add(Me.UsrPaging1, 0, 0)
        Me.TLPdgv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPdgv.Font = New System.Drawing.Font("Arial Narrow", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLPdgv.Location = New System.Drawing.Point(0, 185)
        Me.TLPdgv.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TLPdgv.Name = "TLPdgv"
        Me.TLPdgv.RowCount = 2
        Me.TLPdgv.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TLPdgv.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPdgv.Size = New System.Drawing.Size(1269, 689)
        Me.TLPdgv.TabIndex = 4
        '
        'dgvSN
        '
        Me.dgvSN.AllowUserToAddRows = False
        Me.dgvSN.AllowUserToDeleteRows = False
        Me.dgvSN.AllowUserToOrderColumns = True
        Me.dgvSN.AllowUserToResizeRows = False
        Me.dgvSN.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvSN.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSN.Location = New System.Drawing.Point(3, 92)
        Me.dgvSN.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dgvSN.MultiSelect = False
        Me.dgvSN.Name = "dgvSN"
        Me.dgvSN.ReadOnly = True
        Me.dgvSN.RowHeadersVisible = False
        Me.dgvSN.RowTemplate.Height = 24
        Me.dgvSN.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSN.Size = New System.Drawing.Size(1263, 593)
        Me.dgvSN.TabIndex = 3
        Me.dgvSN.TabStop = False
        '
        'UsrPaging1
        '
        Me.UsrPaging1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrPaging1.Location = New System.Drawing.Point(4, 5)
        Me.UsrPaging1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UsrPaging1.Name = "UsrPaging1"
        Me.UsrPaging1.Size = New System.Drawing.Size(1261, 78)
        Me.UsrPaging1.TabIndex = 4
        Me.UsrPaging1.TabStop = False
        '
        'frmSN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(1269, 874)
        Me.ControlBox = False
        Me.Controls.Add(Me.TLPdgv)
        Me.Controls.Add(Me.TLPMENU)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmSN"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmSN"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TLPMENU.ResumeLayout(False)
        Me.TLPMENU.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TLPdgv.ResumeLayout(False)
        CType(Me.dgvSN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLPMENU As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As Label
    Friend WithEvents TLPdgv As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvSN As System.Windows.Forms.DataGridView
    Friend WithEvents UsrPaging1 As CALRODOR.usrPaging
    Friend WithEvents Label2 As Label
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents lblTrace As Label
    Friend WithEvents txtSerial As TextBox
End Class
