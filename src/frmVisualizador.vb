' Lets the user pick one or more rows from a database table and hands the choice back through the
' shared variables frmVisualizadorReturn and frmVisualizadorMultipleReturn. The caller sets the
' public fields (table, _select, whereexterno, order, campos_busqueda, retField, ret, multiselect,
' premultiselect) before showing the form, because the Load handler builds the SQL from them. Load
' then fills ds through ODBC and binds it to the grid through bs. Typed text and scanner data both
' go through FiltraTexto to filter bs. In multiselect mode, a checkbox column mirrors the query
' column selected_oculto, and RecalculaMultiselect rebuilds the comma list after each change.
' Option Compare Text makes string comparisons such as nomColumna = "selchk" and the
' cmdSelAll.Text check case-insensitive.
Option Compare Text
Imports System.Drawing.Drawing2D
Public Class frmVisualizador
    ' Clase para poder utilizar un datatable con un bindingsource
    Public ds As New DataTable
    Public bs As New BindingSource
    Dim adapter As New Odbc.OdbcDataAdapter

    Dim sql As String
    ' Varibles que vienen desde la llamada que lo invoca
    Public table As String
    ''' <summary>
    ''' Column list for the SELECT; in multiselect mode Load appends the selected_oculto expression
    ''' to it.
    ''' </summary>
    Public _select As String = "*"
    Dim where As String = ""
    Dim wherecompany As String = ""
    ''' <summary>
    ''' Appended straight after "WHERE 1=1" (and the company filter), so it must begin with a
    ''' connector such as " AND ".
    ''' </summary>
    Public whereexterno As String = ""
    Public order As String = "id"
    Public texto As String = ""
    Public ret As Boolean
    Public retField As String

    ''' <summary>
    ''' Comma-separated columns to search; FiltraTexto turns each entry into one LIKE term per
    ''' search word.
    ''' </summary>
    Public campos_busqueda As String = "1"

    Public multiselect As Boolean
    ''' <summary>
    ''' Comma-separated retField values to pre-check, inserted into an IN (...) list; "0" means
    ''' none.
    ''' </summary>
    Public premultiselect As String = "0"

    ''' <summary>
    ''' Replaced in AbrePistola by the object returned from clsSerial.instance.
    ''' </summary>
    Private WithEvents PISTOLA As New clsSerial

    Private Sub AbrePistola()
        Try
            Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
            PISTOLA = clsSerial.instance
            ' CierraPistola removes this handler on FormClosed; otherwise the event would keep a
            ' reference to the closed form and keep calling into it.
            AddHandler PISTOLA.DatosRecibidos, AddressOf PISTOLA_DatosRecibidos
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CierraPistola()
        Try
            RemoveHandler PISTOLA.DatosRecibidos, AddressOf PISTOLA_DatosRecibidos
        Catch ex As Exception
        End Try
    End Sub
    Private Sub PISTOLA_DatosRecibidos(ByVal datos As String)
        Try
            ' Data may arrive on another thread, so the call is re-posted to the UI thread with
            ' the same text and this invocation stops.
            If Me.InvokeRequired Then
                Me.BeginInvoke(New Action(Of String)(AddressOf PISTOLA_DatosRecibidos), datos)
                Return
            End If
            ' Setting Text raises TextChanged, which also runs FiltraTexto. SelectAll makes the
            ' next scan replace the text instead of appending to it.
            txtBusqueda.Text = datos
            FiltraTexto()
            txtBusqueda.SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmVisualizador_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        CierraPistola()
        Me.Dispose()
    End Sub

    Private Sub frmVisualizador_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            dgvVisualizador.DoubleBuffered(True)
            dgvVisualizador.Font = New System.Drawing.Font("Segoe UI", 10.0F)

            lblTexto.Text = texto
            ' Clearing both results first stops a value left from an earlier use of the form from
            ' reaching the caller.
            frmVisualizadorReturn = ""
            frmVisualizadorMultipleReturn = ""
            cmdSelAll.Visible = multiselect
            If multiselect = True Then
                Dim chk As New DataGridViewCheckBoxColumn
                With chk
                    .Name = "selchk"
                    .HeaderText = "Sel."
                    .ThreeState = False
                End With
                dgvVisualizador.Columns.Add(chk)
                If premultiselect <> "0" Then
                    ' Example: retField "id" and premultiselect "3,7" add ", (CASE WHEN id IN
                    ' (3,7) THEN true ELSE false END) as selected_oculto".
                    _select = _select + ", (CASE WHEN " + retField + " IN (" + premultiselect + ") THEN true ELSE false END) as selected_oculto"
                Else
                    _select = _select + ", false as selected_oculto"
                End If
                ' The preselected list is the result until RecalculaMultiselect rebuilds it from
                ' the rows.
                frmVisualizadorMultipleReturn = premultiselect
            End If

            ' Almacen mode reads through conR and adds the company filter when CompruebaCompany
            ' accepts the table; the other mode reads through conL with no company filter.
            If ModoTrabajo = clsTipos.ModosTrabajo.Almacen Then
                If CompruebaCompany(table) Then
                    wherecompany = " AND company_id = " + My.Settings.Company
                End If
                sql = "SELECT " + _select + " FROM " + table + " WHERE 1=1 " + wherecompany + whereexterno + " ORDER BY " + order
                adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            Else
                sql = "SELECT " + _select + " FROM " + table + " WHERE 1=1 " + whereexterno + " ORDER BY " + order
                adapter.SelectCommand = New Odbc.OdbcCommand(sql, conL)
            End If

            ' CARGOS LOS DATOS EN EL DATAGRIDVIEW
            If ds.Columns.Count = 0 Then
                adapter.Fill(ds)
            End If
            ReemplazaValorDataTable(ds, "type_of_oculto", "type_of2", listTipoTransaccion)
            bs.DataSource = ds
            dgvVisualizador.DataSource = bs

            RecalculaMultiselect()

            ' The window is placed 20 px right of the main form's left edge and 22 px below the
            ' mouse, and widened to end 20 px before the primary screen's right edge.
            Me.Location = New Point(frmMain.Location.X + 20, MousePosition.Y + 22)
            Me.Width = SystemInformation.PrimaryMonitorSize.Width - Me.Location.X - 20

            ' Keeps the bottom edge 40 px above the screen bottom: at a height of 1080 and Y of
            ' 700, the height is capped at 340.
            If SystemInformation.PrimaryMonitorSize.Height - Me.Location.Y - 40 < Me.Height Then
                Me.Height = SystemInformation.PrimaryMonitorSize.Height - Me.Location.Y - 40
            End If


            ' Valida also checks ret, so with ret False neither Enter nor the button returns a
            ' value.
            cmdSeleccionar.Enabled = ret

            AbrePistola()

            txtBusqueda.Focus()

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally

        End Try

    End Sub

    Private Sub lblTexto_TextChanged(sender As Object, e As EventArgs) Handles lblTexto.TextChanged
        AjusteTamañoTexto(lblTexto)
    End Sub


    Private Sub dgvVisualizador_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVisualizador.CellClick
        Try
            If e.RowIndex = -1 Then Exit Sub

            Dim nomColumna As String = dgvVisualizador.Columns(e.ColumnIndex).Name
            If nomColumna = "selchk" Then
                ' Flips the flag: IIf gives 0 when it is set and -1 when it is clear, and -1 reads
                ' as True. bs is indexed by view position, so this matches the clicked grid row
                ' after sorting or filtering. EndEdit commits the edit so ds.Rows sees it.
                bs(e.RowIndex)("selected_oculto") = IIf(bs(e.RowIndex)("selected_oculto"), 0, -1)
                bs.EndEdit()
            End If

            RecalculaMultiselect()
        Catch ex As Exception
        End Try

    End Sub



    ''' <summary>
    ''' Scans every row of ds, not just the filtered view, so rows hidden by the filter stay
    ''' selected. Example: rows with retField 4 and 9 flagged give "4,9" and a label of texto plus "
    ''' 2 seleccionados".
    ''' </summary>
    Private Sub RecalculaMultiselect()
        Try
            If multiselect = True Then
                ' Selecciona los valores de la multiselect
                frmVisualizadorMultipleReturn = ""
                For Each dr As DataRow In ds.Rows
                    If dr("selected_oculto") Then
                        frmVisualizadorMultipleReturn += "," & dr(retField)
                        ' Only the first append produces a leading comma, which this strips.
                        If frmVisualizadorMultipleReturn.Substring(0, 1) = "," Then
                            frmVisualizadorMultipleReturn = frmVisualizadorMultipleReturn.Substring(1, frmVisualizadorMultipleReturn.Length - 1)
                        End If
                    End If
                Next
                ' "ok" tells the caller that a selection was made; every cancel path resets this
                ' to "".
                frmVisualizadorReturn = "ok"
                lblTexto.Text = texto & IIf(frmVisualizadorMultipleReturn <> "", " " & frmVisualizadorMultipleReturn.Split(",").Length & " seleccionados", "")

            End If

        Catch ex As Exception
        End Try

    End Sub
    Private Sub dgvVisualizador_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVisualizador.CellDoubleClick
        Try
            If e.RowIndex = -1 Then Exit Sub
            ' A double-click passes the form, table name and column index to
            ' CompruebaCeldaVisualizador.
            If dgvVisualizador.SelectedRows.Count > 0 And e.RowIndex <> -1 Then
                CompruebaCeldaVisualizador(Me, table, e.ColumnIndex, dgvVisualizador)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvVisualizador_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvVisualizador.CellFormatting
        If e.RowIndex = -1 Then Return

        'haz los cambios
        FormateadoCelda(dgvVisualizador, e, table)
    End Sub

    Private Sub dgvVisualizador_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVisualizador.CellMouseEnter

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' An empty result on close means cancel.
        frmVisualizadorReturn = ""
        frmVisualizadorMultipleReturn = ""

        Me.Close()
    End Sub

    Private Sub dgvVisualizador_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvVisualizador.DataBindingComplete
        FormatoColumnas(dgvVisualizador)
    End Sub

    Private Sub frmVisualizador_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Up/Down move the single selected row and scroll it into view. Enter accepts and
            ' Escape cancels. The search box caret saved in c is put back afterwards.
            Dim n As Integer = dgvVisualizador.Rows.Count
            Dim i As Integer = 0
            If dgvVisualizador.SelectedRows.Count > 0 Then i = dgvVisualizador.SelectedRows(0).Index

            Dim c As Integer = txtBusqueda.SelectionStart

            Select Case True
                Case e.KeyCode = Keys.Up
                    If i = 0 Then
                        Exit Sub
                    Else
                        dgvVisualizador.ClearSelection()
                        dgvVisualizador.Rows(i - 1).Selected = True
                        If i > 0 Then
                            dgvVisualizador.FirstDisplayedScrollingRowIndex = i - 1
                        End If
                    End If
                Case e.KeyCode = Keys.Down
                    If i = n Then
                        Exit Sub
                    Else
                        dgvVisualizador.ClearSelection()
                        dgvVisualizador.Rows(i + 1).Selected = True
                        If i > 0 Then
                            dgvVisualizador.FirstDisplayedScrollingRowIndex = i + 1
                        End If
                    End If
                Case e.KeyCode = Keys.Enter
                    Valida()
                Case e.KeyCode = Keys.Escape
                    frmVisualizadorReturn = ""
                    frmVisualizadorMultipleReturn = ""
                    Me.Close()
            End Select
            txtBusqueda.SelectionStart = c
            dgvVisualizador.Refresh()

        Catch ex As Exception
        End Try
    End Sub


    Private Sub cmdMax_Click(sender As Object, e As EventArgs) Handles cmdMax.Click

        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
        Else
            Me.WindowState = FormWindowState.Maximized
        End If


    End Sub

    Private Sub cmdSeleccionar_Click(sender As Object, e As EventArgs) Handles cmdSeleccionar.Click
        Valida()
    End Sub

    Private Sub Valida()
        Try
            If ret Then
                If multiselect Then

                ElseIf dgvVisualizador.SelectedRows.Count > 0 Then
                    ' With a single selection, the result is the retField cell of the first
                    ' selected row, as text. In multiselect mode the list built by
                    ' RecalculaMultiselect is left as it is.
                    frmVisualizadorReturn = dgvVisualizador.SelectedRows(0).Cells(retField).Value.ToString
                End If
                Me.Close()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub txtBusqueda_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBusqueda.KeyDown
        Try

            ' Marking the arrows as handled keeps the text box from acting on them, so only the
            ' row navigation responds.
            If e.KeyCode = Keys.Up Then e.Handled = True
            If e.KeyCode = Keys.Down Then e.Handled = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtBusqueda_TextChanged(sender As Object, e As EventArgs) Handles txtBusqueda.TextChanged

        FiltraTexto()

    End Sub

    Private Sub FiltraTexto()
        Try
            Dim strFiltro As String = ""
            ' Search words are split on "+", and every word is paired with every field, all joined
            ' with OR. Example: "ab+cd" over "code,name" gives (code LIKE '%AB%') OR (name LIKE
            ' '%AB%') OR (code LIKE '%CD%') OR (name LIKE '%CD%').
            Dim strAND As String() = txtBusqueda.Text.Split("+")
            Dim strOR As String() = campos_busqueda.Split(",")

            For Each fAnd As String In strAND
                For Each [fOr] As String In strOR
                    ' Single quotes are doubled so the word stays inside the filter's string
                    ' literal.
                    strFiltro += String.Format(" OR ({0} LIKE '%{1}%')", [fOr].Trim, fAnd.ToUpper.Replace("'", "''"))
                Next
            Next

            If strFiltro = "" Then Exit Sub

            ' Substring(4) drops the leading " OR " from the first term.
            bs.Filter = strFiltro.Substring(4, strFiltro.Length - 4)

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub cmdClose_GotFocus(sender As Object, e As EventArgs) Handles cmdClose.GotFocus
        ' Each button hands focus back so keystrokes and scanner text keep going to the search
        ' box.
        txtBusqueda.Focus()
    End Sub


    Private Sub cmdMax_GotFocus(sender As Object, e As EventArgs) Handles cmdMax.GotFocus
        txtBusqueda.Focus()
    End Sub

    Private Sub cmdSeleccionar_GotFocus(sender As Object, e As EventArgs) Handles cmdSeleccionar.GotFocus
        txtBusqueda.Focus()
    End Sub

    ''' <summary>
    ''' An icon is drawn 4 px inside an already painted cell, and Handled stops the default painting
    ''' from covering it. For pack both checks can pass, and then box2 is drawn over box.
    ''' </summary>
    Private Sub dgvVisualizador_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvVisualizador.CellPainting
        Try
            If e.RowIndex < 0 Then Exit Sub

            Dim nomColumna As String = dgvVisualizador.Columns(e.ColumnIndex).Name
            If nomColumna = "pack" Then
                If dgvVisualizador.Rows(e.RowIndex).Cells("pack1").Value > 1 Then
                    e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                    'Draw the image over of the painted cell.
                    Dim bmp As Bitmap = My.Resources.box
                    e.Graphics.DrawImage(bmp, e.CellBounds.Left + 4, e.CellBounds.Top + 4, bmp.Width, bmp.Height)
                    bmp.Dispose()
                    e.Handled = True
                End If
                If dgvVisualizador.Rows(e.RowIndex).Cells("pack2").Value > 0 Then
                    e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                    'Draw the image over of the painted cell.
                    Dim bmp As Bitmap = My.Resources.box2
                    e.Graphics.DrawImage(bmp, e.CellBounds.Left + 4, e.CellBounds.Top + 4, bmp.Width, bmp.Height)
                    bmp.Dispose()
                    e.Handled = True
                End If
            ElseIf nomColumna = "trading_offer" Then
                If e.Value Then
                    e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                    'Draw the image over of the painted cell.
                    Dim bmp As Bitmap = My.Resources.star
                    e.Graphics.DrawImage(bmp, e.CellBounds.Left + 4, e.CellBounds.Top + 4, bmp.Width, bmp.Height)
                    bmp.Dispose()
                    e.Handled = True
                End If
            ElseIf nomColumna = "country_flag" Then
                ' The flag image is looked up as alpha2\<code>.png under the startup folder, with
                ' the code lower-cased; when the file is missing, the cell paints normally.
                Dim ficheroImagen As String = Application.StartupPath + "\alpha2\" + dgvVisualizador.Rows(e.RowIndex).Cells("alpha2_code_oculto").Value.ToString.ToLower + ".png"
                If IO.File.Exists(ficheroImagen) Then
                    e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                    'Draw the image over of the painted cell.
                    Dim bmp As Bitmap = New Bitmap(ficheroImagen)
                    e.Graphics.DrawImage(bmp, e.CellBounds.Left + 4, e.CellBounds.Top + 4, bmp.Width, bmp.Height)
                    bmp.Dispose()
                    e.Handled = True
                End If
            ElseIf nomColumna = "selchk" Then
                'Cuando cambias de ordenación, tienes que actualizar los valores
                dgvVisualizador.Rows(e.RowIndex).Cells("selchk").Value = CBool(dgvVisualizador.Rows(e.RowIndex).Cells("selected_oculto").Value)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdExcel_Click(sender As Object, e As EventArgs) Handles cmdExcel.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Enabled = False
            ' One routine does both exports, and its last argument selects PDF. The form stays
            ' disabled during the export and is re-enabled in Finally even if the export fails.
            GridAExcel(dgvVisualizador, lblTexto.Text, False)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Me.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdPDF_Click(sender As Object, e As EventArgs) Handles cmdPDF.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Enabled = False
            GridAExcel(dgvVisualizador, lblTexto.Text, True)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Me.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub dgvVisualizador_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVisualizador.CellContentClick

    End Sub

    Private Sub cmdSelAll_Click(sender As Object, e As EventArgs) Handles cmdSelAll.Click
        ' Select all flags only the rows in bs.List, which are the ones the current filter shows.
        ' Deselect clears every row in ds, hidden ones included.
        If cmdSelAll.Text = "Selecciona todo" Then
            cmdSelAll.Text = "Deselecciona todo"
            For Each dr As DataRowView In bs.List
                dr("selected_oculto") = -1
            Next
        Else
            For Each dr As DataRow In ds.Rows
                dr("selected_oculto") = 0
            Next
            cmdSelAll.Text = "Selecciona todo"
        End If
        RecalculaMultiselect()
        dgvVisualizador.Refresh()
    End Sub
End Class
