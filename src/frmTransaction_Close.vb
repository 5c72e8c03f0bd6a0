' Closes one or several warehouse transactions and then has the server build the matching delivery
' note and its PDF, or, for a transaction already flagged StatusClose, reopens the existing note's
' PDF. cmdCloseTransaction_Click reads form state set elsewhere: StatusClose and tipoentrada
' choose the reprint path, and transactions being Nothing chooses between the single id in
' transaction and the list in transactions_ids. Types 1 and 2 use the sales endpoints and the
' PrintSale setting; types 0 and 3 use the purchases endpoints and PrintPurchase. Every path
' follows the same order: Loading, then API calls with UpdateLoading progress, then Unloading,
' with the outer Finally hiding the overlay on every exit. The focus handlers only swap background
' colours on two input controls.
Option Compare Text

Imports System.Drawing.Drawing2D
Imports System.IO.Ports
Imports System.Math
Imports Newtonsoft.Json

Partial Public Class frmTransaction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any exception not caught by the inner Try blocks, including indexing element 0 of an empty
    ''' response list, ends up in the outer Catch as a pink message box.
    ''' </summary>
    Private Sub cmdCloseTransaction_Click(sender As Object, e As EventArgs) Handles cmdCloseTransaction.Click
        Try
            Dim RespuestaCloseMultiTransaction As List(Of ResponseCloseMultiTransaction) = Nothing
            Dim RespuestaPDF As List(Of ResponsePDF) = Nothing
            ' The string literals become Integers when the list is built, so tipoentrada is
            ' compared as a number. This reprint path runs only for an already-closed transaction
            ' and never closes anything.
            If StatusClose = True And New List(Of Integer)({"0", "1", "2", "3"}).Contains(tipoentrada) Then
                Loading("SOLICITANDO ALBARÁN...")
                Dim jsonresponse As String
                ' Types 1 and 2 are outgoing movements with a customer note; types 0 and 3 are
                ' incoming ones with a supplier note.
                If New List(Of Integer)({"1", "2"}).Contains(tipoentrada) Then
                    'Salidas (albaran cliente)
                    Dim sale_delivery_note_id As String
                    ' An empty id means no sales note is linked to the transaction yet, so the
                    ' Else branch generates one instead of fetching a PDF.
                    sale_delivery_note_id = DameDato("warehouse_transaction", "sale_delivery_note_id", "id", transaction, "", "")
                    If sale_delivery_note_id <> "" Then
                        jsonresponse = GETAPI("sales/deliverynote/" + sale_delivery_note_id + "/get/pdf/")
                        If jsonresponse <> "" Then
                            RespuestaPDF = DeserializeJSON(jsonresponse, "ResponsePDF")
                            ' A Nothing file means the server holds no stored PDF for the note, so
                            ' one is generated; otherwise the stored file is downloaded as it is.
                            If RespuestaPDF(0).file = Nothing Then
                                UpdateLoading(50, "GENERANDO PDF...")
                                ' The body is built by concatenation: with Company 5 and note id
                                ' 12 it reads {"company_id": 5, "delivery_notes_pk":[12]}.
                                jsonresponse = POSTAPIFILE("sales/deliverynote/generate/pdf/", "application/json", "{""company_id"": " & My.Settings.Company & ", ""delivery_notes_pk"":[" & sale_delivery_note_id & "]}")
                                ' On this sales branch the empty-response message is shown only
                                ' when PrintSale is on.
                                If My.Settings.PrintSale = True Then
                                    If jsonresponse <> "" Then
                                        AbrirPDF(jsonresponse)
                                    Else
                                        MsgConfirma(Me, "Ha habido un error al generar el PDF", Nothing, True)
                                    End If
                                End If
                            Else
                                UpdateLoading(90, "DESCARGANDO PDF...")
                                DownloadFile(RespuestaPDF(0).file, "pdf")
                            End If
                        Else
                            MsgConfirma(Me, "Ha habido un error al generar el PDF", Nothing, True)
                        End If
                    Else
                        UpdateLoading(20, "GENERANDO ALBARÁN...")
                        ' The note is generated from the transaction id; the response supplies the
                        ' new note keys used for the PDF request.
                        jsonresponse = POSTAPI("sales/deliverynote/generate/transaction/", "application/json", "{""company_id"": " & My.Settings.Company & ", ""transactions_ids"":[" & transaction & "]}")
                        If jsonresponse <> "" Then
                            RespuestaCloseMultiTransaction = DeserializeJSON(jsonresponse, "ResponseCloseMultiTransaction")
                            UpdateLoading(75, "GENERANDO PDF...")
                            ' Only the first response element is read; its delivery_note_pk values
                            ' are comma-joined, so [7, 8] becomes "delivery_notes_pk":[7,8].
                            jsonresponse = POSTAPIFILE("sales/deliverynote/generate/pdf/", "application/json", "{""company_id"": " & My.Settings.Company & ", ""delivery_notes_pk"":[" & String.Join(",", RespuestaCloseMultiTransaction(0).delivery_note_pk) & "]}")
                            If jsonresponse <> "" Then
                                If My.Settings.PrintSale = True Then
                                    AbrirPDF(jsonresponse)
                                End If
                            Else
                                MsgConfirma(Me, "Ha habido un error al generar el PDF", Nothing, True)
                            End If
                        End If
                    End If
                ElseIf New List(Of Integer)({"0", "3"}).Contains(tipoentrada) Then
                    'Entradas (albaran proveedor)
                    Dim purchase_delivery_note_id As String
                    purchase_delivery_note_id = DameDato("warehouse_transaction", "purchase_delivery_note_id", "id", transaction, "", "")
                    If purchase_delivery_note_id <> "" Then
                        jsonresponse = GETAPI("purchases/deliverynote/" + purchase_delivery_note_id + "/get/pdf/")
                        If jsonresponse <> "" Then
                            RespuestaPDF = DeserializeJSON(jsonresponse, "ResponsePDF")
                            ' Same choice as the sales branch: generate when no file is stored,
                            ' else download the stored one.
                            If RespuestaPDF(0).file = Nothing Then
                                UpdateLoading(50, "GENERANDO PDF...")
                                jsonresponse = POSTAPIFILE("purchases/deliverynote/generate/pdf/", "application/json", "{""company_id"": " & My.Settings.Company & ", ""delivery_notes_pk"":[" & purchase_delivery_note_id & "]}")
                                ' Unlike the sales branch, an empty response is reported whether
                                ' or not PrintPurchase is on.
                                If jsonresponse <> "" Then
                                    If My.Settings.PrintPurchase = True Then
                                        AbrirPDF(jsonresponse)
                                    End If
                                Else
                                    MsgConfirma(Me, "Ha habido un error al generar el PDF", Nothing, True)
                                End If

                            Else
                                UpdateLoading(90, "DESCARGANDO PDF...")
                                DownloadFile(RespuestaPDF(0).file, "pdf")
                            End If
                        Else
                            MsgConfirma(Me, "Ha habido un error al generar el PDF", Nothing, True)
                        End If
                    Else
                        UpdateLoading(20, "GENERANDO ALBARÁN...")
                        ' No message is shown if note generation returns an empty string; the
                        ' loading overlay is simply removed below.
                        jsonresponse = POSTAPI("purchases/deliverynote/generate/transaction/", "application/json", "{""company_id"": " & My.Settings.Company & ", ""transactions_ids"":[" & transaction & "]}")
                        If jsonresponse <> "" Then
                            RespuestaCloseMultiTransaction = DeserializeJSON(jsonresponse, "ResponseCloseMultiTransaction")
                            UpdateLoading(75, "GENERANDO PDF...")
                            jsonresponse = POSTAPIFILE("purchases/deliverynote/generate/pdf/", "application/json", "{""company_id"": " & My.Settings.Company & ", ""delivery_notes_pk"":[" & String.Join(",", RespuestaCloseMultiTransaction(0).delivery_note_pk) & "]}")
                            If jsonresponse <> "" Then
                                If My.Settings.PrintPurchase = True Then
                                    AbrirPDF(jsonresponse)
                                End If
                            Else
                                MsgConfirma(Me, "Ha habido un error al generar el PDF", Nothing, True)
                            End If
                        End If
                    End If
                End If
                ' Exit Sub skips the closing logic; the Finally block still runs and calls
                ' Unloading again.
                Unloading()
                Exit Sub
            End If

            ' transactions being Nothing selects single mode, which uses the transaction id;
            ' otherwise the ids come from transactions_ids.
            If transactions Is Nothing Then
                'Una transaccion
                If DameDato("warehouse_transaction", "close", "id", transaction, "", "") Then
                    MsgConfirma(Me, "LA TRANSACCIÓN YA ESTÁ CERRADA", Nothing, True)
                    Me.Close()
                    Exit Sub
                End If
                ' The confirmation text is assembled from translation keys plus the label text;
                ' declining leaves the form open with nothing changed.
                If MsgConfirma(Me, Traduce("cerrar_transaccion_de") & lblTransaction.Text & "?" & vbCrLf & Traduce("operacion_deshacer"), Nothing, False) Then
                    Loading("CERRANDO TRANSACCIÓN")
                    ' Note and PDF generation run only when the close succeeds; on False the form
                    ' stays open and only Unloading runs.
                    If CloseTransaction(transaction, tipoentrada) = True Then
                        ' Any failure while generating the note or PDF is reported here. The
                        ' transaction is already closed, so the shipment prompt and Me.Close still
                        ' run.
                        Try
                            If New List(Of Integer)({"1", "2"}).Contains(tipoentrada) Then
                                'Salidas (albaran cliente)
                                UpdateLoading(50, "GENERANDO ALBARÁN...")
                                Dim json_response = POSTAPI("sales/deliverynote/generate/transaction/", "application/json", "{""company_id"": " & My.Settings.Company & ", ""transactions_ids"":[" & transaction & "]}")
                                If json_response <> "" Then
                                    RespuestaCloseMultiTransaction = DeserializeJSON(json_response, "ResponseCloseMultiTransaction")
                                    UpdateLoading(75, "GENERANDO PDF...")
                                    json_response = POSTAPIFILE("sales/deliverynote/generate/pdf/", "application/json", "{""company_id"": " & My.Settings.Company & ", ""delivery_notes_pk"":[" & String.Join(",", RespuestaCloseMultiTransaction(0).delivery_note_pk) & "]}")
                                    If json_response <> "" Then
                                        If My.Settings.PrintSale = True Then
                                            AbrirPDF(json_response)
                                        End If
                                    Else
                                        MsgConfirma(Me, "Ha habido un error al generar el PDF", Nothing, True)
                                    End If
                                End If
                            ElseIf New List(Of Integer)({"0", "3"}).Contains(tipoentrada) Then
                                'Entradas (albaran proveedor)
                                UpdateLoading(50, "GENERANDO ALBARÁN...")
                                Dim json_response = POSTAPI("purchases/deliverynote/generate/transaction/", "application/json", "{""company_id"": " & My.Settings.Company & ", ""transactions_ids"":[" & transaction & "]}")
                                If json_response <> "" Then
                                    RespuestaCloseMultiTransaction = DeserializeJSON(json_response, "ResponseCloseMultiTransaction")
                                    UpdateLoading(75, "GENERANDO PDF...")
                                    json_response = POSTAPIFILE("purchases/deliverynote/generate/pdf/", "application/json", "{""company_id"": " & My.Settings.Company & ", ""delivery_notes_pk"":[" & String.Join(",", RespuestaCloseMultiTransaction(0).delivery_note_pk) & "]}")
                                    If json_response <> "" Then
                                        If My.Settings.PrintPurchase = True Then
                                            AbrirPDF(json_response)
                                        End If
                                    Else
                                        MsgConfirma(Me, "Ha habido un error al generar el PDF", Nothing, True)
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                            MsgConfirma(Me, ex.Message, Color.LightPink, True)
                        End Try

                        ' The shipment prompt is offered only for types 0 to 3, and the form
                        ' closes whatever the user answers.
                        If New List(Of Integer)({"0", "1", "2", "3"}).Contains(tipoentrada) Then
                            If MsgConfirma(Me, "¿Preparar el envío?", Nothing, False) Then
                                Unloading()
                                ' Unloading runs first so the overlay is gone before the main form
                                ' takes over with this id.
                                frmMain.ProcesaTransactionLogistica("''", transaction, False)
                            End If
                        End If
                        Me.Close()
                    End If
                    Unloading()
                End If
            Else
                'Varias transacciones
                Dim cerradas As Boolean = False
                ' Flags are combined with Or, so one closed transaction is enough to abort; an
                ' empty list leaves cerradas False and continues.
                For i = 0 To transactions_ids.Count - 1
                    cerradas = cerradas Or DameDato("warehouse_transaction", "close", "id", transactions_ids(i).ToString, "", "")
                Next
                If cerradas Then
                    MsgConfirma(Me, "ALGUNA DE LAS TRANSACCIONES YA HA SIDO CERRADA", Nothing, True)
                    Me.Close()
                    Exit Sub
                End If
                ' The prompt warns that only transactions with a warehouse operation will be
                ' closed, which the trace filter below enforces.
                If MsgConfirma(Me, Traduce("cerrar_transaccion_de") + lblTransaction.Text & "?" & vbCrLf & "Sólo se cerrarán aquellas con alguna operación de almacén" & vbCrLf & Traduce("operacion_deshacer"), Nothing, False) Then
                    Loading("CERRANDO TRANSACCIÓN")
                    Dim filtrotransactions As New List(Of String)
                    For Each x In transactions_ids
                        filtrotransactions.Add(x.ToString)
                    Next
                    ' The ids become a SQL IN list, e.g. 4, 9 and 11 give " AND transaction_id IN
                    ' (4,9,11)"; only ids with at least one warehouse_trace row come back.
                    Dim dts As DataSet = DameDataSet("warehouse_trace", "DISTINCT transaction_id", "1", "1", " AND transaction_id IN (" + Join(filtrotransactions.ToArray, ",") + ")", "")
                    If dts IsNot Nothing Then
                        ' Both lists are cleared and refilled from the same rows, so ids without
                        ' trace rows drop out and the two lists stay in step, one holding row
                        ' values and one strings. If no DataSet is returned, the lists keep their
                        ' earlier contents.
                        transactions_ids.Clear()
                        transactions_logistic.Clear()
                        For Each row As DataRow In dts.Tables(0).Rows
                            transactions_ids.Add(row(0))
                            transactions_logistic.Add(row(0).ToString)
                        Next
                    End If
                    ' The filtered list is closed in one call, and the note request below sends
                    ' all of its ids at once, e.g. "transactions_ids":[4,11].
                    If CloseMultiTransaction(transactions_ids, tipoentrada) Then
                        Try
                            If New List(Of Integer)({"1", "2"}).Contains(tipoentrada) Then
                                'Salidas (albaran cliente)
                                UpdateLoading(50, "GENERANDO ALBARÁN...")
                                Dim json_response = POSTAPI("sales/deliverynote/generate/transaction/", "application/json", "{""company_id"": " & My.Settings.Company & ", ""transactions_ids"":[" & String.Join(",", transactions_ids) & "]}")
                                If json_response <> "" Then
                                    RespuestaCloseMultiTransaction = DeserializeJSON(json_response, "ResponseCloseMultiTransaction")
                                    UpdateLoading(75, "GENERANDO PDF...")
                                    ' Only the first response element's note keys are used for the
                                    ' PDF, as in single mode.
                                    json_response = POSTAPIFILE("sales/deliverynote/generate/pdf/", "application/json", "{""company_id"": " & My.Settings.Company & ", ""delivery_notes_pk"":[" & String.Join(",", RespuestaCloseMultiTransaction(0).delivery_note_pk) & "]}")
                                    If json_response <> "" Then
                                        If My.Settings.PrintSale = True Then
                                            AbrirPDF(json_response)
                                        End If
                                    Else
                                        MsgConfirma(Me, "Ha habido un error al generar el PDF", Nothing, True)
                                    End If
                                End If
                            ElseIf New List(Of Integer)({"0", "3"}).Contains(tipoentrada) Then
                                'Entradas (albaran proveedor)
                                UpdateLoading(50, "GENERANDO ALBARÁN...")
                                Dim json_response = POSTAPI("purchases/deliverynote/generate/transaction/", "application/json", "{""company_id"": " & My.Settings.Company & ", ""transactions_ids"":[" & String.Join(",", transactions_ids) & "]}")
                                If json_response <> "" Then
                                    RespuestaCloseMultiTransaction = DeserializeJSON(json_response, "ResponseCloseMultiTransaction")
                                    UpdateLoading(75, "GENERANDO PDF...")
                                    json_response = POSTAPIFILE("purchases/deliverynote/generate/pdf/", "application/json", "{""company_id"": " & My.Settings.Company & ", ""delivery_notes_pk"":[" & String.Join(",", RespuestaCloseMultiTransaction(0).delivery_note_pk) & "]}")
                                    If json_response <> "" Then
                                        If My.Settings.PrintPurchase = True Then
                                            AbrirPDF(json_response)
                                        End If
                                    Else
                                        MsgConfirma(Me, "Ha habido un error al generar el PDF", Nothing, True)
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                            MsgConfirma(Me, ex.Message, Color.LightPink, True)
                        End Try

                        If MsgConfirma(Me, "¿Preparar los envíos?", Nothing, False) Then
                            Unloading()
                            ' The main form reloads its logistics list first, then processing
                            ' starts from the first surviving id with the last argument True.
                            frmMain.CargaTransactionsLogistic()
                            If transactions_logistic.Count > 0 Then
                                frmMain.ProcesaTransactionLogistica("''", transactions_logistic.Item(0), True)
                            End If
                        End If
                        Me.Close()
                    Else
                        ' After a failed close the shared logistics list is left empty, and the
                        ' form stays open.
                        transactions_logistic.Clear()
                    End If
                    Unloading()
                End If
            End If
        Catch ex As Exception
            ' Exceptions from the reprint path and the close calls themselves land here and are
            ' shown in a pink message box.
            MsgConfirma(Me, ex.Message, Color.LightPink, True)
        Finally
            ' Runs on every exit, including Exit Sub and exceptions, so the loading overlay is
            ' never left visible.
            Unloading()
        End Try
    End Sub

    ''' <summary>
    ''' The focus handlers give the control the shared focus colour on entry and restore the normal
    ''' colour on exit, so the active field stands out.
    ''' </summary>
    Private Sub txtLoteExterno_GotFocus(sender As Object, e As EventArgs) Handles txtLoteExterno.GotFocus
        txtLoteExterno.BackColor = ColorFocusTxt
    End Sub

    Private Sub txtLoteExterno_LostFocus(sender As Object, e As EventArgs) Handles txtLoteExterno.LostFocus
        txtLoteExterno.BackColor = ColorLostFocusTxt
    End Sub

    ''' <summary>
    ''' The destination combo box follows the same focus colour rule as the external lot text box.
    ''' </summary>
    Private Sub cmbDestino_GotFocus(sender As Object, e As EventArgs) Handles cmbDestino.GotFocus
        cmbDestino.BackColor = ColorFocusTxt
    End Sub

    Private Sub cmbDestino_LostFocus(sender As Object, e As EventArgs) Handles cmbDestino.LostFocus
        cmbDestino.BackColor = ColorLostFocusTxt
    End Sub

End Class
