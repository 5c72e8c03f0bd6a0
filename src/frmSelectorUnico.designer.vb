<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectorUnico
    Inherits System.Windows.Forms.Form

    'Form invalida a Dispose para limpiar la lista de componentes.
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
        Me.components = New System.ComponentModel.Container()
        Me.TLPMENU = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOpen = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TLPdgv = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvSelector = New System.Windows.Forms.DataGridView()
        Me.UsrPaging1 = New CALRODOR.usrPaging()
        Me.tmrTyping = New System.Windows.Forms.Timer(Me.components)
        Me.TLPMENU.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TLPdgv.SuspendLayout()
        CType(Me.dgvSelector, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TLPMENU
        '
        Me.TLPMENU.ColumnCount = 7
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TLPMENU.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TLPMENU.Controls.Add(Me.cmdRefresh, 0, 1)
        Me.TLPMENU.Controls.Add(Me.cmdDel, 4, 0)
        Me.TLPMENU.Controls.Add(Me.cmdNew, 3, 0)
        Me.TLPMENU.Controls.Add(Me.cmdCancel, 6, 0)
        Me.TLPMENU.Controls.Add(Me.cmdOpen, 5, 0)
        Me.TLPMENU.Controls.Add(Me.txtSearch, 1, 1)
        Me.TLPMENU.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TLPMENU.Controls.Add(Me.Label1, 1, 0)
        Me.TLPMENU.Dock = System.Windows.Forms.DockStyle.Top
        Me.TLPMENU.Location = New System.Drawing.Point(0, 0)
        Me.TLPMENU.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLPMENU.Name = "TLPMENU"
        Me.TLPMENU.RowCount = 2
        Me.TLPMENU.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPMENU.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPMENU.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TLPMENU.Size = New System.Drawing.Size(1677, 185)
        Me.TLPMENU.TabIndex = 2
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRefresh.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.Image = My.Resources.Resources.refresh_arrows
        Me.cmdRefresh.Location = New System.Drawing.Point(8, 80)
        Me.cmdRefresh.Margin = New System.Windows.Forms.Padding(8)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(64, 97)
        Me.cmdRefresh.TabIndex = 10
        Me.cmdRefresh.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdDel.Enabled = False
        Me.cmdDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDel.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDel.Image = My.Resources.Resources.workorder_del
        Me.cmdDel.Location = New System.Drawing.Point(1080, 2)
        Me.cmdDel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdDel.Name = "cmdDel"
        Me.TLPMENU.SetRowSpan(Me.cmdDel, 2)
        Me.cmdDel.Size = New System.Drawing.Size(193, 181)
        Me.cmdDel.TabIndex = 9
        Me.cmdDel.Text = "ELIMINAR"
        Me.cmdDel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmdNew
        '
        Me.cmdNew.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNew.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNew.Image = My.Resources.Resources.workorder_new
        Me.cmdNew.Location = New System.Drawing.Point(881, 2)
        Me.cmdNew.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdNew.Name = "cmdNew"
        Me.TLPMENU.SetRowSpan(Me.cmdNew, 2)
        Me.cmdNew.Size = New System.Drawing.Size(193, 181)
        Me.cmdNew.TabIndex = 8
        Me.cmdNew.Text = "NUEVO"
        Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdNew.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.workorder_no
        Me.cmdCancel.Location = New System.Drawing.Point(1478, 2)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdCancel.Name = "cmdCancel"
        Me.TLPMENU.SetRowSpan(Me.cmdCancel, 2)
        Me.cmdCancel.Size = New System.Drawing.Size(196, 181)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "CANCELAR"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOpen
        '
        Me.cmdOpen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdOpen.Enabled = False
        Me.cmdOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOpen.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOpen.Image = My.Resources.Resources.workorder_edit
        Me.cmdOpen.Location = New System.Drawing.Point(1279, 2)
        Me.cmdOpen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdOpen.Name = "cmdOpen"
        Me.TLPMENU.SetRowSpan(Me.cmdOpen, 2)
        Me.cmdOpen.Size = New System.Drawing.Size(193, 181)
        Me.cmdOpen.TabIndex = 2
        Me.cmdOpen.Text = "SELECCIONAR"
        Me.cmdOpen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdOpen.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPMENU.SetColumnSpan(Me.txtSearch, 2)
        Me.txtSearch.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(83, 106)
        Me.txtSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(792, 45)
        Me.txtSearch.TabIndex = 4
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.workorder_search
        Me.PictureBox1.Location = New System.Drawing.Point(3, 4)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(83, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(393, 72)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Búsqueda:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TLPdgv
        '
        Me.TLPdgv.ColumnCount = 1
        Me.TLPdgv.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPdgv.Controls.Add(Me.dgvSelector, 0, 1)
        Me.TLPdgv.Controls.Add(Me.UsrPaging1, 0, 0)
        Me.TLPdgv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPdgv.Font = New System.Drawing.Font("Arial Narrow", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLPdgv.Location = New System.Drawing.Point(0, 185)
        Me.TLPdgv.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TLPdgv.Name = "TLPdgv"
        Me.TLPdgv.RowCount = 2
        Me.TLPdgv.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TLPdgv.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPdgv.Size = New System.Drawing.Size(1677, 836)
        Me.TLPdgv.TabIndex = 3
        '
        'dgvSelector
        '
        Me.dgvSelector.AllowUserToAddRows = False
        Me.dgvSelector.AllowUserToDeleteRows = False
        Me.dgvSelector.AllowUserToOrderColumns = True
        Me.dgvSelector.AllowUserToResizeRows = False
        Me.dgvSelector.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvSelector.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSelector.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSelector.Location = New System.Drawing.Point(3, 92)
        Me.dgvSelector.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dgvSelector.MultiSelect = False
        Me.dgvSelector.Name = "dgvSelector"
        Me.dgvSelector.ReadOnly = True
        Me.dgvSelector.RowHeadersVisible = False
        Me.dgvSelector.RowTemplate.Height = 24
        Me.dgvSelector.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSelector.Size = New System.Drawing.Size(1671, 740)
        Me.dgvSelector.TabIndex = 3
        '
        'UsrPaging1
        '
        Me.UsrPaging1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrPaging1.Location = New System.Drawing.Point(4, 5)
        Me.UsrPaging1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UsrPaging1.Name = "UsrPaging1"
        Me.UsrPaging1.Size = New System.Drawing.Size(1669, 78)
        Me.UsrPaging1.TabIndex = 4
        '
        'tmrTyping
        '
        Me.tmrTyping.Enabled = True
        Me.tmrTyping.Interval = 500
        '
        'frmSelectorUnico
        '
        Me.AcceptButton = Me.cmdOpen
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(1677, 1021)
        Me.ControlBox = False
        Me.Controls.Add(Me.TLPdgv)
        Me.Controls.Add(Me.TLPMENU)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectorUnico"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TLPMENU.ResumeLayout(False)
        Me.TLPMENU.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TLPdgv.ResumeLayout(False)
        CType(Me.dgvSelector, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLPMENU As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdOpen As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents TLPdgv As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvSelector As System.Windows.Forms.DataGridView
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents UsrPaging1 As CALRODOR.usrPaging
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents tmrTyping As Timer
    Friend WithEvents cmdRefresh As Button
End Class
