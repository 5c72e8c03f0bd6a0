' Runs the payment screen for one ticket. The caller sets the public ticket number and total, then
' the screen records cash, card or credit payments against that ticket and lists them. A payment
' mode button picks the payment type, and the keypad or keyboard fills an amount editor. Enter
' hands that amount to InsertaPago, and CargaPagos then reloads the payments, works out how much
' is still owed and turns the controls on or off. Printing is offered only once the payments reach
' the total. Closing the screen with payments listed asks first and then calls BorraPago. Option
' Compare Text makes string comparisons here, such as the control-name checks in CargaPagos,
' ignore letter case.
Option Compare Text

Public Class frmPayments

    ''' <summary>
    ''' Sits between the payments table and the grid so the rows can be sorted by the hidden date
    ''' column without changing the table.
    ''' </summary>
    Dim bsPayments As New BindingSource()
    Dim dsPayments As New DataTable

    ''' <summary>
    ''' Public fields are set by the caller before the form loads; Load shows Cantidad straight
    ''' away, and every query and InsertaPago call uses TicketActivo.
    ''' </summary>
    Public TicketActivo As Integer = 0
    Public Cantidad As Double = 0.0
    ''' <summary>
    ''' Rebuilt by CargaPagos as the sum of the amount column, so anything assigned from outside is
    ''' overwritten on the first load.
    ''' </summary>
    Public Pagado As Double = 0.0

    ''' <summary>
    ''' These colours mark the active mode button, tint the keypad through ColorTeclado and tint
    ''' grid rows by payment type, so each type looks the same everywhere.
    ''' </summary>
    Dim colorEfectivo As Color = Color.LightSteelBlue
    Dim colorTarjeta As Color = Color.LightSalmon
    Dim colorCredito As Color = Color.NavajoWhite

    ''' <summary>
    ''' True while the editor holds an amount that Enter will submit; it decides whether Enter
    ''' inserts a payment or presses OK.
    ''' </summary>
    Dim Edicion As Boolean = False
    Dim TipoPago As clsTipos.TipoPago

