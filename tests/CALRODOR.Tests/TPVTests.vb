' Pruebas del punto de venta (frmTPV y frmPayments) sobre la base local (DSN TPV): cada prueba usa
' el cajero Cajero, borra antes sus tiques y pagos y abre frmTPV por su instancia por defecto, como
' el menú del programa. Los diálogos modales (frmConfirma, frmClientes, la foto) los atiende un
' temporizador mientras están abiertos.
Public Class TPVTests
    ''' <summary>
    ''' Every query filters on this cashier, and AbreTPV deletes its tickets and payments at the
    ''' start of each test.
    ''' </summary>
    Private Const Cajero As Integer = 801
    ' Primer tique de las pruebas: un número alto, que no comparta con tiques de otros cajeros.
    Private Const Ticket As Integer = 8010
    Private Const Tornillos As String = "8412345000010"   ' producto 101: 4,00 (tarifa 1), 3,50 (tarifa 2), IVA 21 %

    ''' <summary>
    ''' Runs SQL on the local connection conL; ODBC "?" placeholders are positional, so values are
    ''' added in the order they appear.
    ''' </summary>
    Private Shared Sub Ejecuta(sql As String, ParamArray valores() As Object)
        Using c As New Odbc.OdbcCommand(sql, modMain.conL)
            For Each v In valores
                c.Parameters.AddWithValue("?", v)
            Next
            c.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Only ticket lines: the header row has a null product_id. Ordering by id makes Rows(0) the
    ''' first line added.
    ''' </summary>
    Private Shared Function Lineas() As DataTable
        Dim t As New DataTable
        Using da As New Odbc.OdbcDataAdapter("SELECT * FROM sales_tmptickets WHERE product_id IS NOT NULL AND cashier_id = ? ORDER BY id", modMain.conL)
            da.SelectCommand.Parameters.AddWithValue("?", Cajero)
            da.Fill(t)
        End Using
        Return t
    End Function

    ''' <summary>
    ''' Pumps the message loop for the given time so timers, dialogs and form events run on the test
    ''' thread; a plain Sleep would keep Timer ticks from firing.
    ''' </summary>
    Private Shared Sub Espera(Optional ms As Integer = 300)
        Dim fin As Date = Now.AddMilliseconds(ms)
        While Now < fin
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Ejecuta accion sobre el primer formulario abierto de tipo T en cuanto se ve (diálogos modales).</summary>
    Private Shared Function AlAbrir(Of T As Form)(accion As Action(Of T), Optional veces As Integer = 1, Optional cual As Func(Of Form, Boolean) = Nothing) As Timer
        ' A WinForms Timer ticks on the UI thread, including inside a modal dialog's loop. veces
        ' counts the remaining actions, and the timer stops before the last one runs; a count of 0
        ' or less never reaches zero, so it keeps running.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 For Each fo As Form In Application.OpenForms
                                     ' cual narrows the match, for example to the borderless
                                     ' picture view.
                                     If TypeOf fo Is T AndAlso fo.Visible AndAlso (cual Is Nothing OrElse cual(fo)) Then
                                         veces -= 1
                                         If veces = 0 Then tmr.Stop()
                                         accion(DirectCast(fo, T))
                                         ' Only one form is handled per tick, which also stops the
                                         ' enumeration before accion can close a form in
                                         ' OpenForms.
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    Private Shared Sub Tecla(f As Form, tecla As Keys)
        ' OnKeyDown is protected, so it is invoked by reflection to raise the form's KeyDown as a
        ' real key press would.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New KeyEventArgs(tecla)})
    End Sub

    Private Shared Sub Teclea(f As Form, texto As String)
        For Each c In texto
            ' Raises one KeyPress for each character of the text.
            GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New KeyPressEventArgs(c)})
        Next
    End Sub

    ''' <summary>El evento de la pistola, lanzado como lo lanza clsSerial con un código leído.</summary>
    Private Shared Sub Escanea(codigo As String)
        ' Reads the delegate stored for the DatosRecibidos event on the shared clsSerial instance
        ' and calls it with the code; ?. skips the call if no handler is attached.
        Dim d = CType(GetType(clsSerial).GetField("DatosRecibidosEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(clsSerial.instance), [Delegate])
        d?.DynamicInvoke(codigo)
        Espera()
    End Sub

    Private Shared Function AbreTPV() As frmTPV
        BD.Conecta()
        ' Sets the session and module state that frmTPV reads: work mode, cashier, main rate,
        ' currency and customers.
        modMain.ModoTrabajo = clsTipos.ModosTrabajo.TPV
        modMain.Session.id = Cajero
        modMain.Session.Session = True
        modMain.Session.Name = "Pruebas"
        modMain.MainRate = modBD.DameMainRate()
        modMain.currencysymbol = modBD.Currency()
        modMain.dsClientesMain = modBD.DameTabla("customers_customer", modFunc.DameSelectClientes())
        ' Clearing the cashier's temporary tickets and payments gives each test an empty start,
        ' and ticket 8010 is then the only header.
        Ejecuta("DELETE FROM sales_tmptickets WHERE cashier_id = ?", Cajero)
        Ejecuta("DELETE FROM sales_payment WHERE cashier_id = ?", Cajero)
        modBD.AñadeCabeceraTicket(Ticket)
        ' Uses the default instance, as the program menu does; Espera lets Load finish.
        Dim f = CALRODOR.My.MyProject.Forms.frmTPV
        f.Show()
        Espera()
        Return f
    End Function

    Private Shared Function AbreTicketConTornillos() As frmTPV
        Dim f = AbreTPV()
        Escanea(Tornillos)
        Return f
    End Function

    <Fact>
    Public Sub Tiques_SeAbrenHastaCuatroSeCambianYSeBorran()
        Dim f = AbreTPV()
        Try
            ' Together with the ticket created in AbreTPV, three clicks reach four, the limit.
            For i = 2 To 4
                f.cmdAddTicket.PerformClick()
                Espera(100)
            Next
            Assert.Equal(4, f.TLPTickets.Controls.Count)
            Assert.False(f.cmdAddTicket.Enabled)
            ' Ctrl+T would open another ticket. At the limit it shows the translated message, and
            ' the cashier still has four rows, one header per ticket.
            Tecla(f, Keys.Control Or Keys.T)
            Assert.Equal(modMain.Traduce("no_puede_abrir_mas_tickets"), CALRODOR.My.MyProject.Forms.frmMain.Msjs.Text)
            Assert.Equal(4, CInt(BD.Valor("SELECT COUNT(*) FROM sales_tmptickets WHERE cashier_id = " & Cajero, modMain.conL)))

            Dim primero = DirectCast(f.TLPTickets.Controls(0), Button)
            primero.PerformClick()
            ' The clicked ticket becomes the active one, marked in LightPink.
            Assert.Equal(Drawing.Color.LightPink, primero.BackColor)
            ' Set up before the click because frmConfirma blocks the click until it is answered.
            AlAbrir(Of frmConfirma)(Sub(c) c.cmdOK.PerformClick())
            f.cmdDelTicket.PerformClick()
            Espera()
            Assert.Equal(3, f.TLPTickets.Controls.Count)
            Assert.DoesNotContain(f.TLPTickets.Controls.Cast(Of Control), Function(b) b.Name = primero.Name)
            Assert.True(f.cmdAddTicket.Enabled)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TiqueNuevo_SinLineasNoSeCobra()
        Dim f = AbreTicketConTornillos()
        Try
            Assert.True(f.cmdPago.Enabled)
            f.cmdAddTicket.PerformClick()
            Espera(100)
            ' The new ticket has no lines, so payment is disabled.
            Assert.False(f.cmdPago.Enabled)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ImprimeTiquet_LlevaElNumeroDelTique()
        Dim f = AbreTicketConTornillos()
        ' The "Tiquet" printer and 40 characters per line; TrabajoNuevo's result is written to a
        ' temporary file that is handed to gs.
        modMain.TiquetPrinterSettings.myPrinterSettings = New Drawing.Printing.PrinterSettings With {.PrinterName = "Tiquet"}
        CALRODOR.My.Settings.TicketCharNum = 40
        Dim ps As String = IO.Path.GetTempFileName()
        Try
            IO.File.WriteAllBytes(ps, ConfiguracionTests.TrabajoNuevo(Sub() f.ImprimeTiquet()))
            ' El texto del PostScript, con ghostscript (lo instala CUPS).
            Dim gs As New ProcessStartInfo("gs", "-q -dSAFER -dBATCH -dNOPAUSE -sDEVICE=txtwrite -o - " & ps) With {.UseShellExecute = False, .RedirectStandardOutput = True}
            Assert.Contains("Ticket # " & Ticket, Process.Start(gs).StandardOutput.ReadToEnd())
        Finally
            modMain.TiquetPrinterSettings.myPrinterSettings = Nothing
            IO.File.Delete(ps)
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Escaner_AñadeLaLineaConElPrecioDeLaTarifaYUnCodigoDesconocidoNada()
        Dim f = AbreTicketConTornillos()
        Try
            ' The unknown code adds nothing, so the ticket still has its single line.
            Escanea("0000000000000")
            Dim t = Lineas()
            Assert.Single(t.Rows)
            Assert.Equal(101, CInt(t.Rows(0)("product_id")))
            ' Tariff 1 price without tax is 4,00; with 21 % IVA the total is 4 × 1,21 = 4,84.
            Assert.Equal(4D, CDec(t.Rows(0)("pvp")))
            Assert.Equal(1, f.dgvTicket.Rows.Count)
            Assert.Equal("IMPORTE TOTAL: " & FormatCurrency(4.84), f.lblTotal.Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CargaTicket_TotalesConRecargoDescuentoDeLineaYGlobal()
        Dim f = AbreTPV()
        Try
            Dim numero As Integer = Ticket
            ' El cliente 2 lleva recargo de equivalencia: 2 x 10,00 al 21 % + 5,2 %, con un 10 % de descuento.
            modBD.ModificaCabeceraTicket(numero, {"customer_id"}, {"2"})
            modBD.AñadeLineaTicket(numero, 101, "Tornillos", 2, 2, "u", 1, 10, 21, "0", 10, "0", 0, 1, 0, 5.2, CInt(modMain.MainRate))
            ' Clicking the ticket button reloads it so the labels are recomputed.
            DirectCast(f.TLPTickets.Controls(0), Button).PerformClick()
            ' 2 × 10,00 = 20, plus 4,20 IVA and 1,04 recargo, gives 25,24. The 10 % discount is
            ' 2,524, leaving 22,716 = base 18 + tax shown 3,676 + 1,04.
            Assert.Equal("BASE IMPONIBLE: " & FormatCurrency(18), f.lblBase.Text)
            Assert.Equal(" + IVA: " & FormatCurrency(3.676, -1), f.lblTax.Text)
            Assert.Equal(" + RECARGO: " & FormatCurrency(1.04), f.lblRecargo.Text)
            Assert.Equal(" - DESCUENTO: " & FormatCurrency(-2.524, -1), f.lblDiscount.Text)
            Assert.Equal("IMPORTE TOTAL: " & FormatCurrency(22.716, -1), f.lblTotal.Text)

            ' Un descuento global del 10 % se quita de la suma de las líneas.
            modBD.ModificaCabeceraTicket(numero, {"type_discount", "discount"}, {"0", "10"})
            DirectCast(f.TLPTickets.Controls(0), Button).PerformClick()
            ' 22,716 less the 10 % global discount is 20,4444.
            Assert.Equal("IMPORTE TOTAL: " & FormatCurrency(20.4444, -1), f.lblTotal.Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Teclado_EditaCantidadPrecioYDescuentoYQuitaLaLinea()
        Dim f = AbreTicketConTornillos()
        Try
            ' Pressing 3 and then Enter sets the quantity of the selected line.
            f.cmd3.PerformClick()
            Tecla(f, Keys.Enter)
            Assert.Equal(3D, CDec(Lineas().Rows(0)("quantity")))

            ' El precio se teclea con IVA: 12,10 al 21 % se guarda como 10.
            f.cmdPrecio.PerformClick()
            Teclea(f, "12,10")
            Tecla(f, Keys.Enter)
            Assert.Equal(10D, CDec(Lineas().Rows(0)("pvp")))
            ' A typed price drops the line's link to a tariff.
            Assert.True(IsDBNull(Lineas().Rows(0)("product_rate_id")))

            f.cmdDescuento.PerformClick()
            f.cmd1.PerformClick()
            f.cmd0.PerformClick()
            Tecla(f, Keys.Enter)
            Assert.Equal(10D, CDec(Lineas().Rows(0)("discount")))
            ' 3 × 10,00 with 10 % off is 27, and 27 × 1,21 = 32,67.
            Assert.Equal("IMPORTE TOTAL: " & FormatCurrency(32.67), f.lblTotal.Text)

            ' Borrar la última cifra acaba la edición, así que Enter no escribe nada.
            Teclea(f, "7")
            Tecla(f, Keys.Back)
            Tecla(f, Keys.Enter)
            Assert.Equal(3D, CDec(Lineas().Rows(0)("quantity")))

            AlAbrir(Of frmConfirma)(Sub(c) c.cmdOK.PerformClick())
            f.cmdDelProduct.PerformClick()
            Espera()
            Assert.Empty(Lineas().Rows)
            Assert.Equal(0, f.dgvTicket.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Cliente_SeAsignaConSuTarifaYSeQuita()
        Dim f = AbreTicketConTornillos()
        Try
            ' The customer picker is answered by setting ClienteSeleccionado and closing. confirma
            ' handles up to three confirmations across both clicks and is stopped afterwards so it
            ' cannot catch later dialogs.
            AlAbrir(Of frmClientes)(Sub(c)
                                        modMain.ClienteSeleccionado = "2"
                                        c.Close()
                                    End Sub)
            Dim confirma = AlAbrir(Of frmConfirma)(Sub(c) c.cmdOK.PerformClick(), 3)
            f.cmdCliente.PerformClick()
            Espera()
            Dim numero As Integer = Ticket
            Assert.Equal("2", modBD.DameDato("sales_tmptickets", "customer_id", "number", numero, " AND product_id IS NULL AND cashier_id = " & Cajero))
            ' Customer 2 uses tariff 2, so the line is repriced to 3,50.
            Assert.Equal(3.5D, CDec(Lineas().Rows(0)("pvp")))
            Assert.Equal(modMain.Traduce("tarifa") & ": Tarifa distribuidores", f.lblRate.Text)

            ' A second click removes the customer, and the line goes back to the tariff 1 price of
            ' 4,00.
            f.cmdCliente.PerformClick()
            Espera()
            confirma.Stop()
            Assert.Equal("", modBD.DameDato("sales_tmptickets", "customer_id", "number", numero, " AND product_id IS NULL AND cashier_id = " & Cajero))
            Assert.Equal(4D, CDec(Lineas().Rows(0)("pvp")))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Fotos_PaseManualYFotoAmpliadaQueDejaElTPVActivo()
        ' A relative folder under the current directory's "media"; the rows below point to the two
        ' 40 × 30 PNGs by relative path.
        Dim dir = IO.Path.Combine("media", "pruebas_tpv")
        IO.Directory.CreateDirectory(dir)
        For Each n In {"a", "b"}
            Using bmp As New Drawing.Bitmap(40, 30)
                bmp.Save(IO.Path.Combine(dir, n & ".png"), Drawing.Imaging.ImageFormat.Png)
            End Using
        Next
        BD.Conecta()
        Ejecuta("INSERT INTO products_productimage (product_id, image) VALUES (101, 'pruebas_tpv/a.png'), (101, 'pruebas_tpv/b.png')")
        Dim f = AbreTicketConTornillos()
        Try
            ' Two images give the counter "1 / 2" and start the rotation timer.
            Assert.Equal("1 / 2", f.lblNumberPics.Text)
            Assert.True(f.tmrPic.Enabled)
            f.cmdImgSig.PerformClick()
            Assert.Equal("2 / 2", f.lblNumberPics.Text)
            ' The next button is disabled on the last image.
            Assert.False(f.cmdImgSig.Enabled)
            f.cmdImgAnt.PerformClick()
            Assert.Equal("1 / 2", f.lblNumberPics.Text)

            Dim vista As Form = Nothing
            ' The enlarged picture is matched as a borderless form other than frmTPV, and is
            ' closed with Escape through modMain.KeyDown.
            AlAbrir(Of Form)(Sub(v)
                                 vista = v
                                 modMain.KeyDown(v, New KeyEventArgs(Keys.Escape))
                             End Sub, 1, Function(v) v.FormBorderStyle = FormBorderStyle.None AndAlso Not TypeOf v Is frmTPV)
            ' pic_Click is private, so it is invoked by reflection with the picture box as sender.
            GetType(frmTPV).GetMethod("pic_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.pic, EventArgs.Empty})
            Assert.NotNull(vista)
            Assert.True(f.Enabled)
            Assert.True(f.tmrPic.Enabled)
        Finally
            f.Close()
            ' Removed in Finally so the images do not show up in other tests' product 101.
            Ejecuta("DELETE FROM products_productimage WHERE image LIKE 'pruebas_tpv/%'")
            IO.Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub Pagos_EfectivoConCambioTarjetaCreditoDeshacerYCancelar()
        Dim f = AbreTicketConTornillos()
        Dim numero As Integer = Ticket
        ' Instalación con la impresora de tiques elegida: tras cobrar en efectivo se le mandan los códigos del cajón.
        modMain.TiquetPrinterSettings.myPrinterSettings = New Drawing.Printing.PrinterSettings With {.PrinterName = "Tiquet"}
        Dim p = CALRODOR.My.MyProject.Forms.frmPayments
        Dim pagos = Function() CInt(BD.Valor("SELECT COUNT(*) FROM sales_payment WHERE cashier_id = " & Cajero, modMain.conL))
        Try
            ' 4,84 is the amount of the one screws line with tax.
            p.Cantidad = 4.84
            p.TicketActivo = numero
            p.Show()
            Espera()
            ' El efectivo por debajo de lo pendiente se ignora; por encima, se guarda el cambio.
            Teclea(p, "4")
            Tecla(p, Keys.Enter)
            Assert.Equal(0, pagos())
            ' Back clears the "4" before 10 is typed; the change is 10 − 4,84 = 5,16 and the
            ' amount is stored as 4,84.
            Tecla(p, Keys.Back)
            Teclea(p, "10")
            Tecla(p, Keys.Enter)
            Assert.Equal(5.16D, CDec(BD.Valor("SELECT change FROM sales_payment WHERE cash AND cashier_id = " & Cajero, modMain.conL)))
            Assert.Equal(4.84D, CDec(BD.Valor("SELECT amount FROM sales_payment WHERE cash AND cashier_id = " & Cajero, modMain.conL)))
            Assert.True(p.cmdOk.Enabled)
            ' Once the amount is fully paid, Ok is enabled and credit is disabled.
            Assert.False(p.cmdCredito.Enabled)

            ' Four confirmations: the three undo clicks and the close.
            Dim confirma = AlAbrir(Of frmConfirma)(Sub(c) c.cmdOK.PerformClick(), 4)
            p.cmdDeshacer.PerformClick()
            Espera()
            Assert.Equal(0, pagos())
            p.cmdTarjeta.PerformClick()
            Tecla(p, Keys.Enter)
            Assert.Equal(1, CInt(BD.Valor("SELECT COUNT(*) FROM sales_payment WHERE card AND amount = 4.84 AND cashier_id = " & Cajero, modMain.conL)))
            p.cmdDeshacer.PerformClick()
            ' Con 3 pagados con tarjeta, otros 3 pasan de los 1,84 pendientes y se ignoran.
            For Each vez In {1, 2}
                p.cmdTarjeta.PerformClick()
                ' The amount is set directly in the editor instead of being typed.
                p.txtEditor.Text = "3"
                Tecla(p, Keys.Enter)
            Next
            ' After 3 by card, 1,84 is pending, so the second 3 is refused and the card total
            ' stays 3.
            Assert.Equal(3D, CDec(BD.Valor("SELECT SUM(amount) FROM sales_payment WHERE card AND cashier_id = " & Cajero, modMain.conL)))
            p.cmdDeshacer.PerformClick()
            p.cmdCredito.PerformClick()
            Tecla(p, Keys.Enter)
            Assert.Equal(1, CInt(BD.Valor("SELECT COUNT(*) FROM sales_payment WHERE credit AND cashier_id = " & Cajero, modMain.conL)))

            ' Cerrar con pagos pregunta, y al aceptar se borran todos.
            p.Close()
            Espera()
            ' Stopped so the timer does not act on dialogs in later tests.
            confirma.Stop()
            Assert.Equal(0, pagos())
        Finally
            ' Reset so other tests do not inherit the shared ticket printer settings.
            modMain.TiquetPrinterSettings.myPrinterSettings = Nothing
            f.Close()
        End Try
    End Sub
End Class
