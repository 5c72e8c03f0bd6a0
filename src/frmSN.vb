' Records serial numbers against one trace. It loads the product's unit settings and existing
' serial rows, lets the user add a serial with a quantity (typed, or pushed in by the scanner
' event) or delete the selected one, and reloads after each change. Callers set the public trace,
' Units, location_id and ActualizaStock fields and then call CargaSerials; Load only translates
' captions and hooks the scanner. CargaSerials builds the shared _select, where and order fields
' that DameTotalReg and MuestraPagina reuse, so those must run after it. Option Compare Text makes
' this file's string comparisons, such as the empty-text checks, case-insensitive.
Option Compare Text

Imports System.Data.Odbc
Imports CALRODOR.clsSerial

Public Class frmSN

    Private ds As New DataSet
    Private dsTotal As New DataSet
    Dim adapter As New OdbcDataAdapter
    ''' <summary>
    ''' _select holds the column list that CargaSerials builds; both the full query and the paged
    ''' query read it.
    ''' </summary>
    Dim sql, _select As String
    Dim table As String = "warehouse_traceserialnumber"
    Public trace As String
    ''' <summary>
    ''' where starts with " AND" so it can follow "WHERE 1=1"; order is the ORDER BY clause.
    ''' </summary>
    Dim where, order As String
    Dim measure_id As Integer
    Dim units_conversion As Double
    Dim batch_id As Integer
    Dim product_id As Integer
    ''' <summary>
    ''' Target count of serials for the trace: cmdNew is disabled once the stored count reaches it,
    ''' and the label shows Units minus that count as pending.
    ''' </summary>
    Public Units As Integer
    Public location_id As Integer
    ''' <summary>
    ''' Passed unchanged to both AddSerialNumber and DelSerialNumber.
    ''' </summary>
    Public ActualizaStock As Boolean = False
    Private WithEvents PISTOLA As New clsSerial

    Private Sub AbrePistola()
        Try
            CheckForIllegalCrossThreadCalls = False
            ' Replaces the clsSerial created at declaration with the shared instance; the handler
            ' has no Handles clause, so the AddHandler below is its only wiring.
            PISTOLA = instance
            AddHandler PISTOLA.DatosRecibidos, AddressOf PISTOLA_DatosRecibidos

        Catch ex As Exception

        End Try
    End Sub

    Private Sub CierraPistola()
        Try
            ' Detaching on close stops the shared scanner from calling into this form after it is
            ' disposed.
            RemoveHandler PISTOLA.DatosRecibidos, AddressOf PISTOLA_DatosRecibidos
        Catch ex As Exception

        End Try
    End Sub


    Private Sub PISTOLA_DatosRecibidos(ByVal datos As String)

        Try
            If Me.InvokeRequired Then
                ' Re-enters this method on the UI thread without waiting, then leaves the
                ' worker-thread call.
                Me.BeginInvoke(New Action(Of String)(AddressOf PISTOLA_DatosRecibidos), datos)
                Exit Sub
            End If

            txtSerial.Text = datos
            txtSerial.Select(0, txtSerial.Text.Length)
            ' When the quantity is editable, the scan only fills the serial and waits for a
            ' quantity; when it is fixed at 1, the serial is saved at once.
            If NumericUpDown1.Enabled Then
                SetFocusNumericUpDown1()
            Else
                cmdNew.PerformClick()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Delegate Sub SetFocusCallBack()
    Private Sub SetFocusNumericUpDown1()

        If NumericUpDown1.InvokeRequired Then
            Dim d As New SetFocusCallBack(AddressOf SetFocusNumericUpDown1)
            ' Invoke waits until the focus change has run on the UI thread.
            Me.Invoke(d)
        Else
            NumericUpDown1.Select(0, NumericUpDown1.Text.Length)
            NumericUpDown1.Focus()
        End If

    End Sub

    Private Sub frmSN_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CierraPistola()
        Dispose()
    End Sub

    Private Sub frmSN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ExtendedMethods.DoubleBuffered(dgvSN, True)

            cmdNew.Text = Traduce("nuevo")
            cmdDel.Text = Traduce("eliminar")
            cmdCancel.Text = Traduce("cerrar")
            Label1.Text = Traduce("num_serie")
            AbrePistola()
        Catch ex As Exception

        End Try

    End Sub

    Public Sub CargaSerials()

        Dim measureSymbol As String
        Try
            'Datos producto, unidades de conversion
            If trace = "" Then Exit Sub
            ' Follows trace to batch_id in warehouse_trace, then batch_id to product_id in
            ' warehouse_batch.
            product_id = DameDato("warehouse_batch", "product_id", "id", DameDato("warehouse_trace", "batch_id", "id", trace, "", ""), "", "")
            measure_id = DameDato("products_product", "measure_id", "id", product_id, "", "")
            ' Rows.Find needs a primary key on symbols; if no row matches, indexing Nothing
            ' throws, and the Catch shows the message.
            measureSymbol = symbols.Rows.Find(measure_id)("symbol").ToString
            ' A symbol of "kg" gives the translated word plus " (kg):"; an empty symbol gives the
            ' word alone, with no colon.
            Label2.Text = "" & Traduce("cantidad") & IIf(measureSymbol <> "", " (" & measureSymbol & "):", "")

            units_conversion = DameDato("products_product", "units_conversion", "id", product_id, "", "")


            batch_id = DameDato("warehouse_trace", "batch_id", "id", trace, "", "")

            'RECOMPLETAMOS TABLA

            Select Case measure_id
                ' Measure 1 fixes the quantity at exactly 1 and locks the field, so each serial
                ' counts as one unit.
                Case 1
                    NumericUpDown1.DecimalPlaces = 0
                    NumericUpDown1.Minimum = 1
                    NumericUpDown1.Maximum = 1
                    NumericUpDown1.Enabled = False

                Case Else
                    ' Other measures allow three decimals from 0 up, preset to the product's
                    ' conversion factor when it is nonzero.
                    NumericUpDown1.DecimalPlaces = 3
                    NumericUpDown1.Minimum = 0
                    NumericUpDown1.Maximum = 99999999999
                    NumericUpDown1.Enabled = True
                    If units_conversion <> 0 Then NumericUpDown1.Value = units_conversion

            End Select

            ds.Clear()
            ' CLng throws on a non-numeric trace, and the Catch reports it; the SQL text below is
            ' built from the Long value only.
            Dim traceId As Long = CLng(trace)
            _select = "id, sn As serialnumber, stock, trace_id, (SELECT T.batch_id FROM warehouse_trace T WHERE T.id = " & traceId & ") As batch_id, (SELECT B.batch FROM warehouse_batch B WHERE B.id = (SELECT T.batch_id FROM warehouse_trace T WHERE T.id = " & traceId & ")) As batch"
            where = " AND trace_id = '" & traceId & "'"
            order = "id DESC"

            ' Must follow the assignment of where, because the count query reuses it.
            DameTotalReg()

            ' Example: Units 5 and 3 stored rows leave cmdNew enabled, and the label reads "(3 / 5
            ' , 2 pendientes)"; at 5 of 5 the button is disabled.
            If UsrPaging1.NumReg >= Units Then
                cmdNew.Enabled = False
            Else
                cmdNew.Enabled = True
            End If

            lblTrace.Text = DameDato("products_product", "name", "id", product_id, "", "") & " (" & UsrPaging1.NumReg & " / " & Units & " , " & Units - UsrPaging1.NumReg & " pendientes)"
            'TABLA PRINCIPAL
            sql = "SELECT " & _select & " FROM " & table & " WHERE 1=1 " & where & " ORDER BY " & order

            adapter.SelectCommand = New OdbcCommand(sql, conR)
            ' This query has no OFFSET or LIMIT, so the grid gets every row; paging only applies
            ' when UsrPaging1 raises _Change.
            adapter.Fill(ds)
            'Recargar todos los datos para el Paginador


            Me.UsrPaging1.NumReg = ds.Tables(0).Rows.Count
            ' NumReg is overwritten with the full row count just loaded, replacing the COUNT(*)
            ' value from DameTotalReg.
            Me.UsrPaging1.ActualizaPaginas()
            UsrPaging1.cmbPages.SelectedItem = 1

            dgvSN.DataSource = ds.Tables(0)
            FormatoColumnas(dgvSN)

            txtSerial.Text = ""
            txtSerial.Focus()
            ' This resets the quantity to 1 for measure 1, and otherwise to the conversion factor or 0.
            If measure_id <> 1 And units_conversion <> 0 Then
                NumericUpDown1.Value = units_conversion
            Else
                NumericUpDown1.Value = NumericUpDown1.Minimum
            End If

        Catch ex As Exception
            ' Any lookup, conversion or query failure above surfaces here, and the rest of the
            ' load is skipped.
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub cmdCancel_Click(sender As Object, e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub DameTotalReg()
        Try
            'TABLA PRINCIPAL
            dsTotal.Clear()
            ' Counts only; needs where from CargaSerials, otherwise it counts the whole table.
            sql = "SELECT COUNT(*) As Count FROM " & table & " WHERE 1=1 " & where
            adapter.SelectCommand = New OdbcCommand(sql, conR)
            adapter.Fill(dsTotal)
            ' The single COUNT row feeds the pager's record total before it recomputes its pages.
            UsrPaging1.NumReg = dsTotal.Tables(0).Rows(0).Item("Count")
            UsrPaging1.ActualizaPaginas()
            UsrPaging1.cmbPages.SelectedItem = 1

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub MuestraPagina()
        Try
            ' Clearing keeps the grid bound to the same ds.Tables(0), which is refilled with just
            ' one page.
            ds.Clear()
            dgvSN.Refresh()

            ' Page numbers are 1-based: page 3 with 20 rows per page gives OFFSET 3*20-20 = 40
            ' LIMIT 20.
            sql = "SELECT " & _select & " FROM " & table & " WHERE 1=1 " & where & " ORDER BY " & order & " OFFSET " & (UsrPaging1.cmbPages.SelectedItem * UsrPaging1.cmbPaginacion.SelectedItem) - UsrPaging1.cmbPaginacion.SelectedItem & " LIMIT " & UsrPaging1.cmbPaginacion.SelectedItem

            'TABLA PRINCIPAL
            adapter.SelectCommand = New OdbcCommand(sql, conR)
            adapter.Fill(ds)
            dgvSN.Refresh()

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub


    ''' <summary>
    ''' Raised by the pager when the page or page size changes.
    ''' </summary>
    Private Sub UsrPaging1__Change() Handles UsrPaging1._Change
        Try
            MuestraPagina()
            dgvSN.Focus()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblTrace_TextChanged(sender As Object, e As EventArgs) Handles lblTrace.TextChanged
        AjusteTamañoTexto(lblTrace)
    End Sub

    Private Sub dgvSN_CellFormatting(sender As System.Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvSN.CellFormatting
        Try
            ' Header cells have RowIndex -1 and are left as they are.
            If e.RowIndex = -1 Then Exit Sub

            FormateadoCelda(dgvSN, e, table)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub dgvSN_DataBindingComplete(sender As System.Object, e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvSN.DataBindingComplete
        Try

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdNew_Click(sender As System.Object, e As System.EventArgs) Handles cmdNew.Click

        Try
            ' A zero quantity is only possible for measures other than 1, where the minimum is 0.
            If txtSerial.Text = "" Or NumericUpDown1.Value = 0 Then
                MsgBox(Traduce("informe_ns_unidades"))
                Exit Sub
            End If
            'Busco si existe
            If CheckSerialNumber(product_id, txtSerial.Text) Then
                ' The lookup is keyed on product_id and the typed serial, not on the trace.
                MsgBox(Traduce("ns_existe"))
                Exit Sub
            End If

            'Guardar
            AddSerialNumber(txtSerial.Text, NumericUpDown1.Value, CInt(trace), batch_id, location_id, ActualizaStock)

            ' CargaSerials recounts rows and may disable cmdNew once Units is reached; it also
            ' resets the quantity again.
            txtSerial.Text = ""
            NumericUpDown1.Value = NumericUpDown1.Minimum
            CargaSerials()
            txtSerial.Focus()
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub

    Private Sub cmdDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDel.Click
        Try
            If dgvSN.SelectedRows.Count = 1 Then
                If MsgConfirma(Me, Traduce("desea_borrar_ns") & dgvSN.SelectedRows(0).Cells("serialnumber").Value & "?", Nothing, False) = True Then
                    ' Sends the selected row's serial, trace, batch and stock cells as the values
                    ' to remove.
                    DelSerialNumber(dgvSN.SelectedRows(0).Cells("serialnumber").Value, dgvSN.SelectedRows(0).Cells("trace_id").Value, dgvSN.SelectedRows(0).Cells("batch_id").Value, dgvSN.SelectedRows(0).Cells("stock").Value, location_id, ActualizaStock)
                    CargaSerials()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvSN_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles dgvSN.SelectionChanged
        Try
            ' Deletion works on a single row, so the button is enabled only for exactly one
            ' selected row.
            If dgvSN.SelectedRows.Count = 1 Then
                cmdDel.Enabled = True
            Else
                cmdDel.Enabled = False
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtSerial_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSerial.GotFocus
        txtSerial.BackColor = ColorFocusTxt
    End Sub

    Private Sub txtSerial_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSerial.KeyDown
        Try
            ' Enter on a non-empty serial follows the same path as a scan: go to quantity, or save
            ' when quantity is fixed.
            If e.KeyCode = Keys.Enter And txtSerial.Text <> "" Then
                If NumericUpDown1.Enabled Then
                    NumericUpDown1.Select(0, NumericUpDown1.Text.Length)
                    NumericUpDown1.Focus()
                Else
                    cmdNew.PerformClick()
                    e.Handled = True
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSerial_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSerial.LostFocus
        txtSerial.BackColor = ColorLostFocusTxt
    End Sub

    Private Sub NumericUpDown1_GotFocus(sender As Object, e As EventArgs) Handles NumericUpDown1.GotFocus
        NumericUpDown1.BackColor = ColorFocusTxt
    End Sub

    Private Sub NumericUpDown1_KeyDown(sender As Object, e As KeyEventArgs) Handles NumericUpDown1.KeyDown
        Try
            ' Enter in the quantity field saves the pending serial; Handled stops the key from
            ' going any further.
            If e.KeyCode = Keys.Enter Then
                cmdNew.PerformClick()
                e.Handled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub NumericUpDown1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles NumericUpDown1.KeyPress
        Select Case e.KeyChar
            ' A typed dot is swallowed and a comma is sent in its place, so both keys enter the
            ' same decimal separator.
            Case "."c
                e.Handled = True
                SendKeys.Send(",")
        End Select
    End Sub

    Private Sub NumericUpDown1_LostFocus(sender As Object, e As EventArgs) Handles NumericUpDown1.LostFocus
        NumericUpDown1.BackColor = ColorLostFocusTxt
    End Sub
End Class
