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

    Private Sub CERRARToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CERRARToolStripMenuItem1.Click
        Me.Close()
    End Sub
End Class
