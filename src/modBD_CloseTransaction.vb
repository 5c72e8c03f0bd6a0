' Closes warehouse transactions in the database and checks whether serial numbers are still
' missing for them. CloseTransaction and CloseMultiTransaction share one pattern. The entry type
' decides whether closing only marks the transaction rows closed, or also copies each trace to a
' target warehouse, carries over its serial numbers and relocates those serials. All of these
' writes run inside one ODBC transaction on the shared connection conR, which is committed at the
' end or rolled back on error. SerialPending and SerialRegPending each run one aggregate query on
' conR and report True whenever the result can't be read.
Option Compare Text

Imports System.Data.Odbc

Partial Module modBD


    ''' <summary>
    ''' Returns True only after the commit succeeds. An unknown entry type returns False before any
    ''' database write. Any exception shows a message box, attempts a rollback and returns False.
    ''' </summary>
    Public Function CloseTransaction(transaction_id As Integer, tipoentrada As String) As Boolean

        Dim trans As OdbcTransaction = Nothing
        Dim adp As OdbcDataAdapter
        Dim comm As OdbcCommand
        Dim sSQL As String
        Dim sSQL1 As String
        Dim sSQL2 As String
        Dim sSQL3 As String
        Dim almacen As String
        Dim ds As DataSet
        Dim row As DataRow

        Try

            almacen = ""
            ' Only types 2, 3 and 6 need a target warehouse. Type 2 asks AlmacenDestino for 3 and
            ' type 3 asks for 2, so the argument is not the type itself. For every other type
            ' almacen stays empty and is not read.
            Select Case tipoentrada
                Case "2"
                    almacen = AlmacenDestino(3)
                Case "3"
                    almacen = AlmacenDestino(2)
                Case "6"
                    almacen = AlmacenDestino(6)
            End Select

            adp = New OdbcDataAdapter
            comm = New OdbcCommand

            Select Case tipoentrada
                Case "0", "1", "4", "5", "7"
                    sSQL = "UPDATE warehouse_transaction "
                    ' The close date is the text of Now.ToString in the current culture, quoted as
                    ' a literal, so the database receives whatever format that culture produces.
                    sSQL += "SET close = true, date_close = '" & Now.ToString & "' "
                    sSQL += "WHERE company_id = " & My.Settings.Company & " AND id = " & transaction_id

                    ' The transaction is begun only inside a matching case, so on the Case Else
                    ' path trans stays Nothing and the commit below is never reached.
                    trans = conR.BeginTransaction
                    comm.Connection = conR
                    comm.Transaction = trans
                    comm.CommandText = sSQL
                    comm.ExecuteNonQuery()
                Case "2", "3", "6"
                    sSQL = "UPDATE warehouse_transaction "
                    sSQL += "SET close = true, date_close = '" & Now.ToString & "' "
                    sSQL += "WHERE company_id = " & My.Settings.Company & " AND id = " & transaction_id

                    sSQL1 = "warehouse_trace"
                    ' Reads the traces of this transaction whose destination is not already the
                    ' target warehouse. The select list reshapes each one into the copy to insert:
                    ' the current time as its date, the target warehouse as destination and the
                    ' old destination as source. Traces already at the target are left out.
                    ds = DameDataSet(sSQL1, _
                                   "id, stock, units, '" & Now.ToString & "' As date, batch_id, company_id, " & almacen & " As destination_id, purchase_order_line_id, sale_order_line_id, " & _
                                   "destination_id As source_id, transaction_id, request_transfer_id", "transaction_id", transaction_id, " AND destination_id <> " & almacen, "")

                    ' Begun after the read, so only the writes below are covered by the
                    ' transaction.
                    trans = conR.BeginTransaction
                    comm.Connection = conR
                    comm.Transaction = trans
                    ' If no dataset comes back, no trace is copied, but the transaction is still
                    ' marked closed further down.
                    If ds IsNot Nothing Then
                        '----------------------------------------------------------------------------------
                        For Each row In ds.Tables(0).Rows
                            '-- Insertando
                            If tipoentrada = "6" Then
                                ' Type 6 also sets stock_pending and units_pending to the copy's
                                ' stock and units, so the whole quantity starts as pending.
                                sSQL2 = "INSERT INTO warehouse_trace (stock, units, date, batch_id, company_id, destination_id, purchase_order_line_id, " & _
                                                                              "sale_order_line_id, source_id, transaction_id, batch_created, request_transfer_id, stock_pending, units_pending) "
                                ' Numbers are turned into text in the current culture, so a
                                ' decimal comma is swapped for a dot: 2,5 becomes 2.5, a valid SQL
                                ' literal. Null order lines and transfer ids are written as the
                                ' SQL keyword null instead of an empty value.
                                sSQL2 += "VALUES (" & row("stock").ToString.Replace(",", ".") & ", " & row("units").ToString.Replace(",", ".") & ", '" & row("date") & "', " & row("batch_id") & ", " & row("company_id") & ", " & _
                                                row("destination_id") & ", " & IIf(IsDBNull(row("purchase_order_line_id")), "null", row("purchase_order_line_id")) & ", " & IIf(IsDBNull(row("sale_order_line_id")), "null", row("sale_order_line_id")) & ", " & _
                                                row("source_id") & ", " & row("transaction_id") & ", false, " & IIf(IsDBNull(row("request_transfer_id")), "null", row("request_transfer_id")) & ", " & row("stock").ToString.Replace(",", ".") & ", " & row("units").ToString.Replace(",", ".") & ")"
                            Else
                                ' Other types insert the same columns without the pending
                                ' quantities.
                                sSQL2 = "INSERT INTO warehouse_trace (stock, units, date, batch_id, company_id, destination_id, purchase_order_line_id, " & _
                                                                              "sale_order_line_id, source_id, transaction_id, batch_created, request_transfer_id) "
                                sSQL2 += "VALUES (" & row("stock").ToString.Replace(",", ".") & ", " & row("units").ToString.Replace(",", ".") & ", '" & row("date") & "', " & row("batch_id") & ", " & row("company_id") & ", " & _
                                                row("destination_id") & ", " & IIf(IsDBNull(row("purchase_order_line_id")), "null", row("purchase_order_line_id")) & ", " & IIf(IsDBNull(row("sale_order_line_id")), "null", row("sale_order_line_id")) & ", " & _
                                                row("source_id") & ", " & row("transaction_id") & ", false, " & IIf(IsDBNull(row("request_transfer_id")), "null", row("request_transfer_id")) & ")"
                            End If

                            '-----------------------------------------------------------
                            '---- Importante para los seriales
                            '-----------------------------------------------------------
                            Dim idTrace As Integer

                            ' Appending currval to the same command returns the id the insert just
                            ' drew from the table's serial sequence in this session, which is the
                            ' new trace's id.
                            sSQL2 += "; SELECT currval(pg_get_serial_sequence('warehouse_trace','id'))"
                            comm.CommandText = sSQL2
                            idTrace = CInt(comm.ExecuteScalar.ToString())

                            ' Copies every serial number of the source trace, found by its id,
                            ' onto the new trace, keeping each stock value.
                            sSQL2 = "INSERT INTO warehouse_traceserialnumber (sn, stock, trace_id) "
                            sSQL2 += "(SELECT sn, stock, " & idTrace & " As trace_id FROM warehouse_traceserialnumber WHERE trace_id = " & row("id").ToString() & ")"

                            ' Moves those same serials of the batch to the target warehouse. The
                            ' subquery reads them by the old trace id, so it finds the same set
                            ' whether or not the copy above has already run.
                            sSQL3 = "UPDATE warehouse_batchserialnumber "
                            sSQL3 += "SET location_id = " & almacen & " "
                            sSQL3 += "WHERE batch_id = " & row("batch_id").ToString() & " AND sn IN (SELECT sn FROM warehouse_traceserialnumber WHERE trace_id = " & row("id").ToString() & ")"

                            comm.CommandText = sSQL2
                            comm.ExecuteNonQuery()

                            comm.CommandText = sSQL3
                            comm.ExecuteNonQuery()

                        Next
                        '----------------------------------------------------------------------------------

                    End If

                    '---- Cerrando la transaccion
                    comm.CommandText = sSQL
                    ' The transaction is marked closed only after every trace has been copied. A
                    ' failure on any row therefore rolls back and leaves the transaction open.
                    comm.ExecuteNonQuery()

                Case Else
                    Return False

            End Select

            ' One commit covers the close and every copied trace and serial.
            trans.Commit()

            CloseTransaction = True

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            ' The rollback has its own Try because trans is still Nothing if the failure happened
            ' before BeginTransaction, for example while reading the traces. That secondary error
            ' is ignored.
            Try
                trans.Rollback()
            Catch
            End Try
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Follows the same steps as CloseTransaction for several transaction ids, all committed
    ''' together. The ids are joined into an IN list: {12, 15} gives "id IN (12,15)". An empty list
    ''' gives "IN ()", which the database rejects, so the call ends in the error path and returns
    ''' False.
    ''' </summary>
    Public Function CloseMultiTransaction(transactions As List(Of Integer), tipoentrada As String) As Boolean

        Dim trans As OdbcTransaction = Nothing
        Dim adp As OdbcDataAdapter
        Dim comm As OdbcCommand
        Dim sSQL As String
        Dim sSQL1 As String
        Dim sSQL2 As String
        Dim sSQL3 As String
        Dim almacen As String
        Dim ds As DataSet
        Dim row As DataRow

        Try

            almacen = ""
            Select Case tipoentrada
                Case "2"
                    ' Uses the same type-to-warehouse mapping as CloseTransaction.
                    almacen = AlmacenDestino(3)
                Case "3"
                    almacen = AlmacenDestino(2)
                Case "6"
                    almacen = AlmacenDestino(6)
            End Select

            adp = New OdbcDataAdapter
            comm = New OdbcCommand

            Select Case tipoentrada
                Case "0", "1", "4", "5", "7"
                    sSQL = "UPDATE warehouse_transaction "
                    sSQL += "SET close = true, date_close = '" & Now.ToString & "' "
                    ' One UPDATE closes every listed transaction, limited to the configured
                    ' company.
                    sSQL += "WHERE company_id = " & My.Settings.Company & " AND id IN (" & String.Join(",", transactions) & ")"

                    trans = conR.BeginTransaction
                    comm.Connection = conR
                    comm.Transaction = trans
                    comm.CommandText = sSQL
                    comm.ExecuteNonQuery()
                Case "2", "3", "6"
                    sSQL = "UPDATE warehouse_transaction "
                    sSQL += "SET close = true, date_close = '" & Now.ToString & "' "
                    sSQL += "WHERE company_id = " & My.Settings.Company & " AND id IN (" & String.Join(",", transactions) & ")"

                    sSQL1 = "warehouse_trace"
                    ' The key column and value are both passed as "1". The actual choice of traces
                    ' is carried by the extra condition, which uses the same IN list and excludes
                    ' the target warehouse.
                    ds = DameDataSet(sSQL1, _
                                   "id, stock, units, '" & Now.ToString & "' As date, batch_id, company_id, " & almacen & " As destination_id, purchase_order_line_id, sale_order_line_id, " & _
                                   "destination_id As source_id, transaction_id, request_transfer_id", "1", "1", " AND transaction_id IN (" & String.Join(",", transactions) & ") AND destination_id <> " & almacen, "")

                    ' As in CloseTransaction, the read happens before the transaction begins.
                    trans = conR.BeginTransaction
                    comm.Connection = conR
                    comm.Transaction = trans
                    If ds IsNot Nothing Then
                        '----------------------------------------------------------------------------------
                        For Each row In ds.Tables(0).Rows
                            '-- Insertando
                            If tipoentrada = "6" Then
                                sSQL2 = "INSERT INTO warehouse_trace (stock, units, date, batch_id, company_id, destination_id, purchase_order_line_id, " & _
                                                                              "sale_order_line_id, source_id, transaction_id, batch_created, request_transfer_id, stock_pending, units_pending) "
                                sSQL2 += "VALUES (" & row("stock").ToString.Replace(",", ".") & ", " & row("units").ToString.Replace(",", ".") & ", '" & row("date") & "', " & row("batch_id") & ", " & row("company_id") & ", " & _
                                                row("destination_id") & ", " & IIf(IsDBNull(row("purchase_order_line_id")), "null", row("purchase_order_line_id")) & ", " & IIf(IsDBNull(row("sale_order_line_id")), "null", row("sale_order_line_id")) & ", " & _
                                                row("source_id") & ", " & row("transaction_id") & ", false, " & IIf(IsDBNull(row("request_transfer_id")), "null", row("request_transfer_id")) & ", " & row("stock").ToString.Replace(",", ".") & ", " & row("units").ToString.Replace(",", ".") & ")"
                            Else
                                sSQL2 = "INSERT INTO warehouse_trace (stock, units, date, batch_id, company_id, destination_id, purchase_order_line_id, " & _
                                                                              "sale_order_line_id, source_id, transaction_id, batch_created, request_transfer_id) "
                                sSQL2 += "VALUES (" & row("stock").ToString.Replace(",", ".") & ", " & row("units").ToString.Replace(",", ".") & ", '" & row("date") & "', " & row("batch_id") & ", " & row("company_id") & ", " & _
                                                row("destination_id") & ", " & IIf(IsDBNull(row("purchase_order_line_id")), "null", row("purchase_order_line_id")) & ", " & IIf(IsDBNull(row("sale_order_line_id")), "null", row("sale_order_line_id")) & ", " & _
                                                row("source_id") & ", " & row("transaction_id") & ", false, " & IIf(IsDBNull(row("request_transfer_id")), "null", row("request_transfer_id")) & ")"
                            End If

                            '-----------------------------------------------------------
                            '---- Importante para los seriales
                            '-----------------------------------------------------------
                            Dim idTrace As Integer

                            ' currval returns the id of this row's insert, because each insert and
                            ' its lookup run in one command.
                            sSQL2 += "; SELECT currval(pg_get_serial_sequence('warehouse_trace','id'))"
                            comm.CommandText = sSQL2
                            idTrace = CInt(comm.ExecuteScalar.ToString())

                            sSQL2 = "INSERT INTO warehouse_traceserialnumber (sn, stock, trace_id) "
                            sSQL2 += "(SELECT sn, stock, " & idTrace & " As trace_id FROM warehouse_traceserialnumber WHERE trace_id = " & row("id").ToString() & ")"

                            sSQL3 = "UPDATE warehouse_batchserialnumber "
                            ' Serials of each copied trace are moved to the single target
                            ' warehouse, whichever listed transaction the trace belongs to.
                            sSQL3 += "SET location_id = " & almacen & " "
                            sSQL3 += "WHERE batch_id = " & row("batch_id").ToString() & " AND sn IN (SELECT sn FROM warehouse_traceserialnumber WHERE trace_id = " & row("id").ToString() & ")"

                            comm.CommandText = sSQL2
                            comm.ExecuteNonQuery()

                            comm.CommandText = sSQL3
                            comm.ExecuteNonQuery()

                        Next
                        '----------------------------------------------------------------------------------

                    End If

                    '---- Cerrando la transaccion
                    comm.CommandText = sSQL
                    ' All listed transactions are closed only after every trace across them has
                    ' been copied.
                    comm.ExecuteNonQuery()

                Case Else
                    Return False

            End Select

            trans.Commit()

            CloseMultiTransaction = True

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            Try
                ' As above, this covers the case where the failure happened before trans was
                ' created.
                trans.Rollback()
            Catch
            End Try
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reports whether traces of a transaction whose purchase-order-line product has sn set still
    ''' lack serial numbers. For each trace it subtracts its count of serial rows from its units and
    ''' sums the differences. For example, units 3 and 2 with 3 and 1 serials give 0 + 1 = 1, so the
    ''' result is True.
    ''' </summary>
    Public Function SerialPending(transaction As Integer) As Boolean

        Try
            Dim ds As New DataSet
            Dim da As OdbcDataAdapter
            Dim strSQL As String

            ' Without GROUP BY the aggregate always yields one row. When no trace matches, SUM is
            ' null, the comparison is not true, and the CASE gives false.
            strSQL = "SELECT CASE WHEN SUM(T.units - (SELECT COUNT(*) FROM warehouse_traceserialnumber S WHERE S.trace_id = T.id)) > 0 THEN true ELSE false END As pendientes "
            strSQL += "FROM warehouse_trace T LEFT JOIN purchases_purchaseorderline L ON T.purchase_order_line_id = L.id LEFT JOIN products_product P ON P.id = L.product_id "
            ' Because the filter tests P.sn = true, traces with no order line or product drop out,
            ' since P.sn is null for them.
            strSQL += "WHERE T.transaction_id = " & transaction & " AND P.sn = true"

            da = New OdbcDataAdapter
            da.SelectCommand = New OdbcCommand(strSQL, conR)
            da.Fill(ds)

            ' Any row count other than one is treated as pending.
            If ds.Tables(0).Rows.Count = 1 Then
                SerialPending = ds.Tables(0).Rows(0)("pendientes")
            Else
                SerialPending = True
            End If

        Catch ex As Exception
            ' Errors are also reported as pending, so callers see True rather than a false
            ' all-clear.
            SerialPending = True
        End Try

    End Function

    ''' <summary>
    ''' Performs the same computation as SerialPending, but takes the product from the trace's batch
    ''' instead of a purchase order line, and matches the transaction through the joined
    ''' warehouse_transaction row.
    ''' </summary>
    Public Function SerialRegPending(transaction As Integer) As Boolean

        Try
            Dim ds As New DataSet
            Dim da As OdbcDataAdapter
            Dim strSQL As String

            strSQL = "SELECT CASE WHEN SUM(T.units - (SELECT COUNT(*) FROM warehouse_traceserialnumber S WHERE S.trace_id = T.id)) > 0 THEN true ELSE false END As pendientes "
            strSQL += "FROM warehouse_trace T LEFT JOIN warehouse_transaction TR ON T.transaction_id = TR.id LEFT JOIN warehouse_batch B ON B.id = T.batch_id LEFT JOIN products_product P ON B.product_id = P.id "
            ' Testing TR.id keeps only traces whose transaction row exists, and P.sn = true
            ' likewise drops traces without a batch or product.
            strSQL += "WHERE TR.id = " & transaction & " AND P.sn = true"

            da = New OdbcDataAdapter
            da.SelectCommand = New OdbcCommand(strSQL, conR)
            da.Fill(ds)

            ' As in SerialPending, the single aggregate row holds the answer, and any other shape
            ' counts as pending.
            If ds.Tables(0).Rows.Count = 1 Then
                SerialRegPending = ds.Tables(0).Rows(0)("pendientes")
            Else
                SerialRegPending = True
            End If

        Catch ex As Exception
            ' Errors count as pending, as in SerialPending.
            SerialRegPending = True
        End Try

    End Function

End Module
