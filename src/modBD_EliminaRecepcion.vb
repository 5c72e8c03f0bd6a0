' Undoes warehouse stock entries and keeps serial numbers in step with their batches and traces,
' all through the shared ODBC connection conR. Each public routine builds its SQL text first, then
' runs the statements in a fixed order inside one transaction. That transaction is committed at
' the end, or rolled back after a message box on any error. Reversing an entry removes or adjusts
' serial, batch-location and trace rows, gives the quantity back to the order line and its parent
' line, and recomputes the order status. Numbers are spliced into the SQL as text with a dot
' decimal separator, while serials and parent line ids travel as positional ODBC parameters.
Option Compare Text

Imports System
Imports System.Data
Imports System.Data.Odbc
Imports System.Collections.Generic
Imports Newtonsoft.Json
Imports Microsoft.Reporting.WinForms


Partial Module modBD


    ''' <summary>
    ''' Reverses one stock entry. tipoentrada picks the side: "0" works on purchase tables and
    ''' deletes the batch outright, while "1" works on sales tables and only subtracts from the
    ''' batch location. Every query, including the DameDato lookups that run outside the
    ''' transaction, is built before the transaction starts.
    ''' </summary>
    Public Sub EliminaRecepcionMercancia(ByVal tipoentrada As String, ByVal trace_id As Integer, ByVal batch_id As Integer, ByVal destination_id As Integer, ByVal product_id As String, ByVal quantity_stock As Double, ByVal quantity_units As Double, ByVal units_of_measure_id As Integer, ByVal idline As Integer, ByVal father_idline As String, ByVal multiplier As Integer)
        Dim MyTrans As OdbcTransaction = Nothing
        Dim da As New OdbcDataAdapter
        Dim cm As New OdbcCommand

        Try
            Dim stSQL As String, stSQL2 As String, stSQL3 As String, stSQL4 As String, stSQL5 As String, stSQL6 As String, stSQL7 As String, stSQL8 As String, stSQL9 As String

            ' Option Compare Text makes this match case-insensitive. For any value other than "0"
            ' or "1" no case runs and MyTrans stays Nothing, so the Commit below raises and ends
            ' in the error message box.
            Select Case tipoentrada
                Case "0"
                    'Borra el superBarcode
                    stSQL = "DELETE FROM warehouse_traceserialnumber "
                    ' Serial, location and batch rows are deleted before warehouse_trace (stSQL5),
                    ' so rows referring to the trace go first.
                    stSQL = stSQL & "WHERE trace_id = " & trace_id
                    'Borra los números de serie
                    stSQL2 = "DELETE FROM warehouse_batchserialnumber "
                    stSQL2 = stSQL2 & "WHERE batch_id = " & batch_id
                    'Borra las ubicaciones del lote
                    stSQL3 = "DELETE FROM warehouse_batchlocation "
                    stSQL3 = stSQL3 & "WHERE batch_id = " & batch_id & " AND location_id = " & destination_id
                    'Borra el lote
                    stSQL4 = "DELETE FROM warehouse_batch "
                    ' The batch delete is limited to the company held in My.Settings.Company.
                    stSQL4 = stSQL4 & "WHERE company_id = " & My.Settings.Company & " AND id = " & batch_id
                    'Borra el superBarcode
                    stSQL5 = "DELETE FROM warehouse_trace "
                    stSQL5 = stSQL5 & "WHERE id = " & trace_id
                    'Actualiza el stock gestionado en la línea de pedidoo
                    stSQL6 = "UPDATE purchases_purchaseorderline "
                    'Comprobamos si lo que entramos es la unidad principal del producto o no
                    Dim unit_measure As Integer = CInt(DameDato("products_product", "measure_id", "id", product_id, "", ""))
                    ' Pending quantity is restored in the unit the entry used: quantity_stock for
                    ' the product's main measure, otherwise quantity_units. The CASE caps the
                    ' result at the line's quantity, e.g. quantity 10, pending 7 and 5 returned
                    ' gives 10, not 12.
                    If unit_measure = units_of_measure_id Then
                        ' ToString follows the current culture, so Replace turns a decimal comma
                        ' into the dot SQL expects, e.g. 2,5 becomes 2.5.
                        stSQL6 = stSQL6 & "SET quantity_pending = (CASE WHEN quantity_pending + " & quantity_stock.ToString.Replace(",", ".") & " > quantity THEN quantity ELSE quantity_pending + " & quantity_stock.ToString.Replace(",", ".") & " END) "
                    Else
                        stSQL6 = stSQL6 & "SET quantity_pending = (CASE WHEN quantity_pending + " & quantity_units.ToString.Replace(",", ".") & " > quantity THEN quantity ELSE quantity_pending + " & quantity_units.ToString.Replace(",", ".") & " END) "
                    End If
                    stSQL6 = stSQL6 & "WHERE id = " & idline

                    stSQL7 = ""

                    ' The parent line update depends on the count Num_father_id returns. With 1,
                    ' the parent gets quantity_stock divided by multiplier, e.g. 12 / 6 adds 2,
                    ' capped at its quantity. Above 1, the parent is reset fully to quantity. With
                    ' 0 or less, stSQL7 stays empty and is skipped.
                    Dim numFather As Integer = Num_father_id(father_idline, "purchases_purchaseorderline")
                    If numFather = 1 Then
                        stSQL7 = "UPDATE purchases_purchaseorderline "
                        stSQL7 = stSQL7 & "SET quantity_pending = (CASE WHEN quantity_pending + " & (quantity_stock / multiplier).ToString.Replace(",", ".") & " > quantity THEN quantity ELSE quantity_pending + " & (quantity_stock / multiplier).ToString.Replace(",", ".") & " END) "

                        ' The ? is a positional ODBC placeholder filled with father_idline when
                        ' the command runs; the "@id" name given to the parameter plays no part in
                        ' matching.
                        stSQL7 = stSQL7 & "WHERE id = ?"
                    ElseIf numFather > 1 Then
                        stSQL7 = "UPDATE purchases_purchaseorderline "
                        stSQL7 = stSQL7 & "SET quantity_pending = quantity "
                        stSQL7 = stSQL7 & "WHERE id = ?"
                    End If

                    'Actualiza el estado de pedido
                    Dim purchase_order_id As String = DameDato("purchases_purchaseorderline", "purchase_order_id", "id", idline, "", "")
                    stSQL8 = "UPDATE purchases_purchaseorder "
                    ' StatusPurchase receives the returned amount as a negative number, in the
                    ' same unit chosen for quantity_pending above.
                    stSQL8 = stSQL8 & "SET status = " & StatusPurchase(purchase_order_id, IIf(unit_measure = units_of_measure_id, quantity_stock * -1, quantity_units * -1)) & " "
                    stSQL8 = stSQL8 & "WHERE id = " & purchase_order_id

                    ' Every statement shares one command bound to conR and this transaction, so a
                    ' failure anywhere can be undone as a whole.
                    MyTrans = conR.BeginTransaction
                    cm.Connection = conR
                    cm.Transaction = MyTrans
                    cm.CommandText = stSQL
                    cm.ExecuteNonQuery()
                    cm.CommandText = stSQL2
                    cm.ExecuteNonQuery()
                    cm.CommandText = stSQL3
                    cm.ExecuteNonQuery()
                    cm.CommandText = stSQL4
                    cm.ExecuteNonQuery()
                    cm.CommandText = stSQL5
                    cm.ExecuteNonQuery()
                    cm.CommandText = stSQL6
                    cm.ExecuteNonQuery()
                    If stSQL7 <> "" Then
                        cm.CommandText = stSQL7
                        cm.Parameters.AddWithValue("@id", father_idline)
                        cm.ExecuteNonQuery()
                        ' Clearing here keeps the parent id from being sent with stSQL8, which has
                        ' no placeholder.
                        cm.Parameters.Clear()
                    End If
                    cm.CommandText = stSQL8
                    cm.ExecuteNonQuery()
                Case "1"
                    'Búsquedas y borrado de números de serie
                    stSQL = ""
                    stSQL2 = ""
                    Dim dsN As DataSet = DameDataSet("warehouse_traceserialnumber", "sn", "trace_id", trace_id, "", "")
                    Dim stSerials As String = ""
                    Dim serialValues As New List(Of String)
                    If Not dsN Is Nothing Then
                        If dsN.Tables(0).Rows.Count > 0 Then
                            For Each row As DataRow In dsN.Tables(0).Rows
                                ' One ? is added per serial, e.g. three serials give "?,?,?,"
                                ' which Substring trims to "?,?,?". serialValues keeps the values
                                ' in the same order for binding.
                                stSerials = stSerials & "?,"
                                serialValues.Add(row("sn").ToString)
                            Next
                            stSerials = stSerials.Substring(0, stSerials.Length - 1)
                            'Borra el superBarcode
                            stSQL = "DELETE FROM warehouse_traceserialnumber "
                            stSQL = stSQL & "WHERE trace_id = " & trace_id
                            'Actualiza el almacen virtual de los números de serie a almacén de incidencias
                            stSQL2 = "UPDATE warehouse_batchserialnumber "
                            ' On this side serials are not deleted; they stay in their batch but
                            ' move to the location returned by AlmacenDestino(3).
                            stSQL2 = stSQL2 & "SET location_id = " & AlmacenDestino(3) & " "
                            stSQL2 = stSQL2 & "WHERE sn IN (" & stSerials & ") AND batch_id = " & batch_id
                        End If
                    End If
                    'Actualiza el superBarcode y sus ubicaciones
                    stSQL3 = "UPDATE warehouse_batchlocation "
                    ' Unlike case "0", the batch is kept: stock and units are subtracted at the
                    ' destination location. stSQL4 then removes that location row only when both
                    ' have reached zero or below.
                    stSQL3 = stSQL3 & "SET stock = stock - " & quantity_stock.ToString.Replace(",", ".") & ", "
                    stSQL3 = stSQL3 & "units = units - " & quantity_units.ToString.Replace(",", ".") & " "
                    stSQL3 = stSQL3 & "WHERE batch_id = " & batch_id & " AND location_id = " & destination_id
                    'Borra el superBarcode de la ubicación si el stock está a 0 ó menor
                    stSQL4 = "DELETE FROM warehouse_batchlocation "
                    stSQL4 = stSQL4 & "WHERE batch_id = " & batch_id & " AND location_id = " & destination_id & " "
                    stSQL4 = stSQL4 & "AND stock <= 0 AND units <= 0"
                    'Borra el superBarcode
                    stSQL5 = "DELETE FROM warehouse_trace "
                    stSQL5 = stSQL5 & "WHERE id = " & trace_id
                    'Actualiza el stock gestionado en la línea de pedidoo
                    stSQL6 = "UPDATE sales_saleorderline "
                    'Comprobamos si lo que entramos es la unidad principal del producto o no
                    Dim unit_measure As Integer = CInt(DameDato("products_product", "measure_id", "id", product_id, "", ""))
                    If unit_measure = units_of_measure_id Then
                        stSQL6 = stSQL6 & "SET quantity_pending = (CASE WHEN quantity_pending + " & quantity_stock.ToString.Replace(",", ".") & " > quantity THEN quantity ELSE quantity_pending + " & quantity_stock.ToString.Replace(",", ".") & " END) "
                    Else
                        stSQL6 = stSQL6 & "SET quantity_pending = (CASE WHEN quantity_pending + " & quantity_units.ToString.Replace(",", ".") & " > quantity THEN quantity ELSE quantity_pending + " & quantity_units.ToString.Replace(",", ".") & " END) "
                    End If
                    stSQL6 = stSQL6 & "WHERE id = " & idline

                    stSQL7 = ""

                    Dim numFather As Integer = Num_father_id(father_idline, "sales_saleorderline")
                    If numFather = 1 Then
                        stSQL7 = "UPDATE sales_saleorderline "
                        stSQL7 = stSQL7 & "SET quantity_pending = (CASE WHEN quantity_pending + " & (quantity_stock / multiplier).ToString.Replace(",", ".") & " > quantity THEN quantity ELSE quantity_pending + " & (quantity_stock / multiplier).ToString.Replace(",", ".") & " END) "

                        stSQL7 = stSQL7 & "WHERE id = ?"
                    ElseIf numFather > 1 Then
                        stSQL7 = "UPDATE sales_saleorderline "
                        stSQL7 = stSQL7 & "SET quantity_pending = quantity "
                        stSQL7 = stSQL7 & "WHERE id = ?"
                    End If

                    'Actualiza el estado del pedido
                    Dim sale_order_id As String = DameDato("sales_saleorderline", "sale_order_id", "id", idline, "", "")
                    Dim orig_quantity As Double = DameDato("sales_saleorderline", "quantity", "id", idline, "", "")
                    ' actual_quantity is the returned amount, negated, in the unit chosen for the
                    ' line.
                    Dim actual_quantity As Double = IIf(unit_measure = units_of_measure_id, quantity_stock * -1, quantity_units * -1)

                    stSQL8 = "UPDATE sales_saleorder "
                    ' The negative amount passed to StatusSale is clamped to the line's original
                    ' quantity. For example, with quantity 5 and 8 returned, -8 < -5, so -5 is
                    ' passed.
                    stSQL8 = stSQL8 & "SET status = " & StatusSale(sale_order_id, IIf(actual_quantity < orig_quantity * -1, orig_quantity * -1, actual_quantity)) & " "
                    stSQL8 = stSQL8 & "WHERE id = " & sale_order_id

                    MyTrans = conR.BeginTransaction
                    cm.Connection = conR
                    cm.Transaction = MyTrans

                    If stSQL <> "" Then
                        cm.CommandText = stSQL
                        cm.ExecuteNonQuery()
                    End If
                    If stSQL2 <> "" Then
                        cm.CommandText = stSQL2
                        For Each serialValue As String In serialValues
                            ' Parameters are added in serialValues order, so each one binds to the
                            ' matching ? in stSQL2.
                            cm.Parameters.AddWithValue("@sn", serialValue)
                        Next
                        cm.ExecuteNonQuery()
                        cm.Parameters.Clear()
                    End If
                    cm.CommandText = stSQL3
                    cm.ExecuteNonQuery()
                    cm.CommandText = stSQL4
                    cm.ExecuteNonQuery()
                    cm.CommandText = stSQL5
                    cm.ExecuteNonQuery()
                    cm.CommandText = stSQL6
                    cm.ExecuteNonQuery()
                    If stSQL7 <> "" Then
                        cm.CommandText = stSQL7
                        cm.Parameters.AddWithValue("@id", father_idline)
                        cm.ExecuteNonQuery()
                        cm.Parameters.Clear()
                    End If
                    cm.CommandText = stSQL8
                    cm.ExecuteNonQuery()
            End Select

            ' Reached only if every statement in the chosen case succeeded. The Catch shows the
            ' message and attempts a rollback, silently ignoring any error it raises, such as when
            ' no transaction was begun.
            MyTrans.Commit()
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            Try
                MyTrans.Rollback()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Registers one serial with the given stock in both warehouse_traceserialnumber and
    ''' warehouse_batchserialnumber. When ActualizaBatch is True, the same stock is also added to
    ''' the batch location row and to the trace; when False, only the serial rows are inserted.
    ''' </summary>
    Public Sub AddSerialNumber(ByVal serial As String, ByVal stock As Double, ByVal trace_id As Integer, ByVal batch_id As Integer, ByVal location_id As Integer, ByVal ActualizaBatch As Boolean)
        Dim MyTrans As OdbcTransaction = Nothing
        Dim da As New OdbcDataAdapter
        Dim cm As New OdbcCommand

        Try
            Dim stSQL As String, stSQL2 As String, stSQL3 As String, stSQL4 As String

            'Insertar el número de serie al superBarcode
            stSQL = "INSERT INTO warehouse_traceserialnumber "
            stSQL = stSQL & "(sn, stock, trace_id) "
            ' The serial goes in as a parameter; stock and the ids are spliced as text, with a dot
            ' decimal separator.
            stSQL = stSQL & "VALUES (?, " & stock.ToString.Replace(",", ".") & ", " & trace_id & ")"

            'Insertar el numero de serie al lote
            stSQL2 = "INSERT INTO warehouse_batchserialnumber "
            stSQL2 = stSQL2 & "(sn, stock, batch_id, location_id) "
            stSQL2 = stSQL2 & "VALUES (?, " & stock.ToString.Replace(",", ".") & ", " & batch_id & ", " & location_id & ")"

            'Actualizar el stock del superBarcode en la ubicacion
            stSQL3 = "UPDATE warehouse_batchlocation "
            stSQL3 = stSQL3 & "SET stock = stock + " & stock.ToString.Replace(",", ".") & " "
            stSQL3 = stSQL3 & "WHERE batch_id = " & batch_id & " AND location_id = " & location_id

            'Actualizar el stock del superBarcode
            stSQL4 = "UPDATE warehouse_trace "
            stSQL4 = stSQL4 & "SET stock = stock + " & stock.ToString.Replace(",", ".") & " "
            stSQL4 = stSQL4 & "WHERE id = " & trace_id

            MyTrans = conR.BeginTransaction
            cm.Connection = conR
            cm.Transaction = MyTrans
            ' A single positional parameter serves both inserts, since each has exactly one ?. It
            ' is cleared before stSQL3 and stSQL4, which have none.
            cm.Parameters.AddWithValue("@sn", serial)
            cm.CommandText = stSQL
            cm.ExecuteNonQuery()
            cm.CommandText = stSQL2
            cm.ExecuteNonQuery()
            cm.Parameters.Clear()
            If ActualizaBatch Then
                cm.CommandText = stSQL3
                cm.ExecuteNonQuery()
                cm.CommandText = stSQL4
                cm.ExecuteNonQuery()
            End If

            MyTrans.Commit()
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            Try
                MyTrans.Rollback()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of AddSerialNumber: removes the serial from the trace and the batch and, when
    ''' ActualizaBatch is True, subtracts stock from the batch location and the trace. Deletes match
    ''' on sn together with trace_id or batch_id, so the same serial under another trace or batch is
    ''' left alone.
    ''' </summary>
    Public Sub DelSerialNumber(ByVal serial As String, ByVal trace_id As Integer, ByVal batch_id As Integer, ByVal stock As Double, ByVal location_id As Integer, ByVal ActualizaBatch As Boolean)
        Dim MyTrans As OdbcTransaction = Nothing
        Dim da As New OdbcDataAdapter
        Dim cm As New OdbcCommand

        Try
            Dim stSQL As String, stSQL2 As String, stSQL3 As String, stSQL4 As String

            'Borrar el número de serie del superBarcode
            stSQL = "DELETE FROM warehouse_traceserialnumber "
            stSQL = stSQL & "WHERE sn = ? AND trace_id = " & trace_id

            'Borrar el numero de serie del lote
            stSQL2 = "DELETE FROM warehouse_batchserialnumber "
            stSQL2 = stSQL2 & "WHERE sn = ? AND batch_id = " & batch_id

            'Restar el stock del superBarcode en la ubicacion
            stSQL3 = "UPDATE warehouse_batchlocation "
            stSQL3 = stSQL3 & "SET stock = stock - " & stock.ToString.Replace(",", ".") & " "
            stSQL3 = stSQL3 & "WHERE batch_id = " & batch_id & " AND location_id = " & location_id

            'Restar el stock del superBarcode
            stSQL4 = "UPDATE warehouse_trace "
            stSQL4 = stSQL4 & "SET stock = stock - " & stock.ToString.Replace(",", ".") & " "
            stSQL4 = stSQL4 & "WHERE id = " & trace_id

            MyTrans = conR.BeginTransaction
            cm.Connection = conR
            cm.Transaction = MyTrans
            ' As in AddSerialNumber, the one sn parameter feeds both deletes and is cleared before
            ' the stock updates.
            cm.Parameters.AddWithValue("@sn", serial)
            cm.CommandText = stSQL
            cm.ExecuteNonQuery()
            cm.CommandText = stSQL2
            cm.ExecuteNonQuery()
            cm.Parameters.Clear()
            If ActualizaBatch Then
                cm.CommandText = stSQL3
                cm.ExecuteNonQuery()
                cm.CommandText = stSQL4
                cm.ExecuteNonQuery()
            End If

            MyTrans.Commit()
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            Try
                MyTrans.Rollback()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Looks for serial sn among batches of product_id. Returns True only when exactly one row
    ''' matches; no match or several matches give False. Any exception also returns True, the same
    ''' result as a found serial.
    ''' </summary>
    Public Function CheckSerialNumber(ByVal product_id As Integer, ByVal sn As String) As Boolean
        Try
            Dim stSQL As String = ""

            Dim dS As New DataSet
            ' The WHERE test on B.product_id drops rows without a matching batch, so the LEFT JOIN
            ' acts as an inner join here.
            stSQL = "SELECT * FROM warehouse_batchserialnumber BSN LEFT JOIN warehouse_batch B ON B.id = BSN.batch_id WHERE B.product_id = " & product_id & " AND BSN.sn = ?"
            Dim da As New OdbcDataAdapter
            da.SelectCommand = New OdbcCommand(stSQL, conR)
            da.SelectCommand.Parameters.AddWithValue("@sn", sn)
            da.Fill(dS)

            If dS.Tables(0).Rows.Count = 1 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return True
        End Try
    End Function

End Module
