Option Compare Text

Imports System.Data.Odbc

Partial Public Class frmTransaction
    Inherits System.Windows.Forms.Form

    'CURSORS

    Private Sub CargaBatch(Optional order As String = "date DESC")
        ' Loads the trace rows of the current transaction, or of every transaction in
        ' in_transactions, into dgvBatch, then decides whether cmdCloseTransaction is enabled and
        ' whether column 2 of TLP is shown. Any exception ends in a message box and leaves the
        ' controls as far as they got.
        Try
            ' Turning sorting off on every column keeps the rows in the order given by the ORDER
            ' BY below.
            For Each _Column As DataGridViewColumn In dgvBatch.Columns
                _Column.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            ds2.Clear()

            ' Each product field comes from a correlated subquery that joins the trace back to its
            ' batch through T.id = warehouse_trace.id. The outer table therefore has to keep the
            ' unaliased name warehouse_trace for these subqueries to read the outer row.
            _select2 = "(SELECT B.product_id FROM warehouse_trace T LEFT JOIN warehouse_batch B ON T.batch_id = B.id AND T.company_id = B.company_id WHERE T.id = warehouse_trace.id) As product_id, "

            ' source and destination come back as empty text columns so the grid has them to fill.
            _select2 &= "date, batch_id, id, source_id, destination_id, purchase_order_line_id, sale_order_line_id, request_transfer_id, '' As source, '' As destination, "
            ' father_id comes from the purchase line when the trace has one, and otherwise from
            ' the sale line.
            _select2 &= "coalesce((SELECT POL.father_id FROM purchases_purchaseorderline POL WHERE POL.id = purchase_order_line_id), (SELECT SOL.father_id FROM sales_saleorderline SOL WHERE SOL.id = sale_order_line_id)) As father_id, "
            ' The ratio is the trace line's quantity over its parent line's quantity, and pack is
            ' stock divided by it. A child of 6 under a parent of 2 with stock 12 gives a ratio of
            ' 3 and a pack of 4. With no parent line the ratio is NULL, and coalesce turns it into
            ' 1.
            _select2 &= "stock / coalesce(coalesce((SELECT L1.quantity/L2.quantity FROM purchases_purchaseorderline L2 LEFT JOIN purchases_purchaseorderline L1 ON L1.father_id = L2.id WHERE L1.id = purchase_order_line_id),(SELECT L1.quantity/L2.quantity FROM sales_saleorderline L2 LEFT JOIN sales_saleorderline L1 ON L1.father_id = L2.id WHERE L1.id = sale_order_line_id)),1) As pack, "
            ' multiplier is the same ratio on its own, so it is 1 when there is no parent line.
            _select2 &= "coalesce(coalesce((SELECT L1.quantity/L2.quantity FROM purchases_purchaseorderline L2 LEFT JOIN purchases_purchaseorderline L1 ON L1.father_id = L2.id WHERE L1.id = purchase_order_line_id),(SELECT L1.quantity/L2.quantity FROM sales_saleorderline L2 LEFT JOIN sales_saleorderline L1 ON L1.father_id = L2.id WHERE L1.id = sale_order_line_id)),1) As multiplier, "
            _select2 &= "(SELECT P.name FROM warehouse_trace T LEFT JOIN warehouse_batch B ON T.batch_id = B.id AND T.company_id = B.company_id LEFT JOIN products_product P ON B.product_id = P.id AND P.company_id = B.company_id WHERE T.id = warehouse_trace.id) As description_oculto, "
            _select2 &= "(SELECT M.name FROM warehouse_trace T LEFT JOIN warehouse_batch B ON T.batch_id = B.id AND T.company_id = B.company_id LEFT JOIN products_product P ON B.product_id = P.id AND P.company_id = B.company_id LEFT JOIN products_manufacturer M ON P.manufacturer_id = M.id WHERE T.id = warehouse_trace.id LIMIT 1) as manufacturer, "
            ' Only the GTIN flagged main is read, and LIMIT 1 keeps a single value when several
            ' are flagged.
            _select2 &= "(SELECT GTIN.code FROM warehouse_trace T LEFT JOIN warehouse_batch B ON T.batch_id = B.id AND T.company_id = B.company_id LEFT JOIN products_product P ON B.product_id = P.id AND P.company_id = B.company_id LEFT JOIN products_gtincode GTIN ON P.id = GTIN.product_id AND GTIN.main = true WHERE T.id = warehouse_trace.id LIMIT 1) As code, "
            _select2 &= "(SELECT P.measure_id FROM warehouse_trace T LEFT JOIN warehouse_batch B ON T.batch_id = B.id AND T.company_id = B.company_id LEFT JOIN products_product P ON B.product_id = P.id AND P.company_id = B.company_id WHERE T.id = warehouse_trace.id) As unit_of_measure_id, "
            _select2 &= "stock, units, "
            _select2 &= "(SELECT M.symbol FROM warehouse_trace T LEFT JOIN warehouse_batch B ON T.batch_id = B.id AND T.company_id = B.company_id LEFT JOIN products_product P ON B.product_id = P.id AND P.company_id = B.company_id LEFT JOIN config_measure M ON M.id = P.measure_id WHERE T.id = warehouse_trace.id) As measure, "
            ' num_sn counts the serial numbers recorded against this trace.
            _select2 &= "(SELECT COUNT(*) FROM warehouse_traceserialnumber SN WHERE SN.trace_id = warehouse_trace.id) As num_sn, "
            _select2 &= "(SELECT B.expiration_date FROM warehouse_trace T LEFT JOIN warehouse_batch B ON T.batch_id = B.id AND T.company_id = B.company_id WHERE T.id = warehouse_trace.id) As expiration_date, "
            _select2 &= "(SELECT B.batch FROM warehouse_trace T LEFT JOIN warehouse_batch B ON T.batch_id = B.id AND T.company_id = B.company_id WHERE T.id = warehouse_trace.id) As batch, "
            _select2 &= "(SELECT P.sn FROM warehouse_trace T LEFT JOIN warehouse_batch B ON T.batch_id = B.id AND T.company_id = B.company_id LEFT JOIN products_product P ON B.product_id = P.id AND P.company_id = B.company_id WHERE T.id = warehouse_trace.id) As sn_oculto, "
            _select2 &= "(SELECT B.trading_offer FROM warehouse_trace T LEFT JOIN warehouse_batch B ON T.batch_id = B.id AND T.company_id = B.company_id WHERE T.id = warehouse_trace.id) As trading_offer"


            table2 = "warehouse_trace"

            ' A single transaction is matched by id. Multi-transaction mode matches by reference
            ' through in_transactions, which CargaTransaction builds, so that method has to run
            ' first.
            If transactions Is Nothing Then
                where2 = " AND transaction_id = '" & transaction & "'"
            Else
                where2 = " AND transaction_id IN (SELECT T.id FROM warehouse_transaction T WHERE T.reference IN (" & in_transactions & "))"
            End If

            order2 = order

            ' DameTotalReg2 runs after table2 and where2 are set, and order2 is assigned just
            ' before it.
            DameTotalReg2()

            ds2.Clear()

            ' WHERE 1=1 lets wherecompany and where2 both begin with " AND".
            sql = "SELECT " & _select2 & " FROM " & table2 & " WHERE 1=1 " & wherecompany & where2 & " ORDER BY " & order2
            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(ds2)

            ' The paging control counts every returned row and goes back to page 1.
            UsrPaging2.NumReg = ds2.Tables(0).Rows.Count
            UsrPaging2.ActualizaPaginas()
            UsrPaging2.cmbPages.SelectedItem = 1

            dgvBatch.SuspendLayout()

            dgvBatch.DataSource = ds2.Tables(0)

            ' productbtn is placed just before description_oculto. If either column is missing, an
            ' exception is raised and ends in the message box.
            dgvBatch.Columns("productbtn").DisplayIndex = dgvBatch.Columns("description_oculto").DisplayIndex - 1

            dgvBatch.PerformLayout()

            ' The button starts enabled with column 2 at 250 wide. The checks below can switch it
            ' off, and for types 0 and 7 they set it from a pending-serial test.
            cmdCloseTransaction.Enabled = True
            TLP.ColumnStyles(2).Width = 250

            ' flag is always True in multi-transaction mode. Otherwise it is True only when the
            ' transaction's who_id equals the session employee. When it is False, the type checks
            ' are skipped and only the empty-grid rule at the end applies.
            Dim flag As Boolean

            If transactions IsNot Nothing Then
                flag = True
            Else
                flag = DameDato("warehouse_transaction", "who_id", "id", transaction, "", "") = Session.employee_id
            End If

            If flag Then
                Select Case tipoentrada
                    Case "0"
                        ' For receipts, an empty grid disables closing and hides column 2.
                        ' Otherwise closing stays off while SerialPending reports pending serials
                        ' for this transaction.
                        If dgvBatch.Rows.Count = 0 Then
                            cmdCloseTransaction.Enabled = False
                            TLP.ColumnStyles(2).Width = 0
                        Else
                            cmdCloseTransaction.Enabled = Not SerialPending(CInt(transaction))
                        End If
                    Case "1", "2", "3", "6"
                        If dgvBatch.Rows.Count = 0 Then
                            cmdCloseTransaction.Enabled = False
                            TLP.ColumnStyles(2).Width = 0
                        End If
                        ' SonsPendingTransaction always gets a string. It is the single
                        ' transaction id, or the subquery text selecting every id in
                        ' in_transactions. While it returns True, closing is off.
                        If SonsPendingTransaction(CStr(IIf(transactions Is Nothing, transaction, "SELECT T.id FROM warehouse_transaction T WHERE T.reference IN (" & in_transactions & ")"))) Then
                            cmdCloseTransaction.Enabled = False
                            TLP.ColumnStyles(2).Width = 0
                        End If
                    Case "4"
                        ' Column 0 of dgvBatch is hidden for types 4 and 7.
                        dgvBatch.Columns(0).Visible = False
                        If dgvBatch.Rows.Count = 0 Then
                            cmdCloseTransaction.Enabled = False
                            TLP.ColumnStyles(2).Width = 0
                        End If
                    Case "5"
                        ' Transfer receipts look at dgvSelector rather than dgvBatch. Closing is
                        ' off while any pending trace of the origin transaction is still listed
                        ' there, so CargaTransaction must have bound that grid first.
                        If dgvSelector.RowCount > 0 Then
                            cmdCloseTransaction.Enabled = False
                            TLP.ColumnStyles(2).Width = 0
                        End If
                    Case "7"
                        dgvBatch.Columns(0).Visible = False
                        If dgvBatch.Rows.Count = 0 Then
                            cmdCloseTransaction.Enabled = False
                            TLP.ColumnStyles(2).Width = 0
                        Else
                            ' For adjustments, closing is off while SerialRegPending reports
                            ' pending serials.
                            cmdCloseTransaction.Enabled = Not SerialRegPending(CInt(transaction))
                        End If
                End Select
            End If

            ' This runs whatever flag and the type are. An empty dgvBatch always disables closing
            ' and hides column 2, even after the type 5 branch left it on.
            If dgvBatch.RowCount <= 0 Then
                cmdCloseTransaction.Enabled = False
                TLP.ColumnStyles(2).Width = 0
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills bsProducts with every product found in the current selection query, using the table
    ''' and where set by CargaTransaction. Like the main query, types 4 and 7 leave out
    ''' wherecompany. A type with no case leaves sql empty, and the failure ends in the message box.
    ''' </summary>
    Private Sub CargaProductos()
        Try
            Dim sql As String
            Dim ds As New DataSet
            Dim adapter As New Odbc.OdbcDataAdapter
            sql = ""

            Select Case tipoentrada
                Case "0", "1", "2", "3"
                    sql = "SELECT DISTINCT L.product_id as product_id, (SELECT P.name FROM products_product P WHERE P.id = L.product_id) As name FROM " & table & " WHERE 1=1 " & wherecompany & where & " ORDER BY L.product_id"
                Case "4"
                    sql = "SELECT DISTINCT B.product_id as product_id, (SELECT P.name FROM products_product P WHERE P.id = B.product_id) As name FROM " & table & " WHERE 1=1 " & where & " ORDER BY B.product_id"
                Case "5"
                    sql = "SELECT DISTINCT (SELECT RT.product_id FROM warehouse_requesttransfer RT WHERE RT.id = request_transfer_id) As product_id, (SELECT P.name FROM warehouse_requesttransfer RT LEFT JOIN products_product P ON P.id = RT.product_id WHERE RT.id = request_transfer_id) As name FROM " & table & " WHERE 1=1 " & wherecompany & where & " ORDER BY (SELECT RT.product_id FROM warehouse_requesttransfer RT WHERE RT.id = request_transfer_id)"
                Case "6"
                    sql = "SELECT DISTINCT warehouse_requesttransfer.product_id as product_id, (SELECT P.name FROM products_product P WHERE P.id = warehouse_requesttransfer.product_id) As name FROM " & table & " WHERE 1=1 " & wherecompany & where & " ORDER BY warehouse_requesttransfer.product_id"
                Case "7"
                    sql = "SELECT DISTINCT B.product_id as product_id, (SELECT P.name FROM products_product P WHERE P.id = B.product_id) As name FROM " & table & " WHERE 1=1 " & where & " ORDER BY B.product_id"
            End Select

            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(ds)
            If Not ds.Tables Is Nothing Then
                Dim ids2 As String = ""

                ' The ids are joined with commas. Ids 5 and 9 give "5,9,", and once the trailing
                ' comma is cut the filter becomes " AND P.id IN (5,9)".
                For Each _Row As DataRow In ds.Tables(0).Rows
                    ids2 &= _Row("product_id").ToString & ","
                Next

                If ids2 <> "" Then
                    ids2 = " AND P.id IN (" & ids2.Substring(0, ids2.Length - 1) & ")"
                Else
                    ' With no products, AND 1=2 makes the product query return nothing instead of
                    ' every product.
                    ids2 = " AND 1=2"
                End If

                ' busqueda joins name, bar code, GTIN code and part number into one upper-case,
                ' unaccented string. coalesce keeps a NULL part from blanking the whole text. The
                ' join returns one row per GTIN code, so a product with several codes appears more
                ' than once.
                dsProducts = DameTabla("products_product P FULL OUTER JOIN products_gtincode C ON C.product_id = P.id", "*, UPPER(unaccent(coalesce(P.name,'') || ' ' || coalesce(P.code_bar,'') || ' ' || coalesce(C.code,'') || ' '  || coalesce(P.part_number,''))) as busqueda", "1", "1", ids2, "", "", "")
                bsProducts.DataSource = dsProducts
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    'SelectList
    Private Sub CargaProductos2()
        ' Binds cmbPedidos to the distinct products of the current selection. whereproduct is
        ' emptied first so no earlier product filter narrows the list. on_charge stays True during
        ' the binding and is cleared in Finally even on failure.
        Try
            whereproduct = ""
            on_charge = True

            Dim sql = ""

            Dim ds As New DataSet
            Dim adapter As New Odbc.OdbcDataAdapter
            Select Case tipoentrada
                Case "0", "1", "2", "3"
                    sql = "SELECT DISTINCT L.product_id, (SELECT P.name FROM products_product P WHERE P.id = L.product_id) As name FROM " & table & " WHERE 1=1 " & wherecompany & where & " ORDER BY L.product_id"
                Case "4"
                    sql = "SELECT DISTINCT B.product_id, (SELECT P.name FROM products_product P WHERE P.id = B.product_id) As name FROM " & table & " WHERE 1=1 " & where & " ORDER BY B.product_id"
                Case "5"
                    sql = "SELECT DISTINCT (SELECT RT.product_id FROM warehouse_requesttransfer RT WHERE RT.id = request_transfer_id) As product_id, (SELECT P.name FROM warehouse_requesttransfer RT LEFT JOIN products_product P ON P.id = RT.product_id WHERE RT.id = request_transfer_id) As name FROM " & table & " WHERE 1=1 " & wherecompany & where & " ORDER BY (SELECT RT.product_id FROM warehouse_requesttransfer RT WHERE RT.id = request_transfer_id)"
                Case "6"
                    sql = "SELECT DISTINCT warehouse_requesttransfer.product_id, (SELECT P.name FROM products_product P WHERE P.id = warehouse_requesttransfer.product_id) As name FROM " & table & " WHERE 1=1 " & wherecompany & where & " ORDER BY warehouse_requesttransfer.product_id"
                Case "7"
                    sql = "SELECT DISTINCT B.product_id, (SELECT P.name FROM products_product P WHERE P.id = B.product_id) As name FROM " & table & " WHERE 1=1 " & where & " ORDER BY B.product_id"
            End Select

            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(ds)
            ' A placeholder row with product_id 0 is appended, and SelectedValue 0 selects it.
            ' With no rows, the combo is unbound and disabled.
            If ds.Tables(0).Rows.Count > 0 Then
                Dim _NewRow As DataRow = ds.Tables(0).NewRow
                _NewRow("product_id") = 0
                _NewRow("name") = Traduce("selec_producto")
                ds.Tables(0).Rows.Add(_NewRow)

                cmbPedidos.DataSource = ds.Tables(0)
                cmbPedidos.DisplayMember = "name"
                cmbPedidos.ValueMember = "product_id"
                cmbPedidos.SelectedValue = 0

                cmbPedidos.Enabled = True
            Else
                cmbPedidos.DataSource = Nothing

                cmbPedidos.Enabled = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            on_charge = False
        End Try
    End Sub

    ''' <summary>
    ''' Only types 0 and 2 fill cmbPedidos, here with the distinct orders of the current selection,
    ''' labelled by date and reference and newest first. Every other type just disables the combo.
    ''' Errors disable it without a message box.
    ''' </summary>
    Private Sub CargaPedidos()
        Try
            If tipoentrada = "0" Or tipoentrada = "2" Then
                wherepedido = ""
                on_charge = True

                Dim sql = ""
                Dim ds As New DataSet
                Dim adapter As New Odbc.OdbcDataAdapter

                ' The label is the order date formatted as day-month-year and hour:minute,
                ' followed by the reference.
                sql = "SELECT DISTINCT to_char(O.date, 'DD-MM-YYYY HH24:MI') || ' ' || O.reference as name, O.date, O.reference FROM " & table & " WHERE 1=1 " & wherecompany & where & " ORDER BY O.date DESC"

                adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
                adapter.Fill(ds)
                If ds.Tables(0).Rows.Count > 0 Then
                    Dim _NewRow As DataRow = ds.Tables(0).NewRow
                    ' The placeholder takes reference 0, and the combo selects it through
                    ' SelectedValue 0 below.
                    _NewRow("reference") = 0
                    _NewRow("name") = Traduce("selec_pedido")
                    ds.Tables(0).Rows.Add(_NewRow)

                    cmbPedidos.DataSource = ds.Tables(0)
                    cmbPedidos.DisplayMember = "name"
                    cmbPedidos.ValueMember = "reference"
                    cmbPedidos.SelectedValue = 0

                    cmbPedidos.Enabled = True
                Else
                    cmbPedidos.DataSource = Nothing

                    cmbPedidos.Enabled = False
                End If
            Else
                cmbPedidos.Enabled = False
            End If
        Catch ex As Exception
            cmbPedidos.Enabled = False
        Finally
            ' on_charge is cleared here whether the load succeeded or not.
            on_charge = False
        End Try
    End Sub

End Class
