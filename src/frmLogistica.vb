Option Compare Text

''' <summary>
''' Logística de una transacción cerrada (frmMain.ProcesaTransactionLogistica): sus líneas enviadas
''' con lo que queda por embalar, sus cajas y palés con su contenido, el cierre de cada carga con su
''' peso y el estado del envío (0 pendiente .. 3 enviado).
''' </summary>
Public Class frmLogistica
    ''' <summary>
    ''' Id of the logistics_ordertracking row this form works on. It must be set before the form
    ''' loads, because Load derives transaction_id and the title from it.
    ''' </summary>
    Public order_tracking_id As String
    ''' <summary>Literal SQL de manipulación con que se cierran las cargas (CierraCargo).</summary>
    Public filter As String = "''"
    ''' <summary>
    ''' Read from the tracking row on load. It selects which trace lines dgvLineas lists.
    ''' </summary>
    Dim transaction_id As String
    ''' <summary>
    ''' True while Carga rebinds the grids. This stops the SelectionChanged events raised by the
    ''' rebinding from reloading the content for a half-restored selection. Carga calls
    ''' CargaContenido itself once it is done.
    ''' </summary>
    Dim cargando As Boolean = False
    ''' <summary>
    ''' Id of the load to select again after Carga rebinds dgvCargas. It is set to last_trace after
    ''' a box or pallet is created so the new one ends up selected, and it is cleared at the end of
    ''' every Carga.
    ''' </summary>
    Dim carga_seleccionada As String = ""

    Private Sub frmLogistica_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            cmdCaja.Text = Traduce("añadir_caja")
            cmdMeter.Text = Traduce("meter_en_caja")
            cmdSacar.Text = Traduce("sacar_de_caja")
            cmdVaciar.Text = Traduce("vaciar_caja")
            cmdPale.Text = Traduce("hacer_pale")
            cmdEliminar.Text = Traduce("eliminar")
            cmdCerrar.Text = Traduce("cerrar")
            lblPeso.Text = Traduce("peso")
            cmdCerrarCarga.Text = Traduce("cerrar_carga")
            lblEstado.Text = Traduce("estado")
            cmdEstado.Text = Traduce("cambiar_estado")
            ' The order of these four items matters. The combo index is the status value itself:
            ' Carga reads it with CInt(status), and cmdEstado writes it back as
            ' SelectedIndex.ToString.
            cmbEstado.Items.AddRange(New String() {Traduce("pendiente"), Traduce("pdte_aprobar"), Traduce("lista_para_enviar"), Traduce("enviado")})
            transaction_id = DameDato("logistics_ordertracking", "transaction_id", "id", order_tracking_id)
            Me.Text = Traduce("logistica") & " " & DameDato("warehouse_transaction", "reference", "id", transaction_id)
            Carga()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Vuelve a leer el envío, las líneas y las cargas, manteniendo la línea y la carga elegidas.
    ''' </summary>
    Private Sub Carga()
        cargando = True
        Try
            ' Rows(0) expects the tracking row to exist. If it is missing, the exception reaches
            ' the MsgBox below before any grid is rebound, so the grids keep their previous data.
            Dim order As DataRow = DameDataSet("logistics_ordertracking", "status, incoterm, shipping_date, (SELECT SH.name FROM logistics_shipper SH WHERE SH.id = shipper_id) As shipper", "id", order_tracking_id).Tables(0).Rows(0)
            lblTitulo.Text = Me.Text & "  ·  " & NombreTransactionLogistic(transaction_id)
            lblEnvio.Text = ""
            If order("shipper").ToString <> "" Then lblEnvio.Text = Traduce("agencia_envio") & ": " & order("shipper").ToString & " " & order("incoterm").ToString & vbCrLf
            If order("shipping_date").ToString <> "" Then lblEnvio.Text &= Traduce("fecha_envio") & ": " & order("shipping_date").ToString
            cmbEstado.SelectedIndex = CInt(order("status"))

            ' The index of the current line is taken before rebinding replaces the data source.
            ' That lets the cursor return to the same position afterwards, not necessarily to the
            ' same trace id.
            Dim linea As Integer = If(dgvLineas.CurrentRow Is Nothing, 0, dgvLineas.CurrentRow.Index)
            ' Lo que ya está en cajas se descuenta de cada línea enviada (destino cliente o proveedor).
            Dim embalado As String = "coalesce((SELECT SUM(CTL.{0}) FROM logistics_cargotrackingline CTL WHERE CTL.trace_id = TR.id),0)"
            ' stock_pending and units_pending are the trace's quantities minus what its
            ' cargotracking lines already hold. For example, a line of 10 with 4 already boxed
            ' shows 6 pending. Only traces whose destination location has type '2' or '3' are
            ' listed.
            dgvLineas.DataSource = DameTabla("warehouse_trace TR LEFT JOIN warehouse_batch B ON TR.batch_id = B.id LEFT JOIN products_product P ON B.product_id = P.id LEFT JOIN warehouse_location L ON TR.destination_id = L.id",
                                             "TR.id, B.product_id, P.measure_id, P.name, B.batch, TR.stock, TR.units, TR.stock - " & String.Format(embalado, "stock") & " As stock_pending, TR.units - " & String.Format(embalado, "units") & " As units_pending",
                                             "TR.transaction_id", transaction_id, " AND L.type_of IN ('2','3')", "", "TR.id")
            ' The position is restored only while it still exists in the refreshed list. Otherwise
            ' the grid keeps the row it chose when it was bound.
            If linea < dgvLineas.Rows.Count Then dgvLineas.CurrentCell = dgvLineas.Rows(linea).Cells("name")

            ' When no new box or pallet is waiting to be selected, the load selected right now is
            ' remembered, so the rebinding does not lose it.
            If carga_seleccionada = "" AndAlso FilaCarga() IsNot Nothing Then carga_seleccionada = FilaCarga().Cells("id").Value.ToString
            dgvCargas.DataSource = DameTabla("logistics_cargotracking C",
                                             "C.id, C.cargo_type, C.""order"" As orden, C.name As description, (SELECT F.""order"" FROM logistics_cargotracking F WHERE F.id = C.father_id) As pale, (SELECT COUNT(*) FROM logistics_cargotrackingline CTL WHERE CTL.cargo_tracking_id = C.id) As num_lineas, C.weight As peso",
                                             "C.order_tracking_id", order_tracking_id, "", "", "C.cargo_type, C.""order""")
            ' The row is found by id rather than by index, because sorting by type and order can
            ' move it once boxes or pallets are added or removed.
            For Each r As DataGridViewRow In dgvCargas.Rows
                If r.Cells("id").Value.ToString = carga_seleccionada Then dgvCargas.CurrentCell = r.Cells("cargo_type")
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Reset in Finally so that a failed reload still clears both flags. The pending
            ' selection therefore never carries into the next Carga, and CargaContenido runs with
            ' cargando off.
            cargando = False
            carga_seleccionada = ""
        End Try
        ' Called outside the Try so the content grid and weight follow the selection restored
        ' above. SelectionChanged skipped that selection while cargando was set.
        CargaContenido()
    End Sub

    ''' <summary>
    ''' Contenido de la carga elegida (de un palé, el de sus cajas) y su peso: el ya cerrado o, si
    ''' no, el propuesto (productos de la caja, o la suma de las cajas del palé).
    ''' </summary>
    Private Sub CargaContenido()
        Try
            Dim fila As DataGridViewRow = FilaCarga()
            If fila Is Nothing Then
                dgvContenido.DataSource = Nothing
                nudPeso.Value = 0
                Exit Sub
            End If
            Dim id As String = fila.Cells("id").Value.ToString
            ' cargo_type "1" is a pallet and "0" is a box. IdsCargas, cmdMeter and cmdEliminar
            ' test the same codes.
            Dim pale As Boolean = (fila.Cells("cargo_type").Value.ToString = "1")
            ' For a pallet, lines are matched through the father_id of the box that holds each
            ' line, so the grid shows the content of all its boxes. For a box, they are matched
            ' directly by cargo_tracking_id.
            dgvContenido.DataSource = DameTabla("logistics_cargotrackingline CTL LEFT JOIN warehouse_trace TR ON CTL.trace_id = TR.id LEFT JOIN warehouse_batch B ON TR.batch_id = B.id LEFT JOIN products_product P ON B.product_id = P.id",
                                                "CTL.id, CTL.trace_id, P.name, B.batch, CTL.stock, CTL.units",
                                                If(pale, "(SELECT C.father_id FROM logistics_cargotracking C WHERE C.id = CTL.cargo_tracking_id)", "CTL.cargo_tracking_id"), id, "", "", "CTL.id")
            ' A stored weight wins. Without one, a pallet proposes the sum of its boxes' weights:
            ' boxes of 2.5 and 4 give 6.5, and no boxes give 0. A box proposes what
            ' DamePesoProductosCaja returns.
            If Not IsDBNull(fila.Cells("peso").Value) Then
                nudPeso.Value = CDec(fila.Cells("peso").Value)
            ElseIf pale Then
                nudPeso.Value = CDec(DameDataSet("logistics_cargotracking", "coalesce(SUM(weight),0) As peso", "father_id", id).Tables(0).Rows(0)("peso"))
            Else
                nudPeso.Value = CDec(DamePesoProductosCaja(id))
            End If
        Catch ex As Exception
            ' Any failure, including a weight outside nudPeso's Minimum..Maximum range, leaves 0
            ' in place of an error message.
            nudPeso.Value = 0
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when no row is selected. When the current row is among the selected ones it
    ''' is preferred, so with several rows selected the focused one drives the content, the weight
    ''' and the single-load actions.
    ''' </summary>
    Private Function FilaCarga() As DataGridViewRow
        If dgvCargas.SelectedRows.Count = 0 Then Return Nothing
        If dgvCargas.CurrentRow IsNot Nothing AndAlso dgvCargas.CurrentRow.Selected Then Return dgvCargas.CurrentRow
        Return dgvCargas.SelectedRows(0)
    End Function

    ''' <summary>Ids, separados por comas, de las cargas elegidas del tipo dado ("0" cajas).</summary>
    Private Function IdsCargas(cargo_type As String) As String
        ' Only selected rows of the requested type are kept, so pallets in a mixed selection are
        ' ignored by the box actions. For example, selected boxes 7 and 9 plus pallet 12, with
        ' "0", give "7,9". An empty selection gives "".
        Dim ids As New List(Of String)
        For Each r As DataGridViewRow In dgvCargas.SelectedRows
            If r.Cells("cargo_type").Value.ToString = cargo_type Then ids.Add(r.Cells("id").Value.ToString)
        Next
        Return Join(ids.ToArray, ",")
    End Function

    Private Sub dgvCargas_SelectionChanged(sender As Object, e As EventArgs) Handles dgvCargas.SelectionChanged
        ' Skipped while Carga is rebinding; Carga then refreshes the content itself.
        If Not cargando Then CargaContenido()
    End Sub

    ''' <summary>
    ''' One handler serves all three grids. Each header translation applies only to a grid that has
    ''' that column.
    ''' </summary>
    Private Sub dgv_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvLineas.DataBindingComplete, dgvCargas.DataBindingComplete, dgvContenido.DataBindingComplete
        Dim dgv As DataGridView = sender
        FormatoColumnas(dgv)
        If dgv.Columns.Contains("cargo_type") Then dgv.Columns("cargo_type").HeaderText = Traduce("tipo")
        If dgv.Columns.Contains("orden") Then dgv.Columns("orden").HeaderText = Traduce("orden")
        If dgv.Columns.Contains("pale") Then dgv.Columns("pale").HeaderText = Traduce("pale")
        dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

    Private Sub dgv_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvLineas.CellFormatting, dgvCargas.CellFormatting, dgvContenido.CellFormatting
        ' Header cells, with RowIndex -1, are left unformatted.
        If e.RowIndex = -1 Then Exit Sub
        Dim dgv As DataGridView = sender
        If dgv.Columns(e.ColumnIndex).Name = "cargo_type" Then
            ' Only the displayed value is translated. The cell's Value still holds "0" or "1" for
            ' the code that tests it.
            e.Value = Traduce(IIf(e.Value.ToString = "1", "pale", "caja"))
        Else
            FormateadoCelda(dgv, e, "")
        End If
    End Sub

    Private Sub cmdCaja_Click(sender As Object, e As EventArgs) Handles cmdCaja.Click
        Try
            ' An empty id means the carton selector was closed without a choice.
            Dim carton As String = SelectorUnico("logistics_carton", "id", "name", "", "id", Traduce("selec_caja"), "id, name As description, height, length, width, empty_weight As peso")
            If carton = "" Then Exit Sub
            AñadeCajaLogistica(CInt(order_tracking_id), DameDataSet("logistics_carton", "*", "id", carton).Tables(0).Rows(0))
            ' last_trace is read right after AñadeCajaLogistica, so the new box becomes the
            ' selection that Carga restores.
            carga_seleccionada = last_trace
            Carga()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Mete en la caja elegida parte de la línea elegida: como mucho lo que le queda por embalar.
    ''' </summary>
    Private Sub cmdMeter_Click(sender As Object, e As EventArgs) Handles cmdMeter.Click
        Try
            Dim caja As DataGridViewRow = FilaCarga()
            ' Products go into exactly one box. A pallet, or no selection, is refused with a
            ' notice.
            If caja Is Nothing OrElse caja.Cells("cargo_type").Value.ToString <> "0" Then
                MsgConfirma(Me, Traduce("selecciona_caja"), Nothing, True)
                Exit Sub
            End If
            If dgvLineas.CurrentRow Is Nothing Then Exit Sub
            Dim linea As DataGridViewRow = dgvLineas.CurrentRow
            ' A line with nothing left to pack is refused before the quantity selector opens.
            If CDbl(linea.Cells("stock_pending").Value) <= 0 Then
                MsgConfirma(Me, Traduce("revise_cantidad"), Nothing, True)
                Exit Sub
            End If
            ' The selector gets the line's pending stock and units. Its choice comes back in
            ' frmUdStockReturn.
            SelectorUdStock(Me, linea.Cells("name").Value.ToString, 1, linea.Cells("product_id").Value.ToString, CDbl(linea.Cells("stock_pending").Value), CInt(linea.Cells("units_pending").Value), Val(linea.Cells("measure_id").Value.ToString), "")
            ' A chosen stock of 0 is treated as nothing to add.
            If frmUdStockReturn.stock = 0 Then Exit Sub
            AñadeProductoCajaLogistica(CInt(caja.Cells("id").Value), frmUdStockReturn.stock, frmUdStockReturn.units, CInt(linea.Cells("id").Value))
            Carga()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdSacar_Click(sender As Object, e As EventArgs) Handles cmdSacar.Click
        If dgvContenido.CurrentRow Is Nothing Then Exit Sub
        ' SacaProductoCajaLogistica is given the trace_id of the content row, not the row's own
        ' CTL id.
        SacaProductoCajaLogistica(CInt(dgvContenido.CurrentRow.Cells("trace_id").Value))
        Carga()
    End Sub

    Private Sub cmdVaciar_Click(sender As Object, e As EventArgs) Handles cmdVaciar.Click
        ' Emptying covers every selected box at once, through the comma-separated id list.
        Dim cajas As String = IdsCargas("0")
        If cajas = "" Then
            MsgConfirma(Me, Traduce("selecciona_caja"), Nothing, True)
            Exit Sub
        End If
        VaciaCajaLogistica(cajas)
        Carga()
    End Sub

    Private Sub cmdPale_Click(sender As Object, e As EventArgs) Handles cmdPale.Click
        Dim cajas As String = IdsCargas("0")
        If cajas = "" Then
            MsgConfirma(Me, Traduce("selecciona_caja"), Nothing, True)
            Exit Sub
        End If
        AñadePaleLogistica(CInt(order_tracking_id), cajas)
        ' As after adding a box, last_trace makes the new pallet the selection after the reload.
        carga_seleccionada = last_trace
        Carga()
    End Sub

    Private Sub cmdEliminar_Click(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        Dim fila As DataGridViewRow = FilaCarga()
        If fila Is Nothing Then Exit Sub
        ' The prompt names the load by its translated type, taken from FormattedValue, and by its
        ' order number.
        If Not MsgConfirma(Me, Traduce("desea_eliminar_el_registro") & vbCrLf & fila.Cells("cargo_type").FormattedValue & " " & fila.Cells("orden").Value.ToString, Nothing, False) Then Exit Sub
        If fila.Cells("cargo_type").Value.ToString = "1" Then
            BorraPaleLogistica(CInt(fila.Cells("id").Value))
        Else
            BorraCajaLogistica(CInt(fila.Cells("id").Value))
        End If
        Carga()
    End Sub

    Private Sub cmdCerrarCarga_Click(sender As Object, e As EventArgs) Handles cmdCerrarCarga.Click
        Dim fila As DataGridViewRow = FilaCarga()
        If fila Is Nothing Then Exit Sub
        ' The weight shown in nudPeso closes the load, whether it is stored or proposed. The
        ' default measure and the filter given by the caller go with it.
        CierraCargo(CInt(fila.Cells("id").Value), CDbl(nudPeso.Value), My.Settings.DefaultMeasure, filter)
        Carga()
    End Sub

    Private Sub cmdEstado_Click(sender As Object, e As EventArgs) Handles cmdEstado.Click
        If cmbEstado.SelectedIndex < 0 Then Exit Sub
        ' The whole tracking row is read again and passed on, with the combo index as the new
        ' status code.
        CambiaStatusOrderTracking(DameDataSet("logistics_ordertracking", "*", "id", order_tracking_id).Tables(0).Rows(0), cmbEstado.SelectedIndex.ToString)
        Carga()
    End Sub

    Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
        Me.Close()
    End Sub
End Class
