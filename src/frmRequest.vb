' Shows the transfer requests whose origin is the configured warehouse, filtered by a chosen
' destination, and lets the user approve or decline those still pending. Load fills the
' destination combo, adds the accept and cancel button columns, then loads the requests for the
' selected destination. CargaRequest stores the select list, table, filter and order in shared
' fields, which DameTotalReg and MuestraPagina reuse to count rows and fetch one page. The paging
' control's _Change event drives MuestraPagina, so CargaRequest must have run first. Option
' Compare Text makes the string comparisons below case-insensitive.
Option Compare Text

Public Class frmRequest

    Dim ds As New DataSet
    Dim dsTotal As New DataSet
    Dim adapter As New Odbc.OdbcDataAdapter
    ''' <summary>
    ''' These query parts are shared by CargaRequest, DameTotalReg and MuestraPagina; wherecompany
    ''' is set here and set again in CargaRequest.
    ''' </summary>
    Dim sql As String, _select As String, table As String, where As String, wherecompany As String = " AND company_id = " & My.Settings.Company, order As String

    Private Sub frmRequest_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The screen stays blocked until the Finally block releases it, even when an error is
            ' caught and ignored.
            Call BloqueaPantalla(Me)

            Label1.Text = Traduce("almacen_destino")

            Call ExtendedMethods.DoubleBuffered(dgvRequest, True)
            Call CargaAlmacenesDestino()
            ' Botón Aceptar Request
            Dim dcButtonOK As New DataGridViewButtonColumn
            dcButtonOK.Name = "ok"
            dcButtonOK.HeaderText = Traduce("aceptar")
            dcButtonOK.FlatStyle = FlatStyle.Flat
            dcButtonOK.Text = Traduce("si")
            dcButtonOK.UseColumnTextForButtonValue = True
            dgvRequest.Columns.Add(dcButtonOK)

            ' Botón Cancel Request
            Dim dcButtonCANCEL As New DataGridViewButtonColumn
            dcButtonCANCEL.Name = "cancel"
            dcButtonCANCEL.HeaderText = Traduce("cancelar")
            dcButtonCANCEL.FlatStyle = FlatStyle.Flat
            dcButtonCANCEL.Text = Traduce("no")
            dcButtonCANCEL.UseColumnTextForButtonValue = True
            dgvRequest.Columns.Add(dcButtonCANCEL)

            ' Requests are loaded only when at least one destination exists, using the combo's
            ' current SelectedValue.
            If cmbAlmacenDestino.Items.Count > 0 Then
                Call CargaRequest(cmbAlmacenDestino.SelectedValue)
            End If
        Catch ex As Exception
        Finally
            Call DesbloqueaPantalla(Me)
        End Try
    End Sub


    Private Sub CargaAlmacenesDestino()
        Try
            Dim ds As New DataSet
            Dim da As New Odbc.OdbcDataAdapter
            ' Only active locations of type '0' that are the destination of some request leaving
            ' the configured warehouse are offered; the settings values are concatenated into the
            ' SQL text.
            Dim sql As String = "SELECT id, name FROM warehouse_location WHERE company_id = " & My.Settings.Company & " AND active = true AND type_of = '0' AND id IN (SELECT DISTINCT location_destination_id FROM warehouse_requesttransfer WHERE location_origin_id = " & My.Settings.Warehouse & ") ORDER BY id"
            da.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            da.Fill(ds)
            For Each ROW As DataRow In ds.Tables(0).Rows
                ' The name column is replaced with the result of NameWareHouseComplete, so the
                ' combo shows and sorts by that value.
                ROW.Item("name") = NameWareHouseComplete(ROW.Item("id"))
            Next
            ' The view is sorted by the replaced name, while ValueMember keeps the id as the
            ' selected value.
            cmbAlmacenDestino.DataSource = New DataView(ds.Tables(0), "", "name", DataViewRowState.CurrentRows)
            cmbAlmacenDestino.DisplayMember = "name"
            cmbAlmacenDestino.ValueMember = "id"
        Catch ex As Exception
        Finally
        End Try
    End Sub

    Public Sub SeleccionAlmacenDestino(location_destination_id As String)
        Try
            ' The selection is changed only when the combo has been filled.
            If cmbAlmacenDestino.Items.Count > 0 Then
                cmbAlmacenDestino.SelectedValue = location_destination_id
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CargaRequest(ubicacion_destino As String)
        Try
            ' For a String, = Nothing is also True for an empty string, so both an unset and an
            ' empty destination skip loading.
            If ubicacion_destino = Nothing Then
                Exit Sub
            End If

            ds.Clear()

            _select = "id, product_id, date_in, "
            _select = _select & "(SELECT P.name FROM products_product P WHERE P.id = product_id) As name, "
            _select = _select & "quantity, quantity_pending, quantity_received, "
            _select = _select & "(SELECT M.symbol FROM config_measure M WHERE M.id = unit_of_measure_id) As measure, "
            _select = _select & "transfer_status, request_status, additional_info"

            table = "warehouse_requesttransfer"

            where = " AND location_origin_id = " & My.Settings.Warehouse
            where = where & " AND location_destination_id = " & ubicacion_destino
            order = "date_in DESC"
            wherecompany = " AND company_id = " & My.Settings.Company

            ' Obtenemos el total de registros 
            Call DameTotalReg()

            ds.Clear()

            ' The unpaged query fills ds, and the grid is bound to that same table, which
            ' MuestraPagina later clears and refills in place.
            sql = "SELECT " & _select & " FROM " & table & " WHERE 1=1 " & wherecompany & where & " ORDER BY " & order
            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(ds)
            ' NumReg is replaced with the row count of the full query, overwriting the count just
            ' set by DameTotalReg.
            UsrPaging.NumReg = ds.Tables(0).Rows.Count
            UsrPaging.ActualizaPaginas()

            UsrPaging.cmbPages.SelectedItem = 1
            dgvRequest.DataSource = ds.Tables(0)

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub DameTotalReg()
        Try
            dsTotal.Clear()

            ' The count is aliased as Count so it can be read from the first row of dsTotal.
            sql = "SELECT COUNT(*) As Count FROM " & table & " WHERE 1=1 " & where & wherecompany
            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(dsTotal)

            UsrPaging.NumReg = dsTotal.Tables(0).Rows(0).Item("Count")
            UsrPaging.ActualizaPaginas()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub UsrPaging__Change() Handles UsrPaging._Change
        MuestraPagina()
        dgvRequest.Focus()
    End Sub

    Private Sub MuestraPagina()

        Try
            Call BloqueaPantalla(Me)
            ' Clearing keeps the table and its columns, so the grid binding set in CargaRequest
            ' stays valid.
            ds.Clear()
            dgvRequest.Refresh()

            ' The offset is page times page size minus page size; for page 3 with 20 per page it
            ' is 3*20-20 = 40 with LIMIT 20, giving rows 41 to 60, and page 1 gives offset 0.
            sql = "SELECT " & _select & " FROM " & table & " WHERE 1=1 " & where & wherecompany & " ORDER BY " & order & " OFFSET " & UsrPaging.cmbPages.SelectedItem * UsrPaging.cmbPaginacion.SelectedItem - UsrPaging.cmbPaginacion.SelectedItem & " LIMIT " & UsrPaging.cmbPaginacion.SelectedItem

            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(ds)

            dgvRequest.Refresh()

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            Call DesbloqueaPantalla(Me)
        End Try
    End Sub

    Private Sub dgvRequest_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvRequest.CellClick
        Try
            Dim rColor As Color
            ' A RowIndex or ColumnIndex of -1 means a header was clicked, so nothing happens.
            If e.RowIndex = -1 Or e.ColumnIndex = -1 Then Exit Sub
            ' The status is read from the first selected row, not from e.RowIndex; only status "0"
            ' allows approving or declining.
            If dgvRequest.SelectedRows(0).Cells("transfer_status").Value.ToString = "0" Then
                Select Case dgvRequest.Columns(CInt(e.ColumnIndex)).Name
                    Case "ok"
                        If MsgConfirma(Me, Traduce("confirma_aprobar_traspaso_de"), rColor, False) Then
                            ' After the status is changed, the current page is reloaded and the
                            ' main menu text is rebuilt with the warehouse's pending received
                            ' count.
                            Call StatusRequestTransfer(dgvRequest.SelectedRows(0).Cells("id").Value, True) ' Aprobado
                            Call MuestraPagina()
                            frmMain.TraspasosToolStripMenuItem.Text = Traduce("btnTraspasos") & vbCrLf & Traduce("nuevorecibido") & NumRequestReceivedPending(My.Settings.Warehouse)
                        End If
                    Case "cancel"
                        If MsgConfirma(Me, Traduce("confirma_denegar_traspaso_de"), rColor, False) Then
                            Call StatusRequestTransfer(dgvRequest.SelectedRows(0).Cells("id").Value, False) ' Declinado
                            Call MuestraPagina()
                            frmMain.TraspasosToolStripMenuItem.Text = Traduce("btnTraspasos") & vbCrLf & Traduce("nuevorecibido") & NumRequestReceivedPending(My.Settings.Warehouse)
                        End If
                End Select
            Else
                ' For any other status, clicking either button column only shows the
                ' traspaso_completo message.
                If dgvRequest.Columns(CInt(e.ColumnIndex)).Name = "ok" Or dgvRequest.Columns(CInt(e.ColumnIndex)).Name = "cancel" Then
                    Call Msj(Traduce("traspaso_completo"), False, 6)
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub


    Private Sub dgvRequest_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvRequest.CellContentClick

    End Sub

    Private Sub dgvRequest_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvRequest.CellFormatting
        Try
            ' Header cells are skipped; FormateadoCelda receives the table name along with the
            ' grid.
            If e.RowIndex = -1 Then Exit Sub
            Call FormateadoCelda(dgvRequest, e, table)


        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvRequest_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvRequest.DataBindingComplete
        Try
            ' Runs after every binding, including each page refill, so the column formatting is
            ' applied again.
            Call FormatoColumnas(dgvRequest)
        Catch ex As Exception

        End Try
    End Sub

End Class
