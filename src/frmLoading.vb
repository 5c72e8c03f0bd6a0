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
