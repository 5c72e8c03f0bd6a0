Option Compare Text

''' <summary>
''' Weight of a product (frmTransaction's weight button): edits varPeso and varMeasure, a weight
''' measure of config_measure (type_of_id 3), and sets varPesoReturn True only on OK.
''' </summary>
Public Class frmPesoPedido

    Private Sub frmPesoPedido_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Only cmdOK sets varPesoReturn True, so resetting it here makes closing the window
            ' any other way count as a cancel.
            varPesoReturn = False
            Me.Text = Application.ProductName
            lblPeso.Text = Traduce("peso")
            cmdOK.Text = Traduce("aceptar")
            cmdCancel.Text = Traduce("cancelar")
            cmbMeasure.DisplayMember = "symbol"
            cmbMeasure.ValueMember = "id"
            cmbMeasure.DataSource = DameTabla("config_measure", "id, symbol", "type_of_id", "3", "", "", "id")
            ' This is set after DataSource so the id can be matched against the loaded measure
            ' rows.
            cmbMeasure.SelectedValue = varMeasure
            ' A value above Maximum would throw, so it is clamped: with a Maximum of 1000, a
            ' weight of 1500 shows as 1000.
            nudPeso.Value = Math.Min(CDec(varPeso), nudPeso.Maximum)
            ' The whole number is selected, so typing replaces the weight instead of adding to it.
            nudPeso.Select(0, nudPeso.Text.Length)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmPesoPedido_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' With no measure chosen, OK does nothing and the form stays open.
        If cmbMeasure.SelectedIndex = -1 Then Exit Sub
        varPeso = CDbl(nudPeso.Value)
        varMeasure = CInt(cmbMeasure.SelectedValue)
        varPesoReturn = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        varPesoReturn = False
        Me.Close()
    End Sub
End Class
