Option Compare Text

Imports System.Data.Odbc

Partial Public Class frmTransaction
    Inherits System.Windows.Forms.Form

    ' DataSets

    ' Control

    Private Sub CargaUbicacionesLento(ByRef combo As ComboBox,
                                 Optional ByVal location_exception As Integer = 0,
                                 Optional ByVal todos As Boolean = False)

        ' Fills the combo with locations for the current tipoentrada, taking each display name
        ' from modBD.NameWareHouseRapido with one call per returned row. Each case runs its own
        ' query, rewrites the name column in memory and binds a DataView sorted by name with id as
        ' the value. Any tipoentrada value not listed here leaves the combo as it was.
        Try

            Select Case tipoentrada
                Case "0", "5"
                    Dim setUB As New DataSet
                    Dim adapUB As New OdbcDataAdapter

                    ' Only active locations of type '7' belong to this company and hang directly
                    ' under the configured warehouse (father_id). The ORDER BY has no effect on
                    ' what is shown, because the DataView bound below sorts by name.
                    sql = "SELECT id, name FROM warehouse_location WHERE company_id = " & My.Settings.Company & " AND active = true AND type_of = '7' AND father_id = " & My.Settings.Warehouse & " ORDER BY father_id, id"

                    adapUB.SelectCommand = New OdbcCommand(sql, conR)
                    adapUB.Fill(setUB)
                    For Each row As DataRow In setUB.Tables(0).Rows
                        ' Only the DataTable row changes; nothing is written back to the database.
                        ' The row becomes Modified, and DataViewRowState.CurrentRows still
                        ' includes it.
                        row("name") = modBD.NameWareHouseRapido(row("id"))
                    Next
                    combo.DataSource = New DataView(setUB.Tables(0), "", "name", DataViewRowState.CurrentRows)
                    combo.DisplayMember = "name"
                    combo.ValueMember = "id"

                Case "1"     '  Devoluciones
                    Dim setUB As New DataSet
                    Dim adapUB As New OdbcDataAdapter

                    sql = "SELECT id, name, type_of FROM warehouse_location WHERE company_id = " & My.Settings.Company & " AND active = true AND (type_of = '7' OR return_product = true) AND father_id = " & My.Settings.Warehouse & " ORDER BY id"

                    adapUB.SelectCommand = New OdbcCommand(sql, conR)
                    adapUB.Fill(setUB)
                    For Each row As DataRow In setUB.Tables(0).Rows
                        row("name") = modBD.NameWareHouseRapido(row("id"))
                    Next
                    ' Return locations are accepted whatever their type, and type_of is loaded
                    ' only for this sort. Rows are grouped by the type_of text in descending
                    ' order, then by name within each group.
                    combo.DataSource = New DataView(setUB.Tables(0), "", "type_of DESC, name", DataViewRowState.CurrentRows)
                    combo.DisplayMember = "name"
                    combo.ValueMember = "id"

                Case "2", "3", "6"
                    Dim setUB As New DataSet
                    Dim adapUB As New OdbcDataAdapter

                    ' Uses the same shape as the "0"/"5" case but keeps locations of type '8'.
                    sql = "SELECT id, name FROM warehouse_location WHERE company_id = " & My.Settings.Company & " AND active = true AND type_of = '8' AND father_id = " & My.Settings.Warehouse & " ORDER BY father_id, id"

                    adapUB.SelectCommand = New OdbcCommand(sql, conR)
                    adapUB.Fill(setUB)
                    For Each row As DataRow In setUB.Tables(0).Rows
                        row("name") = modBD.NameWareHouseRapido(row("id"))
                    Next
                    combo.DataSource = New DataView(setUB.Tables(0), "", "name", DataViewRowState.CurrentRows)
                    combo.DisplayMember = "name"
                    combo.ValueMember = "id"

                Case "4"      ' TRASPASOS
                    Dim setUB As New DataSet
                    Dim adapUB As New OdbcDataAdapter

                    ' Transfers are not limited to the configured warehouse. They keep type '1'
                    ' locations that are not the father of any other location, plus whatever
                    ' clause LCwhereRapido returns for the id column. The IS NOT NULL in the
                    ' subquery matters: a single NULL in a NOT IN list would make the condition
                    ' unknown for every row and return nothing.
                    sql = "SELECT id, name FROM warehouse_location WHERE company_id = " & My.Settings.Company & " AND active = true AND type_of IN ('1') AND id NOT IN (SELECT DISTINCT father_id FROM warehouse_location WHERE father_id IS NOT NULL) " & LCwhereRapido("id", "0")

                    ' Zero means no exclusion. For example, location_exception = 12 appends " AND
                    ' id <> 12" before the ORDER BY.
                    If location_exception <> 0 Then
                        sql += " AND id <> " & location_exception
                    End If
                    sql += " ORDER BY father_id, id"

                    adapUB.SelectCommand = New OdbcCommand(sql, conR)
                    adapUB.Fill(setUB)
                    For Each row As DataRow In setUB.Tables(0).Rows
                        row("name") = modBD.NameWareHouseRapido(row("id"))
                    Next
                    ' Adds an id 0 row labelled with the translated "todas" text. Here it is
                    ' sorted by name with the real locations, so its position depends on the
                    ' translated text.
                    If todos Then
                        Dim rowNew As DataRow = setUB.Tables(0).NewRow
                        rowNew("id") = 0
                        rowNew("name") = Traduce("todas")
                        setUB.Tables(0).Rows.Add(rowNew)
                    End If
                    combo.DataSource = New DataView(setUB.Tables(0), "", "name", DataViewRowState.CurrentRows)
                    combo.DisplayMember = "name"
                    combo.ValueMember = "id"

                Case "7"    ' Traspasos externos
                    Dim setUB As New DataSet
                    Dim adapUB As New OdbcDataAdapter

                    ' Uses the same query as case "4" except that location_exception is ignored.
                    sql = "SELECT id, name FROM warehouse_location WHERE company_id = " & My.Settings.Company & " AND active = true AND type_of IN ('1') AND id NOT IN (SELECT DISTINCT father_id FROM warehouse_location WHERE father_id IS NOT NULL) " & LCwhereRapido("id", "0")

                    sql += " ORDER BY father_id, id"

                    adapUB.SelectCommand = New OdbcCommand(sql, conR)
                    adapUB.Fill(setUB)
                    For Each row As DataRow In setUB.Tables(0).Rows
                        row("name") = modBD.NameWareHouseRapido(row("id"))
                    Next
                    If todos Then
                        Dim rowNew As DataRow = setUB.Tables(0).NewRow
                        rowNew("id") = 0
                        rowNew("name") = Traduce("todas")
                        setUB.Tables(0).Rows.Add(rowNew)
                    End If
                    combo.DataSource = New DataView(setUB.Tables(0), "", "name", DataViewRowState.CurrentRows)
                    combo.DisplayMember = "name"
                    combo.ValueMember = "id"
            End Select

        Catch ex As Exception
            ' Any failure in the query or binding is only shown to the user, and the combo keeps
            ' its previous source.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Offers the same cases and filters as CargaUbicacionesLento, but the display name comes from
    ''' the query itself, without a per-row lookup. With My.Settings.RutaAlmacen set, it is the path
    ''' from warehouse_locationpath aliased as name; otherwise it is L.name.
    ''' </summary>
    Private Sub CargaUbicaciones(ByRef combo As ComboBox,
                                 Optional ByVal location_exception As Integer = 0,
                                 Optional ByVal todos As Boolean = False)

        Try
            Select Case tipoentrada
                Case "0", "5"
                    Dim setUB As New DataSet
                    Dim adapUB As New OdbcDataAdapter

                    ' Because of the LEFT JOIN, a location with no warehouse_locationpath row
                    ' still appears, but with a NULL name when RutaAlmacen is on.
                    sql = "SELECT L.id, " & IIf(My.Settings.RutaAlmacen, "LP.path as name", "L.name") & " FROM warehouse_location L LEFT JOIN warehouse_locationpath LP ON L.id = LP.id WHERE company_id = " & My.Settings.Company & " AND active = true AND L.type_of = '7' AND L.father_id = " & My.Settings.Warehouse & " ORDER BY L.father_id, L.id"

                    adapUB.SelectCommand = New OdbcCommand(sql, conR)
                    adapUB.Fill(setUB)
                    combo.DataSource = New DataView(setUB.Tables(0), "", "name", DataViewRowState.CurrentRows)
                    combo.DisplayMember = "name"
                    combo.ValueMember = "id"

                Case "1"     '  Devoluciones
                    Dim setUB As New DataSet
                    Dim adapUB As New OdbcDataAdapter

                    ' type_of is selected here only because the DataView below sorts on it.
                    sql = "SELECT L.id, " & IIf(My.Settings.RutaAlmacen, "LP.path as name", "L.name") & ", L.type_of FROM warehouse_location L LEFT JOIN warehouse_locationpath LP ON L.id = LP.id WHERE company_id = " & My.Settings.Company & " AND active = true AND (L.type_of = '7' OR L.return_product = true) AND L.father_id = " & My.Settings.Warehouse & " ORDER BY L.id"

                    adapUB.SelectCommand = New OdbcCommand(sql, conR)
                    adapUB.Fill(setUB)
                    combo.DataSource = New DataView(setUB.Tables(0), "", "type_of DESC, name", DataViewRowState.CurrentRows)
                    combo.DisplayMember = "name"
                    combo.ValueMember = "id"

                Case "2", "3", "6"
                    Dim setUB As New DataSet
                    Dim adapUB As New OdbcDataAdapter

                    sql = "SELECT L.id, " & IIf(My.Settings.RutaAlmacen, "LP.path as name", "L.name") & " FROM warehouse_location L LEFT JOIN warehouse_locationpath LP ON L.id = LP.id WHERE company_id = " & My.Settings.Company & " AND active = true AND L.type_of = '8' AND L.father_id = " & My.Settings.Warehouse & " ORDER BY L.father_id, L.id"

                    adapUB.SelectCommand = New OdbcCommand(sql, conR)
                    adapUB.Fill(setUB)
                    combo.DataSource = New DataView(setUB.Tables(0), "", "name", DataViewRowState.CurrentRows)
                    combo.DisplayMember = "name"
                    combo.ValueMember = "id"

                Case "4"      ' TRASPASOS
                    Dim setUB As New DataSet
                    Dim adapUB As New OdbcDataAdapter

                    ' The column name is passed qualified as "L.id" so the clause from
                    ' LCwhereRapido stays unambiguous in the joined query.
                    sql = "SELECT L.id, " & IIf(My.Settings.RutaAlmacen, "LP.path as name", "L.name") & " FROM warehouse_location L LEFT JOIN warehouse_locationpath LP ON L.id = LP.id WHERE company_id = " & My.Settings.Company & " AND active = true AND L.type_of IN ('1') AND L.id NOT IN (SELECT DISTINCT father_id FROM warehouse_location WHERE father_id IS NOT NULL) " & LCwhereRapido("L.id", "0")

                    If location_exception <> 0 Then
                        sql += " AND L.id <> " & location_exception
                    End If
                    sql += " ORDER BY L.father_id, L.id"

                    adapUB.SelectCommand = New OdbcCommand(sql, conR)
                    adapUB.Fill(setUB)
                    If todos Then
                        Dim rowNew As DataRow = setUB.Tables(0).NewRow
                        rowNew("id") = 0
                        rowNew("name") = Traduce("todas")
                        setUB.Tables(0).Rows.Add(rowNew)
                        ' "Todas" va la primera (CargaTransaction filtra por las demás posiciones).
                        setUB.Tables(0).Columns.Add("todas_oculto", GetType(Boolean), "id = 0")
                    End If
                    combo.DataSource = New DataView(setUB.Tables(0), "", IIf(todos, "todas_oculto DESC, name", "name"), DataViewRowState.CurrentRows)
                    combo.DisplayMember = "name"
                    combo.ValueMember = "id"

                Case "7"    ' Traspasos externos
                    Dim setUB As New DataSet
                    Dim adapUB As New OdbcDataAdapter

                    sql = "SELECT L.id, " & IIf(My.Settings.RutaAlmacen, "LP.path as name", "L.name") & " FROM warehouse_location L LEFT JOIN warehouse_locationpath LP ON L.id = LP.id WHERE company_id = " & My.Settings.Company & " AND active = true AND L.type_of IN ('1') AND L.id NOT IN (SELECT DISTINCT father_id FROM warehouse_location WHERE father_id IS NOT NULL) " & LCwhereRapido("L.id", "0")

                    sql += " ORDER BY L.father_id, L.id"

                    adapUB.SelectCommand = New OdbcCommand(sql, conR)
                    adapUB.Fill(setUB)
                    If todos Then
                        Dim rowNew As DataRow = setUB.Tables(0).NewRow
                        rowNew("id") = 0
                        rowNew("name") = Traduce("todas")
                        setUB.Tables(0).Rows.Add(rowNew)
                        ' "Todas" va la primera (CargaTransaction filtra por las demás posiciones).
                        setUB.Tables(0).Columns.Add("todas_oculto", GetType(Boolean), "id = 0")
                    End If
                    ' Uses the same ordering rule as case "4"; only the location_exception filter
                    ' is absent.
                    combo.DataSource = New DataView(setUB.Tables(0), "", IIf(todos, "todas_oculto DESC, name", "name"), DataViewRowState.CurrentRows)
                    combo.DisplayMember = "name"
                    combo.ValueMember = "id"
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reads batch-location rows with positive stock for the product within the company. The
    ''' condition on B.company_id in the WHERE drops rows with no matching batch, so the LEFT JOIN
    ''' acts like an inner join.
    ''' </summary>
    Private Sub CargaLotes(ByVal product_id As Integer)
        Try
            Dim setB As New DataSet
            Dim adapB As New OdbcDataAdapter

            ' Any error raised by this query is discarded without a message.
            sql = "SELECT BL.id, BL.batch_id, B.batch, BL.location_id FROM warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON B.id = BL.batch_id WHERE B.company_id = " & My.Settings.Company & " AND BL.stock > 0 AND B.product_id = " & product_id

            adapB.SelectCommand = New OdbcCommand(sql, conR)
            adapB.Fill(setB)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub lblTransaction_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lblTransaction.TextChanged
        ' Runs every time the label text changes, so the size adjustment follows each new
        ' transaction text.
        AjusteTamañoTexto(lblTransaction)
    End Sub

    Private Sub DameTotalReg()
        Try
            dsTotal.Clear()
            ' Counts rows using the same clauses as MuestraPagina, so the number of pages matches
            ' the rows that are paged. WHERE 1=1 lets each appended clause start with AND. For
            ' types "4" and "7", wherecompany is left out in both methods.
            sql = "SELECT COUNT(*) As Count FROM " & table & " WHERE 1=1 " & where & whereproduct & wherepedido & IIf({"4", "7"}.ToList.Contains(tipoentrada), "", wherecompany)
            adapter.SelectCommand = New OdbcCommand(sql, conR)
            adapter.Fill(dsTotal)

            ' COUNT(*) always returns exactly one row, so Rows(0) is present whenever the query
            ' succeeds.
            UsrPaging1.NumReg = dsTotal.Tables(0).Rows(0)("Count")
            UsrPaging1.ActualizaPaginas()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub DameTotalReg2()
        Try
            dsTotal2.Clear()
            ' Fetches every units and stock row under the second grid's filters instead of a
            ' COUNT. The row count drives UsrPaging2, and the same rows feed the totals below.
            sql = "SELECT units, stock FROM " & table2 & " WHERE 1=1 " & where2 & wherecompany
            adapter.SelectCommand = New OdbcCommand(sql, conR)
            adapter.Fill(dsTotal2)

            UsrPaging2.NumReg = dsTotal2.Tables(0).Rows.Count
            UsrPaging2.ActualizaPaginas()

            Dim _ud As Double = 0
            Dim _stock As Double = 0

            ' SUM over an empty table gives DBNull. Assigning that to a Double throws, so the
            ' inner Catch sets both totals to 0, and the Finally writes the labels in either case.
            ' Example: stock values 1.2 and 0.35 show as 1.550.
            Try
                _ud = dsTotal2.Tables(0).Compute("SUM(units)", String.Empty)
                _stock = dsTotal2.Tables(0).Compute("SUM(stock)", String.Empty)
            Catch ex As Exception
                _ud = 0
                _stock = 0
            Finally
                lblTotalUd.Text = Traduce("total_ud") & " " & FormatNumber(_ud, 0)
                lblTotalStock.Text = Traduce("total_stock") & " " & FormatNumber(_stock, 3)
            End Try

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub MuestraPagina()
        Try
            BloqueaPantalla(Me)

            ds.Clear()
            dgvSelector.Refresh()
            ' OFFSET = page × size − size = (page − 1) × size, so pages are numbered from 1.
            ' Example: page 3 with 25 per page gives OFFSET 50 LIMIT 25, which is rows 51 to 75.
            ' The arithmetic runs on the combo SelectedItem objects through late binding.
            sql = "SELECT " & _select & " FROM " & table & " WHERE 1=1 " & where & IIf({"4", "7"}.ToList.Contains(tipoentrada), "", wherecompany) & whereproduct & wherepedido & " ORDER BY " & order & " OFFSET " & (UsrPaging1.cmbPages.SelectedItem * UsrPaging1.cmbPaginacion.SelectedItem) - UsrPaging1.cmbPaginacion.SelectedItem & " LIMIT " & UsrPaging1.cmbPaginacion.SelectedItem
            adapter.SelectCommand = New OdbcCommand(sql, conR)
            adapter.Fill(ds)
            dgvSelector.Refresh()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Unlocking the screen is in Finally, so the form is released even when the query
            ' fails.
            DesbloqueaPantalla(Me)
        End Try
    End Sub

    Private Sub MuestraPagina2()
        Try
            BloqueaPantalla(Me)

            ds2.Clear()
            dgvBatch.Refresh()
            ' Applies the same paging formula to the second grid, with the where2 and wherecompany
            ' clauses that DameTotalReg2 counts.
            sql = "SELECT " & _select2 & " FROM " & table2 & " WHERE 1=1 " & where2 & wherecompany & " ORDER BY " & order2 & " OFFSET " & (UsrPaging2.cmbPages.SelectedItem * UsrPaging2.cmbPaginacion.SelectedItem) - UsrPaging2.cmbPaginacion.SelectedItem & " LIMIT " & UsrPaging2.cmbPaginacion.SelectedItem
            adapter.SelectCommand = New OdbcCommand(sql, conR)
            adapter.Fill(ds2)
            dgvBatch.Refresh()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DesbloqueaPantalla(Me)

        End Try
    End Sub

    Private Sub UsrPaging1__Change() Handles UsrPaging1._Change
        ' Any page or page-size change reloads the current page before focus returns to the grid.
        MuestraPagina()
        dgvSelector.Focus()
    End Sub

    Private Sub UsrPaging2__Change() Handles UsrPaging2._Change
        ' Does the same for the batch grid and its own pager.
        MuestraPagina2()
        dgvBatch.Focus()
    End Sub

End Class
