' Records a new shipment for tracking by inserting an origin address row and a destination address
' row into logistics_entitytracking, then a logistics_ordertracking row that links the two new
' ids. All three inserts run on the module connection conR inside one ODBC transaction, so conR
' must already be open. The module-level last_trace and last_trace2 carry the generated ids from
' one statement to the next. The function returns the new order-tracking id as a string, or ""
' after showing the error and rolling back.
Option Compare Text

Imports System.Data.Odbc
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO

Imports System.Security.Cryptography
Imports CALRODOR.FileIOCustom
Partial Module modBD

    ''' <summary>
    ''' Every column read below must exist in entity_origin (including phone) and
    ''' entity_destination, or the indexer throws and the method returns "". An empty shipper_id is
    ''' stored as SQL null, and transaction_id is written into the order row unquoted.
    ''' </summary>
    Public Function NewLogistic(ByVal transaction_id As Integer, ByVal entity_origin As DataRow, ByVal entity_destination As DataRow, ByVal shipper_id As String, ByVal shipping_due As Boolean, ByVal incoterm As String, ByVal classification_sale_order As String) As String
        ' Starts as Nothing so the Catch block can tell whether a transaction was ever begun;
        ' calling Rollback on Nothing throws, and the inner empty Catch absorbs that.
        Dim transaction As OdbcTransaction = Nothing
        Dim da As OdbcDataAdapter
        Dim cmd As OdbcCommand
        Dim sql, sql2, sql3 As String

        Try

            ' Values are embedded as literals rather than parameters. Text values are wrapped in
            ' quotes with embedded quotes doubled, so O'Neil becomes 'O''Neil', and DBNull becomes
            ' an unquoted null.
            sql = "INSERT INTO logistics_entitytracking "
            sql &= "(street_type, street_name, street_number_start, street_number_end, block_label, block, stairs_label, stairs, floor_label, floor, door_label, door, additional_info, city_id, city_name, zip_name, state_id, state_name, company, name, telephone, country_id, location_id, latitude, longitude, gln_code)"
            ' IIf evaluates both branches, so ToString runs even for DBNull; DBNull.ToString gives
            ' "", which causes no error, and the null branch is the one chosen.
            sql &= " VALUES (" & IIf(IsDBNull(entity_origin("street_type")), "null", "'" & entity_origin("street_type").ToString.Replace("'", "''") & "'")
            sql &= ", " & IIf(IsDBNull(entity_origin("street_name")), "null", "'" & entity_origin("street_name").ToString.Replace("'", "''") & "'")
            sql &= ", " & IIf(IsDBNull(entity_origin("street_number_start")), "null", "'" & entity_origin("street_number_start").ToString.Replace("'", "''") & "'")
            sql &= ", " & IIf(IsDBNull(entity_origin("street_number_end")), "null", "'" & entity_origin("street_number_end").ToString.Replace("'", "''") & "'")
            sql &= ", " & IIf(IsDBNull(entity_origin("block_label")), "null", "'" & entity_origin("block_label").ToString.Replace("'", "''") & "'")
            sql &= ", " & IIf(IsDBNull(entity_origin("block")), "null", "'" & entity_origin("block").ToString.Replace("'", "''") & "'")
            sql &= ", " & IIf(IsDBNull(entity_origin("stairs_label")), "null", "'" & entity_origin("stairs_label").ToString.Replace("'", "''") & "'")
            sql &= ", " & IIf(IsDBNull(entity_origin("stairs")), "null", "'" & entity_origin("stairs").ToString.Replace("'", "''") & "'")
            sql &= ", " & IIf(IsDBNull(entity_origin("floor_label")), "null", "'" & entity_origin("floor_label").ToString.Replace("'", "''") & "'")
            sql &= ", " & IIf(IsDBNull(entity_origin("floor")), "null", "'" & entity_origin("floor").ToString.Replace("'", "''") & "'")
            sql &= ", " & IIf(IsDBNull(entity_origin("door_label")), "null", "'" & entity_origin("door_label").ToString.Replace("'", "''") & "'")
            sql &= ", " & IIf(IsDBNull(entity_origin("door")), "null", "'" & entity_origin("door").ToString.Replace("'", "''") & "'")
            sql &= ", " & IIf(IsDBNull(entity_origin("additional_info")), "null", "'" & entity_origin("additional_info").ToString.Replace("'", "''") & "'")
            sql &= ", " & IIf(IsDBNull(entity_origin("city_id")), "null", "'" & entity_origin("city_id").ToString.Replace("'", "''") & "'")
            sql &= ", " & IIf(IsDBNull(entity_origin("city_name")), "null", "'" & entity_origin("city_name").ToString.Replace("'", "''") & "'")
            sql &= ", " & IIf(IsDBNull(entity_origin("zip_name")), "null", "'" & entity_origin("zip_name").ToString.Replace("'", "''") & "'")
            sql &= ", " & IIf(IsDBNull(entity_origin("state_id")), "null", "'" & entity_origin("state_id").ToString.Replace("'", "''") & "'")
            sql &= ", " & IIf(IsDBNull(entity_origin("state_name")), "null", "'" & entity_origin("state_name").ToString.Replace("'", "''") & "'")
            ' The company and name columns of the origin row are taken from DameDato calls keyed
            ' on My.Settings.Company and My.Settings.Warehouse, not from entity_origin. The name
            ' is written as the warehouse name followed by its reference in parentheses.
            sql &= ", " & "'" & Replace(DameDato("company_company", "corporate_name", "id", My.Settings.Company, "", ""), "'", "''") & "'"
            sql &= ", " & "'" & Replace(DameDato("warehouse_location", "name", "id", My.Settings.Warehouse, "", ""), "'", "''") & " (" & Replace(DameDato("warehouse_location", "reference", "id", My.Settings.Warehouse, "", ""), "'", "''") & ")" & "'"
            ' The origin row's phone column fills the telephone column.
            sql &= ", " & IIf(IsDBNull(entity_origin("phone")), "null", "'" & entity_origin("phone").ToString.Replace("'", "''") & "'")
            ' country_id and location_id are inserted unquoted, as numbers.
            sql &= ", " & IIf(IsDBNull(entity_origin("country_id")), "null", entity_origin("country_id"))
            sql &= ", " & IIf(IsDBNull(entity_origin("location_id")), "null", entity_origin("location_id"))
            ' Under a culture whose decimal separator is a comma, 40,5 would read as two SQL
            ' values; the comma is swapped for a point, giving 40.5.
            sql &= ", " & IIf(IsDBNull(entity_origin("latitude")), "null", entity_origin("latitude").ToString.Replace(",", "."))
            sql &= ", " & IIf(IsDBNull(entity_origin("longitude")), "null", entity_origin("longitude").ToString.Replace(",", "."))
            sql &= ", " & IIf(IsDBNull(entity_origin("gln_code")), "null", "'" & entity_origin("gln_code").ToString.Replace("'", "''") & "'")
            sql &= ")"
            ' The appended PostgreSQL SELECT returns currval of the table's serial sequence, which
            ' is the id this session just generated, and ExecuteScalar hands that back.
            sql &= "; SELECT currval(pg_get_serial_sequence('logistics_entitytracking','id'))"

            ' Unlike the origin, the destination row supplies its own company, person, telephone,
            ' name and email, and it stores customer_id instead of location_id.
            sql2 = "INSERT INTO logistics_entitytracking "
            sql2 &= "(street_type, street_name, street_number_start, street_number_end, block_label, block, stairs_label, stairs, floor_label, floor, door_label, door, additional_info, city_id, city_name, zip_name, state_id, state_name, company, person, telephone, country_id, customer_id, latitude, longitude, gln_code, name, email)"
            sql2 &= " VALUES (" & IIf(IsDBNull(entity_destination("street_type")), "null", "'" & entity_destination("street_type").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("street_name")), "null", "'" & entity_destination("street_name").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("street_number_start")), "null", "'" & entity_destination("street_number_start").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("street_number_end")), "null", "'" & entity_destination("street_number_end").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("block_label")), "null", "'" & entity_destination("block_label").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("block")), "null", "'" & entity_destination("block").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("stairs_label")), "null", "'" & entity_destination("stairs_label").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("stairs")), "null", "'" & entity_destination("stairs").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("floor_label")), "null", "'" & entity_destination("floor_label").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("floor")), "null", "'" & entity_destination("floor").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("door_label")), "null", "'" & entity_destination("door_label").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("door")), "null", "'" & entity_destination("door").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("additional_info")), "null", "'" & entity_destination("additional_info").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("city_id")), "null", "'" & entity_destination("city_id").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("city_name")), "null", "'" & entity_destination("city_name").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("zip_name")), "null", "'" & entity_destination("zip_name").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("state_id")), "null", "'" & entity_destination("state_id").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("state_name")), "null", "'" & entity_destination("state_name").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("company")), "null", "'" & entity_destination("company").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("person")), "null", "'" & entity_destination("person").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("telephone")), "null", "'" & entity_destination("telephone").ToString.Replace("'", "''") & "'")
            ' country_id and customer_id are inserted unquoted, as numbers.
            sql2 &= ", " & IIf(IsDBNull(entity_destination("country_id")), "null", entity_destination("country_id"))
            sql2 &= ", " & IIf(IsDBNull(entity_destination("customer_id")), "null", entity_destination("customer_id"))
            sql2 &= ", " & IIf(IsDBNull(entity_destination("latitude")), "null", entity_destination("latitude").ToString.Replace(",", "."))
            sql2 &= ", " & IIf(IsDBNull(entity_destination("longitude")), "null", entity_destination("longitude").ToString.Replace(",", "."))
            sql2 &= ", " & IIf(IsDBNull(entity_destination("gln_code")), "null", "'" & entity_destination("gln_code").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("name")), "null", "'" & entity_destination("name").ToString.Replace("'", "''") & "'")
            sql2 &= ", " & IIf(IsDBNull(entity_destination("email")), "null", "'" & entity_destination("email").ToString.Replace("'", "''") & "'")
            sql2 &= ")"
            sql2 &= "; SELECT currval(pg_get_serial_sequence('logistics_entitytracking','id'))"

            da = New OdbcDataAdapter
            cmd = New OdbcCommand

            ' The transaction begins only after both strings are built, so a missing column fails
            ' before any database work.
            transaction = conR.BeginTransaction

            cmd.Connection = conR
            ' The command must be enlisted in the pending transaction, or the ODBC driver rejects
            ' commands on a connection that has one open.
            cmd.Transaction = transaction

            cmd.CommandText = sql
            ' last_trace receives the origin id and last_trace2 the destination id. sql3 is built
            ' only after both statements run because it needs both ids.
            last_trace = cmd.ExecuteScalar.ToString

            cmd.CommandText = sql2
            last_trace2 = cmd.ExecuteScalar.ToString

            sql3 = "INSERT INTO logistics_ordertracking"
            sql3 &= "(order_type, notes, date, shipping_due, company_id, destination_id, origin_id, shipper_id, incoterm, transaction_id, shipment_id, status, classification_sale_order)"
            ' order_type and status are '0' and shipment_id is null. date is Now in the current
            ' culture's format. The Boolean shipping_due concatenates as True or False, and
            ' PostgreSQL reads these as boolean literals. destination_id takes last_trace2 and
            ' origin_id takes last_trace.
            sql3 &= " VALUES ('0', '', '" & Now.ToString & "', " & shipping_due & ", " & My.Settings.Company & ", " & last_trace2 & ", " & last_trace & ", " & IIf(shipper_id = "", "null", "'" & Replace(shipper_id, "'", "''") & "'") & ", '" & Replace(incoterm, "'", "''") & "', " & transaction_id & ", null, '0', '" & Replace(classification_sale_order, "'", "''") & "')"
            sql3 &= "; SELECT currval(pg_get_serial_sequence('logistics_ordertracking','id'))"

            cmd.CommandText = sql3
            ' last_trace is overwritten here with the order-tracking id, so after success it no
            ' longer holds the origin id.
            last_trace = cmd.ExecuteScalar.ToString

            ' Committing makes all three rows visible together. An exception at any earlier step
            ' leaves none of them.
            transaction.Commit()

            Return last_trace

        Catch ex As Exception
            ' The error is shown to the user instead of being rethrown, so callers detect failure
            ' only by the empty return value.
            MsgBox(ex.Message)

            ' Both ids are cleared so stale ids from this failed call or an earlier one are not
            ' left in the module state.
            last_trace = ""
            last_trace2 = ""
            ' Rollback gets its own Try because transaction may still be Nothing or may no longer
            ' be usable.
            Try
                transaction.Rollback()
            Catch
            End Try

            ' An empty string is the only failure signal.
            Return ""
        End Try

    End Function

End Module
