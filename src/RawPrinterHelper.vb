Option Compare Text

''' <summary>
''' Envía datos en bruto a una impresora (los códigos del cajón, OpenDrawer) por la cola de
''' impresión del sistema: CUPS, "lp -d NOMBRE -o raw".
''' </summary>
Public Class RawPrinterHelper
    Public Shared Function SendStringToPrinter(ByVal szPrinterName As String, ByVal szString As String) As Boolean
        Try
            Dim psi As New ProcessStartInfo("lp", "-d """ & szPrinterName & """ -o raw")
            psi.UseShellExecute = False
            psi.RedirectStandardInput = True
            Using p As Process = Process.Start(psi)
                Dim datos() As Byte = System.Text.Encoding.GetEncoding(28591).GetBytes(szString)
                p.StandardInput.BaseStream.Write(datos, 0, datos.Length)
                p.StandardInput.Close()
                p.WaitForExit()
                Return p.ExitCode = 0
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
