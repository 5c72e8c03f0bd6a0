' Shows the stock of one warehouse as a tree of its locations beside a paged product grid,
' searchable by typing or by a barcode scanner. Binding the warehouse combo builds the tree.
' Selecting a node runs CompruebaNodoSelect, which loads that location's product search table
' (CargaProductos) and then calls FiltraTexto, which turns the search text into the whereproduct
' clause and calls CargaDatos to query the grid. The fields datos, table, where, wherecompany,
' whereproduct, _select, groupby and order hold the last query built, and MuestraPagina,
' DameTotalReg and the cell handlers read them later, so a page request reuses whatever the last
' load set. Option Compare Text makes the string comparisons here case-insensitive, including the
' mode, form-name and image-key checks.
Option Compare Text

Public Class frmAlmacen
    Dim wh As Integer 'Almacen que nos pasan
    Dim dsAlmPrinc As DataSet = New DataSet 'Dataset de Almacenes 
    Dim dsAlm As DataSet = New DataSet 'Dataset del Almacen Actual
    ''' <summary>
    ''' The grid is bound to Tables(0) of this set. MuestraPagina clears and refills it in place,
    ''' and the expiration-date edit changes its rows directly, so the grid updates without being
    ''' rebound.
    ''' </summary>
    Dim ds As DataSet = New DataSet 'Dataset de Productos en Stock
    Dim dsTotal As DataSet = New DataSet 'Dataset de total registros para mostrar el paginador
    Dim adapter As New Odbc.OdbcDataAdapter
    Dim sql, _select, table, where As String
    Dim whereproduct As String = ""
    ''' <summary>
    ''' Reset in every mode of CargaProductos and CargaDatos. Traces mode prefixes the column with
    ''' TR because its joined tables each have a company_id.
    ''' </summary>
    Dim wherecompany As String = " AND company_id = " & My.Settings.Company
    Dim groupby As String = ""
    Dim order As String
    ''' <summary>
    ''' Chooses among three queries: StockTotal (one row per product), Stock (one row per batch in
    ''' the location) and Traces (movements into the location). The three buttons switch it, and
    ''' CompruebaNodoSelect forces StockTotal on external warehouse nodes.
    ''' </summary>
    Dim datos As String = "StockTotal"
    ''' <summary>
    ''' Stays True until the combo has been bound in Load. While it is set, FiltraTexto returns at
    ''' once and the typing timer keeps ticking without searching.
    ''' </summary>
    Dim EnCarga As Boolean = True
    ''' <summary>
    ''' True while CargaProductos rebuilds the search table; CargaDatos returns without querying
    ''' while it is set.
    ''' </summary>
    Dim on_charge As Boolean = True
    ''' <summary>
    ''' One row per product and GTIN pair for the products present in the current location, each
    ''' with an uppercase, unaccented busqueda column that bsProducts filters on.
    ''' </summary>
    Dim dsProducts As DataTable = New DataTable
    Dim bsProducts As BindingSource = New BindingSource
    ''' <summary>
    ''' Set by the scanner handler so the next TextChanged searches at once instead of waiting for
    ''' the typing timer; that same TextChanged clears it.
    ''' </summary>
    Dim BusquedaPistola As Boolean = False

    ''' <summary>
    ''' Replaced in AbrePistola by the shared clsSerial.instance, so the handler is attached to that
    ''' object rather than to this one.
    ''' </summary>
    Private WithEvents PISTOLA As New clsSerial

    ''' ************************************************************************************************ PISTOLA ******************************************************************************************************
    Private Sub AbrePistola()
        Try
            'Este comando resuelve un bug
            Control.CheckForIllegalCrossThreadCalls = False
            PISTOLA = clsSerial.instance
            ' The shared instance holds a reference to this form through the handler until
            ' CierraPistola removes it.
            AddHandler PISTOLA.DatosRecibidos, AddressOf PISTOLA_DatosRecibidos
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CierraPistola()
        Try
            RemoveHandler PISTOLA.DatosRecibidos, AddressOf PISTOLA_DatosRecibidos
        Catch ex As Exception
        End Try
    End Sub
    Private Sub PISTOLA_DatosRecibidos(ByVal datos As String)
        Try
            If Me.InvokeRequired Then
                ' Re-posts the same handler with the same text to the UI thread and returns; on
                ' that second run InvokeRequired is False.
                Me.BeginInvoke(New Action(Of String)(AddressOf PISTOLA_DatosRecibidos), datos)
                Return
            End If
            ' Scans are ignored while any of these four forms is open anywhere in the application;
            ' the forms are matched by Name.
            Dim countFrmActive As Integer = Application.OpenForms().Cast(Of Form).Where(Function(frmChild) frmChild.Name = ("frmVisualizador")).Count
            Dim countFrmActive2 As Integer = Application.OpenForms().Cast(Of Form).Where(Function(frmChild) frmChild.Name = ("frmSN")).Count
            Dim countFrmActive3 As Integer = Application.OpenForms().Cast(Of Form).Where(Function(frmChild) frmChild.Name = ("frmSelectorUnico")).Count
            Dim countFrmActive4 As Integer = Application.OpenForms().Cast(Of Form).Where(Function(frmChild) frmChild.Name = ("frmEntradaEscrita")).Count
            If (countFrmActive = 0 And countFrmActive2 = 0 And countFrmActive3 = 0 And countFrmActive4 = 0) Then
                BusquedaPistola = True 'Hacemos la búsqueda al evento del TextChanged
                ' Setting Text raises TextChanged, which sees the flag, searches and clears it,
                ' and then the search runs again below. If the scanned code equals the current
                ' text, no TextChanged fires, the explicit call is the only search, and the flag
                ' stays set until the next change.
                txtSearch.Text = datos
                FiltraTexto() 'Lanzamos la búsqueda
                ' Selecting the code lets the next typed character replace it.
                txtSearch.SelectAll()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' ************************************************************************************************ FIN PISTOLA ***************************************************************************************************

    Private Sub frmAlmacen_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The handler is removed first so that later scans do not reach a disposed form.
        CierraPistola()
        Me.Dispose()
    End Sub
    Private Sub frmAlmacen_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' Paired with DesbloqueaPantalla in Finally, so the screen is released even when a
            ' step throws.
            BloqueaPantalla(Me)
            cmdExpand.Text = " " & Traduce("expandir")
            cmdCollapse.Text = " " & Traduce("contraer")
            cmdStockTotal.Text = Traduce("stock")
            cmdStock.Text = Traduce("stock_por_lote")
            cmdTraces.Text = Traduce("trazas")
            dgvStock.DoubleBuffered(True)
            cmdStockTotal.BackColor = ColorFocusTxt

            bsLocationsShort.Filter = ""

            ' Binding the combo raises SelectedValueChanged, which builds the tree and selects its
            ' root while EnCarga is still True. FiltraTexto then returns early, so the grid stays
            ' empty until a node change, a mode button or a search runs it again.
            CargaComboAlmacenes()
            EnCarga = False

            AbrePistola()
        Catch ex As Exception

        Finally
            DesbloqueaPantalla(Me)
        End Try
    End Sub

    Private Sub CargaComboAlmacenes()
        Try

            'Rellenamos el DataSet con los almacenes
            dsAlmPrinc.Clear()
            ' Filtered to the configured warehouse id, so the combo holds at most that one row.
            sql = "SELECT * FROM warehouse_location WHERE company_id = " & My.Settings.Company & " AND type_of IN ('0') AND id = " & My.Settings.Warehouse & " ORDER BY id"

            Me.adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            Me.adapter.Fill(Me.dsAlmPrinc)

            ' Display and value members are set before DataSource, so the binding uses the right
            ' columns from its first SelectedValueChanged.
            cmbWH.DisplayMember = dsAlmPrinc.Tables(0).Columns("name").ColumnName
            cmbWH.ValueMember = dsAlmPrinc.Tables(0).Columns("id").ColumnName
            cmbWH.DataSource = dsAlmPrinc.Tables(0)

            cmbWH.SelectedValue = My.Settings.Warehouse

        Catch ex As Exception
            MsgConfirma(Me, ex.Message, Color.LightPink, True)
        End Try
    End Sub
    ''' <summary>
    ''' The parameter hides the field wh; the tree is built for the id passed in.
    ''' </summary>
    Private Sub CargaAlmacenes(ByVal wh As String)
        Try
            BloqueaPantalla(Me)

            'Vaciamos el contenido del treeview
            tv.Nodes.Clear()

            'Empty datagridview
            dgvStock.DataSource = Nothing
            're-filling data set to read correct linked values
            dsAlm = DameDataSet("warehouse_location", "*", "1", "1", LCwhereRapido("id", wh) & " AND type_of NOT IN ('8','9') AND active = true", "")

            'Creamos los nodos hijos 
            CrearNodosDelPadre(wh, Nothing)

            'AddExternalNodes
            AddExternalNodes()

            ' Associates a IComparer to the TreeView for sorting treenodes
            Me.tv.TreeViewNodeSorter = New NodeSorterTag

            'Nodo seleccionado
            For contTab As Integer = 0 To tv.Nodes.Count - 1
                ' Assigning SelectedNode raises AfterSelect, which loads products and the grid for
                ' the root warehouse.
                If tv.Nodes(contTab).Tag = wh Then tv.SelectedNode = tv.Nodes(contTab)
            Next

        Catch ex As Exception
        Finally
            DesbloqueaPantalla(Me)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the tree by recursion over dsAlm: the first call, with no parent node, takes the row
    ''' whose id is the warehouse, and each later call takes the rows whose father_id is the
    ''' parent's id. Because rows left out of dsAlm (inactive, or type 8 or 9) are never visited,
    ''' their whole subtree is hidden too. The father_id links must form a tree, since a row that
    ''' were its own ancestor would recurse without end.
    ''' </summary>
    Private Sub CrearNodosDelPadre(ByVal indicePadre As Integer, ByVal nodePadre As TreeNode)

        'Creamos el objeto DataView con el sector significado en el paràmetro de la funciòn
        Dim dv As DataView = New DataView(dsAlm.Tables(0))
        If nodePadre Is Nothing Then
            dv.RowFilter = dsAlm.Tables(0).Columns("id").ColumnName & " = " & indicePadre.ToString
        Else
            dv.RowFilter = dsAlm.Tables(0).Columns("father_id").ColumnName & " = " & indicePadre.ToString
        End If

        ' Sorts only within this call's rows; the final order comes from the node sorter set in
        ' CargaAlmacenes.
        dv.Sort = ("father_id")


        'Hacemos un bucle por la colecciòn
        For Each row As DataRowView In dv

            'Creamos el nodo "padre"
            Dim nodo As New TreeNode

            'Le pasamos el ID en el Tag, y el nombre, “limpio”, en el Text
            nodo.Tag = row("id").ToString
            nodo.Text = row("name").ToString.Trim
            ' The image key is the location type, plus B for return locations: type 3 with
            ' return_product True gives "3B". A warehouse root therefore has key "0" only when it
            ' is not a return location, which is what the "0" checks elsewhere test.
            nodo.ImageKey = row("type_of") & IIf(row("return_product") = True, "B", "")
            nodo.SelectedImageKey = row("type_of") & IIf(row("return_product") = True, "B", "")

            'Si es la llamada inicial de la funciòn, bien el nodo es un nodo principal
            If nodePadre Is Nothing Then
                'Lo añadimos como nodo padre
                tv.Nodes.Add(nodo)
            Else 'En caso contrario bien es un nodo hijo
                'Lo añadimos al nodo padre
                nodePadre.Nodes.Add(nodo)
            End If

            'Llamamos recursivamente a la funciòn, como se ha dicho, buscando los hijos del nodo actual
            CrearNodosDelPadre(Integer.Parse(row("id").ToString), nodo)
        Next

    End Sub

    'Añadimos nodos externos para sacar producto de zonas en las que no tenemos autorización para ver, como en el caso de material "caducado"
    Private Sub AddExternalNodes()
        Try
            ' Other active warehouses (type 0) besides the one in the combo are added as roots
            ' with no children, so their stock can be read without showing their inner locations.
            Dim dsWH As DataSet = DameDataSet("warehouse_location", "*", "1", "1", " AND type_of = '0' AND id <> " & cmbWH.SelectedValue & " AND active = true", "")
            Dim nodo As TreeNode

            ' If the query fails, the catch below leaves the tree with only the combo warehouse.
            If Not dsWH Is Nothing Then
                'Creamos el nodo "padre"
                For Each row As DataRow In dsWH.Tables(0).Rows
                    nodo = New TreeNode

                    'Le pasamos el ID en el Tag, y el nombre, “limpio”, en el Text
                    nodo.Tag = row("id").ToString
                    nodo.Text = row("name").ToString.Trim
                    nodo.ImageKey = row("type_of") & IIf(row("return_product") = True, "B", "")
                    nodo.SelectedImageKey = row("type_of") & IIf(row("return_product") = True, "B", "")

                    'Lo añadimos como nodo padre
                    tv.Nodes.Add(nodo)
                Next

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub tv_AfterCollapse(sender As Object, e As TreeViewEventArgs) Handles tv.AfterCollapse
        ' Expand and collapse report the node that changed, not the selected one, so a new
        ' argument is built around tv.SelectedNode before the load runs.
        CompruebaNodoSelect(sender, New TreeViewEventArgs(tv.SelectedNode))
    End Sub

    Private Sub tv_AfterExpand(sender As Object, e As TreeViewEventArgs) Handles tv.AfterExpand
        CompruebaNodoSelect(sender, New TreeViewEventArgs(tv.SelectedNode))
    End Sub

    Private Sub tv_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tv.AfterSelect
        CompruebaNodoSelect(sender, e)
    End Sub

    ''' <summary>
    ''' This runs on expand and collapse as well as on select, and it always loads for the selected
    ''' node, which the grid and the buttons also use.
    ''' </summary>
    Private Sub CompruebaNodoSelect(sender As Object, e As TreeViewEventArgs)
        Try
            BloqueaPantalla(Me)
            whereproduct = ""
            ' An external warehouse root may only be viewed in StockTotal mode: the batch and
            ' trace buttons are disabled and the mode is forced back with its button highlighted.
            ' The combo warehouse itself keeps all three modes.
            If e.Node.SelectedImageKey = "0" And e.Node.Tag <> cmbWH.SelectedValue Then
                cmdStock.Enabled = False
                cmdTraces.Enabled = False
                datos = "StockTotal"
                cmdStockTotal.BackColor = ColorFocusTxt
                cmdStock.BackColor = ColorLostFocusTxt
                cmdTraces.BackColor = ColorLostFocusTxt
            Else
                cmdStock.Enabled = True
                cmdTraces.Enabled = True
            End If

            lblNodoSel.Text = NameWareHouseComplete(e.Node.Tag)
            AjusteTamañoTexto(lblNodoSel)

            ' The header picture uses the same key as the node image, so an ImageList entry must
            ' exist for every type and B combination shown in the tree.
            pb1.Image = ImageList1.Images.Item(e.Node.SelectedImageKey)

            'Cargamos los productos de esa ubicación
            CargaProductos(e.Node.Tag)

            'Aplicamos el filtro de producto
            FiltraTexto()

        Catch ex As Exception

        Finally
            DesbloqueaPantalla(Me)
        End Try
    End Sub
    Private Sub CargaProductos(ByVal ubicacion As String)
        Try
            ' Clearing the product clause first means that a node or mode change starts with no
            ' product filter until FiltraTexto rebuilds it.
            whereproduct = ""
            on_charge = True
            Dim sql As String = ""
            Dim ds As DataSet = New DataSet
            Dim adapter As New Odbc.OdbcDataAdapter

            'Cargamos los productos que tenemos en la ubicación
            Select Case datos
                Case "StockTotal"
                    ' Stock and StockTotal read the same batch-location join; they differ only in
                    ' the columns CargaDatos selects.
                    table = "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON BL.batch_id = B.id"
                    where = LCwhereRapido("BL.location_id", ubicacion)
                    wherecompany = " AND company_id = " & My.Settings.Company
                Case "Stock"
                    table = "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON BL.batch_id = B.id"
                    where = LCwhereRapido("BL.location_id", ubicacion)
                    wherecompany = " AND company_id = " & My.Settings.Company
                Case "Traces"
                    table = "warehouse_trace TR LEFT JOIN warehouse_transaction T ON TR.transaction_id = T.id AND TR.company_id = T.company_id LEFT JOIN warehouse_batch B ON B.id = TR.batch_id AND B.company_id = TR.company_id"
                    where = LCwhereRapido("TR.destination_id", ubicacion)
                    wherecompany = " AND TR.company_id = " & My.Settings.Company
            End Select


            ' Lists each product present in the location once. For example, batches of products 12
            ' and 40 give two rows, which become the filter " AND P.id IN (12,40)" below.
            sql = "SELECT DISTINCT B.product_id, (SELECT P.name FROM products_product P WHERE P.id = B.product_id) As name FROM " & table & " WHERE 1=1 " & where & wherecompany & " ORDER BY B.product_id"

            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(ds)

            If Not ds.Tables Is Nothing Then

                Dim filtroProduct As String = ""
                For Each row As DataRow In ds.Tables(0).Rows
                    filtroProduct = filtroProduct & row("product_id").ToString & ","
                Next

                If filtroProduct <> "" Then
                    filtroProduct = " AND P.id IN (" & filtroProduct.Substring(0, filtroProduct.Length - 1) & ")"
                Else
                    ' With no products, 1=2 yields an empty search table, so any search text later
                    ' matches nothing and falls back to the batch clause.
                    filtroProduct = " AND 1=2"
                End If

                ' The full outer join yields one row per GTIN code, so a product with several
                ' codes appears several times. busqueda joins name, barcode, code and part number,
                ' uppercased and unaccented, for the LIKE filter in FiltraTexto.
                dsProducts = DameTabla("products_product P FULL OUTER JOIN products_gtincode C ON C.product_id = P.id", "*, UPPER(unaccent(coalesce(P.name,'') || ' ' || coalesce(P.code_bar,'') || ' ' || coalesce(C.code,'') || ' '  || coalesce(P.part_number,''))) as busqueda", "1", "1", filtroProduct, "", "", "")
                bsProducts.DataSource = dsProducts
            End If
        Catch ex As Exception
        Finally
            ' Cleared in Finally so that a failed load does not leave CargaDatos blocked for good.
            on_charge = False
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same distinct-product query as CargaProductos and leaves table, where and
    ''' wherecompany set for the current mode, but builds no search table and leaves bsProducts
    ''' unchanged.
    ''' </summary>
    Private Sub CargaProductos2(ByVal ubicacion As String)
        Try
            whereproduct = ""
            on_charge = True
            Dim sql As String = ""
            Dim ds As DataSet = New DataSet
            Dim adapter As New Odbc.OdbcDataAdapter

            'Cargamos los productos que tenemos en la ubicación
            Select Case datos
                Case "StockTotal"
                    table = "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON BL.batch_id = B.id"
                    where = LCwhereRapido("BL.location_id", ubicacion)
                    wherecompany = " AND company_id = " & My.Settings.Company
                Case "Stock"
                    table = "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON BL.batch_id = B.id"
                    where = LCwhereRapido("BL.location_id", ubicacion)
                    wherecompany = " AND company_id = " & My.Settings.Company
                Case "Traces"
                    table = "warehouse_trace TR LEFT JOIN warehouse_transaction T ON TR.transaction_id = T.id AND TR.company_id = T.company_id LEFT JOIN warehouse_batch B ON B.id = TR.batch_id AND B.company_id = TR.company_id"
                    where = LCwhereRapido("TR.destination_id", ubicacion)
                    wherecompany = " AND TR.company_id = " & My.Settings.Company
            End Select


            sql = "SELECT DISTINCT B.product_id, (SELECT P.name FROM products_product P WHERE P.id = B.product_id) As name FROM " & table & " WHERE 1=1 " & where & wherecompany & " ORDER BY B.product_id"

            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(ds)
        Catch ex As Exception
        Finally
            on_charge = False
        End Try
    End Sub
    Private Sub CargaDatos(ByVal ubicacion As String)
        ' Skips the load while CargaProductos is rebuilding the search table.
        If on_charge = True Then Exit Sub
        Try
            Cursor.Current = Cursors.WaitCursor
            BloqueaPantalla(Me)

            Select Case datos
                Case "StockTotal"
                    _select = "B.product_id As product_id, "
                    _select += "(SELECT C.code FROM products_gtincode C WHERE C.product_id = B.product_id AND C.main = true LIMIT 1) As code, "
                    _select += "(SELECT P.name FROM products_product P WHERE P.id = B.product_id) As name, SUM(BL.stock) As stock, SUM(BL.units) As units, " _
                    + "(SELECT M.symbol FROM config_measure M WHERE M.id = (SELECT P.measure_id FROM products_product P WHERE P.id = B.product_id)) As measure"
                    ' On a warehouse root node, the select adds the quantity still pending in
                    ' transfer requests from this location to the combo warehouse for each
                    ' product.
                    If tv.SelectedNode.SelectedImageKey = "0" Then
                        _select += ", (SELECT SUM(R.quantity_pending) FROM warehouse_requesttransfer R WHERE R.company_id = " & My.Settings.Company & " AND R.product_id = B.product_id AND R.location_destination_id = " & cmbWH.SelectedValue & " AND R.location_origin_id = " & ubicacion & ") As request_stock"
                    End If
                    table = "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON BL.batch_id = B.id"
                    where = LCwhereRapido("BL.location_id", ubicacion)
                    ' The grouping matches the sums above, giving one row per product.
                    groupby = " GROUP BY B.product_id, (SELECT P.name FROM products_product P WHERE P.id = B.product_id)"
                    order = "(SELECT P.name FROM products_product P WHERE P.id = B.product_id)"
                    wherecompany = " AND company_id = " & My.Settings.Company
                Case "Stock"
                    ' The columns location, num_sn, expires, sn_oculto and trading_offer are read
                    ' by the double-click edit and the star painting below.
                    _select = "(SELECT P.name FROM products_product P WHERE P.id = B.product_id) As name, BL.batch_id, B.batch, BL.location_id, '' as location, BL.stock, BL.units, B.expiration_date, B.batch_supplier"
                    _select &= ", (SELECT COUNT(*) FROM warehouse_batchserialnumber SN WHERE SN.batch_id = BL.batch_id AND SN.location_id = BL.location_id) As num_sn"
                    _select &= ", (SELECT P.expires FROM products_product P WHERE P.id = B.product_id) As expires"
                    _select &= ", (SELECT P.sn FROM products_product P WHERE P.id = B.product_id) As sn_oculto"
                    _select &= ", B.trading_offer"
                    table = "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON BL.batch_id = B.id"
                    where = LCwhereRapido("BL.location_id", ubicacion)
                    groupby = ""
                    order = "B.date"
                    wherecompany = " AND company_id = " & My.Settings.Company
                Case "Traces"
                    ' type_of2 is selected empty next to the raw type_of_oculto, and MuestraPagina
                    ' passes both names to ReemplazaValorDataSet.
                    _select = "TR.id, T.type_of As type_of_oculto, '' as type_of2, TR.date, TR.source_id, TR.destination_id, (SELECT P.name FROM products_product P WHERE P.id = B.product_id) As name, TR.stock, TR.units, B.batch"
                    _select &= ", (SELECT COUNT(*) FROM warehouse_traceserialnumber SN WHERE SN.trace_id = TR.id) As num_sn"
                    _select &= ", (SELECT P.sn FROM warehouse_trace T LEFT JOIN warehouse_batch B ON T.batch_id = B.id AND T.company_id = B.company_id LEFT JOIN products_product P ON B.product_id = P.id AND P.company_id = B.company_id WHERE T.id = TR.id) As sn_oculto"
                    _select &= ", coalesce((SELECT S.corporate_name FROM suppliers_supplier S WHERE S.id = T.supplier_id),'-') As supplier"
                    _select &= ", coalesce((SELECT C.corporate_name FROM customers_customer C WHERE C.id = T.customer_id),'-') As customer"
                    _select &= ", T.close as transaction_closed"
                    table = "warehouse_trace TR LEFT JOIN warehouse_transaction T ON TR.transaction_id = T.id AND TR.company_id = T.company_id LEFT JOIN warehouse_batch B ON B.id = TR.batch_id AND B.company_id = TR.company_id"
                    where = LCwhereRapido("TR.destination_id", ubicacion)
                    groupby = ""
                    order = "TR.date"
                    wherecompany = " AND TR.company_id = " & My.Settings.Company
            End Select

            'Calculate total for paginator
            DameTotalReg()

            'Eliminamos los datos y las columnas del grid
            ' Sin autoajuste mientras se quitan las columnas: Mono formatea las celdas que quedan en
            ' cada columna quitada, cuando las ocultas de las que dependen ya no están.
            dgvStock.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            ' Unbinding and clearing the columns removes the columns from the previous mode before
            ' the new query is bound.
            dgvStock.DataSource = Nothing
            dgvStock.Columns.Clear()

            ' On an external warehouse in StockTotal mode, a Solicitud button column is added
            ' before binding so that it comes first, followed by the generated data columns.
            If datos = "StockTotal" And tv.SelectedNode.SelectedImageKey = "0" And tv.SelectedNode.Tag <> cmbWH.SelectedValue Then
                Dim btnCol As DataGridViewButtonColumn = New DataGridViewButtonColumn
                btnCol.Name = "sol"
                btnCol.HeaderText = Traduce("solicitud")
                btnCol.FlatStyle = FlatStyle.Flat
                btnCol.Text = "Solicitud"
                ' Every cell in the column shows the column Text rather than a bound value.
                btnCol.UseColumnTextForButtonValue = True
                dgvStock.Columns.Add(btnCol)
            End If

            'Creamos el objeto con la consulta
            ds = New DataSet

            ' The full unpaged result is read here so that the grid and the row count share the
            ' same query.
            sql = "SELECT " & _select & " FROM " & table & " WHERE 1=1 " & wherecompany & where & whereproduct & groupby & " ORDER BY " & order

            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(ds)

            ' The row count of the fetched result replaces the COUNT(*) set by DameTotalReg. In
            ' StockTotal mode these differ, because the count is taken before grouping.
            UsrPaging1.NumReg = ds.Tables(0).Rows.Count()
            UsrPaging1.ActualizaPaginas()
            UsrPaging1.cmbPages.SelectedItem = 1

            ' Autosizing is turned back on only after the new table is bound.
            dgvStock.DataSource = ds.Tables(0)
            dgvStock.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        Catch ex As Exception

        Finally
            DesbloqueaPantalla(Me)
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Reuses the shared table, where, whereproduct and wherecompany without groupby, so it counts
    ''' batch-location or trace rows rather than grouped products.
    ''' </summary>
    Private Sub DameTotalReg()
        Try
            'Obligamos a limpiar el dataset, por si las moscas.
            dsTotal.Clear()

            'Obtenemos el total de registros
            sql = "SELECT COUNT(*) As Count FROM " & table & " WHERE 1=1 " & where & whereproduct & wherecompany

            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(dsTotal)

            ' A failure shows its message and leaves the previous page count in place.
            UsrPaging1.NumReg = CInt(dsTotal.Tables(0).Rows(0)("Count"))
            UsrPaging1.ActualizaPaginas()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub UsrPaging1__Change() Handles UsrPaging1._Change
        MuestraPagina()
        dgvStock.Focus()
    End Sub
    Private Sub MuestraPagina()

        Try
            BloqueaPantalla(Me)
            ds.Clear()
            dgvStock.Refresh()

            ' For page 3 at 50 rows per page, this gives OFFSET 3*50-50 = 100 LIMIT 50, which is
            ' rows 101 to 150. The rows are filled into the same ds the grid is bound to, after
            ' the Clear above.
            sql = "SELECT " & _select & " FROM " & table & " WHERE 1=1 " & where & wherecompany & whereproduct & groupby & " ORDER BY " & order & " OFFSET " & ((UsrPaging1.cmbPages.SelectedItem * UsrPaging1.cmbPaginacion.SelectedItem) - UsrPaging1.cmbPaginacion.SelectedItem) & " LIMIT " & UsrPaging1.cmbPaginacion.SelectedItem
            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(ds)

            ' In modes other than Traces, the set has neither column.
            ReemplazaValorDataSet(ds, "type_of_oculto", "type_of2", listTipoTransaccion)

            dgvStock.Refresh()

        Catch ex As Exception

        Finally
            DesbloqueaPantalla(Me)
        End Try

    End Sub

    Private Sub dgvStock_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvStock.CellClick
        Try
            ' Clicks on the header row or the row-header column give an index of -1 and are
            ' ignored.
            If e.RowIndex = -1 Or e.ColumnIndex = -1 Then Exit Sub

            If dgvStock.Columns.Item(e.ColumnIndex).Name = "sol" Then
                ' Passes the selected node's id and the product_id of the first selected row; only
                ' StockTotal mode selects product_id, and only it has the button column.
                frmMain.CargaRequestTransfer(tv.SelectedNode.Tag, dgvStock.SelectedRows(0).Cells("product_id").Value.ToString)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvStock_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvStock.CellDoubleClick
        Try
            If e.RowIndex = -1 Or e.ColumnIndex = -1 Then Exit Sub
            If dgvStock.SelectedRows.Count > 0 And e.RowIndex <> -1 Then

                'Comprobamos si el usuario está autorizado para ver la columna
                CompruebaCeldaVisualizador(Me, table, e.ColumnIndex, dgvStock)

                ' The date can be edited only in Stock mode, which has the expiration_date column,
                ' and only for products whose expires flag is non-zero.
                If dgvStock.Columns.Item(e.ColumnIndex).Name = "expiration_date" AndAlso dgvStock.SelectedRows(0).Cells("expires").Value <> 0 Then
                    ' A batch with no date opens the picker at today's date.
                    Dim fecha As DateTime = IIf(IsDBNull(dgvStock.SelectedRows(0).Cells("expiration_date").Value), Now(), dgvStock.SelectedRows(0).Cells("expiration_date").Value)
                    Dim fecha_retorno As DateTime = SelFecha(Me, "SELECCIÓN DE FECHA DE CADUCIDAD", fecha, New Date(1900, 1, 1))
                    ' The zero date means the picker was closed without choosing a date, so
                    ' nothing is saved.
                    If fecha_retorno <> #12:00:00 AM# Then
                        ChangeExpirationDate(dgvStock.SelectedRows(0).Cells("batch_id").Value, fecha_retorno)
                        For Each row As DataRow In ds.Tables(0).Rows
                            ' Every loaded row of the same batch gets the new date, so the grid
                            ' shows it without a new query.
                            If row("batch_id") = dgvStock.SelectedRows(0).Cells("batch_id").Value Then
                                row("expiration_date") = fecha_retorno
                            End If
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub dgvStock_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvStock.CellFormatting
        Try
            If e.RowIndex = -1 Then Exit Sub
            ' Receives the current table text, so it can format cells differently for each mode's
            ' query.
            FormateadoCelda(dgvStock, e, table)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub dgvStock_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvStock.DataBindingComplete
        Try
            ' Runs after every bind, including the rebinds in CargaDatos.
            FormatoColumnas(dgvStock)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdStock_Click(sender As Object, e As EventArgs) Handles cmdStock.Click
        Try
            datos = "Stock"
            cmdStockTotal.BackColor = ColorLostFocusTxt
            cmdStock.BackColor = ColorFocusTxt
            cmdTraces.BackColor = ColorLostFocusTxt
            ' With an empty tree there is no selected node to load.
            If tv.Nodes.Count > 0 Then
                CargaProductos(tv.SelectedNode.Tag)
                FiltraTexto()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub cmdTraces_Click(sender As Object, e As EventArgs) Handles cmdTraces.Click
        Try
            datos = "Traces"
            cmdStockTotal.BackColor = ColorLostFocusTxt
            cmdStock.BackColor = ColorLostFocusTxt
            cmdTraces.BackColor = ColorFocusTxt
            If tv.Nodes.Count > 0 Then
                CargaProductos(tv.SelectedNode.Tag)
                FiltraTexto()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdStockTotal_Click(sender As Object, e As EventArgs) Handles cmdStockTotal.Click
        Try
            datos = "StockTotal"
            cmdStockTotal.BackColor = ColorFocusTxt
            cmdStock.BackColor = ColorLostFocusTxt
            cmdTraces.BackColor = ColorLostFocusTxt
            If tv.Nodes.Count > 0 Then
                CargaProductos(tv.SelectedNode.Tag)
                FiltraTexto()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbWH_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbWH.SelectedValueChanged
        Try
            Loading("Desplegando ubicaciones de almacén...")
            CargaAlmacenes(cmbWH.SelectedValue)
            UpdateLoading(100, "")
        Catch ex As Exception
        Finally
            Unloading()
        End Try
    End Sub
    Private Sub dgvStock_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvStock.CellContentClick

    End Sub

    Private Sub cmdExpand_Click(sender As Object, e As EventArgs) Handles cmdExpand.Click
        tv.ExpandAll()
    End Sub

    Private Sub cmdCollapse_Click(sender As Object, e As EventArgs) Handles cmdCollapse.Click
        tv.CollapseAll()
    End Sub

    Private Sub tmrTyping_Tick(sender As Object, e As EventArgs) Handles tmrTyping.Tick
        ' While loading, the timer is left running, so the search fires on the first tick after
        ' loading ends.
        If Not EnCarga Then
            tmrTyping.Stop()
            FiltraTexto()
        End If
    End Sub
    Private Sub FiltraTexto()
        ' This guard is what keeps the combo binding in Load from querying the grid.
        If EnCarga Then Exit Sub
        Try
            If txtSearch.Text = "" Then
                whereproduct = ""
            Else
                ' The filter stays on bsProducts after the box is cleared; the empty branch only
                ' resets whereproduct.
                bsProducts.Filter = "busqueda LIKE '%" & txtSearch.Text.ToUpper.Replace("'", "''") & "%'"
                Dim ids As String = ""
                For Each row As DataRowView In bsProducts.List
                    ' Products with several GTIN codes appear more than once, so an id can repeat
                    ' in the IN list.
                    ids += row("id") & ","
                Next
                If ids <> "" Then
                    ' The clause is left open for the batch test below. For example, matches 5 and
                    ' 9 in StockTotal give " AND (B.product_id IN (5,9))". With no match, " AND
                    ' (1=2" remains, so only a batch-number match can return rows.
                    whereproduct = " AND (B.product_id IN (" & ids.Substring(0, ids.Length - 1) & ")"
                Else
                    whereproduct = " AND (1=2"
                End If
                If datos = "Stock" Or datos = "Traces" Then
                    ' In modes that list batches, an exact batch number also matches, and the
                    ' parenthesis keeps the OR inside the other AND conditions.
                    whereproduct &= " OR B.batch = '" & txtSearch.Text.Replace("'", "''") & "')"
                Else
                    whereproduct &= ")"
                End If
            End If
            ' Always reloads the grid, including when the box is empty, so the unfiltered list
            ' returns.
            CargaDatos(tv.SelectedNode.Tag)
        Catch ex As Exception
        Finally
            ' Restores the normal colours that TextChanged greyed out to show a pending search.
            txtSearch.ForeColor = SystemColors.WindowText
            txtSearch.BackColor = SystemColors.Window
            txtSearch.Focus()
        End Try
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        txtSearch.ForeColor = Color.Gray
        txtSearch.BackColor = Color.MistyRose
        ' A scanned code searches at once; the flag is toggled off so that later typing goes back
        ' through the timer.
        If BusquedaPistola Then
            FiltraTexto()
            BusquedaPistola = Not BusquedaPistola
        Else
            ' Restarting the timer on each keystroke delays the search until typing pauses for one
            ' interval.
            tmrTyping.Stop()
            tmrTyping.Start()
        End If
    End Sub

    Private Sub cmdExportaExcel_Click(sender As Object, e As EventArgs) Handles cmdExportaExcel.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Exports whatever the grid holds at the time, which is the current page.
            GridAExcel(dgvStock, "", False)
            Cursor.Current = Cursors.Default
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvStock_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvStock.CellPainting
        Try
            If Not e.RowIndex >= 0 Then Exit Sub
            Select Case dgvStock.Columns(e.ColumnIndex).Name
                Case "trading_offer"
                    ' Offer rows are first painted normally, then given a star inset 4 pixels from
                    ' the cell's top-left corner, and Handled stops the default painting from
                    ' drawing over it.
                    If e.Value Then
                        e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                        ' Each read of My.Resources.star creates a new bitmap, so it is disposed
                        ' after each cell has been drawn.
                        Dim img As System.Drawing.Bitmap = My.Resources.star
                        e.Graphics.DrawImage(img, e.CellBounds.Left + 4, e.CellBounds.Top + 4, img.Width, img.Height)
                        img.Dispose()
                        e.Handled = True
                    End If
            End Select

        Catch ex As Exception
        End Try
    End Sub
End Class
