Option Compare Text
Imports System.Data.Odbc
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports Microsoft.SqlServer.Server
Partial Module modBD
#Region "Utilidades"
    'Funciones especializadas para tareas repetitivas

    Function NumRegs(table As String, where As String) As Integer
        ' Counts rows of a table with COUNT(id). It returns 0 both when nothing matches and when
        ' the query fails, so callers cannot tell the two apart.
        Dim resul As Integer
        Try
            Dim Ds As New DataSet
            Dim Consulta As String
            Consulta = "SELECT COUNT(id) As num "
            ' Only the first word of table is used. An aliased name such as "sales_saleorderline
            ' SOL" still counts from sales_saleorderline, but the alias is dropped, so where must
            ' not refer to it.
            Consulta &= "FROM " & table.Split(" ")(0) & " "
            ' The "1=1" lets where be empty or a chain of conditions that each start with AND,
            ' e.g. " AND father_id = 5".
            Consulta &= "WHERE 1=1 " & where
            Dim Da As New OdbcDataAdapter
            Da.SelectCommand = New OdbcCommand(Consulta, conR)
            Da.Fill(Ds)
            If Ds.Tables(0).Rows.Count = 1 Then
                resul = CInt(Ds.Tables(0).Rows(0)("num"))
            Else
                resul = 0
            End If
        Catch ex As Exception
            resul = 0
        End Try
        Return resul
    End Function

    ''' <summary>
    ''' True when the children of father_id have a nonzero total of quantity_pending.
    ''' </summary>
    Function SonsPending(father_id As String, table As String) As Boolean
        Try
            Dim Ds As New DataSet
            Dim Consulta As String
            Consulta = "SELECT SUM(quantity_pending) As num "
            Consulta &= "FROM " & table.Split(" ")(0) & " "
            Consulta &= "WHERE father_id = " & father_id
            Dim Da As New OdbcDataAdapter
            Da.SelectCommand = New OdbcCommand(Consulta, conR)
            Da.Fill(Ds)
            If Ds.Tables(0).Rows.Count = 1 Then
                ' CBool turns any nonzero sum into True. When no child rows exist, SUM gives NULL,
                ' CBool of DBNull throws, and the Catch returns False.
                Return CBool(Ds.Tables(0).Rows(0)("num"))
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' transaction is pasted inside IN (...), so it must be one id or a comma-separated list, e.g.
    ''' "12,15".
    ''' </summary>
    Function SonsPendingTransaction(transaction As String) As Boolean
        Try
            Dim Ds As New DataSet
            Dim Consulta As String
            ' For each sale order line traced to those transactions, the subquery totals
            ' quantity_pending over all lines that share its father_id.
            Consulta = "SELECT " _
                     & "(SELECT SUM(SOL2.quantity_pending) FROM sales_saleorderline SOL2 WHERE SOL2.father_id = SOL.father_id) as num " _
                     & "FROM sales_saleorderline SOL " _
                     & "WHERE SOL.id IN (SELECT sale_order_line_id FROM warehouse_trace WHERE transaction_id IN (" & transaction & ")) "
            ' Only lines whose parent has more than one child line are considered, so a parent
            ' with a single line never makes this function return True.
            Consulta &= "AND (SELECT COUNT(SOL2.id) FROM sales_saleorderline SOL2 WHERE SOL2.father_id = SOL.father_id) > 1"
            Dim Da As New OdbcDataAdapter
            Da.SelectCommand = New OdbcCommand(Consulta, conR)
            Da.Fill(Ds)
            For Each row As DataRow In Ds.Tables(0).Rows
                ' Returns True on the first sibling group with a non-null, nonzero pending total.
                ' NULL totals are skipped rather than converted.
                If Not IsDBNull(row("num")) AndAlso CBool(row("num")) Then Return True
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Counts transfer requests with request_status '0' whose origin is location_origin_id, and
    ''' returns 0 on failure.
    ''' </summary>
    Function NumRequestReceivedPending(location_origin_id As Integer) As Integer
        Try
            Dim Ds As New DataSet
            Dim Consulta As String
            Consulta = "SELECT COUNT(*) as num "
            Consulta &= "FROM warehouse_requesttransfer "
            Consulta &= "WHERE request_status = '0' AND location_origin_id = " & location_origin_id
            Dim Da As New OdbcDataAdapter
            Da.SelectCommand = New OdbcCommand(Consulta, conR)
            Da.Fill(Ds)
            If Ds.Tables(0).Rows.Count = 1 Then
                Return CInt(Ds.Tables(0).Rows(0)("num"))
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Looks up the location of type '4' whose father is the warehouse in My.Settings.Warehouse.
    ''' </summary>
    Function DameMiInventoryLoss() As Integer
        Try
            Dim Ds As New DataSet
            Dim Consulta As String
            Consulta = "SELECT id "
            Consulta &= "FROM warehouse_location "
            Consulta &= "WHERE type_of = '4' AND father_id = " & My.Settings.Warehouse
            Dim Da As New OdbcDataAdapter
            Da.SelectCommand = New OdbcCommand(Consulta, conR)
            Da.Fill(Ds)
            ' Exactly one match is required. No match and several matches both give 0, as does any
            ' error.
            If Ds.Tables(0).Rows.Count = 1 Then
                Return CInt(Ds.Tables(0).Rows(0)("id"))
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Builds a parenthesised id list of the company's locations flagged no_stock, ready to follow
    ''' IN in a query.
    ''' </summary>
    Function DameLocationsNoStock() As String
        Try
            Dim locs As String = ""

            Dim ds As New DataSet
            Dim consulta As String = "SELECT id FROM warehouse_location WHERE no_stock = true AND company_id = " & My.Settings.Company
            Dim da As New OdbcDataAdapter
            da.SelectCommand = New OdbcCommand(consulta, conR)
            da.Fill(ds)

            If ds.Tables(0).Rows.Count > 0 Then
                Dim counter As Integer = 1
                For Each rs As DataRow In ds.Tables(0).Rows
                    ' For example, ids 3 and 7 build "3,7," here, and the trailing comma is cut
                    ' below to give "(3,7)".
                    locs += rs("id") & ","
                    counter += 1
                Next
            End If

            ' When no location matches, the result stays "" rather than "()". Callers therefore
            ' get "" on no rows but "()" on an error.
            If locs <> "" Then
                locs = "(" & locs.Substring(0, locs.Length - 1) & ")"
            End If

            Return locs
        Catch ex As Exception
            Return "()"
        End Try
    End Function

    ''' <summary>
    ''' Finds the single location of type '9', with the condition returned by LCwhereRapido("id",
    ''' "0") appended. It returns 0 when there is not exactly one match or on error.
    ''' </summary>
    Function DameMiOrigenDesconocido() As Integer
        Try
            Dim Ds As New DataSet
            Dim Consulta As String
            Consulta = "SELECT id "
            Consulta &= "FROM warehouse_location "
            Consulta &= "WHERE type_of = '9' " & LCwhereRapido("id", "0")
            Dim Da As New OdbcDataAdapter
            Da.SelectCommand = New OdbcCommand(Consulta, conR)
            Da.Fill(Ds)
            If Ds.Tables(0).Rows.Count = 1 Then
                Return CInt(Ds.Tables(0).Rows(0)("id"))
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns family_id and all its descendants from config_familyproduct as "id," pieces, each
    ''' child subtree before its parent. For example, family 1 with children 2 and 3, where 2 has
    ''' child 4, gives "4,2,3,1,".
    ''' </summary>
    Function FamilyChildren(family_id As Integer) As String
        Try
            Dim result As String = ""


            Dim ds As New DataSet
            Dim consulta As String = "SELECT id FROM config_familyproduct WHERE father_id = " & family_id
            Dim da As New OdbcDataAdapter
            ' In Almacen mode the query also filters by company and runs on conR. In TPV mode it
            ' runs on conL without the company filter. Any other mode leaves SelectCommand unset,
            ' so Fill throws and "" comes back.
            Select Case ModoTrabajo
                Case clsTipos.ModosTrabajo.Almacen
                    consulta &= " AND company_id = " & My.Settings.Company
                    da.SelectCommand = New OdbcCommand(consulta, conR)
                Case clsTipos.ModosTrabajo.TPV
                    da.SelectCommand = New OdbcCommand(consulta, conL)
            End Select
            da.Fill(ds)

            If ds.Tables(0).Rows.Count > 0 Then
                Dim item As DataRow
                For Each item In ds.Tables(0).Rows
                    ' Each recursive call has its own Try, so a failing child subtree contributes
                    ' "" and its siblings are still collected.
                    result &= FamilyChildren(item("id"))
                Next
                result &= family_id.ToString & ","
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                result &= family_id.ToString & ","
            End If

            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Gives the same traversal and output as FamilyChildren, but reads from the in-memory
    ''' dsFamilias instead of querying the database.
    ''' </summary>
    Function FamilyChildrenRapido(family_id As Integer) As String
        Try
            Dim result As String = ""

            Dim bsFamilias As New BindingSource
            ' Filtering a fresh copy gives each recursion level its own rows, so a nested call's
            ' filter cannot change the list the caller is still iterating.
            bsFamilias.DataSource = dsFamilias.Copy
            bsFamilias.Filter = "father_id = " & family_id

            If bsFamilias.Count > 0 Then
                Dim item As DataRowView
                Dim counter As Integer = 1
                For Each item In bsFamilias.List

                    ' Percent of this level's children done, e.g. the 1st of 4 gives 25. Nested
                    ' calls overwrite it with their own level's figure.
                    ProgressPercent = CInt(((counter * 100) / bsFamilias.Count))
                    result &= FamilyChildrenRapido(item("id"))
                    counter += 1
                Next
                bsFamilias.Filter = "father_id = " & family_id
                result &= family_id.ToString & ","
            ElseIf bsFamilias.Count = 0 Then
                result &= family_id.ToString & ","
            End If

            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Turns the family tree under fam into a filter clause on column id. With the defaults and the
    ''' tree from FamilyChildren's example, it gives " AND family_id IN (4,2,3,1)".
    ''' </summary>
    Function FCwhere(Optional id As String = "family_id", Optional fam As Integer = 1) As String
        Try
            Dim FC As String = FamilyChildrenRapido(fam)
            ' An empty string from an error in the traversal yields no clause at all, so the
            ' caller's query is left unfiltered.
            If FC <> "" Then
                FC = " AND " & id & " IN (" & FC.Substring(0, FC.Length - 1) & ")"
            End If
            Return FC

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Category counterpart of FamilyChildren over config_categoryproduct, with the same ordering,
    ''' trailing comma and mode handling.
    ''' </summary>
    Function CategoryChildren(category_id As Integer) As String
        Try
            Dim result As String = ""


            Dim ds As New DataSet
            Dim consulta As String = "SELECT id FROM config_categoryproduct WHERE father_id = " & category_id
            Dim da As New OdbcDataAdapter
            Select Case ModoTrabajo
                Case clsTipos.ModosTrabajo.Almacen
                    consulta &= " AND company_id = " & My.Settings.Company
                    da.SelectCommand = New OdbcCommand(consulta, conR)
                Case clsTipos.ModosTrabajo.TPV
                    da.SelectCommand = New OdbcCommand(consulta, conL)
            End Select
            da.Fill(ds)

            If ds.Tables(0).Rows.Count > 0 Then
                Dim item As DataRow
                For Each item In ds.Tables(0).Rows
                    result &= CategoryChildren(item("id"))
                Next
                result &= category_id.ToString & ","
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                result &= category_id.ToString & ","
            End If

            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Category counterpart of FamilyChildrenRapido. It reads a copy of dsCategorias and updates
    ''' ProgressPercent the same way.
    ''' </summary>
    Function CategoryChildrenRapido(category_id As Integer) As String
        Try
            Dim result As String = ""

            Dim bsCategorias As New BindingSource
            bsCategorias.DataSource = dsCategorias.Copy
            bsCategorias.Filter = "father_id = " & category_id

            If bsCategorias.Count > 0 Then
                Dim item As DataRowView
                Dim counter As Integer = 1
                For Each item In bsCategorias.List

                    ProgressPercent = CInt(((counter * 100) / bsCategorias.Count))
                    result &= CategoryChildrenRapido(item("id"))
                    counter += 1
                Next
                bsCategorias.Filter = "father_id = " & category_id
                result &= category_id.ToString & ","
            ElseIf bsCategorias.Count = 0 Then
                result &= category_id.ToString & ","
            End If

            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Unlike FCwhere, this walks the tree with CategoryChildren, so it queries the database at
    ''' every level rather than using dsCategorias.
    ''' </summary>
    Function CCwhere(Optional id As String = "category_id", Optional cat As Integer = 1) As String
        Try
            Dim CC As String = CategoryChildren(cat)
            If CC <> "" Then
                CC = " AND " & id & " IN (" & CC.Substring(0, CC.Length - 1) & ")"
            End If
            Return CC

        Catch ex As Exception
            Return ""
        End Try
    End Function

    Function ContenidoPackHTML(id As String) As String
        Try
            Dim contenidoPack As String = ""
            ' Gets the pack rows for id from DameTabla, each with the component's name looked up
            ' in products_product.
            Dim dtInfoPack As DataTable = DameTabla("products_productpack PP LEFT JOIN products_product P ON PP.product_id = P.id",
                                                    "PP.product_id, PP.component_id, (SELECT PC.name FROM products_product PC WHERE PC.id = PP.component_id) As namecomponent, PP.measure_id, PP.quantity",
                                                    "PP.product_id",
                                                    id,
                                                    "",
                                                    "",
                                                    "",
                                                    "")
            ' When DameTabla returns Nothing the result is "". An empty table still gives the
            ' heading alone.
            If IsNothing(dtInfoPack) = False Then
                contenidoPack = "Contenido del Pack:<br>"
                For Each rowPack As DataRow In dtInfoPack.Rows
                    ' Adds one HTML line per component, e.g. quantity 2 gives "2 <component name>
                    ' <br>".
                    contenidoPack &= rowPack("quantity").ToString & " " & rowPack("namecomponent").ToString & " <br>"
                Next
            End If

            Return contenidoPack
        Catch ex As Exception
            MsgBox(ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the next ticket number for the cashier, not the last one: the highest stored number
    ''' plus 1, e.g. 41 gives 42. It returns 1 when no ticket exists or the query fails.
    ''' </summary>
    Function DameUltimoTicket(cashier_id As Integer) As Integer
        Try
            Dim dt As New DataTable
            Dim da As New OdbcDataAdapter
            Dim consulta As String = "SELECT number FROM sales_tmptickets WHERE cashier_id = " & cashier_id & " ORDER BY number DESC LIMIT 1"
            da.SelectCommand = New OdbcCommand(consulta, conL)
            da.Fill(dt)

            If dt.Rows.Count = 1 Then
                Return dt.Rows(0)("number") + 1
            Else
                Return 1
            End If
        Catch ex As Exception
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Without a session nothing is written. Otherwise a header row for ticket number is inserted
    ''' with no product, zero amounts, measure 1 and rate MainRate; ModificaCabeceraTicket later
    ''' finds it by its null product_id.
    ''' </summary>
    Sub AñadeCabeceraTicket(number As Integer)
        If Session.id = 0 Then Exit Sub
        Dim transaction As OdbcTransaction = Nothing
        Try
            Dim da As New OdbcDataAdapter
            Dim cmd As New OdbcCommand
            Dim sql As String = "INSERT INTO sales_tmptickets "
            sql &= "(date, number, quantity, units, stock, pvp, value_tax, type_value_tax, discount, type_discount, cashier_id, measure_id, price_units, equivalence_surcharge, rate_id) "
            sql &= "VALUES ('" & Now().ToString & "', " & number.ToString & ", 0, 0, 0, 0, 0, 0, 0, 0, " & Session.id.ToString & ", " & 1 & ", false, 0, " & MainRate & ")"

            transaction = conL.BeginTransaction
            cmd.Connection = conL
            cmd.Transaction = transaction

            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            transaction.Commit()

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            ' transaction is still Nothing if BeginTransaction failed, and the inner Try swallows
            ' the error from rolling back in that case.
            Try
                transaction.Rollback()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' campos and valores are parallel arrays. Each value is inserted as raw SQL, so text values
    ''' must carry their own quotes.
    ''' </summary>
    Sub ModificaCabeceraTicket(number As Integer, campos() As String, valores() As String)
        If Session.id = 0 Then Exit Sub
        Dim transaction As OdbcTransaction = Nothing
        Try
            Dim da As New OdbcDataAdapter
            Dim cmd As New OdbcCommand
            Dim sql As String = "UPDATE sales_tmptickets "
            sql &= "SET "
            For x = 0 To campos.GetUpperBound(0)
                sql &= campos(x) & " = " & valores(x) & ", "
            Next
            ' Cuts the last ", ". For example, campos {"discount","type_discount"} with valores
            ' {"5","'%'"} gives "SET discount = 5, type_discount = '%' ". With empty arrays the
            ' cut eats into SET, and the failing command ends in the message box.
            sql = sql.Substring(0, sql.Length - 2) & " "
            ' Targets only the header row of that ticket, the one with no product, for the current
            ' cashier.
            sql &= "WHERE number = " & number.ToString & " AND product_id IS NULL AND cashier_id = " & Session.id.ToString

            transaction = conL.BeginTransaction
            cmd.Connection = conL
            cmd.Transaction = transaction

            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            transaction.Commit()

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            Try
                transaction.Rollback()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one product line into ticket number and returns its new id as text. It returns ""
    ''' when there is no session, when product_id is 0, or when the insert fails.
    ''' </summary>
    Function AñadeLineaTicket(number As Integer, product_id As Integer, product_description As String, stock As Double, units As Integer, measure As String, measure_id As Integer, pvp As Double, value_tax As Double, type_value_tax As String, discount As Double, type_discount As String, product_rate_id As Integer, tax_id As Integer, price_units As Integer, equivalence_surcharge As Double, rate_id As Integer) As String
        If Session.id = 0 Or product_id = 0 Then Return ""
        Dim transaction As OdbcTransaction = Nothing
        Try
            Dim da As New OdbcDataAdapter
            Dim cmd As New OdbcCommand
            Dim resul As String = ""

            Dim sql As String = "INSERT INTO sales_tmptickets "
            sql &= "(date, number, product_description, quantity, units, measure_symbol, pvp, value_tax, type_value_tax, discount, type_discount, cashier_id, measure_id, product_id, product_rate_id, tax_id, price_units, stock, equivalence_surcharge, rate_id) "
            ' Numbers go through Replace(",", ".") because ToString may use a decimal comma, e.g.
            ' 1,5 becomes 1.5. Quantity takes stock when price_units is 0 and units otherwise, and
            ' quotes in text are doubled.
            sql &= "VALUES ('" & Now().ToString & "', " & number.ToString & ", '" & Replace(product_description, "'", "''") & "', " & IIf(price_units = 0, stock.ToString.Replace(",", "."), units.ToString.Replace(",", ".")) & ", " & units.ToString.Replace(",", ".") & ", '" & Replace(measure, "'", "''") & "', " & pvp.ToString.Replace(",", ".") & ", " & value_tax.ToString.Replace(",", ".") & ", '" & Replace(type_value_tax, "'", "''") & "', " & discount.ToString.Replace(",", ".") & ", '" & Replace(type_discount, "'", "''") & "', "
            ' A product_rate_id or tax_id of 0 is stored as NULL rather than as id 0.
            sql &= Session.id.ToString & ", " & measure_id.ToString & ", " & product_id.ToString & ", " & IIf(product_rate_id = 0, "NULL", product_rate_id).ToString & ", " & IIf(tax_id = 0, "NULL", tax_id.ToString) & ", "
            ' price_units is stored as a boolean: 0 becomes false and any other value true.
            sql &= IIf(price_units = 0, "false", "true") & ", " & stock.ToString.Replace(",", ".") & ", " & equivalence_surcharge.ToString.Replace(",", ".") & ", " & rate_id.ToString & ")"
            ' The same command then reads the current value of the table's serial sequence, so
            ' ExecuteScalar returns the new row's id within the transaction.
            sql &= "; SELECT currval(pg_get_serial_sequence('sales_tmptickets','id'))"

            transaction = conL.BeginTransaction
            cmd.Connection = conL
            cmd.Transaction = transaction

            cmd.CommandText = sql
            resul = cmd.ExecuteScalar.ToString

            transaction.Commit()

            Return resul

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            Try
                transaction.Rollback()
                Return ""
            Catch
                Return ""
            End Try
        End Try
    End Function

#End Region
End Module

#Region "MAIN"

#End Region
