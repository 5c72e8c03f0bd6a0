' Runs the point-of-sale screen's open tickets: on load it sets translated captions, subscribes to
' scanner data, and builds a strip of buttons, one per open ticket of the current cashier, then
' selects one. Clicking a ticket button stores its number in TicketActivo and reloads the grid
' through CargaTicket. Scanned codes and edits confirmed with Enter write lines or header fields
' for TicketActivo and LineaActiva, then reload the grid the same way. Most keyboard shortcuts
' reuse existing buttons through PerformClick. Option Compare Text makes string comparisons here
' case-insensitive, so a measure_symbol of "U" matches "u".
Option Compare Text
Partial Public Class frmTPV
    Inherits System.Windows.Forms.Form

    Private Sub frmTPV_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Exceptions are swallowed, but Finally still focuses the grid and releases the screen
        ' lock taken by BloqueaPantalla, even if a step fails.
        Try
            Text = Traduce("punto_de_venta")
            frmcli.ModoSelector = True
            ' The bar maximum scales with the timer: an Interval of 50 gives a Maximum of 5000.
            pbPic.Maximum = tmrPic.Interval * 100
            cmdCantidad.Text = Traduce("cantidad") & vbCrLf & "(" & measure_symbol & ")"
            cmdDescuento.Text = Traduce("descuento") & vbCrLf & "(%)"
            cmdPrecio.Text = Traduce("precio") & vbCrLf & "(" & currencysymbol & "/" & measure_symbol & ")"
            cmdDescuento.BackColor = SystemColors.Control
            cmdPrecio.BackColor = SystemColors.Control
            lblCantidad.Text = ""
            lblDescuento.Text = ""
            lblPrecio.Text = ""
            lblNumberPics.Text = ""
            BloqueaPantalla(Me)
            AbrePistola()
            dgvTicket.DoubleBuffered(True)
            dgvTicket.Font = New Font("Segoe UI", 10)
            CargaUsuario()
            WB.Navigate("about:blank")
            ' Under Mono there is no browser engine and Document stays Nothing; the "?." keeps that
            ' from skipping CargaTickets below.
            WB.Document?.OpenNew(False)
            WB.Refresh()
            ' Runs last because it clicks a ticket button, which loads ticket lines into the grid
            ' set up above.
            CargaTickets()
        Catch ex As Exception

        Finally
            dgvTicket.Focus()
            DesbloqueaPantalla(Me)
        End Try
    End Sub
    Private Sub AbrePistola()
        Try
            ' Turns off cross-thread checks for every control. The handler below also marshals
            ' itself onto the UI thread.
            CheckForIllegalCrossThreadCalls = False
            PISTOLA = clsSerial.instance
            ' Each AddHandler adds another subscription. CierraPistola must remove it with the
            ' same method, or a second call here would make one scan add two lines.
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
            ' Scanner data may arrive on a non-UI thread. The call re-posts itself asynchronously
            ' to the form's thread and this invocation ends.
            If Me.InvokeRequired Then
                Me.BeginInvoke(New Action(Of String)(AddressOf PISTOLA_DatosRecibidos), datos)
                Return
            End If
            Dim pid As String = DameDato("products_gtincode", "product_id", "code", datos)
            ' An unknown barcode gives an empty product id, and then nothing is added.
            If pid <> "" Then
                Dim t As DataTable = DameTabla("products_product", DameSelectProductos, "id", pid)
                If Not IsNothing(t) Then
                    product_select = t.Rows(0)
                    ' The customer's rate wins when set. For example, ClientRate "3" gives rate 3,
                    ' while an empty ClientRate falls back to MainRate. The same choice selects
                    ' the rate-sale row for id, price and units below.
                    product_select("rate_id") = IIf(ClientRate <> "", ClientRate, MainRate)
                    product_select("product_rate_id") = DameDato("products_productratesale", "id", "1", "1", " AND product_id = " & product_select("id").ToString & " AND rate_id = " & IIf(ClientRate <> "", ClientRate, MainRate).ToString)
                    product_select("price") = CDbl(DameDato("products_productratesale", "price", "1", "1", " AND product_id = " & product_select("id").ToString & " AND rate_id = " & IIf(ClientRate <> "", ClientRate, MainRate).ToString))
                    product_select("price_units") = DameDato("products_productratesale", "units", "1", "1", " AND product_id = " & product_select("id").ToString & " AND rate_id = " & IIf(ClientRate <> "", ClientRate, MainRate).ToString)
                    LineaActiva = AñadeLineaTicket(TicketActivo, CInt(product_select("id")), product_select("name").ToString, CDbl(product_select("quantity")), CInt(product_select("units")),
                                             product_select("measure").ToString, CInt(product_select("measure_id")), CDbl(product_select("price")), CDbl(product_select("value_tax")),
                                             product_select("type_value_tax").ToString, CDbl(product_select("discount")), product_select("type_discount").ToString, CInt(product_select("product_rate_id")),
                                             CInt(product_select("tax_id")), CInt(product_select("price_units")), CDbl(product_select("equivalence_surcharge")), CInt(product_select("rate_id")))
                    ' Reloads the active ticket with the new line as the active one, so the grid
                    ' shows and selects what was just scanned.
                    CargaTicket(TicketActivo, LineaActiva)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub CargaUsuario()
        Try
            If Session.Session Then
                lblUser.Text = Traduce("vendedor") & vbCrLf & Session.Name
                ' The avatar is optional. A missing file leaves picUser unchanged, and with no
                ' session neither the label nor the picture is set.
                If IO.File.Exists(Session.avatar) Then
                    SetPicture(Image.FromFile(Session.avatar), picUser)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub CargaTarifa()
        Try
            lblRate.Text = Traduce("tarifa") & ": " & DameDato("products_ratesale", "name", "id", IIf(ClientRate <> "", ClientRate, MainRate))
        Catch ex As Exception

        End Try
    End Sub
    Private Sub CargaTickets()
        Try
            Cursor.Current = Cursors.WaitCursor
            LineaActiva = ""
            ' The layout is hidden and suspended while columns are rebuilt, so the strip is not
            ' drawn part-way through.
            TLPTickets.SuspendLayout()
            TLPTickets.Visible = False
            TLPEdicion.Enabled = False
            dgvTicket.DataSource = Nothing
            ' The edit, product and totals state is cleared before rebuilding, so no edit stays
            ' aimed at a ticket that may no longer exist.
            FinEdicion()
            ResetCargaProducto()
            ResetTotales()
            TLPTickets.Controls.Clear()
            TLPTickets.ColumnStyles.Clear()
            TLPTickets.ColumnCount = 0

            ' Reads this cashier's rows that have no product, ordered by number. Each such row
            ' becomes one ticket button, with the lowest number furthest left.
            Dim t As DataTable = DameTabla("sales_tmptickets", "number, date, customer_id", "cashier_id", Session.id, " AND product_id IS NULL", , "number")
            If Not IsNothing(t) Then
                cmdDelTicket.Enabled = True
                Dim fila As DataRow
                For Each fila In t.Rows
                    ' Each ticket gets a fixed 75-pixel column in the single row. The button goes
                    ' into the column just added.
                    TLPTickets.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 75))
                    TLPTickets.ColumnCount += 1
                    If IsDBNull(fila("customer_id")) Then
                        TLPTickets.Controls.Add(DameBotonTicket(fila("number"), fila("date"), Nothing), TLPTickets.ColumnCount - 1, 0)
                    Else
                        ' A dealer customer ("1") gets the star icon, any other customer the plain
                        ' icon, and a ticket with no customer gets no icon.
                        TLPTickets.Controls.Add(DameBotonTicket(fila("number"), fila("date"), IIf(DameDato("customers_customer", "dealer", "id", fila("customer_id")) = "1", My.Resources.Resources.businessman_star, My.Resources.Resources.businessman)), TLPTickets.ColumnCount - 1, 0)
                    End If
                Next
            Else
                cmdDelTicket.Enabled = False
            End If
            ' A trailing 100% column takes the leftover width, so ColumnCount is always the ticket
            ' count plus one.
            TLPTickets.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
            TLPTickets.ColumnCount += 1
            TLPTickets.Visible = True
            TLPTickets.ResumeLayout()
            TLPTickets.Refresh()
            If TLPTickets.ColumnCount > 1 Then
                ' Re-selects the previous ticket by matching each button's Name, which holds the
                ' ticket number, against TicketActivo. If no button matches, nothing is clicked.
                If TicketActivo <> 0 Then
                    For Each btnticket As Button In TLPTickets.Controls
                        If CDbl(btnticket.Name) = TicketActivo Then
                            btnticket.PerformClick()
                        End If
                    Next
                Else
                    ' With no remembered ticket, the last button added is clicked, which is the
                    ' highest-numbered ticket.
                    DirectCast(TLPTickets.Controls(TLPTickets.Controls.Count - 1), Button).PerformClick()
                End If
            End If
            ' Counting the filler column, this allows at most four tickets: three tickets give 4
            ' columns and adding stays enabled, four give 5 and it is disabled.
            cmdAddTicket.Enabled = TLPTickets.ColumnCount < 5
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            Msj(ex.Message)
        End Try
    End Sub
    Private Function DameBotonTicket(ByVal id As String, ByVal hora As String, Optional icon As Image = Nothing) As Button
        Dim boton As New Button With {.FlatStyle = FlatStyle.Flat}
        boton.FlatAppearance.BorderSize = 2
        boton.FlatAppearance.BorderColor = Color.Gray
        boton.Dock = DockStyle.Fill
        boton.Margin = New Padding(2)
        boton.Font = New Font("Segoe UI", 12)
        boton.Image = icon
        boton.TextImageRelation = TextImageRelation.Overlay
        boton.ImageAlign = ContentAlignment.TopLeft
        boton.TextAlign = ContentAlignment.MiddleCenter
        boton.TabStop = False
        ' Tag and Name both carry the ticket number. TicketClick reads Tag, and CargaTickets
        ' matches on Name.
        boton.Tag = id
        boton.Name = id
        ' The caption is the number over the short time. A date string that CDate cannot parse
        ' throws into CargaTickets' handler.
        boton.Text = id & vbCrLf & CDate(hora).ToShortTimeString
        AddHandler boton.Click, AddressOf TicketClick
        ' TabStop is off and focus is passed straight to the grid, so the arrow and shortcut keys
        ' keep working on the ticket lines.
        AddHandler boton.GotFocus, AddressOf TicketFocus
        Return boton
    End Function
    Private Sub TicketClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            FinEdicion()
            If Session.id = 0 Then
                Exit Sub                ' Cas d'error recuperable per una línia en estat de venda d'un ticket ja acabat per un altre terminal.
            End If
            Dim boton As Button = CType(sender, Button)
            ' Only buttons are ever added to TLPTickets, so this cast holds. All buttons are reset
            ' before the chosen one is highlighted pink.
            For Each bot As Button In TLPTickets.Controls
                bot.BackColor = SystemColors.Control
            Next
            TicketActivo = CInt(boton.Tag)
            boton.BackColor = Color.LightPink
            CargaTicket(TicketActivo)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TicketFocus()
        dgvTicket.Focus()
    End Sub
    Private Sub frmTPV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Select Case True runs the first matching case only, so the plain arrow keys are
            ' checked before the Ctrl combinations.
            Dim TotalLíneas As Integer = dgvTicket.Rows.Count
            Dim numero As Integer = 0
            If dgvTicket.SelectedRows.Count > 0 Then
                numero = dgvTicket.SelectedRows(0).Index
            End If
            Select Case True
                Case e.KeyCode = Keys.Up
                    If numero = 0 Then
                        Exit Sub
                    End If
                    dgvTicket.ClearSelection()
                    ' Only one row stays selected: the selection is cleared before moving one row
                    ' up or down.
                    dgvTicket.Rows(numero - 1).Selected = True
                    If numero > 0 Then
                        dgvTicket.FirstDisplayedScrollingRowIndex = numero - 1
                    End If
                Case e.KeyCode = Keys.Down
                    If numero + 1 >= TotalLíneas Then
                        Exit Sub
                    End If
                    dgvTicket.ClearSelection()
                    dgvTicket.Rows(numero + 1).Selected = True
                    ' Moving down from the first row does not change the scroll position. From any
                    ' later row, the new row is scrolled to the top.
                    If numero > 0 Then
                        dgvTicket.FirstDisplayedScrollingRowIndex = numero + 1
                    End If
                Case e.KeyCode = Keys.Left
                    cmdImgAnt.PerformClick()
                Case e.KeyCode = Keys.Right
                    cmdImgSig.PerformClick()
                Case e.Control And e.KeyCode = Keys.A
                    ' KeyPreview is off while the button's handler runs, so this form does not
                    ' also preview keys during it. It is then turned back on.
                    Me.KeyPreview = False
                    cmdAddProduct.PerformClick()
                    Me.KeyPreview = True
                Case e.Control And e.KeyCode = Keys.D
                    If cmdDelProduct.Enabled Then
                        Me.KeyPreview = False
                        cmdDelProduct.PerformClick()
                        Me.KeyPreview = True
                    End If
                Case e.Control And e.KeyCode = Keys.T
                    If cmdAddTicket.Enabled Then
                        Me.KeyPreview = False
                        cmdAddTicket.PerformClick()
                        Me.KeyPreview = True
                    Else
                        Msj(Traduce("no_puede_abrir_mas_tickets"))
                    End If
                Case e.Control And e.KeyCode = Keys.X
                    Me.KeyPreview = False
                    cmdDelTicket.PerformClick()
                    Me.KeyPreview = True
                Case e.KeyCode = Keys.Back
                    BorraNumero()
                Case e.KeyCode = Keys.Delete
                    FinEdicion()
                ' Enter only commits when an edit is in progress. Every other Enter falls through
                ' with no action.
                Case e.KeyCode = Keys.Enter And Edicion
                    If EdicionDescuentoGlobal Then
                        ' FormatNumber with no digit grouping leaves the decimal separator as the
                        ' only comma. Replacing it stores a dot, so "12,5" is saved as "12.50".
                        ModificaCabeceraTicket(TicketActivo, {"type_discount", "discount"}, {TipoDescuentoGlobal, FormatNumber(txtEditor.Text, 2, , , TriState.False).Replace(",", ".")})
                        cmdDescuentoGlobal.BackColor = Color.Cornsilk
                    Else
                        Select Case TipoEdicion
                            Case clsTipos.TipoEdicionTPV.Cantidad
                                If measure_symbol = "u" Then
                                    ModificaLineaTicket(LineaActiva, {"units"}, {FormatNumber(txtEditor.Text, 3, , , TriState.False).Replace(",", ".")})
                                End If
                                Dim cant As Double
                                ' A Conversion of 0 or 1 means the typed amount is stored as is.
                                ' Otherwise it is scaled: typing 2 with a Conversion of 1000
                                ' stores a quantity of 2000.000.
                                If Conversion <> 0 And Conversion <> 1 Then
                                    cant = txtEditor.Text * Conversion
                                Else
                                    cant = txtEditor.Text
                                End If
                                ModificaLineaTicket(LineaActiva, {"quantity"}, {FormatNumber(cant, 3, , , TriState.False).Replace(",", ".")})
                                If measure_symbol = "u" Then

                                Else
                                    ' For measures other than units, cmdCantidad is clicked again
                                    ' once the quantity is saved.
                                    cmdCantidad.PerformClick()
                                End If
                            Case clsTipos.TipoEdicionTPV.DescuentoPor
                                ' Setting a manual discount stores "NULL" in product_rate_id,
                                ' clearing the line's link to the rate-sale row.
                                ModificaLineaTicket(LineaActiva, {"discount", "product_rate_id"}, {FormatNumber(txtEditor.Text, 2, , , TriState.False).Replace(",", "."), "NULL"})
                            Case clsTipos.TipoEdicionTPV.Descuento, clsTipos.TipoEdicionTPV.DescuentoTot
                                ' Amounts typed with tax are stored net of tax, to 10 decimals.
                                ' With TaxActivo 0.21, typing 12.10 stores 10.0000000000.
                                ModificaLineaTicket(LineaActiva, {"discount", "product_rate_id"}, {FormatNumber(CDbl(txtEditor.Text) / (1 + CDbl(TaxActivo)), 10, , , TriState.False).Replace(",", "."), "NULL"})
                            Case clsTipos.TipoEdicionTPV.Precio
                                ModificaLineaTicket(LineaActiva, {"pvp", "product_rate_id"}, {FormatNumber(CDbl(txtEditor.Text) / (1 + CDbl(TaxActivo)), 10, , , TriState.False).Replace(",", "."), "NULL"})
                            Case clsTipos.TipoEdicionTPV.Unidades
                                ModificaLineaTicket(LineaActiva, {"units"}, {FormatNumber(txtEditor.Text, 3, , , TriState.False).Replace(",", ".")})
                        End Select
                    End If
                    ' Edit mode ends before the reload, and the reload keeps the edited line
                    ' active.
                    FinEdicion()
                    CargaTicket(TicketActivo, LineaActiva)
            End Select
        Catch ex As Exception
            Msj(ex.Message)
        End Try
    End Sub
    Private Sub ResetTotales()
        Try
            ' Shows zero totals while no ticket is loaded. CargaTickets calls this before
            ' rebuilding the strip.
            lblBase.Text = "BASE IMPONIBLE: " & FormatCurrency(0)
            lblTax.Text = "IVA: " & FormatCurrency(0)
            lblRecargo.Text = "RECARGO: " & FormatCurrency(0)
            lblTotal.Text = "IMPORTE TOTAL: " & FormatCurrency(0)
            lblDiscount.Text = "DESCUENTO: " & FormatCurrency(0)
        Catch ex As Exception

        End Try
    End Sub

End Class
