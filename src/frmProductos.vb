Option Compare Text
''' <summary>
''' Product browser and picker, shared by the warehouse (frmTransaction) and the TPV. It lists
''' bsProductos (CargaDSProductos) narrowed by the search text over its busqueda column and by the
''' family chosen from dsFamilias. The chosen product goes back in product_select with the columns
''' of DameSelectProductos; cancelling leaves product_select as Nothing.
''' </summary>
Public Class frmProductos
    ''' <summary>
    ''' Text the search starts with, e.g. the bar code of the line the picker was opened from.
    ''' </summary>
    Public filter As String = ""
    Dim EnCarga As Boolean = False

    Private Sub frmProductos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            EnCarga = True
            product_select = Nothing
            ExtendedMethods.DoubleBuffered(dgvProductos, True)
            Label1.Text = Traduce("busqueda")
            cmdOpen.Text = Traduce("seleccionar")
            cmdCancel.Text = Traduce("cancelar")

            ' The warehouse loads both tables before opening the picker; the TPV has only the
            ' products from the start.
            If dsProductos Is Nothing OrElse dsProductos.Rows.Count = 0 Then CargaDSProductos()
            If dsFamilias Is Nothing OrElse dsFamilias.Rows.Count = 0 Then CargaDSFamilias2()

            Dim familias As New DataTable
            familias.Columns.Add("id", GetType(Integer))
            familias.Columns.Add("family", GetType(String))
            familias.Rows.Add(0, Traduce("todas"))
            If dsFamilias IsNot Nothing AndAlso dsFamilias.Columns.Contains("family") Then
                For Each fam As DataRowView In New DataView(dsFamilias, "", "family", DataViewRowState.CurrentRows)
                    familias.Rows.Add(fam("id"), fam("family").ToString)
                Next
            End If
            cmbFamilias.DisplayMember = "family"
            cmbFamilias.ValueMember = "id"
            cmbFamilias.DataSource = familias

            txtSearch.Text = filter
            Filtra()
            dgvProductos.DataSource = bsProductos
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            EnCarga = False
            txtSearch.Focus()
        End Try
    End Sub

    Private Sub frmProductos_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The default instance starts afresh the next time it is used.
        Me.Dispose()
    End Sub

    Private Sub Filtra()
        Try
            Dim f As String = "1=1"
            If txtSearch.Text <> "" Then f &= " AND busqueda LIKE '%" & txtSearch.Text.ToUpper.Replace("'", "''") & "%'"
            If cmbFamilias.SelectedIndex > 0 Then f &= FCwhere("family_id", cmbFamilias.SelectedValue)
            bsProductos.Filter = f
        Catch ex As Exception
        Finally
            txtSearch.ForeColor = SystemColors.WindowText
            txtSearch.BackColor = SystemColors.Window
        End Try
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        If EnCarga Then Exit Sub
        txtSearch.ForeColor = Color.Gray
        txtSearch.BackColor = Color.MistyRose
        tmrTyping.Stop()
        tmrTyping.Start()
    End Sub

    Private Sub tmrTyping_Tick(sender As Object, e As EventArgs) Handles tmrTyping.Tick
        tmrTyping.Stop()
        Filtra()
    End Sub

    Private Sub cmbFamilias_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFamilias.SelectedIndexChanged
        If Not EnCarga Then Filtra()
    End Sub

    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        Try
            If dgvProductos.SelectedRows.Count = 0 Then Exit Sub
            Dim act As Integer = dgvProductos.SelectedRows(0).Index
            If e.KeyCode = Keys.Down And act + 1 < dgvProductos.Rows.Count Then
                dgvProductos.ClearSelection()
                dgvProductos.Rows(act + 1).Selected = True
                dgvProductos.FirstDisplayedScrollingRowIndex = act + 1
                e.Handled = True
            ElseIf e.KeyCode = Keys.Up And act > 0 Then
                dgvProductos.ClearSelection()
                dgvProductos.Rows(act - 1).Selected = True
                dgvProductos.FirstDisplayedScrollingRowIndex = act - 1
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvProductos_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvProductos.DataBindingComplete
        FormatoColumnas(dgvProductos)
        cmdOpen.Enabled = dgvProductos.Rows.Count > 0
    End Sub

    Private Sub dgvProductos_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvProductos.CellDoubleClick
        If e.RowIndex >= 0 Then cmdOpen.PerformClick()
    End Sub

    Private Sub cmdOpen_Click(sender As Object, e As EventArgs) Handles cmdOpen.Click
        Try
            ' A search still waiting on the timer runs first, so the row picked matches the text.
            If tmrTyping.Enabled Then
                tmrTyping.Stop()
                Filtra()
            End If
            If dgvProductos.SelectedRows.Count = 0 Then Exit Sub
            ' Rows of codes that belong to no product have no id and cannot be picked.
            Dim id As String = dgvProductos.SelectedRows(0).Cells("id").Value.ToString
            If id = "" Then Exit Sub
            Dim t As DataTable = DameTabla("products_product", DameSelectProductos(), "id", id)
            If t IsNot Nothing Then product_select = t.Rows(0)
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        product_select = Nothing
        Me.Close()
    End Sub

    Private Sub dgvProductos_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvProductos.DataError
    End Sub
End Class
