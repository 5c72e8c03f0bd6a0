' Lets the user request stock transfers into the warehouse set in My.Settings.Warehouse from
' another active type '0' warehouse of the same company. On load the two warehouse combos are
' filled, and for the chosen origin three loads run in this order: the per-product stock grid
' (CargaDatos), the grid of existing requests between the two warehouses (CargaRequest) and the
' product filter combo (CargaProductos). Selecting a stock row caps the quantity control, cmdAdd
' inserts a request, and the "del" button removes a request whose request_status is still 0; each
' is followed by the same three loads. The SQL pieces are kept in fields so the paging handlers
' can rebuild the most recent query with OFFSET and LIMIT. Option Compare Text makes every string
' comparison in this file case-insensitive.
Option Compare Text

Public Class frmRequestTransfer
    Dim wh As Integer

    ''' <summary>
    ''' Bound to dgvStock. CargaDatos replaces it with a new DataSet, while MuestraPagina clears it
    ''' and refills it in place, so the grid stays bound to the same table.
    ''' </summary>
    Dim ds As New DataSet
    Dim ds2 As New DataSet
    Dim dsTotal As New DataSet
    Dim dsTotal2 As New DataSet
    ''' <summary>
    ''' One adapter shared by the count, grid and paging queries. Each method sets its own
    ''' SelectCommand before calling Fill.
    ''' </summary>
    Dim adapter As New Odbc.OdbcDataAdapter

    Dim sql As String

    ''' <summary>
    ''' The SELECT, FROM, WHERE, GROUP BY and ORDER BY fragments below come from the last CargaDatos
    ''' or CargaRequest call. MuestraPagina and MuestraPagina2 reuse them, so paging repeats
    ''' whichever query ran most recently.
    ''' </summary>
    Dim _select As String
    Dim _select2 As String

    Dim table As String
    Dim table2 As String

    Dim where As String
    Dim where2 As String

    ''' <summary>
    ''' Empty means no product filter. Otherwise it holds " AND B.product_id = n", which only makes
    ''' sense in the stock query because that query joins warehouse_batch as B.
    ''' </summary>
    Dim whereproduct As String = ""
    Dim wherecompany As String = " AND company_id = " & My.Settings.Company
    Dim groupby As String = ""


    Dim order As String
    Dim order2 As String

    ''' <summary>
    ''' Starts True so cmbProduct_SelectedIndexChanged does nothing until CargaProductos has bound
    ''' the product combo once. CargaProductos sets it again while it rebinds and clears it in its
    ''' Finally block.
    ''' </summary>
    Dim on_charge As Boolean = True


    Private Sub frmRequestTransfer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' The screen is locked for the whole load, and the Finally block unlocks it even if a
            ' step throws.
            BloqueaPantalla(Me)

            Label1.Text = Traduce("almacen_origen")
            Label2.Text = Traduce("almacen_destino")
            lblStockUd.Text = Traduce("stock_unidades")

            UsrStockUnits1.lblStock.Text = "u"
            UsrStockUnits1.lblUnits.Text = "u"

            ExtendedMethods.DoubleBuffered(dgvStock, True)
            ExtendedMethods.DoubleBuffered(dgvRequest, True)


            ' Origin comes first, then destination. Binding the origin combo may raise its
            ' SelectedValueChanged before a destination exists, and CargaRequest simply exits in
            ' that case, so the reload at the end of this method is what fills both grids.
            CargaAlmacenesOrigen()
            CargaAlmacenesDestino()

            ' An unbound button column added once. CargaRequest never clears dgvRequest's columns,
            ' so the column survives every reload, and dgvRequest_CellClick finds it by the name
            ' "del".
            Dim dgvCol As New DataGridViewButtonColumn
            dgvCol.Name = "del"
            dgvCol.HeaderText = Traduce("eliminar")
            dgvCol.FlatStyle = FlatStyle.Flat
            dgvCol.Text = "X"
            dgvCol.UseColumnTextForButtonValue = True
            dgvRequest.Columns.Add(dgvCol)

            ' With no other warehouse to take stock from, both grids and the product combo are
            ' left empty.
            If cmbAlmacenOrigen.Items.Count > 0 Then
                whereproduct = ""
                CargaDatos(cmbAlmacenOrigen.SelectedValue)
                CargaRequest(cmbAlmacenOrigen.SelectedValue, cmbAlmacenDestino.SelectedValue)
                CargaProductos(cmbAlmacenOrigen.SelectedValue)
            End If

        Catch ex As Exception
        Finally
            DesbloqueaPantalla(Me)
        End Try


    End Sub

    Private Sub CargaAlmacenesOrigen()

        Try

            Dim dsAlmacenes As New DataSet
            Dim adapter As Odbc.OdbcDataAdapter
            ' Lists every active type '0' location of the company except the local warehouse, so a
            ' request can never name the same warehouse as origin and destination.
            adapter = New Odbc.OdbcDataAdapter("SELECT id, name FROM warehouse_location WHERE company_id = " & My.Settings.Company & " AND active = true AND type_of = '0' AND id <> " & My.Settings.Warehouse & " ORDER BY id", conR)
            adapter.Fill(dsAlmacenes)


            For Each dr As DataRow In dsAlmacenes.Tables(0).Rows
                ' Each name is replaced with the NameWareHouseComplete result before the DataView
                ' is built, so the combo is sorted by the replaced names rather than by the raw
                ' column.
                dr.Item("name") = NameWareHouseComplete(dr.Item("id"))
            Next

            cmbAlmacenOrigen.DataSource = New DataView(dsAlmacenes.Tables(0), "", "name", DataViewRowState.CurrentRows)
            cmbAlmacenOrigen.DisplayMember = "name"
            cmbAlmacenOrigen.ValueMember = "id"

        Catch ex As Exception
        End Try

    End Sub

    Private Sub CargaAlmacenesDestino()

        Try

            Dim dsAlmacenes As New DataSet
            Dim adapter As Odbc.OdbcDataAdapter
            ' The destination is fixed to the single location whose id is My.Settings.Warehouse.
            ' If that location is inactive or of another type, the combo stays empty and
            ' CargaRequest exits early.
            adapter = New Odbc.OdbcDataAdapter("SELECT id, name FROM warehouse_location WHERE company_id = " & My.Settings.Company & " AND active = true AND type_of = '0' AND id = " & My.Settings.Warehouse & " ORDER BY id", conR)
            adapter.Fill(dsAlmacenes)


            For Each dr As DataRow In dsAlmacenes.Tables(0).Rows
                dr.Item("name") = NameWareHouseComplete(dr.Item("id"))
            Next

            cmbAlmacenDestino.DataSource = New DataView(dsAlmacenes.Tables(0), "", "name", DataViewRowState.CurrentRows)
            cmbAlmacenDestino.DisplayMember = "name"
            cmbAlmacenDestino.ValueMember = "id"


            ' Disabled so the user cannot change the destination. Requests from this form always
            ' go into the local warehouse.
            cmbAlmacenDestino.Enabled = False


        Catch ex As Exception
        End Try

    End Sub

    Public Sub SeleccionAlmacenOrigen(ByVal location_origin_id As Integer)
        Try
            If cmbAlmacenOrigen.Items.Count > 0 Then
                ' Setting SelectedValue raises cmbAlmacenOrigen_SelectedValueChanged, which
                ' reloads both grids and the product list for the new origin. An id that is not in
                ' the list leaves the current selection as it is.
                cmbAlmacenOrigen.SelectedValue = location_origin_id
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub SeleccionProducto(ByVal product_id As Integer)
        Try
            If cmbProduct.Items.Count > 0 Then
                ' Raises cmbProduct_SelectedIndexChanged, which calls Filtra unless on_charge is
                ' still set.
                cmbProduct.SelectedValue = product_id
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub CargaDatos(ByVal ubicacion As String)

        Try

            ' With no origin selected, nothing is queried and the grid keeps its previous
            ' contents.
            If ubicacion = Nothing Then Exit Sub

            _select = "B.product_id As product_id, "
            ' Sums stock and units across every batch of a product at the location, giving one row
            ' per product.
            _select = _select & "(SELECT P.name FROM products_product P WHERE P.id = B.product_id) As name, (SELECT P.sn FROM products_product P WHERE P.id = B.product_id) As sn, SUM(BL.stock) As stock, SUM(BL.units) As units, "
            ' request_stock is the quantity already pending in requests for this product between
            ' the same two warehouses. coalesce turns "no requests" into 0 instead of NULL.
            _select += "coalesce((SELECT SUM(R.quantity_pending) FROM warehouse_requesttransfer R WHERE R.company_id = company_id AND R.product_id = B.product_id AND R.location_destination_id = " & cmbAlmacenDestino.SelectedValue & " AND R.location_origin_id = " & cmbAlmacenOrigen.SelectedValue & "),0) As request_stock, "

            _select = _select & "(SELECT P.measure_id FROM products_product P WHERE P.id = B.product_id) As measure_id, "
            _select = _select & "(SELECT M.symbol FROM products_product P LEFT JOIN config_measure M ON P.measure_id = M.id WHERE P.id = B.product_id) As measure"

            table = "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON BL.batch_id = B.id"

            where = LCwhereRapido("BL.location_id", ubicacion)

            ' Every non-aggregated expression in the SELECT is repeated here, because a grouped
            ' query needs each one in the GROUP BY.
            groupby = " GROUP BY B.product_id, (SELECT P.name FROM products_product P WHERE P.id = B.product_id), (SELECT P.sn FROM products_product P WHERE P.id = B.product_id), (SELECT P.measure_id FROM products_product P WHERE P.id = B.product_id), (SELECT M.symbol FROM products_product P LEFT JOIN config_measure M ON P.measure_id = M.id WHERE P.id = B.product_id)"
            order = "(SELECT P.name FROM products_product P WHERE P.id = B.product_id)"

            wherecompany = " AND company_id = " & My.Settings.Company
            DameTotalReg()

            dgvStock.DataSource = Nothing
            ' Clears the columns so the grid rebuilds them from the new table's schema when it is
            ' bound again.
            dgvStock.Columns.Clear()
            ds = New DataSet

            ' WHERE 1=1 lets each filter fragment start with " AND" whether or not the others are
            ' present. This first load has no OFFSET or LIMIT, so every row is fetched.
            sql = "SELECT " & _select & " FROM " & table & " WHERE 1=1 " & wherecompany & where & whereproduct & groupby & " ORDER BY " & order
            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)

            adapter.Fill(ds)
            UsrPaging1.NumReg = ds.Tables(0).Rows.Count

            UsrPaging1.ActualizaPaginas()
            ' Resets the pager to page 1 after each full reload.
            UsrPaging1.cmbPages.SelectedItem = 1

            dgvStock.DataSource = ds.Tables(0)


        Catch ex As Exception

        End Try

    End Sub

    Private Sub CargaRequest(ByVal ubicacion As String, ubicacion_destino As String)

        Try

            ' Both ids are needed because the request query filters on origin and destination
            ' together.
            If ubicacion = Nothing Or ubicacion_destino = Nothing Then Exit Sub

            ds2.Clear()

            _select2 = "id, product_id, date_in, "
            _select2 = _select2 & "(SELECT P.name FROM products_product P WHERE P.id = product_id) As name, "
            _select2 = _select2 & "quantity, quantity_pending, "
            _select2 = _select2 & "(SELECT M.symbol FROM config_measure M WHERE M.id = unit_of_measure_id) As measure, "
            _select2 = _select2 & "transfer_status, request_status, additional_info"

            table2 = "warehouse_requesttransfer"


            ' Unlike the stock query, this one ignores whereproduct, so choosing a product never
            ' narrows the request grid.
            where2 = " AND location_destination_id = " & ubicacion_destino & " AND location_origin_id = " & ubicacion

            order2 = "date_in DESC"

            wherecompany = " AND company_id = " & My.Settings.Company

            ' The same pattern as CargaDatos: the pager is first set from COUNT(*), then reset
            ' from the rows Fill actually returned.
            DameTotalReg2()

            ds2.Clear()

            sql = "SELECT " & _select2 & " FROM " & table2 & " WHERE 1=1 " & wherecompany & where2 & " ORDER BY " & order2
            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(ds2)

            UsrPaging2.NumReg = ds2.Tables(0).Rows.Count
            UsrPaging2.ActualizaPaginas()
            UsrPaging2.cmbPages.SelectedItem = 1

            dgvRequest.DataSource = ds2.Tables(0)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub DameTotalReg()

        Try

            dsTotal.Clear()

            ' Any failure here shows the message in a box, while most other methods in this form
            ' swallow exceptions silently.
            sql = "SELECT COUNT(*) As Count FROM " & table & " WHERE 1=1 " & where & whereproduct & wherecompany

            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(dsTotal)
            UsrPaging1.NumReg = dsTotal.Tables(0).Rows(0)("Count")
            UsrPaging1.ActualizaPaginas()


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub DameTotalReg2()

        Try

            dsTotal2.Clear()

            sql = "SELECT COUNT(*) As Count FROM " & table2 & " WHERE 1=1 " & where2 & wherecompany

            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(dsTotal2)
            UsrPaging2.NumReg = dsTotal2.Tables(0).Rows(0)("Count")
            UsrPaging2.ActualizaPaginas()


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub UsrPaging1__Change() Handles UsrPaging1._Change
        MuestraPagina()
        dgvStock.Focus()
    End Sub

    Private Sub UsrPaging2__Change() Handles UsrPaging2._Change
        MuestraPagina2()
        dgvRequest.Focus()
    End Sub

    Private Sub MuestraPagina()

        Try

            BloqueaPantalla(Me)

            ds.Clear()
            dgvStock.Refresh()

            ' The offset is page × size − size. For example, page 3 with 50 rows per page gives
            ' OFFSET 100 LIMIT 50, so rows 101 to 150 are shown.
            sql = "SELECT " & _select & " FROM " & table & " WHERE 1=1 " & where & wherecompany & whereproduct & groupby & " ORDER BY " & order & " OFFSET " & (UsrPaging1.cmbPages.SelectedItem * UsrPaging1.cmbPaginacion.SelectedItem) - UsrPaging1.cmbPaginacion.SelectedItem & " LIMIT " & UsrPaging1.cmbPaginacion.SelectedItem

            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(ds)

            dgvStock.Refresh()


        Catch ex As Exception

        Finally
            DesbloqueaPantalla(Me)
        End Try

    End Sub

    Private Sub MuestraPagina2()

        Try

            BloqueaPantalla(Me)

            ds2.Clear()
            dgvRequest.Refresh()

            ' The same page arithmetic for the request grid, applied to the last where2 and order2
            ' set by CargaRequest.
            sql = "SELECT " & _select2 & " FROM " & table2 & " WHERE 1=1 " & where2 & wherecompany & " ORDER BY " & order2 & " OFFSET " & (UsrPaging2.cmbPages.SelectedItem * UsrPaging2.cmbPaginacion.SelectedItem) - UsrPaging2.cmbPaginacion.SelectedItem & " LIMIT " & UsrPaging2.cmbPaginacion.SelectedItem

            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(ds2)

            dgvRequest.Refresh()


        Catch ex As Exception

        Finally
            DesbloqueaPantalla(Me)
        End Try

    End Sub

    Private Sub CargaProductos(ByVal ubicacion As String)

        Try

            ' Every full reload clears the product filter, which is why callers reset whereproduct
            ' before calling CargaDatos.
            whereproduct = ""
            on_charge = True


            Dim sql As String = ""
            Dim ds As New DataSet
            Dim adapter As New Odbc.OdbcDataAdapter

            ' Sets the same table, where and wherecompany values that CargaDatos uses, so the
            ' shared fields still describe the stock query when paging happens.
            table = "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON BL.batch_id = B.id"
            where = LCwhereRapido("BL.location_id", ubicacion)
            wherecompany = " AND company_id = " & My.Settings.Company
            sql = "SELECT DISTINCT B.product_id, (SELECT P.name FROM products_product P WHERE P.id = B.product_id) As name FROM " & table & " WHERE 1=1 " & where & wherecompany & " ORDER BY B.product_id"

            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(ds)

            If ds.Tables(0).Rows.Count > 0 Then

                Dim dr As DataRow
                dr = ds.Tables(0).NewRow
                ' A placeholder row with product_id 0. Filtra treats 0 as "no filter", and the
                ' key-press and focus handlers fall back to it when the text is empty.
                dr("product_id") = 0
                dr("name") = Traduce("selec_producto")
                ds.Tables(0).Rows.Add(dr)

                cmbProduct.DataSource = ds.Tables(0)
                cmbProduct.DisplayMember = "name"
                cmbProduct.ValueMember = "product_id"
                ' Selects the placeholder while on_charge is still True, so rebinding does not
                ' trigger Filtra.
                cmbProduct.SelectedValue = 0
                cmbProduct.Enabled = True
            Else
                cmbProduct.DataSource = Nothing
                ' An origin with no stock has nothing to filter, so the combo is unbound and
                ' disabled.
                cmbProduct.Enabled = False
            End If

        Catch ex As Exception

        Finally
            on_charge = False
        End Try

    End Sub

    Private Sub dgvStock_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvStock.CellClick

    End Sub

    Private Sub dgvStock_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvStock.CellFormatting

        Try
            If e.RowIndex = -1 Then Exit Sub
            ' Passes the table name so FormateadoCelda can format cells according to the query
            ' that fills this grid.
            FormateadoCelda(dgvStock, e, table)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub dgvStock_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvStock.DataBindingComplete
        Try
            FormatoColumnas(dgvStock)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvRequest_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvRequest.CellClick

        Try

            If e.RowIndex = -1 Or e.ColumnIndex = -1 Then Exit Sub
            ' Only the "del" column reacts. Clicks anywhere else in the request grid are ignored.
            If dgvRequest.Columns(e.ColumnIndex).Name = "del" Then

                ' The request is taken from the first selected row, not from e.RowIndex. Only
                ' requests with request_status 0 may be deleted; any other status shows the
                ' "no_posible" message.
                If dgvRequest.SelectedRows(0).Cells("request_status").Value <> 0 Then
                    Msj(Traduce("no_posible"), False, 6)
                Else
                    If MsgConfirma(Me, Traduce("confirma_elimina_traspaso_de"), Nothing, False) Then

                        DeleteRequestTransfer(dgvRequest.SelectedRows(0).Cells("id").Value)

                        ' After a deletion, request_stock and the request list are out of date, so
                        ' all three loads run again for the current origin.
                        whereproduct = ""
                        CargaDatos(cmbAlmacenOrigen.SelectedValue)
                        CargaRequest(cmbAlmacenOrigen.SelectedValue, cmbAlmacenDestino.SelectedValue)
                        CargaProductos(cmbAlmacenOrigen.SelectedValue)

                    End If

                End If


            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub dgvRequest_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvRequest.CellFormatting
        Try
            If e.RowIndex = -1 Then Exit Sub
            FormateadoCelda(dgvRequest, e, table2)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvRequest_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvRequest.DataBindingComplete
        Try
            FormatoColumnas(dgvRequest)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Filtra()

        Try
            ' 0 is the placeholder row added by CargaProductos. Any other id limits the stock grid
            ' to that product.
            If cmbProduct.SelectedValue = 0 Then
                whereproduct = ""
            Else
                whereproduct = " AND B.product_id = " & cmbProduct.SelectedValue
            End If

            ' CargaProductos is not called here, so the product list and the filter just chosen
            ' stay in place.
            CargaDatos(cmbAlmacenOrigen.SelectedValue)
            CargaRequest(cmbAlmacenOrigen.SelectedValue, cmbAlmacenDestino.SelectedValue)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub cmbProduct_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProduct.GotFocus
        Try
            cmbProduct.BackColor = ColorFocusTxt
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbProduct_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cmbProduct.KeyDown
        Try
            ' Pressing Enter on an empty combo goes back to the placeholder. That change of
            ' selection runs Filtra, which clears the filter and reloads everything.
            If e.KeyCode = Keys.Enter And cmbProduct.Text = "" Then
                cmbProduct.SelectedValue = 0
                whereproduct = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbProduct_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProduct.LostFocus
        Try

            ' Leaving the combo with empty text has the same effect as Enter on an empty combo.
            If cmbProduct.Text = "" Then
                cmbProduct.SelectedValue = 0
                whereproduct = ""
            End If
            cmbProduct.BackColor = ColorLostFocusTxt
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbProduct_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbProduct.SelectedIndexChanged
        ' Ignored while CargaProductos is rebinding, so the rebind does not start a second reload
        ' of the grids.
        If on_charge Then Exit Sub
        Filtra()
    End Sub

    Private Sub cmbAlmacenOrigen_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cmbAlmacenOrigen.SelectedValueChanged

        Try

            ' With no items there is no valid origin, so the three loads are skipped.
            If cmbAlmacenOrigen.Items.Count > 0 Then
                whereproduct = ""
                CargaDatos(cmbAlmacenOrigen.SelectedValue)
                CargaRequest(cmbAlmacenOrigen.SelectedValue, cmbAlmacenDestino.SelectedValue)
                CargaProductos(cmbAlmacenOrigen.SelectedValue)
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvStock_SelectionChanged(sender As Object, e As System.EventArgs) Handles dgvStock.SelectionChanged

        Try

            ' Acts only when exactly one stock row is selected. Selecting several rows leaves the
            ' quantity control as it was.
            If dgvStock.SelectedRows.Count = 1 Then
                UsrStockUnits1.Stock.BackColor = ColorLostFocusTxt
                ' Passes the row's product, stock, measure, units and sn values to
                ' UsrStockUnits1.CambiaTipo. Only the stock value is used by this form, so the
                ' units control is hidden right afterwards.
                UsrStockUnits1.CambiaTipo(dgvStock.SelectedRows(0).Cells("product_id").Value.ToString, dgvStock.SelectedRows(0).Cells("stock").Value, dgvStock.SelectedRows(0).Cells("measure_id").Value.ToString, dgvStock.SelectedRows(0).Cells("units").Value, dgvStock.SelectedRows(0).Cells("sn").Value, True)
                UsrStockUnits1.Units.Visible = False
                UsrStockUnits1.lblUnits.Visible = False

                ' Each maximum is set to the value just loaded, so the user can only lower the
                ' quantity. For example, a row with stock 40 allows a request of at most 40.
                UsrStockUnits1.Stock.Maximum = UsrStockUnits1.Stock.Value
                UsrStockUnits1.Units.Maximum = UsrStockUnits1.Units.Value

                ' A quantity of zero cannot be requested. This handler and
                ' UsrStockUnits1__ChangeStock both keep cmdAdd disabled whenever the quantity is
                ' 0.
                cmdAdd.Enabled = (UsrStockUnits1.Stock.Value <> 0)

            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub UsrStockUnits1__ChangeStock() Handles UsrStockUnits1._ChangeStock
        Try
            If UsrStockUnits1.Stock.Value = 0 Then
                cmdAdd.Enabled = False
            Else
                cmdAdd.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As System.EventArgs) Handles cmdAdd.Click

        Try


            ' Needs a selected stock row and a logged-in employee (Session.employee_id other than
            ' 0). Otherwise the click does nothing.
            If dgvStock.SelectedRows.Count > 0 And Session.employee_id <> 0 Then

                Dim product_id As String = dgvStock.SelectedRows(0).Cells("product_id").Value.ToString

                If MsgConfirma(Me, Traduce("confirma_peticion_traspaso_de") & DameDato("products_product", "name", "id", product_id, "", "") & "?", Nothing, False) Then

                    Dim measure_id As Integer

                    ' The product's own measure_id is used only when the unit-type combo is
                    ' enabled and set to something other than its first entry. In every other case
                    ' measure 1 is stored.
                    If UsrStockUnits1.cmbTipo.Enabled And UsrStockUnits1.cmbTipo.SelectedIndex <> 0 Then
                        measure_id = dgvStock.SelectedRows(0).Cells("measure_id").Value
                    Else
                        measure_id = 1
                    End If

                    ' The quantity comes from the capped stock control. Origin and destination
                    ' come from the two combos, so the request always targets the local warehouse.
                    InsertRequestTransfer(UsrStockUnits1.Stock.Value, cmbAlmacenOrigen.SelectedValue, cmbAlmacenDestino.SelectedValue, product_id, txtAdditionalInfo.Text, measure_id)
                    txtAdditionalInfo.Text = ""

                    ' The reload refreshes request_stock for the product, adds the new request to
                    ' the request grid and resets the product filter.
                    whereproduct = ""
                    CargaDatos(cmbAlmacenOrigen.SelectedValue)
                    CargaRequest(cmbAlmacenOrigen.SelectedValue, cmbAlmacenDestino.SelectedValue)
                    CargaProductos(cmbAlmacenOrigen.SelectedValue)

                End If


            End If


        Catch ex As Exception
        End Try

    End Sub

    Private Sub dgvRequest_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvRequest.CellContentClick

    End Sub

    Private Sub cmbAlmacenOrigen_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbAlmacenOrigen.SelectedIndexChanged

    End Sub

    Private Sub dgvStock_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvStock.CellContentClick

    End Sub

    Private Sub txtAdditionalInfo_GotFocus(sender As Object, e As System.EventArgs) Handles txtAdditionalInfo.GotFocus
        Try
            txtAdditionalInfo.BackColor = ColorFocusTxt
        Catch ex As Exception
        End Try

    End Sub

    Private Sub txtAdditionalInfo_LostFocus(sender As Object, e As System.EventArgs) Handles txtAdditionalInfo.LostFocus
        Try
            txtAdditionalInfo.BackColor = ColorLostFocusTxt
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lblStockUd_TextChanged(sender As System.Object, e As System.EventArgs) Handles lblStockUd.TextChanged
        ' Called again after every change to the label's text, including the one the Load handler
        ' makes.
        AjusteTamañoTexto(lblStockUd)
    End Sub

    Private Sub Label4_TextChanged(sender As System.Object, e As System.EventArgs) Handles Label4.TextChanged
        AjusteTamañoTexto(Label4)
    End Sub
End Class
