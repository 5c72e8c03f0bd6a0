' Reacts to the selector grid on the transaction form: when one row is selected, its columns
' (product, multiplier, pending or stock quantities, unit of measure, serial flag) are loaded into
' the stock-and-units controls, and the add buttons are enabled to match the entry mode held in
' tipoentrada. In serial modes the shared serials collection is filled from the database and
' handed to RellenaSerials. SelectionChanged locks frmMain and suspends grid layout for the whole
' update, and both the normal exit and the Catch exit undo them. Pressing Enter in the grid moves
' on to the next step for modes "0" and "1", "2", "3", "6". Option Compare Text makes the string
' tests below, such as tipoentrada against "0" and transaction against "", case-insensitive.
Option Compare Text

Imports System.Security.Cryptography
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Partial Public Class frmTransaction
    Inherits System.Windows.Forms.Form

    Private Sub lblLotePC_TextChanged(sender As Object, e As EventArgs) Handles lblLotePC.TextChanged

        AjusteTamañoTexto(lblLotePC)
    End Sub
    Private Sub lblFechaCad_TextChanged(sender As Object, e As EventArgs)

        AjusteTamañoTexto(lblFechaCad)
    End Sub


    Private Sub lblStockUd_TextChanged(sender As Object, e As EventArgs) Handles lblStockUd.TextChanged

        AjusteTamañoTexto(lblStockUd)
    End Sub


    Private Sub dgvSelector_SelectionChanged(sender As Object, e As EventArgs) Handles dgvSelector.SelectionChanged
        Try
            ' BloqueaPantalla is paired with DesbloqueaPantalla at both exits of the Try, so an
            ' exception while loading a row still unlocks frmMain.
            BloqueaPantalla(frmMain)
            dgvSelector.SuspendLayout()
            ' Defaults before branching: the first three add buttons are enabled and cmdAdd4 is
            ' disabled, and a mode case may then switch one off, as modes "1", "2", "3", "6" do
            ' with cmdAdd2.
            cmdAdd.Enabled = True
            cmdAdd2.Enabled = True
            cmdAdd3.Enabled = True
            cmdAdd4.Enabled = False
            ' Any count other than exactly one, including zero when the grid is emptied, falls to
            ' the Else branch, which disables all four add buttons.
            If dgvSelector.SelectedRows.Count = 1 Then

                Select Case tipoentrada
                    ' The expires column picks the expiry display: 0 disables the date picker and
                    ' shows the no-expiry text, 1 shows the expiry-date label, and any other value
                    ' shows the best-before label.
                    Case "0" 'Creamos nueva transaccion
                        If dgvSelector.SelectedRows(0).Cells("expires").Value = 0 Then
                            cmdCambiaPerecedero.Image = My.Resources.refresh_arrows
                            lblFechaCad.Text = Traduce("no_caduca")
                            AnulaDTpicker(dtpFechaCaducidad)
                        Else
                            cmdCambiaPerecedero.Image = My.Resources.refresh_arrows2
                            lblFechaCad.Text = Traduce(IIf(dgvSelector.SelectedRows(0).Cells("expires").Value = 1, "fecha_caducidad", "consumo_preferente"))

                            ActivaDTpicker(dtpFechaCaducidad)
                        End If

                        UsrStockUnits1.Stock.BackColor = ColorLostFocusTxt
                        ' The spinner steps by the row's multiplier, so a multiplier of 6 moves
                        ' Stock 0, 6, 12 and so on.
                        UsrStockUnits1.Stock.Increment = dgvSelector.SelectedRows(0).Cells("multiplier").Value

                        UsrStockUnits1.CambiaTipo(dgvSelector.SelectedRows(0).Cells("product_id").Value.ToString, dgvSelector.SelectedRows(0).Cells("quantity_pending").Value, dgvSelector.SelectedRows(0).Cells("unit_of_measure_id").Value.ToString, 0, "", False)
                        ' Only rows with a non-empty father_id are preset to the full pending
                        ' quantity, e.g. pending 12 gives Maximum, Stock and Units all 12. Maximum
                        ' is assigned before Value so the value set is not above the upper bound.
                        If dgvSelector.SelectedRows(0).Cells("father_id").Value.ToString <> "" Then
                            UsrStockUnits1.Stock.Maximum = dgvSelector.SelectedRows(0).Cells("quantity_pending").Value.ToString
                            UsrStockUnits1.Stock.Value = dgvSelector.SelectedRows(0).Cells("quantity_pending").Value.ToString
                            UsrStockUnits1.Units.Value = dgvSelector.SelectedRows(0).Cells("quantity_pending").Value.ToString
                        End If

                        cmdAdd.Enabled = True

                    Case "1", "2", "3", "6" 'Cargamos ubicaciones de la transaccion original compra, venta, movimiento entre almacenes
                        ' A Nothing transactions reference is the transact-service case, where the
                        ' header label is left as it is.
                        If transactions IsNot Nothing Then 'When not called from transact service
                            transaction = dgvSelector.SelectedRows(0).Cells("transaction_id").Value
                            nameclipro = DameDato("warehouse_transaction T LEFT JOIN customers_customer C ON T.customer_id = C.id", "corporate_name", "T.id", transaction, "", "")
                            If transaction <> "" Then
                                ' The header reads: customer corporate name, translated text,
                                ' transaction reference, then the short date and short time of the
                                ' transaction in brackets. The date is read from the database once
                                ' for each part.
                                lblTransaction.Text = nameclipro + Traduce("tr_expedicion_venta") + DameDato("warehouse_transaction", "reference", "id", transaction, "", "") + " (" + CDate(DameDato("warehouse_transaction", "date", "id", transaction, "", "")).ToShortDateString + " " + CDate(DameDato("warehouse_transaction", "date", "id", transaction, "", "")).ToShortTimeString + ")"
                            End If
                        End If

                        ' Controls are reset and the multiple-return selection cleared before the
                        ' new row's values are loaded.
                        InitControls()
                        frmSelectorMultipleReturn.Clear()
                        UsrStockUnits2.Stock.BackColor = ColorLostFocusTxt
                        UsrStockUnits2.Stock.Increment = dgvSelector.SelectedRows(0).Cells("multiplier").Value
                        UsrStockUnits2.CambiaTipo(dgvSelector.SelectedRows(0).Cells("product_id").Value.ToString, dgvSelector.SelectedRows(0).Cells("quantity_pending").Value, dgvSelector.SelectedRows(0).Cells("unit_of_measure_id").Value.ToString, 0, "", False)
                        If dgvSelector.SelectedRows(0).Cells("sn").Value = 1 Then
                            UsrStockUnits2.Enabled = False ' Al recepcionar, cuando la linea es un número de serie 
                        Else
                            UsrStockUnits2.Enabled = True
                        End If

                        UsrStockUnits2.Enabled = False
                        cmdAdd2.Enabled = False
                    ' Mode "4" reads stock, units and measure_id rather than quantity_pending, and
                    ' fills cmbDestino3 with locations based on the row's location_id.
                    Case "4"
                        InitControls()

                        CargaUbicaciones(cmbDestino3, dgvSelector.SelectedRows(0).Cells("location_id").Value, False)
                        frmSelectorMultipleReturn.Clear()
                        UsrStockUnits3.Stock.BackColor = ColorLostFocusTxt
                        UsrStockUnits3.Stock.Increment = dgvSelector.SelectedRows(0).Cells("multiplier").Value
                        UsrStockUnits3.CambiaTipo(dgvSelector.SelectedRows(0).Cells("product_id").Value.ToString, dgvSelector.SelectedRows(0).Cells("stock").Value, dgvSelector.SelectedRows(0).Cells("measure_id").Value.ToString, dgvSelector.SelectedRows(0).Cells("units").Value, "", False)

                        ' For serialized rows (sn = 1) the Stock and Units fields are disabled
                        ' individually; any other sn value enables them.
                        If dgvSelector.SelectedRows(0).Cells("sn").Value = 1 Then 'Si es serie
                            UsrStockUnits3.Stock.Enabled = False
                            UsrStockUnits3.Units.Enabled = False
                        Else
                            UsrStockUnits3.Stock.Enabled = True
                            UsrStockUnits3.Units.Enabled = True

                        End If

                        ' Quantities are capped at the row's current stock and units, so with
                        ' stock 40 the Stock field cannot go past 40.
                        UsrStockUnits3.Stock.Maximum = dgvSelector.SelectedRows(0).Cells("stock").Value
                        UsrStockUnits3.Units.Maximum = dgvSelector.SelectedRows(0).Cells("units").Value

                        ' Any non-zero sn loads serials: the row id finds its batch and location,
                        ' then every serial number for that batch/location pair is added to
                        ' serials keyed by its id. If the first lookup returns no row, serials is
                        ' not cleared and keeps its previous contents.
                        If dgvSelector.SelectedRows(0).Cells("sn").Value <> 0 Then 'Si es serie

                            Dim ds, ds2 As DataSet
                            ds = DameDataSet("warehouse_batchlocation", "batch_id, location_id", "id", dgvSelector.SelectedRows(0).Cells("id").Value, "", "")
                            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                                ds2 = DameDataSet("warehouse_batchserialnumber", "id, sn", "1", "1", " AND batch_id = " + ds.Tables(0).Rows(0).Item("batch_id").ToString + " AND location_id = " + ds.Tables(0).Rows(0).Item("location_id").ToString, "")

                                serials.Clear()
                                If ds2 IsNot Nothing Then
                                    For Each r As DataRow In ds2.Tables(0).Rows
                                        serials.Add(r.Item("id"), r.Item("sn").ToString)
                                    Next
                                End If
                            End If

                            ' RellenaSerials runs after serials has been refilled, with
                            ' cmdSerials2 and UsrStockUnits3.
                            RellenaSerials(cmdSerials2, UsrStockUnits3)
                        End If


                    ' Mode "5" enables or disables the whole UsrStockUnits3 control rather than
                    ' its fields, and takes serial numbers from the trace serial table by trace_id
                    ' equal to the row id.
                    Case "5"
                        InitControls()

                        frmSelectorMultipleReturn.Clear()
                        UsrStockUnits3.Stock.BackColor = ColorLostFocusTxt
                        UsrStockUnits3.Stock.Increment = dgvSelector.SelectedRows(0).Cells("multiplier").Value
                        UsrStockUnits3.CambiaTipo(dgvSelector.SelectedRows(0).Cells("product_id").Value.ToString, dgvSelector.SelectedRows(0).Cells("stock").Value, dgvSelector.SelectedRows(0).Cells("measure_id").Value.ToString, dgvSelector.SelectedRows(0).Cells("units").Value, "", False)

                        If dgvSelector.SelectedRows(0).Cells("sn").Value = 1 Then 'Si es serie
                            UsrStockUnits3.Enabled = False
                        Else
                            UsrStockUnits3.Enabled = True

                        End If

                        UsrStockUnits3.Stock.Maximum = dgvSelector.SelectedRows(0).Cells("stock").Value
                        UsrStockUnits3.Units.Maximum = dgvSelector.SelectedRows(0).Cells("units").Value

                        If dgvSelector.SelectedRows(0).Cells("sn").Value <> 0 Then 'Si es serie

                            Dim ds As DataSet
                            ds = DameDataSet("warehouse_traceserialnumber", "id, sn", "1", "1", " AND trace_id = " & dgvSelector.SelectedRows(0).Cells("id").Value, "")
                            ' serials is cleared before the query result is checked, so a Nothing
                            ' dataset leaves it empty.
                            serials.Clear()
                            If ds IsNot Nothing Then
                                For Each r As DataRow In ds.Tables(0).Rows
                                    serials.Add(r.Item("id"), r.Item("sn").ToString)
                                Next
                            End If

                            RellenaSerials(cmdSerials2, UsrStockUnits3)
                        End If

                        ' cmdSerials2 ends up disabled in this mode whether or not serials were
                        ' loaded.
                        cmdSerials2.Enabled = False


                    ' Mode "7" enables the add4 controls: minimums start at 0 and maximums are set
                    ' to 99999999999 after CambiaTipo, so the row's stock gives no upper cap here.
                    Case "7"

                        InitControls()

                        frmSelectorMultipleReturn.Clear()
                        UsrStockUnits4.Stock.Enabled = True
                        UsrStockUnits4.Stock.BackColor = ColorLostFocusTxt
                        UsrStockUnits4.Stock.Increment = dgvSelector.SelectedRows(0).Cells("multiplier").Value
                        UsrStockUnits4.Stock.Minimum = 0
                        UsrStockUnits4.Units.Minimum = 0
                        UsrStockUnits4.CambiaTipo(dgvSelector.SelectedRows(0).Cells("product_id").Value.ToString, dgvSelector.SelectedRows(0).Cells("stock").Value, dgvSelector.SelectedRows(0).Cells("measure_id").Value.ToString, dgvSelector.SelectedRows(0).Cells("units").Value, "", False)
                        UsrStockUnits4.Stock.Maximum = 99999999999D
                        UsrStockUnits4.Units.Maximum = 99999999999D

                        ' For serialized rows the minimums rise to the row's current stock and
                        ' units, so with stock 5 the quantity can be raised but not set below 5.
                        If dgvSelector.SelectedRows(0).Cells("sn").Value <> 0 Then 'Si es serie

                            UsrStockUnits4.Stock.Minimum = dgvSelector.SelectedRows(0).Cells("stock").Value
                            UsrStockUnits4.Units.Minimum = dgvSelector.SelectedRows(0).Cells("units").Value

                            Dim ds, ds2 As DataSet
                            ds = DameDataSet("warehouse_batchlocation", "batch_id, location_id", "id", dgvSelector.SelectedRows(0).Cells("id").Value, "", "")
                            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                                ds2 = DameDataSet("warehouse_batchserialnumber", "id, sn", "1", "1", " AND batch_id = " + ds.Tables(0).Rows(0).Item("batch_id").ToString + " AND location_id = " + ds.Tables(0).Rows(0).Item("location_id").ToString, "")
                                serials.Clear()
                            End If

                            RellenaSerials(cmdSerials3, UsrStockUnits3)
                        End If


                End Select
            Else
                cmdAdd.Enabled = False
                cmdAdd2.Enabled = False
                cmdAdd3.Enabled = False
                cmdAdd4.Enabled = False
            End If
            ' Normal exit: layout resumes and frmMain is unlocked; the Catch repeats both steps
            ' and then shows the exception message.
            dgvSelector.ResumeLayout()
            DesbloqueaPantalla(frmMain)
        Catch ex As Exception
            dgvSelector.ResumeLayout()
            DesbloqueaPantalla(frmMain)
            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Enter in the grid is marked handled so the grid does not act on the key itself. Mode "0"
    ''' moves focus to the external lot box, modes "1", "2", "3", "6" run cmdLotes' click, and other
    ''' modes do nothing.
    ''' </summary>
    Private Sub dgvSelector_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvSelector.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                Select Case tipoentrada
                    Case "0"
                        txtLoteExterno.Focus()
                    Case "1", "2", "3", "6" 'Cargamos ubicaciones de la transaccion original compra, venta, movimiento entre almacenes
                        cmdLotes.PerformClick()
                End Select
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
