' Shows a checkable multi-select list filled from an ODBC query that callers shape through the
' public fields before showing the form. It keeps a running count and quantity total as items are
' checked, and moves the selection to the first row matching the typed text. OK copies the checked
' rows into the shared frmSelectorMultipleReturn collection. That same collection is read on load
' to pre-check earlier choices. Option Compare Text makes the = string comparisons below
' case-insensitive.
Option Compare Text

Public Class frmSelectorMultiple

    Dim ds, dsTotal As New DataSet
    Dim adapter As New Odbc.OdbcDataAdapter
    Dim sql As String

    ''' <summary>
    ''' Inserted as-is after FROM in the query.
    ''' </summary>
    Public table As String
    Public column_search As String

    ''' <summary>
    ''' Split on commas into column names, and each row is read by those names. Each entry must
    ''' therefore match a column name in the query result.
    ''' </summary>
    Public _select As String = "*"
    Dim where As String = ""
    Dim wherecompany As String = ""
    ''' <summary>
    ''' Appended directly after "WHERE 1=1", so it must begin with its own connector, e.g. " AND
    ''' activo=1".
    ''' </summary>
    Public whereexterno As String = ""

    ''' <summary>
    ''' Inserted as-is after ORDER BY.
    ''' </summary>
    Public order As String = "id"
    ''' <summary>
    ''' Must name a column of _select other than the first. It is looked up by subitem name, and
    ''' only the non-first columns get named subitems.
    ''' </summary>
    Public frmSelectorMultipleReturnCampo As String = "id"
    ''' <summary>
    ''' Same naming rule as frmSelectorMultipleReturnCampo. Its subitem text is parsed as a Double
    ''' for the running total.
    ''' </summary>
    Public quantityfield As String
    Public seleccion_inversa As Boolean = False

    Private Sub frmSelectorMultiple_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means each use of the picker needs a fresh instance.
        Me.Dispose()
    End Sub

    Private Sub frmSelectorMultiple_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Label1.Text = Traduce("busqueda")
            cmdCancel.Text = Traduce("cancelar")
            cmdOk.Text = Traduce("aceptar")
            cmdAll.Text = Traduce("todos")
            cmdNone.Text = Traduce("ninguno")
            Label2.Text = Traduce("seleccionados")
            Label4.Text = Traduce("cantidad")

            CargaLista()
            txtSearch.Focus()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub CargaLista()
        Try

            ' "WHERE 1=1" lets the optional fragments always be appended with AND. For example,
            ' _select "id, nombre", table "t" and whereexterno " AND x=1" give "SELECT id, nombre
            ' FROM t WHERE 1=1  AND x=1 ORDER BY id".
            sql = "SELECT " & _select & " FROM " & table & " WHERE 1=1 " & wherecompany & whereexterno & " ORDER BY " & order

            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(ds)

            List.Items.Clear()

            'creamos las columnas a partir del select
            Dim columns() As String = _select.Split(",")
            Dim x As Integer
            For x = 0 To columns.GetUpperBound(0)
                columns(x) = columns(x).Trim
                ' The header Name is set so the search handlers can compare Columns(0).Name with
                ' column_search.
                List.Columns.Add(New ColumnHeader With {.Name = columns(x), .Text = columns(x)})
            Next

            Dim row As DataRow
            Dim column As String
            Dim i As Integer

            For Each row In ds.Tables(0).Rows
                i = 0
                'primera columna
                Dim item As New ListViewItem(row(columns(0)).ToString)
                For Each column In columns
                    If i > 0 Then
                        'agregamos el resto de columnas
                        item.SubItems.Add(New ListViewItem.ListViewSubItem With {.Name = column, .Text = row(column).ToString})
                    End If
                    i += 1
                Next

                'Si el elemento se esta seleccionando, marcar como checked
                For Each campo In frmSelectorMultipleReturn
                    ' An item whose text equals a key already in the return collection starts
                    ' checked, so reopening the picker keeps earlier choices.
                    If campo.Key.ToString = item.Text Then
                        item.Checked = True
                        Exit For
                    End If
                Next

                'por último agregamos el item con todas las subcolumnas
                List.Items.Add(item)

            Next

            FormatoColumnasLista(List)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub List_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles List.ItemCheck
        Try

            ' ItemCheck fires before the state changes, so CheckedItems does not yet include the
            ' pending change and the count is corrected by ±1. For example, with 3 checked,
            ' checking a fourth shows "4 / N".
            lblNum.Text = List.CheckedItems.Count + IIf(e.CurrentValue = CheckState.Unchecked, 1, -1) & " / " & List.Items.Count

            ' OK is enabled only while at least one item will remain checked.
            cmdOk.Enabled = ((List.CheckedItems.Count + IIf(e.CurrentValue = CheckState.Unchecked, 1, -1)) > 0)

            ' Sumamos todos los targets selected de cantidad, lo hacemos con List.Items para que esté actualizado en todo momento
            Dim cantidad As Double = 0
            ' This sums the already-checked items, then corrects for the item being toggled.
            ' Checked quantities 2 and 5 plus checking a 3 gives 7+3=10. Unchecking the 5 gives
            ' 7-5=2, because it is still in CheckedItems. A non-numeric quantity ends the handler
            ' in the empty Catch.
            For Each itemTarget As ListViewItem In List.CheckedItems
                cantidad += Double.Parse(itemTarget.SubItems(quantityfield).Text)
            Next
            'sumamos la cantidad del item actual ya que no está en CheckedItems
            If e.CurrentValue = CheckState.Unchecked Then
                cantidad += Double.Parse(List.Items(e.Index).SubItems(quantityfield).Text)
            ElseIf e.CurrentValue = CheckState.Checked Then
                cantidad -= Double.Parse(List.Items(e.Index).SubItems(quantityfield).Text)
            End If

            lblCantidad.Text = cantidad

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdAll_Click(sender As Object, e As EventArgs) Handles cmdAll.Click
        Try

            ' Each assignment raises ItemCheck, so the count and total labels update item by item.
            For Each itemTarget As ListViewItem In List.Items
                itemTarget.Checked = True
            Next

        Catch ex As Exception

        End Try
    End Sub


    Private Sub cmdNone_Click(sender As Object, e As EventArgs) Handles cmdNone.Click
        Try

            For Each itemTarget As ListViewItem In List.Items
                itemTarget.Checked = False
            Next

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSearch_GotFocus(sender As Object, e As EventArgs) Handles txtSearch.GotFocus
        Try
            txtSearch.BackColor = ColorFocusTxt
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        Try
            ' Enter checks the highlighted row only when the typed text equals the whole
            ' search-column value, ignoring case. On a match the box is cleared for the next
            ' entry.
            If e.KeyCode = Keys.Enter Then
                'si solo hay un elemento comprobamos si hay valor exacto 
                If List.SelectedItems.Count = 1 Then
                    'seleccionamos el elemento sólo si son iguales
                    If List.Columns(0).Name = column_search Then
                        If txtSearch.Text = List.SelectedItems(0).Text Then
                            List.SelectedItems(0).Checked = True
                            txtSearch.Text = ""
                        End If
                    Else
                        If txtSearch.Text = List.SelectedItems(0).SubItems(column_search).Text Then
                            List.SelectedItems(0).Checked = True
                            txtSearch.Text = ""
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSearch_LostFocus(sender As Object, e As EventArgs) Handles txtSearch.LostFocus
        Try
            txtSearch.BackColor = ColorLostFocusTxt
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        Try
            If List.Items.Count > 0 Then
                ' The previous highlight is cleared, and only the first row containing the text is
                ' selected. String.Contains is case-sensitive, unlike the = in KeyDown, and empty
                ' text matches the first row.
                List.SelectedItems.Clear()

                If List.Columns(0).Name = column_search Then
                    For Each item As ListViewItem In List.Items
                        If item.Text.Contains(txtSearch.Text) Then
                            'hemos encontrado el primero que contiene el texto que buscamos, lo seleccionamos
                            item.Selected = True
                            Return
                        End If
                    Next
                Else
                    For Each item As ListViewItem In List.Items
                        If item.SubItems(column_search).Text.Contains(txtSearch.Text) Then
                            'hemos encontrado el primero que contiene el texto que buscamos, lo seleccionamos
                            item.Selected = True
                            Return
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        Try

            ' The collection is rebuilt only from currently checked items, so unchecked earlier
            ' choices are dropped. The key is the item text and the value is the
            ' frmSelectorMultipleReturnCampo column.
            frmSelectorMultipleReturn.Clear()
            For Each item As ListViewItem In List.CheckedItems
                frmSelectorMultipleReturn.Add(item.Text, item.SubItems(frmSelectorMultipleReturnCampo).Text)
            Next

            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Try
            ' Cancel closes without touching frmSelectorMultipleReturn, so the caller keeps its
            ' previous contents.
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
