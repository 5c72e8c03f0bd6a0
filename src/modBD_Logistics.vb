' Writes logistics cargo data over the shared ODBC connection conR, using PostgreSQL SQL: pallets
' and boxes in logistics_cargotracking, their product lines in logistics_cargotrackingline, and
' the status of order-tracking rows. Each write method builds its SQL text and opens a transaction
' on conR. It then runs one or two statements on a single command and commits. On any error it
' shows a message box and tries to roll back, so callers get neither an exception nor a return
' value. ParametrosIdsLogistica and ValorLiteralLogistica turn caller input into positional ODBC
' parameters, whose order must match the ? markers in the text, and Option Compare Text makes
' every string = and <> here ignore case.
Option Compare Text

Partial Module modBD

    ''' <summary>
    ''' Creates a pallet (cargo_type '1') for the order tracking and hangs the given cartons under
    ''' it in one transaction, so the insert and the re-parenting succeed or fail together. cartons
    ''' is a comma-separated id list such as "12,15"; an empty or non-numeric entry fails in
    ''' ParametrosIdsLogistica and the pallet insert is rolled back.
    ''' </summary>
    Public Sub AñadePaleLogistica(order_tracking_id As Integer, cartons As String)

        Try
            Dim tr As Odbc.OdbcTransaction
            ' tr stays Nothing until BeginTransaction; if an error happens earlier, the Rollback
            ' in the handler throws and the inner empty Catch absorbs it.
            tr = Nothing

            Try
                Dim adapter As New Odbc.OdbcDataAdapter
                Dim objcmd As New Odbc.OdbcCommand

                Dim cmdText, cmdRemito As String

                ' Reads this tracking's pallet order values sorted descending, so the value
                ' returned is the highest; the new pallet gets that plus one, e.g. 3 becomes 4, or
                ' 1 when there is no pallet yet. Pallets and boxes (cargo_type '0') are numbered
                ' separately.
                Dim order = DameDato("logistics_cargotracking", """order""", "order_tracking_id", order_tracking_id, " AND cargo_type = '1'", """order"" DESC")

                If order = "" Then
                    order = "1"
                Else
                    order = CStr(CInt(order) + 1)
                End If

                cmdText = "INSERT INTO logistics_cargotracking "
                cmdText = cmdText & "(father_id, height, length, notes, ""order"", order_tracking_id, size_measure_id, value, weight, weight_measure_id, width, sscc, cargo_type, handling, name) "
                cmdText = cmdText & "VALUES (null,null,null,''," & order & "," & order_tracking_id & ",null,null,null,null,null,null,'1',null,'Palé Europeo')"
                ' The appended SELECT makes ExecuteScalar return the id just generated for the
                ' inserted row in this session, which then becomes the father_id of the cartons.
                cmdText = cmdText & "; SELECT currval(pg_get_serial_sequence('logistics_cargotracking','id'))"

                tr = conR.BeginTransaction

                objcmd.Connection = conR
                objcmd.Transaction = tr
                objcmd.CommandText = cmdText
                ' last_trace is module-level, so it holds the id of whichever pallet or box was
                ' inserted last.
                last_trace = objcmd.ExecuteScalar.ToString

                cmdRemito = "UPDATE logistics_cargotracking "
                cmdRemito = cmdRemito & "SET father_id = " & last_trace & " "
                ' Parameters are added only now, after the INSERT has run, so the first statement
                ' executes with an empty parameter list and these ? markers line up with the
                ' carton ids in order.
                cmdRemito = cmdRemito & "WHERE id IN (" & ParametrosIdsLogistica(objcmd, cartons.Split(","c)) & ")"

                objcmd.CommandText = cmdRemito
                objcmd.ExecuteNonQuery()

                tr.Commit()

            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
                Try
                    tr.Rollback()
                Catch ex2 As Exception
                End Try
            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Deletes a pallet and detaches its children by clearing their father_id, both in one
    ''' transaction; the child rows themselves and their product lines are kept.
    ''' </summary>
    Public Sub BorraPaleLogistica(cargo_tracking_id As Integer)

        Try
            Dim tr As Odbc.OdbcTransaction
            tr = Nothing

            Try
                Dim adapter As New Odbc.OdbcDataAdapter
                Dim objcmd As New Odbc.OdbcCommand

                Dim cmdText, cmdRemito As String

                cmdText = "DELETE FROM logistics_cargotracking "
                cmdText = cmdText & "WHERE id = " & cargo_tracking_id

                cmdRemito = "UPDATE logistics_cargotracking "
                cmdRemito = cmdRemito & "SET father_id = null "
                cmdRemito = cmdRemito & "WHERE father_id = " & cargo_tracking_id

                tr = conR.BeginTransaction

                objcmd.Connection = conR
                objcmd.Transaction = tr
                objcmd.CommandText = cmdText
                objcmd.ExecuteNonQuery()
                objcmd.CommandText = cmdRemito
                objcmd.ExecuteNonQuery()

                tr.Commit()

            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
                Try
                    tr.Rollback()
                Catch ex2 As Exception
                End Try
            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Inserts a box (cargo_type '0') copying dimensions, size measure and empty weight from the
    ''' carton row. Numeric fields go into the SQL text directly, with a comma decimal separator
    ''' turned into a dot, e.g. 12,5 becomes 12.5. Only the name is sent as a parameter, matching
    ''' the single ? in the text.
    ''' </summary>
    Public Sub AñadeCajaLogistica(order_tracking_id As Integer, carton As DataRow)

        Try
            Dim tr As Odbc.OdbcTransaction
            tr = Nothing

            Try
                Dim adapter As New Odbc.OdbcDataAdapter
                Dim objcmd As New Odbc.OdbcCommand

                Dim cmdText As String

                ' Same numbering as for pallets but over boxes only: the highest existing box
                ' order plus one, or 1 for the first box.
                Dim order = DameDato("logistics_cargotracking", """order""", "order_tracking_id", order_tracking_id, " AND cargo_type = '0'", """order"" DESC")

                If order = "" Then
                    order = "1"
                Else
                    order = CStr(CInt(order) + 1)
                End If

                cmdText = "INSERT INTO logistics_cargotracking "
                cmdText = cmdText & "(father_id, height, length, notes, ""order"", order_tracking_id, size_measure_id, value, weight, weight_measure_id, empty_weight, width, sscc, cargo_type, handling, name) "
                cmdText = cmdText + "VALUES (null," & carton("height").ToString.Replace(",", ".") & "," & carton("length").ToString.Replace(",", ".") & ",''," & order & "," & order_tracking_id & "," & carton("size_measure_id") & ",null,null,16," & carton("empty_weight").ToString.Replace(",", ".") & "," & carton("width").ToString.Replace(",", ".") & ",null,'0',null,?)"
                cmdText = cmdText & "; SELECT currval(pg_get_serial_sequence('logistics_cargotracking','id'))"
                objcmd.Parameters.AddWithValue("?", carton("name").ToString)

                tr = conR.BeginTransaction

                objcmd.Connection = conR
                objcmd.Transaction = tr
                objcmd.CommandText = cmdText
                last_trace = objcmd.ExecuteScalar.ToString

                tr.Commit()

            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
                Try
                    tr.Rollback()
                Catch ex2 As Exception
                End Try
            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Removes a box together with all its product lines. The lines are deleted first so that no
    ''' line row is left pointing at a cargo row that no longer exists.
    ''' </summary>
    Public Sub BorraCajaLogistica(cargo_tracking_id As Integer)

        Try
            Dim tr As Odbc.OdbcTransaction
            tr = Nothing

            Try
                Dim adapter As New Odbc.OdbcDataAdapter
                Dim objcmd As New Odbc.OdbcCommand

                Dim cmdText, cmdLines As String

                cmdLines = "DELETE FROM logistics_cargotrackingline "
                cmdLines = cmdLines & "WHERE cargo_tracking_id = " & cargo_tracking_id

                cmdText = "DELETE FROM logistics_cargotracking "
                cmdText = cmdText & "WHERE id = " & cargo_tracking_id

                tr = conR.BeginTransaction

                objcmd.Connection = conR
                objcmd.Transaction = tr
                objcmd.CommandText = cmdLines
                objcmd.ExecuteNonQuery()
                objcmd.CommandText = cmdText
                objcmd.ExecuteNonQuery()

                tr.Commit()

            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
                Try
                    tr.Rollback()
                Catch ex2 As Exception
                End Try
            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Empties one or more boxes by deleting their product lines while keeping the box rows.
    ''' cargo_tracking_ids is a comma-separated list such as "7,9"; if any entry does not parse as a
    ''' Long, the error comes before the transaction starts and nothing is deleted.
    ''' </summary>
    Public Sub VaciaCajaLogistica(cargo_tracking_ids As String)

        Try
            Dim tr As Odbc.OdbcTransaction
            tr = Nothing

            Try
                Dim adapter As New Odbc.OdbcDataAdapter
                Dim objcmd As New Odbc.OdbcCommand

                Dim cmdLines As String

                cmdLines = "DELETE FROM logistics_cargotrackingline "
                cmdLines = cmdLines & "WHERE cargo_tracking_id IN (" & ParametrosIdsLogistica(objcmd, cargo_tracking_ids.Split(","c)) & ")"

                tr = conR.BeginTransaction

                objcmd.Connection = conR
                objcmd.Transaction = tr
                objcmd.CommandText = cmdLines
                objcmd.ExecuteNonQuery()

                tr.Commit()

            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
                Try
                    tr.Rollback()
                Catch ex2 As Exception
                End Try
            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds one product line to a box. stock and units are written with a dot as decimal separator,
    ''' e.g. 2,5 becomes 2.5, so the SQL text parses the same under a comma-decimal culture.
    ''' </summary>
    Public Sub AñadeProductoCajaLogistica(cargo_tracking_id As Integer, stock As Double, units As Double, trace_id As Integer)

        Try
            Dim tr As Odbc.OdbcTransaction
            tr = Nothing

            Try
                Dim adapter As New Odbc.OdbcDataAdapter
                Dim objcmd As New Odbc.OdbcCommand

                Dim cmdRemito As String

                cmdRemito = "INSERT INTO logistics_cargotrackingline "
                cmdRemito = cmdRemito & "(stock, units, cargo_tracking_id, trace_id) "
                cmdRemito = cmdRemito & "VALUES (" & stock.ToString.Replace(",", ".") & ", " & units.ToString.Replace(",", ".") & ", " & cargo_tracking_id & ", " & trace_id & ")"

                tr = conR.BeginTransaction

                objcmd.Connection = conR
                objcmd.Transaction = tr
                objcmd.CommandText = cmdRemito
                objcmd.ExecuteNonQuery()

                tr.Commit()

            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
                Try
                    tr.Rollback()
                Catch ex2 As Exception
                End Try
            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Deletes every line for the trace in whichever box it sits, so a trace is taken out of all
    ''' boxes at once.
    ''' </summary>
    Public Sub SacaProductoCajaLogistica(trace_id As Integer)

        Try
            Dim tr As Odbc.OdbcTransaction
            tr = Nothing

            Try
                Dim adapter As New Odbc.OdbcDataAdapter
                Dim objcmd As New Odbc.OdbcCommand

                Dim cmdText As String

                cmdText = "DELETE FROM logistics_cargotrackingline "
                cmdText = cmdText & "WHERE trace_id = " & trace_id

                tr = conR.BeginTransaction

                objcmd.Connection = conR
                objcmd.Transaction = tr
                objcmd.CommandText = cmdText
                objcmd.ExecuteNonQuery()

                tr.Commit()

            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
                Try
                    tr.Rollback()
                Catch ex2 As Exception
                End Try
            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Records weight, weight measure and handling on a cargo row. A zero weight or zero measure_id
    ''' is stored as SQL null rather than 0, e.g. peso 0 gives weight = null and peso 3,75 gives
    ''' weight = 3.75.
    ''' </summary>
    Public Sub CierraCargo(cargo_tracking_id As Integer, peso As Double, measure_id As Integer, handling As String)

        Try
            Dim tr As Odbc.OdbcTransaction
            tr = Nothing

            Try
                Dim adapter As New Odbc.OdbcDataAdapter
                Dim objcmd As New Odbc.OdbcCommand

                Dim cmdRemito As String

                cmdRemito = "UPDATE logistics_cargotracking "
                cmdRemito = cmdRemito + "SET weight = " & IIf(peso = 0, "null", peso.ToString.Replace(",", ".")) & ", weight_measure_id = " & IIf(measure_id = 0, "null", measure_id) & ", handling = ? "
                ' The single ? is the handling value; ValorLiteralLogistica lets callers pass null
                ' or a quoted SQL literal and turns it into DBNull or plain text.
                objcmd.Parameters.AddWithValue("?", ValorLiteralLogistica(handling))
                cmdRemito = cmdRemito & "WHERE id = " & cargo_tracking_id

                tr = conR.BeginTransaction

                objcmd.Connection = conR
                objcmd.Transaction = tr
                objcmd.CommandText = cmdRemito
                objcmd.ExecuteNonQuery()

                tr.Commit()

            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
                Try
                    tr.Rollback()
                Catch ex2 As Exception
                End Try
            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets the status of one order-tracking row. When a B2B order moves to status "1", it also
    ''' looks up the logistics setting for the destination and copies its shipper, shipping_due and
    ''' incoterm into the same UPDATE. For status "3" the current time is stored as shipping_date.
    ''' </summary>
    Public Sub CambiaStatusOrderTracking(order_tracking As DataRow, status As String)

        Try
            Dim tr As Odbc.OdbcTransaction
            tr = Nothing

            Try

                Dim extra = ""
                Dim extra_incoterm As String = Nothing

                ' Because of Option Compare Text both tests ignore case, so "b2b" also takes this
                ' path.
                If status = "1" And order_tracking("classification_sale_order").ToString = "B2B" Then

                    Dim country As String = DameDato("logistics_entitytracking", "country_id", "id", order_tracking("destination_id").ToString, "", "")
                    Dim state As String = DameDato("logistics_entitytracking", "state_id", "id", order_tracking("destination_id").ToString, "", "")
                    Dim is_pallet As Boolean = False

                    Try
                        ' The order counts as palletised if it has any cargo row that is not a
                        ' box; if the query fails it is treated as not palletised.
                        is_pallet = DameDataSet("logistics_cargotracking", "id", "order_tracking_id", order_tracking("id").ToString, " AND cargo_type <> '0'", "").Tables(0).Rows.Count > 0
                    Catch ex As Exception
                    End Try

                    Dim setting As DataRow = Nothing

                    ' A state-level setting takes precedence, and the country level is tried only
                    ' when the state is empty or no state setting matches. Rows(0) on an empty
                    ' result throws, and the empty Catch turns that into no setting.
                    If state <> "" Then
                        ' is_pallet.ToString yields True or False, which PostgreSQL accepts as a
                        ' boolean literal.
                        Dim where_state As String = " AND state_id = " & state & " AND classification_order = '" & order_tracking("classification_sale_order").ToString & "' AND pallet = " & is_pallet.ToString
                        Try
                            setting = DameDataSet("logistics_setting_state SS JOIN logistics_setting S ON SS.setting_id = S.id", "*", "1", "1", where_state, "").Tables(0).Rows(0)
                        Catch ex As Exception
                        End Try
                    End If

                    If setting Is Nothing Then
                        Dim where_country As String = " AND country_id = " & country & " AND classification_order = '" & order_tracking("classification_sale_order").ToString & "' AND pallet = " & is_pallet.ToString
                        Try
                            setting = DameDataSet("logistics_setting_country SC JOIN logistics_setting S ON SC.setting_id = S.id", "*", "1", "1", where_country, "").Tables(0).Rows(0)
                        Catch ex As Exception
                        End Try
                    End If

                    If Not setting Is Nothing Then
                        Dim shipper As String = setting("shipper_id").ToString
                        Dim shipping_due As Boolean = CBool(setting("shipping_due").ToString)
                        Dim incoterm As String = setting("incoterm").ToString
                        ' Without a shipper the whole setting is ignored, so shipping_due and
                        ' incoterm are left unchanged as well.
                        If shipper.ToString <> "" Then
                            extra = ", shipper_id = " & shipper & ", shipping_due = " & CStr(shipping_due) & ", incoterm = ?"
                            extra_incoterm = incoterm.ToString
                        End If
                    End If

                End If

                Dim adapter As New Odbc.OdbcDataAdapter
                Dim objcmd As New Odbc.OdbcCommand
                Dim cmdText As String

                cmdText = "UPDATE logistics_ordertracking "
                cmdText = cmdText & "SET status = ?"
                ' Parameters are positional: status is added first to match the first ?, and the
                ' incoterm, when present, second to match the ? inside extra, which is appended
                ' later in the text.
                objcmd.Parameters.AddWithValue("?", status)
                If status = "3" Then
                    ' The timestamp uses the current culture's Now.ToString format and is written
                    ' as a quoted literal.
                    cmdText = cmdText & ", shipping_date = '" & Now.ToString & "'"
                End If
                cmdText = cmdText & extra
                If extra_incoterm IsNot Nothing Then
                    objcmd.Parameters.AddWithValue("?", extra_incoterm)
                End If
                cmdText = cmdText & " WHERE id = " & order_tracking("id").ToString

                tr = conR.BeginTransaction

                objcmd.Connection = conR
                objcmd.Transaction = tr
                objcmd.CommandText = cmdText
                objcmd.ExecuteNonQuery()

                tr.Commit()

            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
                Try
                    tr.Rollback()
                Catch ex2 As Exception
                End Try
            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Bulk status change for a list of ids without the B2B setting lookup. Status is parameter one
    ''' and the ids follow in list order, e.g. status "3" with ids {"4","8"} yields WHERE id IN
    ''' (?,?) bound to "3", 4 and 8.
    ''' </summary>
    Public Sub CambiaStatusOrdersTracking(order_trackings As List(Of String), status As String)

        Try
            Dim tr As Odbc.OdbcTransaction
            tr = Nothing

            Try
                Dim adapter As New Odbc.OdbcDataAdapter
                Dim objcmd As New Odbc.OdbcCommand

                Dim cmdText As String

                cmdText = "UPDATE logistics_ordertracking "
                cmdText = cmdText & "SET status = ?"
                objcmd.Parameters.AddWithValue("?", status)

                If status = "3" Then
                    cmdText = cmdText & ", shipping_date = '" & Now.ToString & "'"
                End If

                cmdText = cmdText & " WHERE id IN (" & ParametrosIdsLogistica(objcmd, order_trackings) & ")"

                tr = conR.BeginTransaction

                objcmd.Connection = conR
                objcmd.Transaction = tr
                objcmd.CommandText = cmdText
                objcmd.ExecuteNonQuery()

                tr.Commit()

            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
                Try
                    tr.Rollback()
                Catch ex2 As Exception
                End Try
            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns the recipient text for a warehouse transaction as name plus person, followed by the
    ''' country code in brackets, e.g. name X, no person and code ES give "X (ES)". A missing name
    ''' or person counts as empty. Without a country code the whole expression is null and CStr
    ''' fails, so the result is an empty string, as it is when no row matches.
    ''' </summary>
    Public Function NombreTransactionLogistic(trans As String) As String

        Dim select_text = "coalesce(SOS.name,'') || coalesce(SOS.person,'') || ' (' || CO.alpha2_code || ')' as dato"
        Dim from_text = "sales_saleordersend SOS LEFT JOIN sales_saleorder SO ON SOS.sale_order_id = SO.id LEFT JOIN sales_saleorderline SOL ON SOL.sale_order_id = SO.id LEFT JOIN warehouse_trace T ON T.sale_order_line_id = SOL.id LEFT JOIN config_country CO ON SOS.country_id = CO.id"
        Dim dato As String = ""

        Try
            dato = CStr(DameDataSet(from_text, select_text, "T.transaction_id", trans, "", "").Tables(0).Rows(0)("dato"))

        Catch ex As Exception

        End Try

        Return dato

    End Function

    ''' <summary>
    ''' Adds up the packaging weight of each product line in a box, scaled by the measure's
    ''' conversion factor, e.g. lines of 0.5 and 1.2 give 1.7. If any line resolves to zero weight,
    ''' the result is 0 instead of a partial sum. A non-numeric id or a failed query also gives 0.
    ''' </summary>
    Public Function DamePesoProductosCaja(cargo_tracking_id As String) As Double

        Dim peso As Double = 0

        Try
            Dim from_text = "logistics_cargotrackingline CTL LEFT JOIN warehouse_trace TR ON CTL.trace_id = TR.id LEFT JOIN warehouse_batch B ON TR.batch_id = B.id LEFT JOIN products_productpackaging PP ON B.product_id = PP.product_id LEFT JOIN config_measure CM ON PP.weight_measure_id = CM.id"
            ' CLng lets only a number into the WHERE clause; anything else throws and ends in a
            ' result of 0.
            Dim where_text = " AND CTL.cargo_tracking_id = " & CLng(cargo_tracking_id.Trim).ToString
            Dim datos As DataSet = DameDataSet(from_text, "coalesce(PP.weight,0) * coalesce(CM.conversion_factor,1) as weight", "1", "1", where_text, "")
            For Each row As Data.DataRow In datos.Tables(0).Rows
                If CDbl(row("weight")) = 0 Then
                    peso = 0
                    Exit For
                Else
                    peso = peso + CDbl(row("weight"))
                End If
            Next
        Catch ex As Exception
        End Try

        Return peso

    End Function

    ''' <summary>
    ''' Adds one Long parameter per id and returns the matching markers, e.g. {"12"," 15"} adds 12
    ''' and 15 and returns "?,?". Call it where the markers go in the text, since ODBC binds
    ''' parameters by position; an empty or non-numeric entry throws.
    ''' </summary>
    Private Function ParametrosIdsLogistica(objcmd As Odbc.OdbcCommand, ids As IEnumerable(Of String)) As String
        Dim marcas As New List(Of String)
        For Each id As String In ids
            objcmd.Parameters.AddWithValue("?", CLng(id.Trim))
            marcas.Add("?")
        Next
        Return Join(marcas.ToArray, ",")
    End Function

    ''' <summary>
    ''' Converts a SQL-style literal into a parameter value: null in any letter case gives DBNull, a
    ''' quoted 'a''b' becomes a'b with doubled quotes undone, and other text is returned trimmed. A
    ''' Nothing input becomes an empty string.
    ''' </summary>
    Private Function ValorLiteralLogistica(literal As String) As Object
        Dim texto As String = If(literal, "").Trim
        If texto.Equals("null", StringComparison.OrdinalIgnoreCase) Then Return DBNull.Value
        If texto.Length >= 2 AndAlso texto.StartsWith("'", StringComparison.Ordinal) AndAlso texto.EndsWith("'", StringComparison.Ordinal) Then
            Return texto.Substring(1, texto.Length - 2).Replace("''", "'")
        End If
        Return texto
    End Function

End Module
