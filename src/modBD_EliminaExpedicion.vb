' Reverses the stock movement recorded by one trace row, for three kinds of entry: customer
' delivery notes (case "2"), receptions (case "3") and transfers (case "6"). Each case first does
' all its lookups and builds every SQL statement as text. It then opens a transaction on conR and
' runs the statements in a fixed order: move the trace's serial numbers to source_id, add the
' quantity back to the batch location, delete the trace, raise the pending quantity of the line,
' and rewrite the header status. One Commit after the Select Case closes the work of whichever
' case ran. Any exception shows a message box and attempts a rollback. Option Compare Text makes
' string comparisons here case-insensitive, including the Select Case on tipoentrada and the id =
' "" test.
Option Compare Text

Imports System.Data.Odbc
Imports Newtonsoft.Json

Partial Module modBD

    ''' <summary>
    ''' The quantities are the amounts to hand back. quantity_stock is used when the line's unit
    ''' matches the product's measure_id, and quantity_units otherwise. idline is the order line or
    ''' transfer request whose pending quantity grows. father_idline and multiplier are only used
    ''' for the parent order line in cases "2" and "3".
    ''' </summary>
    Public Sub EliminaExpedicionMercancia(tipoentrada As String, trace_id As Integer, batch_id As Integer, source_id As Integer, product_id As String, quantity_stock As Double, quantity_units As Double, units_of_measure_id As Integer, idline As Integer, father_idline As String, multiplier As Integer)

        Dim DataAdapter As New OdbcDataAdapter
        ' Stays Nothing until a case reaches BeginTransaction. If an error happens earlier, the
        ' Rollback in the Catch fails and the inner empty Catch absorbs that failure.
        Dim Transaction As OdbcTransaction = Nothing
        ' One command object is reused for every statement; only its CommandText changes between
        ' ExecuteNonQuery calls, while Connection and Transaction are set once per case.
        Dim SQLCommand As New OdbcCommand
        Dim consulta As String = ""
        ' By the code, secuencia holds the INSERT or UPDATE on warehouse_batchlocation, existe
        ' holds the DELETE of the trace row rather than any existence check, and consulta holds
        ' the line UPDATE.
        Dim secuencia As String = ""
        Dim existe As String = ""

        Try
            'eliminar albaran general por el picking de la expedicion

            Select Case tipoentrada

                Case "2"
                    'albaranes de clientes
                    Dim SQLSN As String = ""
                    Dim UpdateSQL As String = ""
                    Dim StatusSQL As String = ""
                    ' Serial numbers attached to this trace. They are reused below to build both a
                    ' DELETE of the trace links and an UPDATE that puts the batch serial numbers
                    ' back at source_id.
                    Dim trace_sn As DataSet = DameDataSet("warehouse_traceserialnumber", "sn", "trace_id", trace_id)
                    Dim batchsnlist As String = ""
                    If Not trace_sn Is Nothing Then
                        ' With zero rows, SQLSN and UpdateSQL keep their empty initial values, yet
                        ' they are still executed later because that step only checks that
                        ' trace_sn is not Nothing.
                        If trace_sn.Tables(0).Rows.Count > 0 Then

                            For Each row As DataRow In trace_sn.Tables(0).Rows
                                ' Each serial number is quoted and has its single quotes doubled,
                                ' so rows A1 and B'2 give 'A1','B''2', with a trailing comma.
                                batchsnlist = batchsnlist & "'" & row("sn").ToString.Replace("'", "''") & "',"
                            Next
                            ' Drops the final comma. The Rows.Count check above guarantees at
                            ' least one entry, so the string is never empty at this point.
                            batchsnlist = batchsnlist.Substring(0, batchsnlist.Length - 1)

                            SQLSN = "DELETE FROM warehouse_traceserialnumber "
                            SQLSN = SQLSN & "WHERE trace_id = " & trace_id

                            UpdateSQL = "UPDATE warehouse_batchserialnumber "
                            UpdateSQL = UpdateSQL & "SET location_id = " & source_id & " "
                            ' The batch_id condition limits the move to serial numbers of this
                            ' batch, even if the same sn text exists in other batches.
                            UpdateSQL = UpdateSQL & "WHERE sn IN (" & batchsnlist & ") AND batch_id = " & batch_id
                        End If
                    End If

                    ' Looks for an existing batch-location row for this batch at source_id,
                    ' passing the real filter as an extra clause after the "1" = "1" key. An empty
                    ' result selects the INSERT branch below.
                    Dim id As String = DameDato("warehouse_batchlocation", "id", "1", "1", " AND batch_id = " & batch_id & " AND location_id = " & source_id)
                    If id = "" Then

                        'insertar un nuevo registro 
                        secuencia = "INSERT INTO warehouse_batchlocation "
                        secuencia = secuencia & "(stock, units, batch_id, location_id) "
                        ' ToString follows the current culture, so 2.5 may come out as "2,5".
                        ' Replacing the comma gives "2.5", the decimal form SQL expects, and also
                        ' keeps the comma from splitting the VALUES list.
                        secuencia = secuencia & "VALUES (" & quantity_stock.ToString.Replace(",", ".") & ", " & quantity_units.ToString.Replace(",", ".") & ", " & batch_id & ", " & source_id & ")"

                    Else

                        'hemos encontrado la posicion de la expedicion y 
                        'sumamos mas stock en esa posicion

                        secuencia = "UPDATE warehouse_batchlocation "
                        ' Adds to the existing stock and units rather than overwriting them, so
                        ' earlier quantities at that location are kept.
                        secuencia = secuencia & "SET stock = stock + " & quantity_stock.ToString.Replace(",", ".") & ", "
                        secuencia = secuencia & "units = units + " & quantity_units.ToString.Replace(",", ".") & " "
                        secuencia = secuencia & "WHERE id = " & id

                    End If

                    existe = "DELETE FROM warehouse_trace "
                    existe = existe & "WHERE id = " & trace_id

                    consulta = "UPDATE sales_saleorderline "
                    Dim measure_id As Integer = DameDato("products_product", "measure_id", "id", product_id)
                    ' The line's unit decides which quantity is handed back. A line in the
                    ' product's own measure gets quantity_stock; any other unit gets
                    ' quantity_units.
                    If measure_id = units_of_measure_id Then
                        ' The CASE caps the result at the line quantity. With quantity 10, pending
                        ' 7 and 5 returned, 7 + 5 = 12 exceeds 10, so pending becomes 10; with 2
                        ' returned it becomes 9.
                        consulta = consulta & "SET quantity_pending = (CASE WHEN quantity_pending + " & quantity_stock.ToString.Replace(",", ".") & " > quantity THEN quantity ELSE quantity_pending + " & quantity_stock.ToString.Replace(",", ".") & " END) "
                    Else
                        consulta = consulta & "SET quantity_pending = (CASE WHEN quantity_pending + " & quantity_units.ToString.Replace(",", ".") & " > quantity THEN quantity ELSE quantity_pending + " & quantity_units.ToString.Replace(",", ".") & " END) "
                    End If
                    consulta = consulta & "WHERE id = " & idline

                    Dim consultafather As String = ""

                    ' The value returned by Num_father_id for the parent line decides the parent
                    ' update. With 1, a share of the quantity is added back; above 1, pending is
                    ' reset to the full quantity; with 0 or less, no parent statement is built.
                    Dim pedidos_hijo As Integer = Num_father_id(father_idline, "sales_saleorderline")

                    If pedidos_hijo = 1 Then
                        consultafather = "UPDATE sales_saleorderline "
                        ' The parent receives quantity_stock divided by multiplier, capped at its
                        ' quantity. For example, 8 returned with multiplier 4 adds 2. Division is
                        ' on Double, so a zero multiplier does not throw here.
                        consultafather = consultafather + "SET quantity_pending = (CASE WHEN quantity_pending + " & (quantity_stock / multiplier).ToString.Replace(",", ".") & " > quantity THEN quantity ELSE quantity_pending + " & (quantity_stock / multiplier).ToString.Replace(",", ".") & " END) "
                        consultafather = consultafather & "WHERE id = '" & Replace(father_idline, "'", "''") & "'"
                    ElseIf pedidos_hijo > 1 Then
                        consultafather = "UPDATE sales_saleorderline "
                        consultafather = consultafather + "SET quantity_pending = quantity "
                        consultafather = consultafather & "WHERE id = '" & Replace(father_idline, "'", "''") & "'"
                    End If

                    Dim purchase_order_id As String = DameDato("sales_saleorderline", "sale_order_id", "id", idline)
                    Dim quantity As Double = DameDato("sales_saleorderline", "quantity", "id", idline)
                    Dim quantity_pending As Double
                    ' The amount handed back, made negative, so returning 5 gives -5. It uses the
                    ' same unit choice as the line update.
                    quantity_pending = IIf(measure_id = units_of_measure_id, quantity_stock * -1, quantity_units * -1)
                    StatusSQL = "UPDATE sales_saleorder "
                    ' The delta passed to StatusSale is floored at minus the line quantity. With
                    ' quantity 10 and 12 returned, -12 is below -10, so -10 is passed; with 4
                    ' returned, -4 is passed unchanged.
                    StatusSQL = StatusSQL & "SET status = " & StatusSale(purchase_order_id, IIf(quantity_pending < quantity * -1, quantity * -1, quantity_pending)) & " "
                    StatusSQL = StatusSQL & "WHERE id = " & purchase_order_id

                    ' The transaction starts only after every lookup above has run. The reads
                    ' therefore happen outside it, and only the writes below are committed or
                    ' rolled back together.
                    Transaction = conR.BeginTransaction
                    SQLCommand.Connection = conR
                    SQLCommand.Transaction = Transaction

                    ' The serial-number statements run before the batch-location change, with the
                    ' DELETE of the trace links first and the location move second.
                    If Not trace_sn Is Nothing Then
                        SQLCommand.CommandText = SQLSN
                        SQLCommand.ExecuteNonQuery()

                        SQLCommand.CommandText = UpdateSQL
                        SQLCommand.ExecuteNonQuery()
                    End If

                    SQLCommand.CommandText = secuencia
                    SQLCommand.ExecuteNonQuery()

                    ' The trace row is deleted after the stock is restored. Both happen inside the
                    ' same transaction, so a failure in either leaves neither applied.
                    SQLCommand.CommandText = existe
                    SQLCommand.ExecuteNonQuery()

                    SQLCommand.CommandText = consulta
                    SQLCommand.ExecuteNonQuery()

                    ' Runs only when the parent step above built a statement, which requires
                    ' Num_father_id to return a value of 1 or more.
                    If consultafather <> "" Then
                        SQLCommand.CommandText = consultafather
                        SQLCommand.ExecuteNonQuery()
                    End If

                    ' The status update comes last, so it runs after the line's pending quantity
                    ' has been raised in the same transaction.
                    SQLCommand.CommandText = StatusSQL
                    SQLCommand.ExecuteNonQuery()


                ' Same sequence as case "2", applied to purchases_purchaseorderline and
                ' purchases_purchaseorder instead of the sales tables.
                Case "3"
                    'recepcion
                    Dim SQLSN As String = ""
                    Dim UpdateSQL As String = ""
                    Dim StatusSQL As String = ""
                    Dim trace_sn As DataSet = DameDataSet("warehouse_traceserialnumber", "sn", "trace_id", trace_id)
                    Dim batchsnlist As String = ""
                    If Not trace_sn Is Nothing Then
                        If trace_sn.Tables(0).Rows.Count > 0 Then

                            For Each row As DataRow In trace_sn.Tables(0).Rows
                                batchsnlist = batchsnlist & "'" & row("sn").ToString.Replace("'", "''") & "',"
                            Next
                            batchsnlist = batchsnlist.Substring(0, batchsnlist.Length - 1)

                            SQLSN = "DELETE FROM warehouse_traceserialnumber "
                            SQLSN = SQLSN & "WHERE trace_id = " & trace_id

                            UpdateSQL = "UPDATE warehouse_batchserialnumber "
                            UpdateSQL = UpdateSQL & "SET location_id = " & source_id & " "
                            UpdateSQL = UpdateSQL & "WHERE sn IN (" & batchsnlist & ") AND batch_id = " & batch_id
                        End If
                    End If

                    ' Restores stock to source_id exactly as in case "2": it updates the existing
                    ' batch-location row when one is found and inserts a new one otherwise.
                    Dim id As String = DameDato("warehouse_batchlocation", "id", "1", "1", " AND batch_id = " & batch_id & " AND location_id = " & source_id)
                    If id = "" Then

                        'insertar un nuevo registro 
                        secuencia = "INSERT INTO warehouse_batchlocation "
                        secuencia = secuencia & "(stock, units, batch_id, location_id) "
                        secuencia = secuencia & "VALUES (" & quantity_stock.ToString.Replace(",", ".") & ", " & quantity_units.ToString.Replace(",", ".") & ", " & batch_id & ", " & source_id & ")"

                    Else

                        'hemos encontrado la posicion de la expedicion y 
                        'sumamos mas stock en esa posicion

                        secuencia = "UPDATE warehouse_batchlocation "
                        secuencia = secuencia & "SET stock = stock + " & quantity_stock.ToString.Replace(",", ".") & ", "
                        secuencia = secuencia & "units = units + " & quantity_units.ToString.Replace(",", ".") & " "
                        secuencia = secuencia & "WHERE id = " & id

                    End If

                    existe = "DELETE FROM warehouse_trace "
                    existe = existe & "WHERE id = " & trace_id

                    consulta = "UPDATE purchases_purchaseorderline "
                    Dim measure_id As Integer = DameDato("products_product", "measure_id", "id", product_id)
                    If measure_id = units_of_measure_id Then
                        consulta = consulta & "SET quantity_pending = (CASE WHEN quantity_pending + " & quantity_stock.ToString.Replace(",", ".") & " > quantity THEN quantity ELSE quantity_pending + " & quantity_stock.ToString.Replace(",", ".") & " END) "
                    Else
                        consulta = consulta & "SET quantity_pending = (CASE WHEN quantity_pending + " & quantity_units.ToString.Replace(",", ".") & " > quantity THEN quantity ELSE quantity_pending + " & quantity_units.ToString.Replace(",", ".") & " END) "
                    End If
                    consulta = consulta & "WHERE id = " & idline

                    Dim consultafather As String = ""

                    ' The parent-line logic is the same as in case "2", applied to the purchase
                    ' lines table.
                    Dim pedidos_hijo As Integer = Num_father_id(father_idline, "purchases_purchaseorderline")

                    If pedidos_hijo = 1 Then
                        consultafather = "UPDATE purchases_purchaseorderline "
                        consultafather = consultafather + "SET quantity_pending = (CASE WHEN quantity_pending + " & (quantity_stock / multiplier).ToString.Replace(",", ".") & " > quantity THEN quantity ELSE quantity_pending + " & (quantity_stock / multiplier).ToString.Replace(",", ".") & " END) "
                        consultafather = consultafather & "WHERE id = '" & Replace(father_idline, "'", "''") & "'"
                    ElseIf pedidos_hijo > 1 Then
                        consultafather = "UPDATE purchases_purchaseorderline "
                        consultafather = consultafather + "SET quantity_pending = quantity "
                        consultafather = consultafather & "WHERE id = '" & Replace(father_idline, "'", "''") & "'"
                    End If


                    Dim purchase_order_id As String = DameDato("purchases_purchaseorderline", "purchase_order_id", "id", idline)
                    StatusSQL = "UPDATE purchases_purchaseorder "
                    ' Unlike the sales case, the negative delta goes to StatusPurchase without
                    ' being floored at minus the line quantity.
                    StatusSQL = StatusSQL & "SET status = " & StatusPurchase(purchase_order_id, IIf(measure_id = units_of_measure_id, quantity_stock * -1, quantity_units * -1)) & " "
                    StatusSQL = StatusSQL & "WHERE id = " & purchase_order_id

                    Transaction = conR.BeginTransaction
                    SQLCommand.Connection = conR
                    SQLCommand.Transaction = Transaction

                    If Not trace_sn Is Nothing Then
                        SQLCommand.CommandText = SQLSN
                        SQLCommand.ExecuteNonQuery()

                        SQLCommand.CommandText = UpdateSQL
                        SQLCommand.ExecuteNonQuery()
                    End If

                    SQLCommand.CommandText = secuencia
                    SQLCommand.ExecuteNonQuery()

                    SQLCommand.CommandText = existe
                    SQLCommand.ExecuteNonQuery()

                    SQLCommand.CommandText = consulta
                    SQLCommand.ExecuteNonQuery()

                    If consultafather <> "" Then
                        SQLCommand.CommandText = consultafather
                        SQLCommand.ExecuteNonQuery()
                    End If

                    SQLCommand.CommandText = StatusSQL
                    SQLCommand.ExecuteNonQuery()

                ' Same stock and serial-number steps as the other cases, but it updates
                ' warehouse_requesttransfer, where idline names both the line and the status row.
                ' There is no parent-line step and no unit choice.
                Case "6"
                    'transferencias
                    Dim SQLSN As String = ""
                    Dim UpdateSQL As String = ""
                    Dim StatusSQL As String = ""
                    Dim trace_sn As DataSet = DameDataSet("warehouse_traceserialnumber", "sn", "trace_id", trace_id)
                    Dim batchsnlist As String = ""
                    If Not trace_sn Is Nothing Then
                        If trace_sn.Tables(0).Rows.Count > 0 Then

                            For Each row As DataRow In trace_sn.Tables(0).Rows
                                batchsnlist = batchsnlist & "'" & row("sn").ToString.Replace("'", "''") & "',"
                            Next
                            batchsnlist = batchsnlist.Substring(0, batchsnlist.Length - 1)

                            SQLSN = "DELETE FROM warehouse_traceserialnumber "
                            SQLSN = SQLSN & "WHERE trace_id = " & trace_id

                            UpdateSQL = "UPDATE warehouse_batchserialnumber "
                            UpdateSQL = UpdateSQL & "SET location_id = " & source_id & " "
                            UpdateSQL = UpdateSQL & "WHERE sn IN (" & batchsnlist & ") AND batch_id = " & batch_id
                        End If
                    End If

                    Dim id As String = DameDato("warehouse_batchlocation", "id", "1", "1", " AND batch_id = " & batch_id & " AND location_id = " & source_id)
                    If id = "" Then

                        'insertar un nuevo registro 
                        secuencia = "INSERT INTO warehouse_batchlocation "
                        secuencia = secuencia & "(stock, units, batch_id, location_id) "
                        secuencia = secuencia & "VALUES (" & quantity_stock.ToString.Replace(",", ".") & ", " & quantity_units.ToString.Replace(",", ".") & ", " & batch_id & ", " & source_id & ")"

                    Else

                        'hemos encontrado la posicion de la expedicion y 
                        'sumamos mas stock en esa posicion

                        secuencia = "UPDATE warehouse_batchlocation "
                        secuencia = secuencia & "SET stock = stock + " & quantity_stock.ToString.Replace(",", ".") & ", "
                        secuencia = secuencia & "units = units + " & quantity_units.ToString.Replace(",", ".") & " "
                        secuencia = secuencia & "WHERE id = " & id

                    End If

                    existe = "DELETE FROM warehouse_trace "
                    existe = existe & "WHERE id = " & trace_id

                    consulta = "UPDATE warehouse_requesttransfer "
                    ' Always uses quantity_stock, whatever units_of_measure_id says, with the same
                    ' cap at quantity as the order lines.
                    consulta = consulta & "SET quantity_pending = (CASE WHEN quantity_pending + " & quantity_stock.ToString.Replace(",", ".") & " > quantity THEN quantity ELSE quantity_pending + " & quantity_stock.ToString.Replace(",", ".") & " END) "
                    consulta = consulta & "WHERE id = " & idline

                    StatusSQL = "UPDATE warehouse_requesttransfer "
                    ' The new transfer_status comes from StatusRequest, given the negated stock
                    ' quantity and True. The result is written back to the same request row.
                    StatusSQL = StatusSQL & "SET transfer_status = " & StatusRequest(idline, quantity_stock * -1, True) & " "
                    StatusSQL = StatusSQL & "WHERE id = " & idline

                    Transaction = conR.BeginTransaction
                    SQLCommand.Connection = conR
                    SQLCommand.Transaction = Transaction

                    If Not trace_sn Is Nothing Then
                        SQLCommand.CommandText = SQLSN
                        SQLCommand.ExecuteNonQuery()

                        SQLCommand.CommandText = UpdateSQL
                        SQLCommand.ExecuteNonQuery()
                    End If

                    SQLCommand.CommandText = secuencia
                    SQLCommand.ExecuteNonQuery()

                    SQLCommand.CommandText = existe
                    SQLCommand.ExecuteNonQuery()

                    SQLCommand.CommandText = consulta
                    SQLCommand.ExecuteNonQuery()

                    SQLCommand.CommandText = StatusSQL
                    SQLCommand.ExecuteNonQuery()


            End Select

            ' A single Commit serves all three cases, so every statement of the chosen case is
            ' applied together or not at all.
            Transaction.Commit()

        Catch ex As Exception
            ' The error is reported only through a message box. It is not rethrown, so the caller
            ' gets no failure signal.
            MsgBox("Error: " & ex.Message)

            Try
                ' Undoes every statement already executed in this call. When the transaction was
                ' never begun, the call fails and the empty Catch below absorbs that failure.
                Transaction.Rollback()

            Catch
            End Try

        End Try

    End Sub

End Module
