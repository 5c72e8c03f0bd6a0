Option Compare Text

Public Class frmMain
    ''' <summary>
    ''' Counts tmrMsj ticks since the status message was shown. The message is cleared once tmr
    ''' reaches tmr_max, so with 6 and tmr starting at 0 it lasts six ticks.
    ''' </summary>
    Public tmr As Integer = 0
    Public tmr_max As Integer = 6

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = Application.ProductName
            Me.Icon = icono
            ' The remote database is always connected, and the local one only in TPV mode. Because
            ' the Catch below is empty, a failure in any step skips the remaining ones without a
            ' message, but the form still opens.
            ConectarDBR()
            If ModoTrabajo = clsTipos.ModosTrabajo.TPV Then ConectarDBL()
            PreparaBotones()
            EstadoConexion()
            EstadoSesion()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Login opens modally only after the main window is visible, with the main window as
        ' owner.
        frmLogin.ShowDialog(Me)
    End Sub

    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Both connections are closed on exit, including the local one, which is opened only in
        ' TPV mode.
        DesconectarDBR()
        DesconectarDBL()
    End Sub

    ''' <summary>
    ''' Pone los textos y atajos del menú y muestra solo las entradas del modo de trabajo.
    ''' </summary>
    Public Sub PreparaBotones()
        Try
            ' Every text, visibility and shortcut below depends on this flag: warehouse mode
            ' versus point-of-sale mode.
            Dim almacen As Boolean = (ModoTrabajo = clsTipos.ModosTrabajo.Almacen)
            SesionToolStripMenuItem.Text = Traduce("btnSESION")
            EntradaAlmacénToolStripMenuItem.Text = Traduce("btnEntrada")
            SalidaAlmacénToolStripMenuItem.Text = Traduce("btnSalida")
            MovimientoAlmacénToolStripMenuItem.Text = Traduce("btnMovimiento")
            RegularizaToolStripMenuItem.Text = Traduce("btnRegulariza")
            ConsultaToolStripMenuItem.Text = Traduce("btnConsulta")
            ' In warehouse mode with an open session, the transfers item gets a second line. It
            ' shows the count from NumRequestReceivedPending for this warehouse.
            If almacen And Session.Session Then
                TraspasosToolStripMenuItem.Text = Traduce("btnTraspasos") & vbCrLf & Traduce("nuevorecibido") & NumRequestReceivedPending(My.Settings.Warehouse)
            Else
                TraspasosToolStripMenuItem.Text = Traduce("btnTraspasos")
            End If
            LogisticaToolStripMenuItem.Text = Traduce("btnLogistica")
            ToolsMenu.Text = Traduce("btnConfiguracion")
            ToolsMenuTPV.Text = Traduce("btnConfiguracion")
            TPVToolStripMenuItem1.Text = Traduce("btn_punto_de_venta")
            ClientesToolStripMenuItem1.Text = Traduce("btnClientes")
            CERRARToolStripMenuItem1.Text = Traduce("cerrar")
            ' Warehouse entries show only in warehouse mode and point-of-sale entries only in the
            ' other mode, so exactly one of the two sets is visible.
            For Each item As ToolStripMenuItem In New ToolStripMenuItem() {EntradaAlmacénToolStripMenuItem, SalidaAlmacénToolStripMenuItem, MovimientoAlmacénToolStripMenuItem, RegularizaToolStripMenuItem, ConsultaToolStripMenuItem, TraspasosToolStripMenuItem, LogisticaToolStripMenuItem, ToolsMenu}
                item.Visible = almacen
            Next
            For Each item As ToolStripMenuItem In New ToolStripMenuItem() {TPVToolStripMenuItem1, ClientesToolStripMenuItem1, ToolsMenuTPV}
                item.Visible = Not almacen
            Next
            ' Cada modo da las teclas solo a sus entradas: las ocultas también las tomarían.
            SesionToolStripMenuItem.ShortcutKeys = Keys.F1
            ' F1 always opens the session. F2 and F3 belong to entry and exit in warehouse mode,
            ' and to point of sale and customers otherwise. F4 and F5 are bound only in warehouse
            ' mode.
            EntradaAlmacénToolStripMenuItem.ShortcutKeys = If(almacen, Keys.F2, Keys.None)
            SalidaAlmacénToolStripMenuItem.ShortcutKeys = If(almacen, Keys.F3, Keys.None)
            MovimientoAlmacénToolStripMenuItem.ShortcutKeys = If(almacen, Keys.F4, Keys.None)
            ConsultaToolStripMenuItem.ShortcutKeys = If(almacen, Keys.F5, Keys.None)
            TPVToolStripMenuItem1.ShortcutKeys = If(almacen, Keys.None, Keys.F2)
            ClientesToolStripMenuItem1.ShortcutKeys = If(almacen, Keys.None, Keys.F3)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Quita los atajos del menú mientras una ventana como el login tiene el teclado.
    ''' </summary>
    Public Sub AnulaShortCuts()
        ' Clears the keys of every item in MenuStrip.Items. PreparaBotones is the method that
        ' assigns them again.
        For Each item As ToolStripMenuItem In MenuStrip.Items
            item.ShortcutKeys = Keys.None
        Next
    End Sub

    Private Sub tmrMsj_Tick(sender As Object, e As EventArgs) Handles tmrMsj.Tick
        ' The timer stops itself at the limit and resets the label's text, image and colour. It
        ' stays stopped until something enables it again.
        tmr += 1
        If tmr >= tmr_max Then
            tmrMsj.Enabled = False
            Msjs.Text = ""
            Msjs.Image = Nothing
            Msjs.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub SesionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SesionToolStripMenuItem.Click
        frmLogin.ShowDialog(Me)
    End Sub

    Private Sub ConsultaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConsultaToolStripMenuItem.Click
        AbreMDI(frmAlmacen, Me)
    End Sub

    Private Sub ClientesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ClientesToolStripMenuItem1.Click
        AbreMDI(frmClientes, Me)
    End Sub

    Private Sub TraspasosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TraspasosToolStripMenuItem.Click
        ' SelectorOpciones returns the chosen index as a string: "0" for received requests and "1"
        ' for sent ones. Any other value opens nothing.
        Select Case SelectorOpciones(Me, New String() {Traduce("selec_solicitudes_recibidas"), Traduce("selec_solicitudes_emitidas")}, Traduce("btnTraspasos"))
            Case "0"
                AbreMDI(frmRequest, Me)
            Case "1"
                AbreMDI(frmRequestTransfer, Me)
        End Select
    End Sub

    ''' <summary>
    ''' Abre la petición de traspaso con el almacén de origen y el producto ya elegidos (frmAlmacen).
    ''' </summary>
    Public Sub CargaRequestTransfer(location As String, product_id As String)
        ' The form is opened through AbreMDI before its selections are made. The origin warehouse
        ' is then chosen before the product.
        AbreMDI(frmRequestTransfer, Me)
        frmRequestTransfer.SeleccionAlmacenOrigen(location)
        frmRequestTransfer.SeleccionProducto(product_id)
    End Sub

    Private Sub ToolsMenu_Click(sender As Object, e As EventArgs) Handles ToolsMenu.Click, ToolsMenuTPV.Click
        AbreMDI(frmConfig, Me)
    End Sub

    Private Sub TPVToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles TPVToolStripMenuItem1.Click
        AbreMDI(frmTPV, Me)
    End Sub

    Private Sub LogisticaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LogisticaToolStripMenuItem.Click
        ' Salidas cerradas cuyo envío no ha salido aún (sin logística, pendiente, por aprobar o lista).
        Dim table As String = "warehouse_transaction T LEFT JOIN logistics_ordertracking OT ON OT.transaction_id = T.id"
        Dim _select As String = "T.id, T.reference, T.date_close As date, "
        ' destino_envio takes the first ship-to name found through the transaction's traces and
        ' their sale order lines, limited to one row.
        _select &= "(SELECT S.name FROM sales_saleordersend S JOIN sales_saleorderline SOL ON SOL.sale_order_id = S.sale_order_id JOIN warehouse_trace TR ON TR.sale_order_line_id = SOL.id WHERE TR.transaction_id = T.id LIMIT 1) As destino_envio, "
        _select &= "OT.shipping_date, (SELECT SH.name FROM logistics_shipper SH WHERE SH.id = OT.shipper_id) As shipper, OT.incoterm, coalesce(OT.status,'') As logistica_status"
        ' Lists only closed exits (type_of 1) of this company whose tracking is missing or not in
        ' status '3'. The LEFT JOIN keeps transactions with no tracking, and coalesce turns their
        ' status into ''.
        Dim where As String = " AND T.company_id = " & My.Settings.Company & " AND T.type_of = 1 AND T.close = true AND coalesce(OT.status,'') <> '3'"
        Dim transaction_id As String = SelectorUnico(table, "id", "T.reference", where, "T.id DESC", Traduce("selec_envio"), _select, clsTipos.TiposNuevo.NewLogisticOUT)
        ' From the menu, a single transaction is processed, with multiple False and "''" as the
        ' filter.
        If transaction_id <> "" Then ProcesaTransactionLogistica("''", transaction_id, False)
    End Sub

    ''' <summary>
    ''' Deja en transactions_logistic (ya rellena por frmTransaction con las recién cerradas) solo
    ''' las que tienen dirección de envío y las muestra en la barra de estado por su nombre.
    ''' </summary>
    Public Sub CargaTransactionsLogistic()
        Dim nombres As New List(Of String)
        ' Loops over a copy made with ToArray, because entries without a ship-to address are
        ' removed from the list inside the loop.
        For Each id As String In transactions_logistic.ToArray
            If EnvioTransactionLogistic(id) Is Nothing Then
                transactions_logistic.Remove(id)
            Else
                nombres.Add(NombreTransactionLogistic(id))
            End If
        Next
        ' Names are joined with ", ". When no transaction is left, the message holds only the
        ' translated prefix.
        Msj(Traduce("envios_por_preparar") & Join(nombres.ToArray, ", "), True, 20)
    End Sub

    ''' <summary>
    ''' Abre la pantalla de logística de una transacción cerrada, creando antes su seguimiento
    ''' (NewLogistic) si no lo tiene. Con multiple, al cerrarla sigue con la siguiente de
    ''' transactions_logistic. filter es el literal SQL de manipulación con que se cierran sus
    ''' cargas (CierraCargo); "''" la deja vacía.
    ''' </summary>
    Public Sub ProcesaTransactionLogistica(filter As String, transaction_id As String, multiple As Boolean)
        Dim order_tracking As String = OrderTrackingLogistica(transaction_id)
        ' An empty tracking id means none existed and none could be created. The form is then
        ' skipped, but the multiple chain still goes on.
        If order_tracking <> "" Then
            Using frm As New frmLogistica
                frm.order_tracking_id = order_tracking
                frm.filter = filter
                frm.ShowDialog(Me)
            End Using
        End If
        If multiple Then
            ' The next transaction is the one after this id in transactions_logistic, and each
            ' recursive call handles one more. Starting at 8 in [5,8,9] opens 8, then 9, then
            ' stops. An id missing from the list (IndexOf -1) stops at once.
            Dim i As Integer = transactions_logistic.IndexOf(transaction_id)
            If i >= 0 And i < transactions_logistic.Count - 1 Then ProcesaTransactionLogistica(filter, transactions_logistic.Item(i + 1), True)
        End If
    End Sub

    ''' <summary>
    ''' Id del seguimiento de la transacción; si no lo tiene lo crea con el almacén como origen y la
    ''' dirección de envío del pedido de venta como destino. "" si no se ha podido.
    ''' </summary>
    Public Function OrderTrackingLogistica(transaction_id As String) As String
        Dim order_tracking As String = DameDato("logistics_ordertracking", "id", "transaction_id", transaction_id)
        ' An existing tracking is reused. An empty result from DameDato means there is none yet.
        If order_tracking <> "" Then Return order_tracking
        Dim destino As DataRow = EnvioTransactionLogistic(transaction_id)
        Dim origen As DataSet = DameDataSet("warehouse_location", "*, id As location_id", "id", My.Settings.Warehouse.ToString)
        ' Without a ship-to row or a warehouse row, nothing is created, the user is told, and ""
        ' is returned.
        If destino Is Nothing Or origen Is Nothing Then
            MsgConfirma(Me, Traduce("sin_direccion_envio"), Nothing, True)
            Return ""
        End If
        ' The new tracking takes the warehouse row as origin, with its id also exposed as
        ' location_id. It takes the ship-to row as destination, along with the sale order's
        ' classification. NewLogistic's result is returned as the tracking id.
        Return NewLogistic(CInt(transaction_id), origen.Tables(0).Rows(0), destino, "", False, "", destino("classification").ToString)
    End Function

    ''' <summary>
    ''' Dirección de envío (sales_saleordersend, con la clasificación del pedido) del pedido de venta
    ''' servido en la transacción, o Nothing.
    ''' </summary>
    Private Function EnvioTransactionLogistic(transaction_id As String) As DataRow
        ' The sale order is reached through the transaction's traces and the sale order lines they
        ' point to.
        Dim sale_order As String = DameDato("sales_saleorderline SOL JOIN warehouse_trace T ON T.sale_order_line_id = SOL.id", "sale_order_id", "T.transaction_id", transaction_id)
        Dim envio As DataSet = DameDataSet("sales_saleordersend", "*, (SELECT SO.classification FROM sales_saleorder SO WHERE SO.id = sale_order_id) As classification", "sale_order_id", sale_order)
        ' Nothing comes back when DameDataSet returns Nothing. Otherwise only the first ship-to
        ' row of the order is used.
        If envio Is Nothing Then Return Nothing
        Return envio.Tables(0).Rows(0)
    End Function

    Private Sub EntradaAlmacénToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EntradaAlmacénToolStripMenuItem.Click
        ' Each warehouse menu entry calls AbreTransaccion with its kind for the selector's NUEVO
        ' and the type_of codes it lists: entry '0','3', exit '1','4', move '2', adjustment '7'.
        AbreTransaccion(clsTipos.TiposNuevo.NewTransactionIN, "'0','3'", Traduce("btnEntrada"))
    End Sub

    Private Sub SalidaAlmacénToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalidaAlmacénToolStripMenuItem.Click
        ' Exits also list type '4', the transfers out handled by the Case "4" branch of
        ' AbreTransaccion.
        AbreTransaccion(clsTipos.TiposNuevo.NewTransactionOUT, "'1','4'", Traduce("btnSalida"))
    End Sub

    Private Sub MovimientoAlmacénToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MovimientoAlmacénToolStripMenuItem.Click
        AbreTransaccion(clsTipos.TiposNuevo.NewTransactionMOVE, "'2'", Traduce("btnMovimiento"))
    End Sub

    Private Sub RegularizaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegularizaToolStripMenuItem.Click
        AbreTransaccion(clsTipos.TiposNuevo.NewTransactionR, "'7'", Traduce("btnRegulariza"))
    End Sub

    ''' <summary>
    ''' Lets the user pick a transaction of the given kinds of this warehouse (open ones first; a
    ''' closed one opens read-only), or create one with the selector's NUEVO, asks for the kind and
    ''' partner of one that has none yet, and opens it in frmTransaction.
    ''' </summary>
    Private Sub AbreTransaccion(tipo As clsTipos.TiposNuevo, types_of As String, texto As String)
        Try
            Dim _select As String = "id, type_of, reference, date, " &
                "coalesce((SELECT S.corporate_name FROM suppliers_supplier S WHERE S.id = warehouse_transaction.supplier_id),'-') As supplier, " &
                "coalesce((SELECT C.corporate_name FROM customers_customer C WHERE C.id = warehouse_transaction.customer_id),'-') As customer, " &
                "(SELECT E.name || ' ' || E.first_surname || ' ' || E.second_surname FROM staff_employee E WHERE E.id = warehouse_transaction.who_id) As usuario, " &
                "(SELECT COUNT(*) FROM warehouse_trace TR WHERE TR.transaction_id = warehouse_transaction.id) As num_trazas, " &
                "CASE WHEN (SELECT COUNT(*) FROM warehouse_trace TR WHERE TR.transaction_id = warehouse_transaction.id) = 0 THEN 1 ELSE 0 END As eliminable, trading_offer"
            ' Limited to this warehouse and the given types. Sorting by close puts open
            ' transactions, with false, before closed ones, then newest first.
            Dim id As String = SelectorUnico("warehouse_transaction", "id", "reference", " AND type_of IN (" & types_of & ") AND location_id = " & My.Settings.Warehouse, "close, date DESC", texto, _select, tipo)
            ' "" means the selector was closed without a choice.
            If id = "" Then Exit Sub
            Dim T As DataRow = DameRow("warehouse_transaction", "*", "id", id)
            If T Is Nothing Then Exit Sub

            ' The form is built only once everything is known: its typing timer starts with it.
            Dim transaction As String = id
            Dim transactions As List(Of String) = Nothing
            Dim multi_cli_addr As String = ""
            Dim trading_offer As Boolean = CBool(T("trading_offer"))
            ' Concatenation yields whichever of the two ids is filled, since DBNull.ToString is
            ' "". For example, supplier 12 with no customer gives "12".
            Dim clienteproveedor As String = T("supplier_id").ToString & T("customer_id").ToString
            Dim destination_address As String = T("send_addr_reference").ToString
            Dim transaction_origin As String = T("transaction_origin_id").ToString
            Dim location_destination_id As String = T("location_destination_id").ToString
            ' An empty tipoentrada means the transaction has no kind yet, and only then is the
            ' kind asked below. The codes used are "0" purchase entry, "1" sale return, "2" sale
            ' exit and "3" purchase return.
            Dim tipoentrada As String = DameTipoEntrada(T("type_of").ToString, T("supplier_id").ToString, T("customer_id").ToString)

            ' Shared by the order selectors below: orders of this centre or of no centre.
            Dim centre As String = " AND (centre_id = " & My.Settings.Centre & " OR centre_id IS NULL)"
            Select Case T("type_of").ToString
                Case "0"
                    If tipoentrada = "" Then
                        Select Case SelectorOpciones(Me, {Traduce("entrada"), Traduce("devolucion_venta")}, texto)
                            Case "0"
                                clienteproveedor = SelectorUnico("purchases_purchaseorder", "supplier_id", "reference", centre & " AND send_date IS NOT NULL AND status IN ('0','1') AND order_type = '0' AND id IN (SELECT L.purchase_order_id FROM purchases_purchaseorderline L WHERE L.quantity_pending > 0)", "date DESC", Traduce("selec_pedidocompra"),
                                                                     "id, reference, date, send_date, supplier_id, (SELECT S.corporate_name FROM suppliers_supplier S WHERE S.id = supplier_id) As supplier, coalesce((SELECT R.trading_offer FROM products_ratepurchase R WHERE R.id = rate_id),false) As trading_offer", , "trading_offer")
                                tipoentrada = "0"
                            Case "1"
                                clienteproveedor = SelectorUnico("sales_saleorder", "customer_id", "reference", centre & " AND status IN ('0','1') AND order_type = '1' AND confirmation_date IS NOT NULL AND id IN (SELECT L.sale_order_id FROM sales_saleorderline L WHERE L.quantity_pending > 0 AND L.rejected = false)", "date DESC", Traduce("selec_devolventa"),
                                                                     "id, reference, date, customer_id, (SELECT C.corporate_name FROM customers_customer C WHERE C.id = customer_id) As customer, coalesce((SELECT R.trading_offer FROM products_ratesale R WHERE R.id = rate_id),false) As trading_offer", , "trading_offer")
                                tipoentrada = "1"
                            Case Else
                                Exit Sub
                        End Select
                        If clienteproveedor = "" Then Exit Sub
                        ' The chosen order's trading_offer, named as the selector's last argument,
                        ' is read back from frmSelectorUnicoReturn2.
                        trading_offer = CBool(frmSelectorUnicoReturn2)
                    End If
                Case "1"
                    If tipoentrada = "" Then
                        Select Case SelectorOpciones(Me, {Traduce("salida"), Traduce("devolucion_compra")}, texto)
                            Case "0"
                                ' One or several sale orders: one customer and address is served in
                                ' this transaction, several get one new transaction each.
                                Dim pedidos As String = "(SELECT O.id, O.reference, O.date, C.corporate_name As customer, coalesce(S.name,'') As destino_envio, " &
                                    "O.customer_id || '#' || coalesce(S.reference,'') As cli_addr, coalesce(R.trading_offer,false) As trading_offer, 1 As num " &
                                    "FROM sales_saleorder O LEFT JOIN customers_customer C ON C.id = O.customer_id LEFT JOIN sales_saleordersend S ON S.sale_order_id = O.id LEFT JOIN products_ratesale R ON R.id = O.rate_id " &
                                    "WHERE O.company_id = " & My.Settings.Company & " AND (O.centre_id = " & My.Settings.Centre & " OR O.centre_id IS NULL) AND O.status IN ('0','1') AND O.order_type = '0' AND O.confirmation_date IS NOT NULL " &
                                    "AND O.id IN (SELECT L.sale_order_id FROM sales_saleorderline L WHERE L.quantity_pending > 0 AND L.rejected = false)) X"
                                ' The shared multiple-selector result is cleared before and after
                                ' use, so a previous selection is never read back here.
                                frmSelectorMultipleReturn.Clear()
                                ' Maps each chosen sale order id to its cli_addr, written as
                                ' "customer#ship-to reference". Orders 40 and 41 for customer 7 at
                                ' address A give {40:"7#A", 41:"7#A"}, which is one distinct pair.
                                Dim elegidos As Dictionary(Of Integer, String) = SelectorMultiple(pedidos, "cli_addr", "reference", "", "date DESC", Traduce("selec_pedidoventa"), "num", "id, reference, customer, destino_envio, cli_addr, trading_offer, num")
                                If elegidos.Count = 0 Then Exit Sub
                                Dim cli_addr As List(Of String) = elegidos.Values.Distinct.ToList
                                ' trading_offer comes only from the rate of the first chosen
                                ' order. It is true when that column reads "1".
                                trading_offer = (DameDato("products_ratesale", "trading_offer", "id", DameDato("sales_saleorder", "rate_id", "id", elegidos.Keys.First.ToString)) = "1")
                                tipoentrada = "2"
                                ' A single distinct pair fills the partner and the address here.
                                ' Several pairs go to NewMultiTransaction comma-joined, as in
                                ' "7#A,9#B", and this transaction is deleted and its id left
                                ' blank.
                                If cli_addr.Count = 1 Then
                                    clienteproveedor = cli_addr(0).Split("#")(0)
                                    destination_address = cli_addr(0).Split("#")(1)
                                Else
                                    transactions = NewMultiTransaction(String.Join(",", cli_addr))
                                    If transactions Is Nothing Then Exit Sub
                                    ' Each customer and address has its own now: this one would stay empty.
                                    BorraTransaction(id)
                                    multi_cli_addr = String.Join(",", cli_addr)
                                    transaction = ""
                                End If
                                frmSelectorMultipleReturn.Clear()
                            Case "1"
                                clienteproveedor = SelectorUnico("purchases_purchaseorder", "supplier_id", "reference", centre & " AND send_date IS NOT NULL AND status IN ('0','1') AND order_type = '1' AND id IN (SELECT L.purchase_order_id FROM purchases_purchaseorderline L WHERE L.quantity_pending > 0)", "date DESC", Traduce("selec_devolcompra"),
                                                                     "id, reference, date, send_date, supplier_id, (SELECT S.corporate_name FROM suppliers_supplier S WHERE S.id = supplier_id) As supplier")
                                If clienteproveedor = "" Then Exit Sub
                                tipoentrada = "3"
                            Case Else
                                Exit Sub
                        End Select
                    End If
                Case "3"
                    ' A transfer in receives what a transfer out of another warehouse left in transit.
                    If transaction_origin = "" Then
                        ' Candidates are transfers out (type 4) to this warehouse that still have
                        ' pending stock at a location of type '6'.
                        transaction_origin = SelectorUnico("warehouse_transaction", "id", "reference", " AND type_of = 4 AND location_destination_id = " & My.Settings.Warehouse & " AND id IN (SELECT TR.transaction_id FROM warehouse_trace TR WHERE TR.stock_pending > 0 AND TR.destination_id IN (SELECT L.id FROM warehouse_location L WHERE L.type_of = '6'))", "date DESC", Traduce("selec_traspaso"),
                                                               "id, type_of, reference, date, location_id, '' As location")
                        If transaction_origin = "" Then Exit Sub
                    End If
                    ' The destination is inherited from the origin transfer when the transaction
                    ' has none of its own.
                    If location_destination_id = "" Then location_destination_id = DameDato("warehouse_transaction", "location_destination_id", "id", transaction_origin)
                Case "4"
                    ' A transfer out serves the accepted requests of the destination warehouse.
                    If location_destination_id = "" Then
                        ' Offered destinations are active top-level locations of type '0', other
                        ' than this warehouse.
                        location_destination_id = SelectorUnico("warehouse_location", "id", "name", " AND type_of = '0' AND father_id IS NULL AND active = true AND id <> " & My.Settings.Warehouse, "name", Traduce("selec_almacen"), "id, reference, name")
                        If location_destination_id = "" Then Exit Sub
                    End If
            End Select
            ' Only types 0 and 1 can set tipoentrada in the branches above. Any other type opens
            ' only if DameTipoEntrada already returned a kind.
            If tipoentrada = "" Then Exit Sub

            ' The open windows close before the form (and its typing timer) is built: closing the
            ' configuration with changes ends the program.
            CierraMDIS()
            ' Nothing more is built if closing the windows disposed this form.
            If IsDisposed Then Exit Sub
            Dim frm As New frmTransaction
            frm.transaction = transaction
            frm.tipoentrada = tipoentrada
            frm.clienteproveedor = clienteproveedor
            frm.StatusClose = CBool(T("close"))
            frm.trading_offer = trading_offer
            frm.transaction_origin = transaction_origin
            frm.location_destination_id = location_destination_id
            frm.destination_address = destination_address
            frm.transactions = transactions
            frm.multi_cli_addr = multi_cli_addr
            ' The partner name comes from suppliers for kinds "0" and "3" and from customers for
            ' "1" and "2".
            Select Case tipoentrada
                Case "0", "3"
                    frm.nameclipro = DameDato("suppliers_supplier", "corporate_name", "id", clienteproveedor) & " "
                Case "1", "2"
                    frm.nameclipro = DameDato("customers_customer", "corporate_name", "id", clienteproveedor) & " "
            End Select

            AbreMDI(frm, Me)
            ' Pending window messages are processed so the new form finishes showing before
            ' CargaDatos fills it.
            Application.DoEvents()
            frm.CargaDatos()
            ' The panels CargaDatos shows are laid out again, as AbreMDI does when it opens a form.
            frm.WindowState = FormWindowState.Minimized
            frm.WindowState = FormWindowState.Maximized
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Closing the main form raises FormClosed, which disconnects both databases.
    ''' </summary>
    Private Sub CERRARToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CERRARToolStripMenuItem1.Click
        Me.Close()
    End Sub
End Class
