<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectorMultiple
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
        Me.TLPMENU = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TLPSelector = New System.Windows.Forms.TableLayoutPanel()
        Me.List = New System.Windows.Forms.ListView()
        Me.TLPLabels = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNum = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblCantidad = New System.Windows.Forms.Label()
        Me.cmdAll = New System.Windows.Forms.Button()
        Me.cmdNone = New System.Windows.Forms.Button()
        Me.TLPMENU.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TLPSelector.SuspendLayout()
        Me.TLPLabels.SuspendLayout()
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
        Me.TLPMENU.Controls.Add(Me.cmdCancel, 6, 0)
        Me.TLPMENU.Controls.Add(Me.cmdOk, 5, 0)
        Me.TLPMENU.Controls.Add(Me.txtSearch, 0, 1)
        Me.TLPMENU.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TLPMENU.Controls.Add(Me.Label1, 1, 0)
        Me.TLPMENU.Dock = System.Windows.Forms.DockStyle.Top
        Me.TLPMENU.Location = New System.Drawing.Point(0, 0)
        Me.TLPMENU.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLPMENU.Name = "TLPMENU"
        Me.TLPMENU.Padding = New System.Windows.Forms.Padding(9, 8, 9, 8)
        Me.TLPMENU.RowCount = 2
        Me.TLPMENU.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPMENU.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPMENU.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TLPMENU.Size = New System.Drawing.Size(935, 148)
        Me.TLPMENU.TabIndex = 3
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.workorder_no
        Me.cmdCancel.Location = New System.Drawing.Point(819, 10)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdCancel.Name = "cmdCancel"
        Me.TLPMENU.SetRowSpan(Me.cmdCancel, 2)
        Me.cmdCancel.Size = New System.Drawing.Size(104, 128)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "CANCELAR"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOk
        '
        Me.cmdOk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdOk.Enabled = False
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOk.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOk.Image = My.Resources.Resources.workorder_ok
        Me.cmdOk.Location = New System.Drawing.Point(714, 10)
        Me.cmdOk.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdOk.Name = "cmdOk"
        Me.TLPMENU.SetRowSpan(Me.cmdOk, 2)
        Me.cmdOk.Size = New System.Drawing.Size(99, 128)
        Me.cmdOk.TabIndex = 2
        Me.cmdOk.Text = "ACEPTAR"
        Me.cmdOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdOk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPMENU.SetColumnSpan(Me.txtSearch, 3)
        Me.txtSearch.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(12, 86)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(486, 45)
        Me.txtSearch.TabIndex = 4
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.workorder_search
        Me.PictureBox1.Location = New System.Drawing.Point(12, 11)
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
        Me.Label1.Location = New System.Drawing.Point(82, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(205, 70)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Búsqueda:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TLPSelector
        '
        Me.TLPSelector.ColumnCount = 1
        Me.TLPSelector.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPSelector.Controls.Add(Me.List, 0, 1)
        Me.TLPSelector.Controls.Add(Me.TLPLabels, 0, 0)
        Me.TLPSelector.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLPSelector.Location = New System.Drawing.Point(0, 148)
        Me.TLPSelector.Name = "TLPSelector"
        Me.TLPSelector.Padding = New System.Windows.Forms.Padding(9, 8, 9, 8)
        Me.TLPSelector.RowCount = 2
        Me.TLPSelector.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 64.0!))
        Me.TLPSelector.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPSelector.Size = New System.Drawing.Size(935, 506)
        Me.TLPSelector.TabIndex = 4
        '
        'List
        '
        Me.List.CheckBoxes = True
        Me.List.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List.FullRowSelect = True
        Me.List.GridLines = True
        Me.List.HideSelection = False
        Me.List.Location = New System.Drawing.Point(12, 74)
        Me.List.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.List.Name = "List"
        Me.List.Size = New System.Drawing.Size(911, 422)
        Me.List.TabIndex = 0
        Me.List.UseCompatibleStateImageBehavior = False
        Me.List.View = System.Windows.Forms.View.Details
        '
        'TLPLabels
        '
        Me.TLPLabels.ColumnCount = 7
        Me.TLPLabels.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPLabels.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPLabels.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPLabels.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPLabels.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TLPLabels.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPLabels.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPLabels.Controls.Add(Me.Label2, 2, 0)
        Me.TLPLabels.Controls.Add(Me.lblNum, 3, 0)
        Me.TLPLabels.Controls.Add(Me.Label4, 5, 0)
        Me.TLPLabels.Controls.Add(Me.lblCantidad, 6, 0)
        Me.TLPLabels.Controls.Add(Me.cmdAll, 0, 0)
        Me.TLPLabels.Controls.Add(Me.cmdNone, 1, 0)
        Me.TLPLabels.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPLabels.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLPLabels.Location = New System.Drawing.Point(12, 10)
        Me.TLPLabels.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLPLabels.Name = "TLPLabels"
        Me.TLPLabels.RowCount = 1
        Me.TLPLabels.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPLabels.Size = New System.Drawing.Size(911, 60)
        Me.TLPLabels.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(279, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(171, 60)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Seleccionados:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNum
        '
        Me.lblNum.AutoSize = True
        Me.lblNum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNum.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum.Location = New System.Drawing.Point(456, 0)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.Size = New System.Drawing.Size(25, 60)
        Me.lblNum.TabIndex = 1
        Me.lblNum.Text = "-"
        Me.lblNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(514, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(115, 60)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Cantidad:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCantidad
        '
        Me.lblCantidad.AutoSize = True
        Me.lblCantidad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCantidad.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCantidad.Location = New System.Drawing.Point(635, 0)
        Me.lblCantidad.Name = "lblCantidad"
        Me.lblCantidad.Size = New System.Drawing.Size(273, 60)
        Me.lblCantidad.TabIndex = 3
        Me.lblCantidad.Text = "-"
        Me.lblCantidad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAll
        '
        Me.cmdAll.AutoSize = True
        Me.cmdAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAll.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAll.Image = My.Resources.Resources.ok
        Me.cmdAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAll.Location = New System.Drawing.Point(3, 2)
        Me.cmdAll.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdAll.Name = "cmdAll"
        Me.cmdAll.Size = New System.Drawing.Size(119, 56)
        Me.cmdAll.TabIndex = 4
        Me.cmdAll.Text = "Todos"
        Me.cmdAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAll.UseVisualStyleBackColor = True
        '
        'cmdNone
        '
        Me.cmdNone.AutoSize = True
        Me.cmdNone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdNone.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNone.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNone.Image = My.Resources.Resources.cancel
        Me.cmdNone.Location = New System.Drawing.Point(128, 2)
        Me.cmdNone.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.Size = New System.Drawing.Size(145, 56)
        Me.cmdNone.TabIndex = 5
        Me.cmdNone.Text = "Ninguno"
        Me.cmdNone.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNone.UseVisualStyleBackColor = True
        '
        'frmSelectorMultiple
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(935, 654)
        Me.Controls.Add(Me.TLPSelector)
        Me.Controls.Add(Me.TLPMENU)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSelectorMultiple"
        Me.Text = "frmSelectorMultiple"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TLPMENU.ResumeLayout(False)
        Me.TLPMENU.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TLPSelector.ResumeLayout(False)
        Me.TLPLabels.ResumeLayout(False)
        Me.TLPLabels.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLPMENU As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TLPSelector As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents List As System.Windows.Forms.ListView
    Friend WithEvents TLPLabels As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblNum As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblCantidad As System.Windows.Forms.Label
    Friend WithEvents cmdAll As System.Windows.Forms.Button
    Friend WithEvents cmdNone As System.Windows.Forms.Button
End Class
