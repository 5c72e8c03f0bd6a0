Option Compare Text

''' <summary>
''' Selección de fecha de SelFecha: la fecha elegida queda en frmFechaReturn, Nothing al cancelar.
''' </summary>
Public Class frmFecha
    Public MinDate As Date = #1/1/1900#

    Private Sub frmFecha_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdOK.Text = Traduce("aceptar")
        cmdCancel.Text = Traduce("cancelar")
        Calendario.MinDate = MinDate
        If frmFechaReturn >= MinDate Then Calendario.SetDate(frmFechaReturn)
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        frmFechaReturn = Calendario.SelectionStart.Date
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        frmFechaReturn = Nothing
        Me.Close()
    End Sub
End Class
