' Lets the user pick a stock batch and location for the line selected in dgvSelector, load its
' serial numbers, and record received goods for the current transaction. cmdLotes_Click builds a
' query for the current tipoentrada and shows it through Visualizador. It stores the chosen id in
' the form field batchlocation_id and then calls SeleccionLote, which fills the expiry picker and
' the UsrStockUnits2 quantities. For serialised products it then fills the shared serials
' dictionary and calls RellenaSerials, which replaces those quantities with serial totals.
' cmdSerials_Click repeats the serial choice, and cmdAdd_Click saves a receipt from
' UsrStockUnits1. Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Partial Public Class frmTransaction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the chosen batch and location, shows its expiry and sets the quantity limits for
    ''' UsrStockUnits2. Errors are passed on to the caller.
    ''' </summary>
    Private Sub SeleccionLote(ByVal batchlocation_id As Integer)
        Try
            ' Zero means no batch is chosen, so cmdAdd2 is disabled and the picker and quantities
            ' are left as they were; cmdLotes_Click's error handler relies on this to reset the
            ' form.
            If batchlocation_id = 0 Then
                cmdAdd2.Enabled = False
                Exit Sub
            Else
                cmdAdd2.Enabled = True
            End If
            Dim batch_id As Integer = 0
            Dim dtLote As DataSet = Nothing
            ' For "1" the id is a warehouse_trace row and the location is its destination_id; for
            ' "2", "3" and "6" it is a warehouse_batchlocation row with location_id. Any other
            ' value leaves dtLote as Nothing, so the check below returns with cmdAdd2 still
            ' enabled.
            Select Case tipoentrada
                Case "1"
                    batch_id = CInt(modBD.DameDato("warehouse_trace", "batch_id", "id", batchlocation_id, "", ""))
                    dtLote = modBD.DameDataSet("warehouse_trace", "stock, units", "id", batchlocation_id, "", "")
                    ' The button caption becomes the batch name, a line break, then the location
                    ' name.
                    cmdLotes.Text = modBD.DameDato("warehouse_batch", "batch", "id", batch_id, "", "") + ControlChars.NewLine + modBD.NameWareHouseRapido(CInt(modBD.DameDato("warehouse_trace", "destination_id", "id", batchlocation_id, "", "")))
                Case "2", "3", "6"
                    batch_id = CInt(modBD.DameDato("warehouse_batchlocation", "batch_id", "id", batchlocation_id, "", ""))
                    dtLote = modBD.DameDataSet("warehouse_batchlocation", "stock, units", "id", batchlocation_id, "", "")
                    cmdLotes.Text = modBD.DameDato("warehouse_batch", "batch", "id", batch_id, "", "") + ControlChars.NewLine + modBD.NameWareHouseRapido(CInt(modBD.DameDato("warehouse_batchlocation", "location_id", "id", batchlocation_id, "", "")))
            End Select

            ' With no data the method returns early, and the expiry picker and quantity limits
            ' keep whatever they showed before.
            If dtLote Is Nothing OrElse dtLote.Tables.Count = 0 Then Exit Sub
            If dtLote.Tables(0).Rows.Count = 0 Then Exit Sub

            ' The expiry is read as a string; an empty result means the batch has no date, and
            ' CDate below parses any other value using the current culture.
            Dim f_caducidad As String = modBD.DameDato("warehouse_batch", "expiration_date", "id", batch_id, "", "")
            Dim stock As Double = CDbl(dtLote.Tables(0).Rows(0).Item("stock"))
            Dim units As Double = CDbl(dtLote.Tables(0).Rows(0).Item("units"))

            ' A single-space custom format shows the picker blank, and its value is parked at
            ' Date.FromOADate(0), the OLE Automation base date of 30 December 1899.
            If f_caducidad = "" Then
                dtpFechaCaducidad2.Format = DateTimePickerFormat.Custom
                dtpFechaCaducidad2.CustomFormat = " "
                dtpFechaCaducidad2.Value = Date.FromOADate(0)
            Else
                dtpFechaCaducidad2.Format = DateTimePickerFormat.Custom
                dtpFechaCaducidad2.CustomFormat = "dd/MM/yyyy"
                dtpFechaCaducidad2.Value = CDate(f_caducidad)
            End If

            ' A child line (with a father_id) takes the whole pending quantity, whatever the batch
            ' holds. Units.Maximum is set to the pending quantity on this path.
            If dgvSelector.SelectedRows(0).Cells("father_id").Value.ToString <> "" Then
                ' Maximum is set before Value on every path so each assigned value fits the limit
                ' already in force.
                UsrStockUnits2.Stock.Maximum = CDec(dgvSelector.SelectedRows(0).Cells("quantity_pending").Value.ToString)
                UsrStockUnits2.Stock.Value = CDec(dgvSelector.SelectedRows(0).Cells("quantity_pending").Value.ToString)
                UsrStockUnits2.Units.Maximum = CDec(dgvSelector.SelectedRows(0).Cells("quantity_pending").Value.ToString)
                UsrStockUnits2.Units.Value = CDec(dgvSelector.SelectedRows(0).Cells("quantity_pending").Value.ToString)
                Exit Sub
            End If
            ' Outside child lines the batch's own stock and units are the ceilings, so the user
            ' cannot take more than the batch holds.
            UsrStockUnits2.Stock.Maximum = stock
            UsrStockUnits2.Units.Maximum = units

            ' A nonzero Stock.Tag prefills only Stock with the smaller of the batch stock and the
            ' pending quantity: stock 12 with 5 pending gives 5, and stock 3 with 5 pending gives
            ' 3. Units keeps its previous value.
            If UsrStockUnits2.Stock.Tag <> 0 Then
                If stock > CDbl(dgvSelector.SelectedRows(0).Cells("quantity_pending").Value.ToString) Then
                    UsrStockUnits2.Stock.Value = CDec(dgvSelector.SelectedRows(0).Cells("quantity_pending").Value.ToString)
                Else
                    UsrStockUnits2.Stock.Value = stock
                End If
            Else
                ' For unit_of_measure_id 1 the cap applies to units: units 4 with 10 pending gives
                ' Units 4, and Stock is set to 0.01. Otherwise Stock gets the capped stock and
                ' Units is zeroed.
                If dgvSelector.SelectedRows(0).Cells("unit_of_measure_id").Value = 1 Then
                    If units > CDbl(dgvSelector.SelectedRows(0).Cells("quantity_pending").Value.ToString) Then
                        UsrStockUnits2.Units.Value = CDec(dgvSelector.SelectedRows(0).Cells("quantity_pending").Value.ToString)
                    Else
                        UsrStockUnits2.Units.Value = units
                    End If
                    UsrStockUnits2.Stock.Value = 0.01
                Else
                    If stock > CDbl(dgvSelector.SelectedRows(0).Cells("quantity_pending").Value.ToString) Then
                        UsrStockUnits2.Stock.Value = CDec(dgvSelector.SelectedRows(0).Cells("quantity_pending").Value.ToString)
                    Else
                        UsrStockUnits2.Stock.Value = stock
                    End If
                    UsrStockUnits2.Units.Value = 0
                End If
            End If

        Catch ex As Exception
            ' Rethrowing keeps the original exception, so cmdLotes_Click shows the message and
            ' clears the selection.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Nothing happens unless a row is selected in dgvSelector, because every filter reads from the
    ''' selected row.
    ''' </summary>
    Private Sub cmdLotes_Click(sender As System.Object, e As System.EventArgs) Handles cmdLotes.Click
        Try
            If dgvSelector.SelectedRows.Count > 0 Then

                Dim table As String = ""
                Dim fields As String = ""
                Dim where As String = ""
                ' Every case limits rows to My.Settings.Company, positive stock and the selected
                ' product. Any other tipoentrada leaves the table, fields and filter empty.
                Select Case tipoentrada
                    ' For "1", rows are trace entries from closed transactions of the current
                    ' clienteproveedor, excluding locations whose type_of is '3'.
                    Case "1" 'Recepcion...
                        table = "warehouse_trace BL LEFT JOIN warehouse_batch B ON B.id = BL.batch_id LEFT JOIN warehouse_location L ON BL.destination_id = L.id LEFT JOIN warehouse_transaction T ON T.id = BL.transaction_id"
                        fields = "BL.id, BL.batch_id, B.batch, B.expiration_date, BL.date, BL.stock, BL.units"
                        where = " AND T.close = true AND B.company_id = " & My.Settings.Company & " AND BL.stock > 0 AND B.product_id = " & dgvSelector.SelectedRows(0).Cells("product_id").Value & " AND L.type_of <> '3' AND T.customer_id = " & clienteproveedor
                    Case "2" 'Entregas...
                        table = "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON B.id = BL.batch_id"
                        ' The empty string aliased as location supplies a location column with no
                        ' content.
                        fields = "BL.id, BL.batch_id, B.batch, B.expiration_date, B.date, BL.location_id, " & "''" & " As location, BL.stock, BL.units, B.trading_offer"
                        ' The coalesce counts a batch with no purchase-order trace as closed, so
                        ' it stays listed. LIMIT 1 means the close flag of only one such trace
                        ' decides.
                        where = " AND coalesce((SELECT T.close FROM warehouse_trace TR LEFT JOIN warehouse_transaction T ON TR.transaction_id = T.id WHERE TR.batch_id = BL.batch_id AND TR.purchase_order_line_id IS NOT NULL LIMIT 1),true) = true"
                        where += " AND B.company_id = " & My.Settings.Company & modBD.LCwhereRapido("location_id", "0") & " AND BL.stock > 0 AND B.product_id = " & dgvSelector.SelectedRows(0).Cells("product_id").Value
                        where += " AND BL.location_id IN (SELECT L.id FROM warehouse_location L WHERE L.type_of IN ('0','1','7'))"
                        where += " AND B.trading_offer = " & trading_offer
                    ' Same filter as "2", except that the batch supplier must match the selected
                    ' row's supplier_id and trading_offer is not checked.
                    Case "3" 'Traslado
                        table = "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON B.id = BL.batch_id"
                        fields = "BL.id, BL.batch_id, B.batch, B.expiration_date, B.date, BL.location_id, " & "''" & " As location, BL.stock, BL.units"
                        where = " AND coalesce((SELECT T.close FROM warehouse_trace TR LEFT JOIN warehouse_transaction T ON TR.transaction_id = T.id WHERE TR.batch_id = BL.batch_id AND TR.purchase_order_line_id IS NOT NULL LIMIT 1),true) = true"
                        where += " AND B.company_id = " & My.Settings.Company & modBD.LCwhereRapido("location_id", "0") & " AND BL.stock > 0 AND B.product_id = " & dgvSelector.SelectedRows(0).Cells("product_id").Value & " AND B.supplier_id = " & dgvSelector.SelectedRows(0).Cells("supplier_id").Value
                        where += " AND BL.location_id IN (SELECT L.id FROM warehouse_location L WHERE L.type_of IN ('0','1','7'))"
                    ' For "6" the purchase-order close check is skipped, leaving company,
                    ' location, stock and product filters.
                    Case "6" 'devoluciones cliente
                        table = "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON B.id = BL.batch_id"
                        fields = "BL.id, BL.batch_id, B.batch, B.expiration_date, B.date, BL.location_id, " & "''" & " As location, BL.stock, BL.units"
                        where = " AND B.company_id = " & My.Settings.Company & modBD.LCwhereRapido("location_id", "0") & " AND BL.stock > 0 AND B.product_id = " & dgvSelector.SelectedRows(0).Cells("product_id").Value
                        where += " AND BL.location_id IN (SELECT L.id FROM warehouse_location L WHERE L.type_of IN ('0','1','7'))"
                End Select

                ' For serialised products the picker gets a num_sn2 count: per batch and location
                ' for "2", "3" and "6", and per trace row for "1".
                If dgvSelector.SelectedRows(0).Cells("sn").Value <> 0 Then
                    If New List(Of String)({"2", "3", "6"}).Contains(tipoentrada) Then fields += ", (SELECT COUNT(*) FROM warehouse_batchserialnumber BSN WHERE BSN.batch_id = BL.batch_id AND BSN.location_id = BL.location_id) As num_sn2" Else fields += ", (SELECT COUNT(*) FROM warehouse_traceserialnumber BSN WHERE BSN.trace_id = BL.id) As num_sn2"
                End If

                ' A child line must be served whole, so only batches holding at least the pending
                ' quantity are offered, matching SeleccionLote. Replacing the comma turns a
                ' pending value such as "2,5" into the SQL literal 2.5.
                If New List(Of String)({"0", "1", "2", "3"}).Contains(tipoentrada) AndAlso dgvSelector.SelectedRows(0).Cells("father_id").Value.ToString <> "" Then
                    where += " AND BL.stock >= " & dgvSelector.SelectedRows(0).Cells("quantity_pending").Value.ToString.Replace(",", ".")
                End If

                ' The picker lists batches ordered by expiration date, then date; the chosen value
                ' comes back in frmVisualizadorReturn.
                Visualizador(Me, table, where, "Lotes del artículo " & modBD.DameDato("products_product", "name", "id", dgvSelector.SelectedRows(0).Cells("product_id").Value, "", ""), _
                             "batch", fields, True, "id", "B.expiration_date, B.date", False, True, False, "0")

                ' An empty return means nothing was picked, and the current selection is kept.
                If frmVisualizadorReturn = "" Then Exit Sub
                ' The id is kept in a form field because cmdSerials_Click later uses it to reopen
                ' the serial selector.
                batchlocation_id = CInt(frmVisualizadorReturn)
                SeleccionLote(batchlocation_id)

                ' If the batch has more serial numbers than the pending quantity, the user chooses
                ' them in SelectorMultiple; otherwise all are taken. With 3 pending, 5 serials
                ' open the selector and 3 serials are added directly.
                If dgvSelector.SelectedRows(0).Cells("sn").Value <> 0 Then
                    Dim dt2 As DataSet
                    Select Case tipoentrada
                        Case "1"
                            dt2 = modBD.DameDataSet("warehouse_traceserialnumber", "id, sn", "trace_id", batchlocation_id, "", "")
                            serials.Clear()
                            If Not dt2 Is Nothing Then
                                If dt2.Tables(0).Rows.Count > dgvSelector.SelectedRows(0).Cells("quantity_pending").Value Then
                                    serials = modFunc.SelectorMultiple("warehouse_traceserialnumber", "sn", "sn", " AND trace_id = " & batchlocation_id.ToString, _
                                                                       "sn", Traduce("seleccion_ns"), "stock", "id, sn, stock", False)
                                Else
                                    For Each Row As DataRow In dt2.Tables(0).Rows
                                        serials.Add(CInt(Row("id")), Row("sn").ToString)
                                    Next
                                End If
                            End If
                        Case "2", "3", "6"
                            ' Batch-location serials are keyed by batch and location, so both are
                            ' read first. If the row is missing, Rows(0) throws and the handler
                            ' below resets the form.
                            Dim dt As DataSet = modBD.DameDataSet("warehouse_batchlocation", "batch_id, location_id", "id", batchlocation_id, "", "")
                            If Not dt Is Nothing AndAlso dt.Tables.Count > 0 Then
                                dt2 = modBD.DameDataSet("warehouse_batchserialnumber", "id, sn", "1", "1", " AND batch_id = " & dt.Tables(0).Rows(0).Item("batch_id").ToString & " AND location_id = " & dt.Tables(0).Rows(0).Item("location_id").ToString, "")
                                serials.Clear()
                                If Not dt2 Is Nothing Then
                                    If dt2.Tables(0).Rows.Count > dgvSelector.SelectedRows(0).Cells("quantity_pending").Value Then
                                        serials = modFunc.SelectorMultiple("warehouse_batchserialnumber", "sn", "sn", " AND batch_id = " & dt.Tables(0).Rows(0).Item("batch_id").ToString & " AND location_id = " & dt.Tables(0).Rows(0).Item("location_id").ToString, _
                                                                           "sn", Traduce("seleccion_ns"), "stock", "id, sn, stock", False)
                                    Else
                                        For Each Row As DataRow In dt2.Tables(0).Rows
                                            serials.Add(CInt(Row("id")), Row("sn").ToString)
                                        Next
                                    End If
                                End If
                            End If
                    End Select

                    ' RellenaSerials overwrites the quantities SeleccionLote set with serial
                    ' totals, and the control is then locked so quantity follows the chosen
                    ' serials only.
                    RellenaSerials(cmdSerials, UsrStockUnits2)
                    UsrStockUnits2.Enabled = False
                Else
                    ' Without serials the quantity stays editable only while some stock was
                    ' prefilled.
                    UsrStockUnits2.Enabled = (UsrStockUnits2.Stock.Value > 0)
                End If
                ' And evaluates both sides; the add button needs both a stock and a unit quantity
                ' above zero.
                cmdAdd2.Enabled = (UsrStockUnits2.Stock.Value > 0) And (UsrStockUnits2.Units.Value > 0)
            End If
        Catch ex As Exception
            ' On any failure the message is shown, the caption, batch id and serials are cleared,
            ' and SeleccionLote(0) disables cmdAdd2.
            MsgBox(ex.Message)
            cmdLotes.Text = Traduce("seleccion_lote_ns")
            batchlocation_id = 0
            serials.Clear()
            SeleccionLote(0)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the serial button and quantity control from the shared serials dictionary. For
    ''' tipoentrada "7" the button stays enabled even with no serials, and its caption is prefixed
    ''' with the translated "eliminar" text. IIf evaluates both branches, so Traduce runs every
    ''' time.
    ''' </summary>
    Private Sub RellenaSerials(ByRef botonserials As Button, ByRef controlud As usrStockUnits)
        Try
            If serials.Count > 0 Then
                botonserials.Enabled = True
                botonserials.Text = CStr(IIf(tipoentrada = "7", Traduce("eliminar") + ": ", "")) & serials.Count.ToString
            ElseIf tipoentrada = "7" Then
                botonserials.Enabled = True
                botonserials.Text = CStr(IIf(tipoentrada = "7", Traduce("eliminar") + ": ", "")) & serials.Count.ToString
            Else
                botonserials.Enabled = False
                botonserials.Text = ""

            End If
            If serials.Count > 0 Then
                ' With Tag 0, Stock is the sum of each serial's stock column and Units is the
                ' serial count: serials holding 1.5 and 2 give Stock 3.5 and Units 2. With Tag 1
                ' or 2 both equal the count. Other Tag values leave the control unchanged.
                Select Case controlud.Stock.Tag
                    Case 0
                        Dim value As Double = 0
                        For Each serial As KeyValuePair(Of Integer, String) In serials
                            ' Serials for tipoentrada "1" or "5" come from
                            ' warehouse_traceserialnumber, and all others from
                            ' warehouse_batchserialnumber; each serial costs one query.
                            value += CDbl(modBD.DameDato(CStr(IIf(tipoentrada = "1" Or tipoentrada = "5", "warehouse_traceserialnumber", "warehouse_batchserialnumber")), "stock", "id", serial.Key, "", ""))
                        Next
                        controlud.Stock.Maximum = value
                        controlud.Units.Maximum = serials.Count
                        controlud.Stock.Value = value
                        controlud.Units.Value = serials.Count
                    Case 1, 2
                        controlud.Stock.Maximum = serials.Count
                        controlud.Units.Maximum = serials.Count
                        controlud.Stock.Value = serials.Count
                        controlud.Units.Value = serials.Count
                End Select
            Else
                ' With no serials selected, both limits and values drop to zero, which also keeps
                ' cmdAdd2 disabled in cmdLotes_Click.
                controlud.Stock.Maximum = 0
                controlud.Units.Maximum = 0
                controlud.Stock.Value = 0
                controlud.Units.Value = 0
            End If
            ' The current serials dictionary is assigned to frmSelectorMultipleReturn after every
            ' refresh.
            frmSelectorMultipleReturn = serials
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub cmdSerials_Click(sender As System.Object, e As System.EventArgs) Handles cmdSerials.Click
        Try
            ' The current selection is placed in frmSelectorMultipleReturn before the selector
            ' opens.
            frmSelectorMultipleReturn = serials
            ' Any tipoentrada other than those listed leaves serials unchanged, but RellenaSerials
            ' still recalculates the quantities.
            Select Case tipoentrada
                Case "1"
                    serials = modFunc.SelectorMultiple("warehouse_traceserialnumber", "sn", "sn", " AND trace_id = " & batchlocation_id.ToString, _
                                                               "sn", Traduce("seleccion_ns"), "stock", "id, sn, stock", False)
                Case "2", "3", "6"
                    ' Batch and location are looked up from batchlocation_id on each click, which
                    ' takes two extra queries.
                    serials = modFunc.SelectorMultiple("warehouse_batchserialnumber", "sn", "sn", " AND batch_id = " & modBD.DameDato("warehouse_batchlocation", "batch_id", "id", batchlocation_id, "", "") & " AND location_id = " & modBD.DameDato("warehouse_batchlocation", "location_id", "id", batchlocation_id, "", ""), _
                                                       "sn", Traduce("seleccion_ns"), "stock", "id, sn, stock", False)
            End Select
            RellenaSerials(cmdSerials, UsrStockUnits2)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        ' The destination check runs outside the Try, so an exception from it is not caught here.
        If ValidaUbicaciones(cmbDestino) = False Then Exit Sub
        Try
            If dgvSelector.SelectedRows.Count > 0 Then
                ' Quantities of composite products must be a whole multiple of multiplier, unless
                ' the multiplier is 1. With multiplier 6, a stock of 14 leaves 2 and is rejected,
                ' while 18 passes. And evaluates both conditions.
                If UsrStockUnits1.Stock.Value Mod dgvSelector.SelectedRows(0).Cells("multiplier").Value <> 0 And dgvSelector.SelectedRows(0).Cells("multiplier").Value <> 1 Then
                    Msj("Revise la cantidad por favor." & Chr(13) & Chr(10) & "Este producto es un producto compuesto y debe ser múltiplo de " & FormatNumber(dgvSelector.SelectedRows(0).Cells("multiplier").Value, 0) & ".", False, 6)
                    Exit Sub
                End If

                Dim product_id As String = dgvSelector.SelectedRows(0).Cells("product_id").Value.ToString
                If MsgConfirma(Me, Traduce("confirma_entrada_de") & DameDato("products_product", "name", "id", product_id, "", ""), Nothing, False) = False Then Exit Sub

                Dim sponid As String = dgvSelector.SelectedRows(0).Cells("id").Value.ToString

                Dim funit As Integer = CInt(dgvSelector.SelectedRows(0).Cells("unit_of_measure_id").Value.ToString)
                Dim fexp_date As Date
                ' When expires is "0", Nothing gives the Date default, 1 January 0001; any other
                ' value takes the picker's date.
                Select Case DameDato("products_product", "expires", "id", product_id, "", "")
                    Case "0"
                        fexp_date = Nothing
                    Case Else
                        fexp_date = dtpFechaCaducidad.Value
                End Select

                ' Each quantity is rounded to the control's DecimalPlaces through a formatted
                ' string and parsed back: 2.345 with 2 places becomes 2.35. Both steps use the
                ' current culture.
                RecepcionMercancia(tipoentrada, CInt(sponid), CDbl(FormatNumber(UsrStockUnits1.Stock.Value, UsrStockUnits1.Stock.DecimalPlaces)), fexp_date, product_id, txtLoteExterno.Text, CDbl(FormatNumber(UsrStockUnits1.Units.Value, UsrStockUnits1.Units.DecimalPlaces)), cmbDestino.SelectedValue, funit, CInt(transaction), dgvSelector.SelectedRows(0).Cells("father_id").Value.ToString, CInt(dgvSelector.SelectedRows(0).Cells("multiplier").Value), 0, 0, trading_offer)
                ' Only an sn value of exactly 1 offers serial entry here, while other methods
                ' treat any nonzero value as serialised. frmSN reads last_trace after the receipt,
                ' and the unit count goes through CInt, which rounds halves to even.
                If dgvSelector.SelectedRows(0).Cells("sn").Value = 1 Then
                    If MsgConfirma(Me, Traduce("producto_serializable_desea"), Nothing, False) Then
                        frmSN.ActualizaStock = False
                        frmSN.trace = last_trace
                        frmSN.Units = CInt(UsrStockUnits1.Units.Value)
                        frmSN.location_id = cmbDestino.SelectedValue
                        frmSN.CargaSerials()
                        frmSN.ShowDialog()
                    End If
                End If

                ' The transaction is reloaded first, then batches newest first, then products. Any
                ' exception after the receipt skips these reloads and is shown to the user.
                whereproduct = ""
                CargaTransaction()
                CargaBatch("date DESC")
                CargaProductos()
            End If
        Catch ex As Exception
            ' Errors from the receipt or the reloads are only shown; nothing is rolled back here.
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
