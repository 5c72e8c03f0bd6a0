Option Compare Text

''' <summary>
''' Entrada de un texto tecleado o leído por la pistola (EntradaEscrita): el mensaje (texto) es HTML,
''' el valor queda en frmEntradaEscritaReturn, "" al cancelar.
''' </summary>
Public Class frmEntradaEscrita
    ''' <summary>
    ''' Progress only controls whether the progress bar PB is visible. It is read once, on load.
    ''' </summary>
    Public Progress As Boolean = False
    Public texto As String = ""
    Private WithEvents PISTOLA As clsSerial

    Private Sub frmEntradaEscrita_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        frmEntradaEscritaReturn = ""
        cmdOK.Text = Traduce("aceptar")
        cmdCancel.Text = Traduce("cancelar")
        PB.Visible = Progress
        WB.DocumentText = texto
        ' The scanner is one shared instance. The handler is attached on load and removed on
        ' FormClosed, so a closed form no longer receives scans.
        PISTOLA = clsSerial.instance
        AddHandler PISTOLA.DatosRecibidos, AddressOf PISTOLA_DatosRecibidos
        txtEntrada.Select()
    End Sub

    Private Sub frmEntradaEscrita_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler PISTOLA.DatosRecibidos, AddressOf PISTOLA_DatosRecibidos
    End Sub

    Private Sub PISTOLA_DatosRecibidos(ByVal datos As String)
        ' Invoke runs the update on the form's own thread. Calling PerformClick makes a scan
        ' accept the value at once, as if it had been typed and confirmed.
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
        ' Cancel leaves "", the same value set on load, so the caller cannot tell a cancel from an
        ' empty accepted entry.
        frmEntradaEscritaReturn = ""
        Me.Close()
    End Sub
End Class
