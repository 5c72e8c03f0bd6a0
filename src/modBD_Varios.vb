' Database helpers on the shared ODBC connection conR. They build lot codes, find a destination
' location, set product expiry flags and packaging weights, delete rows, work out order and
' transfer statuses and record stock regularisations. SQL text is mostly built by concatenation,
' and only some values are bound as positional ? markers, so AddWithValue calls must follow the
' markers' order. Three methods wrap their writes in an OdbcTransaction begun on conR and
' committed or rolled back in the same method. Most errors end as a message box or a neutral
' return (0, "" or False), and Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text

Imports System.Data.Odbc
Partial Module modBD
#Region "Varios"
    ''' <summary>
    ''' Returns the next counter for lots whose code starts with batchstarts. It takes the highest
    ''' such batch in text order, reads its last four characters as a number and adds one. For
    ''' example, if the highest code is prefix-0041, the result is 42. Text order matches numeric
    ''' order because the suffix is always four zero-padded digits. A Nothing prefix becomes "", so
    ''' the pattern "%" matches every batch of the company.
    ''' </summary>
    Private Function NewBatchID(batchstarts As String) As Integer
        Try
            Dim pdSDataSet As New DataSet
            Dim pdSDataAdapter As New Odbc.OdbcDataAdapter
            Dim pdSSQLString As String = "SELECT CAST(RIGHT(batch,4) as int) + 1 As NewNum FROM warehouse_batch WHERE company_id = " & My.Settings.Company & " AND batch LIKE ? ORDER BY batch DESC LIMIT 1"
            pdSDataAdapter.SelectCommand = New Odbc.OdbcCommand(pdSSQLString, conR)
            ' ODBC binds ? by position, so the parameter name has no effect on binding.
            pdSDataAdapter.SelectCommand.Parameters.AddWithValue("@batch", If(batchstarts, "") & "%")
            pdSDataAdapter.Fill(pdSDataSet)
            ' Returns 1 when no batch has this prefix yet. Errors are passed on to the caller.
            If pdSDataSet.Tables(0).Rows.Count > 0 Then
                Return CInt(pdSDataSet.Tables(0).Rows(0).Item("NewNum"))
            Else
                Return 1
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Builds a lot code as checksum of codebar, then "L" plus two-digit year, month and day, then
    ''' "-" plus the four-digit counter from NewBatchID for that prefix. Errors from NewBatchID or
    ''' the checksum are caught here and turned into "".
    ''' </summary>
    Public Function DameBatch(codebar As String) As String
        Dim strBatch As String
        Try
            strBatch = modHash.Crc32.ComputeChecksum(System.Text.Encoding.UTF8.GetBytes(codebar))
            ' Right("0" & month, 2) pads single digits, so March becomes "03".
            strBatch += "L" & Now.Year.ToString.Substring(2, 2) & Right("0" & Now.Month.ToString, 2) & Right("0" & Now.Day.ToString, 2)
            ' Right keeps only the last four characters, so counter 7 becomes "0007".
            strBatch += "-" & Right("0000" & NewBatchID(strBatch), 4)
            Return strBatch
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns the id of the active location of the given type_of, but only when exactly one row
    ''' matches. No match, several matches or any error all give 0, so callers cannot tell these
    ''' cases apart.
    ''' </summary>
    Public Function AlmacenDestino(type_of As Integer) As Integer
        Try
            Dim pdSDataSet As New DataSet
            Dim pdSDataAdapter As New Odbc.OdbcDataAdapter
            Dim pdSSQLString As String = "SELECT id FROM warehouse_location WHERE company_id = 1 " &
                "AND type_of = '" & type_of & "' AND active = true"
            ' Types 2, 3 and 6 are searched across all locations. Every other type is limited to
            ' children of the configured warehouse.
            If type_of <> 2 And type_of <> 3 And type_of <> 6 Then
                pdSSQLString += " AND father_id = " & My.Settings.Warehouse
            End If
            pdSDataAdapter.SelectCommand = New Odbc.OdbcCommand(pdSSQLString, conR)
            pdSDataAdapter.Fill(pdSDataSet)

            If pdSDataSet.Tables(0).Rows.Count = 1 Then
                Return CInt(pdSDataSet.Tables(0).Rows(0).Item("id"))
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Writes perecedero straight into expires and binds the product id as the only parameter. A
    ''' Nothing codArt is sent as "". Errors are shown and swallowed, so callers get no failure
    ''' signal.
    ''' </summary>
    Public Sub CambiaPerecedero(codArt As String, perecedero As Integer)
        Try
            Dim sSQLString As String = "UPDATE products_product SET expires = " & perecedero & " WHERE id = ?"
            Dim pdsDataAdapter As New Odbc.OdbcDataAdapter
            Dim OdbcComand1 As OdbcCommand = New OdbcCommand(sSQLString, conR)
            OdbcComand1.Parameters.AddWithValue("@id", If(codArt, ""))
            OdbcComand1.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Updates the product's packaging row if DameDato finds one and inserts it otherwise. The
    ''' product id is bound as a parameter only in the INSERT branch; the UPDATE keys on the
    ''' packaging row id instead.
    ''' </summary>
    Public Sub ActualizaPesoProducto(codArt As String, weight As Double, weight_measure As Integer)
        Try
            Dim productid As String
            Dim sSQLString As String
            Dim useCodArtParameter As Boolean = False
            productid = DameDato("products_productpackaging", "id", "product_id", codArt, "", "")
            If productid = "" Then
                sSQLString = "INSERT INTO products_productpackaging (weight, product_id, weight_measure_id) " &
                    "VALUES (" & weight.ToString.Replace(",", ".") & ", ?, " & weight_measure & ")"
                useCodArtParameter = True
            Else
                sSQLString = "UPDATE products_productpackaging SET weight = " & weight.ToString.Replace(",", ".") &
                    ", weight_measure_id = " & weight_measure & " WHERE id = '" & CInt(productid) & "'"
            End If

            Dim pdsDataAdapter As New Odbc.OdbcDataAdapter
            Dim OdbcComand1 As OdbcCommand = New OdbcCommand(sSQLString, conR)
            If useCodArtParameter Then OdbcComand1.Parameters.AddWithValue("@product_id", If(codArt, ""))
            OdbcComand1.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns -1 when the DELETE runs and 0 after an error. The affected row count is not checked,
    ''' so deleting a missing id still returns -1.
    ''' </summary>
    Public Function BorraRegistro(table As String, id As Integer) As Integer
        Try
            Dim sSQLString As String = "DELETE FROM " & table & " WHERE id = '" & id & "'"
            ' Limits the delete to the configured company only for tables CompruebaCompany
            ' accepts.
            If CompruebaCompany(table) Then sSQLString += " AND company_id = " & My.Settings.Company
            Dim pdsDataAdapter As New Odbc.OdbcDataAdapter
            Dim OdbcComand1 As OdbcCommand = New OdbcCommand(sSQLString, conR)
            OdbcComand1.ExecuteNonQuery()
            Return -1
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Deletes one warehouse_transaction row inside its own transaction and returns True on commit,
    ''' False after any error.
    ''' </summary>
    Public Function BorraTransaction(id As Integer) As Boolean

        Dim sqlTransaction As Odbc.OdbcTransaction = Nothing

        Try
            Dim sSQLString As String = ""
            sSQLString = "DELETE FROM warehouse_transaction WHERE id = '" & id & "'"

            Dim pdsDataAdapter As New Odbc.OdbcDataAdapter
            Dim OdbcComand1 As OdbcCommand = New OdbcCommand(sSQLString, conR)

            sqlTransaction = conR.BeginTransaction()

            OdbcComand1.Connection = conR
            OdbcComand1.Transaction = sqlTransaction

            OdbcComand1.CommandText = sSQLString
            OdbcComand1.ExecuteNonQuery()

            sqlTransaction.Commit()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            ' The rollback has its own Try because sqlTransaction is still Nothing if
            ' BeginTransaction failed, and a failed rollback must not hide the first error.
            Try
                sqlTransaction.Rollback()
            Catch

            End Try
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Classifies a purchase order from summed quantity and quantity_pending over lines that are no
    ''' other line's father_id, after subtracting cantidadprevista. The result is 0 when quantity
    ''' equals pending minus expected, 2 when that remainder is zero or less, and 1 otherwise. For
    ''' example, pending 10 and expected 3 leaves 7 and gives 1, while pending 4 and expected 4
    ''' gives 2.
    ''' </summary>
    Public Function StatusPurchase(purchase_id As Integer, cantidadprevista As Double) As Integer
        Try

            Dim pdSDataSet As New DataSet
            Dim pdSSQLString As String
            pdSSQLString = "SELECT SUM(quantity) As quantity, SUM(quantity_pending) As quantity_pending FROM purchases_purchaseorderline WHERE purchase_order_id = " & purchase_id
            pdSSQLString += " AND id NOT IN (SELECT DISTINCT POL.father_id FROM purchases_purchaseorderline POL WHERE POL.father_id IS NOT NULL)"
            Dim pdSDataAdapter As New Odbc.OdbcDataAdapter
            pdSDataAdapter.SelectCommand = New Odbc.OdbcCommand(pdSSQLString, conR)
            pdSDataAdapter.Fill(pdSDataSet)
            Dim Status As Integer = 0

            ' SUM always yields one row. With no lines the sums are null, the late-bound
            ' subtraction raises, and the catch returns 0.
            If pdSDataSet.Tables(0).Rows.Count = 1 Then

                If pdSDataSet.Tables(0).Rows(0).Item("quantity") = pdSDataSet.Tables(0).Rows(0).Item("quantity_pending") - cantidadprevista Then
                    Status = 0
                ElseIf (pdSDataSet.Tables(0).Rows(0).Item("quantity_pending") - cantidadprevista) <= 0 Then
                    Status = 2
                Else
                    Status = 1
                End If

            End If

            Return Status
        Catch ex As Exception

            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Uses the same status rule as StatusPurchase over sale lines. It also skips rejected lines
    ''' and lines whose product has type_of '1'.
    ''' </summary>
    Public Function StatusSale(sale_id As Integer, cantidadprevista As Double) As Integer
        Try

            Dim pdSDataSet As New DataSet
            Dim pdSSQLString As String
            pdSSQLString = "SELECT SUM(quantity) As quantity, SUM(quantity_pending) As quantity_pending FROM sales_saleorderline WHERE sale_order_id = " & sale_id
            pdSSQLString += " AND id NOT IN (SELECT DISTINCT SOL.father_id FROM sales_saleorderline SOL WHERE SOL.father_id IS NOT NULL)"
            pdSSQLString += " AND rejected <> true AND product_id NOT IN (SELECT P.id FROM products_product P WHERE P.type_of = '1')"

            Dim pdSDataAdapter As New Odbc.OdbcDataAdapter
            pdSDataAdapter.SelectCommand = New Odbc.OdbcCommand(pdSSQLString, conR)
            pdSDataAdapter.Fill(pdSDataSet)
            Dim Status As Integer = 0

            If pdSDataSet.Tables(0).Rows.Count = 1 Then

                If pdSDataSet.Tables(0).Rows(0).Item("quantity") = pdSDataSet.Tables(0).Rows(0).Item("quantity_pending") - cantidadprevista Then
                    Status = 0
                ElseIf (pdSDataSet.Tables(0).Rows(0).Item("quantity_pending") - cantidadprevista) <= 0 Then
                    Status = 2
                Else
                    Status = 1
                End If

            End If

            Return Status
        Catch ex As Exception

            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Classifies one transfer request line. With OUTPUT set it follows the purchase rule, but
    ''' status 2 also needs quantity_received to equal quantity. Without OUTPUT the status is 2 once
    ''' received plus expected reaches quantity: quantity 10, received 6 and expected 4 gives 2,
    ''' while expected 3 gives 1.
    ''' </summary>
    Public Function StatusRequest(idline As Integer, cantidadprevista As Double, OUTPUT As Boolean) As Integer
        Try

            Dim pdSDataSet As New DataSet
            Dim pdSSQLString As String
            pdSSQLString = "SELECT quantity, quantity_pending, quantity_received FROM warehouse_requesttransfer WHERE id = " & idline

            Dim pdSDataAdapter As New Odbc.OdbcDataAdapter
            pdSDataAdapter.SelectCommand = New Odbc.OdbcCommand(pdSSQLString, conR)
            pdSDataAdapter.Fill(pdSDataSet)
            Dim Status As Integer = 0

            If pdSDataSet.Tables(0).Rows.Count = 1 Then

                If OUTPUT = True Then
                    If pdSDataSet.Tables(0).Rows(0).Item("quantity") = pdSDataSet.Tables(0).Rows(0).Item("quantity_pending") - cantidadprevista Then
                        Status = 0
                    ElseIf (pdSDataSet.Tables(0).Rows(0).Item("quantity_pending") - cantidadprevista) <= 0 And (pdSDataSet.Tables(0).Rows(0).Item("quantity_received") = pdSDataSet.Tables(0).Rows(0).Item("quantity")) Then
                        Status = 2
                    Else
                        Status = 1
                    End If
                Else
                    If (pdSDataSet.Tables(0).Rows(0).Item("quantity_received") + cantidadprevista >= pdSDataSet.Tables(0).Rows(0).Item("quantity")) Then
                        Status = 2
                    Else
                        Status = 1
                    End If
                End If

            End If

            Return Status
        Catch ex As Exception

            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Sets one batch's expiration date inside a transaction. The date is sent as
    ''' new_date.ToString() in the current culture, so the database must accept that text form.
    ''' Errors are shown and rolled back.
    ''' </summary>
    Public Sub ChangeExpirationDate(id As Integer, new_date As Date)
        Dim sqlTransaction As Odbc.OdbcTransaction = Nothing

        Try
            Dim pdSDataAdapter As New Odbc.OdbcDataAdapter
            Dim OdbcComand1 As New Odbc.OdbcCommand
            Dim pdSSQLString As String = "UPDATE warehouse_batch "
            pdSSQLString += "SET expiration_date = '" & new_date.ToString() & "'"
            pdSSQLString += "WHERE id = " & id

            sqlTransaction = conR.BeginTransaction()

            OdbcComand1.Connection = conR
            OdbcComand1.Transaction = sqlTransaction

            OdbcComand1.CommandText = pdSSQLString

            OdbcComand1.ExecuteNonQuery()

            sqlTransaction.Commit()
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            Try
                sqlTransaction.Rollback()
            Catch

            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Records a stock regularisation when tipoentrada is "7". It adds a warehouse_trace row, then
    ''' adds to or creates the batch-location stock for the destination, all in one transaction so
    ''' the two writes commit or roll back together. For any other tipoentrada no transaction is
    ''' begun, so Commit raises, and the catch shows the error and clears last_trace.
    ''' </summary>
    Sub RegularizacionMercancia(tipoentrada As String, idline As Integer, quantity_stock As Double, product_id As String,
                                batch_id As String, quantity_units As Double, source_id As Integer, destination_id As Integer,
                                units_of_measure_id As Integer, idtransaction As Integer)

        Dim sqlTransaction As Odbc.OdbcTransaction = Nothing

        Try
            Dim pdSDataAdapter As New Odbc.OdbcDataAdapter
            Dim OdbcComand1 As New Odbc.OdbcCommand
            Dim pdSSQLString As String
            Dim pdSSQLString2 As String
            Dim pdSSQLString3 As String
            Dim registro As String

            Select Case tipoentrada
                Case "7" 'regularización
                    ' batch_id must be a plain integer in invariant form; otherwise Parse raises
                    ' before any transaction starts.
                    Dim batchKey As Long = Long.Parse(batch_id, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture)
                    ' This lookup runs before the transaction begins, so it sees only committed
                    ' rows.
                    registro = DameDato("warehouse_batchlocation", "id", "1", "1", " AND batch_id = " & batchKey & " AND location_id = " & destination_id, "")
                    pdSSQLString = "INSERT INTO warehouse_trace "
                    pdSSQLString += "(stock, units, date, batch_id, " &
                            "company_id, destination_id, source_id, transaction_id, batch_created) "
                    pdSSQLString += "VALUES (" & quantity_stock.ToString.Replace(",", ".") & ", " &
                    quantity_units.ToString.Replace(",", ".") & ", '" & Now.ToString & "', " &
                    batchKey & ", " & My.Settings.Company & ", " & destination_id & ", " &
                    source_id & ", " & idtransaction & ", false)"
                    ' currval returns the id this session's INSERT just drew from the
                    ' warehouse_trace sequence, so ExecuteScalar yields the new trace id.
                    pdSSQLString += "; SELECT currval(pg_get_serial_sequence('warehouse_trace','id'))"
                    sqlTransaction = conR.BeginTransaction()

                    OdbcComand1.Connection = conR
                    OdbcComand1.Transaction = sqlTransaction

                    OdbcComand1.CommandText = pdSSQLString
                    ' The new trace id is kept in last_trace. It is reset to "" if the call fails.
                    last_trace = OdbcComand1.ExecuteScalar().ToString
                    pdSSQLString2 = ""
                    ' An existing row for this batch at the destination has its stock and units
                    ' raised by the given amounts. Otherwise a new row starts at those amounts.
                    If registro <> "" Then 'si ya existe el producto con ese lote en esa posicion no lo insertamos
                        pdSSQLString3 = "UPDATE warehouse_batchlocation "
                        pdSSQLString3 += "SET stock = stock + " & quantity_stock.ToString.Replace(",", ".") & ", "
                        pdSSQLString3 += "units = units + " & quantity_units.ToString.Replace(",", ".") & " "
                        pdSSQLString3 += "WHERE batch_id = " & batchKey & " AND location_id = " & destination_id
                    Else
                        pdSSQLString3 = "INSERT INTO warehouse_batchlocation (stock, units, batch_id, location_id) "
                        pdSSQLString3 += "VALUES (" & quantity_stock.ToString.Replace(",", ".") & ", " &
                        quantity_units.ToString.Replace(",", ".") & ", " &
                        batchKey & ", " & destination_id & ")"
                    End If

                    If pdSSQLString2 <> "" Then
                        OdbcComand1.CommandText = pdSSQLString2
                        OdbcComand1.ExecuteNonQuery()
                    End If

                    OdbcComand1.CommandText = pdSSQLString3
                    OdbcComand1.ExecuteNonQuery()

            End Select
            sqlTransaction.Commit()
        Catch ex As Exception
            MsgBox("Error al expedir mercancía: " & ex.Message)
            last_trace = ""
            Try
                sqlTransaction.Rollback()
            Catch

            End Try
        End Try
    End Sub

#End Region


End Module
