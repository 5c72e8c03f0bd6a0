' Drives the point-of-sale form's keypad editing, global discount button, product picture
' carousel, receipt printing and payment launch. Editing state lives in TipoEdicion, Edicion and
' EdicionDescuentoGlobal, and FinEdicion is the single place that resets it. The carousel shares
' pictures and pictureIndex between the timer and the arrow buttons, and CompruebaBotonesImg
' resyncs the counter and arrows after each move. Several buttons push focus back to dgvTicket so
' the grid keeps keyboard input.
Option Compare Text
Imports CALRODOR.modMain
Imports CALRODOR.modBD
Imports CALRODOR.modFunc
Imports CALRODOR.clsTipos
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class frmTPV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restores the button colour for the current edit mode and then clears all editing state.
    ''' Unidades shares cmdCantidad, and both discount variants share cmdDescuento. It also stops
    ''' the blink timer and hides the pencil icon. Errors are swallowed.
    ''' </summary>
    Private Sub FinEdicion()
        Try
            Select Case TipoEdicion
                Case TipoEdicionTPV.Cantidad
                    cmdCantidad.BackColor = colorCantidad
                Case TipoEdicionTPV.Descuento
                    cmdDescuento.BackColor = colorDescuento
                Case TipoEdicionTPV.Precio
                    cmdPrecio.BackColor = colorPrecio
                Case TipoEdicionTPV.Unidades
                    cmdCantidad.BackColor = colorCantidad
                Case TipoEdicionTPV.DescuentoPor
                    cmdDescuento.BackColor = colorDescuento
                Case TipoEdicionTPV.DescuentoTot
                    cmdDescuento.BackColor = colorDescuento
            End Select
            cmdDescuentoGlobal.BackColor = Color.Cornsilk
            EdicionDescuentoGlobal = False
            picEditor.Visible = False
            txtEditor.Text = ""
            Edicion = False
            txtEditor.BackColor = SystemColors.Control
            tmrEdicion.Enabled = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Each tick toggles the editor text between black and gray and swaps the pencil image, so the
    ''' editor blinks while editing is active. FinEdicion stops it by disabling tmrEdicion.
    ''' </summary>
    Private Sub tmrEdicion_Tick(sender As Object, e As EventArgs) Handles tmrEdicion.Tick
        Try
            picEditor.Visible = True
            If txtEditor.ForeColor = Color.Black Then
                txtEditor.ForeColor = Color.Gray
                picEditor.Image = My.Resources.pencil
            Else
                txtEditor.ForeColor = Color.Black
                picEditor.Image = My.Resources.pencil_75_opacity
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cmdSigno_Click(sender As Object, e As EventArgs) Handles cmdSigno.Click
        Try
            ' Acts only when the editor holds a number. A positive value sends "-" to
            ' InsertaNumero, and zero or negative sends "+". For example, "12" sends "-", and "-3"
            ' or "0" sends "+".
            If txtEditor.Text <> "" And IsNumeric(txtEditor.Text) Then
                If FormatNumber(txtEditor.Text) > 0 Then
                    InsertaNumero("-")
                Else
                    InsertaNumero("+")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sends focus straight back to the ticket grid, so pressing this keypad button never takes
    ''' keyboard input away from dgvTicket. The other GotFocus handlers here do the same.
    ''' </summary>
    Private Sub cmdSigno_GotFocus(sender As Object, e As EventArgs) Handles cmdSigno.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub cmdComa_Click(sender As Object, e As EventArgs) Handles cmdComa.Click
        InsertaNumero(",")
    End Sub
    Private Sub cmdComa_GotFocus(sender As Object, e As EventArgs) Handles cmdComa.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub txtEditor_GotFocus1(sender As Object, e As EventArgs) Handles txtEditor.GotFocus
        dgvTicket.Focus()
    End Sub
    ''' <summary>
    ''' Draws a single page that holds the total label's text in a 16pt heading followed by eleven
    ''' lines of fixed text in 10pt.
    ''' </summary>
    Private Sub TiquetPrint_PrintPage(sender As Object, e As PrintPageEventArgs) Handles TiquetPrint.PrintPage
        Dim xPos As Single = 10
        Dim yPos As Single

        Dim HeadingFont As Font = New Drawing.Font("Arial", 16, FontStyle.Bold)
        ' The heading starts one heading-height below the top margin rather than at zero.
        yPos = HeadingFont.GetHeight(e.Graphics)
        e.Graphics.DrawString(lblTotal.Text, HeadingFont, Brushes.Black, CSng(xPos), CSng(yPos))

        Dim ListFont As New Drawing.Font("Arial", 10, FontStyle.Bold)
        ' Each following line sits one list-font height plus 10 units below the previous one.
        yPos += ListFont.GetHeight(e.Graphics) + 10
        e.Graphics.DrawString("2ª línea", ListFont, Brushes.Black, CSng(xPos), CSng(yPos))
        For i As Integer = 1 To 10
            yPos += ListFont.GetHeight(e.Graphics) + 10
            e.Graphics.DrawString("2ª línea", ListFont, Brushes.Black, CSng(xPos), CSng(yPos))
        Next

        ' The fonts are disposed once drawing ends because they hold GDI handles.
        HeadingFont.Dispose()
        ListFont.Dispose()

        e.HasMorePages = False
    End Sub
    ''' <summary>
    ''' Builds the receipt in a clsTicket in this order: header, items, totals, payments, footer. It
    ''' then prints it with the configured font, printer and characters-per-line setting. Any
    ''' failure, such as a missing company row, is reported through Msj.
    ''' </summary>
    Public Sub ImprimeTiquet()
        Try
            Dim Ticket As New clsTicket
            Dim empresa As DataTable, centro As DataTable
            ' The company and centre rows are found by the company_id and centre_id read from
            ' pos_terminal. Rows(0) must exist in each table.
            empresa = DameTabla("company_company", "*", "id", DameDato("pos_terminal", "company_id", "1", "1", "", ""), "", "", "", "")
            centro = DameTabla("company_companycentre", "*", "id", DameDato("pos_terminal", "centre_id", "1", "1", "", ""), "", "", "", "")
            Ticket.AddHeaderLine(empresa.Rows(0).Item("corporate_name").ToString)
            Ticket.AddHeaderLine(DameDomicilio("company_company", empresa.Rows(0).Item("id"), False))
            Ticket.AddHeaderLine(centro.Rows(0).Item("name").ToString & " " & centro.Rows(0).Item("street_name").ToString)

            Ticket.AddSubHeaderLine(empresa.Rows(0).Item("corporate_name").ToString & " - Ticket # " & TicketActivo)
            Ticket.AddSubHeaderLine(Date.Now.ToShortDateString & " " & Date.Now.ToShortTimeString)

            ' Column heading row, with the fourth column left blank.
            Ticket.AddItem("CANT.", "ARTÍCULO", "TOTAL", "")

            ' One item per grid row, using FormattedValue so the receipt text matches what the
            ' grid shows.
            For Each FilaTicket As DataGridViewRow In dgvTicket.Rows
                Ticket.AddItem(FilaTicket.Cells("quantity").FormattedValue, FilaTicket.Cells("product_description").FormattedValue, FilaTicket.Cells("importe").FormattedValue, FilaTicket.Cells("pvp_tax").FormattedValue)
            Next

            ' Totals come from CalcBase, CalcTax and CalcTotal, formatted to 2 decimals.
            Ticket.AddTotal("SUBTOTAL", FormatCurrency(CalcBase, 2))
            Ticket.AddTotal("IVA", FormatCurrency(CalcTax, 2))
            Ticket.AddTotal("TOTAL", FormatCurrency(CalcTotal, 2))
            ' An empty total line acts as a spacer before the payments.
            Ticket.AddTotal("", "")
            Dim PagosTicket As New DataTable
            ' Payments for this ticket are summed and grouped by the cash, card and credit flags,
            ' giving one row per flag combination.
            PagosTicket = DameTabla("sales_payment", "SUM(amount) as amount, SUM(receive) as receive, SUM(change) as change, cash, card, credit", "ticket_number", TicketActivo, "", "", "", "cash, card, credit")
            If PagosTicket IsNot Nothing Then
                For Each FilaPagos As DataRow In PagosTicket.Rows
                    ' Select Case True takes the first flag that is true, in the order cash, card,
                    ' credit. A row with no flag set adds nothing. Only cash also lists the amount
                    ' received and the change.
                    Select Case True
                        Case FilaPagos.Item("cash")
                            Ticket.AddTotal("Efectivo", FormatCurrency(FilaPagos.Item("amount"), 2, TriState.True))
                            Ticket.AddTotal(" + Recibido", FormatCurrency(FilaPagos.Item("receive"), 2, TriState.True))
                            Ticket.AddTotal(" - Cambio", FormatCurrency(FilaPagos.Item("change"), 2, TriState.True))
                        Case FilaPagos.Item("card")
                            Ticket.AddTotal("Tarjeta", FormatCurrency(FilaPagos.Item("amount"), 2, TriState.True))
                        Case FilaPagos.Item("credit")
                            Ticket.AddTotal("A crédito", FormatCurrency(FilaPagos.Item("amount"), 2, TriState.True))
                    End Select
                Next
            End If
            Ticket.AddTotal("", "")

            Ticket.AddFooterLine("Le atendió: " & Session.Name)
            Ticket.AddFooterLine(empresa.Rows(0).Item("tax_identification_number").ToString)
            Ticket.AddFooterLine(empresa.Rows(0).Item("telephone").ToString)
            Ticket.AddFooterLine(empresa.Rows(0).Item("email").ToString)
            Ticket.AddFooterLine(empresa.Rows(0).Item("web_address").ToString)
            Ticket.AddFooterLine("GRACIAS POR SU VISITA")

            Ticket.PrintTicket(My.Settings.FontTicket, TiquetPrinterSettings.myPrinterSettings, My.Settings.TicketCharNum)
        Catch ex As Exception
            Msj(ex.Message, False, 6)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the total reprints the receipt for the active ticket.
    ''' </summary>
    Private Sub lblTotal_Click(sender As Object, e As EventArgs) Handles lblTotal.Click
        Try
            ImprimeTiquet()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Cycles through three states on repeated presses. Outside global-discount editing, it zeroes
    ''' the discount, enters editing and reads the stored discount type. While editing with type 0,
    ''' it switches to type 1 and stays in editing. While editing with any other type, it resets to
    ''' type 0 and ends editing. For example, a ticket stored as type 0 goes enter, switch to type
    ''' 1, then exit.
    ''' </summary>
    Private Sub cmdDescuentoGlobal_Click(sender As Object, e As EventArgs) Handles cmdDescuentoGlobal.Click
        Try
            Dim valores(), campos() As String
            If EdicionDescuentoGlobal Then
                If TipoDescuentoGlobal = 0 Then
                    campos = {"type_discount", "discount"}
                    valores = {"1", "0"}
                    ' The header is written before CargaTicket so that the reloaded ticket already
                    ' shows the zero discount.
                    ModificaCabeceraTicket(TicketActivo, campos, valores)
                    CargaTicket(TicketActivo, LineaActiva)
                    Edicion = True
                    EdicionDescuentoGlobal = True
                    cmdCantidad.BackColor = SystemColors.Control
                    cmdDescuentoGlobal.BackColor = Color.NavajoWhite
                    ColorTeclado(cmdDescuentoGlobal.BackColor, cmdDescuentoGlobal.ForeColor)
                    TipoDescuentoGlobal = 1
                    cmdDescuentoGlobal.Image = My.Resources.star
                    ' Seeds the editor with 0, and the decimal key is shown so a fractional
                    ' discount can be typed.
                    InsertaNumero("0")
                    cmdComa.Visible = True
                Else
                    campos = {"type_discount", "discount"}
                    valores = {"0", "0"}
                    ModificaCabeceraTicket(TicketActivo, campos, valores)
                    cmdDescuentoGlobal.BackColor = Color.Cornsilk
                    ' FinEdicion runs before the reload, so the grid is redrawn with editing
                    ' already off.
                    FinEdicion()
                    CargaTicket(TicketActivo, LineaActiva)
                End If
            Else
                campos = {"discount"}
                valores = {"0"}
                ModificaCabeceraTicket(TicketActivo, campos, valores)
                CargaTicket(TicketActivo, LineaActiva)
                Edicion = True
                EdicionDescuentoGlobal = True
                cmdCantidad.BackColor = SystemColors.Control
                cmdDescuentoGlobal.BackColor = Color.NavajoWhite
                ColorTeclado(cmdDescuentoGlobal.BackColor, cmdDescuentoGlobal.ForeColor)
                TipoDescuentoGlobal = DameTipoDescuentoGlobal(TicketActivo)
                cmdDescuentoGlobal.Image = My.Resources.star
                InsertaNumero("0")
                cmdComa.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub cmdDescuentoGlobal_GotFocus(sender As Object, e As EventArgs) Handles cmdDescuentoGlobal.GotFocus
        dgvTicket.Focus()
    End Sub

    ''' <summary>
    ''' The progress bar acts as a countdown. When it reaches its maximum, the next picture is
    ''' shown, wrapping to the first after the last. For example, with 3 pictures, index 2 goes to
    ''' 0. The bar then restarts.
    ''' </summary>
    Private Sub tmrPic_Tick(sender As Object, e As EventArgs) Handles tmrPic.Tick
        Try
            pbPic.Value += 1
            If pbPic.Value >= pbPic.Maximum Then
                If pictureIndex < pictures.Length - 1 Then
                    pictureIndex += 1

                Else
                    pictureIndex = 0
                End If
                SetPicture(pictures(pictureIndex), pic)
                CompruebaBotonesImg()
                pbPic.Value = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdImgSig_Click(sender As Object, e As EventArgs) Handles cmdImgSig.Click
        Try
            ' Resetting the bar gives the newly chosen picture a full display period. Unlike the
            ' timer, this button stops at the last picture instead of wrapping.
            pbPic.Value = 0
            If pictureIndex < pictures.Length - 1 Then
                pictureIndex += 1
                SetPicture(pictures(pictureIndex), pic)
            End If

        Catch ex As Exception

        Finally
            ' Runs in Finally, so the counter and arrows are refreshed even when nothing moved.
            CompruebaBotonesImg()
        End Try
    End Sub

    Private Sub cmdImgAnt_Click(sender As Object, e As EventArgs) Handles cmdImgAnt.Click
        Try
            ' Stops at the first picture without wrapping.
            pbPic.Value = 0
            If pictureIndex > 0 Then
                pictureIndex -= 1
                SetPicture(pictures(pictureIndex), pic)
            End If

        Catch ex As Exception
        Finally
            CompruebaBotonesImg()
        End Try
    End Sub
    Private Sub CompruebaBotonesImg()
        Try

            If pictures.Length > 0 Then

                ' The counter is 1-based, so index 0 of 4 pictures shows "1 / 4".
                lblNumberPics.Text = (pictureIndex + 1).ToString + " / " + pictures.Length.ToString
            Else
                lblNumberPics.Text = ""
            End If
            ' Each arrow is enabled only when a move in its direction stays inside the array.
            cmdImgAnt.Enabled = pictureIndex > 0
            cmdImgSig.Enabled = pictureIndex < pictures.Length - 1
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Opens the enlarged photo as a modal dialog and pauses the carousel timer until the dialog
    ''' closes, so the picture does not change underneath it.
    ''' </summary>
    Private Sub pic_Click(sender As Object, e As EventArgs) Handles pic.Click
        Try
            If pictures Is Nothing Then Exit Sub
            If pictures.Length > 0 Then
                Dim frmFoto As Form = MuestraFoto(pic)
                If frmFoto IsNot Nothing Then
                    tmrPic.Stop()
                    frmFoto.ShowDialog()
                    tmrPic.Start()
                End If
            End If
        Catch ex As Exception
            Msj(ex.Message, False, 6)
        End Try
    End Sub
    Private Sub cmdImgSig_GotFocus(sender As Object, e As EventArgs) Handles cmdImgSig.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub cmdImgAnt_GotFocus(sender As Object, e As EventArgs) Handles cmdImgAnt.GotFocus
        dgvTicket.Focus()
    End Sub
    Private Sub cmdPago_Click(sender As Object, e As EventArgs) Handles cmdPago.Click
        Try
            ' The total, rounded to 2 decimals, and the ticket number are set on the payments form
            ' before ShowDialog, so they are in place when it opens.
            frmPayments.Cantidad = FormatNumber(CalcTotal, 2)
            frmPayments.TicketActivo = TicketActivo
            frmPayments.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvTicket_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTicket.CellContentClick

    End Sub

    ''' <summary>
    ''' While a customer is attached, hovering changes the button caption to the translated
    ''' remove-customer text.
    ''' </summary>
    Private Sub cmdCliente_MouseEnter(sender As Object, e As EventArgs) Handles cmdCliente.MouseEnter
        Try
            If ClienteActivo <> "" Then cmdCliente.Text = Traduce("quitar_cliente")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdCliente_MouseLeave(sender As Object, e As EventArgs) Handles cmdCliente.MouseLeave
        Try
            ' On leaving, the caption is restored to the customer's corporate name, read again
            ' from customers_customer.
            If ClienteActivo <> "" Then cmdCliente.Text = DameDato("customers_customer", "corporate_name", "id", ClienteActivo, "", "")
        Catch ex As Exception

        End Try
    End Sub

End Class
