' Implements a single-choice record picker over any database table that the caller names through
' the public table, column, select, order and filter fields. On load it reads the rows, then text
' typed into the search box or data from a serial barcode scanner filters them. Each filter
' applies a parameterised LIKE on the search column and recounts the matches to size the pager,
' then fetches only the current page through OFFSET and LIMIT. Accept copies two columns of the
' selected row into the shared return variables frmSelectorUnicoReturn and
' frmSelectorUnicoReturn2, and Cancel empties both. New and Delete create or remove warehouse
' transactions depending on tipoentrada and table.
Option Compare Text
Public Class frmSelectorUnico
    Dim ds As New DataSet
    Dim dsTotal As New DataSet
    Dim adapter As New Odbc.OdbcDataAdapter
    Dim sql As String
    ''' <summary>
    ''' The caller must set table and column_search before the form loads, because every query
    ''' concatenates them directly into the SQL text.
    ''' </summary>
    Public table, column_search As String, _select As String = "*"
    ''' <summary>
    ''' Holds the search condition built by FiltraTexto. It starts empty so the first count and page
    ''' queries apply only the company and external filters.
    ''' </summary>
    Dim where As String = ""
    ''' <summary>
    ''' Holds the LIKE pattern bound to the single ? placeholder in where. It stays empty when there
    ''' is no search, so no parameter is added.
    ''' </summary>
    Dim textoBusqueda As String = ""
    Dim wherecompany As String = ""
    ''' <summary>
    ''' The caller supplies this condition text, which must begin with " AND " because it is
    ''' appended after "WHERE 1=1".
    ''' </summary>
    Public whereexterno As String = ""
    Public order As String = "id"
    ''' <summary>
    ''' Names the grid column whose value cmdOpen_Click copies into frmSelectorUnicoReturn.
    ''' frmSelectorUnicoReturnCampo2 does the same for the second return value.
    ''' </summary>
    Public frmSelectorUnicoReturnCampo As String = "id"
    Public frmSelectorUnicoReturnCampo2 As String = "id"
    Public tipoentrada As clsTipos.TiposNuevo

    Private WithEvents PISTOLA As New clsSerial
    ''' <summary>
    ''' Set when scanner data arrives, so TextChanged filters at once instead of waiting for the
    ''' typing timer.
    ''' </summary>
    Private BusquedaPistola As Boolean = False


    ''' <summary>
    ''' Attaches this form to the serial scanner instance. The scanner raises DatosRecibidos for
    ''' each read, and any failure is ignored so the form still opens without a scanner.
    ''' </summary>
    Private Sub AbrePistola()
        'Abrimos puerto serie de la pistola
        Try

            'Para el evento
            Control.CheckForIllegalCrossThreadCalls = False

            'Codigo pistola
            PISTOLA = clsSerial.instance
            AddHandler PISTOLA.DatosRecibidos, AddressOf PISTOLA_DatosRecibidos

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Detaches the handler so that the scanner instance stops calling into this form after it
    ''' closes.
    ''' </summary>
    Private Sub CierraPistola()
        Try
            'Logic cierre pistola
            RemoveHandler PISTOLA.DatosRecibidos, AddressOf PISTOLA_DatosRecibidos
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Scanner events can arrive on a worker thread, so the call re-posts itself to the UI thread
    ''' with BeginInvoke and returns. Setting Text raises TextChanged, which sees the flag, filters
    ''' and clears it, and the explicit FiltraTexto call below then runs the search again.
    ''' </summary>
    Private Sub PISTOLA_DatosRecibidos(ByVal datos As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf PISTOLA_DatosRecibidos), datos)
            Exit Sub
        End If
        Try
            'Reset de box
            BusquedaPistola = True

            'Lanzamos valor al txt
            txtSearch.Text = datos

            'Realizamos búsqueda
            FiltraTexto()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmSelectorUnico_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        CierraPistola()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Counts the rows that match the current filter with the same conditions and parameter as
    ''' MuestraPagina, so the pager's page list matches the rows that can be shown. It then moves
    ''' the pager back to page 1.
    ''' </summary>
    Private Sub DameTotalReg()
        Me.dsTotal.Clear()
        sql = "SELECT COUNT(*) As Count FROM " & table & " WHERE 1=1 " & where & wherecompany & whereexterno
        adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
        AgregaParametroBusqueda(adapter.SelectCommand)
        adapter.Fill(dsTotal)
        Me.UsrPaging1.NumReg = Me.dsTotal.Tables(0).Rows(0).Item("Count")
        Me.UsrPaging1.ActualizaPaginas()
        Me.UsrPaging1.cmbPages.SelectedItem = 1
    End Sub

    ''' <summary>
    ''' ODBC binds parameters by position, so this one value fills the single ? in where. The name
    ''' is not used for matching.
    ''' </summary>
    Private Sub AgregaParametroBusqueda(ByVal cmd As Odbc.OdbcCommand)
        If textoBusqueda <> "" Then
            cmd.Parameters.Add("@busqueda", Odbc.OdbcType.VarChar).Value = textoBusqueda
        End If
    End Sub

    Private Sub frmSelectorUnico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try


            ExtendedMethods.DoubleBuffered(dgvSelector, True)
            'ESTO ES PARA QUE NO PARPADEE EL DATAGRIDVIEW AL ESTAR USANDO PINTADO CUSTOM

            Label1.Text = Traduce("busqueda")
            Me.cmdNew.Text = Traduce("nuevo")
            If Me.tipoentrada = clsTipos.TiposNuevo.NewLogisticOUT Then
                Me.cmdNew.Enabled = False
            End If
            Me.cmdDel.Text = Traduce("eliminar")
            If Me.tipoentrada = clsTipos.TiposNuevo.NewLogisticOUT Then
                Me.cmdDel.Enabled = False
            End If
            Me.cmdOpen.Text = Traduce("seleccionar")
            Me.cmdCancel.Text = Traduce("cancelar")

            ' Tables with a company_id column are limited to the configured company in every query
            ' that follows.
            If CompruebaCompany(table) Then
                wherecompany = " AND company_id = " & My.Settings.Company
            End If


            ' Clearing the shared return values means a caller reads empty strings if the form
            ' closes without a choice.
            frmSelectorUnicoReturn = ""
            frmSelectorUnicoReturn2 = ""

            CargaOpciones()

            AbrePistola()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Performs the first load, which reads every matching row without OFFSET or LIMIT. It sizes
    ''' the pager from that row count and binds the grid to the table that later page fetches refill
    ''' in place.
    ''' </summary>
    Private Sub CargaOpciones()
        Try

            sql = "SELECT " & _select & " FROM " & table & " WHERE 1=1 " & wherecompany & whereexterno & " ORDER BY " & order
            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(ds)

            Me.UsrPaging1.NumReg = Me.ds.Tables(0).Rows.Count
            Me.UsrPaging1.ActualizaPaginas()
            Me.UsrPaging1.cmbPages.SelectedItem = 1

            dgvSelector.DataSource = ds.Tables(0)

            ' The autocomplete suggestions come from this first full load and are not rebuilt
            ' after later filtering.
            AutoCompleteTextBox(txtSearch, ds, column_search)

            txtSearch.Focus()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtSearch_GotFocus(sender As Object, e As EventArgs) Handles txtSearch.GotFocus
        txtSearch.BackColor = CALRODOR.ColorFocusTxt
    End Sub

    ''' <summary>
    ''' Lets the user move the grid selection with the arrow keys while typing in the search box,
    ''' and Enter triggers the accept button. Down stops at the last row the grid displays. For
    ''' example, with 10 rows visible and row 9 selected, 9 + 1 &lt;= 9 fails, so the selection
    ''' stays put.
    ''' </summary>
    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        Try
            If dgvSelector.Rows.Count > 0 Then
                If e.KeyCode = Keys.Enter Then
                    Me.AcceptButton.PerformClick()
                End If
                If e.KeyCode = Keys.Down Then
                    ' An empty grid selection makes SelectedRows(0) throw, and the empty Catch
                    ' then ignores the key.
                    If dgvSelector.SelectedRows(0).Index + 1 <= (dgvSelector.DisplayedRowCount(True) - 1) Then

                        Dim siguiente As Integer = dgvSelector.SelectedRows(0).Index + 1
                        dgvSelector.ClearSelection()
                        dgvSelector.Rows(siguiente).Selected = True

                    End If
                    e.Handled = True

                End If
                If e.KeyCode = Keys.Up Then
                    If dgvSelector.SelectedRows(0).Index - 1 >= 0 Then

                        Dim anterior As Integer = dgvSelector.SelectedRows(0).Index - 1
                        dgvSelector.ClearSelection()
                        dgvSelector.Rows(anterior).Selected = True

                    End If
                    e.Handled = True

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSearch_LostFocus(sender As Object, e As EventArgs) Handles txtSearch.LostFocus
        txtSearch.BackColor = CALRODOR.ColorLostFocusTxt
    End Sub

    ''' <summary>
    ''' Grey text on a tinted background shows that a search is pending until FiltraTexto restores
    ''' the normal colours. Typed input restarts tmrTyping, so one filter runs after a pause in
    ''' typing rather than once per keystroke.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged

        txtSearch.ForeColor = Color.Gray
        txtSearch.BackColor = Color.MistyRose

        If BusquedaPistola Then
            FiltraTexto()
            BusquedaPistola = Not BusquedaPistola
        Else
            tmrTyping.Stop()
            tmrTyping.Start()
        End If

    End Sub

    ''' <summary>
    ''' Refills the bound DataSet with one page of rows. The OFFSET is page × size − size, which is
    ''' (page − 1) × size. For example, page 3 with 50 rows per page gives OFFSET 100 LIMIT 50,
    ''' which is rows 101 to 150.
    ''' </summary>
    Private Sub MuestraPagina()
        Try
            ' Clear keeps the DataTable object that the grid is bound to, so Fill adds the new
            ' page's rows to that same table and the grid stays bound.
            ds.Clear()
            dgvSelector.Refresh()
            sql = "SELECT " & _select & " FROM " & table & " WHERE 1=1 " & where & wherecompany & whereexterno & " ORDER BY " & order & " OFFSET " & (UsrPaging1.cmbPages.SelectedItem * UsrPaging1.cmbPaginacion.SelectedItem - UsrPaging1.cmbPaginacion.SelectedItem) & " LIMIT " & UsrPaging1.cmbPaginacion.SelectedItem

            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            AgregaParametroBusqueda(adapter.SelectCommand)
            adapter.Fill(ds)

            dgvSelector.Refresh()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Runs whenever the pager reports a change, then moves focus to the grid so the arrow keys and
    ''' Enter work on the rows.
    ''' </summary>
    Private Sub UsrPaging1__Change() Handles UsrPaging1._Change
        MuestraPagina()
        Me.dgvSelector.Focus()
    End Sub

    Private Sub dgvSelector_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSelector.CellDoubleClick
        Try
            ' A double-click on the header row (index -1) is ignored. For a data row, the clicked
            ' column and table go to CompruebaCeldaVisualizador.
            If e.RowIndex = -1 Then
                Exit Sub
            End If
            If dgvSelector.SelectedRows.Count > 0 And Not e.RowIndex = -1 Then
                CompruebaCeldaVisualizador(Me, table, e.ColumnIndex, dgvSelector)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvSelector_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvSelector.CellFormatting

        If (e.RowIndex = -1) Then Exit Sub

        FormateadoCelda(dgvSelector, e, table)


    End Sub

    Private Sub dgvSelector_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvSelector.ColumnHeaderMouseClick
    End Sub

    ''' <summary>
    ''' A pending typed search is applied first, so the selection is read from the filtered rows and
    ''' not from stale ones. The form closes only when a row is selected, and any error resets both
    ''' return values to empty.
    ''' </summary>
    Private Sub cmdOpen_Click(sender As Object, e As EventArgs) Handles cmdOpen.Click
        Try

            While tmrTyping.Enabled
                tmrTyping.Stop()
                FiltraTexto()
            End While

            frmSelectorUnicoReturn = ""
            frmSelectorUnicoReturn2 = ""


            If dgvSelector.SelectedRows.Count > 0 Then
                ' A null cell makes .Value.ToString throw, which the Catch turns into a message
                ' and empty return values.
                frmSelectorUnicoReturn = dgvSelector.SelectedRows(0).Cells(Me.frmSelectorUnicoReturnCampo).Value.ToString
                frmSelectorUnicoReturn2 = dgvSelector.SelectedRows(0).Cells(Me.frmSelectorUnicoReturnCampo2).Value.ToString
                Me.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            frmSelectorUnicoReturn = ""
            frmSelectorUnicoReturn2 = ""
        End Try
    End Sub
    ''' <summary>
    ''' Enables Accept only for a single selected row. When the row has an eliminable column, a
    ''' value of 0 disables Delete and any other value enables it. A grid without that column makes
    ''' the lookup throw, and the empty Catch then leaves cmdDel as it was.
    ''' </summary>
    Private Sub dgvSelector_SelectionChanged(sender As Object, e As EventArgs) Handles dgvSelector.SelectionChanged
        Try
            If dgvSelector.SelectedRows.Count = 1 Then
                cmdOpen.Enabled = True

                If Not dgvSelector.SelectedRows(0).Cells("eliminable") Is Nothing Then
                    cmdDel.Enabled = IIf(dgvSelector.SelectedRows(0).Cells("eliminable").Value = 0, False, True)
                End If
            Else
                cmdOpen.Enabled = False
            End If
        Catch
        End Try
    End Sub
    Private Sub dgvSelector_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvSelector.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Me.AcceptButton.PerformClick()
            End If
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Runs after each rebinding or refill of the grid, so the column formatting and graphic
    ''' columns are applied again to every new page.
    ''' </summary>
    Private Sub dgvSelector_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvSelector.DataBindingComplete
        FormatoColumnas(dgvSelector)
        CreateGraphicsColumn(dgvSelector, table)
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        frmSelectorUnicoReturn = ""
        frmSelectorUnicoReturn2 = ""
        Me.Close()
    End Sub


    ''' <summary>
    ''' Creates a new warehouse transaction of the kind set in tipoentrada, which needs a non-zero
    ''' Session.employee_id. The reference returned by NewTransaction goes to DameDato together with
    ''' the table and column names, and the form closes only when that gives a non-empty result,
    ''' which the caller then reads as frmSelectorUnicoReturn.
    ''' </summary>
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            Select Case tipoentrada
                Case clsTipos.TiposNuevo.NewTransactionIN
                    If Session.employee_id = 0 Then
                        MsgBox(Traduce("no_dispone_permisos"))
                        Exit Sub
                    End If
                    ' SelectorOpciones returns the chosen option's index as text, or an empty
                    ' string on cancel. Index 0 selects the first transaction code in the IIf
                    ' below and any other index selects the second.
                    Dim selected As String = SelectorOpciones(Me, {Traduce("selec_entrada_normal"), Traduce("selec_entrada_transfer")}, Traduce("selec_entrada"), Nothing, False, Nothing)
                    If selected = "" Then Exit Sub
                    'aqui  selected tendra 0 o 1
                    Dim transfer As String = selected
                    frmSelectorUnicoReturn = DameDato("warehouse_transaction", "id", "reference", NewTransaction(IIf(transfer = 0, 0, 3), False), "", "")
                    If frmSelectorUnicoReturn <> "" Then
                        Me.Close()
                    End If
                Case clsTipos.TiposNuevo.NewTransactionOUT
                    If Session.employee_id = 0 Then
                        MsgBox(Traduce("no_dispone_permisos"))
                        Exit Sub
                    End If
                    Dim selected As String = SelectorOpciones(Me, {Traduce("selec_salida_normal"), Traduce("selec_salida_transfer")}, Traduce("selec_salida"), Nothing, False, Nothing)
                    If selected = "" Then Exit Sub
                    'aqui  selected tendra 0 o 1
                    Dim transfer As String = selected
                    frmSelectorUnicoReturn = DameDato("warehouse_transaction", "id", "reference", NewTransaction(IIf(transfer = 0, 1, 4), False), "", "")
                    If frmSelectorUnicoReturn <> "" Then
                        Me.Close()
                    End If

                Case clsTipos.TiposNuevo.NewTransactionMOVE
                    If Session.employee_id = 0 Then
                        MsgBox(Traduce("no_dispone_permisos"))
                        Exit Sub
                    End If
                    frmSelectorUnicoReturn = DameDato("warehouse_transaction", "id", "reference", NewTransaction(2, False), "", "")
                    If frmSelectorUnicoReturn <> "" Then
                        Me.Close()
                    End If
                Case clsTipos.TiposNuevo.NewTransactionR
                    If Session.employee_id = 0 Then
                        MsgBox(Traduce("no_dispone_permisos"))
                        Exit Sub
                    End If
                    frmSelectorUnicoReturn = DameDato("warehouse_transaction", "id", "reference", NewTransaction(7, False), "", "")
                    If frmSelectorUnicoReturn <> "" Then
                        Me.Close()
                    End If
                Case clsTipos.TiposNuevo.NewTransactionTI
                Case clsTipos.TiposNuevo.NewTransactionTO

            End Select
        Catch ex As Exception
            MsgBox("Error" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes only for the warehouse_transaction table, after a confirmation that shows the row's
    ''' reference. On success it recounts and reloads the current filter so the pager and grid drop
    ''' the removed row. The empty Catch also covers the case with no selected row.
    ''' </summary>
    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click
        Try
            Select Case table

                Case "warehouse_transaction"

                    If MsgConfirma(Me, Traduce("desea_eliminar_el_registro") & dgvSelector.SelectedRows(0).Cells("reference").Value & "?", Nothing, False) Then
                        If BorraTransaction(dgvSelector.SelectedRows(0).Cells("id").Value) Then
                            MsgBox(Traduce("registro_eliminado"))
                            Call DameTotalReg()
                            Call MuestraPagina()
                        End If
                    End If

            End Select
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Stopping the timer first makes each pause in typing run exactly one filter.
    ''' </summary>
    Private Sub tmrTyping_Tick(sender As Object, e As EventArgs) Handles tmrTyping.Tick
        tmrTyping.Stop()
        FiltraTexto()
    End Sub

    ''' <summary>
    ''' Rebuilds the search condition from the box text, uppercased and wrapped in % so it matches
    ''' anywhere in the value. The column is passed through UPPER(unaccent(...)) so the match
    ''' ignores case and accents. It then recounts the rows, reloads the page, and restores the
    ''' normal box colours whether or not the query succeeded.
    ''' </summary>
    Private Sub FiltraTexto()
        Try
            'Filtramos los datos para que solo muestre los que coincide con el txt
            Try


                Loading(vbCrLf & vbCrLf & vbCrLf & "Cargando registros, espere por favor.")


                If txtSearch.Text <> "" Then
                    ' Only the column name goes into the SQL text. The user's text is bound as the
                    ' ? parameter through textoBusqueda.
                    where = " AND (UPPER(unaccent(" & column_search & ")) LIKE ?)" & wherecompany & whereexterno
                    textoBusqueda = "%" & txtSearch.Text.ToUpper & "%"
                Else
                    Me.where = wherecompany & whereexterno
                    textoBusqueda = ""
                End If

                Call DameTotalReg()
                Call MuestraPagina()

                txtSearch.Focus()

                Unloading()
            Catch ex As Exception
                Unloading()

            End Try
        Finally
            txtSearch.ForeColor = SystemColors.WindowText
            txtSearch.BackColor = SystemColors.Window

            txtSearch.Focus()
        End Try
    End Sub

    Private Sub FiltraTextoAntiguo()
        Try

            'Filtramos los datos para que solo muestre los que coincide con el txt
            Try

                BloqueaPantalla(Me)

                If txtSearch.Text <> "" Then
                    Me.where = " AND (UPPER(unaccent(" & column_search & ")) LIKE ?)" & wherecompany & whereexterno
                    textoBusqueda = "%" & txtSearch.Text.ToUpper & "%"
                Else
                    Me.where = ""
                    textoBusqueda = ""
                End If

                Call DameTotalReg()
                Call MuestraPagina()

                txtSearch.Focus()

            Catch ex As Exception

            End Try
        Finally
            DesbloqueaPantalla(Me)
        End Try
    End Sub

    Private Sub dgvSelector_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvSelector.DataError
        Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clearing the box raises TextChanged, which starts the typing timer, and the direct call then
    ''' reloads the unfiltered rows at once.
    ''' </summary>
    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        txtSearch.Text = ""
        FiltraTexto()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvSelector_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSelector.CellContentClick

    End Sub

    ''' <summary>
    ''' For a true trading_offer cell, the normal cell is painted first and a star icon is drawn 4
    ''' pixels in from its top-left corner. Setting Handled stops the grid from painting over the
    ''' icon.
    ''' </summary>
    Private Sub dgvSelector_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvSelector.CellPainting
        Try
            If e.RowIndex >= 0 Then

                Dim columnName As String = dgvSelector.Columns.Item(e.ColumnIndex).Name
                Select Case columnName
                    Case "trading_offer"
                        If e.Value Then
                            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                            Dim ico As Bitmap = My.Resources.star
                            e.Graphics.DrawImage(ico, e.CellBounds.Left + 4, e.CellBounds.Top + 4, ico.Width, ico.Height)
                            ico.Dispose()
                            e.Handled = True
                        End If
                End Select

            End If

        Catch ex As Exception
        End Try

    End Sub
End Class
