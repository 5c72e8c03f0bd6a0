' Records stock entering the warehouse for one order line, choosing the work by tipoentrada: a
' supplier receipt, a customer return or an inventory adjustment. Each branch first builds all of
' its SQL text from values read through DameDato, Num_father_id, StatusPurchase or StatusSale and
' DameBatch. It then begins a transaction on the shared connection conR and runs the statements in
' a fixed order on one reused OdbcCommand. Receipts and adjustments create a new batch, place it
' at destination_id and log a trace row; returns add stock to an existing batch location and carry
' selected serial numbers over from an earlier trace. The new warehouse_trace id is left in
' last_trace, and any error shows a message, clears last_trace and rolls back.
Option Compare Text

Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms

Partial Module modBD

    ''' <summary>
    ''' Quantities arrive in two measures, quantity_stock and quantity_units, and which one reduces
    ''' the order line depends on whether units_of_measure_id is the product's own measure. batch_id
    ''' and trace_id are read only by the return case, trading_offer only by the batch inserts of
    ''' cases 0 and 7, and father_idline must convert with CLng whenever Num_father_id reports one
    ''' or more matches.
    ''' </summary>
    Public Sub RecepcionMercancia(ByVal tipoentrada As String, ByVal idline As Integer, ByVal quantity_stock As Double, ByVal fecha_caducidad As Date,
                                  ByVal product_id As String, ByVal lote_proveedor As String, ByVal quantity_units As Double, ByVal destination_id As Integer,
                                  ByVal units_of_measure_id As Integer, ByVal idtransaction As Integer, ByVal father_idline As String, ByVal multiplier As Integer,
                                  Optional ByVal batch_id As Integer = 0, Optional ByVal trace_id As Integer = 0, Optional ByVal trading_offer As Boolean = False)

        ' Stays Nothing until a branch calls BeginTransaction, so an error raised earlier, or a
        ' tipoentrada that matches no case, reaches Commit or Rollback with no transaction object.
        Dim transaction As OdbcTransaction = Nothing
        Dim adaptador As OdbcDataAdapter

        Try
            adaptador = New OdbcDataAdapter
            Dim comando As OdbcCommand
            comando = New OdbcCommand
            Dim insert_batch As String
            Dim insert_batch_location As String
            Dim update_linea As String
            Dim update_linea2 As String
            Dim update_status As String
            Dim sCommandTrace As String
            Dim sCommandTraceSerial As String
            Dim sCommandBatchSN As String
            Dim id_purchase_order As String
            Dim unidades_dsc As Integer
            Dim id As String

            ' Under Option Compare Text the case labels are matched as text without regard to
            ' case. Only "0", "1" and "7" do any work; for any other value no transaction is
            ' begun, so Commit fails and control goes to the Catch block.
            Select Case tipoentrada
                Case "0" ' Proveedor
                    'Actualizar tabla purchases_purchaseorderline
                    update_linea = "UPDATE purchases_purchaseorderline "

                    ' The product's base measure id decides below whether quantity_stock or
                    ' quantity_units is the amount deducted from the order line.
                    unidades_dsc = DameDato("products_product", "measure_id", "id", product_id, "", "")

                    If unidades_dsc = units_of_measure_id Then
                        ' Every numeric literal goes through Replace(",", ".") so a culture that
                        ' writes 2,5 still yields 2.5 in SQL. The CASE clamps at zero: with 3
                        ' pending and 5 received the line ends at 0, not -2.
                        update_linea = update_linea & "SET quantity_pending = (CASE WHEN quantity_pending - " & quantity_stock.ToString.Replace(",", ".") & " < 0 THEN 0 ELSE quantity_pending - " & quantity_stock.ToString.Replace(",", ".") & " END) "
                    Else
                        update_linea = update_linea & "SET quantity_pending = (CASE WHEN quantity_pending - " & quantity_units.ToString.Replace(",", ".") & " < 0 THEN 0 ELSE quantity_pending - " & quantity_units.ToString.Replace(",", ".") & " END) "
                    End If

                    update_linea &= "WHERE id = " & idline

                    update_linea2 = ""

                    ' Exactly one match means the parent line is reduced proportionally, more than
                    ' one sets its pending quantity to zero, and any other count leaves
                    ' update_linea2 empty so the second update is skipped.
                    Dim n_f As Integer = Num_father_id(father_idline, "purchases_purchaseorderline")

                    If n_f = 1 Then
                        update_linea2 = "UPDATE purchases_purchaseorderline "

                        ' The parent line is reduced by the child's stock divided by multiplier,
                        ' so 12 received with a multiplier of 6 takes 2 off the parent's pending
                        ' quantity.
                        update_linea2 = update_linea2 & "SET quantity_pending = (CASE WHEN quantity_pending - " & (quantity_stock / multiplier).ToString.Replace(",", ".") & " < 0 THEN 0 ELSE quantity_pending - " & (quantity_stock / multiplier).ToString.Replace(",", ".") & " END) "

                        update_linea2 &= "WHERE id = " & CLng(father_idline)
                    ElseIf (n_f > 1) Then
                        update_linea2 = "UPDATE purchases_purchaseorderline "
                        update_linea2 = update_linea2 & "SET quantity_pending = 0 "
                        update_linea2 = update_linea2 & "WHERE id = " & CLng(father_idline)
                    End If

                    ' This is read before the transaction starts, as is everything DameDato and
                    ' StatusPurchase return, so the status is computed from the order as it stood
                    ' before this reception's updates.
                    id_purchase_order = DameDato("purchases_purchaseorderline", "purchase_order_id", "id", CStr(idline), "", "")

                    'Actualizar Status
                    update_status = "UPDATE purchases_purchaseorder "
                    ' IIf evaluates both arms and returns Object, hence CDbl; the amount passed is
                    ' the same one subtracted from the line above.
                    update_status = update_status & "SET status = " & StatusPurchase(CInt(id_purchase_order), CDbl(IIf(unidades_dsc = units_of_measure_id, quantity_stock, quantity_units))) & " "
                    update_status = update_status & "WHERE id = " & id_purchase_order

                    Dim codbar As String = DameDato("products_product", "code_bar", "id", product_id, "", "")
                    ' The generated batch code is the only link between the new warehouse_batch
                    ' row and the batchlocation and trace rows, which find it by that code through
                    ' a subquery, so the code must match exactly one batch row.
                    Dim batch_code As String = DameBatch(codbar)

                    'Insertar en la tabla warehouse_batch
                    insert_batch = "INSERT INTO warehouse_batch "
                    insert_batch &= "(date, expiration_date, batch, batch_supplier, stock, units, company_id, product_id, supplier_id, trading_offer) "
                    ' Dates are written as culture-formatted text; a fecha_caducidad left at the
                    ' Date default (Nothing) becomes SQL null.
                    insert_batch &= "VALUES ('" & Now.ToString & "', " & IIf(fecha_caducidad = Nothing, "null", "'" & fecha_caducidad.ToString & "'") & ", '"
                    ' A supplier batch is sent as a ? placeholder bound later, not spliced into
                    ' the text; with no supplier batch the column is null and no parameter is
                    ' added.
                    insert_batch &= batch_code & "', " & IIf(lote_proveedor = "", "null", "?") & ", " & quantity_stock.ToString.Replace(",", ".") & ", " & quantity_units.ToString.Replace(",", ".")
                    ' CStr(trading_offer) yields True or False, which PostgreSQL reads as boolean
                    ' keywords.
                    insert_batch &= ", " & My.Settings.Company & ", " & CLng(product_id) & ", " & DameDato("purchases_purchaseorder", "supplier_id", "id", id_purchase_order, "", "") & ", " & CStr(trading_offer) & ")"

                    'Insertar en la tabla warehouse_batchlocation
                    insert_batch_location = "INSERT INTO warehouse_batchlocation "
                    insert_batch_location = insert_batch_location & "(stock, units, batch_id, location_id) "
                    insert_batch_location = insert_batch_location & "VALUES (" & quantity_stock.ToString.Replace(",", ".") & ", " & quantity_units.ToString.Replace(",", ".") & ", (SELECT B.id FROM warehouse_batch B WHERE B.batch='" & batch_code & "'), " & destination_id & ")"

                    'Insertar en la tabla warehouse_trace
                    sCommandTrace = "INSERT INTO warehouse_trace "
                    sCommandTrace = sCommandTrace & "(stock, units, date, batch_id, company_id, destination_id, purchase_order_line_id, source_id, transaction_id, batch_created) "
                    sCommandTrace = sCommandTrace & "VALUES (" & quantity_stock.ToString.Replace(",", ".") & ", " & quantity_units.ToString.Replace(",", ".") & ", '" & Now.ToString & "', (SELECT B.id FROM warehouse_batch B WHERE B.batch='" & batch_code & "'), " & My.Settings.Company & ", " & destination_id & ", " & idline & ", " & AlmacenDestino(2) & ", " & idtransaction & ", true)"

                    ' Appending this query makes the single ExecuteScalar below return the id just
                    ' drawn from the trace sequence in the same session.
                    sCommandTrace &= "; SELECT currval(pg_get_serial_sequence('warehouse_trace','id'))"

                    ' All strings are finished before this call, so the lookups above run outside
                    ' the transaction and only the writes below share it.
                    transaction = conR.BeginTransaction()

                    comando.Connection = conR

                    comando.Transaction = transaction

                    'Actualización tabla orden compras
                    comando.CommandText = update_linea

                    ' The line update runs first, then the parent line, then the order status,
                    ' then the inserts. The batch insert must come before the batchlocation and
                    ' trace inserts because both find the new batch id by its code.
                    comando.ExecuteNonQuery()

                    If update_linea2 <> "" Then
                        comando.CommandText = update_linea2

                        comando.ExecuteNonQuery()
                    End If

                    comando.CommandText = update_status

                    comando.ExecuteNonQuery()

                    'Insertar en la tabla warehouse_batch
                    comando.CommandText = insert_batch

                    If lote_proveedor <> "" Then
                        ' ODBC binds ? markers by position, so the parameter name plays no part.
                        ' The Clear call afterwards stops this value from being sent with the
                        ' later commands that reuse comando.
                        comando.Parameters.AddWithValue("batch_supplier", lote_proveedor)
                    End If

                    comando.ExecuteNonQuery()

                    comando.Parameters.Clear()

                    'Insertar en la tabla warehouse_batchlocation
                    comando.CommandText = insert_batch_location

                    comando.ExecuteNonQuery()

                    'Insertar en la tabla Trace
                    comando.CommandText = sCommandTrace

                    ' last_trace receives the new trace id as text.
                    last_trace = comando.ExecuteScalar.ToString

                Case "1" 'Devolución
                    'Actualizar tabla sales_saleorderline
                    update_linea = "UPDATE sales_saleorderline "

                    unidades_dsc = DameDato("products_product", "measure_id", "id", product_id, "", "")

                    If unidades_dsc = units_of_measure_id Then
                        update_linea = update_linea & "SET quantity_pending = (CASE WHEN quantity_pending - " & quantity_stock.ToString.Replace(",", ".") & " < 0 THEN 0 ELSE quantity_pending - " & quantity_stock.ToString.Replace(",", ".") & " END) "
                    Else
                        update_linea = update_linea & "SET quantity_pending = (CASE WHEN quantity_pending - " & quantity_units.ToString.Replace(",", ".") & " < 0 THEN 0 ELSE quantity_pending - " & quantity_units.ToString.Replace(",", ".") & " END) "
                    End If

                    update_linea &= "WHERE id = " & idline

                    update_linea2 = ""

                    Dim n_f As Integer = Num_father_id(father_idline, "sales_saleorderline")

                    If n_f = 1 Then
                        update_linea2 = "UPDATE sales_saleorderline "
                        update_linea2 = update_linea2 & "SET quantity_pending = (CASE WHEN quantity_pending - " & (quantity_stock / multiplier).ToString.Replace(",", ".") & " < 0 THEN 0 ELSE quantity_pending - " & (quantity_stock / multiplier).ToString.Replace(",", ".") & " END) "
                        update_linea2 &= "WHERE id = " & CLng(father_idline)
                    ElseIf (n_f > 1) Then
                        update_linea2 = "UPDATE sales_saleorderline "
                        update_linea2 = update_linea2 & "SET quantity_pending = 0 "
                        update_linea2 &= "WHERE id = " & CLng(father_idline)
                    End If

                    ' In this branch id_purchase_order holds the sale order id. The sale line's
                    ' pending quantity is read before the line's update runs.
                    id_purchase_order = DameDato("sales_saleorderline", "sale_order_id", "id", CStr(idline), "", "")
                    Dim sale_order_quantity_pending As Double = CDbl(DameDato("sales_saleorderline", "quantity_pending", "id", CStr(idline), "", ""))
                    Dim reception_quantity_pending As Double = CDbl(IIf(unidades_dsc = units_of_measure_id, quantity_stock, quantity_units))

                    'Actualizar Status
                    update_status = "UPDATE sales_saleorder "
                    ' StatusSale is given the smaller of the returned amount and the line's
                    ' pending amount, so 5 returned against 3 pending passes 3.
                    update_status = update_status & "SET status = " & StatusSale(CInt(id_purchase_order), CDbl(IIf(reception_quantity_pending > sale_order_quantity_pending, sale_order_quantity_pending, reception_quantity_pending))) & " "
                    update_status = update_status & "WHERE id = " & id_purchase_order

                    ' The key "1" = "1" plus the extra filter finds any existing row for this
                    ' batch at destination_id. An empty result means none, so a new row is
                    ' inserted; otherwise stock and units are added to that row.
                    id = DameDato("warehouse_batchlocation", "id", "1", "1", " AND batch_id = " & batch_id & " AND location_id = " & destination_id, "")

                    If id = "" Then
                        'Insertamos la línea en la tabla warehouse_batchlocation
                        insert_batch_location = "INSERT INTO warehouse_batchlocation "
                        insert_batch_location = insert_batch_location & "(stock, units, batch_id, location_id) "
                        insert_batch_location = insert_batch_location & "VALUES (" & quantity_stock.ToString.Replace(",", ".") & ", " & quantity_units.ToString.Replace(",", ".") & ", " & batch_id & ", " & destination_id & ")"
                    Else
                        'Actualizamos la tabla warehouse_batchlocation ya que ya hay una linea creada
                        insert_batch_location = "UPDATE warehouse_batchlocation "
                        ' The update adds to what is already there, so a location holding 10 that
                        ' receives 4 ends at 14.
                        insert_batch_location = insert_batch_location & "SET stock = stock + " & quantity_stock.ToString.Replace(",", ".") & ", "
                        insert_batch_location = insert_batch_location & "units = units + " & quantity_units.ToString.Replace(",", ".") & " "
                        insert_batch_location = insert_batch_location & "WHERE id = " & id
                    End If

                    sCommandBatchSN = ""

                    ' frmSelectorMultipleReturn holds the selected serial numbers, and one ? is
                    ' emitted per entry before the trailing comma is trimmed, so three entries
                    ' give ?,?,?. The Count > 0 test keeps Substring from running on an empty
                    ' string.
                    If frmSelectorMultipleReturn.Count > 0 Then
                        Dim list As String = ""
                        For Each aData In frmSelectorMultipleReturn
                            list &= "?,"
                        Next
                        list = list.Substring(0, list.Length - 1)
                        sCommandBatchSN = "UPDATE warehouse_batchserialnumber "
                        sCommandBatchSN = sCommandBatchSN & "SET location_id = " & destination_id & " "
                        sCommandBatchSN = sCommandBatchSN & "WHERE sn IN (" & list & ") AND batch_id = " & batch_id

                    End If

                    'Insertamos la línea en la tabla warehouse_trace
                    sCommandTrace = "INSERT INTO warehouse_trace "
                    sCommandTrace = sCommandTrace & "(stock, units, date, batch_id, company_id, destination_id, sale_order_line_id, source_id, transaction_id, batch_created) "
                    ' The existing batch_id is written directly, and batch_created is false
                    ' because no batch row is made for a return.
                    sCommandTrace = sCommandTrace & "VALUES (" & quantity_stock.ToString.Replace(",", ".") & ", " & quantity_units.ToString.Replace(",", ".") & ", '" & Now.ToString & "', " & batch_id & ", " & My.Settings.Company & ", " & destination_id & ", " & idline & ", " & AlmacenDestino(3) & ", " & idtransaction & ", false)"

                    sCommandTrace &= "; SELECT currval(pg_get_serial_sequence('warehouse_trace','id'))"

                    transaction = conR.BeginTransaction()

                    comando.Connection = conR

                    comando.Transaction = transaction

                    'Actualización tabla orden venta
                    comando.CommandText = update_linea

                    comando.ExecuteNonQuery()

                    If update_linea2 <> "" Then
                        comando.CommandText = update_linea2

                        comando.ExecuteNonQuery()
                    End If

                    comando.CommandText = update_status

                    comando.ExecuteNonQuery()

                    'Insertamos la línea en la tabla warehouse_batchlocation
                    comando.CommandText = insert_batch_location

                    comando.ExecuteNonQuery()

                    If sCommandBatchSN <> "" Then
                        comando.CommandText = sCommandBatchSN

                        Dim n_sn As Integer = 0
                        For Each aData In frmSelectorMultipleReturn
                            ' Parameters are added in the same iteration order as the
                            ' placeholders, which positional binding relies on; the names sn0, sn1
                            ' and so on are not used for matching.
                            comando.Parameters.AddWithValue("sn" & n_sn, CStr(aData.Value))
                            n_sn += 1
                        Next

                        comando.ExecuteNonQuery()

                        comando.Parameters.Clear()
                    End If

                    'Insertar en la tabla Trace
                    comando.CommandText = sCommandTrace

                    ' This must run before the serial-number copy is built, because that statement
                    ' embeds the new trace id.
                    last_trace = comando.ExecuteScalar.ToString

                    'Insertamos los números de serie
                    sCommandTraceSerial = ""

                    If frmSelectorMultipleReturn.Count > 0 Then
                        Dim list As String = ""
                        For Each aData In frmSelectorMultipleReturn
                            list &= "?,"
                        Next
                        list = list.Substring(0, list.Length - 1)
                        sCommandTraceSerial = "INSERT INTO warehouse_traceserialnumber (sn, stock, trace_id) "
                        ' Copies the chosen serial numbers, with their stock, from the rows of the
                        ' earlier trace given by trace_id onto the new trace, so only serials
                        ' present in that trace are carried over.
                        sCommandTraceSerial = sCommandTraceSerial & "(SELECT sn, stock, " & last_trace & " As trace_id FROM warehouse_traceserialnumber WHERE trace_id = " & trace_id.ToString & " AND sn IN (" & list & "))"
                    End If


                    If sCommandTraceSerial <> "" Then
                        comando.CommandText = sCommandTraceSerial

                        Dim n_sn As Integer = 0
                        ' The collection is walked again in the same order, so it must not change
                        ' between building the placeholders and binding them.
                        For Each aData In frmSelectorMultipleReturn
                            comando.Parameters.AddWithValue("sn" & n_sn, CStr(aData.Value))
                            n_sn += 1
                        Next

                        comando.ExecuteNonQuery()

                        comando.Parameters.Clear()
                    End If

                ' Unlike a receipt, no order line or status is touched and the batch has no
                ' supplier, so only batch, location and trace rows are written.
                Case "7" 'Ajuste de inventario
                    Dim codbar As String = DameDato("products_product", "code_bar", "id", product_id, "", "")
                    Dim batch_code As String = DameBatch(codbar)

                    'Insertar en la tabla warehouse_batch
                    insert_batch = "INSERT INTO warehouse_batch "
                    insert_batch &= "(date, expiration_date, batch, batch_supplier, stock, units, company_id, product_id, supplier_id, trading_offer) "
                    insert_batch &= "VALUES ('" & Now.ToString & "', " & IIf(fecha_caducidad = Nothing, "null", "'" & fecha_caducidad.ToString & "'") & ", '"
                    insert_batch &= batch_code & "', " & IIf(lote_proveedor = "", "null", "?") & ", " & quantity_stock.ToString.Replace(",", ".") & ", " & quantity_units.ToString.Replace(",", ".")
                    insert_batch &= ", " & My.Settings.Company & ", " & CLng(product_id) & ", null, " & CStr(trading_offer) & ")"

                    'Insertar en la tabla warehouse_batchlocation
                    insert_batch_location = "INSERT INTO warehouse_batchlocation "
                    insert_batch_location = insert_batch_location & "(stock, units, batch_id, location_id) "
                    insert_batch_location = insert_batch_location & "VALUES (" & quantity_stock.ToString.Replace(",", ".") & ", " & quantity_units.ToString.Replace(",", ".") & ", (SELECT B.id FROM warehouse_batch B WHERE B.batch='" & batch_code & "'), " & destination_id & ")"

                    'Insertar en la tabla warehouse_trace
                    sCommandTrace = "INSERT INTO warehouse_trace "
                    sCommandTrace = sCommandTrace & "(stock, units, date, batch_id, company_id, destination_id, purchase_order_line_id, source_id, transaction_id, batch_created) "
                    ' The trace row here has no order line, and batch_created is true as in a
                    ' receipt.
                    sCommandTrace = sCommandTrace & "VALUES (" & quantity_stock.ToString.Replace(",", ".") & ", " & quantity_units.ToString.Replace(",", ".") & ", '" & Now.ToString & "', (SELECT B.id FROM warehouse_batch B WHERE B.batch='" & batch_code & "'), " & My.Settings.Company & ", " & destination_id & ", null, " & AlmacenDestino(9) & ", " & idtransaction & ", true)"

                    sCommandTrace &= "; SELECT currval(pg_get_serial_sequence('warehouse_trace','id'))"

                    transaction = conR.BeginTransaction()

                    comando.Connection = conR

                    comando.Transaction = transaction

                    'Insertar en la tabla warehouse_batch
                    comando.CommandText = insert_batch

                    If lote_proveedor <> "" Then
                        comando.Parameters.AddWithValue("batch_supplier", lote_proveedor)
                    End If

                    comando.ExecuteNonQuery()

                    comando.Parameters.Clear()

                    'Insertar en la tabla warehouse_batchlocation
                    comando.CommandText = insert_batch_location

                    comando.ExecuteNonQuery()

                    'Insertar en la tabla Trace
                    comando.CommandText = sCommandTrace

                    last_trace = comando.ExecuteScalar.ToString

            End Select

            ' One commit covers whichever branch ran, so nothing is kept until every statement of
            ' that branch has succeeded.
            transaction.Commit()

        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so after a failure the visible
            ' outcomes are the message and an empty last_trace.
            MsgBox("Error: " & ex.Message)

            ' Cleared so the id of a rolled-back trace, or of an earlier call, is never left behind.
            last_trace = ""
            Try
                ' Rollback sits in its own Try because transaction is still Nothing when the
                ' failure came before BeginTransaction, and a failed rollback must not escape the
                ' handler.
                transaction.Rollback()
            Catch

            End Try

        End Try

    End Sub


End Module
