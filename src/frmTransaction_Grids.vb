' Handles clicks, double-clicks, formatting and data binding for the two grids on the transaction
' form. dgvSelector holds lines to act on and dgvBatch holds recorded movements. A click is
' dispatched on the Name of the clicked column; the user confirms, a module routine writes the
' change, and then the data is either reloaded or the bound DataSet row is patched in place.
' Shared form state (tipoentrada, StatusClose, whereproduct, wherepedido, ds, table, table2) picks
' the behaviour, and dialogs hand their results back through shared return variables that are read
' right after each dialog closes. Option Compare Text makes every string test below, column names
' included, case-insensitive.
Option Compare Text

Partial Public Class frmTransaction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the action behind a button column in dgvSelector. Some branches read the clicked row
    ''' through e.RowIndex and others through SelectedRows(0), so they depend on the clicked row
    ''' also being the selected one. Any exception ends the handler with no message and skips the
    ''' steps that remain.
    ''' </summary>
    Private Sub dgvSelector_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSelector.CellClick
        Try
            ' A RowIndex or ColumnIndex of -1 means a header was clicked, which has no action.
            If e.RowIndex = -1 Or e.ColumnIndex = -1 Then Exit Sub
            ' The value is the column's Name, not its header caption, so the tests below match
            ' designer column names.
            Dim headerText As String = dgvSelector.Columns(e.ColumnIndex).Name
            If headerText = "ok" Then
                ' Approving calls StatusRequestTransfer with True and then redraws through
                ' MuestraPagina, so the grid shows the new state.
                If modFunc.MsgConfirma(Me, Traduce("confirma_aprobar_traspaso_de")) Then
                    StatusRequestTransfer(dgvSelector.SelectedRows(0).Cells("id").Value, True)
                    MuestraPagina()
                End If
            ElseIf headerText = "cancel" Then
                ' Denying uses the same path as approving but passes False.
                If modFunc.MsgConfirma(Me, Traduce("confirma_denegar_traspaso_de")) Then
                    StatusRequestTransfer(dgvSelector.SelectedRows(0).Cells("id").Value, False)
                    MuestraPagina()
                End If
            ElseIf headerText = "eanbtn" Then
                ' Builds an HTML prompt for EntradaEscrita. The nested table and table-cell divs
                ' centre the translated text both vertically and horizontally.
                Dim js As String
                js = "<html><body>"
                js = js + "<div id='fitin' STYLE='font-family: Segoe UI; font-size: 30pt; text-align:center;overflow:auto;height:100%;'>"
                js = js + "<div style='display: table; overflow: hidden; width:100%;height:100%;'>"
                js = js + "<div style='display: table-cell; vertical-align: middle;'>"
                js = js + Traduce("introduce_ean")
                js = js + "</div></div></div>"
                js = js + "</body></html>"
                ' The text the user typed comes back in the shared frmEntradaEscritaReturn, which
                ' is trimmed before it is tested.
                modFunc.EntradaEscrita(Me, js, 0, 0)
                frmEntradaEscritaReturn = frmEntradaEscritaReturn.Trim
                ' Only non-empty numeric input goes on. For example, 8412345678905 passes, while
                ' 84A1 or a blank entry falls to the "not valid" message in the Else branch.
                If frmEntradaEscritaReturn <> "" And IsNumeric(frmEntradaEscritaReturn) Then
                    ' A non-empty product_id from products_gtincode means the code already belongs
                    ' to a product, so the user is shown that product's name and nothing is
                    ' written.
                    Dim RevisaEAN = DameDato("products_gtincode", "product_id", "code", frmEntradaEscritaReturn.Trim, "", "")
                    If RevisaEAN <> "" Then
                        MsgConfirma(Me, "El código leído ya está asignado al producto " + DameDato("products_product", "name", "id", RevisaEAN, "", ""), , True)
                        Exit Sub
                    Else
                        ' gtin_check gives a non-empty result for a code it accepts, and that
                        ' result is passed to NuevoEANProducto as its third argument. An empty
                        ' result sends the user to the "not valid" message.
                        Dim ChkEAN = modCodes.gtin_check(frmEntradaEscritaReturn)
                        If ChkEAN <> "" Then
                            If MsgConfirma(Me, Traduce("confirma_nuevo_ean")) Then
                                Dim ResultadoOk As Boolean
                                ' Arguments are evaluated left to right, so NuevoEANProducto runs
                                ' before ResultadoOk is read as Msj's second argument. Msj
                                ' therefore sees whatever value the call left in ResultadoOk.
                                Msj(NuevoEANProducto(
                                    dgvSelector.SelectedRows(0).Cells("product_id").Value.ToString(),
                                    frmEntradaEscritaReturn,
                                    ChkEAN,
                                    ResultadoOk),
                            ResultadoOk, 10)
                                ' Reloads all data so the new code shows up, then leaves.
                                CargaDatos()
                                Exit Sub
                            End If
                        Else
                            MsgConfirma(Me, "El código leído no es válido", , True)
                            Exit Sub
                        End If
                    End If
                Else
                    MsgConfirma(Me, "El código leído no es válido", , True)
                    Exit Sub
                End If

            ElseIf headerText = "pesobtn" Then
                ' The current weight is handed to frmPesoPedido through the shared varPeso.
                ' varMeasure is reset to the default setting before each opening, so the dialog
                ' does not start from a unit left over from an earlier use.
                varPeso = dgvSelector.Rows(e.RowIndex).Cells("peso_oculto").Value
                varMeasure = My.Settings.DefaultMeasure
                frmPesoPedido.ShowDialog()
                ' varPesoReturn True means the dialog was accepted, and varPeso and varMeasure
                ' then hold the values the user entered.
                If varPesoReturn = True Then
                    If modFunc.MsgConfirma(Me, Traduce("confirma_nuevo_peso")) Then
                        ActualizaPesoProducto(dgvSelector.SelectedRows(0).Cells("product_id").Value.ToString(), varPeso, varMeasure)
                        ' Rather than reloading, every DataRow whose id matches the selected line
                        ' gets the new weight at three decimals. For example, 1.5 becomes 1.500
                        ' under a culture that uses a dot as the decimal separator.
                        For Each DeliveryLine As DataRow In ds.Tables(0).Rows
                            If DeliveryLine("id") = dgvSelector.SelectedRows(0).Cells("id").Value Then
                                DeliveryLine("peso_oculto") = FormatNumber(varPeso, 3)
                            End If
                        Next
                    End If
                    Exit Sub
                End If
            ElseIf headerText = "productbtn" Then
                ' The family and product datasets are loaded before frmProductos opens, and its
                ' filter is preset to this row's code_bar.
                CargaDSFamilias()
                CargaDSProductos()
                frmProductos.filter = dgvSelector.Rows(e.RowIndex).Cells("code_bar").Value.ToString
                frmProductos.ShowDialog()
            ElseIf headerText = "countrybtn" Then
                ' The query puts a synthetic row before the real countries: id 0 with sort_oculto
                ' 0, so it sorts first. Choosing that row means "remove the country"; every real
                ' country has sort_oculto 1.
                Visualizador(Me, "config_country", "", "Selecciona un país", "country_name, alpha2_code_oculto", "0 as sort_oculto, 0 as id, ' - Ninguno (eliminar) - ' as country_name, '' As alpha2_code_oculto, '' As country_flag UNION ALL SELECT 1 as sort_oculto, id, name as country_name, alpha2_code As alpha2_code_oculto, '' As country_flag", True, "id", "sort_oculto, country_name", False, True, False, "0")
                If frmVisualizadorReturn <> "" Then
                    ' An empty return means the dialog was closed without a choice, and nothing
                    ' changes.
                    If frmVisualizadorReturn = "0" Then
                        If MsgConfirma(Me, "¿Confirma eliminar el país de fabricación?") Then
                            ' The string "null" is passed as the new value to clear
                            ' manufacture_country_id. The hidden alpha2 code is then blanked in
                            ' the DataSet row so the grid updates without a reload.
                            ModificaArticulo(dgvSelector.SelectedRows(0).Cells("product_id").Value, {"manufacture_country_id"}, {"null"})
                            ' ds.Tables(0).Rows(e.RowIndex) only points at the clicked line while
                            ' the grid rows stay in the same order as the table rows.
                            ds.Tables(0).Rows(e.RowIndex)("alpha2_code_oculto") = ""
                        End If
                    Else
                        If MsgConfirma(Me, "¿Confirma modificar el país de fabricación?") Then
                            ModificaArticulo(dgvSelector.SelectedRows(0).Cells("product_id").Value, {"manufacture_country_id"}, {frmVisualizadorReturn})
                            ' Reads the chosen country's alpha2 code back from config_country so
                            ' the grid can show it without reloading.
                            ds.Tables(0).Rows(e.RowIndex)("alpha2_code_oculto") = DameDato("config_country", "alpha2_code", "id", frmVisualizadorReturn, "", "")
                        End If
                    End If
                    Exit Sub
                End If
            ElseIf headerText = "hazardbtn" Then
                ' The product id is taken from the clicked row. The last Visualizador argument
                ' preselects the product's current hazard types, and the True before it turns on
                ' multiple selection.
                Dim idproduct As Integer = dgvSelector.Rows(e.RowIndex).Cells("product_id").Value
                Visualizador(Me, "config_typehazard", "", "Marque las opciones deseadas", "codeUN, description", "id, code as codeUN, description", True, "id", "id", False, True, True, DamePeligrosProducto(idproduct))
                If frmVisualizadorReturn = "ok" Then 'Si el usuario ha tocado en guardar...
                    ' An empty multiple selection after saving means every option was unticked, so
                    ' the hazard setup is removed and the row's hazard flag is cleared.
                    If frmVisualizadorMultipleReturn = "" Then
                        If MsgConfirma(Me, "¿Desea ELIMINAR la configuración de peligrosidad para este artículo?") Then
                            ModificaPeligrosidad(idproduct, "")
                            ds.Tables(0).Rows(e.RowIndex)("hazard") = False
                        End If
                    Else
                        If MsgConfirma(Me, "¿Desea MODIFICAR la configuración de peligrosidad para este artículo?") Then
                            ModificaPeligrosidad(dgvSelector.Rows(e.RowIndex).Cells("product_id").Value, frmVisualizadorMultipleReturn)
                            ' The hazard flag is set to True as soon as any type is saved, so the
                            ' row reflects the change without a reload.
                            ds.Tables(0).Rows(e.RowIndex)("hazard") = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' On a double-click in a data cell, CompruebaCeldaVisualizador handles the clicked column
    ''' against the column setup held in table.
    ''' </summary>
    Private Sub dgvSelector_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSelector.CellDoubleClick
        Try
            If e.RowIndex = -1 Or e.ColumnIndex = -1 Then Exit Sub
            If dgvSelector.SelectedRows.Count > 0 And e.RowIndex <> -1 Then
                CompruebaCeldaVisualizador(Me, table, e.ColumnIndex, dgvSelector)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs actions on dgvBatch rows, but only while StatusClose is False. The del column undoes a
    ''' recorded movement, and tipoentrada picks which undo routine runs and which order-line table
    ''' supplies the unit of measure. After each undo, the product filter is cleared and the
    ''' transaction, the batch list (newest first) and the products are reloaded. Unlike the other
    ''' grid handlers, errors here are shown in a MsgBox.
    ''' </summary>
    Private Sub dgvBatch_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvBatch.CellClick
        Try
            If e.RowIndex = -1 Or e.ColumnIndex = -1 Or StatusClose Then Exit Sub
            Dim headerText As String = dgvBatch.Columns(e.ColumnIndex).Name
            If headerText = "del" Then
                Select Case tipoentrada
                    Case "0"
                        If MsgConfirma(Me, Traduce("anular_entrada") + vbCrLf + Traduce("operacion_deshacer")) Then
                            Loading("Deshaciendo...")
                            ' Case 0 reads the unit of measure from the purchase order line, and
                            ' case 3 does the same. Cases 1 and 2 use the sale order line. Case 6
                            ' takes the unit and the request_transfer_id straight from the grid
                            ' row.
                            EliminaRecepcionMercancia(tipoentrada, dgvBatch.Rows(e.RowIndex).Cells("id").Value, dgvBatch.Rows(e.RowIndex).Cells("batch_id").Value, dgvBatch.Rows(e.RowIndex).Cells("destination_id").Value, dgvBatch.Rows(e.RowIndex).Cells("product_id").Value, dgvBatch.Rows(e.RowIndex).Cells("stock").Value, dgvBatch.Rows(e.RowIndex).Cells("units").Value, DameDato("purchases_purchaseorderline", "unit_of_measure_id", "id", dgvBatch.Rows(e.RowIndex).Cells("purchase_order_line_id").Value, "", ""), dgvBatch.Rows(e.RowIndex).Cells("purchase_order_line_id").Value, dgvBatch.Rows(e.RowIndex).Cells("father_id").Value.ToString(), dgvBatch.Rows(e.RowIndex).Cells("multiplier").Value)
                            ' whereproduct is cleared so the reloaded product list is not narrowed
                            ' to a product that may no longer have this movement.
                            whereproduct = ""
                            CargaTransaction()
                            CargaBatch("date DESC")
                            CargaProductos()
                            Unloading()
                        End If
                    Case "1"
                        If MsgConfirma(Me, Traduce("anular_devolucion") + vbCrLf + Traduce("operacion_deshacer")) Then
                            Loading("Deshaciendo...")
                            EliminaRecepcionMercancia(tipoentrada, dgvBatch.Rows(e.RowIndex).Cells("id").Value, dgvBatch.Rows(e.RowIndex).Cells("batch_id").Value, dgvBatch.Rows(e.RowIndex).Cells("destination_id").Value, dgvBatch.Rows(e.RowIndex).Cells("product_id").Value, dgvBatch.Rows(e.RowIndex).Cells("stock").Value, dgvBatch.Rows(e.RowIndex).Cells("units").Value, DameDato("sales_saleorderline", "unit_of_measure_id", "id", dgvBatch.Rows(e.RowIndex).Cells("sale_order_line_id").Value, "", ""), dgvBatch.Rows(e.RowIndex).Cells("sale_order_line_id").Value, dgvBatch.Rows(e.RowIndex).Cells("father_id").Value.ToString(), dgvBatch.Rows(e.RowIndex).Cells("multiplier").Value)
                            whereproduct = ""
                            CargaTransaction()
                            CargaBatch("date DESC")
                            CargaProductos()
                            Unloading()
                        End If
                    Case "2"
                        If MsgConfirma(Me, Traduce("anular_expedicion") + vbCrLf + Traduce("operacion_deshacer")) Then
                            Loading("Deshaciendo...")
                            EliminaExpedicionMercancia(tipoentrada, dgvBatch.Rows(e.RowIndex).Cells("id").Value, dgvBatch.Rows(e.RowIndex).Cells("batch_id").Value, dgvBatch.Rows(e.RowIndex).Cells("source_id").Value, dgvBatch.Rows(e.RowIndex).Cells("product_id").Value, dgvBatch.Rows(e.RowIndex).Cells("stock").Value, dgvBatch.Rows(e.RowIndex).Cells("units").Value, DameDato("sales_saleorderline", "unit_of_measure_id", "id", dgvBatch.Rows(e.RowIndex).Cells("sale_order_line_id").Value, "", ""), dgvBatch.Rows(e.RowIndex).Cells("sale_order_line_id").Value, dgvBatch.Rows(e.RowIndex).Cells("father_id").Value.ToString(), dgvBatch.Rows(e.RowIndex).Cells("multiplier").Value)
                            whereproduct = ""
                            ' An expedition is tied to orders, so the order filter is cleared too
                            ' and the orders are reloaded along with the other lists.
                            wherepedido = ""
                            CargaTransaction()
                            CargaBatch("date DESC")
                            CargaProductos()
                            CargaPedidos()
                            Unloading()
                        End If
                    Case "3"
                        If MsgConfirma(Me, Traduce("anular_devolucion") + vbCrLf + Traduce("operacion_deshacer")) Then
                            Loading("Deshaciendo...")
                            EliminaExpedicionMercancia(tipoentrada, dgvBatch.Rows(e.RowIndex).Cells("id").Value, dgvBatch.Rows(e.RowIndex).Cells("batch_id").Value, dgvBatch.Rows(e.RowIndex).Cells("source_id").Value, dgvBatch.Rows(e.RowIndex).Cells("product_id").Value, dgvBatch.Rows(e.RowIndex).Cells("stock").Value, dgvBatch.Rows(e.RowIndex).Cells("units").Value, DameDato("purchases_purchaseorderline", "unit_of_measure_id", "id", dgvBatch.Rows(e.RowIndex).Cells("purchase_order_line_id").Value, "", ""), dgvBatch.Rows(e.RowIndex).Cells("purchase_order_line_id").Value, dgvBatch.Rows(e.RowIndex).Cells("father_id").Value.ToString(), dgvBatch.Rows(e.RowIndex).Cells("multiplier").Value)
                            whereproduct = ""
                            CargaTransaction()
                            CargaBatch("date DESC")
                            CargaProductos()
                            Unloading()
                        End If
                    Case "4"
                        If MsgConfirma(Me, Traduce("anular_movimiento") + vbCrLf + Traduce("operacion_deshacer")) Then
                            Loading("Deshaciendo...")
                            ' Undoing a move needs both ends, source_id and destination_id. It
                            ' takes no order line, and an empty string is passed as the last
                            ' argument.
                            EliminaMovimientoMercancia(tipoentrada, dgvBatch.Rows(e.RowIndex).Cells("id").Value, dgvBatch.Rows(e.RowIndex).Cells("stock").Value, dgvBatch.Rows(e.RowIndex).Cells("product_id").Value, dgvBatch.Rows(e.RowIndex).Cells("batch_id").Value, dgvBatch.Rows(e.RowIndex).Cells("units").Value, dgvBatch.Rows(e.RowIndex).Cells("source_id").Value, dgvBatch.Rows(e.RowIndex).Cells("destination_id").Value, "")
                            whereproduct = ""
                            CargaTransaction()
                            CargaBatch("date DESC")
                            CargaProductos()
                            Unloading()
                        End If
                    Case "5"
                        ' Entries of type 5 cannot be undone from here; the user gets a message
                        ' and no data changes.
                        Msj(Traduce("no_posible"), False, 6)
                        Exit Sub
                    Case "6"
                        If MsgConfirma(Me, Traduce("anular_expedicion") + vbCrLf + Traduce("operacion_deshacer")) Then
                            Loading("Deshaciendo...")
                            EliminaExpedicionMercancia(tipoentrada, dgvBatch.Rows(e.RowIndex).Cells("id").Value, dgvBatch.Rows(e.RowIndex).Cells("batch_id").Value, dgvBatch.Rows(e.RowIndex).Cells("source_id").Value, dgvBatch.Rows(e.RowIndex).Cells("product_id").Value, dgvBatch.Rows(e.RowIndex).Cells("stock").Value, dgvBatch.Rows(e.RowIndex).Cells("units").Value, dgvBatch.Rows(e.RowIndex).Cells("unit_of_measure_id").Value, dgvBatch.Rows(e.RowIndex).Cells("request_transfer_id").Value, dgvBatch.Rows(e.RowIndex).Cells("father_id").Value.ToString(), dgvBatch.Rows(e.RowIndex).Cells("multiplier").Value)
                            whereproduct = ""
                            CargaTransaction()
                            CargaBatch("date DESC")
                            CargaProductos()
                            Unloading()
                        End If
                        Exit Sub
                End Select
            ElseIf headerText = "productbtn" Then
                CargaDSFamilias()
                CargaDSProductos()
                ' This grid identifies the product by its code column, while dgvSelector uses
                ' code_bar.
                frmProductos.filter = dgvBatch.Rows(e.RowIndex).Cells("code").Value.ToString
                frmProductos.ShowDialog()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' On a double-click, the num_sn column opens serial numbers, depending on tipoentrada. Types 0
    ''' and 7 open the editable frmSN, but only when sn_oculto is non-zero. Types 4 and 6 always
    ''' open a read-only list. Any other type does nothing.
    ''' </summary>
    Private Sub dgvBatch_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvBatch.CellDoubleClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            If dgvBatch.SelectedRows.Count > 0 And e.RowIndex <> -1 Then
                'Columna SN.
                Select Case tipoentrada
                    Case "0"
                        CompruebaCeldaVisualizador(Me, table2, e.ColumnIndex, dgvBatch)
                        If dgvBatch.Columns(e.ColumnIndex).Name = "num_sn" And dgvBatch.SelectedRows(0).Cells("sn_oculto").Value <> 0 Then
                            'Se colocan variables que va a requierir el formSN para establecer
                            'los parametros y llamadas adecuadas para guardar información.
                            frmSN.ActualizaStock = False
                            ' frmSN reads trace, Units and location_id when CargaSerials runs, so
                            ' these must be set before that call, and CargaSerials must run before
                            ' ShowDialog. With ActualizaStock False, the dialog is told not to
                            ' touch stock.
                            frmSN.trace = dgvBatch.SelectedRows(0).Cells("id").Value.ToString
                            frmSN.Units = dgvBatch.SelectedRows(0).Cells("units").Value
                            frmSN.location_id = dgvBatch.SelectedRows(0).Cells("destination_id").Value
                            frmSN.CargaSerials()
                            frmSN.ShowDialog()
                            ' Reloads the batch list after the dialog closes so any change in
                            ' serial numbers shows up.
                            CargaBatch("date DESC")
                        End If
                    Case "4", "6"
                        If dgvBatch.Columns(e.ColumnIndex).Name = "num_sn" Then
                            ' Any single quote in the trace id is doubled, so the id sits inside
                            ' the filter as a SQL string literal. For example, A'1 becomes 'A''1'.
                            Visualizador(Me, "warehouse_traceserialnumber", " AND trace_id = '" & Replace(dgvBatch.SelectedRows(0).Cells("id").Value.ToString, "'", "''") & "'", "Números de serie", "sn", "sn", False, "", "id", False, True, False, "0")
                        End If
                    Case "7"
                        CompruebaCeldaVisualizador(Me, table2, e.ColumnIndex, dgvBatch)
                        If dgvBatch.Columns(e.ColumnIndex).Name = "num_sn" And dgvBatch.SelectedRows(0).Cells("sn_oculto").Value <> 0 Then
                            ' Type 7 opens the editor for a row unless its destination is the
                            ' location returned by DameMiInventoryLoss. Rows with that destination
                            ' only get the read-only list.
                            If dgvBatch.SelectedRows(0).Cells("destination_id").Value <> DameMiInventoryLoss() Then
                                'Se colocan variables que va a requierir el formSN para establecer
                                'los parametros y llamadas adecuadas para guardar información.
                                frmSN.ActualizaStock = False
                                frmSN.trace = dgvBatch.SelectedRows(0).Cells("id").Value.ToString
                                frmSN.Units = dgvBatch.SelectedRows(0).Cells("units").Value
                                frmSN.location_id = dgvBatch.SelectedRows(0).Cells("destination_id").Value
                                frmSN.CargaSerials()
                                frmSN.ShowDialog()
                                CargaBatch("date DESC")
                            Else
                                Visualizador(Me, "warehouse_traceserialnumber", " AND trace_id = '" & Replace(dgvBatch.SelectedRows(0).Cells("id").Value.ToString, "'", "''") & "'", "Números de serie", "sn", "sn", False, "", "id", False, True, False, "0")
                            End If
                        End If
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub dgvSelector_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvSelector.CellFormatting
        Try

            If e.RowIndex = -1 Then Exit Sub
            ' Formatting is delegated to FormateadoCelda along with the column setup in table.
            ' Header rows are skipped.
            FormateadoCelda(dgvSelector, e, table)

        Catch ex As Exception

        End Try
    End Sub
    Private Sub dgvBatch_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvBatch.CellFormatting
        Try
            If e.RowIndex = -1 Then Exit Sub
            FormateadoCelda(dgvBatch, e, table)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' After each rebind, cmdAdd is enabled only if a row is selected, and FormatoColumnas
    ''' reapplies the column layout, which the rebind would otherwise leave as the defaults.
    ''' </summary>
    Private Sub dgvSelector_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvSelector.DataBindingComplete
        Try
            If dgvSelector.SelectedRows.Count = 0 Then
                cmdAdd.Enabled = False
            Else
                cmdAdd.Enabled = True
            End If
            FormatoColumnas(dgvSelector)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub dgvBatch_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvBatch.DataBindingComplete
        ' Unlike the other handlers, this one has no Try, so an error in FormatoColumnas is not
        ' caught here.
        FormatoColumnas(dgvBatch)
    End Sub

End Class
