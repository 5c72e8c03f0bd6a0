Option Compare Text

''' <summary>
''' Ventana de espera de Loading / UpdateLoading / Unloading (modFunc).
''' </summary>
Public Class frmLoading
    Public Sub UpdateProgress(ByVal Progress As Integer, ByVal Text As String)
        PB.Value = Math.Max(PB.Minimum, Math.Min(PB.Maximum, Progress))
        If Text <> "" Then lblMsj.Text = Text
        Application.DoEvents()
    End Sub
End Class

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

''' <summary>
''' Entrada de un texto tecleado o leído por la pistola (EntradaEscrita): el mensaje (texto) es HTML,
''' el valor queda en frmEntradaEscritaReturn, "" al cancelar.
''' </summary>
Public Class frmEntradaEscrita
    Public Progress As Boolean = False
    Public texto As String = ""
    Private WithEvents PISTOLA As clsSerial

    Private Sub frmEntradaEscrita_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        frmEntradaEscritaReturn = ""
        cmdOK.Text = Traduce("aceptar")
        cmdCancel.Text = Traduce("cancelar")
        PB.Visible = Progress
        WB.DocumentText = texto
        PISTOLA = clsSerial.instance
        AddHandler PISTOLA.DatosRecibidos, AddressOf PISTOLA_DatosRecibidos
        txtEntrada.Select()
    End Sub

    Private Sub frmEntradaEscrita_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler PISTOLA.DatosRecibidos, AddressOf PISTOLA_DatosRecibidos
    End Sub

    Private Sub PISTOLA_DatosRecibidos(ByVal datos As String)
        Me.Invoke(Sub()
                      txtEntrada.Text = datos
                      cmdOK.PerformClick()
                  End Sub)
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        frmEntradaEscritaReturn = txtEntrada.Text
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        frmEntradaEscritaReturn = ""
        Me.Close()
    End Sub
End Class
