' Fills the transaction form in one pass. It locks the screen and shows a progress overlay, then
' shows the destination panel and location combo that match the entry type. After that it loads
' the transaction, batch traces, products and orders in that order. EnCarga stays True for the
' whole load and is reset in Finally, along with unlocking the screen and closing the overlay, so
' those steps run even when a loader throws. Option Compare Text makes string comparisons in this
' file case-insensitive, including the Select Case on tipoentrada.
Option Compare Text

Partial Public Class frmTransaction
    Inherits System.Windows.Forms.Form

#Region "DECLARACIONES"

#End Region

#Region "CARGA"

    ''' <summary>
    ''' Any exception raised while loading is shown in a message box and is not rethrown to the
    ''' caller.
    ''' </summary>
    Public Sub CargaDatos()
        Try
            'DECLARACIONES
            BloqueaPantalla(Me)
            EnCarga = True

            Loading("Cargando controles...")
            InitControls()

            UpdateLoading(20, "Cargando ubicaciones...")
            'COMBOENTRADA
            Select Case tipoentrada
                Case "0"
                    TLP.RowStyles(3).Height = 64
                    TLPENTRADA.Visible = True
                    TLP.RowStyles(4).Height = 0
                    TLPSALIDA.Visible = False
                    TLP.RowStyles(5).Height = 0
                    TLPMOVE.Visible = False
                    TLP.RowStyles(6).Height = 0
                    TLPREG.Visible = False
                    CargaUbicaciones(cmbDestino, 0, False)

                Case "1", "2", "3", "6"
                    TLP.RowStyles(3).Height = 0
                    TLPENTRADA.Visible = False
                    TLP.RowStyles(4).Height = 64
                    TLPSALIDA.Visible = True
                    TLP.RowStyles(5).Height = 0
                    TLPMOVE.Visible = False
                    TLP.RowStyles(6).Height = 0
                    TLPREG.Visible = False
                    CargaUbicaciones(cmbDestino2, 0, False)

                Case "4", "5"
                    TLP.RowStyles(3).Height = 0
                    TLPENTRADA.Visible = False
                    TLP.RowStyles(4).Height = 0
                    TLPSALIDA.Visible = False
                    TLP.RowStyles(5).Height = 64
                    TLPMOVE.Visible = True
                    TLP.RowStyles(6).Height = 0
                    TLPREG.Visible = False
                    CargaUbicaciones(cmbDestino3, 0, False)

                Case "7"
                    TLP.RowStyles(3).Height = 0
                    TLPENTRADA.Visible = False
                    TLP.RowStyles(4).Height = 0
                    TLPSALIDA.Visible = False
                    TLP.RowStyles(5).Height = 0
                    TLPMOVE.Visible = False
                    TLP.RowStyles(6).Height = 64
                    TLPREG.Visible = True
                    CargaUbicaciones(cmbDestino4, 0, False)

            End Select

            ' A closed status overrides the case above by collapsing the header grid in row 2 and
            ' all four destination rows.
            If StatusClose = True Then
                TLP.RowStyles(2).Height = 0
                TLPdgvCabecera.Visible = False

                TLP.RowStyles(3).Height = 0
                TLPENTRADA.Visible = False

                TLP.RowStyles(4).Height = 0
                TLPSALIDA.Visible = False

                TLP.RowStyles(5).Height = 0
                TLPMOVE.Visible = False

                TLP.RowStyles(6).Height = 0
                TLPREG.Visible = False
            End If

            DesbloqueaPantalla(Me)
            BloqueaPantalla(Me)

            whereproduct = ""
            wherepedido = ""

            UpdateLoading(40, "Cargando transacción...")
            CargaTransaction()
            UpdateLoading(60, "Cargando trazas...")
            CargaBatch("date DESC")
            UpdateLoading(80, "Cargando productos...")
            CargaProductos()
            UpdateLoading(90, "Cargando pedidos...")
            CargaPedidos()
            UpdateLoading(100, "Finalizando...")

            dgvSelector.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Both resets run whether loading succeeded or failed. Focus ends on txtSearch, which
            ' replaces the focus given to dgvSelector at the end of the Try block.
            EnCarga = False
            DesbloqueaPantalla(Me)
            txtSearch.Focus()
            Unloading()
        End Try
    End Sub
#End Region

End Class
