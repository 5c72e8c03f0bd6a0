' Clientes: la pantalla frmClientes en modo TPV como mantenimiento y como selector, las
' comprobaciones de ValidacionCliente, CreaCliente y ModificaCliente en la base local y el aviso del
' cliente nuevo por socket al sustituto stubs/SocketStub (scripts/socket_stub.sh lo arranca; puerto
' CALRODOR_SOCKET_PORT, 9999 por defecto). Cada prueba crea sus propios clientes.
Public Class ClientesTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so this setup runs before every test. Session id
    ''' 1 is needed because CreaCliente refuses to save without a session, and Spanish makes the
    ''' Traduce texts match. The socket settings take the port from CALRODOR_SOCKET_PORT, falling
    ''' back to "9999".
    ''' </summary>
    Public Sub New()
        BD.Conecta()
        modMain.ModoTrabajo = clsTipos.ModosTrabajo.TPV
        modMain.Session.id = 1
        CALRODOR.My.Settings.language = "es"
        ' Lo que hace Main (modMain) con el socket, contra el sustituto local.
        modMain.cmd.ON_or_OFF = "C00"
        modMain.cmd.NewClient = "C10"
        modMain.SocketClient = WinSockClient.Instance
        modMain.SocketClient.IPDelHost = "127.0.0.1"
        modMain.SocketClient.PuertoDelHost = If(Environment.GetEnvironmentVariable("CALRODOR_SOCKET_PORT"), "9999")
        ' The customer list the form works from is loaded here and reloaded by NuevoClienteLocal
        ' whenever a row is added.
        modMain.dsClientesMain = modBD.DameTabla("customers_customer", modFunc.DameSelectClientes())
    End Sub

    ''' <summary>
    ''' Pumps messages for ms milliseconds (300 by default) so form loads, timers and handlers
    ''' finish before the assertions read the controls.
    ''' </summary>
    Private Shared Sub Espera(Optional ms As Integer = 300)
        Dim fin As Date = Now.AddMilliseconds(ms)
        While Now < fin
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' Shows a new non-modal frmClientes and waits for it to settle.
    ''' </summary>
    Private Shared Function Abre() As frmClientes
        Dim frm As New frmClientes
        frm.Show()
        Espera()
        Return frm
    End Function

    ''' <summary>Cuando se abre una ventana del tipo T (un diálogo modal), la pasa por accion.</summary>
    Private Shared Sub AlAbrirse(Of T As Form)(accion As Action(Of T))
        ' The timer has to be started before ShowDialog, because ShowDialog blocks the test. The
        ' timer keeps ticking inside the modal loop and polls every 300 ms for a visible form of
        ' type T.
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms
                                     If TypeOf f Is T AndAlso f.Visible Then
                                         ' Stopping the timer before calling accion makes the
                                         ' action run once, even if the dialog stays open for a
                                         ' while.
                                         tmr.Stop()
                                         accion(CType(f, T))
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
    End Sub

    Private Shared Function Mensaje() As String
        Return CALRODOR.My.MyProject.Forms.frmMain.Msjs.Text
    End Function

    ''' <summary>Guarda y devuelve el aviso que deja la barra de estado.</summary>
    Private Shared Function Guarda(frm As frmClientes) As String
        ' Clearing the status bar first makes the returned text the message of this save, not one
        ' left behind earlier.
        CALRODOR.My.MyProject.Forms.frmMain.Msjs.Text = ""
        frm.cmdSave.PerformClick()
        Espera(100)
        Return Mensaje()
    End Function

    ''' <summary>Cliente propio en customers_customer de la base local; devuelve su id.</summary>
    Private Shared Function NuevoClienteLocal(apellido As String) As String
        ' The ODBC parameters are positional, so the first "?" gets corporate_name and the second
        ' gets second_surname, in the order they are added. RETURNING id gives the new local id.
        Using c As New Odbc.OdbcCommand("INSERT INTO customers_customer (corporate_name, name, first_surname, second_surname, human, type_of_id, residence_type_code, tax_identification_type_id, tax_identification_number, telephone, street_type, street_name, city_name, zip_name, state_name, country_id) " &
                                        "VALUES (?, 'Cliente', 'Prueba', ?, true, 1, 'R', 1, '87654321X', '976 000 000', '0', 'Mayor', 'Zaragoza', '50001', 'Zaragoza', 1) RETURNING id", modMain.conL)
            c.Parameters.AddWithValue("?", "Cliente Prueba " & apellido)
            c.Parameters.AddWithValue("?", apellido)
            Dim id As String = c.ExecuteScalar().ToString
            modMain.dsClientesMain = modBD.DameTabla("customers_customer", modFunc.DameSelectClientes())
            Return id
        End Using
    End Function

    Private Shared Function Marca() As String
        ' Gives "prueba" plus 8 hex characters of a new Guid. Tests put this in notes or surnames
        ' so they can find their own rows among shared data.
        Return "prueba" & Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    <Fact>
    Public Sub MenuClientes_AbreElMantenimientoDentroDeLaVentanaPrincipal()
        Dim frmMain As frmMain = CALRODOR.My.MyProject.Forms.frmMain
        ' The menu opens the default frmClientes instance as a maximised MDI child in maintenance
        ' mode, and closing it disposes it.
        frmMain.ClientesToolStripMenuItem1.PerformClick()
        Espera()
        Dim frm As frmClientes = CALRODOR.My.MyProject.Forms.frmClientes
        Assert.Contains(frm, frmMain.MdiChildren)
        Assert.False(frm.ModoSelector)
        Assert.Equal(FormWindowState.Maximized, frm.WindowState)
        frm.Close()
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub Buscar_TerminosDeTresLetrasSeparadosPorMas()
        Dim frm As frmClientes = Abre()
        ' Two letters are too short, which leaves the grid empty and turns the box MistyRose,
        ' while three letters ("fer") already find one customer.
        frm.txtBusqueda.Text = "fe"
        Assert.Equal(0, frm.dgvClientes.Rows.Count)
        Assert.Equal(Drawing.Color.MistyRose, frm.txtBusqueda.BackColor)
        frm.txtBusqueda.Text = "fer"
        Assert.Equal(1, frm.dgvClientes.Rows.Count)
        Assert.Equal("Ferretería López S.L.", frm.txtNombre.Text)
        ' Tecleado letra a letra: "mar+" deja la lista vacía y "mar+per" vuelve a encontrar a María.
        frm.txtBusqueda.Text = "mar"
        ' An empty term after "+" matches nothing until it grows to three letters again.
        frm.txtBusqueda.Text = "mar+"
        Assert.Equal(0, frm.dgvClientes.Rows.Count)
        frm.txtBusqueda.Text = "mar+pe"
        frm.txtBusqueda.Text = "mar+per"
        Assert.Equal(1, frm.dgvClientes.Rows.Count)
        ' The selected row fills the detail fields, so txtNombre shows the customer found.
        Assert.Equal(3, frm.dgvClientes.SelectedRows(0).Cells("id").Value)
        Assert.Equal("María", frm.txtNombre.Text)
        Assert.Equal(Drawing.SystemColors.Window, frm.txtBusqueda.BackColor)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Selector_LaMismaVentanaEligeYLuegoCancela()
        ' One selector form is shown modally twice to mirror frmTPV, and the handler is registered
        ' before each ShowDialog because the call blocks.
        Dim frm As New frmClientes With {.ModoSelector = True}
        AlAbrirse(Of frmClientes)(Sub(f)
                                      f.txtBusqueda.Text = "mar+per"
                                      ' In selector mode cmdAdd picks the highlighted customer,
                                      ' putting its id "3" in ClienteSeleccionado and closing the
                                      ' dialog.
                                      f.cmdAdd.PerformClick()
                                  End Sub)
        frm.ShowDialog()
        Assert.Equal("3", modMain.ClienteSeleccionado)
        ' frmTPV guarda una sola ventana de selección: la segunda vez tiene que abrirse igual.
        AlAbrirse(Of frmClientes)(Sub(f) f.cmdEdit.PerformClick())
        frm.ShowDialog()
        Assert.Equal("", modMain.ClienteSeleccionado)
        Assert.False(frm.IsDisposed)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub CrearPersona_CadaComprobacionAvisaYAlFinSeGuardaYSeSincroniza()
        Dim frm As frmClientes = Abre()
        Dim notas As String = Marca()
        ' In maintenance mode cmdAdd starts a blank customer with España as the country.
        frm.cmdAdd.PerformClick()
        Assert.Equal("España", frm.cmbPais.Text)
        frm.txtNotas.Text = notas
        ' Each save fills in one more field and must report the next failing check. The order is
        ' tax id type, tax id number, e-mail, residence type, name, first surname, city, postcode,
        ' province and country.
        Assert.Equal(Traduce("falta_tipo_IF"), Guarda(frm))
        frm.cmbTipoIF.SelectedValue = 1
        Assert.Equal(Traduce("numero_identificacion_no_valido"), Guarda(frm))
        frm.txtIF.Text = "12345678A"
        ' "12345678A" is refused just as the empty number was, and "87654321X" is accepted.
        Assert.Equal(Traduce("numero_identificacion_no_valido"), Guarda(frm))
        frm.txtIF.Text = "87654321X"
        frm.txtEMail.Text = "luz.correo.test"
        Assert.Equal(Traduce("email_incorrecto"), Guarda(frm))
        frm.txtEMail.Text = "luz@correo.test"
        Assert.Equal(Traduce("falta_tiporesidencia"), Guarda(frm))
        frm.cmbTipoResidencia.SelectedValue = "R"
        Assert.Equal(Traduce("falta_nombre"), Guarda(frm))
        frm.txtNombre.Text = "Luz"
        Assert.Equal(Traduce("falta_apellido1"), Guarda(frm))
        frm.txtApellido1.Text = "Ibáñez"
        Assert.Equal(Traduce("falta_ciudad"), Guarda(frm))
        frm.txtCiudad.Text = "Teruel"
        Assert.Equal(Traduce("falta_cp"), Guarda(frm))
        frm.txtCP.Text = "44001"
        Assert.Equal(Traduce("falta_provincia"), Guarda(frm))
        frm.txtProvincia.Text = "Teruel"
        ' Index 0 of the country list is the "selecciona_una_opcion" prompt, which counts as no
        ' country.
        frm.cmbPais.SelectedIndex = 0
        Assert.Equal(Traduce("selecciona_una_opcion"), frm.cmbPais.Text)
        Assert.Equal(Traduce("falta_pais"), Guarda(frm))
        ' None of the refused saves wrote anything to customers_customernewtmp in the local
        ' database.
        Assert.Equal(0L, CLng(BD.Valor("SELECT COUNT(*) FROM customers_customernewtmp WHERE notes = '" & notas & "'", modMain.conL)))

        frm.cmbPais.SelectedIndex = 1
        Dim guardado As String = ""
        ' Atendiendo counts and closes every message box, so 0 means a successful save shows none.
        Assert.Equal(0, BD.Atendiendo(Sub() guardado = Guarda(frm)))
        Assert.Equal("OK", guardado)
        ' With no second surname, the corporate name of a person is name, surname and a trailing
        ' space, which gives "Luz Ibáñez ".
        Assert.Equal("Luz Ibáñez ", BD.Valor("SELECT corporate_name FROM customers_customernewtmp WHERE notes = '" & notas & "' AND human", modMain.conL))
        ' Sin tipo de calle elegido: se guarda sin él y se sincroniza igual.
        Assert.Equal("87654321X ", BD.Valor("SELECT tax_identification_number || ' ' || street_type FROM customers_customer WHERE notes = '" & notas & "' AND human AND country_id = 1"))
        ' After saving, the form returns to list mode and shows the search box again.
        Assert.True(frm.txtBusqueda.Visible)
        frm.Close()
    End Sub

    <Fact>
    Public Sub CrearEmpresa_SinElServicioQuedaEnLocalYAvisa()
        ' Listening on port 0 reserves a free port, and stopping at once leaves it closed, so the
        ' new-customer notice cannot be delivered.
        Dim cerrado As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        cerrado.Start()
        modMain.SocketClient.PuertoDelHost = CType(cerrado.LocalEndpoint, Net.IPEndPoint).Port.ToString
        cerrado.Stop()
        Dim frm As frmClientes = Abre()
        Dim notas As String = Marca()
        frm.cmdAdd.PerformClick()
        ' "0" in cmbPersona selects a company, which hides the surname field and its check.
        frm.cmbPersona.SelectedValue = "0"
        Assert.False(frm.txtApellido1.Visible)
        frm.txtNombre.Text = "Talleres Ebro S.A."
        frm.txtNombreComercial.Text = "Talleres Ebro"
        frm.cmbTipoIF.SelectedValue = 2
        frm.txtIF.Text = "A12345674"
        ' Las letras de control K, P, Q, R y S dan J para un dígito de control 0.
        Assert.True(Verificar_CIF("P2807901J"))
        frm.cmbTipoResidencia.SelectedValue = "R"
        frm.cmbTipoCalle.SelectedIndex = 2
        frm.txtCiudad.Text = "Huesca"
        frm.txtCP.Text = "22001"
        frm.txtProvincia.Text = "Huesca"
        frm.txtNotas.Text = notas
        ' A failed notice shows strError, yet the customer is kept in the local temporary table
        ' and never reaches customers_customer on the remote database.
        Assert.Equal(Traduce("strError"), Guarda(frm))
        Assert.Equal("Talleres Ebro S.A.", BD.Valor("SELECT corporate_name FROM customers_customernewtmp WHERE notes = '" & notas & "' AND NOT human AND trade_name = 'Talleres Ebro'", modMain.conL))
        Assert.Equal(0L, CLng(BD.Valor("SELECT COUNT(*) FROM customers_customer WHERE notes = '" & notas & "'")))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Editar_GuardaConModificaClienteYCancelarRecarga()
        Dim apellido As String = Marca()
        Dim id As String = NuevoClienteLocal(apellido)
        Dim frm As frmClientes = Abre()
        frm.txtBusqueda.Text = apellido
        frm.cmdEdit.PerformClick()
        frm.txtTelefono.Text = "976 000 111"
        ' Cancel reloads the stored phone and disables TLPCliente, leaving edit mode.
        frm.cmdCancel.PerformClick()
        Assert.Equal("976 000 000", frm.txtTelefono.Text)
        Assert.False(frm.TLPCliente.Enabled)

        frm.cmdEdit.PerformClick()
        frm.txtTelefono.Text = "976 000 222"
        frm.chkDistribuidor.Checked = True
        ' Volver a la ventana en plena edición no borra lo tecleado.
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {EventArgs.Empty})
        frm.cmdSave.PerformClick()
        ' ModificaCliente writes to the local database, where dealer reads back as "1" and the
        ' untouched corporate name stays as it was.
        Assert.Equal("976 000 222", BD.Valor("SELECT telephone FROM customers_customer WHERE id = " & id, modMain.conL))
        Assert.Equal("1", BD.Valor("SELECT dealer FROM customers_customer WHERE id = " & id, modMain.conL).ToString)
        Assert.Equal("Cliente Prueba " & apellido, BD.Valor("SELECT corporate_name FROM customers_customer WHERE id = " & id, modMain.conL))
        Assert.Equal("976 000 222", frm.txtTelefono.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Cerrar_EnEdicionPreguntaSiGuardarYSigueAbierta()
        Dim apellido As String = Marca()
        Dim id As String = NuevoClienteLocal(apellido)
        Dim frm As frmClientes = Abre()
        frm.txtBusqueda.Text = apellido
        frm.cmdEdit.PerformClick()
        frm.txtTelefono.Text = "976 000 333"
        Dim pregunta As String = ""
        ' Registered before Close, because the confirmation appears as a modal dialog from inside
        ' the closing.
        AlAbrirse(Of frmConfirma)(Sub(f)
                                      pregunta = f.lblMensaje.Text
                                      ' Accepting guardar_cambios saves the edit and keeps the
                                      ' form open, and the second Close, with nothing pending,
                                      ' disposes it.
                                      f.cmdOK.PerformClick()
                                  End Sub)
        frm.Close()
        Assert.Equal(Traduce("guardar_cambios"), pregunta)
        Assert.False(frm.IsDisposed)
        Assert.Equal("976 000 333", BD.Valor("SELECT telephone FROM customers_customer WHERE id = " & id, modMain.conL))
        frm.Close()
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub CreaCliente_SinSesionNoGuarda()
        ' With session id 0, CreaCliente returns "" and inserts nothing. The values are passed as
        ' SQL literals that already carry their quotes.
        modMain.Session.id = 0
        Dim notas As String = Marca()
        Assert.Equal("", modBD.CreaCliente({"name", "notes"}, {"'Nadie'", "'" & notas & "'"}))
        Assert.Equal(0L, CLng(BD.Valor("SELECT COUNT(*) FROM customers_customernewtmp WHERE notes = '" & notas & "'", modMain.conL)))
    End Sub
End Class
