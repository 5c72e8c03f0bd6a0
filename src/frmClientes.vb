' Customer screen: a search box filters a grid of customers, the selected row fills a read-only
' detail panel, and Add or Edit switch that panel into an editing mode that FinEdicion ends.
' FinEdicion either writes the customer through CreaCliente or ModificaCliente, or reloads the
' stored values. The grid shows a sorted, filtered copy of dsClientesMain, while full details come
' from a fresh customers_customer table keyed by id. The shared flags EnCarga, Edicion and Nuevo
' decide whether selection and combo changes reload the panel, re-lay it out or are undone. With
' ModoSelector set before the form loads, the same screen instead puts the chosen id in
' ClienteSeleccionado and closes; Option Compare Text makes the file's string comparisons ignore
' case.
Option Compare Text

Public Class frmClientes
    ''' <summary>
    ''' The Filter of this source holds the search condition built in txtBusqueda_TextChanged. "1=2"
    ''' means no rows are shown. The source is kept across reloads, so its filter survives
    ''' CargaClientes.
    ''' </summary>
    Dim bsClientes As New BindingSource
    ''' <summary>
    ''' Rows shown in the grid, copied from dsClientesMain on each CargaClientes.
    ''' </summary>
    Dim dsClientes As DataTable = New DataTable
    ''' <summary>
    ''' Full customer rows read straight from customers_customer, with id as primary key so
    ''' CargaCliente can look up the selected id.
    ''' </summary>
    Dim dsClientesTemp As DataTable = New DataTable
    ''' <summary>
    ''' True until Load finishes. While it is set, selection changes are undone and cmbPersona
    ''' changes are ignored.
    ''' </summary>
    Dim EnCarga As Boolean = True
    ''' <summary>
    ''' Set only by the non-selector Add branch, so FinEdicion inserts instead of updating and
    ''' CompruebaTipoPersona does not overwrite the name from the database.
    ''' </summary>
    Dim Nuevo As Boolean = False
    ''' <summary>
    ''' True while the detail panel is being edited. It locks the grid selection, keeps the search
    ''' text on activation, and makes FormClosing ask whether to save.
    ''' </summary>
    Dim Edicion As Boolean = False
    ''' <summary>
    ''' Id of the customer shown in the panel. It is the target of ModificaCliente and of the name
    ''' reloads in CompruebaTipoPersona.
    ''' </summary>
    Dim ClienteActivo As Integer = 0
    ''' <summary>
    ''' Must be set by the caller before Load, which swaps the button icons once. It turns Add and
    ''' Enter into "pick", and Edit and Escape into "cancel".
    ''' </summary>
    Public ModoSelector As Boolean = False
    ''' <summary>
    ''' Grid index of the last row the user selected outside loading or editing. SelectionChanged
    ''' reselects it while EnCarga or Edicion holds.
    ''' </summary>
    Dim rowSelected As Integer = 0

    Private Sub frmClientes_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Clearing the search on activation outside edit mode fires txtBusqueda_TextChanged, which
        ' empties the form and the list.
        If Not Edicion Then txtBusqueda.Text = ""
        ' Column formatting is reapplied on every activation, not only after a reload.
        FormatoColumnas(dgvClientes)
    End Sub

    ''' <summary>
    ''' Order matters here. CargaCombos must fill the combos before CargaCliente sets their
    ''' SelectedValue, and EnCarga is cleared only when everything before it succeeded.
    ''' </summary>
    Private Sub frmClientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            CargaTextos()
            CargaCombos()
            BloqueaPantalla(Me)
            dgvClientes.DoubleBuffered(True)
            dgvClientes.Font = New Font("Segoe UI", 10)
            CargaClientes()
            If ModoSelector = True Then
                ' Selector mode reuses the two buttons: Edit gets the cancel icon and Add the ok
                ' icon, matching the selector branches of cmdEdit_Click and cmdAdd_Click.
                cmdEdit.Image = My.Resources.cancel
                cmdAdd.Image = My.Resources.ok
            End If
            EnCarga = False
        Catch ex As Exception
        Finally
            ' The Finally runs even after a failure. The search box gets focus, whatever row is
            ' selected is shown, and the screen is unlocked.
            txtBusqueda.Focus()
            CargaCliente()
            DesbloqueaPantalla(Me)
        End Try
    End Sub

    ''' <summary>
    ''' Sets every caption through Traduce. lblNombre is retitled again by CompruebaTipoPersona for
    ''' companies.
    ''' </summary>
    Sub CargaTextos()
        Try
            lblTipoCliente.Text = Traduce("tipo_cliente")
            lblTipoResidencia.Text = Traduce("tipo_residencia")
            lblPersona.Text = Traduce("persona_fisica_juridica")
            lblNombre.Text = Traduce("nombre")
            lblApellido1.Text = Traduce("apellido1")
            lblApellido2.Text = Traduce("apellido2")
            lblNombreComercial.Text = Traduce("nombre_comercial")
            lblIdentificacionFiscal.Text = Traduce("identificacion_fiscal")
            chkRecargo.Text = Traduce("recargo_equivalencia")
            chkDistribuidor.Text = Traduce("distribuidor")
            lblTelefono.Text = Traduce("telefono")
            lblMovil.Text = Traduce("movil")
            lblFax.Text = Traduce("fax")
            lblEMail.Text = Traduce("email")
            lblWeb.Text = Traduce("web")
            lblTipoCalle.Text = Traduce("tipo_calle")
            lblCalle.Text = Traduce("Calle")
            lblNum1.Text = Traduce("numero_inicial")
            lblNum2.Text = Traduce("numero_final")
            lblBloque.Text = Traduce("Bloque")
            lblEscalera.Text = Traduce("escalera")
            lblPiso.Text = Traduce("piso")
            lblPuerta.Text = Traduce("puerta")
            lblInfo.Text = Traduce("informacion_adicional")
            lblCiudad.Text = Traduce("municipio")
            lblCP.Text = Traduce("cp")
            lblProvincia.Text = Traduce("provincia")
            lblPais.Text = Traduce("pais")
            lblNotas.Text = Traduce("notas")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the five combos, each in its own Try so one failure leaves the others usable. The
    ''' detail panel ends up disabled until Add or Edit.
    ''' </summary>
    Sub CargaCombos()
        Try
            TLPCliente.SuspendLayout()
            Try
                ' Row 0 of each table-backed combo is a placeholder with id 0. ValidacionCliente
                ' treats SelectedIndex 0 as "not chosen", and ResetForm returns every combo to
                ' index 0.
                Dim tablaTipoCliente As DataTable = DameTabla("customers_typecustomer", "*", "1", "1", "", "", "", "")

                If tablaTipoCliente IsNot Nothing Then
                    Dim drEmptyCliente As DataRow = tablaTipoCliente.NewRow()
                    ' Columns are set by position, so the query must return the id column first
                    ' and the display text second.
                    drEmptyCliente(0) = 0
                    drEmptyCliente(1) = Traduce("selecciona_una_opcion")
                    tablaTipoCliente.Rows.InsertAt(drEmptyCliente, 0)

                    cmbTipoCliente.DataSource = tablaTipoCliente
                    cmbTipoCliente.DisplayMember = "type_of"
                    cmbTipoCliente.ValueMember = "id"
                End If

            Catch ex As Exception
            End Try

            Try
                Dim tablaTipoIF As DataTable = DameTabla("config_typedocument", "id, document", "1", "1", " AND vat=true", "", "", "")

                If tablaTipoIF IsNot Nothing Then
                    Dim drEmptyTipoCliente As DataRow = tablaTipoIF.NewRow()

                    drEmptyTipoCliente(0) = 0
                    drEmptyTipoCliente(1) = Traduce("selecciona_una_opcion")

                    tablaTipoIF.Rows.InsertAt(drEmptyTipoCliente, 0)

                    cmbTipoIF.DataSource = tablaTipoIF
                    cmbTipoIF.DisplayMember = "document"
                    cmbTipoIF.ValueMember = "id"
                End If
            Catch ex As Exception
            End Try

            Try
                ' Dictionary-style lists are bound through a BindingSource over their Key/Value
                ' pairs. Index 0 is simply the list's first entry, which validation still treats
                ' as missing for the residence type.
                cmbTipoResidencia.DataSource = New BindingSource(listTiposResidencia, Nothing)
                cmbTipoResidencia.DisplayMember = "Value"
                cmbTipoResidencia.ValueMember = "Key"
            Catch ex As Exception
            End Try

            Try
                cmbPersona.DataSource = New BindingSource(listTiposPersonas, Nothing)
                cmbPersona.DisplayMember = "Value"
                cmbPersona.ValueMember = "Key"
            Catch ex As Exception
            End Try

            Try
                cmbTipoCalle.DataSource = New BindingSource(listTiposVias, Nothing)
                cmbTipoCalle.DisplayMember = "Value"
                cmbTipoCalle.ValueMember = "Key"
            Catch ex As Exception
            End Try

            Try
                ' The query adds an empty name column, which the loop fills with the country name
                ' translated from each alpha3_code before the placeholder row is inserted.
                Dim tablaPais As DataTable = DameTabla("config_country", "id, alpha3_code, '' as name", "1", "1", "", "", "", "")

                If tablaPais IsNot Nothing Then
                    For Each dr As DataRow In tablaPais.Rows
                        dr("name") = TraduceCountry(CStr(dr("alpha3_code")))
                    Next

                    Dim drEmptyPais As DataRow = tablaPais.NewRow()
                    drEmptyPais(0) = 0
                    drEmptyPais("name") = Traduce("selecciona_una_opcion")
                    tablaPais.Rows.InsertAt(drEmptyPais, 0)

                    cmbPais.DataSource = tablaPais
                    cmbPais.ValueMember = "id"
                    cmbPais.DisplayMember = "name"
                End If
            Catch ex As Exception
            End Try

            TLPCliente.ResumeLayout(False)
            TLPCliente.PerformLayout()
            ' The panel is disabled here, so the customer shown after Load is read-only until
            ' cmdAdd or cmdEdit enables it.
            TLPCliente.Enabled = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Keyboard navigation for the whole screen: arrows move the grid selection one row, Enter
    ''' picks or edits, and Escape cancels in selector mode.
    ''' </summary>
    Private Sub frmClientes_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Try
            Dim rowCount As Integer = dgvClientes.Rows.Count
            Dim rowActual As Integer = 0
            If dgvClientes.SelectedRows.Count > 0 Then
                rowActual = dgvClientes.SelectedRows(0).Index
            End If
            ' The caret position is saved now and restored after the selection moves, so arrow
            ' keys never shift the cursor in the search text.
            Dim posicionCursorTexto As Integer = txtBusqueda.SelectionStart
            Select Case True
                Case e.KeyCode = Keys.Escape
                    If ModoSelector Then
                        ClienteSeleccionado = ""
                        ' In selector mode, Escape closes the form (kept for the next use, see
                        ' FormClosed) and returns no customer. Hiding it instead left Mono's other
                        ' windows disabled after the dialog.
                        Me.Close()
                    End If


                Case e.KeyCode = Keys.Up
                    ' At the first row Up does nothing. Otherwise the row above becomes the only
                    ' selection and is scrolled to the top.
                    If rowActual = 0 Then Exit Sub
                    dgvClientes.ClearSelection()
                    dgvClientes.Rows(rowActual - 1).Selected = True
                    If rowActual > 0 Then dgvClientes.FirstDisplayedScrollingRowIndex = rowActual - 1

                Case e.KeyCode = Keys.Down
                    ' Example: with 5 rows and row 4 selected, 4 + 1 >= 5, so Down stops at the
                    ' last row.
                    If rowActual + 1 >= rowCount Then
                        Exit Sub
                    End If
                    dgvClientes.ClearSelection()
                    dgvClientes.Rows(rowActual + 1).Selected = True
                    ' The scroll only happens when moving down from a row past the first, so
                    ' leaving row 0 keeps the current scroll position.
                    If rowActual > 0 Then dgvClientes.FirstDisplayedScrollingRowIndex = rowActual + 1

                Case e.KeyCode = Keys.Enter
                    ' Enter acts only with a selected row. In selector mode it clicks Add to
                    ' return that customer; otherwise it clicks Edit.
                    If dgvClientes.SelectedRows.Count <> 0 Then
                        If ModoSelector Then
                            cmdAdd.PerformClick()
                        Else
                            cmdEdit.PerformClick()
                        End If
                    End If



            End Select
            txtBusqueda.SelectionStart = posicionCursorTexto
            dgvClientes.Refresh()

        Catch ex As Exception
            Msj(ex.Message, False, 6)
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds both tables and rebinds the grid. Unbinding first and clearing the sort keep the
    ''' old sort from being applied to the new table.
    ''' </summary>
    Private Sub CargaClientes()
        Try
            ' The grid copy and the detail table come from different sources, so a row in the grid
            ' without a matching id in dsClientesTemp leaves the panel unchanged in CargaCliente.
            dsClientes = dsClientesMain.Copy
            dsClientesTemp = Nothing

            dsClientesTemp = DameTabla("customers_customer", "*", "1", "1", "", "", "", "")
            Dim kCols(0) As DataColumn

            kCols(0) = dsClientesTemp.Columns("id")
            ' The primary key is what allows Rows.Find in CargaCliente. Without it Find throws and
            ' the panel is never filled.
            dsClientesTemp.PrimaryKey = kCols

            dgvClientes.DataSource = Nothing
            bsClientes.Sort = ""

            bsClientes.DataSource = dsClientes
            If dsClientes IsNot Nothing Then bsClientes.Sort = "customer"

            ' Only an empty filter is replaced. After a refresh the filter already holds "1=2" or
            ' the last search, so the grid keeps showing what the search box asks for.
            If bsClientes.Filter = "" Then
                txtBusqueda.ForeColor = Color.Gray
                txtBusqueda.BackColor = Color.MistyRose
                bsClientes.Filter = "1=2"
            End If

            dgvClientes.DataSource = bsClientes
            FormatoColumnas(dgvClientes)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Custom painting for three columns. When a condition holds, the cell is painted normally, a
    ''' resource icon is drawn 4 pixels inside its top-left corner, and Handled stops the default
    ''' paint from drawing over it.
    ''' </summary>
    Private Sub dgvClientes_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvClientes.CellPainting
        Try
            If e.RowIndex >= 0 Then
                Select Case dgvClientes.Columns(e.ColumnIndex).Name
                    Case "pack"
                        ' Both pack checks can pass for one row. The cell is then painted twice
                        ' and the box2 icon ends up over the box icon.
                        If dgvClientes.Rows(e.RowIndex).Cells("pack1").Value > 1 Then
                            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                            Dim bmp As Bitmap = My.Resources.box
                            e.Graphics.DrawImage(bmp, e.CellBounds.Left + 4, e.CellBounds.Top + 4, bmp.Width, bmp.Height)
                            bmp.Dispose()
                            e.Handled = True
                        End If
                        If dgvClientes.Rows(e.RowIndex).Cells("pack2").Value > 0 Then
                            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                            Dim bmp As Bitmap = My.Resources.box2
                            e.Graphics.DrawImage(bmp, e.CellBounds.Left + 4, e.CellBounds.Top + 4, bmp.Width, bmp.Height)
                            bmp.Dispose()
                            e.Handled = True
                        End If
                    Case "units"
                        ' The arrow icon appears for any units_conversion other than 0 or 1, for
                        ' example 12.
                        If dgvClientes.Rows(e.RowIndex).Cells("units_conversion").Value <> 1 And dgvClientes.Rows(e.RowIndex).Cells("units_conversion").Value <> 0 Then
                            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                            Dim bmp As Bitmap = My.Resources.move_arrow
                            e.Graphics.DrawImage(bmp, e.CellBounds.Left + 4, e.CellBounds.Top + 4, bmp.Width, bmp.Height)
                            bmp.Dispose()
                            e.Handled = True
                        End If
                End Select
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Up and Down are consumed in the search box so only the form's KeyDown handler moves the grid
    ''' selection.
    ''' </summary>
    Private Sub txtBusqueda_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBusqueda.KeyDown
        Try
            If e.KeyCode = Keys.Up Then
                e.Handled = True
            End If

            If e.KeyCode = Keys.Down Then
                e.Handled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Turns the search text into a filter. Terms are split on "+", each term must be at least 3
    ''' characters, and a row matches when every term appears in at least one of the columns from
    ''' DameSelectClientesBusqueda.
    ''' </summary>
    Private Sub txtBusqueda_TextChanged(sender As Object, e As EventArgs) Handles txtBusqueda.TextChanged
        Try
            Dim patronesDeBusqueda() As String
            Dim bandera As String
            Dim condicionFinal As String
            ' Example: "a+bc" loses its "+" to become "abc", which passes here, but the term "a"
            ' is then too short. Text such as "ab+" fails here, and the panel is cleared along
            ' with the grid.
            If txtBusqueda.Text.Replace("+", "").Length < 3 Or txtBusqueda.Text = "" Then
                txtBusqueda.ForeColor = Color.Gray
                txtBusqueda.BackColor = Color.MistyRose
                ResetForm()
                bsClientes.Filter = "1=2"
                Exit Sub
            End If

            txtBusqueda.ForeColor = SystemColors.WindowText
            txtBusqueda.BackColor = SystemColors.Window

            bandera = ""
            patronesDeBusqueda = txtBusqueda.Text.Split("+"c)
            Dim camposDeBusqueda() As String = DameSelectClientesBusqueda().Split(","c)
            For Each patron As String In patronesDeBusqueda

                ' One short or empty term discards the whole condition, so "garcia+lo" or a
                ' trailing "+" shows no rows and turns the box gray and pink.
                If patron.Length < 3 Then
                    txtBusqueda.ForeColor = Color.Gray
                    txtBusqueda.BackColor = Color.MistyRose
                    bandera = ""
                    Exit For
                End If

                bandera &= " AND " & "(1=2 "
                For Each campoBusqueda In camposDeBusqueda
                    ' Each term is upper-cased and its quotes doubled before it goes into the LIKE
                    ' pattern. "1=2" opens each group so every real test can start with OR.
                    bandera &= String.Format(" OR ({0} LIKE '%{1}%')", campoBusqueda.Trim, patron.ToUpper.Replace("'", "''"))
                Next
                bandera &= ")"

            Next

            If bandera = "" Then
                bsClientes.Filter = "1=2"
            Else
                ' Example with the terms "ana" and "ruiz" over columns a and b: " AND (1=2  OR (a
                ' LIKE '%ANA%') OR (b LIKE '%ANA%')) AND (1=2 ...)" loses its first four
                ' characters " AND", leaving "(1=2 ...) AND (1=2 ...)".
                bsClientes.Filter = bandera.Substring(4, bandera.Length - 4)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the detail panel from the full row of the selected grid id. Without a selection, or
    ''' without a matching row, the fields keep their current values.
    ''' </summary>
    Private Sub CargaCliente()
        Try
            Cursor.Current = Cursors.WaitCursor
            If dgvClientes.SelectedRows.Count > 0 Then
                ClienteActivo = dgvClientes.SelectedRows(0).Cells("id").Value


                Dim drCliente As DataRow = dsClientesTemp.Rows.Find(ClienteActivo.ToString)

                If drCliente IsNot Nothing Then
                    ' A null foreign key maps to 0, which selects the combo's placeholder row
                    ' instead of leaving the old value.
                    cmbTipoCliente.SelectedValue = IIf(IsDBNull(drCliente.Item("type_of_id")), 0, drCliente.Item("type_of_id"))
                    cmbTipoResidencia.SelectedValue = drCliente.Item("residence_type_code")
                    cmbPersona.SelectedValue = IIf(drCliente.Item("human") = "1", "1", "0")
                    cmbTipoIF.SelectedValue = IIf(IsDBNull(drCliente.Item("tax_identification_type_id")), 0, drCliente.Item("tax_identification_type_id"))
                    ' For people the name field shows name; otherwise it shows corporate_name.
                    ' CompruebaTipoPersona then reads the same column again from the database.
                    txtNombre.Text = IIf(drCliente.Item("human") = "1", drCliente.Item("name").ToString, drCliente.Item("corporate_name").ToString)
                    txtNombreComercial.Text = drCliente.Item("trade_name").ToString
                    txtApellido1.Text = drCliente.Item("first_surname").ToString
                    txtApellido2.Text = drCliente.Item("second_surname").ToString
                    txtIF.Text = drCliente.Item("tax_identification_number").ToString
                    txtTelefono.Text = drCliente.Item("telephone").ToString
                    txtMovil.Text = drCliente.Item("mobile").ToString
                    txtFax.Text = drCliente.Item("fax").ToString
                    txtEMail.Text = drCliente.Item("email").ToString
                    txtWeb.Text = drCliente.Item("web_address").ToString
                    cmbTipoCalle.SelectedValue = drCliente.Item("street_type")
                    txtCalle.Text = drCliente.Item("street_name").ToString
                    txtNum1.Text = drCliente.Item("street_number_start").ToString
                    txtNum2.Text = drCliente.Item("street_number_end").ToString
                    txtBloque.Text = drCliente.Item("block").ToString
                    txtEscalera.Text = drCliente.Item("stairs").ToString
                    txtPiso.Text = drCliente.Item("floor").ToString
                    txtPuerta.Text = drCliente.Item("door").ToString
                    txtInfo.Text = drCliente.Item("additional_info").ToString
                    txtCiudad.Text = drCliente.Item("city_name").ToString
                    txtCP.Text = drCliente.Item("zip_name").ToString
                    txtProvincia.Text = drCliente.Item("state_name").ToString
                    cmbPais.SelectedValue = IIf(IsDBNull(drCliente.Item("country_id")), 0, drCliente.Item("country_id"))
                    txtNotas.Text = drCliente.Item("notes").ToString

                    chkDistribuidor.Checked = drCliente.Item("dealer")
                    chkRecargo.Checked = drCliente.Item("equivalence_surcharge")

                    ' The layout for person or company is applied on every load, since
                    ' cmbPersona_SelectedIndexChanged only does so while editing.
                    CompruebaTipoPersona()
                End If
            End If
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the display name in lblCorporateName, which FinEdicion saves as corporate_name.
    ''' Example: name "Ana", first surname "Ruiz", second surname "" gives "Ana Ruiz " with a
    ''' trailing space; a company just copies the name.
    ''' </summary>
    Private Sub CargaNombre()
        Try
            If cmbPersona.SelectedValue = "1" Then
                lblCorporateName.Text = IIf(txtNombre.Text <> "", txtNombre.Text & " ", "") & If(txtApellido1.Text <> "", txtApellido1.Text & " ", "") & txtApellido2.Text
            Else
                lblCorporateName.Text = txtNombre.Text
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdActualiza_Click(sender As Object, e As EventArgs) Handles cmdActualiza.Click
        Cursor.Current = Cursors.WaitCursor
        ' Clearing the search first sets the filter to "1=2", so the reload starts with an empty
        ' grid and an empty panel.
        txtBusqueda.Text = ""
        CargaClientes()
        dgvClientes.Refresh()
        txtBusqueda.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Outside loading and editing a new selection loads that customer and remembers its row;
    ''' otherwise the selection is pushed back to rowSelected.
    ''' </summary>
    Private Sub dgvClientes_SelectionChanged(sender As Object, e As EventArgs) Handles dgvClientes.SelectionChanged
        Try
            If EnCarga = False And Edicion = False And dgvClientes.SelectedRows.Count > 0 Then
                rowSelected = dgvClientes.SelectedRows(0).Index
                CargaCliente()
            ElseIf EnCarga Or Edicion Then
                ' While loading or editing, any selection change is undone by reselecting the last
                ' row the user picked. This keeps the grid from switching customer under the form.
                ' Otherwise a cleared selection stays cleared: a row reselected while a new filter
                ' removes the rows stays selected in Mono's grid, and then no filter shows rows.
                If dgvClientes.RowCount > 0 Then
                    dgvClientes.Rows(rowSelected).Selected = True
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub cmbPersona_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPersona.SelectedIndexChanged
        Try
            If EnCarga = True Then Exit Sub
            If Edicion = True Then
                CompruebaTipoPersona()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switches the panel between person and company. A person gets the "name" caption and both
    ''' surname rows (4 and 5), and row 6 with the trade name collapses to zero height. A company
    ''' gets the "razon_social" caption, the trade name row, and no surname rows.
    ''' </summary>
    Private Sub CompruebaTipoPersona()
        Try
            TLPCliente.SuspendLayout()
            If cmbPersona.SelectedValue = "1" Then
                lblNombre.Text = Traduce("nombre")
                ' For an existing customer the name box is reloaded from the stored column
                ' matching the chosen type, so switching type during an edit replaces the typed
                ' name.
                If Nuevo = False Then txtNombre.Text = DameDato("customers_customer", "name", "id", CStr(ClienteActivo), "", "")

                lblApellido1.Visible = True
                lblApellido2.Visible = True
                lblNombreComercial.Visible = False
                txtApellido1.Visible = True
                txtApellido2.Visible = True
                txtNombreComercial.Visible = False


                TLPCliente.RowStyles(6).SizeType = SizeType.Absolute
                TLPCliente.RowStyles(6).Height = 0.0F
                TLPCliente.RowStyles(4).SizeType = SizeType.AutoSize
                TLPCliente.RowStyles(5).SizeType = SizeType.AutoSize

            Else
                lblNombre.Text = Traduce("razon_social")
                If Nuevo = False Then txtNombre.Text = DameDato("customers_customer", "corporate_name", "id", CStr(ClienteActivo), "", "")

                lblApellido1.Visible = False
                lblApellido2.Visible = False
                lblNombreComercial.Visible = True

                TLPCliente.RowStyles(4).SizeType = SizeType.Absolute
                TLPCliente.RowStyles(4).Height = 0.0F
                TLPCliente.RowStyles(5).SizeType = SizeType.Absolute
                TLPCliente.RowStyles(5).Height = 0.0F
                TLPCliente.RowStyles(6).SizeType = SizeType.AutoSize

                txtApellido1.Visible = False
                txtApellido2.Visible = False
                txtNombreComercial.Visible = True
            End If
            TLPCliente.ResumeLayout(False)
            TLPCliente.PerformLayout()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' In selector mode this returns the selected id and closes. Otherwise it clears the panel,
    ''' enters edit mode for a new customer, and collapses the search row and grid so only the panel
    ''' remains.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Try
            If ModoSelector Then
                If dgvClientes.SelectedRows.Count > 0 Then
                    ClienteSeleccionado = dgvClientes.SelectedRows(0).Cells("id").Value
                    Me.Close()
                End If

            Else
                ResetForm()
                If My.Settings.language = "es" Then
                    ' The country defaults to Spain only when the interface language is Spanish. The
                    ' combo's ids are numbers and DameDato gives text, which Mono's combo never matches.
                    cmbPais.SelectedValue = CInt(Val(DameDato("config_country", "id", "alpha3_code", "ESP", "", "")))
                End If
                ' The flags are set before CompruebaTipoPersona runs so that it does not read a
                ' name for ClienteActivo.
                Nuevo = True
                Edicion = True
                cmdActualiza.Enabled = False
                cmdEdit.Enabled = False
                cmdAdd.Enabled = False
                TLPCliente.Enabled = True
                picSearch.Visible = False
                txtBusqueda.Visible = False
                dgvClientes.Visible = False
                dgvClientes.Enabled = False
                TLPClientes.RowStyles(1).SizeType = SizeType.Absolute
                TLPClientes.RowStyles(1).Height = 0.0F
                cmbPersona.Focus()
                CompruebaTipoPersona()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' In selector mode this closes with no customer. Otherwise it edits the loaded customer in
    ''' place; without a selected row nothing happens.
    ''' </summary>
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If ModoSelector Then
                ClienteSeleccionado = ""
                Me.Close()

            Else
                If dgvClientes.SelectedRows.Count > 0 Then
                    Nuevo = False
                    Edicion = True
                    cmdActualiza.Enabled = False
                    cmdEdit.Enabled = False
                    cmdAdd.Enabled = False
                    TLPCliente.Enabled = True
                    picSearch.Visible = False
                    txtBusqueda.Visible = False
                    dgvClientes.Visible = False
                    dgvClientes.Enabled = False
                    TLPClientes.RowStyles(1).SizeType = SizeType.Absolute
                    TLPClientes.RowStyles(1).Height = 0.0F
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Save=True validates and, if that passes, writes and then calls itself with False. A failed
    ''' validation leaves the form in edit mode. Save=False discards edits by reloading the selected
    ''' customer and restores the browse layout.
    ''' </summary>
    Private Sub FinEdicion(Save As Boolean)
        Try
            If Save Then
                If ValidacionCliente() = True Then
                    ' Campos and Valores are matched by position, and each has 31 entries. Any
                    ' field added or moved must change both arrays at the same index.
                    Dim Campos() As String = {"street_type", "street_name", "street_number_start", "street_number_end", "block", "stairs", "floor", "door",
                        "additional_info", "city_name", "zip_name", "state_name", "corporate_name", "trade_name", "name", "first_surname",
                        "second_surname", "tax_identification_number", "telephone", "mobile", "fax", "email", "web_address", "notes", "start_date",
                        "residence_type_code", "human", "equivalence_surcharge", "country_id", "tax_identification_type_id", "dealer"}

                    ' Text values, the street type among them, are quoted with inner quotes doubled.
                    ' Other combo ids and the boolean flags go in unquoted. start_date is set to Now()
                    ' on both insert and update.
                    Dim Valores() As String = {"'" & cmbTipoCalle.SelectedValue & "'", "'" & txtCalle.Text.Replace("'", "''") & "'", "'" & txtNum1.Text.Replace("'", "''") & "'", "'" & txtNum2.Text.Replace("'", "''") & "'",
                        "'" & txtBloque.Text.Replace("'", "''") & "'", "'" & txtEscalera.Text.Replace("'", "''") & "'", "'" & txtPiso.Text.Replace("'", "''") & "'",
                        "'" & txtPuerta.Text.Replace("'", "''") & "'", "'" & txtInfo.Text.Replace("'", "''") & "'", "'" & txtCiudad.Text.Replace("'", "''") & "'", "'" & txtCP.Text.Replace("'", "''") & "'",
                        "'" & txtProvincia.Text.Replace("'", "''") & "'", "'" & lblCorporateName.Text.Replace("'", "''") & "'", "'" & txtNombreComercial.Text.Replace("'", "''") & "'",
                        "'" & txtNombre.Text.Replace("'", "''") & "'", "'" & txtApellido1.Text.Replace("'", "''") & "'", "'" & txtApellido2.Text.Replace("'", "''") & "'",
                        "'" & txtIF.Text.Replace("'", "''") & "'", "'" & txtTelefono.Text.Replace("'", "''") & "'", "'" & txtMovil.Text.Replace("'", "''") & "'", "'" & txtFax.Text.Replace("'", "''") & "'",
                        "'" & txtEMail.Text.Replace("'", "''") & "'", "'" & txtWeb.Text.Replace("'", "''") & "'", "'" & txtNotas.Text.Replace("'", "''") & "'", "Now()", "'" + cmbTipoResidencia.SelectedValue + "'",
                        IIf(cmbPersona.SelectedValue = "1", "true", "false"), IIf(chkRecargo.Checked = True, "true", "false"),
                        cmbPais.SelectedValue, cmbTipoIF.SelectedValue, IIf(chkDistribuidor.Checked = True, "true", "false")}

                    If Nuevo = True Then
                        ' After the insert, the new key is sent to the central side only when it
                        ' answers "ON". An empty answer or "OFF" shows an error, but the customer
                        ' is already saved.
                        Dim pk As String = CreaCliente(Campos, Valores)
                        Dim centralOnOff = EnviarSocket(cmd.ON_or_OFF)
                        Dim answer = EnviarSocket(cmd.ON_or_OFF)
                        If answer = "" Then
                            Msj(Traduce("strError"), False, 6)
                        ElseIf answer = "ON" Then
                            ' EnviarSocket's reply is converted with CBool, so any reply that is
                            ' not a boolean text raises and is caught by the outer handler.
                            If CBool(EnviarSocket(cmd.NewClient & "pk" & pk)) Then
                                Msj("OK", False, 6)
                            Else
                                Msj(Traduce("strError"), False, 6)
                            End If
                        ElseIf answer = "OFF" Then
                            Msj(Traduce("conexion_incorrecta"), False, 6)
                        End If

                        ' The view is restored before the reload. CargaClientes then rebinds the
                        ' grid, and the search filter hides the grid rows until new text is typed.
                        FinEdicion(False)
                        CargaClientes()
                    Else
                        ModificaCliente(ClienteActivo, Campos, Valores)
                        FinEdicion(False)
                        CargaClientes()
                    End If

                End If
            Else
                ' The fields are cleared before CargaCliente so that values the customer row
                ' cannot set do not survive from the edit.
                ResetForm()
                CargaCliente()

                TLPClientes.SuspendLayout()
                picSearch.Visible = True
                txtBusqueda.Visible = True
                dgvClientes.Visible = True
                dgvClientes.Enabled = True
                ' These heights restore the 25/75 split between the grid row and the panel row
                ' that Add and Edit collapse.
                TLPClientes.RowStyles(1).SizeType = SizeType.Percent
                TLPClientes.RowStyles(1).Height = 25.0F
                TLPClientes.RowStyles(2).SizeType = SizeType.Percent
                TLPClientes.RowStyles(2).Height = 75.0F
                TLPClientes.ResumeLayout(False)
                TLPClientes.PerformLayout()


                TLPCliente.Enabled = False
                cmdActualiza.Enabled = True
                cmdEdit.Enabled = True
                cmdAdd.Enabled = True
                Nuevo = False
                Edicion = False

            End If
        Catch ex As Exception
            Msj(ex.Message, False, 6)
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order. The first failure shows its message, focuses that control and
    ''' returns False, and any exception also counts as invalid.
    ''' </summary>
    Private Function ValidacionCliente() As Boolean
        Try
            If cmbTipoIF.SelectedIndex = 0 Then
                Msj(Traduce("falta_tipo_IF"), False, 6)
                cmbTipoIF.Focus()
                Return False
            End If

            If txtIF.Text = "" Then
                Msj(Traduce("numero_identificacion_no_valido"), False, 6)
                txtIF.Focus()
                Return False
            End If

            ' The number is accepted if either Verificar_NIF or Verificar_CIF accepts it.
            If (Verificar_NIF(txtIF.Text) = False) And (Verificar_CIF(txtIF.Text) = False) Then
                Msj(Traduce("numero_identificacion_no_valido"), False, 6)
                txtIF.Focus()
                Return False
            End If

            ' The e-mail is optional. When given, it only has to contain "@".
            If txtEMail.Text <> "" And txtEMail.Text.Contains("@") = False Then
                Msj(Traduce("email_incorrecto"), False, 6)
                txtEMail.Focus()
                Return False
            End If

            If cmbTipoResidencia.SelectedIndex = 0 Then
                cmbTipoResidencia.Focus()
                Msj(Traduce("falta_tiporesidencia"), False, 6)
                Return False
            End If

            If txtNombre.Text = "" Then
                Msj(Traduce("falta_nombre"), False, 6)
                txtNombre.Focus()
                Return False
            End If

            ' Only people need a first surname; the second surname is never required.
            If cmbPersona.SelectedValue = "1" And txtApellido1.Text = "" Then
                Msj(Traduce("falta_apellido1"), False, 6)
                txtApellido1.Focus()
                Return False
            End If

            If txtCiudad.Text = "" Then
                Msj(Traduce("falta_ciudad"), False, 6)
                txtCiudad.Focus()
                Return False
            End If

            If txtCP.Text = "" Then
                Msj(Traduce("falta_cp"), False, 6)
                txtCP.Focus()
                Return False
            End If

            If txtProvincia.Text = "" Then
                Msj(Traduce("falta_provincia"), False, 6)
                txtProvincia.Focus()
                Return False
            End If

            If cmbPais.SelectedIndex = 0 Then
                cmbPais.Focus()
                Msj(Traduce("falta_pais"), False, 6)
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clears only the direct children of TLPCliente whose type is exactly TextBox, ComboBox or
    ''' CheckBox. Clearing the name boxes fires their TextChanged, which rebuilds lblCorporateName.
    ''' </summary>
    Private Sub ResetForm()

        Try

            For Each ctl As Control In TLPCliente.Controls
                If ctl.GetType Is GetType(Windows.Forms.TextBox) Then
                    ctl.Text = ""
                End If
                If ctl.GetType Is GetType(Windows.Forms.ComboBox) Then
                    ' Index 0 is each combo's placeholder or first entry. An exception here ends
                    ' the loop and leaves the remaining controls as they were.
                    CType(ctl, ComboBox).SelectedIndex = 0
                End If
                If ctl.GetType Is GetType(Windows.Forms.CheckBox) Then
                    CType(ctl, CheckBox).Checked = False
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            FinEdicion(True)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Try
            FinEdicion(False)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' While editing, closing asks whether to save, ends the edit and cancels the close, so the
    ''' user stays on the browse view. The socket is closed on every close attempt, including the
    ''' cancelled ones.
    ''' </summary>
    Private Sub frmClientes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Edicion Then
                Dim Color As Color
                FinEdicion(MsgConfirma(Me, Traduce("guardar_cambios"), Color, False))
                e.Cancel = True
            End If
            SocketClient.Cerrar()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdActualiza_GotFocus(sender As Object, e As EventArgs) Handles cmdActualiza.GotFocus
        ' The toolbar buttons hand focus straight back to the grid, so arrow keys and Enter keep
        ' reaching the grid and the form's KeyDown handler.
        dgvClientes.Focus()
    End Sub

    Private Sub cmdEdit_GotFocus(sender As Object, e As EventArgs) Handles cmdEdit.GotFocus
        dgvClientes.Focus()
    End Sub

    Private Sub cmdAdd_GotFocus(sender As Object, e As EventArgs) Handles cmdAdd.GotFocus
        dgvClientes.Focus()
    End Sub

    Private Sub txtNombre_TextChanged(sender As Object, e As EventArgs) Handles txtNombre.TextChanged
        CargaNombre()
    End Sub

    Private Sub txtApellido1_TextChanged(sender As Object, e As EventArgs) Handles txtApellido1.TextChanged
        CargaNombre()
    End Sub

    Private Sub txtApellido2_TextChanged(sender As Object, e As EventArgs) Handles txtApellido2.TextChanged
        CargaNombre()
    End Sub

    ''' <summary>
    ''' The grid's own Enter and arrow handling is suppressed, so the form's KeyDown handler moves
    ''' the selection only once.
    ''' </summary>
    Private Sub dgvClientes_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvClientes.KeyDown
        Try
            Select Case True
                Case e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down
                    e.Handled = True

            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmClientes_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The maintenance screen is disposed once it is closed. The selector is kept, because
        ' frmTPV shows its one instance again for every customer choice.
        If Not ModoSelector Then Me.Dispose()
    End Sub

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            ' The base creation parameters get one more extended style bit, applied when the
            ' window handle is created.
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or &H2000000
            Return cp
        End Get
    End Property

    Private Sub dgvClientes_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvClientes.CellContentClick

    End Sub
End Class
