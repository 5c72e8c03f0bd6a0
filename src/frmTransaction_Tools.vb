Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports CALRODOR.modBD
Imports CALRODOR.modFunc
Imports CALRODOR.modMain

Partial Public Class frmTransaction
    Inherits System.Windows.Forms.Form

    Private Sub lblTransaction_Click(sender As System.Object, e As System.EventArgs) Handles lblTransaction.Click

    End Sub

    Private Sub UsrStockUnits3_Load(sender As Object, e As System.EventArgs) Handles UsrStockUnits3.Load

    End Sub

    Private Sub UsrStockUnits1_Load(sender As Object, e As System.EventArgs) Handles UsrStockUnits1.Load

    End Sub

    ''' <summary>
    ''' Flips the StockCero flag and swaps the button image to match. The refresh click then reloads
    ''' the grid so the new flag takes effect.
    ''' </summary>
    Private Sub cmdStockCero_Click(sender As System.Object, e As System.EventArgs) Handles cmdStockCero.Click
        StockCero = Not StockCero
        cmdStockCero.Image = IIf(StockCero, My.Resources.prohibition, My.Resources.all_stock)
        cmdRefresh.PerformClick()
    End Sub

    ''' <summary>
    ''' Serves pending sale order lines automatically. It loads every line that qualifies, looks up
    ''' that product's batch locations with stock, and splits the line's pending quantity across
    ''' them. Each portion becomes one ExpedicionMercancia call. Cancelling the confirmation does
    ''' nothing, but the Finally block still runs and refreshes the grid.
    ''' </summary>
    Private Sub cmdServirAutomatico_Click(sender As System.Object, e As System.EventArgs) Handles cmdServirAutomatico.Click
        Try
            If MsgConfirma(Me, Traduce("confirma_servir_autom") & vbCrLf & Traduce("seguro")) Then
                Dim where As String
                Dim order As String
                Dim query_join As String
                Dim laTabla As DataTable
                Loading("Preparando productos...")
                Dim fields As String
                ' pack is the pending quantity of the parent line, which is read through
                ' father_id. It is null for lines without a parent.
                fields = "O.date, L.father_id, (SELECT L2.quantity_pending FROM sales_saleorderline L2 WHERE L2.id = L.father_id) As pack"
                If transactions IsNot Nothing Then
                    ' Only when a list of transactions was passed in, each order is matched to one
                    ' of those transactions. The key is the customer id, then '#', then the
                    ' send-address reference, and it must match on the transaction side too.
                    fields += ", (SELECT T.id FROM warehouse_transaction T WHERE T.customer_id || '#' || T.send_addr_reference = O.customer_id || '#' || coalesce((SELECT S.reference FROM sales_saleordersend S WHERE S.sale_order_id = O.id),'') AND reference IN (" & in_transactions & ")) As transaction_id"
                End If
                fields += ", L.id, O.reference, O.received_date, L.product_id, L.description, quantity, quantity_pending"
                fields += ", L.unit_of_measure_id, (SELECT M.symbol FROM config_measure M WHERE M.id = L.unit_of_measure_id) As measure"
                ' The stock column comes from a database function whose quoted name gets the
                ' _trading_offer suffix when trading_offer is set. It is called with the
                ' configured warehouse and the line's product.
                fields += ", ""product_stock_real" & IIf(trading_offer, "_trading_offer", "") & """(" & My.Settings.Warehouse & ", L.product_id) As stock"
                fields += ", article_code, additional_info"
                ' multiplier is the line quantity divided by its parent line's quantity. Without a
                ' parent, the coalesce falls back to the line's own quantity, giving 1. For
                ' example, a line of 12 under a parent of 4 gives 3.
                fields += ", L.quantity / coalesce((SELECT L2.quantity FROM sales_saleorderline L2 WHERE L2.id = L.father_id),L.quantity) As multiplier "
                fields += ", (SELECT sn FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As sn"
                fields += ", (SELECT expires FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As expires"

                query_join = "sales_saleorderline L LEFT JOIN sales_saleorder O ON L.sale_order_id = O.id"

                ' Base filter: lines with quantity still pending on confirmed orders with status 0
                ' or 1 and order_type 0. The lines must not be rejected, must not be the parent of
                ' any other line, and must have warehouse stock above 0. The product must have
                ' type 2 and no serial numbers. The rate's trading_offer flag must match the
                ' form's, and the send min_date must be no later than four days from today, or
                ' null.
                where = wherecentreorder & " AND quantity_pending > 0 AND O.status IN ('0','1') AND O.order_type = '0'"
                ' With no transaction list, the filter uses the single customer and destination
                ' address, with quotes doubled for the SQL literal. Otherwise the customer#address
                ' key must be in in_multi_cli_addr.
                If transactions Is Nothing Then
                    where += " AND O.customer_id = '" & Replace(clienteproveedor, "'", "''") & "'"
                    where += " AND coalesce((SELECT S.reference FROM sales_saleordersend S WHERE S.sale_order_id = O.id),'') = '" & Replace(destination_address, "'", "''") & "'"
                Else
                    where += " AND O.customer_id || '#' || coalesce((SELECT S.reference FROM sales_saleordersend S WHERE S.sale_order_id = O.id),'') IN (" & in_multi_cli_addr & ")"
                End If
                where += " AND L.id NOT IN (SELECT DISTINCT SOL.father_id FROM sales_saleorderline SOL WHERE SOL.father_id IS NOT NULL)"
                where += " AND L.rejected = false"
                where += " AND O.confirmation_date IS NOT NULL"
                where += " AND ""product_stock" & IIf(trading_offer, "_trading_offer", "") & """(" & My.Settings.Warehouse & ", L.product_id) > 0"
                where += " AND ((SELECT S.min_date FROM sales_saleordersend S WHERE S.sale_order_id = O.id) <= current_date + interval '4' day OR (SELECT S.min_date FROM sales_saleordersend S WHERE S.sale_order_id = O.id) IS NULL)"
                where += " AND (SELECT type_of FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") = '2'"
                where += " AND (SELECT sn FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") = false"
                where += " AND (SELECT R.trading_offer FROM products_ratesale R WHERE R.id = O.rate_id) = " & CStr(trading_offer)
                where += wherepedido

                ' Newest order references come first, then line sequence, so newer orders claim
                ' stock before older ones.
                order = "O.reference DESC, sequence_number"
                laTabla = DameTabla(query_join, fields, "1", "1", where, "", order)

                ' A null or empty result serves nothing, but the Finally refresh still runs.
                If Not IsNothing(laTabla) Then
                    If laTabla.Rows.Count > 0 Then
                        For Each ROW As DataRow In laTabla.Rows
                            UpdateLoading(50, "Preparando " & ROW("description"))
                            Dim fields_batchlocation As String
                            Dim where_batchlocation As String
                            Dim query_join_batchlocation As String
                            Dim laTabla_batchlocation As DataTable

                            query_join_batchlocation = "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON B.id = BL.batch_id"
                            fields_batchlocation = "BL.id, BL.batch_id, B.batch, B.expiration_date, B.date, BL.location_id, '' As location, BL.stock, BL.units"
                            ' A batch qualifies if the transaction of one of its purchase-order
                            ' traces is closed. It also qualifies if it has no such trace, because
                            ' the coalesce turns the missing value into true.
                            where_batchlocation = " AND coalesce((SELECT T.close FROM warehouse_trace TR LEFT JOIN warehouse_transaction T ON TR.transaction_id = T.id WHERE TR.batch_id = BL.batch_id AND TR.purchase_order_line_id IS NOT NULL LIMIT 1),true) = true"
                            ' LCwhereRapido adds the location condition. Only batch locations of
                            ' this company and product with positive stock are kept.
                            where_batchlocation += " AND B.company_id = " & My.Settings.Company & LCwhereRapido("location_id", "0") & " AND BL.stock > 0 AND B.product_id = " & ROW("product_id").ToString
                            where_batchlocation += " AND BL.location_id IN (SELECT L.id FROM warehouse_location L WHERE L.type_of IN ('0','1','7'))"
                            where_batchlocation += " AND B.trading_offer = " & CStr(trading_offer)
                            ' A line with a parent is only served from a location holding its
                            ' whole pending quantity, so that quantity is never split across
                            ' locations. The comma becomes a dot so the number reads as a decimal
                            ' in SQL regardless of the culture's separator.
                            If ROW("father_id").ToString <> "" Then
                                where_batchlocation += " AND BL.stock >= " & ROW("quantity_pending").ToString.Replace(",", ".")
                            End If
                            Dim order_batchlocation As String
                            ' Batches expiring first are used first. Among equal expiry dates, the
                            ' older batch date comes first.
                            order_batchlocation = "B.expiration_date, B.date"
                            laTabla_batchlocation = DameTabla(query_join_batchlocation, fields_batchlocation, "1", "1", where_batchlocation, "", order_batchlocation)
                            If Not IsNothing(laTabla_batchlocation) Then
                                If laTabla_batchlocation.Rows.Count > 0 Then
                                    Dim productoid As String
                                    productoid = ROW("product_id").ToString
                                    Dim lineaid As String
                                    lineaid = ROW("id").ToString
                                    Dim unitid As Integer
                                    unitid = CInt(ROW("unit_of_measure_id").ToString)
                                    Dim cantidadPendiente As Integer
                                    ' The pending quantity is held as an Integer, so a fractional
                                    ' quantity_pending is rounded when assigned.
                                    cantidadPendiente = ROW("quantity_pending")

                                    For Each rowBatchLocation As DataRow In laTabla_batchlocation.Rows
                                        ' Stops taking further batch locations once the pending
                                        ' quantity is covered.
                                        If cantidadPendiente <= 0 Then Exit For

                                        Dim quantity As Integer
                                        quantity = 0
                                        ' Takes whichever is smaller, the location stock or what
                                        ' is still pending. For example, with 10 pending and
                                        ' stocks of 6 then 8: 6 is taken (4 left), then 4 is taken
                                        ' (0 left), and the loop exits.
                                        If rowBatchLocation("stock") > cantidadPendiente Then
                                            quantity = cantidadPendiente
                                        Else
                                            quantity = CInt(rowBatchLocation("stock"))
                                        End If
                                        Dim transactionId As String
                                        ' With a transaction list, each line goes to its matched
                                        ' transaction_id. Otherwise every line goes to the form's
                                        ' current transaction.
                                        If transactions IsNot Nothing Then
                                            transactionId = ROW("transaction_id")
                                        Else
                                            transactionId = transaction
                                        End If
                                        ' The same rounded quantity is passed as both quantity
                                        ' arguments. The destination is whatever cmbDestino2
                                        ' currently has selected.
                                        ExpedicionMercancia(tipoentrada, CInt(lineaid), FormatNumber(quantity, 0), productoid, rowBatchLocation("batch_id").ToString, FormatNumber(quantity, 0), rowBatchLocation("location_id"), cmbDestino2.SelectedValue, unitid, transactionId, ROW("father_id").ToString, ROW("multiplier").ToString)
                                        cantidadPendiente = cantidadPendiente - quantity
                                    Next
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs after success, cancellation or error: the loading indicator is closed and the
            ' grid is reloaded to show the new pending quantities.
            Unloading()
            cmdRefresh.PerformClick()
        End Try
    End Sub

    Private Sub cmbPedidos_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbPedidos.SelectedIndexChanged
        ' on_charge suppresses filtering while the combo is being filled.
        If Not on_charge Then
            FiltraPedido()
        End If
    End Sub


    ''' <summary>
    ''' Cycles the product's expiry mode through 0, 1, 2 and back to 0. It saves the new mode with
    ''' CambiaPerecedero, then writes it into the matching rows of the form's dataset. With no
    ''' selected row, SelectedRows(0) throws, and the Catch shows the message.
    ''' </summary>
    Private Sub cmdCambiaPerecedero_Click(sender As System.Object, e As System.EventArgs) Handles cmdCambiaPerecedero.Click
        Try
            If MsgConfirma(Me, Traduce("cambia_perecedero") & " " & dgvSelector.SelectedRows(0).Cells("description_oculto").Value & "?") Then
                Dim nuevoValor As Integer
                nuevoValor = dgvSelector.SelectedRows(0).Cells("expires").Value + 1
                ' Wraps round after 2, so an expires value of 2 becomes 0.
                If nuevoValor = 3 Then nuevoValor = 0
                Cursor.Current = Cursors.WaitCursor
                CambiaPerecedero(dgvSelector.SelectedRows(0).Cells("product_id").Value, nuevoValor)
                For Each row As DataRow In ds.Tables(0).Rows
                    If row("id") = dgvSelector.SelectedRows(0).Cells("id").Value Then
                        row("expires") = nuevoValor
                    End If
                Next

                ' Same caption and date-picker rules as the goods-received case of the selection
                ' handler: 0 means no expiry, 1 means expiry date, and anything else means
                ' best-before.
                If dgvSelector.SelectedRows(0).Cells("expires").Value = 0 Then
                    cmdCambiaPerecedero.Image = My.Resources.refresh_arrows
                    lblFechaCad.Text = Traduce("no_caduca")
                    AnulaDTpicker(dtpFechaCaducidad)
                Else
                    cmdCambiaPerecedero.Image = My.Resources.refresh_arrows2
                    lblFechaCad.Text = Traduce(IIf(dgvSelector.SelectedRows(0).Cells("expires").Value = 1, "fecha_caducidad", "consumo_preferente"))
                    ActivaDTpicker(dtpFechaCaducidad)
                End If

                Cursor.Current = Cursors.Default
            End If
        Catch ex As Exception
            ' Restores the cursor on failure as well, since the Try path only resets it after a
            ' confirmed change.
            Cursor.Current = Cursors.Default
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lblFechaCad_Click(sender As System.Object, e As System.EventArgs) Handles lblFechaCad.Click

    End Sub

    ''' <summary>
    ''' The lblFechaCad_TextChanged in the selection file has no Handles clause, so this is the
    ''' handler wired to the label's TextChanged event.
    ''' </summary>
    Private Sub lblFechaCad_TextChanged1(sender As System.Object, e As System.EventArgs) Handles lblFechaCad.TextChanged
        AjusteTamañoTexto(lblFechaCad)
    End Sub


    ''' <summary>
    ''' Shows a message and returns False when the combo has no selection. Otherwise it returns
    ''' True.
    ''' </summary>
    Private Function ValidaUbicaciones(ByRef combo As ComboBox) As Boolean
        If combo.SelectedIndex = -1 Then
            MsgBox(Traduce("ubicacion_no_valida"))
            Return False
        End If
        Return True
    End Function

    Private Sub cmbUbicaciones_LostFocus(sender As Object, e As EventArgs) Handles cmbUbicaciones.LostFocus
        ' Loads the transaction when the combo loses focus with a selection, except while EnCarga
        ' is set.
        If Not EnCarga And Not cmbUbicaciones.SelectedIndex = -1 Then
            CargaTransaction()
        End If
    End Sub

    Private Sub cmbDestino_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDestino.SelectedIndexChanged


    End Sub

    Private Sub cmbDestino3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDestino3.SelectedIndexChanged

    End Sub

    Private Sub cmbDestino2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDestino2.SelectedIndexChanged
    End Sub


    Private Sub cmbUbicaciones_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUbicaciones.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Exports dgvBatch with only five columns visible. The form is disabled meanwhile, and the
    ''' full column layout is restored in Finally.
    ''' </summary>
    Private Sub cmdExcelCorto_Click(sender As System.Object, e As System.EventArgs) Handles cmdExcelCorto.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            Me.Enabled = False
            For Each c As DataGridViewColumn In dgvBatch.Columns
                Select Case c.Name
                    Case "source", "pack", "productbtn", "manufacturer", "code"

                        c.Visible = True
                    Case Else
                        c.Visible = False
                End Select
            Next
            Dim opcion As String

            ' NumReg above the loaded row count means the grid holds only part of the records, so
            ' the user must agree to a partial export first.
            If UsrPaging2.NumReg > dgvBatch.RowCount Then
                If MsgConfirma(Me, Traduce("export_parcial") & vbCrLf & Traduce("seguro")) Then
                    opcion = SelectorOpciones(Me, {"EXCEL", "PDF"})
                    ' An empty choice means the selector was cancelled, so nothing is exported.
                    If opcion <> "" Then
                        ' The title joins nameclipro with today's long date. The last argument is
                        ' True only when the selector returned "1".
                        GridAExcel(dgvBatch, nameclipro & "  -  " & FormatDateTime(Now(), DateFormat.LongDate), opcion = "1")
                    End If
                End If
            Else
                opcion = SelectorOpciones(Me, {"EXCEL", "PDF"})
                If opcion <> "" Then
                    GridAExcel(dgvBatch, nameclipro & "  -  " & FormatDateTime(Now(), DateFormat.LongDate), opcion = "1")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Restores the normal visible columns whether or not the export succeeded. The column
            ' list here differs from the export list above.
            For Each c As DataGridViewColumn In dgvBatch.Columns
                Select Case c.Name
                    Case "del", "date", "source", "destination", "pack", "productbtn", "manufacturer", "code", "stock", "units", "measure", "num_sn", "expiration_date", "batch"

                        c.Visible = True
                    Case Else
                        c.Visible = False
                End Select
            Next
            Me.Enabled = True
            Cursor.Current = Cursors.Default
        End Try
    End Sub


End Class
