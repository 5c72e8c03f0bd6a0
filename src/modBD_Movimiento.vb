' Moves a batch's stock from one warehouse location to another, and undoes such a move, by
' building SQL text for a PostgreSQL database and running it over the shared ODBC connection conR.
' MovimientoMercancia records a warehouse_trace row and copies the chosen serial numbers. It then
' takes stock out of the source, adds it to the destination and, for transfer requests, updates
' the request and its pending line. EliminaMovimientoMercancia reverses the location, serial and
' trace changes of one trace. Each sub does its lookups first, then runs all writes inside one
' transaction so they commit or roll back together. Option Compare Text makes the string
' comparisons here case-insensitive.
Option Compare Text

Imports System.Data.Odbc

Partial Module modBD

    ''' <summary>
    ''' Records one movement of type 4, 5 or 7 and shifts quantity_stock and quantity_units of
    ''' batch_id from source_id to destination_id. The chosen serial numbers come from
    ''' frmSelectorMultipleReturn. For types 4 and 7 its keys are batch serial ids; for type 5 they
    ''' are trace serial ids. On success last_trace holds the new trace id; on any failure a message
    ''' is shown, last_trace is emptied and the transaction is rolled back.
    ''' </summary>
    Public Sub MovimientoMercancia(tipoentrada As String, idline As Integer, quantity_stock As Double, product_id As String, batch_id As String, quantity_units As Double,
                                   source_id As Integer, destination_id As Integer, units_of_measure_id As Integer, idtransaction As Integer, Optional idrequest As String = "")
        Dim myTrans As OdbcTransaction = Nothing
        Dim da As New OdbcDataAdapter
        Dim cmd As New OdbcCommand

        Try

            ' Only types 4, 5 and 7 build and run any statements.
            Select Case tipoentrada
                Case "4", "5", "7" 'en caso de movimiento de ajuste de contadores positivo 'en caso de movimiento de traspaso entre almacenes 'en caso de movimiento de solicitud de traspaso

                    ' Round-tripping through CLng reduces the ids to plain integer text before
                    ' they are spliced into the SQL; non-numeric text throws into the Catch before
                    ' any write.
                    batch_id = CLng(batch_id).ToString
                    If idrequest <> "" Then idrequest = CLng(idrequest).ToString

                    'Comprobamos si existe ya el producto en el destino
                    Dim isDestinationPresent As String = DameDato("warehouse_batchlocation", "id", "1", "1", " AND batch_id = " & batch_id & " AND location_id = " & destination_id, "")

                    'Insertamos la línea en la tabla de movimientos
                    Dim sqlInsertTrace As String = ""
                    sqlInsertTrace = "INSERT INTO warehouse_trace "
                    ' The request_transfer_id column and its value are both added only when
                    ' idrequest is given, so the column list and VALUES stay in step.
                    sqlInsertTrace += "(stock, units, date, batch_id, company_id, destination_id, source_id, transaction_id, batch_created" & IIf(idrequest <> "", ", request_transfer_id", "") & ") "
                    ' Numbers are formatted in the current culture and then commas are swapped for
                    ' dots, so 2,5 under a comma-decimal culture is sent as 2.5. The timestamp is
                    ' Now's text in the current culture, and batch_created is always false here.
                    sqlInsertTrace += "VALUES (" & quantity_stock.ToString.Replace(",", ".") & ", " & quantity_units.ToString.Replace(",", ".") & ", '" & Now.ToString & "', " & batch_id & ", " & My.Settings.Company & ", " & CStr(destination_id) & ", " & CStr(source_id) & ", " & CStr(idtransaction) & ", false" & IIf(idrequest <> "", ", " & idrequest, "") & ")"
                    ' The appended SELECT currval returns the id this session's INSERT just took
                    ' from the table's serial sequence, and that is what ExecuteScalar yields.
                    sqlInsertTrace += "; SELECT currval(pg_get_serial_sequence('warehouse_trace','id'))"

                    ' The destination lookup above runs outside this transaction. It only decides
                    ' between the UPDATE and the INSERT below. StatusRequest reads outside it too, so
                    ' the request's status is worked out before it begins, as ExpedicionMercancia does.
                    Dim status_request As Integer = If(tipoentrada = "5", StatusRequest(CInt(idrequest), quantity_stock, False), 0)
                    ' From here every write uses this transaction on conR, so a failure in any
                    ' later statement also undoes the trace insert.
                    myTrans = conR.BeginTransaction
                    cmd.Connection = conR
                    cmd.Transaction = myTrans

                    cmd.CommandText = sqlInsertTrace
                    ' last_trace must be set before the serial copy statement is built, since that
                    ' statement stamps the new id into each copied row.
                    last_trace = cmd.ExecuteScalar.ToString

                    Dim sqlInsertTraceSN As String = ""
                    ' The Count check guards the Substring below, which would get a length of -1
                    ' on an empty list.
                    If frmSelectorMultipleReturn.Count > 0 Then
                        Dim parametro_ = ""
                        For Each p In frmSelectorMultipleReturn
                            parametro_ = parametro_ & CLng(p.Key).ToString & ","
                        Next
                        ' Drops the trailing comma: keys 12 and 15 give "12,15".
                        parametro_ = parametro_.Substring(0, parametro_.Length - 1)
                        sqlInsertTraceSN = "INSERT INTO warehouse_traceserialnumber (sn, stock, trace_id) "
                        ' For types 4 and 7 the keys are warehouse_batchserialnumber ids; for type
                        ' 5 they are ids of earlier warehouse_traceserialnumber rows. Either way
                        ' sn and stock are copied into new rows that point at the new trace.
                        If tipoentrada = "4" Or tipoentrada = "7" Then
                            sqlInsertTraceSN = sqlInsertTraceSN & "(SELECT sn, stock, " & last_trace & " As trace_id FROM warehouse_batchserialnumber WHERE id IN (" & parametro_ & "))"
                        Else
                            sqlInsertTraceSN = sqlInsertTraceSN & "(SELECT sn, stock, " & last_trace & " As trace_id FROM warehouse_traceserialnumber WHERE id IN (" & parametro_ & "))"
                        End If

                    End If

                    'Sacamos la mercancía del almacén origen
                    Dim sqlDeleteLocationSource As String = ""
                    sqlDeleteLocationSource = "UPDATE warehouse_batchlocation "
                    sqlDeleteLocationSource += "SET stock = stock - " & quantity_stock.ToString.Replace(",", ".") & ", "
                    ' Units are clamped at zero but stock is not. A source row of stock 10, units
                    ' 3, moved by 4 and 5, becomes stock 6, units 0.
                    sqlDeleteLocationSource += "units = (CASE WHEN units - " & quantity_units.ToString.Replace(",", ".") & " < 0 THEN 0 ELSE units - " & quantity_units.ToString.Replace(",", ".") & " END) "
                    sqlDeleteLocationSource += "WHERE batch_id = " & batch_id & " AND location_id = " & CStr(source_id)

                    Dim sqlDeleteBatchSource As String = ""
                    ' Runs after the decrement, so it removes the source row only once both stock
                    ' and units are zero or below; the row in the example above stays.
                    sqlDeleteBatchSource = "DELETE FROM warehouse_batchlocation "
                    sqlDeleteBatchSource += "WHERE batch_id = " & batch_id & " AND location_id = " & CStr(source_id) & " "
                    sqlDeleteBatchSource += "AND stock <= 0 AND units <= 0"

                    'Si existía el producto en el almacén de destino, lo actualizamos en lugar de insertarlo
                    Dim sqlInsertLocationTarget As String = ""
                    ' Uses the lookup made before the transaction: a found destination row is
                    ' incremented, otherwise a new row is inserted with the moved quantities.
                    If isDestinationPresent <> "" Then
                        sqlInsertLocationTarget = "UPDATE warehouse_batchlocation "
                        sqlInsertLocationTarget += "SET stock = stock + " & quantity_stock.ToString.Replace(",", ".") & ", "
                        sqlInsertLocationTarget += "units = units + " & quantity_units.ToString.Replace(",", ".") & " "
                        sqlInsertLocationTarget += "WHERE batch_id = " & batch_id & " AND location_id = " & CStr(destination_id)
                    Else
                        sqlInsertLocationTarget = "INSERT INTO warehouse_batchlocation (stock, units, batch_id, location_id) "
                        sqlInsertLocationTarget += "VALUES (" & quantity_stock.ToString.Replace(",", ".") & ", " & quantity_units.ToString.Replace(",", ".") & ", " & batch_id & ", " & CStr(destination_id) & ")"
                    End If

                    Dim sqlUpdateLocationSN As String = ""
                    If frmSelectorMultipleReturn.Count > 0 Then
                        Dim parametro = ""
                        For Each p In frmSelectorMultipleReturn
                            parametro = parametro & CLng(p.Key).ToString & ","
                        Next
                        parametro = parametro.Substring(0, parametro.Length - 1)
                        sqlUpdateLocationSN = "UPDATE warehouse_batchserialnumber "
                        sqlUpdateLocationSN = sqlUpdateLocationSN & "SET location_id = " & destination_id & " "
                        ' Type 5 keys refer to trace serial rows, so the serials are matched by sn
                        ' through them; other types match batch serial rows by id directly. The
                        ' batch_id filter limits the change to this batch.
                        If tipoentrada = "5" Then
                            sqlUpdateLocationSN = sqlUpdateLocationSN & "WHERE sn IN (SELECT sn FROM warehouse_traceserialnumber WHERE id IN (" & parametro & ")) AND batch_id = " & batch_id
                        Else
                            sqlUpdateLocationSN = sqlUpdateLocationSN & "WHERE id IN (" & parametro & ") AND batch_id = " & batch_id
                        End If
                    End If

                    Dim sqlUpdateDelivery As String = ""
                    Dim sqlUpdateRequest As String = ""
                    Dim sqlUpdateTrace As String = ""
                    ' Only type 5 touches the request. quantity_received grows by quantity_stock,
                    ' and the status is set to the value worked out earlier. The pending
                    ' quantities of the trace line idline shrink by the moved amounts.
                    If tipoentrada = "5" Then
                        sqlUpdateDelivery = "UPDATE warehouse_requesttransfer "
                        sqlUpdateDelivery += "SET quantity_received = quantity_received + " & quantity_stock.ToString.Replace(",", ".") & " "
                        sqlUpdateDelivery += "WHERE id = " & idrequest

                        sqlUpdateRequest = "UPDATE warehouse_requesttransfer "
                        ' StatusRequest ran before the quantity_received update below, so it adds
                        ' this delivery itself.
                        sqlUpdateRequest += "SET transfer_status = " & status_request & " "
                        sqlUpdateRequest += "WHERE id = " & idrequest

                        sqlUpdateTrace = "UPDATE warehouse_trace "
                        sqlUpdateTrace += "SET stock_pending = stock_pending - " & quantity_stock.ToString.Replace(",", ".") & ", "
                        sqlUpdateTrace += "units_pending = units_pending - " & quantity_units.ToString.Replace(",", ".") & " "
                        ' idline, not the trace just inserted, is the line whose pending
                        ' quantities are reduced.
                        sqlUpdateTrace += "WHERE id = " & idline
                    End If

                    ' Runs right after the trace insert, because its rows carry last_trace as
                    ' their trace_id.
                    If sqlInsertTraceSN <> "" Then
                        cmd.CommandText = sqlInsertTraceSN
                        cmd.ExecuteNonQuery()
                    End If

                    ' The decrement must precede the delete that follows, which checks the updated
                    ' stock and units.
                    cmd.CommandText = sqlDeleteLocationSource
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = sqlDeleteBatchSource
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = sqlInsertLocationTarget
                    cmd.ExecuteNonQuery()

                    If sqlUpdateLocationSN <> "" Then
                        cmd.CommandText = sqlUpdateLocationSN
                        cmd.ExecuteNonQuery()
                    End If


                    If sqlUpdateDelivery <> "" Then
                        cmd.CommandText = sqlUpdateDelivery
                        cmd.ExecuteNonQuery()
                    End If

                    If sqlUpdateRequest <> "" Then
                        cmd.CommandText = sqlUpdateRequest
                        cmd.ExecuteNonQuery()
                    End If

                    If sqlUpdateTrace <> "" Then
                        cmd.CommandText = sqlUpdateTrace
                        cmd.ExecuteNonQuery()
                    End If

            End Select

            ' One commit covers the trace, serial, location and request writes together.
            myTrans.Commit()

        Catch ex As Exception
            ' Any exception ends up here, including a bad id conversion or a failed statement.
            ' last_trace is emptied before the rollback, and a failing rollback is ignored.
            MsgBox("Error al mover mercancía: " & ex.Message)
            last_trace = ""
            Try
                myTrans.Rollback()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Undoes one trace of type 4 or 5. Serial numbers of trace_id return to source_id, and
    ''' quantity_stock and quantity_units leave destination_id and go back to source_id. The trace
    ''' row is deleted and, for type 5, the request's quantity_received is reduced by
    ''' quantity_stock. Other types run no statements and start no transaction.
    ''' </summary>
    Public Sub EliminaMovimientoMercancia(tipoentrada As String, trace_id As Integer, quantity_stock As Double, product_id As String, batch_id As String, quantity_units As Double,
                                   source_id As Integer, destination_id As Integer, Optional idrequest As String = "")
        Dim myTrans As OdbcTransaction = Nothing
        Dim da As New OdbcDataAdapter
        Dim cmd As New OdbcCommand

        Try

            Select Case tipoentrada
                Case "4", "5" 'en caso de movimiento de ajuste de contadores positivo 'en caso de movimiento de traspaso entre almacenes

                    batch_id = CLng(batch_id).ToString
                    If idrequest <> "" Then idrequest = CLng(idrequest).ToString

                    'Comprobamos si existe ya el producto en el origen
                    Dim isSourcePresent As String = DameDato("warehouse_batchlocation", "id", "1", "1", " AND batch_id = " & batch_id & " AND location_id = " & source_id, "")

                    'Eliminamos la línea en la tabla de movimientos
                    Dim sqlDeleteTraceSN As String = ""
                    Dim sqlUpdateLocationSN As String = ""
                    ' The trace's serial numbers are read before the transaction and embedded as
                    ' quoted literals. The location update therefore still finds them after the
                    ' warehouse_traceserialnumber rows are deleted first.
                    Dim dsTraceSN As DataSet = DameDataSet("warehouse_traceserialnumber", "sn", "trace_id", CStr(trace_id), "", "")
                    Dim parametro As String = ""
                    ' With no dataset or no serials for the trace, both serial statements stay
                    ' empty and are skipped.
                    If dsTraceSN IsNot Nothing AndAlso dsTraceSN.Tables(0).Rows.Count > 0 Then
                        For Each r As DataRow In dsTraceSN.Tables(0).Rows
                            ' Quotes inside an sn are doubled for the SQL literal; serials A1 and
                            ' B2 give 'A1','B2' once the trailing comma is cut.
                            parametro += "'" & r("sn").ToString.Replace("'", "''") & "',"
                        Next
                        parametro = parametro.Substring(0, parametro.Length - 1)
                        sqlDeleteTraceSN = "DELETE FROM warehouse_traceserialnumber "
                        sqlDeleteTraceSN += "WHERE trace_id = " & trace_id
                        sqlUpdateLocationSN = "UPDATE warehouse_batchserialnumber "
                        sqlUpdateLocationSN = sqlUpdateLocationSN & "SET location_id = " & source_id & " "
                        sqlUpdateLocationSN = sqlUpdateLocationSN & "WHERE sn IN (" & parametro & ") AND batch_id = " & batch_id
                    End If

                    'Sacamos la mercancía del almacén destino
                    Dim sqlUpdateLocationTarget As String = ""
                    sqlUpdateLocationTarget = "UPDATE warehouse_batchlocation "
                    sqlUpdateLocationTarget += "SET stock = stock - " & quantity_stock.ToString.Replace(",", ".") & ", "
                    ' Unlike the forward move, units are not clamped here, so they can drop below
                    ' zero before the delete that follows.
                    sqlUpdateLocationTarget += "units = units - " & quantity_units.ToString.Replace(",", ".") & " "
                    sqlUpdateLocationTarget += "WHERE batch_id = " & batch_id & " AND location_id = " & CStr(destination_id)

                    'Borramos las líneas de stock a cero de batchlocation en el destino
                    Dim sqlDeleteLocationTarget As String = ""
                    ' Removes the destination row only when both stock and units are zero or below
                    ' after the decrement. A row that held exactly the moved 4 and 5 disappears.
                    sqlDeleteLocationTarget = "DELETE FROM warehouse_batchlocation "
                    sqlDeleteLocationTarget += "WHERE batch_id = " & batch_id & " AND location_id = " & CStr(destination_id) & " "
                    sqlDeleteLocationTarget += "AND stock <= 0 AND units <= 0"

                    'Metemos la mercancía en el almacén origen debido al borrado del movimiento
                    Dim sqlInsertLocationSource As String = ""
                    ' Uses the lookup made before the transaction. A source row that is missing,
                    ' for example because the original move emptied and deleted it, is recreated;
                    ' otherwise the existing row is incremented.
                    If isSourcePresent <> "" Then
                        sqlInsertLocationSource = "UPDATE warehouse_batchlocation "
                        sqlInsertLocationSource += "SET stock = stock + " & quantity_stock.ToString.Replace(",", ".") & ", "
                        sqlInsertLocationSource += "units = units + " & quantity_units.ToString.Replace(",", ".") & " "
                        sqlInsertLocationSource += "WHERE batch_id = " & batch_id & " AND location_id = " & CStr(source_id)
                    Else
                        sqlInsertLocationSource = "INSERT INTO warehouse_batchlocation (stock, units, batch_id, location_id) "
                        sqlInsertLocationSource += "VALUES (" & quantity_stock.ToString.Replace(",", ".") & ", " & quantity_units.ToString.Replace(",", ".") & ", " & batch_id & ", " & CStr(source_id) & ")"
                    End If

                    'Borramos el movimiento introducido por error
                    Dim sqlDeleteTrace As String = ""
                    sqlDeleteTrace = "DELETE FROM warehouse_trace "
                    sqlDeleteTrace += "WHERE id = " & trace_id

                    Dim sqlUpdateDelivery As String = ""
                    Dim sqlUpdateRequest As String = ""
                    Dim sqlUpdateTrace As String = ""
                    If tipoentrada = "5" Then
                        sqlUpdateDelivery = "UPDATE warehouse_requesttransfer "
                        sqlUpdateDelivery += "SET quantity_received = quantity_received - " & quantity_stock.ToString.Replace(",", ".") & " "
                        sqlUpdateDelivery += "WHERE id = " & idrequest
                    End If

                    ' Everything from here shares one transaction. Serial rows are deleted and
                    ' moved back before the location changes, and the trace row is removed after
                    ' its serial rows.
                    myTrans = conR.BeginTransaction
                    cmd.Connection = conR
                    cmd.Transaction = myTrans

                    If sqlDeleteTraceSN <> "" Then
                        cmd.CommandText = sqlDeleteTraceSN
                        cmd.ExecuteNonQuery()
                    End If

                    If sqlUpdateLocationSN <> "" Then
                        cmd.CommandText = sqlUpdateLocationSN
                        cmd.ExecuteNonQuery()
                    End If

                    cmd.CommandText = sqlUpdateLocationTarget
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = sqlDeleteLocationTarget
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = sqlInsertLocationSource
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = sqlDeleteTrace
                    cmd.ExecuteNonQuery()


                    If sqlUpdateDelivery <> "" Then
                        cmd.CommandText = sqlUpdateDelivery
                        cmd.ExecuteNonQuery()
                    End If

            End Select

            ' Commits only when a transaction was started, which happens only for types 4 and 5.
            If myTrans IsNot Nothing Then myTrans.Commit()

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            Try
                ' last_trace is emptied only if the rollback itself does not throw.
                myTrans.Rollback()
                last_trace = ""
            Catch
            End Try
        End Try
    End Sub

End Module
