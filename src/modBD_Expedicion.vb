' Records a goods dispatch out of one warehouse location inside one database transaction, for one
' of three document kinds chosen by tipoentrada: a sale order line, a purchase order line or a
' transfer request. Each branch first builds all its SQL statements as text, reading current
' values through DameDato, Num_father_id and the Status helpers. Only then does it open a
' transaction on conR and run the statements in a fixed order. It updates the line or request, its
' status, the batch stock at the source location and any selected serial numbers, then inserts a
' warehouse_trace row whose new id is kept in last_trace for the serial-number trace rows.
' frmSelectorMultipleReturn supplies the selected serial number ids, one commit after the Select
' ends the work, and any exception shows a message, clears last_trace and rolls back.
Option Compare Text

Imports System.Data.Odbc

Partial Module modBD


    ''' <summary>
    ''' Both quantity_stock and quantity_units are always taken off the batch location; which one
    ''' lowers a line's pending quantity depends on whether units_of_measure_id equals the product's
    ''' measure_id. father_idline is converted with CLng only when Num_father_id returns 1 or more,
    ''' and multiplier divides quantity_stock only when it returns exactly 1.
    ''' </summary>
    Public Sub ExpedicionMercancia(tipoentrada As String, idline As Integer, quantity_stock As Double, product_id As String, batch_id As String, quantity_units As Double, source_id As Integer, destination_id As Integer, units_of_measure_id As Integer, idtransaction As Integer, father_idline As String, multiplier As Integer)
        ' Declared outside the Try so the Catch block can reach it whether or not a transaction
        ' was opened.
        Dim trans As OdbcTransaction = Nothing
        Dim adapters As New OdbcDataAdapter
        Dim command As New OdbcCommand
        Dim sSQL01 As String
        Dim sSQL02 As String = ""
        Dim sSQL03 As String
        Dim sSQL06 As String
        Dim sSQL07 As String
        Dim sSQL08 As String
        Dim sSQL09 As String
        Dim sSQL10 As String


        Try


            ' Each branch builds its statements before BeginTransaction and before any of them
            ' runs, so the reads made through DameDato and the Status helpers see the rows as they
            ' were before this dispatch.
            Select Case tipoentrada
                Case "2"
                    sSQL01 = "UPDATE sales_saleorderline "
                    ' Reads products_product.measure_id for product_id; the comparison below picks
                    ' the quantity that counts against the sale line.
                    Dim source_units_of_measure_id As Integer = DameDato("products_product", "measure_id", "id", product_id, "", "")
                    ' Example: measure_id 3 with units_of_measure_id 3 takes quantity_stock off
                    ' the line, while units_of_measure_id 5 takes quantity_units instead.
                    If source_units_of_measure_id = units_of_measure_id Then
                        ' The CASE clamps pending at zero: pending 10 minus 4 leaves 6, pending 5
                        ' minus 8 leaves 0. Replace turns a culture decimal comma into the point
                        ' SQL expects, so 2,5 is sent as 2.5.
                        sSQL01 = sSQL01 & "SET quantity_pending = (CASE WHEN quantity_pending - " & quantity_stock.ToString.Replace(",", ".") & " < 0 THEN 0 ELSE quantity_pending - " & quantity_stock.ToString.Replace(",", ".") & " END) "
                    Else
                        sSQL01 = sSQL01 & "SET quantity_pending = (CASE WHEN quantity_pending - " & quantity_units.ToString.Replace(",", ".") & " < 0 THEN 0 ELSE quantity_pending - " & quantity_units.ToString.Replace(",", ".") & " END) "
                    End If

                    sSQL01 = sSQL01 & "WHERE id = " & idline

                    sSQL09 = ""
                    ' sSQL09 stays empty when Num_father_id returns less than 1, and is then
                    ' skipped at execution time.
                    Dim Num_father = Num_father_id(father_idline, "sales_saleorderline")
                    If Num_father = 1 Then
                        sSQL09 = "UPDATE sales_saleorderline "
                        ' With a result of 1 the parent line loses quantity_stock divided by
                        ' multiplier, clamped at zero, so 12 over 6 takes 2 off; with more than 1
                        ' the parent's pending is set straight to 0.
                        sSQL09 = sSQL09 & "SET quantity_pending = (CASE WHEN quantity_pending - " & (quantity_stock / multiplier).ToString.Replace(",", ".") & " < 0 THEN 0 ELSE quantity_pending - " & (quantity_stock / multiplier).ToString.Replace(",", ".") & " END) "
                        sSQL09 = sSQL09 & "WHERE id = " & CLng(father_idline)
                    ElseIf Num_father > 1 Then
                        sSQL09 = "UPDATE sales_saleorderline "
                        sSQL09 = sSQL09 & "SET quantity_pending = 0 "
                        sSQL09 = sSQL09 & "WHERE id = " & CLng(father_idline)
                    End If
                    Dim SaleOrderID As String = DameDato("sales_saleorderline", "sale_order_id", "id", idline, "", "")
                    ' Read before any statement runs, so this is the line's pending quantity
                    ' before this dispatch reduces it.
                    Dim qt_pending = CDbl(DameDato("sales_saleorderline", "quantity_pending", "id", idline, "", ""))
                    Dim qt As Double = IIf(source_units_of_measure_id = units_of_measure_id, quantity_stock, quantity_units)
                    sSQL02 = "UPDATE sales_saleorder "
                    ' The quantity handed to StatusSale is capped at that pending value:
                    ' dispatching 8 against 5 pending passes 5, dispatching 3 against 5 passes 3.
                    sSQL02 = sSQL02 & "SET status = " & StatusSale(SaleOrderID, IIf(qt > qt_pending, qt_pending, qt)) & " "
                    sSQL02 = sSQL02 & "WHERE id = " & SaleOrderID

                    ' Stock and units are both subtracted from the batch row at the source
                    ' location, regardless of which one reduced the order line.
                    sSQL03 = "UPDATE warehouse_batchlocation "
                    sSQL03 = sSQL03 & "SET stock = stock - " & quantity_stock.ToString.Replace(",", ".") & ", "
                    sSQL03 = sSQL03 & "units = units - " & quantity_units.ToString.Replace(",", ".") & " "
                    sSQL03 = sSQL03 & "WHERE batch_id = " & CLng(batch_id) & " AND location_id = " & source_id

                    ' Must run after sSQL03 so a row brought to zero or below on both columns is
                    ' removed: stock 3 and units 3 minus 3 and 3 deletes it, while stock 0 with
                    ' units 1 keeps it.
                    sSQL10 = "DELETE FROM warehouse_batchlocation "
                    sSQL10 = sSQL10 & "WHERE batch_id = " & CLng(batch_id) & " AND location_id = " & source_id & " "
                    sSQL10 = sSQL10 & "AND stock <= 0 AND units <= 0"

                    sSQL06 = ""
                    ' The keys of frmSelectorMultipleReturn are used as
                    ' warehouse_batchserialnumber ids; the selected serial numbers move to
                    ' destination_id while the batch quantities leave source_id.
                    If frmSelectorMultipleReturn.Count > 0 Then
                        Dim lista As String = ""
                        For Each item In frmSelectorMultipleReturn
                            lista &= item.Key & ","
                        Next
                        ' Drops the trailing comma, so keys 4 and 9 give "4,9"; the Count guard
                        ' keeps Substring from running on an empty string, where a length of -1
                        ' would throw.
                        lista = lista.Substring(0, lista.Length - 1)
                        sSQL06 = "UPDATE warehouse_batchserialnumber "
                        sSQL06 = sSQL06 & "SET location_id = " & destination_id & " "
                        sSQL06 = sSQL06 & "WHERE id IN (" & lista & ")"
                    End If

                    sSQL07 = "INSERT INTO warehouse_trace "
                    sSQL07 &= "(stock, units, date, batch_id, company_id, destination_id, sale_order_line_id, source_id, transaction_id, batch_created) "
                    ' The date is Now formatted by the current culture and quoted, and
                    ' batch_created is always false here; sale_order_line_id ties the trace to
                    ' this line.
                    sSQL07 &= "VALUES (" & quantity_stock.ToString.Replace(",", ".") & ", " & quantity_units.ToString.Replace(",", ".") & ", '" & Now().ToString & "', " & CLng(batch_id) & ", " & My.Settings.Company & ", " & destination_id & ", " & idline & ", " & source_id & ", " & idtransaction & ", false)"
                    ' currval on the sequence behind warehouse_trace.id returns the value the
                    ' INSERT just drew in this session, so ExecuteScalar yields the new trace id.
                    sSQL07 &= "; SELECT currval(pg_get_serial_sequence('warehouse_trace','id'))"

                    ' All later commands share this one command object and this transaction, so
                    ' they commit or roll back together.
                    trans = conR.BeginTransaction()

                    command.Connection = conR
                    command.Transaction = trans
                    command.CommandText = sSQL01
                    command.ExecuteNonQuery()

                    ' Skipped when Num_father_id gave no parent line to adjust.
                    If sSQL09 <> "" Then
                        command.CommandText = sSQL09
                        command.ExecuteNonQuery()
                    End If
                    ' The status value was fixed when sSQL02 was built, so running it after the
                    ' line updates does not change what is written.
                    command.CommandText = sSQL02
                    command.ExecuteNonQuery()
                    command.CommandText = sSQL03
                    command.ExecuteNonQuery()

                    command.CommandText = sSQL10
                    command.ExecuteNonQuery()

                    If sSQL06 <> "" Then
                        command.CommandText = sSQL06
                        command.ExecuteNonQuery()
                    End If

                    command.CommandText = sSQL07
                    ' last_trace keeps the new id as a string; sSQL08 needs it, which is why that
                    ' statement is built here and not with the others.
                    last_trace = command.ExecuteScalar().ToString()

                    sSQL08 = ""
                    If frmSelectorMultipleReturn.Count > 0 Then
                        Dim lista As String = ""
                        For Each item In frmSelectorMultipleReturn
                            lista &= item.Key & ","
                        Next
                        lista = lista.Substring(0, lista.Length - 1)
                        sSQL08 = "INSERT INTO warehouse_traceserialnumber (sn, stock, trace_id) "
                        ' Copies sn and stock of each selected serial number into trace rows
                        ' pointing at the new trace; sSQL06 changed only their location_id, so
                        ' these values are unaffected.
                        sSQL08 &= "(SELECT sn, stock, " & last_trace & " As trace_id FROM warehouse_batchserialnumber WHERE id IN (" & lista & "))"

                    End If

                    If sSQL08 <> "" Then
                        command.CommandText = sSQL08
                        command.ExecuteNonQuery()
                    End If


                ' Same steps as the sale branch, against the purchases tables and with
                ' purchase_order_line_id in the trace.
                Case "3"
                    sSQL01 = "UPDATE purchases_purchaseorderline "
                    Dim destination_units_of_measure_id As Integer = DameDato("products_product", "measure_id", "id", product_id, "", "")

                    If destination_units_of_measure_id = units_of_measure_id Then
                        sSQL01 = sSQL01 & "SET quantity_pending = (CASE WHEN quantity_pending - " & quantity_stock.ToString.Replace(",", ".") & " < 0 THEN 0 ELSE quantity_pending - " & quantity_stock.ToString.Replace(",", ".") & " END) "
                    Else
                        sSQL01 = sSQL01 & "SET quantity_pending = (CASE WHEN quantity_pending - " & quantity_units.ToString.Replace(",", ".") & " < 0 THEN 0 ELSE quantity_pending - " & quantity_units.ToString.Replace(",", ".") & " END) "
                    End If

                    sSQL01 = sSQL01 & "WHERE id = " & idline

                    sSQL09 = ""
                    ' Parent-line handling matches the sale branch, on
                    ' purchases_purchaseorderline.
                    Dim Num_father = Num_father_id(father_idline, "purchases_purchaseorderline")
                    If Num_father = 1 Then
                        sSQL09 = "UPDATE purchases_purchaseorderline "
                        sSQL09 = sSQL09 & "SET quantity_pending = (CASE WHEN quantity_pending - " & (quantity_stock / multiplier).ToString.Replace(",", ".") & " < 0 THEN 0 ELSE quantity_pending - " & (quantity_stock / multiplier).ToString.Replace(",", ".") & " END) "
                        sSQL09 = sSQL09 & "WHERE id = " & CLng(father_idline)
                    ElseIf Num_father > 1 Then
                        sSQL09 = "UPDATE purchases_purchaseorderline "
                        sSQL09 = sSQL09 & "SET quantity_pending = 0 "
                        sSQL09 = sSQL09 & "WHERE id = " & CLng(father_idline)
                    End If


                    Dim OrderID As String = DameDato("purchases_purchaseorderline", "purchase_order_id", "id", idline, "", "")
                    sSQL02 = "UPDATE purchases_purchaseorder "
                    ' Unlike the sale branch, the chosen quantity goes to StatusPurchase as is,
                    ' without being capped at the line's pending value.
                    sSQL02 = sSQL02 & "SET status = " & StatusPurchase(OrderID, IIf(destination_units_of_measure_id = units_of_measure_id, quantity_stock, quantity_units)) & " "
                    sSQL02 = sSQL02 & "WHERE id = " & OrderID

                    sSQL03 = "UPDATE warehouse_batchlocation "
                    sSQL03 = sSQL03 & "SET stock = stock - " & quantity_stock.ToString.Replace(",", ".") & ", "
                    sSQL03 = sSQL03 & "units = units - " & quantity_units.ToString.Replace(",", ".") & " "
                    sSQL03 = sSQL03 & "WHERE batch_id = " & CLng(batch_id) & " AND location_id = " & source_id

                    sSQL10 = "DELETE FROM warehouse_batchlocation "
                    sSQL10 = sSQL10 & "WHERE batch_id = " & CLng(batch_id) & " AND location_id = " & source_id & " "
                    sSQL10 = sSQL10 & "AND stock <= 0 AND units <= 0"

                    sSQL06 = ""
                    If frmSelectorMultipleReturn.Count > 0 Then
                        Dim lista As String = ""
                        For Each item In frmSelectorMultipleReturn
                            lista &= item.Key & ","
                        Next
                        lista = lista.Substring(0, lista.Length - 1)
                        sSQL06 = "UPDATE warehouse_batchserialnumber "
                        sSQL06 = sSQL06 & "SET location_id = " & destination_id & " "
                        sSQL06 = sSQL06 & "WHERE id IN (" & lista & ")"
                    End If

                    sSQL07 = "INSERT INTO warehouse_trace "
                    sSQL07 &= "(stock, units, date, batch_id, company_id, destination_id, purchase_order_line_id, source_id, transaction_id, batch_created) "
                    sSQL07 &= "VALUES (" & quantity_stock.ToString.Replace(",", ".") & ", " & quantity_units.ToString.Replace(",", ".") & ", '" & Now().ToString & "', " & CLng(batch_id) & ", " & My.Settings.Company & ", " & destination_id & ", " & idline & ", " & source_id & ", " & idtransaction & ", false)"
                    sSQL07 &= "; SELECT currval(pg_get_serial_sequence('warehouse_trace','id'))"

                    trans = conR.BeginTransaction()

                    command.Connection = conR
                    command.Transaction = trans
                    command.CommandText = sSQL01
                    command.ExecuteNonQuery()

                    If sSQL09 <> "" Then
                        command.CommandText = sSQL09
                        command.ExecuteNonQuery()
                    End If
                    command.CommandText = sSQL02
                    command.ExecuteNonQuery()

                    command.CommandText = sSQL03
                    command.ExecuteNonQuery()

                    command.CommandText = sSQL10
                    command.ExecuteNonQuery()

                    If sSQL06 <> "" Then
                        command.CommandText = sSQL06
                        command.ExecuteNonQuery()
                    End If


                    command.CommandText = sSQL07
                    last_trace = command.ExecuteScalar().ToString()

                    sSQL08 = ""
                    If frmSelectorMultipleReturn.Count > 0 Then
                        Dim lista As String = ""
                        For Each item In frmSelectorMultipleReturn
                            lista &= item.Key & ","
                        Next
                        lista = lista.Substring(0, lista.Length - 1)
                        sSQL08 = "INSERT INTO warehouse_traceserialnumber (sn, stock, trace_id) "
                        sSQL08 &= "(SELECT sn, stock, " & last_trace & " As trace_id FROM warehouse_batchserialnumber WHERE id IN (" & lista & "))"

                    End If

                    If sSQL08 <> "" Then
                        command.CommandText = sSQL08
                        command.ExecuteNonQuery()
                    End If


                ' No unit check and no parent line here; the request row itself holds both the
                ' pending quantity and the transfer status.
                Case "6"
                    sSQL01 = "UPDATE warehouse_requesttransfer "
                    ' Pending always drops by quantity_stock, clamped at zero as in the other
                    ' branches.
                    sSQL01 = sSQL01 & "SET quantity_pending = (CASE WHEN quantity_pending - " & quantity_stock.ToString.Replace(",", ".") & " < 0 THEN 0 ELSE quantity_pending - " & quantity_stock.ToString.Replace(",", ".") & " END) "
                    sSQL01 = sSQL01 & "WHERE id = " & idline

                    sSQL02 = "UPDATE warehouse_requesttransfer "
                    ' StatusRequest runs while the statements are being built, so it sees the
                    ' pending value not yet reduced by sSQL01.
                    sSQL02 = sSQL02 & "SET transfer_status = " & StatusRequest(idline, quantity_stock, True) & " "
                    sSQL02 = sSQL02 & "WHERE id = " & idline


                    sSQL03 = "UPDATE warehouse_batchlocation "
                    sSQL03 = sSQL03 & "SET stock = stock - " & quantity_stock.ToString.Replace(",", ".") & ", "
                    sSQL03 = sSQL03 & "units = units - " & quantity_units.ToString.Replace(",", ".") & " "
                    sSQL03 = sSQL03 & "WHERE batch_id = " & CLng(batch_id) & " AND location_id = " & source_id

                    sSQL10 = "DELETE FROM warehouse_batchlocation "
                    sSQL10 = sSQL10 & "WHERE batch_id = " & CLng(batch_id) & " AND location_id = " & source_id & " "
                    sSQL10 = sSQL10 & "AND stock <= 0 AND units <= 0"


                    sSQL06 = ""
                    If frmSelectorMultipleReturn.Count > 0 Then
                        Dim lista As String = ""
                        For Each item In frmSelectorMultipleReturn
                            lista &= item.Key & ","
                        Next
                        lista = lista.Substring(0, lista.Length - 1)
                        sSQL06 = "UPDATE warehouse_batchserialnumber "
                        sSQL06 = sSQL06 & "SET location_id = " & destination_id & " "
                        sSQL06 = sSQL06 & "WHERE id IN (" & lista & ")"
                    End If

                    sSQL07 = "INSERT INTO warehouse_trace "
                    sSQL07 &= "(stock, units, date, batch_id, company_id, destination_id, request_transfer_id, source_id, transaction_id, batch_created) "
                    ' request_transfer_id receives idline here, in place of an order line column.
                    sSQL07 &= "VALUES (" & quantity_stock.ToString.Replace(",", ".") & ", " & quantity_units.ToString.Replace(",", ".") & ", '" & Now().ToString & "', " & CLng(batch_id) & ", " & My.Settings.Company & ", " & destination_id & ", " & idline & ", " & source_id & ", " & idtransaction & ", false)"
                    sSQL07 &= "; SELECT currval(pg_get_serial_sequence('warehouse_trace','id'))"


                    trans = conR.BeginTransaction()

                    command.Connection = conR
                    command.Transaction = trans
                    command.CommandText = sSQL01
                    command.ExecuteNonQuery()

                    command.CommandText = sSQL02
                    command.ExecuteNonQuery()

                    command.CommandText = sSQL03
                    command.ExecuteNonQuery()

                    command.CommandText = sSQL10
                    command.ExecuteNonQuery()

                    If sSQL06 <> "" Then
                        command.CommandText = sSQL06
                        command.ExecuteNonQuery()
                    End If


                    command.CommandText = sSQL07
                    last_trace = command.ExecuteScalar().ToString()


                    sSQL08 = ""
                    If frmSelectorMultipleReturn.Count > 0 Then
                        Dim lista As String = ""
                        For Each item In frmSelectorMultipleReturn
                            lista &= item.Key & ","
                        Next
                        lista = lista.Substring(0, lista.Length - 1)
                        sSQL08 = "INSERT INTO warehouse_traceserialnumber (sn, stock, trace_id) "
                        sSQL08 &= "(SELECT sn, stock, " & last_trace & " As trace_id FROM warehouse_batchserialnumber WHERE id IN (" & lista & "))"

                    End If

                    If sSQL08 <> "" Then
                        command.CommandText = sSQL08
                        command.ExecuteNonQuery()
                    End If

            End Select


            ' One commit covers whichever branch ran, so all its statements take effect together.
            trans.Commit()

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            ' Cleared so last_trace does not keep the id of a trace row that the rollback removes.
            last_trace = ""
            ' If the error came before BeginTransaction, trans is Nothing. Rollback then raises,
            ' and the empty Catch swallows it.
            Try
                trans.Rollback()
            Catch
            End Try
        End Try


    End Sub


End Module
