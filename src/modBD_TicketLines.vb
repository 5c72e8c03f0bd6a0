Option Compare Text

Partial Module modBD
    Public Sub ModificaLineaTicket(ByVal id As Integer, ByVal campos() As String, ByVal valores() As String)
        'Modifica una linea de ticket (No el importe de la misma, que es campo calculado)

        'Control de sesión cerrada
        Dim iduser As Integer = modMain.Session.id
        ' A session id of 0 means no open session, and the call returns without doing anything or
        ' reporting it.
        If iduser = 0 Then
            Exit Sub
        End If

        'Creamos el objeto transacción SQL
        Dim tr As Odbc.OdbcTransaction = Nothing
        Try
            Dim da As New Odbc.OdbcDataAdapter
            Dim cmd As New Odbc.OdbcCommand

            'Consulta modificación SQL
            Dim sql As String
            sql = "UPDATE sales_tmptickets "
            sql += "SET "
            For i As Integer = 0 To campos.GetUpperBound(0)
                sql += campos(i) + " = " + valores(i) + ", "
            Next
            ' Drops the trailing ", " left by the last pair. campos and valores are paired by
            ' index, and each value is inserted as literal SQL text, so string values must carry
            ' their own quotes.
            sql = sql.Substring(0, sql.Length - 2) + " "
            sql += "WHERE id = " + id.ToString

            'Ejecutamos la sentencia SQL 
            tr = conL.BeginTransaction()
            cmd.Connection = conL
            cmd.Transaction = tr
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            'Comprometemos la transacción
            tr.Commit()
        Catch ex As Exception
            'Mostramos el error
            MsgBox("Error: " + ex.Message)

            'Cancelamos la transacción
            Try
                ' tr is still Nothing if the failure happened before BeginTransaction. The empty
                ' Catch absorbs that case.
                tr.Rollback()
            Catch : End Try
        End Try
    End Sub

    Public Sub BorraLineaTicket(ByVal id As Integer)
        'Borra una linea de ticket 

        'Control de sesión cerrada
        Dim iduser As Integer = modMain.Session.id
        If iduser = 0 Then
            Exit Sub
        End If

        'Creamos el objeto transacción SQL
        Dim tr As Odbc.OdbcTransaction = Nothing
        Try
            Dim da As New Odbc.OdbcDataAdapter
            Dim cmd As New Odbc.OdbcCommand

            'Consulta modificación SQL
            Dim sql As String
            sql = "DELETE FROM sales_tmptickets "
            sql += "WHERE id = " + id.ToString

            'Ejecutamos la sentencia SQL 
            tr = conL.BeginTransaction()
            cmd.Connection = conL
            cmd.Transaction = tr
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            'Comprometemos la transacción
            tr.Commit()
        Catch ex As Exception
            'Mostramos el error
            MsgBox("Error: " + ex.Message)

            'Cancelamos la transacción
            Try
                tr.Rollback()
            Catch : End Try
        End Try
    End Sub

    Public Sub BorraTicket(ByVal number As Integer)
        'Borra un ticket de un cajero 

        'Control de sesión cerrada
        Dim iduser As Integer = modMain.Session.id
        If iduser = 0 Then
            Exit Sub
        End If

        'Creamos el objeto transacción SQL
        Dim tr As Odbc.OdbcTransaction = Nothing
        Try
            Dim da As New Odbc.OdbcDataAdapter
            Dim cmd As New Odbc.OdbcCommand

            'Consulta modificación SQL
            Dim sql As String
            sql = "DELETE FROM sales_tmptickets "
            sql += "WHERE number = " + number.ToString
            ' Only lines belonging to the current cashier are deleted, so another cashier's ticket
            ' with the same number is left alone.
            sql += " AND cashier_id = " + iduser.ToString

            'Ejecutamos la sentencia SQL 
            tr = conL.BeginTransaction()
            cmd.Connection = conL
            cmd.Transaction = tr
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            'Comprometemos la transacción
            tr.Commit()
        Catch ex As Exception
            'Mostramos el error
            MsgBox("Error: " + ex.Message)

            'Cancelamos la transacción
            Try
                tr.Rollback()
            Catch : End Try
        End Try
    End Sub


    Public Function Currency() As String
        'Devuelve el símbolo de la moneda de la aplicación segun el ejercicio activo

        Try
            Dim dt As New DataTable
            Dim da As New Odbc.OdbcDataAdapter

            'Consulta SQL
            Dim sql As String
            sql = "SELECT symbol FROM config_currency WHERE id = "
            sql += "(SELECT FY.currency_id FROM config_fiscalyear FY "
            ' Uses the fiscal year that covers the current date. If there is no such year or no
            ' currency for it, an empty string is returned.
            sql += "WHERE Now() BETWEEN FY.date_start AND FY.date_end LIMIT 1) LIMIT 1"

            da.SelectCommand = New Odbc.OdbcCommand(sql, conL)
            da.Fill(dt)
            If dt.Rows.Count = 1 Then
                Return dt.Rows(0).Item("symbol").ToString  'Devuelve el símbolo de la Moneda
            Else
                Return ""
            End If

        Catch ex As Exception
            Return ""
        End Try

    End Function


    Public Function ToDataRow(ByVal Value As DataGridViewRow) As DataRow
        'Los Datagridview, al usar el databinding no devuelven los datos en una Datarow.
        'Mediante esta función los convertimos en una Datarow
        Try
            ' Only data-bound rows have a DataRowView. Any other row fails here, and Nothing is
            ' returned.
            Dim drv As DataRowView = Value.DataBoundItem
            Return drv.Row
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function DameIdTarifa(ByVal product As Integer, Optional ByVal quantity As Double = 0, Optional ByVal units As Boolean = False, Optional ByVal client As String = "") As String
        'Devuelve el id de un producto_productratesale en funcion del cliente al que se vende, las unidades (kg, unidad) y la cantidad
        Try
            Dim dt As New DataTable
            Dim da As New Odbc.OdbcDataAdapter
            Dim sql As String

            'Buscamos ahora por cantidad y tipo de unidades
            sql = "SELECT coalesce((SELECT PRS.id FROM products_productratesale PRS LEFT JOIN products_ratesalecentre RSC ON PRS.rate_id = RSC.rate_id "
            sql += "WHERE RSC.main = True AND NOW() BETWEEN RSC.date_start AND (CASE WHEN(RSC.date_end IS NULL) THEN NOW() ELSE RSC.date_end END) "

            ' Zero means no quantity filter. Otherwise the number is written with its culture's
            ' decimal separator, so a comma is turned into a dot to keep it a valid SQL literal,
            ' e.g. 2,5 becomes 2.5.
            If quantity <> 0 Then sql += "AND " + quantity.ToString.Replace(",", ".") + " >= PRS.quantity_min "

            If client <> "" Then
                ' With a client, only rates linked to that customer qualify. The ? placeholder is
                ' filled by the parameter added below.
                sql += "AND (SELECT PRSC.customer_id FROM products_productratesale_customer PRSC WHERE PRSC.productratesale_id = PRS.id AND PRSC.customer_id = ?) IS NOT NULL "
            Else
                ' Without a client, only rates linked to no customer at all qualify, which makes
                ' them the general rate.
                sql += "AND PRS.id NOT IN (SELECT PRSC.productratesale_id FROM products_productratesale_customer PRSC) "
            End If

            'Las unidades True quieren decir que son productos pesados (se venden al kg)
            sql += "AND units = " & IIf(units = True, "true", "false") & " "

            'Agregamos la selección por producto y fechas vigentes
            sql += "AND NOW() BETWEEN PRS.date_start AND (CASE WHEN(PRS.date_end IS NULL) THEN NOW() ELSE PRS.date_end END) AND PRS.product_id = products_product.id ORDER BY quantity_min DESC LIMIT 1), 0) As product_rate_id "
            ' Among the matching rates, ORDER BY quantity_min DESC LIMIT 1 takes the highest
            ' threshold not above the quantity. For thresholds 1, 10 and 50 and a quantity of 12,
            ' the one with 10 wins. When nothing matches, coalesce returns 0.
            sql += "FROM products_product WHERE id = " & product

            da.SelectCommand = New Odbc.OdbcCommand(sql, conL)
            ' The parameter must be added only when the ? was written into the SQL. ODBC binds
            ' parameters by position, so the name is not used.
            If client <> "" Then da.SelectCommand.Parameters.AddWithValue("@client", client)
            da.Fill(dt)
            If dt.Rows.Count = 1 Then

                ' Si está vacío, buscamos por la tarifa general (sin cliente)
                If dt.Rows(0).Item("product_rate_id") = 0 And client <> "" Then
                    ' When no customer rate exists, try again as the general rate. The recursion
                    ' ends because client is empty on the second call.
                    Return DameIdTarifa(product, quantity, units, "")
                End If

                If dt.Rows(0).Item("product_rate_id") <> 0 Then
                    Return dt.Rows(0).Item("product_rate_id")
                Else
                    ' An empty string, not 0, tells callers that no rate was found.
                    Return ""
                End If
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function DameMainRate() As String
        'Devuelve el id de tipo de tarifa de venta establecida como principal para el centro
        Try
            Dim dt As New DataTable, rate_id As String = ""
            Dim da As New Odbc.OdbcDataAdapter
            Dim sql As String

            'Consulta SQL (siempre debe haber una) 
            sql = "SELECT PRSC.rate_id FROM products_ratesalecentre PRSC WHERE NOW() "
            sql += "BETWEEN PRSC.date_start AND (CASE WHEN(PRSC.date_end IS NULL) THEN NOW() ELSE PRSC.date_end END) AND main = true"

            da.SelectCommand = New Odbc.OdbcCommand(sql, conL)
            da.Fill(dt)
            If dt.Rows.Count = 1 Then
                ' Exactly one current main rate is expected. With none or with several, an empty
                ' string is returned.
                If dt.Rows(0).Item("rate_id") <> 0 Then rate_id = dt.Rows(0).Item("rate_id")
            End If

            Return rate_id
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Sub RecargaTarifas(ByVal number As Integer, ByVal cliente As String, ByVal rate_id As String)
        'Recalcula el precio de las lineas de un tique a un tarifa d eventa
        Try
            'Leemos las lineas del ticket activo (sin productos base)
            Dim dt As New DataTable, da As New Odbc.OdbcDataAdapter
            Dim sql As String
            ' Lines with no product are skipped. That is the row the discount functions below read
            ' for the ticket-wide discount.
            sql = "SELECT * FROM sales_tmptickets WHERE product_id IS NOT NULL AND number = " + CStr(number)
            da.SelectCommand = New Odbc.OdbcCommand(sql, conL)
            da.Fill(dt)

            'Recorremos todas las lineas
            If dt.Rows.Count > 0 Then
                For Each r As DataRow In dt.Rows
                    'Buscamos el produc_productratesale_id
                    Dim productratesaleid As String = DameDato("products_productratesale", "id", "1", "1", " AND product_id = " & r("product_id") & " AND rate_id = " & rate_id, "")

                    'Actualización de la linea
                    If productratesaleid <> "" Then ActualizaLineaTarifa(r("id"), productratesaleid, rate_id)
                Next
            End If

        Catch ex As Exception
        End Try
    End Sub

    Public Sub ActualizaLineaTarifa(ByVal LineaActiva As Integer, ByVal TarifaNuevaId As Integer, ByVal rate_id As Integer)
        'Recalcula el precio de las lineas de un tique a un tarifa d eventa
        Try
            'Recogemos el precio y las unidades de la nueva tarifa
            Dim nuevoPvp As String = DameDato("products_productratesale", "price", "id", CStr(TarifaNuevaId), "", "")
            Dim nuevaTipo As String = DameDato("products_productratesale", "units", "id", CStr(TarifaNuevaId), "", "")

            'Si encontramos el precio en la nueva tarifa (siempre)
            If nuevoPvp <> "" And nuevaTipo <> "" Then
                ' The price is rounded to 2 decimals without grouping and with a dot separator,
                ' e.g. 1234,5 becomes 1234.50. price_units is written as True when the rate's
                ' units value is "1".
                ModificaLineaTicket(LineaActiva, {"pvp", "price_units", "product_rate_id", "rate_id"}, {FormatNumber(nuevoPvp, 2, , , False).Replace(",", "."), CStr(nuevaTipo = "1"), CStr(TarifaNuevaId), CStr(rate_id)})
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Function DameDescuentoGlobal(ByVal numberTicket As Integer) As Double
        ' The ticket-wide discount lives on the ticket's row that has no product.
        Return DameDato("sales_tmptickets", "discount", "number", CStr(numberTicket), "AND product_id IS NULL", "")
    End Function

    Public Function DameTipoDescuentoGlobal(ByVal numberTicket As Integer) As Integer
        Return DameDato("sales_tmptickets", "type_discount", "number", CStr(numberTicket), "AND product_id IS NULL", "")
    End Function

End Module
