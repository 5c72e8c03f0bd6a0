' Two barcode-driven shipping flows for the transaction form. cmdPickingPistola_Click queries the
' pending sale order lines and assigns each line stock from batch locations, earliest expiry
' first, into an in-memory pick list. It then walks that list by location name and ships each row
' once the scanned code matches its product. cmdPick_Click loads batches into dgvBatch and has the
' operator scan every row, or only the rows still unscanned. Each row is marked green or red, and
' the button image is set from the result. Both flows read the scan from frmEntradaEscritaReturn
' after calling EntradaEscrita; an empty string means nothing was read. Option Compare Text makes
' every string comparison here case-insensitive, including the product id checks.
Option Compare Text

Partial Public Class frmTransaction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a picking list from pending order lines and their available batch stock, then ships
    ''' each row only after a matching scan. It runs after a confirmation and always ends by
    ''' refreshing the form, even on cancel or error.
    ''' </summary>
    Private Sub cmdPickingPistola_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPickingPistola.Click


        Try
            Dim order As String

            ' If the user declines, no query runs, but the Finally block still refreshes the form.
            If MsgConfirma(Me, Traduce("confirma_servir_autom_picking") & vbCrLf & Traduce("seguro")) Then

                Loading("Preparando picking list...")

                ' The column order here must match the positional arguments of DT.Rows.Add below,
                ' because rows are added by position and not by name.
                Dim DT As New DataTable()
                DT.Columns.Add(New DataColumn("tipoentrada", Type.GetType("System.String")))
                DT.Columns.Add(New DataColumn("idline", Type.GetType("System.Int32")))
                DT.Columns.Add(New DataColumn("quantity_stock", Type.GetType("System.Double")))
                DT.Columns.Add(New DataColumn("product_id", Type.GetType("System.String")))
                DT.Columns.Add(New DataColumn("batch_id", Type.GetType("System.String")))
                DT.Columns.Add(New DataColumn("quantity_units", Type.GetType("System.Double")))
                DT.Columns.Add(New DataColumn("source_id", Type.GetType("System.Int32")))
                DT.Columns.Add(New DataColumn("destination_id", Type.GetType("System.Int32")))
                DT.Columns.Add(New DataColumn("units_of_measure_id", Type.GetType("System.Int32")))
                DT.Columns.Add(New DataColumn("idtransaction", Type.GetType("System.Int32")))
                DT.Columns.Add(New DataColumn("father_id", Type.GetType("System.String")))
                DT.Columns.Add(New DataColumn("multiplier", Type.GetType("System.Int32")))
                DT.Columns.Add(New DataColumn("description", Type.GetType("System.String")))
                DT.Columns.Add(New DataColumn("manufacturer", Type.GetType("System.String")))
                DT.Columns.Add(New DataColumn("source_id_name", Type.GetType("System.String")))


                ' pack is the pending quantity of the parent line; it is null when the line has no
                ' parent.
                Dim campos_check As String = "O.date, L.father_id, " &
                    "(SELECT L2.quantity_pending FROM sales_saleorderline L2 WHERE L2.id = L.father_id) As pack"


                ' transaction_id is only selected in multi-order mode. It is later read per row as
                ' the target transaction, matched by the customer#address key and the references
                ' in in_transactions.
                If Not transactions Is Nothing Then
                    campos_check += ", (SELECT T.id FROM warehouse_transaction T WHERE T.customer_id || '#' || T.send_addr_reference = O.customer_id || '#' || coalesce((SELECT S.reference FROM sales_saleordersend S WHERE S.sale_order_id = O.id),'') AND reference IN (" & in_transactions & ")) As transaction_id"
                End If

                campos_check += ", L.id, O.reference, O.received_date, L.product_id, L.description, quantity, quantity_pending" &
                ", L.unit_of_measure_id, (SELECT M.symbol FROM config_measure M WHERE M.id = L.unit_of_measure_id) As measure"


                ' The stock function is chosen by trading_offer and called with the configured
                ' warehouse and the line's product.
                campos_check += ", """ & IIf(trading_offer, "product_stock_real_trading_offer", "product_stock_real") & """(" & My.Settings.Warehouse & ", L.product_id) As stock"

                campos_check += ", article_code, additional_info"
                ' multiplier is the line quantity divided by its parent's quantity. For example, a
                ' parent of 2 with a child of 6 gives 3. With no parent, coalesce divides by the
                ' line's own quantity, giving 1.
                campos_check += ", L.quantity / coalesce((SELECT L2.quantity FROM sales_saleorderline L2 WHERE L2.id = L.father_id),L.quantity) As multiplier "

                ' The product lookups are restricted to the configured company, so a product id
                ' shared with another company does not leak in.
                campos_check += ", (SELECT sn FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As sn"
                campos_check += ", (SELECT expires FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As expires"
                campos_check += ", (SELECT M.name FROM products_product P LEFT JOIN products_manufacturer M ON P.manufacturer_id = M.id WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As manufacturer"


                ' LEFT JOIN keeps lines even without a matching order row, although the order
                ' filters below then drop them.
                Dim joins_check As String = "sales_saleorderline L LEFT JOIN sales_saleorder O ON L.sale_order_id = O.id"
                ' wherecentreorder starts the condition, and every clause appended after it begins
                ' with " AND".
                Dim where_check As String = wherecentreorder

                ' Only lines with something left to serve, on orders in status '0' or '1', with
                ' order_type '0'.
                where_check += " AND quantity_pending > 0 AND O.status IN ('0','1') AND O.order_type = '0'"

                ' Single-order mode filters by the current customer and send address. Single
                ' quotes are doubled so the values stay inside their SQL literals.
                If transactions Is Nothing Then
                    where_check += " AND O.customer_id = '" & Replace(clienteproveedor, "'", "''") & "'"
                    where_check += " AND coalesce((SELECT S.reference FROM sales_saleordersend S WHERE S.sale_order_id = O.id),'') = '" & Replace(destination_address, "'", "''") & "'"
                Else
                    ' Multi-order mode matches the same "customer#address" key built for
                    ' transaction_id against the list in in_multi_cli_addr.
                    where_check += " AND O.customer_id || '#' || coalesce((SELECT S.reference FROM sales_saleordersend S WHERE S.sale_order_id = O.id),'') IN (" & in_multi_cli_addr & ")"
                End If

                ' Lines that are the parent of another line are excluded, so packs are picked
                ' through their component lines, never as the pack line itself.
                where_check += " AND L.id NOT IN (SELECT DISTINCT SOL.father_id FROM sales_saleorderline SOL WHERE SOL.father_id IS NOT NULL)"

                where_check += " AND L.rejected = false"

                ' Only confirmed orders are picked.
                where_check += " AND O.confirmation_date IS NOT NULL"

                ' The line is skipped when the warehouse has no stock for the product, which
                ' avoids a per-line batch query that would return nothing.
                where_check += " AND """ & IIf(trading_offer, "product_stock_trading_offer", "product_stock") & """(" & My.Settings.Warehouse & ", L.product_id) > 0"

                ' The earliest send date must be within four days from today, or be absent.
                where_check += " AND ((SELECT S.min_date FROM sales_saleordersend S WHERE S.sale_order_id = O.id) <= current_date + interval '4' day OR (SELECT S.min_date FROM sales_saleordersend S WHERE S.sale_order_id = O.id) IS NULL)"

                ' Only products with type_of '2' that are not serial-numbered are included.
                where_check += " AND (SELECT type_of FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") = '2'"
                where_check += " AND (SELECT sn FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") = false"

                ' The order's rate must have the same trading-offer flag as the current mode.
                where_check += " AND (SELECT R.trading_offer FROM products_ratesale R WHERE R.id = O.rate_id) = " & trading_offer


                where_check += wherepedido

                ' Newest order references come first, and lines keep their sequence within each
                ' order.
                order = "O.reference DESC, sequence_number"


                ' One query returns every candidate line. Batch stock is then queried line by line
                ' inside the loop below.
                Dim DtPedidos As DataTable = DameTabla(joins_check, campos_check, "1", "1", where_check, , order)

                Unloading()

                If Not IsNothing(DtPedidos) AndAlso DtPedidos.Rows.Count > 0 Then

                    ' Maps batch-location id to the quantity already assigned in this run. Two
                    ' lines of the same product therefore cannot both claim the same stock. For
                    ' example, with 8 units in a location, a first line taking 5 leaves 3 for the
                    ' next.
                    Dim stockUsado As New Dictionary(Of String, Double)

                    For Each rowPedido As DataRow In DtPedidos.Rows


                        Dim joins_bl As String = "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON B.id = BL.batch_id"
                        Dim campos_bl As String = "BL.id, BL.batch_id, B.batch, B.expiration_date, B.date, BL.location_id, '' As location, BL.stock, BL.units"
                        ' Candidate locations must meet four conditions. The batch must have no
                        ' purchase-line trace, or its traced transaction must be closed (coalesce
                        ' defaults to true). It must belong to the configured company and pass the
                        ' LCwhereRapido location filter. It must hold positive stock of this
                        ' line's product.
                        Dim where_bl As String = " AND coalesce((SELECT T.close FROM warehouse_trace TR LEFT JOIN warehouse_transaction T ON TR.transaction_id = T.id WHERE TR.batch_id = BL.batch_id AND TR.purchase_order_line_id IS NOT NULL LIMIT 1),true) = true" & " AND B.company_id = " & My.Settings.Company & LCwhereRapido("location_id", "0") & " AND BL.stock > 0 AND B.product_id = " & rowPedido.Item("product_id").ToString & ""
                        'tipos validos sólo PICK y BIN
                        where_bl += " AND BL.location_id IN (SELECT L.id FROM warehouse_location L WHERE L.type_of IN ('0','1','7'))"
                        'de oferta comercial o no...
                        where_bl += " AND B.trading_offer = " & trading_offer

                        ' A component line of a pack only accepts a location that holds its whole
                        ' pending quantity, so the component is never split across locations.
                        If rowPedido.Item("father_id").ToString <> "" Then
                            where_bl += " AND BL.stock >= " & rowPedido.Item("quantity_pending").ToString.Replace(",", ".")
                        End If

                        ' Earliest expiration first, then oldest batch date, so older stock leaves
                        ' first.
                        Dim order_bl As String = "B.expiration_date, B.date"

                        ' The batch query uses the same DameTabla call as the order query, with
                        ' its own join, fields, filter and order.
                        Dim Dtbl As DataTable = DameTabla(joins_bl, campos_bl, "1", "1", where_bl, , order_bl)

                        If Not IsNothing(Dtbl) AndAlso Dtbl.Rows.Count > 0 Then

                            Dim product_id As String = rowPedido.Item("product_id").ToString
                            Dim linea_id As String = rowPedido.Item("id").ToString
                            Dim unit_of_measure As Integer = rowPedido.Item("unit_of_measure_id").ToString

                            ' exist is what remains to assign for this line. It goes down with
                            ' each location used and stops the loop at zero.
                            Dim exist As Integer = rowPedido.Item("quantity_pending")

                            For Each RowBl As DataRow In Dtbl.Rows


                                'Se comprueba el stock
                                If exist <= 0 Then Exit For

                                ' The database stock is reduced by what earlier lines in this run
                                ' already took from the same location.
                                Dim idBl As String = RowBl.Item("id").ToString
                                Dim usado As Double = 0
                                stockUsado.TryGetValue(idBl, usado)
                                Dim disponible As Double = RowBl.Item("stock") - usado
                                If disponible <= 0 Then Continue For

                                ' quantity_stock is an Integer, so fractional quantities are
                                ' rounded when assigned.
                                Dim quantity_stock As Integer = 0
                                ' Takes the smaller of the location stock still unassigned and
                                ' what is still pending. For example, with 10 pending and
                                ' locations holding 6 and 8, the rows get 6 and 4.
                                If disponible > exist Then
                                    quantity_stock = exist
                                Else
                                    quantity_stock = disponible
                                End If

                                Dim idtransaction As String
                                ' In multi-order mode the transaction comes from the row's
                                ' transaction_id; otherwise the single current transaction is
                                ' used.
                                If Not transactions Is Nothing Then
                                    'Si multi pedidos
                                    idtransaction = rowPedido.Item("transaction_id")
                                Else
                                    'Si un pedido
                                    idtransaction = transaction
                                End If
                                ' Stock and units get the same quantity. Source is the batch
                                ' location, destination is the selected cmbDestino2 value, and the
                                ' location name is stored for sorting.
                                DT.Rows.Add(tipoentrada, linea_id, FormatNumber(quantity_stock, 0), product_id, RowBl.Item("batch_id").ToString, FormatNumber(quantity_stock, 0), RowBl.Item("location_id"),
                                            cmbDestino2.SelectedValue, unit_of_measure, idtransaction, rowPedido.Item("father_id").ToString, CInt(rowPedido.Item("multiplier").ToString), rowPedido.Item("description"), rowPedido.Item("manufacturer"), NameWareHouseRapido(RowBl.Item("location_id")))



                                ' Updates both the line's remainder and the location's consumed
                                ' total, which together drive the next iteration.
                                exist = exist - quantity_stock
                                stockUsado(idBl) = usado + quantity_stock

                            Next


                        End If

                    Next

                End If

                ' The pick list is sorted by location name, so the operator walks the warehouse in
                ' a stable order regardless of order sequence.
                Dim DT2 As New BindingSource()
                DT2.DataSource = DT
                DT2.Sort = "source_id_name"


                ' contador is the 1-based position shown as "n de total".
                Dim contador As Integer = 1
                For Each fila As DataRowView In DT2
                    ' The inner loop repeats the same row until a scan or choice leaves
                    ' frmEntradaEscritaReturn non-empty.
                    frmEntradaEscritaReturn = ""
                    While frmEntradaEscritaReturn = ""

                        ' Three stacked blocks show product and brand, then location, then
                        ' quantity, each larger than the last.
                        Dim html As String = "<html><body>"
                        html += "<div id='fitin' STYLE='font-family: Segoe UI; font-size: 20pt; text-align:center;overflow:auto;height:40%;'>" &
                                "<div style='display: table; overflow: hidden; width:100%;height:100%;'>" &
                                "<div style='display: table-cell; vertical-align: middle;'>"
                        html += contador & " de " & DT2.Count & "<br>" &
                                fila("description") &
                                "<br>MARCA: <strong>" & fila("manufacturer") & "</strong>"
                        html += "</div></div></div>"
                        html += "<div id='fitin' STYLE='font-family: Segoe UI; font-size: 24pt; color:DarkCyan; text-align:center;overflow:auto;height:30%;'>" &
                                "<div style='display: table; overflow: hidden; width:100%;height:100%;'>" &
                                "<div style='display: table-cell; vertical-align: middle;'>"
                        html += "Ubicación: " & NameWareHouseRapido(fila("source_id"))
                        html += "</div></div></div>"
                        html += "<div id='fitin' STYLE='font-family: Segoe UI; font-size: 30pt; color:Crimson; text-align:center;overflow:auto;height:30%;'>" &
                                "<div style='display: table; overflow: hidden; width:100%;height:100%;'>" &
                                "<div style='display: table-cell; vertical-align: middle;'>"
                        html += "<strong>" & fila("quantity_stock").ToString & "</strong>"
                        html += "</div></div></div>"
                        html += "</body></html>"

                        ' EntradaEscrita shows the page and leaves the scanned text in
                        ' frmEntradaEscritaReturn.
                        EntradaEscrita(Me, html, contador, DT2.Count)

                        ' An empty read asks whether to cancel. Yes leaves the whole Try, so the
                        ' remaining rows are not shipped, though Finally still refreshes. No shows
                        ' the same row again.
                        If frmEntradaEscritaReturn = "" Then
                            My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Hand)

                            If MsgConfirma(Me, "¿Desea CANCELAR la expedición?", Color.PeachPuff) Then
                                Exit Try
                            Else
                                Continue While
                            End If

                        Else

                            ' The scanned text is looked up as a GTIN code to get its product id;
                            ' an empty result means no match.
                            Dim leeproducto_id As String = DameDato("products_gtincode", "product_id", "code", frmEntradaEscritaReturn)

                            ' For an unknown code, accepting the skip keeps the scan text, so the
                            ' loop ends without shipping this row. Declining clears it and asks
                            ' for a new scan.
                            If leeproducto_id = "" Then
                                My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Hand)

                                If MsgConfirma(Me, "No existe ningún producto con esa referencia ¿OMITIR Y PASAR AL SIGUIENTE PRODUCTO?", Color.PeachPuff) = False Then
                                    frmEntradaEscritaReturn = ""

                                End If
                            ElseIf fila("product_id") <> leeproducto_id Then
                                ' For the wrong product, the prompt names what was read. Skipping
                                ' moves on without shipping; declining rescans.
                                My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Hand)

                                If MsgConfirma(Me, "El producto leido NO COINCIDE: " & DameDato("products_product", "name", "id", leeproducto_id) & vbCrLf & "¿OMITIR Y PASAR AL SIGUIENTE PRODUCTO?", Color.PeachPuff) = False Then
                                    frmEntradaEscritaReturn = ""
                                    Continue While
                                End If
                            Else
                                'Todo correcto

                                If MsgConfirma(Me, "LECTURA CORRECTA ¿EXPEDIR?", Color.MediumAquamarine, False) Then
                                    ' Only here is stock actually shipped. Quantities are passed
                                    ' with no decimals, using the values stored in the pick list
                                    ' row.
                                    ExpedicionMercancia(fila("tipoentrada"), fila("idline"), FormatNumber(fila("quantity_stock"), 0), fila("product_id"), fila("batch_id"), FormatNumber(fila("quantity_units"), 0), fila("source_id"),
                                                        fila("destination_id"), fila("units_of_measure_id"), fila("idtransaction"), fila("father_id"), fila("multiplier"))
                                Else
                                    ' Declining the final confirmation clears the scan so the same
                                    ' row is shown again.
                                    frmEntradaEscritaReturn = ""
                                    Continue While
                                End If

                            End If

                        End If

                    End While

                    ' The counter advances for skipped rows too, so the numbers always match list
                    ' positions.
                    contador = contador + 1
                Next


            End If

        Catch ex As Exception
            ' Errors are only shown; rows shipped before the error stay shipped.
            MsgBox(ex.Message)
        Finally
            ' The refresh runs on every exit path: after completion, cancel, decline or error.
            cmdRefresh.PerformClick()
        End Try

    End Sub

    ''' <summary>
    ''' Scan-checks the batches listed in dgvBatch and records each result as the row colour.
    ''' DarkRed means skipped or cancelled and DarkOliveGreen means confirmed. It ships nothing
    ''' itself.
    ''' </summary>
    Private Sub cmdPick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPick.Click


        Try

            ' The first five '/'-separated segments of the source location path are passed as
            ' extra fields to CargaBatch.
            Dim campos_ubicacion As String = "(split_part((SELECT LP.path FROM warehouse_locationpath LP WHERE source_id = LP.id), '/'::text, 1)), " &
                                             "(split_part((SELECT LP.path FROM warehouse_locationpath LP WHERE source_id = LP.id), '/'::text, 2)), " &
                                             "(split_part((SELECT LP.path FROM warehouse_locationpath LP WHERE source_id = LP.id), '/'::text, 3)), " &
                                             "(split_part((SELECT LP.path FROM warehouse_locationpath LP WHERE source_id = LP.id), '/'::text, 4))," &
                                             "(split_part((SELECT LP.path FROM warehouse_locationpath LP WHERE source_id = LP.id), '/'::text, 5))"
            ' CargaBatch fills dgvBatch. The row colours checked next come from earlier scan
            ' results on those rows.
            CargaBatch(campos_ubicacion)

            'Preguntamos si se desea EXPEDIR directamente todo "TODO" o bien hacerlo uno a uno...

            Dim expedirTodosLosProductos As Boolean = True

            ' Any DarkRed row means an earlier pass left something unconfirmed, so the user is
            ' asked what to rescan.
            For Each rowBatch As DataGridViewRow In dgvBatch.Rows
                If rowBatch.DefaultCellStyle.ForeColor = Color.DarkRed Then
                    expedirTodosLosProductos = False
                    Exit For
                End If
            Next

            If Not expedirTodosLosProductos Then
                ' An empty answer cancels. "0" selects all products; any other answer keeps only
                ' the DarkRed rows.
                Dim opcion As String = SelectorOpciones(Me, {"...TODOS LOS PRODUCTOS", "...SÓLO LOS PENDIENTES DE ESCANEAR"}, "DESEO ESCANEAR...")
                If opcion = "" Then
                    Exit Sub
                ElseIf opcion = "0" Then
                    expedirTodosLosProductos = True
                End If
            End If

            Dim contador As Integer = 1
            For Each rowBatch As DataGridViewRow In dgvBatch.Rows

                ' Rows not selected keep their colour and are not shown, but the counter still
                ' advances for them.
                If expedirTodosLosProductos = True Or rowBatch.DefaultCellStyle.ForeColor = Color.DarkRed Then

                    ' doit becomes True only when the final confirmation is accepted; every other
                    ' way out of the loop leaves it False.
                    Dim doit As Boolean = False
                    frmEntradaEscritaReturn = ""
                    ' Same scan loop as the picking flow: it repeats until frmEntradaEscritaReturn
                    ' holds an accepted or skipped read.
                    While frmEntradaEscritaReturn = ""

                        Dim html As String = "<html><body>"
                        html += "<div id='fitin' STYLE='font-family: Segoe UI; font-size: 20pt; text-align:center;overflow:auto;height:40%;'>" &
                                "<div style='display: table; overflow: hidden; width:100%;height:100%;'>" &
                                "<div style='display: table-cell; vertical-align: middle;'>"
                        html += contador & " de " & dgvBatch.Rows.Count & "<br>" &
                                rowBatch.Cells("description_oculto").Value.ToString &
                                "<br>MARCA: <strong>" & rowBatch.Cells("manufacturer").Value.ToString & "</strong>"
                        html += "</div></div></div>"
                        html += "<div id='fitin' STYLE='font-family: Segoe UI; font-size: 24pt; color:DarkCyan; text-align:center;overflow:auto;height:30%;'>" &
                                "<div style='display: table; overflow: hidden; width:100%;height:100%;'>" &
                                "<div style='display: table-cell; vertical-align: middle;'>"
                        html += "Ubicación: " & NameWareHouseRapido(rowBatch.Cells("source_id").Value)
                        html += "</div></div></div>"
                        html += "<div id='fitin' STYLE='font-family: Segoe UI; font-size: 30pt; color:Crimson; text-align:center;overflow:auto;height:30%;'>" &
                                "<div style='display: table; overflow: hidden; width:100%;height:100%;'>" &
                                "<div style='display: table-cell; vertical-align: middle;'>"
                        ' The quantity shown is the row's stock cell.
                        html += "<strong>" & rowBatch.Cells("stock").Value.ToString & "</strong>"
                        html += "</div></div></div>"
                        html += "</body></html>"

                        ' The counter and the total come from the full grid, so skipped rows still
                        ' count toward the total.
                        EntradaEscrita(Me, html, contador, dgvBatch.Rows.Count)

                        ' Cancelling leaves the row loop only. Rows already scanned keep their
                        ' colours, and the icon update below still runs.
                        If frmEntradaEscritaReturn = "" Then
                            My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Hand)


                            If MsgConfirma(Me, "¿Desea CANCELAR la expedición?", Color.PeachPuff) Then
                                Exit For
                            Else
                                Continue While
                            End If


                        Else
                            ' The scanned code is resolved to a product id through the GTIN table.
                            Dim leeproducto_id As String = DameDato("products_gtincode", "product_id", "code", frmEntradaEscritaReturn)

                            ' Skipping an unknown code ends the loop with doit False, so the row
                            ' turns DarkRed.
                            If leeproducto_id = "" Then
                                My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Hand)

                                If MsgConfirma(Me, "No existe ningún producto con esa referencia ¿OMITIR Y PASAR AL SIGUIENTE PRODUCTO?", Color.PeachPuff) = False Then
                                    frmEntradaEscritaReturn = ""

                                End If
                            ElseIf rowBatch.Cells("product_id").Value.ToString <> leeproducto_id Then
                                My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Hand)

                                If MsgConfirma(Me, "El producto leido NO COINCIDE: " & DameDato("products_product", "name", "id", leeproducto_id) & vbCrLf & "¿OMITIR Y PASAR AL SIGUIENTE PRODUCTO?", Color.PeachPuff) = False Then
                                    frmEntradaEscritaReturn = ""
                                    Continue While
                                End If
                            Else
                                'Todo correcto

                                If MsgConfirma(Me, "LECTURA CORRECTA ¿EXPEDIR?", Color.MediumAquamarine, False) Then
                                    ' Only here is the row marked as confirmed.
                                    doit = True
                                Else
                                    frmEntradaEscritaReturn = ""
                                    Continue While
                                End If

                            End If

                        End If

                    End While

                    ' SelectionForeColor is set as well, so the result still shows while the row
                    ' is selected.
                    If doit Then
                        rowBatch.DefaultCellStyle.SelectionForeColor = Color.DarkOliveGreen
                        rowBatch.DefaultCellStyle.ForeColor = Color.DarkOliveGreen
                    Else
                        rowBatch.DefaultCellStyle.SelectionForeColor = Color.DarkRed
                        rowBatch.DefaultCellStyle.ForeColor = Color.DarkRed
                    End If

                End If
                contador = contador + 1
            Next


            'Cambiamos icono para reflejar si está todo expedido o no
            For Each rowBatch As DataGridViewRow In dgvBatch.Rows
                ' Any DarkRed row sets the failure icon and stops the check. Otherwise any green
                ' row sets the success icon, and if no row is coloured the image stays unchanged.
                If rowBatch.DefaultCellStyle.ForeColor = Color.DarkOliveGreen Then
                    cmdPick.Image = My.Resources.scan_48_ok
                End If
                If rowBatch.DefaultCellStyle.ForeColor = Color.DarkRed Then
                    cmdPick.Image = My.Resources.scan_48_ko
                    Exit For
                End If
            Next


        Catch ex As Exception
            ' Errors are shown and the colours already set remain, but the icon update is skipped.
            MsgBox(ex.Message)
        End Try



    End Sub

End Class
