' A pager control in which the user picks a page size and a page number, and the control raises
' _Change so its host can reload the current page. The host sets NumReg to the total record count
' and then calls ActualizaPaginas, which rebuilds the page list 1..N and selects page 1. The
' navigation buttons only move the selection in cmbPages; its change handler refreshes the label
' and button states and raises _Change. While Actualizando is True, that handler does nothing, so
' the selection can change silently.
Option Compare Text
Public Class usrPaging
    Public Event _Change()
    ''' <summary>
    ''' Total record count. The page count is Ceiling(NumReg / page size), so set this before
    ''' calling ActualizaPaginas.
    ''' </summary>
    Public NumReg As Integer
    Public Actualizando As Boolean = False

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        lblNumReg.Text = Traduce("registrosporpagina")
        modFunc.AjusteTamañoTexto(lblNumReg)
        cmbPaginacion.Items.Add("10")
        cmbPaginacion.Items.Add("20")
        cmbPaginacion.Items.Add("50")
        cmbPaginacion.Items.Add("100")
        cmbPaginacion.Items.Add("1000")
        cmbPaginacion.Items.Add("10000")

        Dim I As Integer
        For I = 0 To cmbPaginacion.Items.Count - 1
            ' Selects the stored page size, using the alternate setting when PaginacionAlternativa
            ' is set. Setting SelectedIndex fires cmbPaginacion's handler, which rebuilds the
            ' pages. If no item matches, nothing is selected.
            If cmbPaginacion.Items(I).ToString = IIf(PaginacionAlternativa, My.Settings.NumReg2, My.Settings.NumReg) Then
                cmbPaginacion.SelectedIndex = I
                Exit For
            End If
        Next I
    End Sub

    Private Sub cmdFirst_Click(sender As Object, e As EventArgs) Handles cmdFirst.Click
        If cmbPages.Items.Count > 0 Then
            ' Page items are the integers 1..N, so the value 1 selects the first page and the item
            ' count selects the last.
            cmbPages.SelectedItem = 1
        End If
    End Sub

    Private Sub cmdPrevious_Click(sender As Object, e As EventArgs) Handles cmdPrevious.Click
        If cmbPages.Items.Count > 0 AndAlso cmbPages.SelectedIndex > 0 Then
            cmbPages.SelectedIndex -= 1
        End If
    End Sub

    Private Sub cmdNext_Click(sender As Object, e As EventArgs) Handles cmdNext.Click
        If cmbPages.Items.Count > 0 AndAlso cmbPages.SelectedIndex + 1 < CInt(cmbPages.Items.Count) Then
            cmbPages.SelectedIndex += 1
        End If
    End Sub

    Private Sub cmdLast_Click(sender As Object, e As EventArgs) Handles cmdLast.Click
        If cmbPages.Items.Count > 0 Then
            cmbPages.SelectedItem = cmbPages.Items.Count
        End If
    End Sub

    Private Sub cmbPages_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPages.SelectedIndexChanged
        If Actualizando Then Exit Sub
        CompruebaBotones()
        RaiseEvent _Change()
    End Sub

    Private Sub CompruebaBotones()
        Try
            ' For example, NumReg 45 with page size 20 gives Ceiling(2.25) = 3 pages, shown on
            ' page 2 as "Página 2 / 3 [45]". Any error here, such as having no page size selected,
            ' is swallowed.
            lblNumPag.Text = "Página " & cmbPages.SelectedItem & " / " & CInt(Math.Ceiling(NumReg / cmbPaginacion.SelectedItem)) & " [" & NumReg & "]"
            Select Case cmbPages.Items.Count
                Case 0, 1
                    cmdFirst.Enabled = False
                    cmdPrevious.Enabled = False
                    cmdNext.Enabled = False
                    cmdLast.Enabled = False
                Case Is > 1
                    ' On the first page, the first and previous buttons are disabled. On the last
                    ' page, the next and last buttons are disabled. A middle page enables all
                    ' four.
                    Select Case cmbPages.SelectedItem
                        Case 1
                            cmdFirst.Enabled = False
                            cmdPrevious.Enabled = False
                            cmdNext.Enabled = True
                            cmdLast.Enabled = True
                        Case CInt(Math.Ceiling(NumReg / cmbPaginacion.SelectedItem))
                            cmdFirst.Enabled = True
                            cmdPrevious.Enabled = True
                            cmdNext.Enabled = False
                            cmdLast.Enabled = False
                        Case Else
                            cmdFirst.Enabled = True
                            cmdPrevious.Enabled = True
                            cmdNext.Enabled = True
                            cmdLast.Enabled = True
                    End Select
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Public Sub ActualizaPaginas()
        Try
            Cursor.Current = Cursors.WaitCursor
            cmbPages.Items.Clear()
            lblNumPag.Text = ""
            Dim I As Integer
            For I = 1 To Math.Ceiling(NumReg / cmbPaginacion.SelectedItem)
                cmbPages.Items.Add(I)
            Next I

            If NumReg = 0 Then
                cmdFirst.Enabled = False
                cmdPrevious.Enabled = False
                cmdNext.Enabled = False
                cmdLast.Enabled = False
            Else
                ' Selecting page 1 fires cmbPages' handler, which raises _Change unless
                ' Actualizando is set.
                cmbPages.SelectedIndex = 0
            End If
            CompruebaBotones()
        Catch ex As Exception
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmbPaginacion_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPaginacion.SelectedIndexChanged
        ActualizaPaginas()
        ' Actualizando stops cmbPages' handler while page 1 is forced, and _Change is then raised
        ' explicitly below.
        Actualizando = True
        cmbPages.SelectedItem = 1
        Actualizando = False
        RaiseEvent _Change()
    End Sub

    Private Sub lblNumReg_TextChanged(sender As Object, e As EventArgs) Handles lblNumReg.TextChanged

    End Sub
End Class
