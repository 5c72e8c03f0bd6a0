<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUdStock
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
        Me.TLP = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblMsj = New System.Windows.Forms.Label()
        Me.UsrStockUnits1 = New CALRODOR.usrStockUnits()
        Me.TLP.SuspendLayout()
        Me.SuspendLayout()
        '
        'TLP
        '
        Me.TLP.ColumnCount = 2
        Me.TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLP.Controls.Add(Me.cmdOk, 1, 2)
        Me.TLP.Controls.Add(Me.cmdCancel, 0, 2)
        Me.TLP.Controls.Add(Me.lblMsj, 0, 0)
        Me.TLP.Controls.Add(Me.UsrStockUnits1, 0, 1)
        Me.TLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLP.Location = New System.Drawing.Point(0, 0)
        Me.TLP.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TLP.Name = "TLP"
        Me.TLP.Padding = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.TLP.RowCount = 3
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLP.Size = New System.Drawing.Size(803, 462)
        Me.TLP.TabIndex = 0
        '
        'cmdOk
        '
        Me.cmdOk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOk.Image = My.Resources.Resources.ok_64
        Me.cmdOk.Location = New System.Drawing.Point(419, 271)
        Me.cmdOk.Margin = New System.Windows.Forms.Padding(18, 16, 18, 16)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(353, 163)
        Me.cmdOk.TabIndex = 29
        Me.cmdOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdOk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.cancel_64
        Me.cmdCancel.Location = New System.Drawing.Point(31, 271)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(18, 16, 18, 16)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(352, 163)
        Me.cmdCancel.TabIndex = 28
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblMsj
        '
        Me.lblMsj.AutoSize = True
        Me.TLP.SetColumnSpan(Me.lblMsj, 2)
        Me.lblMsj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMsj.Location = New System.Drawing.Point(16, 12)
        Me.lblMsj.Name = "lblMsj"
        Me.lblMsj.Size = New System.Drawing.Size(771, 195)
        Me.lblMsj.TabIndex = 0
        Me.lblMsj.Text = "Label1"
        Me.lblMsj.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UsrStockUnits1
        '
        Me.UsrStockUnits1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLP.SetColumnSpan(Me.UsrStockUnits1, 2)
        Me.UsrStockUnits1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrStockUnits1.Location = New System.Drawing.Point(16, 209)
        Me.UsrStockUnits1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UsrStockUnits1.Name = "UsrStockUnits1"
        Me.UsrStockUnits1.Size = New System.Drawing.Size(771, 44)
        Me.UsrStockUnits1.TabIndex = 1
        '
        'frmUdStock
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(803, 462)
        Me.ControlBox = False
        Me.Controls.Add(Me.TLP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmUdStock"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmUdStock"
        Me.TLP.ResumeLayout(False)
        Me.TLP.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLP As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblMsj As System.Windows.Forms.Label
    Friend WithEvents UsrStockUnits1 As CALRODOR.usrStockUnits
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOk As System.Windows.Forms.Button

End Class
