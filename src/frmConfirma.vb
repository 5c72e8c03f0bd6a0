Option Compare Text

''' <summary>
''' Confirmación de MsgConfirma: la respuesta queda en frmConfirmaReturn. Con OnlyOK solo se acepta.
''' </summary>
Public Class frmConfirma
    Public OnlyOK As Boolean = False

    Private Sub frmConfirma_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        frmConfirmaReturn = False
        cmdOK.Text = Traduce("aceptar")
        cmdCancel.Text = Traduce("cancelar")
        cmdCancel.Visible = Not OnlyOK
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        frmConfirmaReturn = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        frmConfirmaReturn = False
        Me.Close()
    End Sub
End Class
