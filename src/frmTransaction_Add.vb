' Turns the selected grid row and the quantities typed into the stock/unit controls into warehouse
' operations: returns, shipments, moves, transfers, stock regularizations and new batches. Each
' Add button first checks its destination combo with ValidaUbicaciones and then branches on the
' form-level code tipoentrada. After a confirmation it calls one goods routine
' (RecepcionMercancia, ExpedicionMercancia, MovimientoMercancia or RegularizacionMercancia) with
' the shared transaction. It then clears the filter strings and reloads the grids through
' CargaTransaction, CargaBatch and CargaProductos. The change events of the stock/unit controls
' enable an Add button only when a row is selected and both values are nonzero. Option Compare
' Text makes string tests such as tipoentrada <> "6" or the button-text check case-insensitive.
Option Compare Text

Imports System.Drawing.Font
Imports System.Drawing.Color

Partial Public Class frmTransaction
    Inherits System.Windows.Forms.Form

#Region "Event Procedures"

#End Region

    ''' <summary>
    ''' Handles return (code 1) and shipment codes 2, 3 and 6, all driven by the first selected row
    ''' and UsrStockUnits2.
    ''' </summary>
    Private Sub cmdAdd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd2.Click

        ' A zero result from ValidaUbicaciones for the destination combo stops before any quantity
        ' is checked.
        If ValidaUbicaciones(cmbDestino2) = 0 Then Exit Sub

        Try

            If dgvSelector.SelectedRows.Count > 0 Then
                ' Rows whose unit_of_measure_id is 1 are checked by unit count, all others by
                ' stock amount, so one variable feeds both following checks.
                Dim stock As Double = IIf(dgvSelector.SelectedRows(0).Cells("unit_of_measure_id").Value = 1, UsrStockUnits2.Units.Value, UsrStockUnits2.Stock.Value)

                ' Quantities must be whole multiples of the row's multiplier, and a multiplier of
                ' 1 skips the check; e.g. multiplier 6 and quantity 10 gives 10 Mod 6 = 4, so the
                ' user is told to enter a multiple of 6.
                If stock Mod dgvSelector.SelectedRows(0).Cells("multiplier").Value <> 0 And dgvSelector.SelectedRows(0).Cells("multiplier").Value <> 1 Then
                    Msj(Traduce("revise_cantidad") & vbNewLine & Traduce("debe_ser_multiplo_de") & FormatNumber(dgvSelector.SelectedRows(0).Cells("multiplier").Value, 0).ToString)
                    Exit Sub
                End If

                ' Code 6 may exceed the pending quantity; every other code is limited by it.
                If tipoentrada <> "6" Then
                    ' Over-quantity is rejected only for rows with a non-empty pack; e.g. pending
                    ' 5 and quantity 8 is refused when pack holds a value but allowed when pack is
                    ' empty.
                    If stock > dgvSelector.SelectedRows(0).Cells("quantity_pending").Value And dgvSelector.SelectedRows(0).Cells("pack").Value.ToString <> "" Then
                        Msj(Traduce("revise_cantidad") & vbNewLine & Traduce("no_puede_introducir_unidades_indicadas"))
                        Exit Sub
                    End If
                End If

                Select Case tipoentrada
                    Case "1"        'Return
                        Dim categoria, id, unidadesmedida As String
                        categoria = dgvSelector.SelectedRows(0).Cells("product_id").Value.ToString
                        If MsgConfirma(Me, Traduce("confirma_devolucion_de") & DameDato("products_product", "name", "id", categoria) & " de " & nameclipro & "?") Then
                            id = dgvSelector.SelectedRows(0).Cells("id").Value.ToString
                            unidadesmedida = dgvSelector.SelectedRows(0).Cells("unit_of_measure_id").Value.ToString()
                            ' The batch is looked up in warehouse_trace using the form-level
                            ' batchlocation_id as the row id; a non-numeric result makes CInt
                            ' throw, and the catch below shows the message.
                            Dim batch_id As Integer = CInt(DameDato("warehouse_trace", "batch_id", "id", batchlocation_id))
                            ' Both the stock amount and the unit count are formatted to their
                            ' controls' decimal places before being passed, together with the
                            ' row's father_id and multiplier.
                            RecepcionMercancia(tipoentrada, id, FormatNumber(UsrStockUnits2.Stock.Value, UsrStockUnits2.Stock.DecimalPlaces), Now(), categoria, txtLoteExterno.Text, FormatNumber(UsrStockUnits2.Units.Value, UsrStockUnits2.Units.DecimalPlaces), cmbDestino2.SelectedValue, unidadesmedida, transaction, dgvSelector.SelectedRows(0).Cells("father_id").Value.ToString, dgvSelector.SelectedRows(0).Cells("multiplier").Value, batch_id, batchlocation_id)
                            ' The product filter is cleared so that the reloaded grids show the
                            ' new state and not a filtered view.
                            whereproduct = ""
                            CargaTransaction()
                            CargaBatch("date DESC")
                            CargaProductos()
                        End If

                    Case "2", "3", "6"
                        Dim categoria, id, unidadesmedida As String
                        Dim dsBatch As DataSet
                        categoria = dgvSelector.SelectedRows(0).Cells("product_id").Value.ToString
                        If MsgConfirma(Me, Traduce("confirma_expedicion_de") & DameDato("products_product", "name", "id", categoria) & "?") Then
                            id = dgvSelector.SelectedRows(0).Cells("id").Value.ToString
                            unidadesmedida = dgvSelector.SelectedRows(0).Cells("unit_of_measure_id").Value.ToString()
                            ' Batch and location come from the warehouse_batchlocation row chosen
                            ' by batchlocation_id, not from the grid row.
                            dsBatch = DameDataSet("warehouse_batchlocation", "batch_id, location_id", "id", batchlocation_id)

                            If dsBatch IsNot Nothing AndAlso dsBatch.Tables.Count > 0 Then
                                ExpedicionMercancia(tipoentrada, id, FormatNumber(UsrStockUnits2.Stock.Value, UsrStockUnits2.Stock.DecimalPlaces), categoria, dsBatch.Tables(0).Rows(0).Item("batch_id").ToString, FormatNumber(UsrStockUnits2.Units.Value, UsrStockUnits2.Units.DecimalPlaces), dsBatch.Tables(0).Rows(0).Item("location_id").ToString, cmbDestino2.SelectedValue, unidadesmedida, transaction, dgvSelector.SelectedRows(0).Cells("father_id").Value.ToString, dgvSelector.SelectedRows(0).Cells("multiplier").Value)
                            End If

                            ' Only the shipment path also clears the order filter before
                            ' reloading.
                            whereproduct = ""
                            wherepedido = ""
                            CargaTransaction()
                            CargaBatch("date DESC")
                            CargaProductos()
                        End If
                End Select

            End If

        Catch ex As Exception
            ' This button shows errors to the user. The handler for cmdAdd4 discards its own
            ' exceptions silently.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Handles movement (code 4) and transfer (code 5) using UsrStockUnits3 and the destination in
    ''' cmbDestino3.
    ''' </summary>
    Private Sub cmdAdd3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd3.Click
        If ValidaUbicaciones(cmbDestino3) = 0 Then Exit Sub

        Try
            If dgvSelector.SelectedRows.Count > 0 Then
                Dim product_id As String
                Dim measure_id, trace_id As String
                product_id = dgvSelector.SelectedRows(0).Cells("product_id").Value.ToString

                Select Case tipoentrada
                    Case "4"        'Movimiento

                        ' The confirmation shows the formatted quantity and the destination
                        ' warehouse name, so the user sees exactly what will be moved.
                        If MsgConfirma(Me, Traduce("confirma_movimiento_de") & DameDato("products_product", "name", "id", product_id) & "?" & vbNewLine & vbNewLine & Traduce("cantidad") & ": " & FormatNumber(UsrStockUnits3.Stock.Value, UsrStockUnits3.Stock.DecimalPlaces) & vbNewLine & vbNewLine & NameWareHouse(cmbDestino3.SelectedValue) & vbNewLine & vbNewLine & Traduce("operacion_deshacer")) Then
                            trace_id = dgvSelector.SelectedRows(0).Cells("id").Value.ToString
                            measure_id = dgvSelector.SelectedRows(0).Cells("measure_id").Value.ToString()
                            ' Here the grid row's id is used as the warehouse_batchlocation key,
                            ' giving the origin batch and location of the move.
                            Dim dsBatch As DataSet = DameDataSet("warehouse_batchlocation", "batch_id, location_id", "id", trace_id)

                            If dsBatch IsNot Nothing AndAlso dsBatch.Tables.Count > 0 AndAlso dsBatch.Tables(0).Rows.Count > 0 Then
                                MovimientoMercancia(tipoentrada, trace_id, FormatNumber(UsrStockUnits3.Stock.Value, UsrStockUnits3.Stock.DecimalPlaces), product_id, dsBatch.Tables(0).Rows(0).Item("batch_id").ToString, FormatNumber(UsrStockUnits3.Units.Value, UsrStockUnits3.Units.DecimalPlaces), dsBatch.Tables(0).Rows(0).Item("location_id").ToString, cmbDestino3.SelectedValue, measure_id, transaction)
                            Else
                                ' Throwing sends a translated message to the catch below, so a row
                                ' with no batch location is reported rather than moved.
                                Throw New InvalidOperationException(Traduce("no_posible"))
                            End If

                        End If

                    Case "5"        'Traspaso

                        If MsgConfirma(Me, Traduce("confirma_traspaso_de") & DameDato("products_product", "name", "id", product_id) & "?" & vbNewLine & vbNewLine & Traduce("cantidad") & ": " & FormatNumber(UsrStockUnits3.Stock.Value, UsrStockUnits3.Stock.DecimalPlaces) & vbNewLine & vbNewLine & NameWareHouse(cmbDestino3.SelectedValue)) Then
                            trace_id = dgvSelector.SelectedRows(0).Cells("id").Value.ToString
                            measure_id = dgvSelector.SelectedRows(0).Cells("measure_id").Value.ToString()
                            ' A transfer takes its batch from the grid, uses AlmacenDestino(6) as
                            ' the origin location and also passes the row's request_transfer_id.
                            MovimientoMercancia(tipoentrada, trace_id, FormatNumber(UsrStockUnits3.Stock.Value, UsrStockUnits3.Stock.DecimalPlaces), product_id, dgvSelector.SelectedRows(0).Cells("batch_id").Value.ToString, FormatNumber(UsrStockUnits3.Units.Value, UsrStockUnits3.Units.DecimalPlaces), AlmacenDestino(6), cmbDestino3.SelectedValue, measure_id, transaction, dgvSelector.SelectedRows(0).Cells("request_transfer_id").Value.ToString)
                        End If

                End Select

                ' This reload runs whenever a row is selected, even if the user declined the
                ' confirmation or tipoentrada is neither 4 nor 5.
                whereproduct = ""
                CargaTransaction()
                CargaBatch("date DESC")
                CargaProductos()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub cmdAdd4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd4.Click
        'Amplaire stock MOD 16/9/21
        If ValidaUbicaciones(cmbDestino4) = 0 Then Exit Sub

        Try
            Select Case tipoentrada

                Case "7"        'Regularizacion
                    ' If the button text equals the translated "nuevo_lote" label, the selected
                    ' row is regularized; otherwise a new batch is created from the chosen
                    ' article.
                    If cmdTipoReg.Text = Traduce("nuevo_lote") Then
                        If dgvSelector.SelectedRows.Count > 0 Then
                            Regulariza()
                        End If
                    Else
                        AñadeLote()

                    End If

            End Select
            ' The reload runs after both branches and for any other tipoentrada value as well.
            whereproduct = ""
            CargaTransaction()
            CargaBatch("date DESC")
            CargaProductos()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Compares the counted stock in UsrStockUnits4 with the row's recorded stock and units, then
    ''' either adds the surplus from the unknown-origin location or moves stock to the
    ''' inventory-loss location.
    ''' </summary>
    Private Sub Regulariza()
        'Amplaire stock MOD 16/9/21

        Try
            Dim product_id As String
            Dim quantity, units As Double
            Dim trace_id, measure_id As String
            Dim dsBatch As DataSet

            product_id = dgvSelector.SelectedRows(0).Cells("product_id").Value.ToString
            'AMPLIAR STOCK 04/05/2022
            If MsgConfirma(Me, Traduce("confirma_regularizacion_de") & DameDato("products_product", "name", "id", product_id) & "?" & vbNewLine & Traduce("operacion_deshacer")) Then

                ' The entered value is rounded to its decimal places, the recorded stock is
                ' subtracted, and the result is rounded again; e.g. counted 12.5 against recorded
                ' 10 gives 2.5, and counted 7 against 10 gives -3.
                quantity = FormatNumber(FormatNumber(UsrStockUnits4.Stock.Value, UsrStockUnits4.Stock.DecimalPlaces) - dgvSelector.SelectedRows(0).Cells("stock").Value, UsrStockUnits4.Stock.DecimalPlaces)
                units = FormatNumber(FormatNumber(UsrStockUnits4.Units.Value, UsrStockUnits4.Units.DecimalPlaces) - dgvSelector.SelectedRows(0).Cells("units").Value, UsrStockUnits4.Units.DecimalPlaces)

                ' For serialized rows (sn nonzero), the branch depends on whether
                ' frmSelectorMultipleReturn holds entries, not on the sign of the difference.
                If dgvSelector.SelectedRows(0).Cells("sn").Value <> 0 Then
                    'AMPLAIRSTOCK 05/06/2022
                    If Not frmSelectorMultipleReturn.Count > 0 Then
                        frmSelectorMultipleReturn.Clear()
                        trace_id = dgvSelector.SelectedRows(0).Cells("id").Value.ToString
                        measure_id = dgvSelector.SelectedRows(0).Cells("measure_id").Value.ToString()
                        dsBatch = DameDataSet("warehouse_batchlocation", "batch_id, location_id", "id", trace_id)
                        ' With no entries, the list is cleared and the full difference is
                        ' regularized from DameMiOrigenDesconocido into the batch's own location.
                        RegularizacionMercancia("7", trace_id, quantity, product_id, dsBatch.Tables(0).Rows(0).Item("batch_id").ToString, units, DameMiOrigenDesconocido, dsBatch.Tables(0).Rows(0).Item("location_id"), measure_id, transaction)

                    Else
                        trace_id = dgvSelector.SelectedRows(0).Cells("id").Value.ToString
                        measure_id = dgvSelector.SelectedRows(0).Cells("measure_id").Value.ToString()
                        dsBatch = DameDataSet("warehouse_batchlocation", "batch_id, location_id", "id", trace_id)
                        If dsBatch IsNot Nothing AndAlso dsBatch.Tables.Count > 0 Then
                            ' With entries, the entered stock and units themselves, not the
                            ' difference, are moved to DameMiInventoryLoss.
                            MovimientoMercancia(tipoentrada, trace_id, FormatNumber(UsrStockUnits4.Stock.Value, UsrStockUnits4.Stock.DecimalPlaces), product_id, dsBatch.Tables(0).Rows(0).Item("batch_id").ToString, FormatNumber(UsrStockUnits4.Units.Value, UsrStockUnits4.Units.DecimalPlaces), dsBatch.Tables(0).Rows(0).Item("location_id").ToString, DameMiInventoryLoss, measure_id, transaction)
                        End If
                    End If
                    'FIN AMPLIAR STOCK 05/06/2022
                ElseIf quantity > 0 Then
                    'AMPLAIRSTOCK 05/06/2022
                    frmSelectorMultipleReturn.Clear()
                    trace_id = dgvSelector.SelectedRows(0).Cells("id").Value.ToString
                    measure_id = dgvSelector.SelectedRows(0).Cells("measure_id").Value.ToString()
                    dsBatch = DameDataSet("warehouse_batchlocation", "batch_id, location_id", "id", trace_id)
                    RegularizacionMercancia("7", trace_id, quantity, product_id, dsBatch.Tables(0).Rows(0).Item("batch_id").ToString, units, DameMiOrigenDesconocido, dsBatch.Tables(0).Rows(0).Item("location_id"), measure_id, transaction)

                Else
                    trace_id = dgvSelector.SelectedRows(0).Cells("id").Value.ToString
                    measure_id = dgvSelector.SelectedRows(0).Cells("measure_id").Value.ToString()
                    dsBatch = DameDataSet("warehouse_batchlocation", "batch_id, location_id", "id", trace_id)

                    If dsBatch IsNot Nothing AndAlso dsBatch.Tables.Count > 0 Then
                        ' Math.Abs turns the shortfall into a positive amount; e.g. -3 moves 3 to
                        ' DameMiInventoryLoss, and a zero difference moves 0.
                        MovimientoMercancia(tipoentrada, trace_id, Math.Abs(quantity), product_id, dsBatch.Tables(0).Rows(0).Item("batch_id").ToString, Math.Abs(units), dsBatch.Tables(0).Rows(0).Item("location_id").ToString, DameMiInventoryLoss, measure_id, transaction)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new batch of the article held in art_selec, using the quantity, expiry date and
    ''' destination entered in the code-7 panel.
    ''' </summary>
    Private Sub AñadeLote()
        'Amplaire stock MOD 16/9/21
        Try

            ' With no article selected, nothing happens and no message is shown.
            If art_selec <> "" Then
                Dim fechaCad As Date
                ' The expiry date is taken only while its picker is shown; otherwise Nothing
                ' leaves the Date at its default value.
                If dtpFechaCaducidad4.Visible Then fechaCad = dtpFechaCaducidad4.Value Else fechaCad = Nothing
                Dim unidadesmedida As Integer = CInt(DameDato("products_product", "measure_id", "id", art_selec))

                If MsgConfirma(Me, Traduce("confirma_creacion_lote_de") & DameDato("products_product", "name", "id", art_selec) & "?" & vbNewLine & Traduce("operacion_deshacer")) Then
                    ' The new batch is passed code "7", id 0, no external lot, no father,
                    ' multiplier 1 and zero batch and batch-location ids.
                    RecepcionMercancia("7", 0, FormatNumber(UsrStockUnits4.Stock.Value, UsrStockUnits4.Stock.DecimalPlaces), fechaCad, art_selec, "", FormatNumber(UsrStockUnits4.Units.Value, UsrStockUnits4.Units.DecimalPlaces), cmbDestino4.SelectedValue, unidadesmedida, transaction, "", 1, 0, 0, False)

                    'Amplaire stock 
                    If DameDato("products_product", "sn", "id", art_selec) = "1" Then
                        If MsgConfirma(Me, Traduce("producto_serializable_desea")) Then
                            frmSN.ActualizaStock = False
                            frmSN.trace = last_trace
                            frmSN.Units = CInt(UsrStockUnits4.Units.Value)
                            frmSN.location_id = CInt(cmbDestino4.SelectedValue)
                            frmSN.CargaSerials()
                            frmSN.ShowDialog()
                        End If
                    End If


                    ' The selection and the quantity inputs are reset and hidden, so each new
                    ' batch needs the article to be chosen again.
                    art_selec = ""
                    cmdSeleccionArticulo.Text = Traduce("seleccion_articulo")
                    lblFechaCad4.Visible = False
                    dtpFechaCaducidad4.Visible = False
                    lblStockUd4.Visible = False
                    UsrStockUnits4.Visible = False
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' cmdAdd is disabled first and re-enabled only when a row is selected and both stock and units
    ''' are nonzero; e.g. stock 5 with units 0 keeps it disabled, while negative values count as
    ''' nonzero.
    ''' </summary>
    Private Sub UsrStockUnits1__ChangeStock() Handles UsrStockUnits1._ChangeStock
        Try
            cmdAdd.Enabled = False
            If dgvSelector.SelectedRows.Count <> 0 And UsrStockUnits1.Stock.Value <> 0 And UsrStockUnits1.Units.Value <> 0 Then
                cmdAdd.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same rule as the stock change, so editing either value re-evaluates cmdAdd.
    ''' </summary>
    Private Sub UsrStockUnits1__ChangeUnits() Handles UsrStockUnits1._ChangeUnits
        Try
            cmdAdd.Enabled = False
            If dgvSelector.SelectedRows.Count <> 0 And UsrStockUnits1.Units.Value <> 0 And UsrStockUnits1.Stock.Value <> 0 Then
                cmdAdd.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same selection and nonzero rule to cmdAdd2, setting both states explicitly with
    ''' If/Else.
    ''' </summary>
    Private Sub UsrStockUnits2__ChangeStock() Handles UsrStockUnits2._ChangeStock
        Try
            If dgvSelector.SelectedRows.Count <> 0 And UsrStockUnits2.Stock.Value <> 0 And UsrStockUnits2.Units.Value <> 0 Then
                cmdAdd2.Enabled = True
            Else
                cmdAdd2.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Re-evaluates cmdAdd2 when units change, using the same rule as the stock handler above.
    ''' </summary>
    Private Sub UsrStockUnits2__ChangeUnits() Handles UsrStockUnits2._ChangeUnits
        Try
            cmdAdd2.Enabled = False
            If dgvSelector.SelectedRows.Count <> 0 And UsrStockUnits2.Units.Value <> 0 And UsrStockUnits2.Stock.Value <> 0 Then
                cmdAdd2.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Gates cmdAdd3 for the movement/transfer panel with the same selection and nonzero rule.
    ''' </summary>
    Private Sub UsrStockUnits3__ChangeStock() Handles UsrStockUnits3._ChangeStock
        Try
            cmdAdd3.Enabled = False
            If dgvSelector.SelectedRows.Count <> 0 And UsrStockUnits3.Stock.Value <> 0 And UsrStockUnits3.Units.Value <> 0 Then
                cmdAdd3.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the cmdAdd3 rule for unit changes, so both edits keep the button in step.
    ''' </summary>
    Private Sub UsrStockUnits3__ChangeUnits() Handles UsrStockUnits3._ChangeUnits
        Try
            cmdAdd3.Enabled = False
            If dgvSelector.SelectedRows.Count <> 0 And UsrStockUnits3.Units.Value <> 0 And UsrStockUnits3.Stock.Value <> 0 Then
                cmdAdd3.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
