''' <summary>
''' Lets the user choose a stock quantity and unit count, capped by the public fields set before the
''' form loads, and hands the choice back through the shared frmUdStockReturn. Load clears that
''' result and configures UsrStockUnits1 from these fields, OK copies accepted values into it and
''' closes, and Cancel clears it again.
''' </summary>
Public Class frmUdStock
    Public increment As Decimal
    Public product_id As String
    Public stock As Double
    Public units As Integer
    Public measure_id As Integer
    Public father_id As String

    Private Sub frmUdStock_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' Focus is requested on every activation so the quantity box is ready for typing; any
            ' failure is ignored.
            UsrStockUnits1.Stock.Focus()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmUdStock_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            frmUdStockReturn = Nothing
            UsrStockUnits1.Stock.Increment = increment ' con esto puede usarse con decimales o enteros
            UsrStockUnits1.CambiaTipo(product_id, stock, measure_id, units, "", False)
            ' Caps the inputs at the given amounts, e.g. stock 5 makes 5 the highest selectable
            ' quantity.
            UsrStockUnits1.Stock.Maximum = stock
            UsrStockUnits1.Units.Maximum = units
        Catch ex As Exception

        End Try
    End Sub


    Private Sub lblMsj_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMsj.TextChanged
        Try
            AjusteTamañoTexto(lblMsj)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click

        ' Nothing here marks the dialog as cancelled.
        frmUdStockReturn = Nothing
        Close()

    End Sub
    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        Try


            ' Zero is rejected: with stock 5 and units 2, choosing 3 and 2 passes, while 6 or 0
            ' shows the warning. And evaluates all three tests without short-circuiting.
            If UsrStockUnits1.Stock.Value <> 0 And UsrStockUnits1.Stock.Value <= stock And UsrStockUnits1.Units.Value <= units Then
                frmUdStockReturn.stock = UsrStockUnits1.Stock.Value
                frmUdStockReturn.units = UsrStockUnits1.Units.Value
                Close()
            Else
                MsgConfirma(Me, "Revise la cantidad", Nothing, True)
            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
