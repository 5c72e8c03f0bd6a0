<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrPaging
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
        Me.lblNumPag = New System.Windows.Forms.Label()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.cmdFirst = New System.Windows.Forms.Button()
        Me.cmdLast = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.lblNumReg = New System.Windows.Forms.Label()
        Me.cmbPages = New CALRODOR.CenteredComboBox()
        Me.cmbPaginacion = New CALRODOR.CenteredComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 178.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblNumPag, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdPrevious, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdFirst, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdLast, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdNext, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPages, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNumReg, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPaginacion, 5, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(786, 70)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblNumPag
        '
        Me.lblNumPag.AutoSize = True
        Me.lblNumPag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNumPag.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumPag.Location = New System.Drawing.Point(143, 0)
        Me.lblNumPag.Name = "lblNumPag"
        Me.lblNumPag.Size = New System.Drawing.Size(156, 28)
        Me.lblNumPag.TabIndex = 8
        Me.lblNumPag.Text = "1/1"
        Me.lblNumPag.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdPrevious.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrevious.Image = My.Resources.Resources.previous
        Me.cmdPrevious.Location = New System.Drawing.Point(73, 3)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.TableLayoutPanel1.SetRowSpan(Me.cmdPrevious, 2)
        Me.cmdPrevious.Size = New System.Drawing.Size(64, 64)
        Me.cmdPrevious.TabIndex = 1
        Me.cmdPrevious.UseVisualStyleBackColor = True
        '
        'cmdFirst
        '
        Me.cmdFirst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdFirst.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFirst.Image = My.Resources.Resources.first
        Me.cmdFirst.Location = New System.Drawing.Point(3, 3)
        Me.cmdFirst.Name = "cmdFirst"
        Me.TableLayoutPanel1.SetRowSpan(Me.cmdFirst, 2)
        Me.cmdFirst.Size = New System.Drawing.Size(64, 64)
        Me.cmdFirst.TabIndex = 0
        Me.cmdFirst.UseVisualStyleBackColor = True
        '
        'cmdLast
        '
        Me.cmdLast.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdLast.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdLast.Image = My.Resources.Resources.last
        Me.cmdLast.Location = New System.Drawing.Point(375, 3)
        Me.cmdLast.Name = "cmdLast"
        Me.TableLayoutPanel1.SetRowSpan(Me.cmdLast, 2)
        Me.cmdLast.Size = New System.Drawing.Size(64, 64)
        Me.cmdLast.TabIndex = 3
        Me.cmdLast.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNext.Image = My.Resources.Resources._next
        Me.cmdNext.Location = New System.Drawing.Point(305, 3)
        Me.cmdNext.Name = "cmdNext"
        Me.TableLayoutPanel1.SetRowSpan(Me.cmdNext, 2)
        Me.cmdNext.Size = New System.Drawing.Size(64, 64)
        Me.cmdNext.TabIndex = 2
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'lblNumReg
        '
        Me.lblNumReg.AutoSize = True
        Me.lblNumReg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNumReg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumReg.Location = New System.Drawing.Point(445, 0)
        Me.lblNumReg.Name = "lblNumReg"
        Me.lblNumReg.Size = New System.Drawing.Size(172, 28)
        Me.lblNumReg.TabIndex = 6
        Me.lblNumReg.Text = "Registros por página"
        Me.lblNumReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbPages
        '
        Me.cmbPages.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPages.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPages.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbPages.Font = New System.Drawing.Font("Segoe UI Semibold", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPages.FormattingEnabled = True
        Me.cmbPages.Location = New System.Drawing.Point(143, 33)
        Me.cmbPages.Name = "cmbPages"
        Me.cmbPages.Size = New System.Drawing.Size(156, 32)
        Me.cmbPages.TabIndex = 4
        '
        'cmbPaginacion
        '
        Me.cmbPaginacion.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPaginacion.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPaginacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaginacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbPaginacion.Font = New System.Drawing.Font("Segoe UI Semibold", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPaginacion.FormattingEnabled = True
        Me.cmbPaginacion.Location = New System.Drawing.Point(445, 33)
        Me.cmbPaginacion.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbPaginacion.Name = "cmbPaginacion"
        Me.cmbPaginacion.Size = New System.Drawing.Size(172, 32)
        Me.cmbPaginacion.TabIndex = 7
        '
        'usrPaging
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "usrPaging"
        Me.Size = New System.Drawing.Size(786, 70)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdFirst As System.Windows.Forms.Button
    Friend WithEvents cmdLast As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmbPages As CenteredComboBox
    Friend WithEvents lblNumReg As System.Windows.Forms.Label
    Friend WithEvents cmbPaginacion As CALRODOR.CenteredComboBox
    Friend WithEvents lblNumPag As System.Windows.Forms.Label

End Class
