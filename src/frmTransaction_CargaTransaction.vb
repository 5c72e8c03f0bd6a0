' Fills the selection grid dgvSelector with the rows that can be added to the current warehouse
' transaction, chosen by the type code in tipoentrada: order lines, batch stocks, transfer traces
' or transfer requests. The method builds SQL pieces in the form fields _select, table, where and
' order. It joins them with the form-wide filters wherecompany, whereproduct and wherepedido,
' fills ds through adapter on conR and binds ds.Tables(0). When transactions holds several
' references, they are first turned into quoted SQL lists for the sales shipment query. Option
' Compare Text makes the string = and <> tests, and the Select Case on tipoentrada,
' case-insensitive.
Option Compare Text

Imports System.Data.Odbc

Partial Public Class frmTransaction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads form state such as tipoentrada, transaction, clienteproveedor, trading_offer,
    ''' StockCero, SoloUd and cmbUbicaciones. It leaves its results in ds, the grid, the paging
    ''' control and the string fields _select, table, where, order and sql, returns nothing and
    ''' reports any failure itself.
    ''' </summary>
    Private Sub CargaTransaction()
        Try
            ' A non-Nothing transactions switches on multi-transaction mode: a list of references
            ' replaces the single customer and destination. This changes the sales shipment query
            ' and skips UpdateSupplierCustomerTransaction further down.
            If Not transactions Is Nothing Then
                For Each transactionRef As String In transactions
                    ' Each reference is wrapped in single quotes with inner quotes doubled, and a
                    ' comma is added after it. For references A1 and O'B the text grows to
                    ' 'A1','O''B', before the last comma is cut below. New text is appended to
                    ' whatever in_transactions already holds.
                    in_transactions = in_transactions & "'" & Replace(transactionRef, "'", "''") & "',"
                    ' transactions_ids receives one entry per reference, in the same order,
                    ' holding what DameDato returns for that reference from
                    ' warehouse_transaction's id column; the list is added to, not replaced.
                    transactions_ids.Add(DameDato("warehouse_transaction", "id", "reference", transactionRef, "", ""))
                Next
                ' The length check keeps Substring from failing when nothing was added and the
                ' string is still empty.
                If in_transactions.Length > 0 Then
                    in_transactions = in_transactions.Substring(0, in_transactions.Length - 1)
                End If

                ' multi_cli_addr is split on commas and quoted the same way. The shipment filter
                ' later compares each piece with customer_id || '#' || send reference, so only
                ' pieces in that customer#reference form can match. An empty multi_cli_addr still
                ' yields one element, giving the list ''.
                For Each addr As String In multi_cli_addr.Split(",")
                    in_multi_cli_addr = in_multi_cli_addr & "'" & Replace(addr, "'", "''") & "',"
                Next
                If in_multi_cli_addr.Length > 0 Then
                    in_multi_cli_addr = in_multi_cli_addr.Substring(0, in_multi_cli_addr.Length - 1)
                End If
            End If
            ' All four add buttons are disabled at the start of every load; nothing in this method
            ' turns them back on, neither on success, nor on the early exit for an unknown type,
            ' nor on the error path.
            cmdAdd.Enabled = False
            cmdAdd2.Enabled = False
            cmdAdd3.Enabled = False
            cmdAdd4.Enabled = False
            ' The rows go first: unbinding a grid that still has rows formats its button cells
            ' while the data columns they read are being removed.
            ds.Clear()
            dgvSelector.DataSource = Nothing
            ' Each branch fills _select, table, where and order for one entry type and, when
            ' transaction is set, writes the transaction header into lblTransaction. The where
            ' piece is appended after 'WHERE 1=1 ' in the final statement, so it must be empty or
            ' start with ' AND'. The literal pieces here all do, and wherecentreorder is put first
            ' in the order-based types.
            Select Case tipoentrada
                Case "0" 'Recepción compra
                    ' The header reads row 0 of the transaction; if transaction names no existing
                    ' row, the error lands in the Catch and the grid is not loaded.
                    If transaction <> "" Then
                        Dim dsT As DataSet = DameDataSet("warehouse_transaction", "*", "id", transaction, "", "")
                        lblTransaction.Text = nameclipro & Traduce("tr_recepcion_compra") & dsT.Tables(0).Rows(0).Item("reference").ToString
                        ' The same date value is converted twice and shown as short date plus
                        ' short time in the current culture.
                        lblTransaction.Text = lblTransaction.Text & " (" & CDate(dsT.Tables(0).Rows(0).Item("date")).ToShortDateString & " " & CDate(dsT.Tables(0).Rows(0).Item("date")).ToShortTimeString & ")"
                    End If
                    ' pack is the quantity still pending on the parent line named by father_id; it
                    ' is NULL for lines without a parent.
                    _select = "O.date, L.father_id, (SELECT L2.quantity_pending FROM purchases_purchaseorderline L2 WHERE L2.id = L.father_id) As pack, "
                    _select = _select & "L.id, O.reference, O.send_date, L.product_id, L.description As description_oculto, "
                    _select = _select & "(SELECT M.name FROM products_product P LEFT JOIN products_manufacturer M ON P.manufacturer_id = M.id WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As manufacturer, "
                    _select = _select & "quantity, quantity_pending, L.unit_of_measure_id, (SELECT M.symbol FROM config_measure M WHERE M.id = L.unit_of_measure_id) As measure, article_code As code_bar, additional_info"
                    ' multiplier is the line quantity over its parent's quantity, e.g. 6 on a line
                    ' whose parent has 2 gives 3. With no parent, COALESCE falls back to the
                    ' line's own quantity, giving 1.
                    _select = _select & ", L.quantity / coalesce((SELECT L2.quantity FROM purchases_purchaseorderline L2 WHERE L2.id = L.father_id),L.quantity) As multiplier "
                    ' sn, expires, group_of_id and hazard are read from the product row of the
                    ' configured company, so a product under another company yields NULL for them.
                    _select = _select & ", (SELECT sn FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As sn"
                    _select = _select & ", (SELECT expires FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As expires"
                    _select = _select & ", (SELECT group_of_id FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As group_of_id"
                    _select = _select & ", (SELECT SUM(LS.quantity_pending) FROM sales_saleorderline LS LEFT JOIN sales_saleorder O ON LS.sale_order_id = O.id WHERE LS.quantity_pending > 0 AND O.status IN ('0','1') AND O.order_type = '0' AND LS.id = L.product_id) As quantity_sales"
                    ' peso_oculto takes the packaging weight expressed in the DefaultMeasure unit,
                    ' and 0 when the product has no such packaging.
                    _select = _select & ", COALESCE((SELECT P.weight FROM products_productpackaging P WHERE P.product_id = L.product_id AND P.weight_measure_id = " & My.Settings.DefaultMeasure & "),0) As peso_oculto"
                    ' ean_oculto counts the product's GTIN codes; 0 means none are registered.
                    _select = _select & ", (SELECT COUNT(G.code) FROM products_gtincode G WHERE G.product_id = L.product_id) As ean_oculto"
                    ' trading_offer is shown per row from the order's purchase rate, and the where
                    ' clause below also pins it to the form's trading_offer.
                    _select = _select & ", (SELECT R.trading_offer FROM products_ratepurchase R WHERE R.id = O.rate_id) As trading_offer"
                    _select = _select & ", (SELECT C.alpha2_code FROM products_product P LEFT JOIN config_country C ON P.manufacture_country_id = C.id WHERE P.id = L.product_id) As alpha2_code_oculto"
                    _select = _select & ", (SELECT P.hazard FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As hazard"

                    ' Although the order is LEFT JOINed, the conditions on O columns in where drop
                    ' any line whose order is missing, so only lines with an order reach the grid.
                    table = "purchases_purchaseorderline L LEFT JOIN purchases_purchaseorder O ON L.purchase_order_id = O.id"
                    ' Purchase receipt lines must still be pending, on an order that was sent, in
                    ' status 0 or 1, of order type 0, for the supplier in clienteproveedor. Quotes
                    ' are doubled so a name with an apostrophe stays inside the literal.
                    where = wherecentreorder & " AND quantity_pending > 0 AND O.send_date IS NOT NULL AND O.status IN ('0','1') AND O.order_type = '0' AND O.supplier_id = '" & Replace(clienteproveedor, "'", "''") & "'"
                    ' Lines that are the parent of another line are excluded, so only leaf lines
                    ' are offered; pack and multiplier describe them relative to their parent.
                    where = where & " AND L.id NOT IN (SELECT DISTINCT POL.father_id FROM purchases_purchaseorderline POL WHERE POL.father_id IS NOT NULL)"
                    ' trading_offer is spliced in through its string form, so the order's rate
                    ' must carry the same trading-offer flag as the form.
                    where = where & " AND (SELECT R.trading_offer FROM products_ratepurchase R WHERE R.id = O.rate_id) = " & trading_offer

                    order = "O.reference, sequence_number"
                Case "1" 'Devolución venta
                    ' Column 0 of the grid is hidden for types 1 to 6; types 0 and 7 do not set
                    ' it, so they keep whatever visibility it had.
                    dgvSelector.Columns(0).Visible = False
                    If transaction <> "" Then
                        ' Here the header comes from three separate DameDato calls on
                        ' warehouse_transaction, one for the reference and two for the date,
                        ' rather than from one data set.
                        lblTransaction.Text = nameclipro & Traduce("tr_devolucion_venta") & DameDato("warehouse_transaction", "reference", "id", transaction, "", "") & " (" & CDate(DameDato("warehouse_transaction", "date", "id", transaction, "", "")).ToShortDateString & " " & CDate(DameDato("warehouse_transaction", "date", "id", transaction, "", "")).ToShortTimeString & ")"
                    End If
                    _select = "O.date, L.father_id, (SELECT L2.quantity_pending FROM sales_saleorderline L2 WHERE L2.id = L.father_id) As pack, "
                    _select = _select & "L.id, O.reference, O.received_date, L.product_id, L.description As description_oculto, "
                    _select = _select & "(SELECT M.name FROM products_product P LEFT JOIN products_manufacturer M ON P.manufacturer_id = M.id WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As manufacturer, "
                    _select = _select & "quantity, quantity_pending, L.unit_of_measure_id, (SELECT M.symbol FROM config_measure M WHERE M.id = L.unit_of_measure_id) As measure, article_code As code_bar, additional_info"
                    _select = _select & ", L.quantity / coalesce((SELECT L2.quantity FROM sales_saleorderline L2 WHERE L2.id = L.father_id),L.quantity) As multiplier "
                    _select = _select & ", (SELECT sn FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As sn"
                    _select = _select & ", (SELECT expires FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As expires"
                    _select = _select & ", COALESCE((SELECT P.weight FROM products_productpackaging P WHERE P.product_id = L.product_id AND P.weight_measure_id = " & My.Settings.DefaultMeasure & "),0) As peso_oculto"
                    _select = _select & ", (SELECT COUNT(G.code) FROM products_gtincode G WHERE G.product_id = L.product_id) As ean_oculto"
                    _select = _select & ", (SELECT C.alpha2_code FROM products_product P LEFT JOIN config_country C ON P.manufacture_country_id = C.id WHERE P.id = L.product_id) As alpha2_code_oculto"
                    _select = _select & ", (SELECT P.hazard FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As hazard"

                    table = "sales_saleorderline L LEFT JOIN sales_saleorder O ON L.sale_order_id = O.id"
                    ' Sales return lines must be pending, on an order in status 0 or 1, of order
                    ' type 1, for the customer in clienteproveedor; unlike purchase receipts there
                    ' is no trading-offer filter.
                    where = wherecentreorder & " AND quantity_pending > 0 AND O.status IN ('0','1') AND O.order_type = '1' AND O.customer_id = '" & Replace(clienteproveedor, "'", "''") & "'"
                    where = where & " AND L.id NOT IN (SELECT DISTINCT SOL.father_id FROM sales_saleorderline SOL WHERE SOL.father_id IS NOT NULL)"
                    ' Rejected lines and orders without a confirmation date are left out.
                    where = where & " AND L.rejected = false"
                    where = where & " AND O.confirmation_date IS NOT NULL"

                    order = "O.reference, sequence_number"
                Case "2" 'Expedición venta
                    dgvSelector.Columns(0).Visible = False
                    If transaction <> "" Then
                        lblTransaction.Text = nameclipro & Traduce("tr_expedicion_venta") & DameDato("warehouse_transaction", "reference", "id", transaction, "", "") & " (" & CDate(DameDato("warehouse_transaction", "date", "id", transaction, "", "")).ToShortDateString & " " & CDate(DameDato("warehouse_transaction", "date", "id", transaction, "", "")).ToShortTimeString & ")"
                    End If
                    ' Sales shipment builds pack the same way but with no trailing comma, since
                    ' the next column depends on the mode.
                    _select = "O.date, L.father_id, (SELECT L2.quantity_pending FROM sales_saleorderline L2 WHERE L2.id = L.father_id) As pack"
                    If Not transactions Is Nothing Then
                        ' Only in multi-transaction mode, transaction_id links each line to the
                        ' transaction listed in in_transactions whose customer#send_addr_reference
                        ' matches the order's customer#send reference. An order with no send row
                        ' counts as having the reference ''. The grid therefore has one more
                        ' column in this mode.
                        _select = _select & ", (SELECT T.id FROM warehouse_transaction T WHERE T.customer_id || '#' || T.send_addr_reference = O.customer_id || '#' || coalesce((SELECT S.reference FROM sales_saleordersend S WHERE S.sale_order_id = O.id),'') AND reference IN (" & in_transactions & ")) As transaction_id"
                    End If
                    _select = _select & ", L.id, O.reference, O.received_date, L.product_id, L.description As description_oculto, "
                    _select = _select & "(SELECT M.name FROM products_product P LEFT JOIN products_manufacturer M ON P.manufacturer_id = M.id WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As manufacturer, "
                    _select = _select & "quantity, quantity_pending"
                    _select = _select & ", L.unit_of_measure_id, (SELECT M.symbol FROM config_measure M WHERE M.id = L.unit_of_measure_id) As measure"
                    ' The stock function name is picked by trading_offer and written as a quoted
                    ' identifier: False gives "product_stock_real"(warehouse, product) and True
                    ' gives "product_stock_real_trading_offer"(warehouse, product). Both take the
                    ' configured warehouse and the line's product.
                    _select += ", ""product_stock_real" & IIf(trading_offer, "_trading_offer", "") & """(" & My.Settings.Warehouse & ", L.product_id) As stock_oculto"
                    _select += ", ""product_stock" & IIf(trading_offer, "_trading_offer", "") & """(" & My.Settings.Warehouse & ", L.product_id) As stock_disponible"

                    _select = _select & ", article_code As code_bar, additional_info"
                    ' margin is divided by 100 in the query, and marginshow is returned as an
                    ' empty text column.
                    _select += ", L.margin/100 as margin"
                    _select += ", '' as marginshow"
                    _select = _select & ", L.quantity / coalesce((SELECT L2.quantity FROM sales_saleorderline L2 WHERE L2.id = L.father_id),L.quantity) As multiplier "
                    _select = _select & ", (SELECT sn FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As sn"
                    _select = _select & ", (SELECT expires FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As expires"
                    _select = _select & ", COALESCE((SELECT P.weight FROM products_productpackaging P WHERE P.product_id = L.product_id AND P.weight_measure_id = " & My.Settings.DefaultMeasure & "),0) As peso_oculto"
                    _select = _select & ", (SELECT COUNT(G.code) FROM products_gtincode G WHERE G.product_id = L.product_id) As ean_oculto"
                    ' destino_envio is the name from the order's send record, or NULL when there
                    ' is none.
                    _select = _select & ", (SELECT S.name FROM sales_saleordersend S WHERE S.sale_order_id = O.id) As destino_envio"
                    _select = _select & ", (SELECT R.trading_offer FROM products_ratesale R WHERE R.id = O.rate_id) As trading_offer"
                    _select = _select & ", (SELECT C.alpha2_code FROM products_product P LEFT JOIN config_country C ON P.manufacture_country_id = C.id WHERE P.id = L.product_id) As alpha2_code_oculto"
                    _select = _select & ", (SELECT P.hazard FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As hazard"

                    table = "sales_saleorderline L LEFT JOIN sales_saleorder O ON L.sale_order_id = O.id"
                    where = wherecentreorder & " AND quantity_pending > 0 AND O.status IN ('0','1') AND O.order_type = '0'"
                    where = where & " AND L.id NOT IN (SELECT DISTINCT SOL.father_id FROM sales_saleorderline SOL WHERE SOL.father_id IS NOT NULL)"
                    where = where & " AND L.rejected = false"
                    where = where & " AND O.confirmation_date IS NOT NULL"
                    ' When StockCero is True, only lines whose product has stock above 0 are kept,
                    ' judged by the same "product_stock" function that fills stock_disponible.
                    If StockCero Then
                        where += " AND ""product_stock" & IIf(trading_offer, "_trading_offer", "") & """(" & My.Settings.Warehouse & ", L.product_id) > 0"
                    End If
                    ' Single mode filters on one customer and one destination: the order's send
                    ' reference, or '' when it has none, must equal destination_address. Multi
                    ' mode tests customer_id || '#' || reference against in_multi_cli_addr
                    ' instead, e.g. customer C1 with send reference D7 matches the piece 'C1#D7'.
                    If transactions Is Nothing Then
                        where = where & " AND O.customer_id = '" & Replace(clienteproveedor, "'", "''") & "'"
                        where = where & " AND coalesce((SELECT S.reference FROM sales_saleordersend S WHERE S.sale_order_id = O.id),'') = '" & Replace(destination_address, "'", "''") & "'"
                    Else
                        where = where & " AND O.customer_id || '#' || coalesce((SELECT S.reference FROM sales_saleordersend S WHERE S.sale_order_id = O.id),'') IN (" & in_multi_cli_addr & ")"
                    End If
                    ' Orders whose send record has a min_date more than four days after today are
                    ' held back; a NULL min_date or a missing send record passes.
                    where = where & " AND ((SELECT S.min_date FROM sales_saleordersend S WHERE S.sale_order_id = O.id) <= current_date + interval '4' day OR (SELECT S.min_date FROM sales_saleordersend S WHERE S.sale_order_id = O.id) IS NULL)"
                    where = where & " AND (SELECT R.trading_offer FROM products_ratesale R WHERE R.id = O.rate_id) = " & trading_offer
                    ' SoloUd narrows the list to lines in measure unit 1 whose product has sn set
                    ' to false.
                    If SoloUd Then
                        where = where & " AND L.unit_of_measure_id = 1 AND (SELECT sn FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") = false"
                    End If

                    ' Shipment lists orders in descending reference order, unlike the other order
                    ' types.
                    order = "O.reference DESC, sequence_number"
                Case "3" 'Devolución compra
                    dgvSelector.Columns(0).Visible = False
                    If transaction <> "" Then
                        lblTransaction.Text = nameclipro & Traduce("tr_devolucion_compra") & DameDato("warehouse_transaction", "reference", "id", transaction, "", "") & " (" & CDate(DameDato("warehouse_transaction", "date", "id", transaction, "", "")).ToShortDateString & " " & CDate(DameDato("warehouse_transaction", "date", "id", transaction, "", "")).ToShortTimeString & ")"
                    End If
                    _select = "O.date, L.father_id, (SELECT L2.quantity_pending FROM purchases_purchaseorderline L2 WHERE L2.id = L.father_id) As pack, "
                    ' Purchase returns add O.supplier_id to the columns. The lines are filtered
                    ' like receipts but with order type 1 and no trading-offer condition.
                    _select = _select & "L.id, O.supplier_id, O.reference, O.send_date, L.product_id, L.description As description_oculto, "
                    _select = _select & "(SELECT M.name FROM products_product P LEFT JOIN products_manufacturer M ON P.manufacturer_id = M.id WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As manufacturer, "
                    _select = _select & "quantity, quantity_pending, L.unit_of_measure_id, (SELECT M.symbol FROM config_measure M WHERE M.id = L.unit_of_measure_id) As measure, article_code As code_bar, additional_info"
                    _select = _select & ", L.quantity / coalesce((SELECT L2.quantity FROM purchases_purchaseorderline L2 WHERE L2.id = L.father_id),L.quantity) As multiplier "
                    _select = _select & ", (SELECT sn FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As sn"
                    _select = _select & ", (SELECT expires FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As expires"
                    _select = _select & ", COALESCE((SELECT P.weight FROM products_productpackaging P WHERE P.product_id = L.product_id AND P.weight_measure_id = " & My.Settings.DefaultMeasure & "),0) As peso_oculto"
                    _select = _select & ", (SELECT COUNT(G.code) FROM products_gtincode G WHERE G.product_id = L.product_id) As ean_oculto"
                    _select = _select & ", (SELECT C.alpha2_code FROM products_product P LEFT JOIN config_country C ON P.manufacture_country_id = C.id WHERE P.id = L.product_id) As alpha2_code_oculto"
                    _select = _select & ", (SELECT P.hazard FROM products_product P WHERE P.id = L.product_id AND P.company_id = " & My.Settings.Company & ") As hazard"

                    table = "purchases_purchaseorderline L LEFT JOIN purchases_purchaseorder O ON L.purchase_order_id = O.id"
                    where = wherecentreorder & " AND quantity_pending > 0 AND O.send_date IS NOT NULL AND O.status IN ('0','1') AND O.order_type = '1' AND O.supplier_id = '" & Replace(clienteproveedor, "'", "''") & "'"
                    where = where & " AND L.id NOT IN (SELECT DISTINCT POL.father_id FROM purchases_purchaseorderline POL WHERE POL.father_id IS NOT NULL)"

                    order = "O.reference, sequence_number"

                Case "4" 'Regularización almacén
                    dgvSelector.Columns(0).Visible = False
                    If transaction <> "" Then
                        lblTransaction.Text = Traduce("tr_movimiento_almacen") & DameDato("warehouse_transaction", "reference", "id", transaction, "", "") & " (" & CDate(DameDato("warehouse_transaction", "date", "id", transaction, "", "")).ToShortDateString & " " & CDate(DameDato("warehouse_transaction", "date", "id", transaction, "", "")).ToShortTimeString & ")"
                    End If
                    ' Warehouse adjustment lists batch stock per location: each row is a
                    ' warehouse_batchlocation joined to its batch and product, with multiplier
                    ' fixed at 1 and location as an empty column.
                    _select = "B.date, 1 As multiplier, BL.id, BL.batch_id, B.batch, BL.location_id, '' As location, B.expiration_date, B.product_id, P.measure_id, P.name As description_oculto, "
                    _select = _select & "(SELECT M.name FROM products_product P LEFT JOIN products_manufacturer M ON P.manufacturer_id = M.id WHERE P.id = B.product_id AND P.company_id = " & My.Settings.Company & ") As manufacturer, "
                    _select = _select & "BL.stock, BL.units, (SELECT M.symbol FROM config_measure M WHERE M.id = P.measure_id) As measure, P.sn, P.code_bar, "
                    ' num_sn2 counts the serial numbers registered for the batch at that location.
                    _select = _select & "(SELECT COUNT(*) FROM warehouse_batchserialnumber SN WHERE SN.batch_id = BL.batch_id AND SN.location_id = BL.location_id) As num_sn2, B.batch_supplier, "
                    _select = _select & "(SELECT S.corporate_name FROM suppliers_supplier S WHERE S.id = B.supplier_id AND S.company_id = B.company_id) As supplier"
                    _select = _select & ", COALESCE((SELECT P.weight FROM products_productpackaging P WHERE P.product_id = B.product_id AND P.weight_measure_id = " & My.Settings.DefaultMeasure & "),0) As peso_oculto"
                    _select = _select & ", (SELECT COUNT(G.code) FROM products_gtincode G WHERE G.product_id = B.product_id) As ean_oculto"
                    _select = _select & ", (SELECT C.alpha2_code FROM products_product P LEFT JOIN config_country C ON P.manufacture_country_id = C.id WHERE P.id = B.product_id) As alpha2_code_oculto"
                    _select = _select & ", P.hazard"

                    table = "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON BL.batch_id = B.id LEFT JOIN products_product P ON B.product_id = P.id AND B.company_id = P.company_id"
                    ' This where skips wherecentreorder and sets the company itself through
                    ' B.company_id, which is why the final statement omits wherecompany for types
                    ' 4 and 7. Only locations of type 0, 1 or 7 are included, plus whatever
                    ' LCwhereRapido returns.
                    where = " AND B.company_id = " & My.Settings.Company & LCwhereRapido("location_id", "0") & " AND BL.location_id IN (SELECT L.id FROM warehouse_location L WHERE L.type_of IN ('0','1','7'))"
                    ' Index 0 of cmbUbicaciones means no location filter; any later entry
                    ' restricts rows to its SelectedValue.
                    If cmbUbicaciones.SelectedIndex > 0 Then
                        where = where & " AND BL.location_id = " & cmbUbicaciones.SelectedValue
                    End If
                    ' A batch is listed only if the transaction of a trace linking it to a
                    ' purchase order line is closed; LIMIT 1 makes this test look at a single such
                    ' trace. Batches with no such trace pass, because COALESCE turns the missing
                    ' value into true.
                    where = where & " AND coalesce((SELECT T.close FROM warehouse_trace TR LEFT JOIN warehouse_transaction T ON TR.transaction_id = T.id WHERE TR.batch_id = BL.batch_id AND TR.purchase_order_line_id IS NOT NULL LIMIT 1),true) = true"
                    ' Batches flagged as trading offer are never offered here.
                    where = where & " AND B.trading_offer = false"

                    order = "BL.id"
                Case "5" 'Recepción traspaso
                    dgvSelector.Columns(0).Visible = False
                    If transaction <> "" Then
                        lblTransaction.Text = Traduce("tr_recepcion_traspaso") & DameDato("warehouse_transaction", "reference", "id", transaction, "", "") & " (" & CDate(DameDato("warehouse_transaction", "date", "id", transaction, "", "")).ToShortDateString & " " & CDate(DameDato("warehouse_transaction", "date", "id", transaction, "", "")).ToShortTimeString & ")"
                    End If

                    ' Transfer receipt reads warehouse_trace rows directly. Product data is
                    ' reached through request_transfer_id, and source is an empty column.
                    _select = "id, date, source_id, '' As source, request_transfer_id, 1 As multiplier, "
                    _select = _select & "(SELECT P.name FROM warehouse_requesttransfer RT LEFT JOIN products_product P ON P.id = RT.product_id WHERE RT.id = request_transfer_id) As description_oculto, "
                    _select = _select & "(SELECT P.code_bar FROM warehouse_requesttransfer RT LEFT JOIN products_product P ON P.id = RT.product_id WHERE RT.id = request_transfer_id) As code_bar, "
                    _select = _select & "(SELECT RT.product_id FROM warehouse_requesttransfer RT WHERE RT.id = request_transfer_id) As product_id, "
                    _select = _select & "(SELECT P.measure_id FROM warehouse_requesttransfer RT LEFT JOIN products_product P ON P.id = RT.product_id WHERE RT.id = request_transfer_id) As measure_id, "
                    _select = _select & "units_pending As units, stock_pending as stock, batch_id, "
                    _select = _select & "(SELECT B.batch FROM warehouse_batch B WHERE B.id = warehouse_trace.batch_id) As batch, "
                    _select = _select & "(SELECT P.sn FROM warehouse_requesttransfer RT LEFT JOIN products_product P ON P.id = RT.product_id WHERE RT.id = request_transfer_id) As sn, "
                    ' num_sn counts serial numbers on this trace. sn_oculto reads the sn flag from
                    ' the batch's product, not from the request's product.
                    _select = _select & "(SELECT COUNT(*) FROM warehouse_traceserialnumber SN WHERE SN.trace_id = warehouse_trace.id) As num_sn, "
                    _select = _select & "(SELECT P.sn FROM warehouse_trace T LEFT JOIN warehouse_batch B ON T.batch_id = B.id LEFT JOIN products_product P ON B.product_id = P.id WHERE T.id = warehouse_trace.id) As sn_oculto"
                    _select = _select & ", (SELECT COUNT(G.code) FROM products_gtincode G WHERE G.product_id = warehouse_trace.product_id) As ean_oculto"
                    _select = _select & ", COALESCE((SELECT P.weight FROM products_productpackaging P WHERE P.product_id = (SELECT RT.product_id FROM warehouse_requesttransfer RT WHERE RT.id = request_transfer_id) AND P.weight_measure_id = " & My.Settings.DefaultMeasure & "),0) As peso_oculto"
                    _select = _select & ", (SELECT C.alpha2_code FROM warehouse_requesttransfer RT LEFT JOIN products_product P ON P.id = RT.product_id LEFT JOIN config_country C ON P.manufacture_country_id = C.id WHERE RT.id = request_transfer_id) As alpha2_code_oculto"
                    _select = _select & ", (SELECT P.hazard FROM warehouse_requesttransfer RT LEFT JOIN products_product P ON P.id = RT.product_id WHERE RT.id = request_transfer_id) As hazard"
                    table = "warehouse_trace"
                    ' Only traces with both stock and units still pending, belonging to
                    ' transaction_origin and headed to a location of type 6, are listed;
                    ' transaction_origin is spliced in unquoted.
                    where = " AND stock_pending > 0 AND units_pending > 0"
                    where = where & " AND transaction_id = " & transaction_origin & " AND destination_id IN (SELECT id FROM warehouse_location WHERE type_of = '6')"

                    order = "id"
                Case "6" 'Expedición traspaso
                    dgvSelector.Columns(0).Visible = False
                    If transaction <> "" Then
                        lblTransaction.Text = Traduce("tr_expedicion_traspaso") & DameDato("warehouse_transaction", "reference", "id", transaction, "", "") & " (" & CDate(DameDato("warehouse_transaction", "date", "id", transaction, "", "")).ToShortDateString & " " & CDate(DameDato("warehouse_transaction", "date", "id", transaction, "", "")).ToShortTimeString & ")"
                    End If
                    ' Transfer dispatch reads warehouse_requesttransfer. father_id and destination
                    ' are empty columns, and usuario joins the requesting employee's name and
                    ' surnames with spaces.
                    _select = "id, product_id, '' As father_id, location_destination_id As destination_id, '' As destination, date_in, 1 As multiplier, who_id, (SELECT E.name || ' ' || E.first_surname || ' ' || E.second_surname FROM staff_employee E WHERE E.id = warehouse_requesttransfer.who_id) As usuario, "
                    _select = _select & "(SELECT P.name FROM products_product P WHERE P.id = product_id) As description_oculto, "
                    _select = _select & "(SELECT P.code_bar FROM products_product P WHERE P.id = product_id) As code_bar, "
                    _select = _select & "quantity, quantity_pending, "
                    _select = _select & "(SELECT M.symbol FROM config_measure M WHERE M.id = unit_of_measure_id) As measure, "
                    ' unit_of_measure_id comes from the product's measure, while the measure
                    ' symbol comes from the request's own unit_of_measure_id, so the two can refer
                    ' to different units.
                    _select = _select & "(SELECT P.measure_id FROM products_product P WHERE P.id = product_id) As unit_of_measure_id, "
                    _select = _select & "transfer_status, request_status, "
                    _select = _select & "(SELECT P.sn FROM products_product P WHERE P.id = product_id) As sn, additional_info"
                    _select = _select & ", COALESCE((SELECT P.weight FROM products_productpackaging P WHERE P.product_id = warehouse_requesttransfer.product_id AND P.weight_measure_id = " & My.Settings.DefaultMeasure & "),0) As peso_oculto"
                    _select = _select & ", (SELECT COUNT(G.code) FROM products_gtincode G WHERE G.product_id = warehouse_requesttransfer.product_id) As ean_oculto"
                    _select = _select & ", (SELECT C.alpha2_code FROM products_product P LEFT JOIN config_country C ON P.manufacture_country_id = C.id WHERE P.id = product_id) As alpha2_code_oculto"
                    _select = _select & ", (SELECT P.hazard FROM products_product P WHERE P.id = product_id) As hazard"

                    table = "warehouse_requesttransfer"
                    ' Only requests with request_status 1 and quantity pending, going from the
                    ' configured warehouse to location_destination_id, are listed, latest date_in
                    ' first.
                    where = " AND quantity_pending > 0 AND request_status = '1' AND location_origin_id = " & My.Settings.Warehouse & " AND location_destination_id = " & location_destination_id
                    order = "date_in DESC"
                Case "7" 'Regularización
                    If transaction <> "" Then
                        ' The header shows who made the transaction: who_id from row 0 of the
                        ' transaction selects the employee whose name and two surnames are added.
                        ' A missing transaction or employee row ends in the Catch.
                        Dim dsT As DataSet = DameDataSet("warehouse_transaction", "*", "id", transaction, "", "")
                        Dim dsP As DataSet = DameDataSet("staff_employee", "*", "id", dsT.Tables(0).Rows(0).Item("who_id").ToString, "", "")
                        lblTransaction.Text = Traduce("tr_regularizacion_almacen") & dsT.Tables(0).Rows(0).Item("reference").ToString & " - "
                        lblTransaction.Text = lblTransaction.Text & dsP.Tables(0).Rows(0).Item("name").ToString & " "
                        lblTransaction.Text = lblTransaction.Text & dsP.Tables(0).Rows(0).Item("first_surname").ToString & " "
                        lblTransaction.Text = lblTransaction.Text & dsP.Tables(0).Rows(0).Item("second_surname").ToString & " "
                        lblTransaction.Text = lblTransaction.Text & " - (" & CDate(dsT.Tables(0).Rows(0).Item("date")).ToShortDateString & " " & CDate(dsT.Tables(0).Rows(0).Item("date")).ToShortTimeString & ")"
                    End If
                    ' The row source matches type 4, with the trading-offer condition placed
                    ' before the location filter; the resulting conditions are the same.
                    _select = "B.date, 1 As multiplier, BL.id, BL.batch_id, B.batch, BL.location_id, '' As location, B.expiration_date, B.product_id, P.measure_id, P.name As description_oculto, "
                    _select = _select & "(SELECT M.name FROM products_product P LEFT JOIN products_manufacturer M ON P.manufacturer_id = M.id WHERE P.id = B.product_id AND P.company_id = " & My.Settings.Company & ") As manufacturer, "
                    _select = _select & "BL.stock, BL.units, (SELECT M.symbol FROM config_measure M WHERE M.id = P.measure_id) As measure, P.sn, P.code_bar, "
                    _select = _select & "(SELECT COUNT(*) FROM warehouse_batchserialnumber SN WHERE SN.batch_id = BL.batch_id AND SN.location_id = BL.location_id) As num_sn2, B.batch_supplier, "
                    _select = _select & "(SELECT S.corporate_name FROM suppliers_supplier S WHERE S.id = B.supplier_id AND S.company_id = B.company_id) As supplier"
                    _select = _select & ", COALESCE((SELECT P.weight FROM products_productpackaging P WHERE P.product_id = B.product_id AND P.weight_measure_id = " & My.Settings.DefaultMeasure & "),0) As peso_oculto"
                    _select = _select & ", (SELECT COUNT(G.code) FROM products_gtincode G WHERE G.product_id = B.product_id) As ean_oculto"
                    _select = _select & ", (SELECT C.alpha2_code FROM products_product P LEFT JOIN config_country C ON P.manufacture_country_id = C.id WHERE P.id = B.product_id) As alpha2_code_oculto"
                    _select = _select & ", P.hazard"

                    table = "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON BL.batch_id = B.id LEFT JOIN products_product P ON B.product_id = P.id AND B.company_id = P.company_id"
                    where = " AND B.company_id = " & My.Settings.Company & LCwhereRapido("location_id", "0") & " AND BL.location_id IN (SELECT L.id FROM warehouse_location L WHERE L.type_of IN ('0','1','7'))"
                    where = where & " AND B.trading_offer = false"
                    If cmbUbicaciones.SelectedIndex > 0 Then
                        where = where & " AND BL.location_id = " & cmbUbicaciones.SelectedValue
                    End If
                    where = where & " AND coalesce((SELECT T.close FROM warehouse_trace TR LEFT JOIN warehouse_transaction T ON TR.transaction_id = T.id WHERE TR.batch_id = BL.batch_id AND TR.purchase_order_line_id IS NOT NULL LIMIT 1),true) = true"
                    order = "BL.id"
                ' Any other type code leaves without querying, with ds already cleared, the grid
                ' unbound and the add buttons disabled.
                Case Else
                    Exit Sub
            End Select

            ' Order-based single-transaction types 0 to 3 pass the customer or supplier,
            ' trading_offer and destination to UpdateSupplierCustomerTransaction; types 4 to 7 and
            ' multi-transaction mode skip it. List.Contains uses ordinal string equality, not the
            ' Option Compare Text rule.
            If Not (New List(Of String)({"4", "5", "6", "7"}).Contains(tipoentrada) Or transactions IsNot Nothing) Then
                UpdateSupplierCustomerTransaction(transaction, tipoentrada, clienteproveedor, trading_offer, destination_address)
            End If

            ' Only transfer receipt passes transaction_origin to UpdateTransactionOrigin.
            If New List(Of String)({"5"}).Contains(tipoentrada) Then
                UpdateTransactionOrigin(transaction_origin, tipoentrada, transaction)
            End If

            ' Both transfer types pass location_destination_id to UpdateLocationTransaction.
            If New List(Of String)({"5", "6"}).Contains(tipoentrada) Then
                UpdateLocationTransaction(transaction, tipoentrada, location_destination_id)
            End If

            ' DameTotalReg is called after the where pieces are built and before the grid query
            ' runs.
            DameTotalReg()

            ' ds is emptied again right before Fill, because Fill adds rows to an existing table;
            ' anything loaded into ds since the first Clear would otherwise appear in the grid.
            ds.Clear()
            ' The statement is SELECT _select FROM table WHERE 1=1, then wherecompany (left out
            ' for types 4 and 7), where, whereproduct and wherepedido, then ORDER BY order. For
            ' example, type 5 becomes '... FROM warehouse_trace WHERE 1=1 ' & wherecompany & ' AND
            ' stock_pending > 0 ... ORDER BY id'.
            sql = "SELECT " & _select & " FROM " & table & " WHERE 1=1 " & IIf(Not (New List(Of String)({"4", "7"}).Contains(tipoentrada)), wherecompany, "") & where & whereproduct & wherepedido & " ORDER BY " & order

            ' A new OdbcCommand on conR is attached on every load.
            adapter.SelectCommand = New OdbcCommand(sql, conR)
            ' Fill puts the rows into the first table of ds, creating that table on first use; the
            ' rest of the method reads it as ds.Tables(0).
            adapter.Fill(ds)

            ' NumReg is the full row count returned by this query, and it is set before
            ' ActualizaPaginas is called.
            UsrPaging1.NumReg = ds.Tables(0).Rows.Count
            UsrPaging1.ActualizaPaginas()
            UsrPaging1.cmbPages.SelectedItem = 1 ' selecciona siempre la primera página al hacer un búsqueda

            dgvSelector.SuspendLayout()
            ' Binding ds.Tables(0) adds the data columns. The button columns named below must
            ' already be in the grid, or the lookup by name throws and the Catch reports it.
            dgvSelector.DataSource = ds.Tables(0)
            ' Each button column is moved one display position left of the column placed before
            ' it, aiming at the order hazardbtn, countrybtn, productbtn, description. Moving a
            ' column shifts the others, so the four are not guaranteed to end up adjacent.
            dgvSelector.Columns("productbtn").DisplayIndex = dgvSelector.Columns("description_oculto").DisplayIndex - 1
            dgvSelector.Columns("countrybtn").DisplayIndex = dgvSelector.Columns("productbtn").DisplayIndex - 1
            dgvSelector.Columns("hazardbtn").DisplayIndex = dgvSelector.Columns("countrybtn").DisplayIndex - 1
            ' eanbtn and pesobtn go to the last two display positions, in that order.
            dgvSelector.Columns("eanbtn").DisplayIndex = dgvSelector.ColumnCount - 2
            dgvSelector.Columns("pesobtn").DisplayIndex = dgvSelector.ColumnCount - 1
            dgvSelector.PerformLayout()
        Catch ex As Exception
            ' Any failure while building, running or binding is only shown in a message box, and
            ' the method returns with the grid and buttons in whatever state they had reached.
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
