' Gathers the ids of a warehouse location and everything below it in the father_id tree, turns
' those ids into SQL filter fragments, builds readable "parent / child" location paths, and writes
' transaction, transfer-request and barcode rows through the shared ODBC connection conR. The
' subtree can be read three ways: from the in-memory dsLocations, by one query per tree level, or
' by a single call to the database function location_children. LCwhere and LCwhereRapido turn the
' comma-terminated id lists into " AND column IN (...)" clauses. The path builders recurse up
' through father_id so that ancestors come first. Most functions swallow errors and return "" or
' 0, while the update subs show the error message instead.
Option Compare Text

Imports System.Data.Odbc
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Math

Partial Module modBD

    ''' <summary>
    ''' Returns the subtree in post-order, with descendants first and the location itself last, each
    ''' id followed by a comma. For example, if 1 has children 2 and 3, and 2 has child 4, the
    ''' result is "4,2,3,1,". A failing nested call returns "" and its branch is simply left out.
    ''' </summary>
    Public Function LocationChildrenRapido(ByVal location_id As Integer) As String

        Try
            Dim data As String = ""
            Dim BS As New BindingSource
            ' Each recursion level filters its own copy, so the nested filters do not disturb one
            ' another or the shared dsLocations. The cost is one full copy per visited node.
            BS.DataSource = dsLocations.Copy
            BS.Filter = "father_id = " & location_id
            If BS.Count > 0 Then
                Dim cont As Integer = 1
                For Each row As DataRowView In BS.List
                    Try
                        ' ProgressPercent is shared and nested calls overwrite it, so it ends up
                        ' showing the most recent level. For example, the 2nd of 4 children gives
                        ' 50. Any error while setting it is ignored.
                        ProgressPercent = cont * 100 / BS.Count
                    Catch ex As Exception
                    End Try
                    data = data & modBD.LocationChildrenRapido(row("id"))
                    cont = cont + 1
                Next
                BS.Filter = "father_id = " & location_id
                data = data & location_id.ToString & ","

            ElseIf BS.Count = 0 Then
                ' A leaf contributes only its own id.
                data = data & location_id.ToString & ","

            End If

            Return data

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Builds the same post-order list as LocationChildrenRapido but runs one query per node. Only
    ''' active rows of the configured company are read, so an inactive child hides its whole
    ''' subtree. An error at any level gives "" for that level only.
    ''' </summary>
    Public Function LocationChildren(ByVal location_id As Integer) As String

        Try
            Dim data As String = ""
            Dim DS As New DataSet
            Dim SQLQuery As String = "SELECT id FROM warehouse_location WHERE active = true AND company_id = " & My.Settings.Company & " AND father_id = " & location_id
            Dim DA As New OdbcDataAdapter
            DA.SelectCommand = New Odbc.OdbcCommand(SQLQuery, conR)
            DA.Fill(DS)

            If DS.Tables(0).Rows.Count > 0 Then
                Dim cont As Integer = 1
                For Each row As DataRow In DS.Tables(0).Rows
                    ProgressPercent = cont * 100 / DS.Tables(0).Rows.Count
                    data = data & modBD.LocationChildren(row("id"))
                    cont = cont + 1
                Next
                data = data & location_id.ToString & ","

            ElseIf DS.Tables(0).Rows.Count = 0 Then
                data = data & location_id.ToString & ","

            End If

            Return data

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Asks the server-side function location_children for the list in a single round trip. The
    ''' result is the first column of the single row, and "" when there is no row, more than one
    ''' row, or an error.
    ''' </summary>
    Public Function LocationChildrenDB(ByVal location_id As Integer) As String

        Try
            Dim data As String = ""
            Dim DS As New DataSet
            Dim SQLQuery As String = "SELECT location_children(" & location_id.ToString & ")"
            Dim DA As New OdbcDataAdapter
            DA.SelectCommand = New Odbc.OdbcCommand(SQLQuery, conR)
            DA.Fill(DS)
            If DS.Tables(0).Rows.Count = 1 Then
                data = DS.Tables(0).Rows(0).Item(0).ToString
            End If
            Return data

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' With wh = "0", uses the precomputed LCWhereMain. Otherwise wh is converted to the Integer
    ''' that LocationChildrenDB takes, so a non-numeric wh ends in the catch and returns "". An
    ''' empty list returns "", so callers append no filter at all.
    ''' </summary>
    Public Function LCwhereRapido(Optional ByVal id As String = "location_id", Optional ByVal wh As String = "0") As String

        Try
            Dim data As String
            If wh = "0" Then
                data = LCWhereMain
            Else
                data = LocationChildrenDB(wh)
            End If

            If data <> "" Then
                ' Trims the trailing comma only if there is one. For example, with wh = "7" and a
                ' result of "9,7,", the function returns " AND location_id IN (9,7)".
                If data.Substring(data.Length - 1, 1) = "," Then data = data.Substring(0, data.Length - 1)
                data = " AND " & id & " IN (" & data & ")"
            End If

            Return data

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Uses the per-level query version. The final character is dropped without checking it, which
    ''' relies on the trailing comma that LocationChildren always writes on success.
    ''' </summary>
    Public Function LCwhere(Optional ByVal id As String = "location_id", Optional ByVal wh As String = "0") As String

        Try
            Dim data As String
            If wh = "0" Then
                data = LCWhereMain
            Else
                data = LocationChildren(wh)
            End If

            If data <> "" Then data = " AND " & id & " IN (" & data.Substring(0, data.Length - 1) & ")"

            Return data

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Leaves the shared bsLocations filtered to this id, so other users of that binding see only
    ''' this row afterwards. The RutaAlmacen setting chooses the stored full-path column over the
    ''' plain name. Zero or several matches return "".
    ''' </summary>
    Public Function NameWareHouseRapido(ByVal location_id As Integer) As String
        Try
            bsLocations.Filter = "id = " & location_id
            If bsLocations.Count = 1 Then
                If My.Settings.RutaAlmacen Then
                    Return bsLocations.Item(0)("nombrecompleto").ToString
                Else
                    Return bsLocations.Item(0)("name").ToString
                End If
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds the path from the top down: it recurses on father_id before appending its own name.
    ''' It stops at the configured Warehouse, which adds no text, so the path is relative to that
    ''' warehouse. Example with Warehouse = 1, location 5 under 3 (named A), and 3 under 1: the call
    ''' for 3 yields "A", and the call for 5 then gives "A / B", where B is the name of 5.
    ''' </summary>
    Public Function ShortNameWareHouseRapido(ByVal location_id As Integer) As String

        Try
            Dim data As String = ""
            If location_id = My.Settings.Warehouse Then Return ""
            bsLocationsShort.Filter = "id = " & location_id
            If bsLocationsShort.Count = 1 Then
                ' father_id arrives as text and is converted to the Integer parameter. A blank
                ' father_id marks the top and stops the recursion.
                If bsLocationsShort.Item(0)("father_id").ToString <> "" Then data = data & ShortNameWareHouseRapido(bsLocationsShort.Item(0)("father_id").ToString)
                ' The recursive call changed the filter on the shared bsLocationsShort, so it must
                ' be reapplied here. Without it, Item(0) would be the ancestor row.
                bsLocationsShort.Filter = "id = " & location_id
                data = data & " / " & bsLocationsShort.Item(0)("name").ToString
            End If
            ' Removes the leading separator when no ancestor text came before it. An unknown id
            ' leaves data empty, so Substring(0, 3) throws and the catch returns "".
            Return IIf(data.Substring(0, 3) = " / ", data.Substring(3), data)

        Catch ex As Exception
            Return ""
        End Try

    End Function


    ''' <summary>
    ''' Does the same walk as ShortNameWareHouseRapido, but with one query per ancestor, limited to
    ''' the configured company. The configured Warehouse and everything above it add nothing to the
    ''' path.
    ''' </summary>
    Public Function NameWareHouse(ByVal location_id As Integer) As String

        Try
            Dim data As String = ""
            Dim DS As New DataSet
            If location_id = My.Settings.Warehouse Then Return ""
            Dim SQLQuery As String = "SELECT father_id, name FROM warehouse_location WHERE company_id = " & My.Settings.Company & " AND id = " & location_id
            Dim DA As New OdbcDataAdapter
            DA.SelectCommand = New Odbc.OdbcCommand(SQLQuery, conR)
            DA.Fill(DS)
            If DS.Tables(0).Rows.Count = 1 Then
                If DS.Tables(0).Rows(0)("father_id").ToString <> "" Then data = data & modBD.NameWareHouse(DS.Tables(0).Rows(0)("father_id"))
                data = data & " / " & DS.Tables(0).Rows(0)("name")
            End If
            Return IIf(data.Substring(0, 3) = " / ", data.Substring(3), data)

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Differs from NameWareHouse only at the first level, because it has no Warehouse check there.
    ''' Passing the warehouse id itself therefore returns its own name, while its ancestors still
    ''' come from NameWareHouse.
    ''' </summary>
    Public Function NameWareHouseComplete(ByVal location_id As Integer) As String

        Try
            Dim data As String = ""
            Dim DS As New DataSet
            Dim SQLQuery As String = "SELECT father_id, name FROM warehouse_location WHERE company_id = " & My.Settings.Company & " AND id = " & location_id
            Dim DA As New OdbcDataAdapter
            DA.SelectCommand = New Odbc.OdbcCommand(SQLQuery, conR)
            DA.Fill(DS)
            If DS.Tables(0).Rows.Count = 1 Then
                If DS.Tables(0).Rows(0)("father_id").ToString <> "" Then data = data & modBD.NameWareHouse(DS.Tables(0).Rows(0)("father_id"))
                data = data + " / " + DS.Tables(0).Rows(0)("name")
            End If
            Return IIf(data.Substring(0, 3) = " / ", data.Substring(3), data)

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' tipo 0 and 3 set the supplier and clear the customer, while tipo 1 and 2 do the reverse. The
    ''' Boolean trading_offer is concatenated as its text form. Any other tipo leaves SQL empty, so
    ''' executing it fails and the error is shown in a message box.
    ''' </summary>
    Public Sub UpdateSupplierCustomerTransaction(ByVal transaction_id As Integer, ByVal tipo As Integer, ByVal clienteproveedor As Integer, ByVal trading_offer As Boolean, Optional ByVal send_addr_reference As String = "")

        Try

            Dim SQL As String = ""

            Select Case tipo
                Case 0 ' SUPPLIER
                    SQL = "UPDATE warehouse_transaction SET supplier_id = " & clienteproveedor & ", customer_id = null, trading_offer = " & trading_offer & " WHERE id = " & transaction_id
                Case 1 ' CUSTOMER
                    SQL = "UPDATE warehouse_transaction SET supplier_id = null, customer_id = " & clienteproveedor & ", trading_offer = " & trading_offer & " WHERE id = " & transaction_id
                Case 2
                    ' Only this case writes send_addr_reference, and it does so through the ?
                    ' placeholder rather than concatenation.
                    SQL = "UPDATE warehouse_transaction SET supplier_id = null, customer_id = " & clienteproveedor & ", trading_offer = " & trading_offer & ", send_addr_reference = ? WHERE id = " & transaction_id
                Case 3
                    SQL = "UPDATE warehouse_transaction SET supplier_id = " & clienteproveedor & ", customer_id = null, trading_offer = " & trading_offer & " WHERE id = " & transaction_id

            End Select
            Dim DA As New Odbc.OdbcDataAdapter
            Dim CMD As New Odbc.OdbcCommand(SQL, conR)
            ' The parameter is added only when its placeholder exists in the SQL. A Nothing value
            ' is sent as "".
            If tipo = 2 Then CMD.Parameters.AddWithValue("send_addr_reference", If(send_addr_reference, ""))
            CMD.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Only tipo 5 or 6 produce a statement. Any other value runs an empty command, and the
    ''' resulting error is shown to the user.
    ''' </summary>
    Public Sub UpdateLocationTransaction(ByVal transaction_id As Integer, ByVal tipo As Integer, ByVal location_destination_id As Integer)

        Try

            Dim SQL As String = ""

            Select Case tipo
                Case 5, 6
                    SQL = "UPDATE warehouse_transaction SET location_destination_id = " & location_destination_id & " WHERE id = " & transaction_id
            End Select
            Dim DA As New Odbc.OdbcDataAdapter
            Dim CMD As New Odbc.OdbcCommand(SQL, conR)
            CMD.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Only tipo 5 produces a statement. Other values end in the error message box.
    ''' </summary>
    Public Sub UpdateTransactionDestination(ByVal transaction_id As Integer, ByVal tipo As Integer, ByVal transaction_destination_id As Integer)

        Try

            Dim SQL As String = ""
            Select Case tipo
                Case 5
                    SQL = "UPDATE warehouse_transaction SET transaction_destination_id = " & transaction_destination_id & " WHERE id = " & transaction_id
            End Select
            Dim DA As New Odbc.OdbcDataAdapter
            Dim CMD As New Odbc.OdbcCommand(SQL, conR)
            CMD.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The row that gets updated is the one whose id is transaction_origin_id, and it receives
    ''' transaction_id in its transaction_origin_id column.
    ''' </summary>
    Public Sub UpdateTransactionOrigin(ByVal transaction_id As Integer, ByVal tipo As Integer, ByVal transaction_origin_id As Integer)

        Try

            Dim SQL As String = ""
            Select Case tipo
                Case 5
                    SQL = "UPDATE warehouse_transaction SET transaction_origin_id = " & transaction_id & " WHERE id = " & transaction_origin_id
            End Select
            Dim DA As New Odbc.OdbcDataAdapter
            Dim CMD As New Odbc.OdbcCommand(SQL, conR)
            CMD.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Inserts a new request with both quantity and quantity_pending set to the requested amount,
    ''' with both statuses and quantity_received at 0, and with who_id taken from the session
    ''' employee. Str writes the number with a "." decimal separator. date_in is the local time text
    ''' in the current culture's format.
    ''' </summary>
    Public Sub InsertRequestTransfer(ByVal quantity As Double, ByVal location_origin_id As Integer, ByVal location_destination_id As Integer, ByVal product_id As Integer, ByVal add_info As String, ByVal unit_of_measure_id As Integer)

        Dim Trans As Odbc.OdbcTransaction = Nothing

        Try

            Dim DA As New Odbc.OdbcDataAdapter
            Dim CMD As New Odbc.OdbcCommand
            Dim SQL As String

            SQL = "INSERT INTO warehouse_requesttransfer "

            SQL += "(quantity, quantity_pending, date_in, transfer_status, request_status, company_id, location_destination_id, location_origin_id, product_id, who_id, quantity_received, additional_info, unit_of_measure_id) "

            SQL += "VALUES (" & Str(quantity) & ", " & Str(quantity) & ", '" & Now.ToString & "', 0, 0, " & My.Settings.Company & ", " & location_destination_id & ", " & location_origin_id & ", " & product_id & ", " & Session.employee_id & ", 0, ?, " & unit_of_measure_id & ")"

            ' The transaction starts only after the SQL is built, so an error during building
            ' leaves Trans as Nothing. The rollback in the handler is wrapped for that case.
            Trans = conR.BeginTransaction

            CMD.Connection = conR
            CMD.Transaction = Trans
            CMD.CommandText = SQL
            CMD.Parameters.AddWithValue("additional_info", If(add_info, ""))
            CMD.ExecuteNonQuery()

            Trans.Commit()

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            Try
                Trans.Rollback()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Deletes one request by id inside a transaction. On failure, the error is shown and a
    ''' rollback is attempted.
    ''' </summary>
    Public Sub DeleteRequestTransfer(ByVal id As Integer)

        Dim Trans As Odbc.OdbcTransaction = Nothing
        Try

            Dim DA As New Odbc.OdbcDataAdapter
            Dim CMD As New Odbc.OdbcCommand
            Dim SQL As String

            SQL = "DELETE FROM warehouse_requesttransfer "

            SQL = SQL & "WHERE id = " & id

            Trans = conR.BeginTransaction

            CMD.Connection = conR
            CMD.Transaction = Trans
            CMD.CommandText = SQL
            CMD.ExecuteNonQuery()

            Trans.Commit()

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            Try
                Trans.Rollback()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' True marks the request with status 1 and false with status 2. Either way, the current time
    ''' and the session employee are recorded as who decided.
    ''' </summary>
    Public Sub StatusRequestTransfer(ByVal id As Integer, ByVal status As Boolean)

        Dim Trans As Odbc.OdbcTransaction = Nothing
        Try

            Dim DA As New Odbc.OdbcDataAdapter
            Dim CMD As New Odbc.OdbcCommand
            Dim SQL As String

            SQL = "UPDATE warehouse_requesttransfer "

            If status = True Then
                SQL = SQL & "SET request_status = 1, date_request_status = '" & Now.ToString & "', who_request_status_id = " & Session.employee_id & " "
            Else
                SQL = SQL & "SET request_status = 2, date_request_status = '" & Now.ToString & "', who_request_status_id = " & Session.employee_id & " "
            End If

            SQL = SQL & "WHERE id = " & id

            Trans = conR.BeginTransaction

            CMD.Connection = conR
            CMD.Transaction = Trans
            CMD.CommandText = SQL
            CMD.ExecuteNonQuery()

            Trans.Commit()

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            Try
                Trans.Rollback()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Adds a barcode to a product and reports the outcome both in ok and in the returned message.
    ''' If the lookup for this code finds an entry, the function returns an error message without
    ''' inserting. The first code stored for a product becomes main; later codes are stored as not
    ''' main.
    ''' </summary>
    Public Function NuevoEANProducto(ByVal id As Integer, ByVal ean As String, ByVal tipo As String, ByRef ok As Boolean) As String

        Dim Trans As Odbc.OdbcTransaction = Nothing

        Try

            Dim DA As New Odbc.OdbcDataAdapter
            Dim CMD As New Odbc.OdbcCommand
            Dim SQL As String
            Dim existeean As String
            Dim existeproduct_id As String
            Dim main As String

            ok = False

            existeean = DameDato("products_gtincode", "id", "code", ean, "", "")
            existeproduct_id = DameDato("products_gtincode", "code", "product_id", id, "", "")

            If existeean <> "" Then Return "Error: Este EAN ya existe"

            ' main is written as a bare SQL literal, while the code and type text go through ?
            ' parameters.
            main = IIf(existeproduct_id = "", "true", "false")

            SQL = "INSERT INTO products_gtincode "

            SQL += "(code, main, type_of, product_id) "

            SQL += "VALUES (?, " & main & ", ?, " & id & ")"

            Trans = conR.BeginTransaction

            CMD.Connection = conR
            CMD.Transaction = Trans
            CMD.CommandText = SQL
            CMD.Parameters.AddWithValue("code", If(ean, ""))
            CMD.Parameters.AddWithValue("type_of", If(tipo, ""))
            CMD.ExecuteNonQuery()

            Trans.Commit()

            ok = True

            Return "EAN " & ean & " de tipo " & tipo & " añadido correctamente"

        Catch ex As Exception
            ' Any failure, including one in the lookups, gives ok = False and the plain text
            ' "Error". A rollback is attempted only if a transaction exists.
            ok = False
            Try
                Trans.Rollback()
            Catch
            End Try
            Return "Error"
        End Try

    End Function

    ''' <summary>
    ''' Counts the rows of the given table whose father_id equals the value passed in, that is, the
    ''' number of direct children. Only the first word of table is used, so "warehouse_location wl"
    ''' queries warehouse_location. Returns 0 when there is no result row or when any error occurs.
    ''' </summary>
    Public Function Num_father_id(ByVal father_id As String, ByVal table As String) As Integer

        Try
            Dim DS As New DataSet
            Dim SQL_str As String
            SQL_str = "SELECT COUNT(id) As num "
            SQL_str = SQL_str & "FROM " & table.Split(" ")(0) & " "
            SQL_str = SQL_str & "WHERE father_id = ?"

            Dim DA As New Odbc.OdbcDataAdapter
            DA.SelectCommand = New Odbc.OdbcCommand(SQL_str, conR)
            DA.SelectCommand.Parameters.AddWithValue("father_id", If(father_id, ""))
            DA.Fill(DS)

            If DS.Tables(0).Rows.Count = 1 Then Return DS.Tables(0).Rows(0)("num")

            Return 0

        Catch ex As Exception
            Return 0
        End Try

    End Function

End Module
