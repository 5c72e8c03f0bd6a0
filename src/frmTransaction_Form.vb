' Drives a stock transaction screen: loading translates the captions, collapses two layout
' columns, adds button columns to the dgvSelector and dgvBatch grids and subscribes to the shared
' serial scanner. Scanned text is marshalled to the UI thread and fed into the search box and
' FiltraTexto, unless one of four named forms is open. InitControls configures the panel that
' matches tipoentrada, and when StatusClose is set it disables nearly every control through
' RecorreControlesYDeshabilita. The scanner handler is added in AbrePistola during Load and
' removed in CierraPistola on close. Option Compare Text makes string comparisons here, such as
' the tipoentrada cases, case-insensitive.
Option Compare Text
Partial Public Class frmTransaction
    Inherits System.Windows.Forms.Form

    Private Sub AbrePistola()
        Try

            Control.CheckForIllegalCrossThreadCalls = False
            ' PISTOLA holds the single shared clsSerial instance, so this form only attaches a
            ' handler and never owns the port.
            PISTOLA = clsSerial.instance
            AddHandler PISTOLA.DatosRecibidos, AddressOf PISTOLA_DatosRecibidos
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CierraPistola()
        Try
            ' Without this removal the shared instance keeps a reference to the closed form
            ' through its event and keeps calling this handler.
            RemoveHandler PISTOLA.DatosRecibidos, AddressOf PISTOLA_DatosRecibidos
        Catch ex As Exception

        End Try
    End Sub
    Private Sub PISTOLA_DatosRecibidos(ByVal datos As String)
        Try
            ' Scanner events can arrive off the UI thread; BeginInvoke queues this same method on
            ' the UI thread with the same data and returns at once.
            If Me.InvokeRequired Then
                Me.BeginInvoke(New Action(Of String)(AddressOf PISTOLA_DatosRecibidos), datos)
                Return
            End If

            ' Counts open forms by lowercased Name; a scan is applied only when all four counts
            ' are zero, so scans made while those forms are open do not touch this search box.
            Dim already = (From t In Application.OpenForms Where t.Name.ToLower = "frmcompatibilidad").Count
            Dim already2 = (From t In Application.OpenForms Where t.Name.ToLower = "frmanadirfoto").Count
            Dim already3 = (From t In Application.OpenForms Where t.Name.ToLower = "frmminitasks").Count
            Dim already4 = (From t In Application.OpenForms Where t.Name.ToLower = "frmvalidatelays").Count
            If already = 0 And already2 = 0 And already3 = 0 And already4 = 0 Then

                ' The flag is set before FiltraTexto runs, so the filter can tell that the text
                ' came from the scanner rather than from typing.
                BusquedaPistola = True
                txtSearch.Text = datos
                FiltraTexto()
                ' Selecting the text lets the next scan replace it instead of being appended.
                txtSearch.SelectAll()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmTransaction_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    End Sub

    Private Sub frmTransaction_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        CierraPistola()
        Me.Dispose()
    End Sub
    Private Sub frmTransaction_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try

            ' act falls back to 0 when no row is selected, so the arrow keys then start from the
            ' first row.
            Dim tot As Integer = dgvSelector.Rows.Count
            Dim act As Integer = 0
            If dgvSelector.SelectedRows.Count > 0 Then act = dgvSelector.SelectedRows(0).Index

            Select Case e.KeyCode
                Case Keys.Enter
                    ' Enter is ignored while the typing timer is still running.
                    If tmrTyping.Enabled Then
                        Exit Sub
                    End If


                    e.Handled = True

                    ' Entry type "0" moves focus to the external batch field, and types 1, 2, 3
                    ' and 6 open batch selection; other types do nothing on Enter.
                    Select Case tipoentrada
                        Case "0"
                            txtLoteExterno.Focus()
                        Case "1", "2", "3", "6"
                            cmdLotes.PerformClick()

                    End Select

                Case Keys.Up
                    ' At the top row nothing moves; otherwise the previous row becomes the only
                    ' selected row and is scrolled to the top.
                    If act = 0 Then Exit Sub
                    dgvSelector.ClearSelection()
                    dgvSelector.Rows(act - 1).Selected = True
                    If act > 0 Then
                        dgvSelector.FirstDisplayedScrollingRowIndex = act - 1
                    End If
                Case Keys.Down
                    ' Stops at the last row; with an empty grid tot is 0, so 0 >= -1 exits.
                    ' Example: tot=5, act=2 selects row 3 and scrolls to it; act=0 selects row 1
                    ' without scrolling.
                    If act >= tot - 1 Then Exit Sub
                    dgvSelector.ClearSelection()
                    dgvSelector.Rows(act + 1).Selected = True
                    If act > 0 Then
                        dgvSelector.FirstDisplayedScrollingRowIndex = act + 1
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmTransaction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            tmrTyping.Stop()
            ' Paired with DesbloqueaPantalla in Finally, so the screen is unlocked even if setup
            ' throws.
            BloqueaPantalla(Me)
            dgvSelector.SuspendLayout()
            dgvBatch.SuspendLayout()
            Label1.Text = Traduce("filtra")
            cmdCloseTransaction.Text = Traduce("cerrar_transaccion")
            cmdRefresh.Text = Traduce("actualizar")
            cmdSeleccionArticulo.Text = Traduce("seleccion_articulo")
            cmdTipoReg.Text = Traduce("nuevo_lote")

            ' The designer widths of columns 2–4 are kept in col2, col3 and col4 before columns 2
            ' and 3 are collapsed to zero; column 4 keeps its width.
            col2 = TLPREG.ColumnStyles(2).Width
            col3 = TLPREG.ColumnStyles(3).Width
            col4 = TLPREG.ColumnStyles(4).Width
            TLPREG.ColumnStyles(2).Width = 0
            TLPREG.ColumnStyles(3).Width = 0
            TLPREG.ColumnStyles(4).Width = col4

            ExtendedMethods.DoubleBuffered(dgvSelector, True)
            ExtendedMethods.DoubleBuffered(dgvBatch, True)
            dgvSelector.Font = New Drawing.Font("Segoe UI", 9)
            dgvBatch.Font = New Drawing.Font("Segoe UI", 9)
            'EAN Button
            Dim EANBtn As New DataGridViewButtonColumn()
            EANBtn.Name = "eanbtn"
            EANBtn.HeaderText = "EAN"
            EANBtn.FlatStyle = FlatStyle.Flat
            EANBtn.Text = "+"
            EANBtn.UseColumnTextForButtonValue = True
            dgvSelector.Columns.Add(EANBtn)

            'Peso Button
            Dim pesoBtn As New DataGridViewButtonColumn()
            pesoBtn.Name = "pesobtn"
            pesoBtn.HeaderText = Traduce("peso")
            pesoBtn.FlatStyle = FlatStyle.Flat
            pesoBtn.Text = "..."
            pesoBtn.UseColumnTextForButtonValue = True
            dgvSelector.Columns.Add(pesoBtn)
            'Product Button
            Dim prodBtn As New DataGridViewButtonColumn()
            prodBtn.Name = "productbtn"
            prodBtn.HeaderText = "Producto"
            prodBtn.FlatStyle = FlatStyle.Flat
            prodBtn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            prodBtn.Text = "..."
            prodBtn.UseColumnTextForButtonValue = True
            dgvSelector.Columns.Add(prodBtn)

            'del Button
            Dim delBtn As New DataGridViewButtonColumn()
            delBtn.Name = "del"
            delBtn.HeaderText = Traduce("eliminar")
            delBtn.FlatStyle = FlatStyle.Flat
            delBtn.Text = "X"
            delBtn.UseColumnTextForButtonValue = True
            ' Column names are unique per grid, so "productbtn" can exist in both dgvSelector and
            ' dgvBatch.
            dgvBatch.Columns.Add(delBtn)
            'Product Button
            Dim prodBtn2 As New DataGridViewButtonColumn()
            prodBtn2.Name = "productbtn"
            prodBtn2.HeaderText = "Producto"
            prodBtn2.FlatStyle = FlatStyle.Flat
            prodBtn2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            prodBtn2.Text = "..."
            prodBtn2.UseColumnTextForButtonValue = True
            dgvBatch.Columns.Add(prodBtn2)


            ' Empty Text with UseColumnTextForButtonValue leaves these buttons blank.
            Dim countryBtn As New DataGridViewButtonColumn()
            countryBtn.Name = "countrybtn"
            countryBtn.HeaderText = "País"
            countryBtn.FlatStyle = FlatStyle.Flat
            countryBtn.Text = ""
            countryBtn.UseColumnTextForButtonValue = True
            dgvSelector.Columns.Add(countryBtn)

            ' UseColumnTextForButtonValue is not set here, so each hazard button shows its own
            ' cell value.
            Dim hazardBtn As New DataGridViewButtonColumn()
            hazardBtn.Name = "hazardbtn"
            hazardBtn.HeaderText = "UN"
            hazardBtn.FlatStyle = FlatStyle.Flat
            hazardBtn.Text = ""

            dgvSelector.Columns.Add(hazardBtn)


            dgvSelector.Focus()
            AbrePistola()
        Catch ex As Exception
        Finally
            ' The Finally block forces a layout pass on both grids, unlocks the screen and leaves
            ' focus on txtSearch, overriding the earlier grid focus.
            dgvSelector.PerformLayout()
            dgvBatch.PerformLayout()
            DesbloqueaPantalla(Me)
            Me.txtSearch.Focus()
        End Try
    End Sub

    Private Sub InitControls()
        Try
            ' Each entry type uses its own set of controls, told apart by the suffixes 2, 3 and 4;
            ' types outside 0–7 get no panel setup.
            Select Case Me.tipoentrada

                Case "0"

                    Me.lblLotePC.Text = Traduce("loteproveedor")
                    Me.lblFechaCad.Text = Traduce("fecha_caducidad")
                    Me.lblStockUd.Text = Traduce("stock_unidades")
                    Me.lblAlmacen.Text = Traduce("almacen_destino")
                    UsrStockUnits1.lblStock.Text = "u"
                    UsrStockUnits1.lblUnits.Text = "u"
                    ' Raises the numeric limits so large stock and unit quantities are accepted.
                    UsrStockUnits1.Stock.Maximum = 99999999999D
                    UsrStockUnits1.Units.Maximum = 99999999999D

                Case "1", "2", "3", "6"

                    Me.lblFechaCad2.Text = Traduce("fecha_caducidad")
                    Me.lblStockUd2.Text = Traduce("stock_unidades")
                    Me.lblAlmacen2.Text = Traduce("almacen_destino")
                    Me.cmdLotes.Text = Traduce("seleccion_lote_ns")

                    Me.cmdSerials.Text = ""
                    Me.cmdSerials.Enabled = False
                    Me.serials.Clear()
                    UsrStockUnits2.lblStock.Text = "u"
                    UsrStockUnits2.lblUnits.Text = "u"
                    UsrStockUnits2.Stock.Maximum = 99999999999D
                    UsrStockUnits2.Units.Maximum = 99999999999D
                    ' A single-space custom format makes the picker look empty, while its Value is
                    ' set to the OLE Automation zero date.
                    dtpFechaCaducidad2.Format = DateTimePickerFormat.Custom
                    dtpFechaCaducidad2.CustomFormat = " "
                    dtpFechaCaducidad2.Value = Date.FromOADate(0)


                Case "4", "5"

                    Me.lblStockUd3.Text = Traduce("stock_unidades")
                    Me.lblAlmacen3.Text = Traduce("almacen_destino")
                    Me.cmdSerials2.Text = ""
                    Me.cmdSerials2.Enabled = False
                    UsrStockUnits3.lblStock.Text = "u"
                    UsrStockUnits3.lblUnits.Text = "u"
                    UsrStockUnits3.Stock.Maximum = 99999999999D
                    UsrStockUnits3.Units.Maximum = 99999999999D


                Case "7"

                    Me.lblStockUd4.Text = Traduce("stock_unidades")
                    Me.lblAlmacen4.Text = Traduce("almacen_destino")
                    Me.lblFechaCad4.Text = Traduce("fecha_caducidad")


                    Me.cmdSerials3.Text = ""
                    Me.cmdSerials3.Enabled = False
                    UsrStockUnits4.lblStock.Text = "u"
                    UsrStockUnits4.lblUnits.Text = "u"
                    UsrStockUnits4.Stock.Maximum = 99999999999D
                    UsrStockUnits4.Units.Maximum = 99999999999D


            End Select

            ' Only types 4 and 7 use the location list; it is filled only when EnCarga is true and
            ' is disabled for every other type.
            If tipoentrada = "4" Or tipoentrada = "7" Then
                If EnCarga Then CargaUbicaciones(Me.cmbUbicaciones, 0, True)
                Me.cmbUbicaciones.Enabled = True
            Else
                Me.cmbUbicaciones.Enabled = False
            End If

            ' These four picking buttons are enabled only for entry type "2".
            Me.cmdStockCero.Enabled = tipoentrada = "2"
            Me.cmdServirAutomatico.Enabled = tipoentrada = "2"
            Me.cmdPickingPistola.Enabled = tipoentrada = "2"
            Me.cmdPick.Enabled = tipoentrada = "2"
            If StatusClose Then
                Dim c As Control

                For Each c In Me.Controls
                    RecorreControlesYDeshabilita(c)
                Next
                ' Runs after everything has been disabled, so the close button is re-enabled and
                ' changed into a print button.
                Me.cmdCloseTransaction.Text = "Imprime Albarán"
                Me.cmdCloseTransaction.Image = My.Resources.terms_and_conditions
                Me.cmdCloseTransaction.Enabled = True
            End If
        Catch ex As Exception

        End Try



    End Sub

    ''' <summary>
    ''' Recurses only into controls whose exact type is TableLayoutPanel; any other container is
    ''' disabled as a whole, which in WinForms also disables its children, so an exempt control
    ''' inside such a container would still be unusable.
    ''' </summary>
    Private Sub RecorreControlesYDeshabilita(ByVal ctrl As Control)
        Try
            Dim c As Control
            If ctrl.[GetType]() Is GetType(TableLayoutPanel) Then
                For Each c In ctrl.Controls
                    RecorreControlesYDeshabilita(c)
                Next

                Return
            End If

            ' dgvBatch, the Excel export button and usrPaging2 stay enabled for a closed
            ' transaction.
            If ctrl.Name.ToLower <> "dgvbatch" And ctrl.Name.ToLower <> "cmdexportaexcel" And ctrl.Name.ToLower <> "usrpaging2" Then
                ctrl.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
