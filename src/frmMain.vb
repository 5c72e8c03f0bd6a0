Option Compare Text

Public Class frmMain
    Public tmr As Integer = 0
    Public tmr_max As Integer = 6

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = Application.ProductName
            Me.Icon = icono
            ConectarDBR()
            If ModoTrabajo = clsTipos.ModosTrabajo.TPV Then ConectarDBL()
            PreparaBotones()
            EstadoConexion()
            EstadoSesion()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        frmLogin.ShowDialog(Me)
    End Sub

    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        DesconectarDBR()
        DesconectarDBL()
    End Sub

    ''' <summary>
    ''' Pone los textos y atajos del menú y muestra solo las entradas del modo de trabajo.
    ''' </summary>
    Public Sub PreparaBotones()
        Try
            Dim almacen As Boolean = (ModoTrabajo = clsTipos.ModosTrabajo.Almacen)
            SesionToolStripMenuItem.Text = Traduce("btnSESION")
            EntradaAlmacénToolStripMenuItem.Text = Traduce("btnEntrada")
            SalidaAlmacénToolStripMenuItem.Text = Traduce("btnSalida")
            MovimientoAlmacénToolStripMenuItem.Text = Traduce("btnMovimiento")
            RegularizaToolStripMenuItem.Text = Traduce("btnRegulariza")
            ConsultaToolStripMenuItem.Text = Traduce("btnConsulta")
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
            For Each item As ToolStripMenuItem In New ToolStripMenuItem() {EntradaAlmacénToolStripMenuItem, SalidaAlmacénToolStripMenuItem, MovimientoAlmacénToolStripMenuItem, RegularizaToolStripMenuItem, ConsultaToolStripMenuItem, TraspasosToolStripMenuItem, LogisticaToolStripMenuItem, ToolsMenu}
                item.Visible = almacen
            Next
            For Each item As ToolStripMenuItem In New ToolStripMenuItem() {TPVToolStripMenuItem1, ClientesToolStripMenuItem1, ToolsMenuTPV}
                item.Visible = Not almacen
            Next
            SesionToolStripMenuItem.ShortcutKeys = Keys.F1
            EntradaAlmacénToolStripMenuItem.ShortcutKeys = Keys.F2
            SalidaAlmacénToolStripMenuItem.ShortcutKeys = Keys.F3
            MovimientoAlmacénToolStripMenuItem.ShortcutKeys = Keys.F4
            ConsultaToolStripMenuItem.ShortcutKeys = Keys.F5
            TPVToolStripMenuItem1.ShortcutKeys = Keys.F2
            ClientesToolStripMenuItem1.ShortcutKeys = Keys.F3
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Quita los atajos del menú mientras una ventana como el login tiene el teclado.
    ''' </summary>
    Public Sub AnulaShortCuts()
        For Each item As ToolStripMenuItem In MenuStrip.Items
            item.ShortcutKeys = Keys.None
        Next
    End Sub

    Private Sub tmrMsj_Tick(sender As Object, e As EventArgs) Handles tmrMsj.Tick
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
        _select &= "(SELECT S.name FROM sales_saleordersend S JOIN sales_saleorderline SOL ON SOL.sale_order_id = S.sale_order_id JOIN warehouse_trace TR ON TR.sale_order_line_id = SOL.id WHERE TR.transaction_id = T.id LIMIT 1) As destino_envio, "
        _select &= "OT.shipping_date, (SELECT SH.name FROM logistics_shipper SH WHERE SH.id = OT.shipper_id) As shipper, OT.incoterm, coalesce(OT.status,'') As logistica_status"
        Dim where As String = " AND T.company_id = " & My.Settings.Company & " AND T.type_of = 1 AND T.close = true AND coalesce(OT.status,'') <> '3'"
        Dim transaction_id As String = SelectorUnico(table, "id", "T.reference", where, "T.id DESC", Traduce("selec_envio"), _select, clsTipos.TiposNuevo.NewLogisticOUT)
        If transaction_id <> "" Then ProcesaTransactionLogistica("''", transaction_id, False)
    End Sub

    ''' <summary>
    ''' Deja en transactions_logistic (ya rellena por frmTransaction con las recién cerradas) solo
    ''' las que tienen dirección de envío y las muestra en la barra de estado por su nombre.
    ''' </summary>
    Public Sub CargaTransactionsLogistic()
        Dim nombres As New List(Of String)
        For Each id As String In transactions_logistic.ToArray
            If EnvioTransactionLogistic(id) Is Nothing Then
                transactions_logistic.Remove(id)
            Else
                nombres.Add(NombreTransactionLogistic(id))
            End If
        Next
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
        If order_tracking <> "" Then
            Using frm As New frmLogistica
                frm.order_tracking_id = order_tracking
                frm.filter = filter
                frm.ShowDialog(Me)
            End Using
        End If
        If multiple Then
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
        If order_tracking <> "" Then Return order_tracking
        Dim destino As DataRow = EnvioTransactionLogistic(transaction_id)
        Dim origen As DataSet = DameDataSet("warehouse_location", "*, id As location_id", "id", My.Settings.Warehouse.ToString)
        If destino Is Nothing Or origen Is Nothing Then
            MsgConfirma(Me, Traduce("sin_direccion_envio"), Nothing, True)
            Return ""
        End If
        Return NewLogistic(CInt(transaction_id), origen.Tables(0).Rows(0), destino, "", False, "", destino("classification").ToString)
    End Function

    ''' <summary>
    ''' Dirección de envío (sales_saleordersend, con la clasificación del pedido) del pedido de venta
    ''' servido en la transacción, o Nothing.
    ''' </summary>
    Private Function EnvioTransactionLogistic(transaction_id As String) As DataRow
        Dim sale_order As String = DameDato("sales_saleorderline SOL JOIN warehouse_trace T ON T.sale_order_line_id = SOL.id", "sale_order_id", "T.transaction_id", transaction_id)
        Dim envio As DataSet = DameDataSet("sales_saleordersend", "*, (SELECT SO.classification FROM sales_saleorder SO WHERE SO.id = sale_order_id) As classification", "sale_order_id", sale_order)
        If envio Is Nothing Then Return Nothing
        Return envio.Tables(0).Rows(0)
    End Function

    Private Sub CERRARToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CERRARToolStripMenuItem1.Click
        Me.Close()
    End Sub
End Class
