' Configuración: la pantalla frmConfig abierta desde el menú de frmMain, el guardado de
' los ajustes, la prueba de conexión, el tique de clsTicket (vista previa e impresión) y el cajón.
' Las colas de CUPS Tiquet y Etiquetas (scripts/impresoras.sh) guardan cada trabajo en
' /var/spool/calrodor/<cola>/<número de trabajo>.prn.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO

Public Class ConfiguracionTests
    Implements IDisposable

    Private Const ColaTiquet As String = "/var/spool/calrodor/Tiquet"
    Private frm As frmConfig
    Private principal As frmMain

    Public Sub New()
        BD.Conecta()
        modMain.ModoTrabajo = clsTipos.ModosTrabajo.Almacen
        CALRODOR.My.Settings.NumReg = 10
        CALRODOR.My.Settings.DBR = "Dsn=TPC"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        BD.Valor("DELETE FROM users_user WHERE email LIKE 'prueba%@config.test'")
        If frm IsNot Nothing AndAlso Not frm.IsDisposed Then frm.Dispose()
        ' frmMain mostrado (y quizá deshabilitado tras el Application.Exit de GuardaConfiguracion)
        ' no pasa a la prueba siguiente.
        If principal IsNot Nothing AndAlso Not principal.IsDisposed Then principal.Dispose()
        modMain.Session.Config = False
    End Sub

    ''' <summary>
    ''' Abre la configuración desde el menú de frmMain, ya mostrado (su inicio de sesión se cierra solo).
    ''' </summary>
    Private Function AbreConfiguracion() As frmConfig
        principal = BD.Principal()
        ' Con la base de datos en marcha, el menú es solo para administradores (EstadoSesion).
        modMain.Session.Config = True
        modBD.EstadoSesion()
        principal.ToolsMenu.PerformClick()
        Application.DoEvents()
        frm = CALRODOR.My.MyProject.Forms.frmConfig
        Return frm
    End Function

    ''' <summary>Contenido del trabajo que llega a la cola del tique tras accion (espera hasta 15 s).</summary>
    Friend Shared Function TrabajoNuevo(accion As Action) As Byte()
        Dim antes As New HashSet(Of String)(Directory.GetFiles(ColaTiquet))
        accion()
        Dim fin As Date = Now.AddSeconds(15)
        While Now < fin
            For Each f In Directory.GetFiles(ColaTiquet)
                If Not antes.Contains(f) Then
                    Threading.Thread.Sleep(300)
                    Return File.ReadAllBytes(f)
                End If
            Next
            Threading.Thread.Sleep(100)
        End While
        Return Nothing
    End Function

    <Fact>
    Public Sub Configuracion_DesdeElMenuListaLosDsnDelRegistroYPaginaLosUsuarios()
        For i As Integer = 1 To 10
            BD.Valor("INSERT INTO users_user (email, password) VALUES ('prueba" & i & "@config.test', 'x')")
        Next
        AbreConfiguracion()
        Assert.Contains("Dsn=TPC", frm.cmbServerR.Items.Cast(Of Object).Select(Function(o) o.ToString))
        Assert.Contains("Dsn=TPV", frm.cmbServerL.Items.Cast(Of Object).Select(Function(o) o.ToString))
        Assert.Equal("Dsn=TPC", frm.cmbServerR.SelectedItem)

        frm.cmdUsers.PerformClick()
        Assert.Equal(2, frm.UsrPaging1.cmbPages.Items.Count)
        Assert.Equal(10, frm.dgvUsers.Rows.Count)
        frm.UsrPaging1.cmbPages.SelectedItem = 2
        Assert.Equal(BD.Valor("SELECT string_agg(email, ' ' ORDER BY email) FROM (SELECT email FROM users_user WHERE is_active ORDER BY email OFFSET 10) u"),
                     String.Join(" ", frm.dgvUsers.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("email").Value)))
        ' Las casillas llevan el valor de cada usuario (Mono solo marca un Boolean) y no su texto.
        Assert.False(frm.dgvUsers.Columns("is_admin").Visible)
        Dim admin As DataGridViewColumn = frm.dgvUsers.Columns.Cast(Of DataGridViewColumn).Single(Function(c) c.HeaderText = "Administrador")
        For Each fila As DataGridViewRow In frm.dgvUsers.Rows
            Assert.Equal(CStr(fila.Cells("is_admin").Value) = "True", fila.Cells(admin.Index).Value)
        Next
    End Sub

    ''' <summary>
    ''' Application.Exit deja en la cola WM_QUIT, que aquí no tienen bucle que terminar: los recogen
    ''' bucles modales (cada uno acaba al instante) para que no cierren los diálogos siguientes.
    ''' </summary>
    Private Shared Sub RecogeSalida()
        For i As Integer = 1 To 5
            Dim t0 As Date = Now
            Using f As New Form, tmr As New Timer With {.Interval = 300}
                AddHandler tmr.Tick, Sub() f.Close()
                tmr.Start()
                f.ShowDialog()
            End Using
            If (Now - t0).TotalMilliseconds > 250 Then Exit For
        Next
    End Sub

    <Fact>
    Public Sub GuardaConfiguracion_AlCerrarConCambiosConfirmaGuardaLosAjustesYCierraElPrograma()
        Dim s = CALRODOR.My.Settings
        Dim antes = New Object() {s.NumReg, s.TicketCharNum, s.uriAPI, s.PrintSale}
        AbreConfiguracion()
        frm.cmdWarehouse.PerformClick()
        frm.cmbAlmacen.SelectedValue = 20
        frm.cmbPaginacion.SelectedItem = "50"
        frm.CharNumber.Value = 33
        frm.chkPrintSale.Checked = Not s.PrintSale
        frm.txturiAPI.Text = "http://127.0.0.1:1/api/"
        ' Volver a dejar los códigos del cajón como estaban no borra los otros cambios.
        frm.txtDrawerCodes.Text = "1"
        frm.txtDrawerCodes.Text = s.DrawerCodes
        Dim venta As Boolean = frm.chkPrintSale.Checked

        ' Acepta la confirmación de frmConfig_FormClosing.
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                         If TypeOf f Is frmConfirma AndAlso f.Visible Then CType(f, frmConfirma).cmdOK.PerformClick()
                                     Next
                                 End Sub
            tmr.Start()
            frm.Close()
        End Using
        Dim abiertas As Integer = Application.OpenForms.Count
        RecogeSalida()
        Try
            Assert.Equal(0, abiertas)
            s.Reload()
            Assert.Equal(20, s.Warehouse)
            Assert.Equal("1", s.Company)
            Assert.Equal(50, s.NumReg)
            Assert.Equal(33, s.TicketCharNum)
            Assert.Equal(venta, s.PrintSale)
            Assert.Equal("http://127.0.0.1:1/api/", s.uriAPI)
        Finally
            s.Warehouse = 1 : s.NumReg = antes(0) : s.TicketCharNum = antes(1) : s.uriAPI = antes(2) : s.PrintSale = antes(3)
            s.Save()
        End Try
    End Sub

    <Fact>
    Public Sub GuardaConfiguracion_ConCambiosYOtraEntradaDelMenuCierraElProgramaSinAvisos()
        Dim s = CALRODOR.My.Settings
        Dim venta As Boolean = s.PrintSale
        modMain.Session.employee_id = 1
        Dim t As Integer = BD.Valor("INSERT INTO warehouse_transaction (reference, type_of, date, close, company_id, location_id, who_id, supplier_id) VALUES ('WHT/I/PRUEBA', 0, now() + interval '1 day', false, 1, 1, 1, 2) RETURNING id")
        AbreConfiguracion()
        modMain.Session.Session = True
        modBD.EstadoSesion()
        frm.cmdWarehouse.PerformClick()
        frm.chkPrintSale.Checked = Not venta
        Try
            ' Entrada: se elige la entrada de la prueba y se acepta guardar los cambios.
            Dim abiertas As Integer
            Dim avisos As Integer = BD.Atendiendo(Sub()
                                                      principal.EntradaAlmacénToolStripMenuItem.PerformClick()
                                                      abiertas = Application.OpenForms.Count
                                                      RecogeSalida()
                                                  End Sub,
                                                  Sub(f)
                                                      If TypeOf f Is frmSelectorUnico Then CType(f, frmSelectorUnico).cmdOpen.PerformClick()
                                                      If TypeOf f Is frmConfirma Then CType(f, frmConfirma).cmdOK.PerformClick()
                                                  End Sub)
            Assert.Equal(0, avisos)
            Assert.Equal(0, abiertas)
            s.Reload()
            Assert.Equal(Not venta, s.PrintSale)
        Finally
            modMain.Session.Session = False
            s.PrintSale = venta
            s.Save()
            BD.Valor("DELETE FROM warehouse_transaction WHERE id = " & t)
        End Try
    End Sub

    <Fact>
    Public Sub CheckConnDB_AbreUnDsnBuenoYNoUnoQueNoExisteOQueNoLlegaAlServidor()
        Assert.True(modBD.CheckConnDB("Dsn=TPC"))
        Assert.False(modBD.CheckConnDB("Dsn=NoExiste"))
        Assert.False(modBD.CheckConnDB("Driver={PostgreSQL Unicode};Server=127.0.0.1;Port=1;Database=tpc;Uid=calrodor;Pwd=calrodor;"))
    End Sub

    <Fact>
    Public Sub ProbarCajon_LosCodigosLleganALaColaDelTique()
        Dim previa As PrinterSettings = modMain.TiquetPrinterSettings.myPrinterSettings
        modMain.TiquetPrinterSettings.myPrinterSettings = New PrinterSettings With {.PrinterName = "Tiquet"}
        Try
            AbreConfiguracion()
            frm.cmdTPV.PerformClick()
            frm.txtDrawerCodes.Text = "27,112,0,25,250"
            Assert.Equal(New Byte() {27, 112, 0, 25, 250}, TrabajoNuevo(Sub() frm.cmdTestDrawer.PerformClick()))
        Finally
            modMain.TiquetPrinterSettings.myPrinterSettings = previa
        End Try
    End Sub

    ''' <summary>
    ''' Última columna con tinta de cada línea de la página (0 si está en blanco), medida en caracteres
    ''' de la fuente desde el margen izquierdo.
    ''' </summary>
    Private Function FinDeLineas(pagina As Bitmap, fuente As Font, lineas As Integer) As Integer()
        Dim res(lineas - 1) As Integer
        Using g As Graphics = Graphics.FromImage(pagina)
            g.PageUnit = GraphicsUnit.Display
            Dim alto As Single = fuente.GetHeight(g)
            Dim ancho As Single = g.MeasureString(New String("0"c, 40), fuente, 10000, StringFormat.GenericTypographic).Width / 40
            For i As Integer = 0 To lineas - 1
                For y As Integer = CInt(10 + i * alto + 2) To CInt(10 + (i + 1) * alto - 2)
                    For x As Integer = pagina.Width - 1 To 10 Step -1
                        If pagina.GetPixel(x, y).GetBrightness < 0.5 Then
                            res(i) = Math.Max(res(i), CInt(Math.Ceiling((x + 1 - 10) / ancho)))
                            Exit For
                        End If
                    Next
                Next
            Next
        End Using
        Return res
    End Function

    <Fact>
    Public Sub Tique_LaVistaPreviaColocaArticulosYTotalesEnElAnchoDeCaracteres()
        Dim t As New clsTicket
        t.AddHeaderLine("CALRODOR")
        t.AddItem("2", "PAN DE PUEBLO CON NOMBRE MUY LARGO", "3,00", "1,50")
        t.AddTotal("TOTAL", "3,00")
        t.AddTotal("", "")
        t.AddFooterLine("GRACIAS")
        Dim fuente As New Font(FontFamily.GenericMonospace, 10)
        Dim vista As New PrintPreviewControl
        t.PrintPreview(fuente, Nothing, 30, vista)

        Dim previa As New PreviewPrintController
        vista.Document.PrintController = previa
        vista.Document.Print()
        Dim paginas = previa.GetPreviewPageInfo()
        Assert.Single(paginas)
        ' Cabecera centrada, separador, artículo con su importe al final y el nombre partido en su
        ' columna, precio unitario, separador, total alineado a la derecha, blanco y pie centrado.
        Assert.Equal({19, 30, 30, 16, 15, 12, 30, 30, 0, 18, 0, 0}, FinDeLineas(paginas(0).Image, fuente, 12))
    End Sub

    <Fact>
    Public Sub PrintTicket_ImprimeElTiqueEnLaColaDada()
        Dim t As New clsTicket
        t.AddHeaderLine("CALRODOR")
        t.AddItem("1", "PAN", "1,50", "")
        t.AddTotal("TOTAL", "1,50")
        Dim trabajo = TrabajoNuevo(Sub() t.PrintTicket(Nothing, New PrinterSettings With {.PrinterName = "Tiquet"}, 32))
        Assert.NotNull(trabajo)
        Assert.StartsWith("%!PS", System.Text.Encoding.ASCII.GetString(trabajo, 0, 4))
    End Sub
End Class
