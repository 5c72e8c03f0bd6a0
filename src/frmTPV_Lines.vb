' Loads one till ticket's lines into the grid, works out the per-line and total amounts with
' DataTable expression columns, and handles the buttons that add or delete lines and tickets and
' set the customer. CargaTicket is the central reload. Each editing handler writes through modBD
' and then calls CargaTicket or CargaTickets, so the grid and totals are rebuilt from stored rows
' rather than patched in place. Form state (TicketActivo, LineaActiva, ClienteActivo, ClientRate,
' ProductoActivo) carries the current selection between handlers. The painting handler overlays
' icons using hidden columns from the same query, and Option Compare Text makes the file's string
' comparisons case-insensitive.
Option Compare Text

Partial Public Class frmTPV
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds ticket number from the database. RecuperaLinea is a line id to reselect afterwards;
    ''' when it is empty, no line is reselected because LineaActiva is cleared first.
    ''' </summary>
    Private Sub CargaTicket(number As Integer, Optional RecuperaLinea As String = "")

        Try

            Cursor.Current = Cursors.WaitCursor

            ' EnCarga stays True until just before CargaProducto, covering the grid rebinding
            ' below.
            EnCarga = True
            FinEdicion()
            ResetTotales()
            LineaActiva = ""

            Dim qry As String
            ' Either a percentage or a fixed amount, depending on DameTipoDescuentoGlobal; the
            ' star icon only shows whether it is nonzero.
            Dim DescuentoGlobal As Double = modBD.DameDescuentoGlobal(number)

            If DescuentoGlobal = 0 Then
                cmdDescuentoGlobal.Image = My.Resources.star_off
            Else
                cmdDescuentoGlobal.Image = My.Resources.star
            End If

            ' The header is the row of this ticket with no product_id; line rows are the ones with
            ' a product_id.
            ClienteActivo = modBD.DameDato("sales_tmptickets", "customer_id", "number", number, "AND product_id IS NULL")
            ClientRate = modBD.DameDato("sales_tmptickets", "rate_id", "number", number, "AND product_id IS NULL")
            ' A rate equal to MainRate is stored as empty, so later code treats it as "no client
            ' rate" and falls back to MainRate.
            If ClientRate = MainRate Then ClientRate = ""

            If ClienteActivo = "" Then
                cmdCliente.Image = My.Resources.businessman_48_disabled
                cmdCliente.Text = modMain.Traduce("cliente_mayusculas")
            Else
                ' A dealer flag of "1" selects the starred icon.
                cmdCliente.Image = IIf(modBD.DameDato("customers_customer", "dealer", "id", ClienteActivo) = "1", My.Resources.businessman_48_star, My.Resources.businessman_48)
                cmdCliente.Text = modBD.DameDato("customers_customer", "corporate_name", "id", ClienteActivo)
            End If

            ' Surcharge applies only when the customer's flag is "1"; otherwise the query yields
            ' 0, which zeroes recargo and the surcharge term of pvp_tax.
            Dim recargoEquivalencia As Boolean = modBD.DameDato("customers_customer", "equivalence_surcharge", "id", ClienteActivo) = "1"

            ' Rellenamos el datagridview de los productos
            qry = "id, '' as num_line, product_id, product_description, units, quantity, measure_symbol, type_value_tax, "
            ' When type_value_tax is '0' the tax is a percentage and becomes a fraction (21
            ' becomes 0.21); other types keep the stored value, which pvp_tax then uses directly
            ' as the tax-included price.
            qry &= "(CASE WHEN type_value_tax = '0' THEN value_tax/100 ELSE value_tax END) As value_tax, "
            qry &= IIf(recargoEquivalencia, "equivalence_surcharge/100 As equivalence_surcharge, ", "0 As equivalence_surcharge, ")
            qry &= "pvp, product_rate_id, price_units, "
            qry &= "discount, type_discount, date as date_oculto,"
            qry &= "(SELECT P.description FROM products_product P WHERE P.id = sales_tmptickets.product_id) as description_oculto, "
            qry &= "(SELECT P.units_conversion FROM products_product P WHERE P.id = sales_tmptickets.product_id) as units_conversion, "
            qry &= "(SELECT P.multiplier FROM products_product P WHERE P.id = sales_tmptickets.product_id) as pack1, "
            qry &= "(SELECT P.group_of_id FROM products_product P WHERE P.id = sales_tmptickets.product_id) as group_of_id, "
            qry &= "(SELECT COUNT(*) FROM products_productpack PP WHERE PP.product_id = sales_tmptickets.product_id) As pack2, "
            qry &= "(SELECT coalesce(RS.name, ' dsf') FROM products_productratesale PRS LEFT JOIN products_ratesale RS ON PRS.rate_id = RS.id WHERE PRS.id = sales_tmptickets.product_rate_id LIMIT 1) As tarifa "
            ' Only this cashier's product lines of the ticket, ordered by date; a Nothing result
            ' is treated below as a ticket with no lines.
            dsTicket = modBD.DameTabla("sales_tmptickets", qry, "1", "1", " AND number = " & number.ToString & " AND cashier_id = " & Session.id.ToString & " AND product_id IS NOT NULL", "", "date")

            If Not IsNothing(dsTicket) Then
                ' Surcharge amount per line, e.g. quantity 2, pvp 10, surcharge 0.052 gives 1.04.
                dsTicket.Columns.Add(New DataColumn("recargo", Type.GetType("System.Double"), "IIF(pvp <> 0, quantity * (pvp * equivalence_surcharge), 0)"))
                ' Unit price with tax and surcharge, e.g. pvp 10 at 0.21 tax and 0.052 surcharge
                ' gives 12.1 + 0.52 = 12.62.
                dsTicket.Columns.Add(New DataColumn("pvp_tax", Type.GetType("System.Double"), "IIF(pvp <> 0, IIF(type_value_tax = 0, pvp * (1+(value_tax)), value_tax) + (pvp * equivalence_surcharge), 0)"))
                dsTicket.Columns.Add(New DataColumn("pvp_measure", Type.GetType("System.String"), "IIF(price_units <> 0, ' " & currencysymbol & "/u', ' " & currencysymbol & "/' + measure_symbol)"))
                ' A percentage discount (type 0) is kept as is; an amount discount is grossed up
                ' by tax and surcharge and cut to cents, e.g. 1 at 0.21 tax becomes 1.21. When the
                ' tax is not a percentage, the amount discount becomes 0.
                dsTicket.Columns.Add(New DataColumn("discount_tax", Type.GetType("System.Double"), "IIF(type_discount = 0, discount, IIF(type_value_tax = 0, CONVERT((discount*(1+value_tax+equivalence_surcharge))*100, System.Int64)/100, 0))"))
                dsTicket.Columns.Add(New DataColumn("base_sin_desc", Type.GetType("System.Double"), "quantity * pvp"))
                dsTicket.Columns.Add(New DataColumn("importe_sin_desc", Type.GetType("System.Double"), "(quantity * pvp_tax)"))
                ' Type 0 takes a percentage off the unit price, type 1 an amount off each unit,
                ' any other type an amount off the whole line. E.g. quantity 2, pvp 10, discount
                ' 10 gives 18, 0 and 10 respectively.
                dsTicket.Columns.Add(New DataColumn("base", Type.GetType("System.Double"), "IIF(discount <> 0, IIF(type_discount=0, quantity * (pvp-((discount*pvp)/100)), IIF(type_discount=1, quantity * (pvp-discount), (quantity * pvp) - discount)), quantity * pvp)"))
                ' Same three discount rules as base, applied to the tax-included price with
                ' discount_tax.
                dsTicket.Columns.Add(New DataColumn("importe", Type.GetType("System.Double"), "IIF(discount <> 0, IIF(type_discount=0, quantity * (pvp_tax-((discount_tax*pvp_tax)/100)), IIF(type_discount=1, quantity * (pvp_tax-discount_tax), (quantity * pvp_tax) - discount_tax)), quantity * pvp_tax)"))
                dsTicket.Columns.Add(New DataColumn("discount_tax_union", Type.GetType("System.String"), "IIF(type_discount=0, CONVERT(discount_tax,System.String) + ' %', IIF(type_discount=1,CONVERT(discount_tax,System.String) + pvp_measure, CONVERT(discount_tax,System.String) + ' " & currencysymbol & " '))"))

                ' Expression columns are appended at the end; these moves place the displayed ones
                ' among the queried columns so the grid shows them in those positions.
                dsTicket.Columns("pvp_tax").SetOrdinal(10)
                dsTicket.Columns("pvp_measure").SetOrdinal(11)
                dsTicket.Columns("discount_tax_union").SetOrdinal(12)

                ' For a percentage, the button shows the rate and DescuentoGlobal becomes an
                ' amount, e.g. 5% of a 200 total gives 10.
                If modBD.DameTipoDescuentoGlobal(number) = 0 Then
                    cmdDescuentoGlobal.Text = "Descuento" & vbCrLf & "Global" & vbCrLf & FormatPercent(DescuentoGlobal / 100, 2)
                    DescuentoGlobal = dsTicket.Compute("SUM(importe)", String.Empty) * (DescuentoGlobal / 100)
                Else
                    cmdDescuentoGlobal.Text = "Descuento" & vbCrLf & "Global" & vbCrLf & FormatCurrency(DescuentoGlobal, 2)
                End If

                CalcBase = dsTicket.Compute("SUM(base)", String.Empty)
                ' Tax is not stored per line; it is whatever remains of the total once base and
                ' surcharge are taken out.
                CalcTax = dsTicket.Compute("SUM(importe)-SUM(base)-SUM(recargo)", String.Empty)
                CalcRecargo = dsTicket.Compute("SUM(recargo)", String.Empty)
                ' Line discounts (importe minus undiscounted importe) with the global discount
                ' amount subtracted on top, e.g. 3 of line discounts and 10 global give -13.
                CalcDiscount = dsTicket.Compute("SUM(importe)-SUM(importe_sin_desc)", String.Empty) - DescuentoGlobal
                CalcTotal = dsTicket.Compute("SUM(importe)", String.Empty) - DescuentoGlobal

                lblBase.Text = "BASE IMPONIBLE: " + FormatCurrency(CalcBase, -1)
                lblTax.Text = " + IVA: " + FormatCurrency(CalcTax, -1)
                lblRecargo.Text = IIf(CalcRecargo <> 0, " + RECARGO: " + FormatCurrency(CalcRecargo, -1), "")
                lblDiscount.Text = " - DESCUENTO: " + FormatCurrency(CalcDiscount, -1)
                lblTotal.Text = "IMPORTE TOTAL: " + FormatCurrency(CalcTotal, -1)

                ' Payment is only possible for a nonzero total.
                cmdPago.Enabled = (CalcTotal <> 0)

                Dim j As Integer = 1
                For Each Linea As DataRow In dsTicket.Rows
                    Linea("num_line") = j
                    j = j + 1
                Next
            Else
                ' Un tique sin líneas no tiene importes ni se cobra.
                CalcBase = 0 : CalcTax = 0 : CalcRecargo = 0 : CalcDiscount = 0 : CalcTotal = 0
                ' With no table there are no sums to compute, so the button text is reset to a
                ' zero of the ticket's discount type.
                cmdPago.Enabled = False
                If modBD.DameTipoDescuentoGlobal(number) = 0 Then
                    cmdDescuentoGlobal.Text = "Descuento" & vbCrLf & "Global" & vbCrLf & FormatPercent(0.0, 2)
                Else
                    cmdDescuentoGlobal.Text = "Descuento" & vbCrLf & "Global" & vbCrLf & FormatCurrency(0, 2)
                End If
            End If


            ' Actualizamos los datos del grid
            bsTicket.Sort = ""
            ' The sort is cleared before swapping sources because a Nothing source has no
            ' date_oculto column to sort by.
            bsTicket.DataSource = dsTicket
            If Not IsNothing(dsTicket) Then bsTicket.Sort = "date_oculto"
            ' Unbinding first makes the grid take the new table's columns; Mono's grid keeps none
            ' when an empty ticket (no table) gets its first line.
            dgvTicket.DataSource = Nothing
            dgvTicket.DataSource = bsTicket
            ' Column formatting is reapplied because rebinding regenerates the grid's columns.
            FormatoColumnas(dgvTicket)

            ' Header sorting is turned off so the rows keep the date order that num_line was based
            ' on.
            For Each Columna As DataGridViewColumn In dgvTicket.Columns
                Columna.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            ' Restauramos la posición
            If RecuperaLinea <> "" Then LineaActiva = RecuperaLinea
            ' The previous line is reselected only when the loaded ticket is the active one, by
            ' matching each row's id text to LineaActiva.
            If TicketActivo = number Then
                If LineaActiva <> "" Then
                    For Each fila As DataGridViewRow In dgvTicket.Rows
                        If fila.Cells("id").Value.ToString = LineaActiva Then
                            fila.Selected = True
                        End If
                    Next
                End If
            Else
                LineaActiva = ""
            End If

            ' Cleared before CargaProducto so the product panel refreshes for the final selection.
            EnCarga = False
            CargaProducto()
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            Msj("Error al cargar el ticket: " + ex.Message)
        Finally
            ' Runs in Finally, so the rate display is refreshed even when loading fails.
            CargaTarifa()
        End Try

    End Sub


    ''' <summary>
    ''' Adds a product chosen in the product dialog to the active ticket and reloads it with the new
    ''' line selected.
    ''' </summary>
    Private Sub cmdAddProduct_Click(sender As Object, e As EventArgs) Handles cmdAddProduct.Click
        Try
            FinEdicion()
            ' Both a session and an active ticket are needed before a line can be added.
            If Session.id = 0 Or TicketActivo = 0 Then Exit Sub
            ' The dialog leaves its choice in product_select; Nothing means no product was picked.
            frmProductos.ShowDialog()
            If Not IsNothing(product_select) Then
                product_select("rate_id") = IIf(ClientRate <> "", ClientRate, MainRate)
                ' The rate id, price and price units all come from the products_productratesale
                ' row for this product and the effective rate.
                product_select("product_rate_id") = DameDato("products_productratesale", "id", "1", "1", " AND product_id = " & product_select("id").ToString & " AND rate_id = " & IIf(ClientRate <> "", ClientRate, MainRate).ToString)
                product_select("price") = CDbl(DameDato("products_productratesale", "price", "1", "1", " AND product_id = " & product_select("id").ToString & " AND rate_id = " & IIf(ClientRate <> "", ClientRate, MainRate).ToString))
                product_select("price_units") = DameDato("products_productratesale", "units", "1", "1", " AND product_id = " & product_select("id").ToString & " AND rate_id = " & IIf(ClientRate <> "", ClientRate, MainRate).ToString)
                ' Returns the new line's id; it becomes LineaActiva and is passed to CargaTicket
                ' so the new line is selected after the reload.
                LineaActiva = modBD.AñadeLineaTicket(
                              TicketActivo,
                              product_select("id"),
                              product_select("name").ToString,
                              product_select("quantity"),
                              product_select("units"),
                              product_select("measure").ToString,
                              product_select("measure_id"),
                              product_select("price"),
                              product_select("value_tax"),
                              product_select("type_value_tax").ToString,
                              product_select("discount"),
                              product_select("type_discount"),
                              product_select("product_rate_id"),
                              product_select("tax_id"),
                              product_select("price_units"),
                              product_select("equivalence_surcharge"),
                              product_select("rate_id")
                              )
                CargaTicket(TicketActivo, LineaActiva)
            End If
        Catch ex As Exception
            Msj(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the line whose id is in LineaActiva after confirmation; the selected row only
    ''' supplies the text shown in the prompt.
    ''' </summary>
    Private Sub cmdDelProduct_Click(sender As Object, e As EventArgs) Handles cmdDelProduct.Click
        Dim Contenido As String = modBD.DameDato("products_product", "name", "id", ProductoActivo)
        Dim Color As Color
        Dim Fila As DataGridViewRow
        If dgvTicket.SelectedRows.Count > 0 And LineaActiva <> "" Then
            Fila = dgvTicket.SelectedRows.Item(0)
            If MsgConfirma(Me, modMain.Traduce("confirma_borra_linea") + vbCrLf + Fila.Cells("product_description").Value.ToString + " " + FormatNumber(Fila.Cells("quantity").Value, 3) + " " + Fila.Cells("measure_symbol").Value.ToString, Color) Then
                modBD.BorraLineaTicket(LineaActiva)
                ' Reloaded without a line to recover, so no line stays selected.
                CargaTicket(TicketActivo)
            End If
            Fila = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Creates a new ticket header from the cashier's last ticket number, then clears TicketActivo
    ''' and reloads the ticket list.
    ''' </summary>
    Private Sub cmdAddTicket_Click(sender As Object, e As EventArgs) Handles cmdAddTicket.Click
        modBD.AñadeCabeceraTicket(modBD.DameUltimoTicket(Session.id))
        TicketActivo = 0
        CargaTickets()
    End Sub

    ''' <summary>
    ''' Deletes the whole active ticket after confirmation; nothing happens when no ticket is
    ''' active.
    ''' </summary>
    Private Sub cmdDelTicket_Click_1(sender As Object, e As EventArgs) Handles cmdDelTicket.Click
        If TicketActivo = 0 Then Exit Sub
        Dim Color As Color
        If MsgConfirma(Me, modMain.Traduce("desea_borrar_ticket") + TicketActivo.ToString + "? " + vbCrLf + modMain.Traduce("operacion_deshacer"), Color) Then
            modBD.BorraTicket(TicketActivo)
            TicketActivo = 0
            CargaTickets()
        End If
    End Sub

    ''' <summary>
    ''' Toggles the ticket's customer: with none set it asks for one, with one set it offers to
    ''' remove it. Each branch can also re-price the lines.
    ''' </summary>
    Private Sub cmdCliente_Click(sender As Object, e As EventArgs) Handles cmdCliente.Click
        Try
            Dim Color As Color
            FinEdicion()
            If TicketActivo = 0 Then Exit Sub
            If ClienteActivo = "" Then
                frmcli.ShowDialog(Me)
                If ClienteSeleccionado <> "" Then
                    modBD.ModificaCabeceraTicket(TicketActivo, New String() {"customer_id"}, New String() {ClienteSeleccionado})
                    If MsgConfirma(Me, modMain.Traduce("cambio_cliente_tarifas"), Color) Then
                        ' Picks the customer's rate that is in force now; an open end date counts
                        ' as now, so open-ended rates always match once started.
                        ClientRate = modBD.DameDato("products_ratesale_customer PRSC LEFT JOIN products_ratesale RS ON RS.id = PRSC.ratesale_id", "ratesale_id", "1", "1", " AND NOW() BETWEEN RS.date_start AND (CASE WHEN(RS.date_end IS NULL) THEN NOW() ELSE RS.date_end END) AND PRSC.customer_id = " & ClienteSeleccionado)
                        modBD.ModificaCabeceraTicket(TicketActivo, New String() {"rate_id"}, New String() {IIf(ClientRate <> "", ClientRate, MainRate)})
                        ' Re-prices the ticket's lines for the customer and effective rate.
                        modBD.RecargaTarifas(TicketActivo, ClienteSeleccionado, IIf(ClientRate <> "", ClientRate, MainRate))
                    End If
                    CargaTickets()
                End If
            Else
                If MsgConfirma(Me, modMain.Traduce("cambio_cliente"), Color) Then
                    ' Cleared before RecargaTarifas, so the re-pricing receives an empty customer
                    ' with MainRate.
                    ClienteActivo = ""
                    modBD.ModificaCabeceraTicket(TicketActivo, New String() {"customer_id"}, New String() {"NULL"})
                    If MsgConfirma(Me, modMain.Traduce("cambio_cliente_tarifas"), Color) Then
                        modBD.ModificaCabeceraTicket(TicketActivo, New String() {"rate_id"}, New String() {MainRate})
                        modBD.RecargaTarifas(TicketActivo, ClienteActivo, MainRate)
                    End If
                    CargaTickets()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Draws an icon over quantity, units and discount cells according to hidden columns of the
    ''' row.
    ''' </summary>
    Private Sub dgvTicket_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvTicket.CellPainting

        Try

            Dim _bm As Bitmap
            Dim _bm2 As Bitmap

            ' Row index -1 is the header row, which keeps default painting.
            If e.RowIndex >= 0 Then
                Select Case dgvTicket.Columns(e.ColumnIndex).Name
                    Case "quantity"
                        If (dgvTicket.Rows(e.RowIndex).Cells("units_conversion").Value <> 1 And dgvTicket.Rows(e.RowIndex).Cells("units_conversion").Value <> 0) Then
                            ' The cell is painted normally first, the icon is drawn on top, and
                            ' Handled stops the grid from painting over it.
                            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                            Dim _bm3 As Bitmap = My.Resources.move_arrow
                            e.Graphics.DrawImage(_bm3, e.CellBounds.Left + 4, e.CellBounds.Top + 4, _bm3.Width, _bm3.Height)
                            ' Each My.Resources access returns a new bitmap, so disposing it after
                            ' drawing does not affect later draws.
                            _bm3.Dispose()
                            e.Handled = True
                        End If
                        ' In quantity edit mode the quantity cell takes the edit colours.
                        If TipoEdicion = clsTipos.TipoEdicionTPV.Cantidad Then
                            Call CambiaColorCeldaGrid("quantity", colorCantidad, cmdCantidad.ForeColor)
                        End If
                    Case "units"
                        If (dgvTicket.Rows(e.RowIndex).Cells("pack1").Value > 1) Then
                            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                            _bm = My.Resources.box
                            e.Graphics.DrawImage(_bm, e.CellBounds.Left + 4, e.CellBounds.Top + 4, _bm.Width, _bm.Height)
                            _bm.Dispose()
                            e.Handled = True
                        End If
                        ' pack2 counts pack rows for the product; its icon is drawn at the same
                        ' spot after, and so over, the pack1 icon.
                        If (dgvTicket.Rows(e.RowIndex).Cells("pack2").Value > 0) Then
                            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                            _bm2 = My.Resources.box2
                            e.Graphics.DrawImage(_bm2, e.CellBounds.Left + 4, e.CellBounds.Top + 4, _bm2.Width, _bm2.Height)
                            _bm2.Dispose()
                            e.Handled = True
                        End If
                    Case "discount_tax_union"
                        ' A star marks lines that carry any discount.
                        If (dgvTicket.Rows(e.RowIndex).Cells("discount_tax").Value <> 0) Then
                            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                            Dim _bm4 As Bitmap = My.Resources.star
                            e.Graphics.DrawImage(_bm4, e.CellBounds.Left + 4, e.CellBounds.Top + 4, _bm4.Width, _bm4.Height)
                            _bm4.Dispose()
                            e.Handled = True
                        End If
                End Select
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Handling DataError stops the grid from showing its default error dialog for bad cell values.
    ''' </summary>
    Private Sub dgvTicket_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvTicket.DataError
        Try

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' A new selection ends any edit and reloads the product panel for the selected line.
    ''' </summary>
    Private Sub dgvTicket_SelectionChanged(sender As Object, e As EventArgs) Handles dgvTicket.SelectionChanged
        FinEdicion()
        CargaProducto()
    End Sub

    ''' <summary>
    ''' Clears the product panel and its state when no line's product is shown.
    ''' </summary>
    Private Sub ResetCargaProducto()
        Try
            ProductoActivo = ""
            TarifaActiva = ""
            price_units = 0
            TipoDescuento = 0
            TaxActivo = ""
            SetPicture(My.Resources.no_photo, pic)
            ' Leaves a single empty slot and stops the timer, so no product pictures rotate.
            pictures = New Image(0) {}
            pictureIndex = 0
            tmrPic.Enabled = False
            WB.DocumentText = ""
            lblProducto.Text = ""
            lblCantidad.Text = ""
            lblDescuento.Text = ""
            lblPrecio.Text = ""
            ' The editing panel is disabled until a product is loaded again.
            TLPEdicion.Enabled = False
            measure_symbol = ""
        Catch ex As Exception

        End Try
    End Sub


#Region "Componentes"

#End Region

End Class