#Region "FORM"

    Private Sub frmPayments_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Leaving with payments already recorded asks for confirmation; refusing cancels the close,
    ''' and accepting calls BorraPago with its flag True, whereas undo passes False.
    ''' </summary>
    Private Sub frmPayments_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If dgvPayments.Rows.Count > 0 Then
                If MsgConfirma(Me, Traduce("cancelar_pago"), Nothing, False) Then
                    BorraPago(TicketActivo, Session.id, True)
                Else
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Select Case True runs only the first matching case, so Enter goes to the insert branch while
    ''' Edicion is set and to cmdOk otherwise. An empty or non-numeric editor makes CDbl throw here,
    ''' and the catch shows the message through Msj.
    ''' </summary>
    Private Sub frmPayments_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case True
                ' Up and Down step through cash, card and credit in that order, but only onto a
                ' button that is enabled; credit is disabled once any payment exists.
                Case e.KeyCode = Keys.Up
                    Select Case True
                        Case TipoPago = clsTipos.TipoPago.Efectivo And cmdCredito.Enabled
                            Exit Sub
                        Case TipoPago = clsTipos.TipoPago.Tarjeta And cmdEfectivo.Enabled
                            cmdEfectivo.PerformClick()
                            Exit Sub
                        Case TipoPago = clsTipos.TipoPago.Credito And cmdTarjeta.Enabled
                            cmdTarjeta.PerformClick()
                            Exit Sub
                    End Select
                Case e.KeyCode = Keys.Down
                    Select Case True
                        Case TipoPago = clsTipos.TipoPago.Efectivo And cmdTarjeta.Enabled
                            cmdTarjeta.PerformClick()
                            Exit Sub
                        Case TipoPago = clsTipos.TipoPago.Tarjeta And cmdCredito.Enabled
                            cmdCredito.PerformClick()
                            Exit Sub
                        Case TipoPago = clsTipos.TipoPago.Credito And cmdEfectivo.Enabled
                            Exit Sub
                    End Select
                ' Backspace and Delete are ignored in credit mode, where the editor keeps the
                ' prefilled amount.
                Case e.KeyCode = Keys.Back
                    If Not TipoPago = clsTipos.TipoPago.Credito Then BorraNumero()
                Case e.KeyCode = Keys.Delete
                    If Not TipoPago = clsTipos.TipoPago.Credito Then FinEdicion()
                Case e.KeyCode = Keys.Enter And Edicion 'Inserta Pago
                    If CDbl(txtEditor.Text) = 0 Then Exit Sub
                    Select Case TipoPago
                        Case clsTipos.TipoPago.Efectivo
                            ' Cash must cover at least the balance. For a 25.40 balance, typing 30
                            ' passes 25.40 and 30.00 to InsertaPago, while typing 20 is ignored.
                            If CDbl(txtEditor.Text) < (Cantidad - Pagado) Then Exit Sub
                            InsertaPago(TicketActivo, Session.id, clsTipos.TipoPago.Efectivo, Cantidad - Pagado, CDbl(FormatNumber(txtEditor.Text, 2, , , TriState.False)))
                            OpenDrawer("")
                        Case clsTipos.TipoPago.Tarjeta
                            ' Card compares the typed figure with the outstanding balance.
                            ' InsertaPago stores the typed figure as the card amount.
                            If CDbl(txtEditor.Text) > (Cantidad - Pagado) Then Exit Sub
                            InsertaPago(TicketActivo, Session.id, clsTipos.TipoPago.Tarjeta, Cantidad - Pagado, CDbl(FormatNumber(txtEditor.Text, 2, , , TriState.False)))
                        Case clsTipos.TipoPago.Credito
                            ' Credit must equal the whole ticket total, not the balance; the
                            ' credit button is only enabled when no payment exists, so the two
                            ' match then.
                            If CDbl(txtEditor.Text) <> Cantidad Then Exit Sub
                            InsertaPago(TicketActivo, Session.id, clsTipos.TipoPago.Credito, Cantidad - Pagado, CDbl(FormatNumber(txtEditor.Text, 2, , , TriState.False)))
                    End Select
                    ' Clearing the editor before reloading lets CargaPagos decide afresh whether
                    ' to prefill it.
                    FinEdicion()
                    CargaPagos()
                Case e.KeyCode = Keys.Enter And Not Edicion
                    cmdOk.PerformClick()
                Case e.Control And e.KeyCode = Keys.D
                    cmdDeshacer.PerformClick()
            End Select
        Catch ex As Exception
            Msj(ex.Message, False, 6)
        End Try
    End Sub

    Private Sub frmPayments_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' In credit mode typed characters are dropped, so the amount stays the prefilled
            ' figure.
            If TipoPago = clsTipos.TipoPago.Credito Then Exit Sub
            Select Case e.KeyChar
                Case ",", ".", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                    InsertaNumero(e.KeyChar)
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmPayments_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The form takes three quarters of the primary monitor's width and four fifths of its
            ' height; a 1920 by 1080 screen gives 1440 by 864.
            Width = (SystemInformation.PrimaryMonitorSize.Width) - (SystemInformation.PrimaryMonitorSize.Width / 4)
            Height = (SystemInformation.PrimaryMonitorSize.Height) - (SystemInformation.PrimaryMonitorSize.Height / 5)
            CenterToScreen()

            ExtendedMethods.DoubleBuffered(dgvPayments, True)
            dgvPayments.Font = New Font("Segoe UI", 14)

            'Traducciones
            cmdCancel.Text = Traduce("cancelar")
            cmdOk.Text = Traduce("imprimir_tiquet")
            cmdEfectivo.Text = "+ " + Traduce("efectivo")
            cmdTarjeta.Text = "+ " + Traduce("tarjeta")
            cmdCredito.Text = "+ " + Traduce("a_credito")
            cmdDeshacer.Text = Traduce("deshacer") + vbCrLf + "[Ctrl + D]"

            lblTotal.Text = Traduce("total_a_pagar")
            lblCantidad.Text = FormatCurrency(Cantidad, 2)
            lblEntrega.Text = Traduce("entrega")
            lblPendiente.Text = Traduce("pendiente")

            ' Clicking cash first sets TipoPago before CargaPagos runs, so the load ends in cash
            ' mode with an empty editor.
            cmdEfectivo.PerformClick()
            CargaPagos()
            FinEdicion()

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "BOTONES GENERICOS"
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
#End Region

#Region "Updates Pagos"

    ''' <summary>
    ''' Reloads this cashier's payments for the active ticket, recomputes Pagado and sets the
    ''' screen's state. A Nothing table is treated as no payments: undo is disabled and credit
    ''' allowed. Any payment disables credit and enables undo.
    ''' </summary>
    Private Sub CargaPagos()
        Try
            dsPayments = Nothing
            Pagado = 0.0
            Dim sSql As String
            sSql = "cash, card, credit, "
            ' Each row gets a translated payment-type label, with single quotes doubled so the
            ' translation cannot break the SQL literal; the leading spaces leave room for the icon
            ' that CellPainting draws.
            sSql += "(CASE WHEN cash = true THEN '     " & Replace(Traduce("efectivo"), "'", "''") & "' WHEN card = true THEN '     " & Replace(Traduce("tarjeta"), "'", "''") & "' WHEN credit = true THEN '     " & Replace(Traduce("a_credito"), "'", "''") & "' END) As forma_de_pago, "
            sSql += "amount, receive, change, date as date_oculto"
            dsPayments = DameTabla("sales_payment", sSql, "1", "1", " AND cashier_id = " & Session.id & " AND ticket_number = " & TicketActivo, "", "", "")

            If dsPayments IsNot Nothing Then
                Pagado = CDbl(dsPayments.Compute("SUM(amount)", String.Empty))
                cmdDeshacer.Enabled = True
                cmdCredito.Enabled = False
            Else
                cmdDeshacer.Enabled = False
                cmdCredito.Enabled = True
            End If

            ' The sort is cleared before the data source changes and set again only when there is
            ' a table, since the date_oculto column exists only then.
            bsPayments.Sort = ""
            bsPayments.DataSource = dsPayments
            If dsPayments IsNot Nothing Then bsPayments.Sort = "date_oculto"
            ' Unbinding first makes the grid take the new table's columns; Mono's grid keeps none
            ' when the first payment arrives on a grid bound to no table.
            dgvPayments.DataSource = Nothing
            dgvPayments.DataSource = bsPayments
            FormatoColumnas(dgvPayments)

            lblCantidadPendiente.Text = FormatCurrency(Cantidad - Pagado, 2)

            ' Once the payments reach the total, the entry controls in TLPEdicion are switched off
            ' and printing is enabled; undo and credit keep the states set above. Otherwise the
            ' editor is prefilled with the balance and printing stays off.
            If Pagado >= Cantidad Then
                FinEdicion()
                For Each ctrl As Control In TLPEdicion.Controls
                    If Not ctrl.Name = "cmdDeshacer" And Not ctrl.Name = "cmdCredito" Then ctrl.Enabled = False
                Next
                cmdOk.Enabled = True
            Else
                txtEditor.Text = FormatNumber(Cantidad - Pagado, 2)
                Edicion = True
                picEditor.Visible = True
                tmrEdicion.Enabled = True
                For Each ctrl As Control In TLPEdicion.Controls
                    If Not ctrl.Name = "cmdDeshacer" And Not ctrl.Name = "cmdCredito" Then ctrl.Enabled = True
                Next
                cmdOk.Enabled = False
            End If

            ' In cash mode the prefill is cleared again, so a cash amount is always typed from
            ' scratch.
            If TipoPago = clsTipos.TipoPago.Efectivo Then FinEdicion()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmd1_Click(sender As Object, e As EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd4.Click, cmd5.Click, cmd6.Click, cmd7.Click, cmd8.Click, cmd9.Click
        InsertaNumero(CType(sender, Button).Text)
    End Sub

    Private Sub InsertaNumero(Numero As String)
        Try
            ' Input stops once two decimals follow the comma: with "12,5" the third-last character
            ' is "2" and a digit is allowed, but with "12,50" it is "," and every key is ignored.
            ' Nothing is accepted when the ticket is already paid.
            If txtEditor.Text.Length >= 3 AndAlso txtEditor.Text.Substring(txtEditor.Text.Length - 3, 1) = "," Then Exit Sub
            If Pagado >= Cantidad Then Exit Sub
            Select Case True
                ' A lone "0" is replaced by the first digit rather than extended, so "0" then "7"
                ' gives "7", not "07".
                Case txtEditor.Text = "0" And Not Numero = "+" And Not Numero = "-" And Not Numero = "." And Not Numero = ","
                    txtEditor.Text = Numero
                ' Digits are appended only while the text has at most 10 characters, which caps it
                ' at 11.
                Case IsNumeric(Numero) And txtEditor.Text.Length <= 10
                    txtEditor.Text += Numero
                Case Numero = "+"
                    If txtEditor.Text.Substring(0, 1) = "-" Then txtEditor.Text = txtEditor.Text.Substring(1, txtEditor.Text.Length - 1)
                Case Numero = "-" And Not txtEditor.Text = "0" And Not txtEditor.Text = "0,"
                    If txtEditor.Text.Length > 0 And Not txtEditor.Text.Substring(0, 1) = "-" Then
                        txtEditor.Text = "-" & txtEditor.Text
                    End If
                ' Both "." and "," add a single comma, and only while the comma key is visible; on
                ' an empty editor a comma becomes "0,".
                Case (Numero = "." Or Numero = ",") And cmdComa.Visible
                    If Not txtEditor.Text.Contains(",") Then
                        If txtEditor.Text = "" Then txtEditor.Text = "0," Else txtEditor.Text &= ","
                    End If
            End Select
            ' Any non-empty result switches on editing mode and the blinking indicator, so Enter
            ' will submit it.
            If Not txtEditor.Text = "" Then
                Edicion = True
                picEditor.Visible = True
                tmrEdicion.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BorraNumero()
        Try
            ' Deleting the last remaining character ends the edit instead of leaving an empty
            ' editor.
            If txtEditor.Text.Length > 1 Then
                txtEditor.Text = txtEditor.Text.Substring(0, txtEditor.Text.Length - 1)
            Else
                FinEdicion()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' While editing, each tick swaps the editor's text between black and gray and swaps the pencil
    ''' image, so the pending amount blinks.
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

    ''' <summary>
    ''' Restores the colour of the current mode's button, empties the editor and stops the blinking.
    ''' Enter then falls through to the OK button.
    ''' </summary>
    Private Sub FinEdicion()
        Try
            Select Case TipoPago
                Case clsTipos.TipoPago.Efectivo
                    cmdEfectivo.BackColor = colorEfectivo
                Case clsTipos.TipoPago.Tarjeta
                    cmdTarjeta.BackColor = colorTarjeta
                Case clsTipos.TipoPago.Credito
                    cmdCredito.BackColor = colorCredito
            End Select
            picEditor.Visible = False
            txtEditor.Text = ""
            Edicion = False
            txtEditor.BackColor = SystemColors.Control
            tmrEdicion.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdSigno_Click(sender As Object, e As EventArgs) Handles cmdSigno.Click
        Try
            ' A positive amount is made negative by adding "-"; anything else goes through the "+"
            ' branch, which strips a leading "-".
            If Not txtEditor.Text = "" And IsNumeric(txtEditor.Text) Then
                If CDbl(FormatNumber(txtEditor.Text, -1)) > 0 Then InsertaNumero("-") Else InsertaNumero("+")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdComa_Click(sender As Object, e As EventArgs) Handles cmdComa.Click
        InsertaNumero(",")
    End Sub

    Private Sub ResetBotonActivo()
        Try
            cmdEfectivo.BackColor = SystemColors.Control
            cmdTarjeta.BackColor = SystemColors.Control
            cmdCredito.BackColor = SystemColors.Control
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ColorTeclado(color As Color, forecolor As Color)
        Try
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

    ''' <summary>
    ''' FinEdicion runs first so the old mode's edit is closed, and ResetBotonActivo then clears
    ''' every mode button before the new one is coloured. Unlike card and credit, cash leaves the
    ''' editor empty.
    ''' </summary>
    Private Sub cmdEfectivo_Click(sender As Object, e As EventArgs) Handles cmdEfectivo.Click
        FinEdicion()
        TipoPago = clsTipos.TipoPago.Efectivo
        ResetBotonActivo()
        cmdEfectivo.BackColor = colorEfectivo
        ColorTeclado(cmdEfectivo.BackColor, cmdEfectivo.ForeColor)
        FinEdicion()
    End Sub

    ''' <summary>
    ''' Card and credit prefill the editor with the balance and start editing, so Enter alone
    ''' records the full outstanding amount.
    ''' </summary>
    Private Sub cmdTarjeta_Click(sender As Object, e As EventArgs) Handles cmdTarjeta.Click
        FinEdicion()
        TipoPago = clsTipos.TipoPago.Tarjeta
        ResetBotonActivo()
        cmdTarjeta.BackColor = colorTarjeta
        ColorTeclado(cmdTarjeta.BackColor, cmdTarjeta.ForeColor)
        txtEditor.Text = FormatNumber(Cantidad - Pagado, 2)
        Edicion = True
        picEditor.Visible = True
        tmrEdicion.Enabled = True
    End Sub

    Private Sub cmdCredito_Click(sender As Object, e As EventArgs) Handles cmdCredito.Click
        FinEdicion()
        TipoPago = clsTipos.TipoPago.Credito
        ResetBotonActivo()
        cmdCredito.BackColor = colorCredito
        ColorTeclado(cmdCredito.BackColor, cmdCredito.ForeColor)
        txtEditor.Text = FormatNumber(Cantidad - Pagado, 2)
        Edicion = True
        picEditor.Visible = True
        tmrEdicion.Enabled = True
    End Sub

#End Region

#Region "gridpayments"
    ''' <summary>
    ''' Paints the payment-type cell normally, then draws an icon and tints the row by whichever of
    ''' cash, card or credit is non-zero, in that order. The icon is drawn 8 pixels from the left
    ''' and 7 from the top, over the label's leading spaces. Setting Handled stops the grid from
    ''' painting the cell again over the icon.
    ''' </summary>
    Private Sub dgvPayments_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvPayments.CellPainting
        Try
            If e.RowIndex >= 0 Then
                Dim NombreColumna As String = dgvPayments.Columns(e.ColumnIndex).Name
                If NombreColumna = "forma_de_pago" Then
                    e.Paint(e.CellBounds, DataGridViewPaintParts.All)

                    Dim imagen As Bitmap = My.Resources.coins_16
                    Select Case True
                        Case dgvPayments.Rows(e.RowIndex).Cells("cash").Value <> 0
                            imagen.Dispose()
                            imagen = My.Resources.coins_16
                            dgvPayments.Rows(e.RowIndex).DefaultCellStyle.BackColor = colorEfectivo
                        Case dgvPayments.Rows(e.RowIndex).Cells("card").Value <> 0
                            imagen.Dispose()
                            imagen = My.Resources.card_16
                            dgvPayments.Rows(e.RowIndex).DefaultCellStyle.BackColor = colorTarjeta
                        Case dgvPayments.Rows(e.RowIndex).Cells("credit").Value <> 0
                            imagen.Dispose()
                            imagen = My.Resources.timeline_16
                            dgvPayments.Rows(e.RowIndex).DefaultCellStyle.BackColor = colorCredito
                    End Select
                    e.Graphics.DrawImage(imagen, e.CellBounds.Left + 8, e.CellBounds.Top + 7, imagen.Width, imagen.Height)
                    imagen.Dispose()
                    e.Handled = True
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Having a handler at all keeps the grid from showing its default error dialog; errors are
    ''' ignored.
    ''' </summary>
    Private Sub dgvPayments_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvPayments.DataError
        Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvPayments_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvPayments.KeyDown
        Try
            Select Case True
                ' The grid's own handling of Enter, Up and Down is switched off, so these keys do
                ' not move its current row.
                Case e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down
                    e.Handled = True
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, BorraPago is called with its flag False, and the reload recomputes the
    ''' balance and re-enables entry if the ticket is no longer paid in full.
    ''' </summary>
    Private Sub cmdDeshacer_Click(sender As Object, e As EventArgs) Handles cmdDeshacer.Click
        Try
            If MsgConfirma(Me, Traduce("borra_ultimo_pago"), Nothing, False) Then
                BorraPago(TicketActivo, Session.id, False)
                CargaPagos()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clearing the selection every time keeps the grid from highlighting any payment row.
    ''' </summary>
    Private Sub dgvPayments_SelectionChanged(sender As Object, e As EventArgs) Handles dgvPayments.SelectionChanged
        Try
            dgvPayments.ClearSelection()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Focus is sent back to the grid whenever a button receives it, so Enter or Space does not
    ''' click the last button tapped and keys reach the form's handlers.
    ''' </summary>
    Private Sub cmd0_GotFocus(sender As Object, e As EventArgs) Handles cmd0.GotFocus, cmd1.GotFocus, cmd2.GotFocus, cmd3.GotFocus, cmd4.GotFocus, cmd5.GotFocus, cmd6.GotFocus, cmd7.GotFocus, cmd8.GotFocus, cmd9.GotFocus, cmdEfectivo.GotFocus, cmdComa.GotFocus, cmdSigno.GotFocus, cmdCancel.GotFocus, cmdCredito.GotFocus, cmdOk.GotFocus, cmdTarjeta.GotFocus
        dgvPayments.Focus()
    End Sub

#End Region

    ''' <summary>
    ''' Reached only once CargaPagos has enabled OK, meaning the payments cover the total.
    ''' </summary>
    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        frmTPV.ImprimeTiquet()
    End Sub
End Class
