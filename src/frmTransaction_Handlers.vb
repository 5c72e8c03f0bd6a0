' Event handlers for the transaction form. They pick serial numbers and products, filter the main
' grid and draw icon cells in two grids. They also switch the layout between a grid-based mode and
' an article-entry mode, and export grids. The filters build SQL fragments in the shared fields
' wherepedido and whereproduct, whose shape depends on tipoentrada, and then call CargaTransaction
' to reload. The button captions act as mode state. Option Compare Text makes every string
' comparison and string Select Case here case-insensitive, including the caption checks against
' Traduce results.
Option Compare Text

Imports System.IO
Imports System.Data
Imports System.Data.SqlClient


Partial Public Class frmTransaction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The serial selector is scoped to the row currently selected in dgvSelector, so a row must be
    ''' selected; otherwise SelectedRows(0) throws and the message is shown. Only tipoentrada "4"
    ''' and "5" query new serials. In other modes, serials keeps its value and RellenaSerials still
    ''' runs against cmdSerials2 and UsrStockUnits3.
    ''' </summary>
    Private Sub cmdSerials2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSerials2.Click

        Try

            frmSelectorMultipleReturn = serials

            Select Case tipoentrada

                Case "4"
                    ' batch_id and location_id are read by two separate DameDato lookups on the
                    ' same warehouse_batchlocation id. They are concatenated unquoted, so the
                    ' filter becomes e.g. " AND batch_id = 7 AND location_id = 3".
                    serials = SelectorMultiple("warehouse_batchserialnumber", "sn", "sn", " AND batch_id = " & DameDato("warehouse_batchlocation", "batch_id", "id", dgvSelector.SelectedRows(0).Cells("id").Value, "", "") & " AND location_id = " & DameDato("warehouse_batchlocation", "location_id", "id", dgvSelector.SelectedRows(0).Cells("id").Value, "", ""), "sn", Traduce("seleccion_ns"), "stock", "id, sn, stock", False)
                Case "5"
                    ' In mode "5" the selected row's id is used directly as the trace_id.
                    serials = SelectorMultiple("warehouse_traceserialnumber", "sn", "sn", " AND trace_id = " & dgvSelector.SelectedRows(0).Cells("id").Value.ToString, "sn", Traduce("seleccion_ns"), "stock", "id, sn, stock", False)
            End Select

            RellenaSerials(cmdSerials2, UsrStockUnits3)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmbPedidos_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPedidos.GotFocus
        Try
            cmbPedidos.BackColor = ColorFocusTxt
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The order filter applies only in tipoentrada "2" and "0", and a selected value of "0" clears
    ''' it. Single quotes in the reference are doubled before embedding. Any exception ends the
    ''' method silently, and in that case CargaTransaction is not called.
    ''' </summary>
    Private Sub FiltraPedido()
        Try

            If cmbPedidos.SelectedValue = "0" Then
                wherepedido = ""
            ElseIf tipoentrada = "2" Or tipoentrada = "0" Then
                ' The & "" turns a Nothing SelectedValue into an empty string before Replace runs.
                wherepedido = " AND O.reference = '" & Replace(cmbPedidos.SelectedValue & "", "'", "''") & "'"
            Else
                wherepedido = ""
            End If

            CargaTransaction()

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub


    Private Sub lblStockUd3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStockUd3.TextChanged
        AjusteTamañoTexto(lblStockUd3)
    End Sub
    Private Sub lblAlmacen3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAlmacen3.TextChanged
        AjusteTamañoTexto(lblAlmacen3)
    End Sub

    Private Sub lblAlmacen2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAlmacen2.TextChanged
        AjusteTamañoTexto(lblAlmacen2)
    End Sub

    Private Sub lblStockUd2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStockUd2.TextChanged
        AjusteTamañoTexto(lblStockUd2)
    End Sub

    Private Sub lblFechaCad2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFechaCad2.TextChanged
        AjusteTamañoTexto(lblFechaCad2)
    End Sub

    Private Sub lblAlmacen_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAlmacen.TextChanged
        AjusteTamañoTexto(lblAlmacen)
    End Sub

    ''' <summary>
    ''' Row index -1 is the header row and is left to default painting. For each icon column,
    ''' e.Paint first draws the normal background and content, then the bitmap is drawn at a fixed
    ''' offset. Setting e.Handled stops the grid from painting over the icon. Any exception, such as
    ''' a column missing from the current query, aborts custom painting for that cell only.
    ''' </summary>
    Private Sub dgvSelector_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvSelector.CellPainting
        Try
            If e.RowIndex >= 0 Then
                Select Case dgvSelector.Columns(e.ColumnIndex).Name
                    Case "pack"
                        If dgvSelector.Rows(e.RowIndex).Cells("father_id").Value.ToString <> "" Then
                            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                            ' A pack icon is drawn only for rows with a father_id. box2 is used
                            ' when Num_father_id counts more than one for that father in table,
                            ' otherwise box.
                            Dim picture As Bitmap = IIf(Num_father_id(dgvSelector.Rows(e.RowIndex).Cells("father_id").Value.ToString, table) > 1, My.Resources.box2, My.Resources.box)
                            e.Graphics.DrawImage(picture, e.CellBounds.Left + 4, e.CellBounds.Top + 4, picture.Width, picture.Height)
                            ' Each read of a My.Resources bitmap property returns a new Bitmap, so
                            ' disposing it after drawing does not affect later reads.
                            picture.Dispose()
                            e.Handled = True
                        End If
                    Case "marginshow"
                        e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                        ' A margin of 0 or more shows the check icon, and a negative margin shows
                        ' delete.
                        Dim picture As Bitmap = IIf(dgvSelector.Rows(e.RowIndex).Cells("margin").Value >= 0, My.Resources.check, My.Resources.delete)
                        e.Graphics.DrawImage(picture, e.CellBounds.Left + 10, e.CellBounds.Top + 4, picture.Width, picture.Height)
                        picture.Dispose()
                        e.Handled = True
                    ' The father_id case is empty, so that column matches here and gets default
                    ' painting.
                    Case "father_id"
                    Case "trading_offer"
                        If e.Value Then
                            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                            Dim picture As Bitmap = My.Resources.star
                            e.Graphics.DrawImage(picture, e.CellBounds.Left + 4, e.CellBounds.Top + 4, picture.Width, picture.Height)
                            picture.Dispose()
                            e.Handled = True
                        End If
                    Case "countrybtn"
                        ' The flag file name is the lower-cased alpha2_code_oculto value plus
                        ' ".png" in the alpha2 folder under the startup path. If that file is
                        ' missing, the cell falls back to default painting.
                        Dim path As String = Application.StartupPath + "\alpha2\" & dgvSelector.Rows(e.RowIndex).Cells("alpha2_code_oculto").Value.ToString.ToLower + ".png"
                        If File.Exists(path) Then
                            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                            Dim picture As Bitmap = New Bitmap(path)
                            e.Graphics.DrawImage(picture, e.CellBounds.Left + 8, e.CellBounds.Top + 6, picture.Width, picture.Height)
                            picture.Dispose()
                            e.Handled = True
                        End If
                    Case "hazardbtn"
                        e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                        ' The hazard value picks between the advertencia and advertencia_off
                        ' icons.
                        Dim picture As Bitmap = IIf(dgvSelector.Rows(e.RowIndex).Cells("hazard").Value, My.Resources.advertencia, My.Resources.advertencia_off)
                        e.Graphics.DrawImage(picture, e.CellBounds.Left + 6, e.CellBounds.Top + 4, picture.Width, picture.Height)
                        picture.Dispose()
                        e.Handled = True
                End Select
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub UsrStockUnits2_Load(sender As Object, e As EventArgs) Handles UsrStockUnits2.Load

    End Sub

    Private Sub dgvBatch_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvBatch.CellContentClick

    End Sub

    ''' <summary>
    ''' A reduced copy of the dgvSelector painter with only the pack and trading_offer icons, using
    ''' the same offsets and the same father_id counting against table.
    ''' </summary>
    Private Sub dgvBatch_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvBatch.CellPainting
        If e.RowIndex >= 0 Then
            Select Case dgvBatch.Columns(e.ColumnIndex).Name
                Case "pack"
                    If dgvBatch.Rows(e.RowIndex).Cells("father_id").Value.ToString <> "" Then
                        e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                        Dim picture As Bitmap = IIf(Num_father_id(dgvBatch.Rows(e.RowIndex).Cells("father_id").Value.ToString, table) > 1, My.Resources.box2, My.Resources.box)
                        e.Graphics.DrawImage(picture, e.CellBounds.Left + 4, e.CellBounds.Top + 4, picture.Width, picture.Height)
                        picture.Dispose()
                        e.Handled = True
                    End If
                Case "trading_offer"
                    If e.Value Then
                        e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                        Dim picture As Bitmap = My.Resources.star
                        e.Graphics.DrawImage(picture, e.CellBounds.Left + 4, e.CellBounds.Top + 4, picture.Width, picture.Height)
                        picture.Dispose()
                        e.Handled = True
                    End If
            End Select

        End If
    End Sub

    Private Sub PISTOLA_DataReceived(ByVal datos As String) Handles PISTOLA.DatosRecibidos
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clearing txtSearch raises txtSearch_TextChanged when the text was not already empty. That
    ''' handler restarts tmrTyping, so FiltraTexto can run again after CargaDatos unless EnCarga is
    ''' set when the timer ticks.
    ''' </summary>
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click

        Cursor.Current = Cursors.WaitCursor
        txtSearch.Text = ""
        txtSearch.Enabled = True

        CargaDatos()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub lblStockUd4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStockUd4.TextChanged
        AjusteTamañoTexto(lblStockUd4)
    End Sub

    ''' <summary>
    ''' Mode "7" counterpart of cmdSerials2_Click. It uses the same batch/location scoping, but
    ''' passes True as the last SelectorMultiple argument, and it fills cmdSerials3 and
    ''' UsrStockUnits4.
    ''' </summary>
    Private Sub cmdSerials3_Click(sender As Object, e As EventArgs) Handles cmdSerials3.Click

        Try

            frmSelectorMultipleReturn = serials

            Select Case tipoentrada

                Case "7"
                    serials = SelectorMultiple("warehouse_batchserialnumber", "sn", "sn", " AND batch_id = " & DameDato("warehouse_batchlocation", "batch_id", "id", dgvSelector.SelectedRows(0).Cells("id").Value, "", "") & " AND location_id = " & DameDato("warehouse_batchlocation", "location_id", "id", dgvSelector.SelectedRows(0).Cells("id").Value, "", ""), "sn", Traduce("seleccion_ns"), "stock", "id, sn, stock", True)
            End Select

            RellenaSerials(cmdSerials3, UsrStockUnits4)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdSeleccionArticulo_Click(sender As Object, e As EventArgs) Handles cmdSeleccionArticulo.Click
        Try
            ' The product picker excludes ended products, products with a group_of_id, type '1'
            ' and any product listed as a pack component. The full outer join with
            ' products_gtincode lets the search text match a GTIN code as well as name, barcode
            ' and part number; the || operator concatenates these into one string.
            Dim extracampos As String = "P.id, P.name, P.code_bar, P.part_number, C.code"
            Dim wherestr As String = " AND P.end_date IS NULL AND P.group_of_id IS NULL AND P.type_of <> '1' AND P.id NOT IN (SELECT product_id FROM products_productpack)"
            art_selec = SelectorUnico("products_product P FULL OUTER JOIN products_gtincode C ON C.product_id = P.id", "id", "coalesce(P.name,'') || ' ' || coalesce(P.code_bar,'') || ' ' || coalesce(C.code,'') || ' '  || coalesce(P.part_number,'')", wherestr, "P.name", Traduce("transaccion_origen"), extracampos, clsTipos.TiposNuevo.Nulo, "")

            ' An empty return means nothing was picked, and the controls are then left as they
            ' were.
            If art_selec <> "" Then

                cmdSeleccionArticulo.Text = Traduce("seleccion_articulo") & vbNewLine & DameDato("products_product", "name", "id", art_selec, "", "")
                lblStockUd4.Visible = True
                UsrStockUnits4.Visible = True
                UsrStockUnits4.Stock.Enabled = True
                UsrStockUnits4.Units.Enabled = True
                UsrStockUnits4.Stock.BackColor = ColorLostFocusTxt
                UsrStockUnits4.Stock.Increment = 1
                UsrStockUnits4.Stock.Minimum = 0
                UsrStockUnits4.Units.Minimum = 0
                ' CambiaTipo is given the product's measure_id. The 99999999999 maxima are
                ' assigned after that call.
                UsrStockUnits4.CambiaTipo(art_selec, 0, DameDato("products_product", "measure_id", "id", art_selec, "", ""), 0, "", False)
                UsrStockUnits4.Stock.Maximum = 99999999999D
                UsrStockUnits4.Units.Maximum = 99999999999D

                ' Assigning the short date string converts back to a Date, which sets today at
                ' midnight.
                dtpFechaCaducidad4.Value = Now.ToShortDateString
                ' The expiry date picker is shown only when the product's expires value is not
                ' "0".
                If DameDato("products_product", "expires", "id", art_selec, "", "") <> "0" Then
                    lblFechaCad4.Visible = True
                    dtpFechaCaducidad4.Visible = True
                Else
                    lblFechaCad4.Visible = False
                    dtpFechaCaducidad4.Visible = False
                End If

            End If
        Catch ex As Exception
            ' On any error the selection is cleared, so later steps see no chosen article.
            art_selec = ""
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The caption of cmdTipoReg is the mode flag. While it reads the Traduce("nuevo_lote") text,
    ''' the form is in grid mode, and clicking switches to article-entry mode. The caption then
    ''' names the mode the next click returns to. Layout is suspended so the many column and
    ''' visibility changes cause a single relayout.
    ''' </summary>
    Private Sub cmdTipoReg_Click(sender As Object, e As EventArgs) Handles cmdTipoReg.Click
        Try

            TLPREG.SuspendLayout()

            If cmdTipoReg.Text = Traduce("nuevo_lote") Then
                art_selec = ""

                cmdSeleccionArticulo.Text = Traduce("seleccion_articulo")
                cmdAdd4.Image = My.Resources.shuffle3
                cmdTipoReg.Text = Traduce("regularizacion")

                ' col2, col3 and col4 hold the widths restored for TLPREG columns 2 to 4. A width
                ' of 0 hides a column.
                TLPREG.ColumnStyles.Item(2).Width = col2
                TLPREG.ColumnStyles.Item(3).Width = col3
                TLPREG.ColumnStyles.Item(4).Width = 0
                dgvSelector.Visible = False
                cmbPedidos.Enabled = False
                cmdRefresh.Enabled = False
                UsrPaging1.Enabled = False
                lblStockUd4.Visible = False
                UsrStockUnits4.Visible = False
                cmdSerials3.Visible = False

                cmdSeleccionArticulo.Visible = True
                lblAlmacen4.Visible = True
                cmbDestino4.Visible = True

                ' Article entry begins by opening the product picker at once. If nothing is
                ' picked, art_selec stays empty and the stock controls stay hidden.
                cmdSeleccionArticulo.PerformClick()

            Else

                cmdAdd4.Image = My.Resources.shuffle2
                cmdTipoReg.Text = Traduce("nuevo_lote")
                TLPREG.ColumnStyles.Item(2).Width = 0
                TLPREG.ColumnStyles.Item(3).Width = 0
                TLPREG.ColumnStyles.Item(4).Width = col4
                cmdSeleccionArticulo.Visible = False
                lblAlmacen4.Visible = False
                cmbDestino4.Visible = False
                dtpFechaCaducidad4.Visible = False
                lblFechaCad4.Visible = False
                dgvSelector.Visible = True
                cmbPedidos.Enabled = True
                cmdRefresh.Enabled = True
                UsrPaging1.Enabled = True
                cmdSerials3.Visible = True
                lblStockUd4.Visible = True
                UsrStockUnits4.Visible = True

                ' Going back to grid mode reloads the grid through the refresh handler, which also
                ' clears the search text.
                cmdRefresh.PerformClick()

            End If

            TLPREG.ResumeLayout()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblAlmacen4_TextChanged(sender As Object, e As EventArgs) Handles lblAlmacen4.TextChanged
        AjusteTamañoTexto(lblAlmacen4)
    End Sub

    Private Sub lblFechaCad4_TextChanged(sender As Object, e As EventArgs) Handles lblFechaCad4.TextChanged
        AjusteTamañoTexto(lblFechaCad4)
    End Sub

    Private Sub UsrStockUnits4__ChangeStock() Handles UsrStockUnits4._ChangeStock
        CompruebaCambio(UsrStockUnits4)
    End Sub
    Private Sub UsrStockUnits4__ChangeUnits() Handles UsrStockUnits4._ChangeUnits
        CompruebaCambio(UsrStockUnits4)
    End Sub

    ''' <summary>
    ''' Enables cmdAdd4 only when there is something to apply. In grid mode this means the units or
    ''' stock differ from the selected row, compared after formatting both sides to the control's
    ''' decimal places. For example, a row stock of 2.5 and a control value of 2.50 with 2 decimals
    ''' both give "2.50", so the button stays disabled. In article-entry mode any non-zero stock
    ''' enables it. With no row selected in grid mode, the button keeps its state.
    ''' </summary>
    Private Sub CompruebaCambio(UsrSU As usrStockUnits)
        Try
            If cmdTipoReg.Text = Traduce("nuevo_lote") Then
                If dgvSelector.SelectedRows.Count > 0 Then
                    With dgvSelector.SelectedRows(0)
                        If FormatNumber(.Cells("units").Value, UsrSU.Units.DecimalPlaces) = FormatNumber(UsrSU.Units.Value, UsrSU.Units.DecimalPlaces) And FormatNumber(.Cells("stock").Value, UsrSU.Stock.DecimalPlaces) = FormatNumber(UsrSU.Stock.Value, UsrSU.Stock.DecimalPlaces) Then
                            cmdAdd4.Enabled = False
                        Else
                            cmdAdd4.Enabled = True
                        End If
                    End With
                End If
            Else
                If UsrSU.Stock.Value <> 0 Then
                    cmdAdd4.Enabled = True
                Else
                    cmdAdd4.Enabled = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdSeleccionArticulo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSeleccionArticulo.TextChanged

    End Sub

    Private Sub dgvSelector_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSelector.CellContentClick

    End Sub

    ''' <summary>
    ''' Each keystroke restarts tmrTyping, so the tick fires only after typing pauses. Stopping the
    ''' timer first makes it a one-shot. Filtering is skipped while EnCarga is set.
    ''' </summary>
    Private Sub tmrTyping_Tick(sender As Object, e As EventArgs) Handles tmrTyping.Tick
        tmrTyping.Stop()
        If Not EnCarga Then
            FiltraTexto()
        End If
    End Sub

    ''' <summary>
    ''' An empty search clears whereproduct. Otherwise bsProducts is filtered on busqueda with the
    ''' upper-cased text, and the ids still visible are collected into an IN list. For example, ids
    ''' 12 and 40 give "12,40,", and after the trailing comma is cut this becomes " AND L.product_id
    ''' IN (12,40)" in modes "0" to "3". When nothing matches, " AND 1=2" makes the reload return no
    ''' rows. A tipoentrada outside "0" to "7" leaves whereproduct unchanged.
    ''' </summary>
    Private Sub FiltraTexto()
        Try

            If txtSearch.Text = "" Then
                whereproduct = ""

            Else
                bsProducts.Filter = "busqueda LIKE '%" & txtSearch.Text.ToUpper.Replace("'", "''") & "%'"
                Dim lst As String = ""
                For Each rcd As DataRowView In bsProducts.List
                    lst += rcd("id") & ","
                Next

                If lst <> "" Then
                    Select Case tipoentrada
                        Case "0", "1", "2", "3"

                            whereproduct = " AND L.product_id IN (" & lst.Substring(0, lst.Length - 1) & ")"
                        Case "4"
                            whereproduct = " AND B.product_id IN (" & lst.Substring(0, lst.Length - 1) & ")"
                        Case "5"
                            ' In mode "5" the product is reached through the row's
                            ' request_transfer_id in warehouse_requesttransfer.
                            whereproduct = " AND (SELECT RT.product_id FROM warehouse_requesttransfer RT WHERE RT.id = request_transfer_id) IN (" & lst.Substring(0, lst.Length - 1) & ")"
                        Case "6"
                            whereproduct = " AND product_id IN (" & lst.Substring(0, lst.Length - 1) & ")"
                        Case "7"
                            whereproduct = " AND B.product_id IN (" & lst.Substring(0, lst.Length - 1) & ")"
                    End Select

                Else
                    whereproduct = " AND 1=2"

                End If

            End If
            CargaTransaction()

        Catch ex As Exception

        Finally
            ' These colours undo the gray on misty-rose "pending" look set in
            ' txtSearch_TextChanged, even when filtering fails.
            txtSearch.ForeColor = System.Drawing.SystemColors.WindowText
            txtSearch.BackColor = System.Drawing.SystemColors.Window
            txtSearch.Focus()

        End Try
    End Sub

    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        Try

            ' Up and Down are marked handled so the search box does not act on those keys.
            If e.KeyCode = Keys.Up Then e.Handled = True
            If e.KeyCode = Keys.Down Then e.Handled = True

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged

        txtSearch.ForeColor = Color.Gray
        txtSearch.BackColor = Color.MistyRose

        ' Scanner input filters at once without waiting for the timer. BusquedaPistola is then
        ' flipped to False, so it covers only that one text change.
        If BusquedaPistola Then
            FiltraTexto()
            BusquedaPistola = Not BusquedaPistola
        Else
            tmrTyping.Stop()
            tmrTyping.Start()
        End If

    End Sub

    ''' <summary>
    ''' The form is disabled during export and always re-enabled in Finally. When UsrPaging2.NumReg
    ''' is greater than the rows loaded in dgvBatch, the user must confirm a partial export first.
    ''' An empty option means the chooser was cancelled. The last GridAExcel argument is True only
    ''' when the chooser returns "1".
    ''' </summary>
    Private Sub cmdExportaExcel_Click(sender As Object, e As EventArgs) Handles cmdExportaExcel.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            Me.Enabled = False

            If UsrPaging2.NumReg > dgvBatch.RowCount Then
                If MsgConfirma(Me, Traduce("export_parcial") & vbNewLine & Traduce("seguro"), Nothing, False) Then
                    Dim opt As String = SelectorOpciones(Me, {"EXCEL", "PDF"}, "", Nothing, False, Nothing)
                    If opt <> "" Then
                        GridAExcel(dgvBatch, nameclipro & "  -  " & FormatDateTime(Now, DateFormat.LongDate), opt = "1")
                    End If
                End If
            Else
                Dim opt As String = SelectorOpciones(Me, {"EXCEL", "PDF"}, "", Nothing, False, Nothing)
                If opt <> "" Then
                    GridAExcel(dgvBatch, nameclipro & "  -  " & FormatDateTime(Now, DateFormat.LongDate), opt = "1")
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Me.Enabled = True
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as cmdExportaExcel_Click, but for dgvSelector, counted against UsrPaging1.NumReg,
    ''' with an empty title.
    ''' </summary>
    Private Sub cmdExportaExcel2_Click(sender As Object, e As EventArgs) Handles cmdExportaExcel2.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            Me.Enabled = False

            If UsrPaging1.NumReg > dgvSelector.RowCount Then
                If MsgConfirma(Me, Traduce("export_parcial") & vbNewLine & Traduce("seguro"), Nothing, False) Then
                    Dim opt As String = SelectorOpciones(Me, {"EXCEL", "PDF"}, "", Nothing, False, Nothing)
                    If opt <> "" Then
                        GridAExcel(dgvSelector, "", opt = "1")
                    End If
                End If
            Else
                Dim opt As String = SelectorOpciones(Me, {"EXCEL", "PDF"}, "", Nothing, False, Nothing)
                If opt <> "" Then
                    GridAExcel(dgvSelector, "", opt = "1")
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Me.Enabled = True
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
End Class
