' Fills and drives the line-editing panel of a point-of-sale form. When a ticket row is selected,
' CargaProducto copies that row's fields into form state shared by every handler here
' (LineaActiva, ProductoActivo, measure_symbol, Conversion, TipoDescuento, TipoEdicion), then
' fills the labels, the product images and an HTML description. The Cantidad, Descuento and Precio
' buttons set TipoEdicion, which decides which grid cell is highlighted and whether the decimal
' key shows; pressing them again changes a stored line field and reloads the ticket. Digit buttons
' and typed keys build a number in txtEditor through InsertaNumero, and FinEdicion closes that
' edit. Option Compare Text makes string tests case-insensitive, so "U" also matches "u".
Option Compare Text

Partial Public Class frmTPV
    Inherits System.Windows.Forms.Form

    Private Sub CargaProducto()
        Try
            ' Returns at once while EnCarga is set, leaving the panel untouched.
            If EnCarga Then Exit Sub
            ' Layout is suspended so the many label and button updates repaint once; both the
            ' normal path and the Catch resume it.
            TLPEdicion.SuspendLayout()
            ' PerformClick runs cmdCantidad_Click before any field is replaced, so it still sees
            ' the previous row's LineaActiva and measure_symbol. For a different row, the
            ' LineaActiva test fails and the mode resets to Cantidad.
            cmdCantidad.PerformClick()
            ResetCargaProducto()
            ' With no selected row, the panel stays as ResetCargaProducto left it.
            If dgvTicket.SelectedRows.Count > 0 Then
                TLPEdicion.Enabled = True
                With dgvTicket.SelectedRows(0)
                    LineaActiva = .Cells("id").Value.ToString
                    ProductoActivo = .Cells("product_id").Value.ToString
                    TarifaActiva = .Cells("product_rate_id").Value.ToString
                    TipoDescuento = .Cells("type_discount").Value.ToString
                    Dim mValue = .Cells("value_tax").Value
                    Dim eValue = .Cells("equivalence_surcharge").Value

                    ' TaxActivo holds the tax rate plus the equivalence surcharge, for example 21
                    ' and 5.2 give "26.2", with the text format depending on the culture.
                    TaxActivo = (mValue + eValue).ToString

                    lblProducto.Text = .Cells("product_description").Value.ToString
                    measure_symbol = .Cells("measure_symbol").Value.ToString()
                    price_units = .Cells("price_units").Value
                    Conversion = .Cells("units_conversion").Value
                    Dim C = .Cells("description_oculto").Value.ToString().Replace(vbCr, "<br>")
                    ' A conversion other than 0 or 1 means the line is counted in units of several
                    ' measures each. The symbol becomes "u" and the description gains a line such
                    ' as "1 u.  =  6 kg" for conversion 6 and symbol kg.
                    If (Conversion <> 0) And (Conversion <> 1) Then
                        measure_symbol = "u"
                        C = C & "<br>1 u.  =  " & .Cells("units_conversion").Value.ToString & " " & .Cells("measure_symbol").Value.ToString
                    End If

                    'Imágenes
                    '--------
                    pictures = DameImagenesProducto(ProductoActivo)
                    ' The first image is shown at once; later images are set by tmrPic.
                    If pictures.Length > 0 Then
                        pictureIndex = 0
                        SetPicture(pictures(0), pic)
                    End If
                    pbPic.Value = 0
                    ' The rotation timer runs only when there are at least two images to cycle.
                    If pictures.Length > 1 Then tmrPic.Enabled = True Else tmrPic.Enabled = False

                    ' The description is shown through WB as a small HTML page, which is why
                    ' carriage returns in it were turned into <br>.
                    Dim HTML = "<html><body><div STYLE='font-family: Segoe UI; font-size: 10pt;' id='ecran' style='overflow:auto;height:100%;'>"


                    'Pack1
                    If .Cells("pack1").Value > 1 Then HTML &= "Contenido del pack: " & .Cells("pack1").Value.ToString & " " & modBD.DameDato("products_product", "name", "id", .Cells("group_of_id").Value.ToString, "", "")
                    'Pack2
                    If .Cells("pack2").Value > 0 Then
                        ' A pack2 value above 0 appends the pack contents built by
                        ' ContenidoPackHTML for this product id.
                        HTML &= ContenidoPackHTML(.Cells("product_id").Value.ToString)
                    End If

                    HTML = HTML & "<p>" & C & "</p>"
                    HTML = HTML & "</div></body></html>"

                    WB.DocumentText = HTML

                    ' The quantity caption shows the measure symbol in Cantidad mode and "(u)" in
                    ' any other mode.
                    cmdCantidad.Text = IIf(TipoEdicion = clsTipos.TipoEdicionTPV.Cantidad, Traduce("cantidad") & vbNewLine & "(" & measure_symbol & ")", Traduce("cantidad") & vbNewLine & " (u)")
                    ' The discount caption depends on type_discount: 0 gives "%", 1 gives currency
                    ' per measure symbol or per unit (by price_units), and any other type gives
                    ' the currency symbol alone. For example, type 1, price_units 0 and kg give
                    ' "(currencysymbol/kg)".
                    cmdDescuento.Text = Traduce("descuento") & vbNewLine & "(" & IIf(.Cells("type_discount").Value = 0, "%", IIf(.Cells("type_discount").Value = 1, currencysymbol & "/" & IIf(.Cells("price_units").Value = 0, .Cells("measure_symbol").Value.ToString, "u"), currencysymbol)) & ")"
                    cmdPrecio.Text = Traduce("precio") & vbNewLine & "(" & currencysymbol & "/" & IIf(.Cells("price_units").Value = 0, .Cells("measure_symbol").Value.ToString, "u") & ")"

                    ' A measured product shows quantity with three decimals; a unit-counted or
                    ' converted one shows units with none. IIf evaluates both branches, so both
                    ' cells are read either way.
                    lblCantidad.Text = IIf(measure_symbol <> "u" And (Conversion = 0 Or Conversion = 1), FormatNumber(.Cells("quantity").Value, 3), FormatNumber(.Cells("units").Value, 0))
                    ' Percentage discounts are stored as 0–100 and divided by 100 for
                    ' FormatPercent, so 15 shows as 15.00 percent in the current culture's format.
                    lblDescuento.Text = IIf(.Cells("type_discount").Value = 0, FormatPercent(.Cells("discount").Value / 100, 2), .Cells("discount_tax_union").Value)
                    lblPrecio.Text = FormatCurrency(.Cells("pvp_tax").Value.ToString, 2) & "/" & IIf(.Cells("price_units").Value = 0, .Cells("measure_symbol").Value.ToString, "u")

                    ' The decimal key is hidden whenever a whole count is being edited.
                    If (measure_symbol = "u" And TipoEdicion = clsTipos.TipoEdicionTPV.Cantidad) Or TipoEdicion = clsTipos.TipoEdicionTPV.Unidades Then
                        cmdComa.Visible = False
                    Else
                        cmdComa.Visible = True
                    End If

                    ' An active discount mode is realigned to the new line's type: type 0 gives
                    ' DescuentoPor, and any other type, including 2, gives Descuento.
                    If TipoEdicion = clsTipos.TipoEdicionTPV.Descuento Or TipoEdicion = clsTipos.TipoEdicionTPV.DescuentoPor Then
                        TipoEdicion = IIf(.Cells("type_discount").Value = 0, clsTipos.TipoEdicionTPV.DescuentoPor, clsTipos.TipoEdicionTPV.Descuento)
                    End If
                End With
            End If
            ' CompruebaBotonesImg runs whether or not a row was selected.
            CompruebaBotonesImg()
            TLPEdicion.ResumeLayout()
        Catch ex As Exception
            TLPEdicion.ResumeLayout()
            ' Layout is resumed before the message so the panel is not left suspended after an
            ' error.
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub cmdCantidad_Click(sender As System.Object, e As System.EventArgs) Handles cmdCantidad.Click
        ' Without a selected row there is no quantity to edit.
        If dgvTicket.SelectedRows.Count = 0 Then Exit Sub
        ' Any number being typed is closed before the mode changes.
        FinEdicion()
        ' Unit-counted products have only the Cantidad mode, with no decimal key.
        If measure_symbol = "u" Then
            TipoEdicion = clsTipos.TipoEdicionTPV.Cantidad
            cmdComa.Visible = False
            CambiaColorCeldaGrid("quantity", colorCantidad, cmdCantidad.ForeColor)
        ElseIf TipoEdicion = clsTipos.TipoEdicionTPV.Cantidad And LineaActiva = dgvTicket.SelectedRows(0).Cells("id").Value.ToString Then
            TipoEdicion = clsTipos.TipoEdicionTPV.Unidades
            cmdCantidad.Text = Traduce("cantidad") & vbNewLine & "(u)"
            lblCantidad.Text = FormatNumber(dgvTicket.SelectedRows(0).Cells("units").Value, 0)
            cmdComa.Visible = False
            CambiaColorCeldaGrid("units", colorCantidad, cmdCantidad.ForeColor)
        Else
            TipoEdicion = clsTipos.TipoEdicionTPV.Cantidad
            cmdCantidad.Text = Traduce("cantidad") & vbNewLine & "(" & measure_symbol & ")"
            lblCantidad.Text = FormatNumber(dgvTicket.SelectedRows(0).Cells("quantity").Value, 3)
            cmdComa.Visible = True
            CambiaColorCeldaGrid("quantity", colorCantidad, cmdCantidad.ForeColor)
        End If
        ' Only the pressed mode button keeps its mode colour; the keypad takes the same colours.
        ResetBotonActivo()
        cmdCantidad.BackColor = colorCantidad
        ColorTeclado(cmdCantidad.BackColor, cmdCantidad.ForeColor)
    End Sub
    Private Sub cmdDescuento_Click(sender As System.Object, e As System.EventArgs) Handles cmdDescuento.Click
        FinEdicion()
        ' From a non-discount mode, the first press picks the mode matching the stored
        ' TipoDescuento; an unmatched value leaves TipoEdicion unchanged. Later presses cycle the
        ' line's type 0 → 1 → 2 → 0.
        Select Case TipoEdicion
            Case clsTipos.TipoEdicionTPV.Cantidad, clsTipos.TipoEdicionTPV.Unidades, clsTipos.TipoEdicionTPV.Precio
                Select Case TipoDescuento
                    Case 0 : TipoEdicion = clsTipos.TipoEdicionTPV.DescuentoPor
                    Case 1 : TipoEdicion = clsTipos.TipoEdicionTPV.Descuento
                    Case 2 : TipoEdicion = clsTipos.TipoEdicionTPV.DescuentoTot
                End Select
            Case clsTipos.TipoEdicionTPV.DescuentoPor
                ' Each type change also writes discount 0, so the old amount does not carry into
                ' the new type. CargaTicket then reloads the grid from the stored line.
                ModificaLineaTicket(LineaActiva, {"type_discount", "discount"}, {"1", "0"})
                CargaTicket(TicketActivo, "")
                TipoEdicion = clsTipos.TipoEdicionTPV.Descuento
            Case clsTipos.TipoEdicionTPV.Descuento
                ModificaLineaTicket(LineaActiva, {"type_discount", "discount"}, {"2", "0"})
                CargaTicket(TicketActivo, "")
                TipoEdicion = clsTipos.TipoEdicionTPV.DescuentoTot
            Case clsTipos.TipoEdicionTPV.DescuentoTot
                ModificaLineaTicket(LineaActiva, {"type_discount", "discount"}, {"0", "0"})
                CargaTicket(TicketActivo, "")
                TipoEdicion = clsTipos.TipoEdicionTPV.DescuentoPor
        End Select
        ' Every discount type accepts decimals.
        cmdComa.Visible = True
        ResetBotonActivo()
        cmdDescuento.BackColor = colorDescuento
        CambiaColorCeldaGrid("discount_tax_union", colorDescuento, cmdDescuento.ForeColor)
        ColorTeclado(cmdDescuento.BackColor, cmdDescuento.ForeColor)
    End Sub
    Private Sub cmdPrecio_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrecio.Click

        Try
            FinEdicion()
            ' A repeat press in price mode, for a product not counted in units, flips price_units
            ' and zeroes pvp before reloading. A price_units equal to "1" is written back as
            ' "false"; anything else is written as "true".
            If TipoEdicion = clsTipos.TipoEdicionTPV.Precio AndAlso measure_symbol <> "u" Then
                ModificaLineaTicket(LineaActiva, {"pvp", "price_units"}, {"0", IIf(price_units = "1", "false", "true")})
                CargaTicket(TicketActivo, "")
            End If
            TipoEdicion = clsTipos.TipoEdicionTPV.Precio
            cmdComa.Visible = True
            ResetBotonActivo()
            cmdPrecio.BackColor = colorPrecio
            CambiaColorCeldaGrid("pvp_tax", colorPrecio, cmdPrecio.ForeColor)
            ColorTeclado(cmdPrecio.BackColor, cmdPrecio.ForeColor)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ResetBotonActivo()
        Try
            ' Resets all three mode buttons so the caller can colour the single active one.
            cmdCantidad.BackColor = SystemColors.Control
            cmdDescuento.BackColor = SystemColors.Control
            cmdPrecio.BackColor = SystemColors.Control
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ColorTeclado(color As Color, forecolor As Color)
        Try
            ' The keypad takes the active mode's colours, so the current mode shows on every key.
            cmdSigno.BackColor = color
            cmdComa.BackColor = color
            cmd0.BackColor = color
            cmd1.BackColor = color
            cmd2.BackColor = color
            cmd3.BackColor = color
            cmd4.BackColor = color
            cmd5.BackColor = color
            cmd6.BackColor = color
            cmd7.BackColor = color
            cmd8.BackColor = color
            cmd9.BackColor = color

            cmdSigno.ForeColor = forecolor
            cmdComa.ForeColor = forecolor
            cmd0.ForeColor = forecolor
            cmd1.ForeColor = forecolor
            cmd2.ForeColor = forecolor
            cmd3.ForeColor = forecolor
            cmd4.ForeColor = forecolor
            cmd5.ForeColor = forecolor
            cmd6.ForeColor = forecolor
            cmd7.ForeColor = forecolor
            cmd8.ForeColor = forecolor
            cmd9.ForeColor = forecolor
        Catch ex As Exception

        End Try
    End Sub
    Private Sub CambiaColorCeldaGrid(ByVal campo As String, ByVal backcolor As Color, ByVal forecolor As Color)
        Try
            ' An empty grid has nothing to colour. If no row is selected, the first row is
            ' selected so SelectedRows(0) exists below.
            If dgvTicket.RowCount = 0 Then Exit Sub
            If dgvTicket.SelectedRows.Count = 0 Then dgvTicket.Rows(0).Selected = True
            Dim colorSelect As Color = dgvTicket.RowsDefaultCellStyle.SelectionBackColor
            Dim colorAlterno As Color = dgvTicket.AlternatingRowsDefaultCellStyle.BackColor
            ' Only the four editable cells of the selected row are restyled. The named cell gets
            ' the given colours; the others get the grid's selection back colour, with the
            ' alternating-row back colour as their text colour.
            dgvTicket.SelectedRows(0).Cells("quantity").Style.SelectionBackColor = IIf(campo = "quantity", backcolor, colorSelect)
            dgvTicket.SelectedRows(0).Cells("quantity").Style.SelectionForeColor = IIf(campo = "quantity", forecolor, colorAlterno)
            dgvTicket.SelectedRows(0).Cells("units").Style.SelectionBackColor = IIf(campo = "units", backcolor, colorSelect)
            dgvTicket.SelectedRows(0).Cells("units").Style.SelectionForeColor = IIf(campo = "units", forecolor, colorAlterno)
            dgvTicket.SelectedRows(0).Cells("pvp_tax").Style.SelectionBackColor = IIf(campo = "pvp_tax", backcolor, colorSelect)
            dgvTicket.SelectedRows(0).Cells("pvp_tax").Style.SelectionForeColor = IIf(campo = "pvp_tax", forecolor, colorAlterno)
            dgvTicket.SelectedRows(0).Cells("discount_tax_union").Style.SelectionBackColor = IIf(campo = "discount_tax_union", backcolor, colorSelect)
            dgvTicket.SelectedRows(0).Cells("discount_tax_union").Style.SelectionForeColor = IIf(campo = "discount_tax_union", forecolor, colorAlterno)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub cmdAddProduct_GotFocus(sender As Object, e As System.EventArgs) Handles cmdAddProduct.GotFocus
        ' Buttons hand focus straight back to the grid, so Enter and arrow keys keep reaching
        ' dgvTicket_KeyDown.
        dgvTicket.Focus()
    End Sub
    Private Sub cmdCliente_GotFocus(sender As Object, e As System.EventArgs) Handles cmdCliente.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub cmdAddTicket_GotFocus(sender As Object, e As System.EventArgs) Handles cmdAddTicket.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub cmdDelTicket_GotFocus(sender As Object, e As System.EventArgs) Handles cmdDelTicket.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub WB_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Private Sub cmd1_GotFocus(sender As Object, e As EventArgs) Handles cmd1.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub cmd2_GotFocus(sender As Object, e As EventArgs) Handles cmd2.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub cmd3_GotFocus(sender As Object, e As EventArgs) Handles cmd3.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub cmd4_GotFocus(sender As Object, e As EventArgs) Handles cmd4.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub cmd5_GotFocus(sender As Object, e As EventArgs) Handles cmd5.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub cmd6_GotFocus(sender As Object, e As EventArgs) Handles cmd6.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub cmd7_GotFocus(sender As Object, e As EventArgs) Handles cmd7.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub cmd8_GotFocus(sender As Object, e As EventArgs) Handles cmd8.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub cmd9_GotFocus(sender As Object, e As EventArgs) Handles cmd9.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub cmd0_GotFocus(sender As Object, e As EventArgs) Handles cmd0.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub cmdCantidad_GotFocus(sender As Object, e As EventArgs) Handles cmdCantidad.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub cmdDescuento_GotFocus(sender As Object, e As EventArgs) Handles cmdDescuento.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub cmdPrecio_GotFocus(sender As Object, e As EventArgs) Handles cmdPrecio.GotFocus
        dgvTicket.Focus()
    End Sub
    ''' <summary>
    ''' One handler serves all ten digit buttons; the button's Text is the digit passed on.
    ''' </summary>
    Private Sub cmd1_Click(sender As System.Object, e As System.EventArgs) Handles cmd9.Click, cmd8.Click, cmd7.Click, cmd6.Click, cmd5.Click, cmd4.Click, cmd3.Click, cmd2.Click, cmd1.Click, cmd0.Click
        InsertaNumero(DirectCast(sender, Button).Text)
    End Sub
    ''' <summary>
    ''' The first matching case wins. Typing 5 on "0" replaces it with "5". Digits are appended only
    ''' while the text has at most ten characters, so the text holds eleven at most.
    ''' </summary>
    Private Sub InsertaNumero(Numero As String)
        Try
            Select Case True
                Case txtEditor.Text = "0" And Numero <> "+" And Numero <> "-" And Numero <> "." And Numero <> "," : txtEditor.Text = Numero
                Case IsNumeric(Numero) And txtEditor.Text.Length <= 10 : txtEditor.Text &= Numero
                ' "+" only removes a leading minus sign.
                Case Numero = "+" : If txtEditor.Text.Substring(0, 1) = "-" Then txtEditor.Text = txtEditor.Text.Substring(1, txtEditor.Text.Length - 1)
                ' "-" prefixes a minus unless the text is "0" or "0," or is already negative.
                Case Numero = "-" And txtEditor.Text <> "0" And txtEditor.Text <> "0," : If txtEditor.Text.Length > 0 And txtEditor.Text.Substring(0, 1) <> "-" Then txtEditor.Text = "-" & txtEditor.Text
                ' Both "." and "," insert a single comma, and only while the decimal key is
                ' visible; an empty editor becomes "0,".
                Case (Numero = "." Or Numero = ",") And cmdComa.Visible ' Cuando se pulsa la coma
                    If Not txtEditor.Text.Contains(",") Then
                        If txtEditor.Text = "" Then txtEditor.Text = "0," Else txtEditor.Text &= ","
                    End If
            End Select
            ' Any non-empty text marks an edit in progress, shows picEditor and starts tmrEdicion.
            If txtEditor.Text <> "" Then
                Edicion = True
                picEditor.Visible = True
                tmrEdicion.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub BorraNumero()
        Try
            ' Deleting the last remaining character ends the edit through FinEdicion instead of
            ' leaving empty text.
            If txtEditor.Text.Length > 1 Then
                txtEditor.Text = txtEditor.Text.Substring(0, txtEditor.Text.Length - 1)
            Else
                FinEdicion()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub frmTPV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try

            ' "/" is matched only so it is ignored. Digits, signs and separators take the same
            ' path as the on-screen keypad.
            Select Case e.KeyChar
                Case "/"
                Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "+", "-", ".", ","
                    InsertaNumero(e.KeyChar)
            End Select
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtEditor_GotFocus(sender As Object, e As EventArgs)
        ' Keeps focus on the grid, like the button GotFocus handlers above.
        dgvTicket.Focus()
    End Sub
    Private Sub dgvTicket_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvTicket.KeyDown
        Try
            Select Case True
                ' Enter, Up and Down are marked handled so the grid does not act on them itself.
                Case e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down : e.Handled = True
            End Select
        Catch ex As Exception

        End Try
    End Sub
End Class
