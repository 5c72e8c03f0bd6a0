' Parte del sustituto de Excel (ExcelApplication.vb): el PDF de Worksheet.ExportAsFixedFormat.
' Un escritor de PDF mínimo: A4 (horizontal con Orientation 2), Helvetica con WinAnsiEncoding,
' las celdas de la hoja con su negrita, alineación, fondo de fila, formato de número (los formatos
' sencillos como "0", que valen igual en .NET) y celdas combinadas, escaladas
' según Zoom / FitToPagesWide / FitToPagesTall y repartidas en páginas.
Imports System.IO
Imports System.Globalization

Namespace Excel

    ''' <summary>
    ''' Turns the sheet into a PDF. It sets the page size and a scale from the page setup, cuts the
    ''' used rows into pages and draws each row's fill and cell texts into one content stream per
    ''' page. It then writes the objects with their byte offsets. Every row is 14 points high at
    ''' scale 1, whereas Excel uses each row's own height.
    ''' </summary>
    Friend Module PdfHoja
        Private Const LETRA As Double = 10        ' puntos
        Private Const ALTO_FILA As Double = 14    ' puntos, con la letra de 10

        Friend Sub Escribe(hoja As Worksheet, ruta As String, desde As Integer, hasta As Integer)
            Dim ps As PageSetup = hoja.PageSetup
            Dim anchoPag As Double = 595.28, altoPag As Double = 841.89
            If ps.Orientation = 2 Then
                anchoPag = 841.89 : altoPag = 595.28
            End If
            Dim util As Double = anchoPag - ps.LeftMargin - ps.RightMargin
            Dim utilAlto As Double = altoPag - ps.TopMargin - ps.BottomMargin

            Dim cols As Integer = hoja.UltimaColumna, filas As Integer = hoja.UltimaFila
            Dim anchos(cols) As Double
            For c As Integer = 1 To cols
                Dim car As Double = If(hoja.Ancho.ContainsKey(c), hoja.Ancho(c), 8.43)
                anchos(c) = car * 5.5 + 4
            Next
            Dim total As Double = anchos.Sum()

            ' Zoom = False: se ajusta a FitToPagesWide páginas de ancho (y FitToPagesTall de alto si no es False).
            Dim escala As Double = 1
            If TypeOf ps.Zoom Is Boolean AndAlso Not CBool(ps.Zoom) Then
                If Not TypeOf ps.FitToPagesWide Is Boolean Then escala = Math.Min(escala, CDbl(ps.FitToPagesWide) * util / Math.Max(total, 1))
                If Not TypeOf ps.FitToPagesTall Is Boolean Then escala = Math.Min(escala, CDbl(ps.FitToPagesTall) * utilAlto / Math.Max(filas * ALTO_FILA, 1))
            ElseIf IsNumeric(ps.Zoom) Then
                escala = CDbl(ps.Zoom) / 100
            End If
            Dim alto As Double = ALTO_FILA * escala, tam As Double = LETRA * escala
            Dim x0 As Double = ps.LeftMargin
            If ps.CenterHorizontally Then x0 += Math.Max(0, (util - total * escala) / 2)
            Dim porPagina As Integer = Math.Max(1, CInt(Math.Floor(utilAlto / alto)))

            Dim paginas As New List(Of String)
            Dim pagina As Integer = 0
            ' Only rows are split across pages here. Columns wider than the printable width run
            ' past the right margin, whereas Excel prints them on further pages.
            For inicio As Integer = 1 To Math.Max(filas, 1) Step porPagina
                pagina += 1
                If pagina < desde OrElse pagina > hasta Then Continue For
                Dim sb As New Text.StringBuilder
                Dim y As Double = altoPag - ps.TopMargin
                For f As Integer = inicio To Math.Min(filas, inicio + porPagina - 1)
                    y -= alto
                    Dim fondo As Color
                    If hoja.Fondo.TryGetValue(f, fondo) Then
                        sb.AppendFormat(CultureInfo.InvariantCulture, "{0:0.###} {1:0.###} {2:0.###} rg {3:0.##} {4:0.##} {5:0.##} {6:0.##} re f 0 g{7}",
                                        fondo.R / 255, fondo.G / 255, fondo.B / 255, x0, y, total * escala, alto, vbLf)
                    End If
                    Dim fuente As String = If(hoja.Negrita.Contains(f), "F2", "F1")
                    Dim alin As Integer = If(hoja.Alineacion.ContainsKey(f), hoja.Alineacion(f), 1)
                    Dim x As Double = x0
                    For c As Integer = 1 To cols
                        Dim ancho As Double = anchos(c) * escala
                        Dim comb As Range = hoja.Combinada(f, c)
                        If comb IsNot Nothing Then
                            If f <> comb.Fila1 OrElse c <> comb.Col1 Then
                                x += ancho : Continue For
                            End If
                            For k As Integer = c + 1 To Math.Min(comb.Col2, cols)
                                ancho += anchos(k) * escala
                            Next
                        End If
                        Dim texto As String = hoja.Texto(f, c)
                        Dim num As Double
                        Dim esNumero As Boolean = Double.TryParse(texto, NumberStyles.Float, CultureInfo.CurrentCulture, num)
                        If esNumero AndAlso hoja.Formato.ContainsKey(c) Then texto = num.ToString(hoja.Formato(c), CultureInfo.CurrentCulture)
                        If texto <> "" Then
                            ' Text width is estimated as half the font size per character, not
                            ' measured from Helvetica's glyph widths as Excel does, so centred and
                            ' right-aligned text is placed only roughly.
                            Dim largo As Double = texto.Length * tam * 0.5
                            Dim tx As Double = x + 2 * escala
                            Select Case alin
                                Case 3, -4108, 7
                                    tx = x + (ancho - largo) / 2
                                Case 4, -4152
                                    tx = x + ancho - largo - 2 * escala
                                Case 1 ' general: los números a la derecha
                                    If esNumero Then tx = x + ancho - largo - 2 * escala
                            End Select
                            sb.AppendFormat(CultureInfo.InvariantCulture, "BT /{0} {1:0.##} Tf {2:0.##} {3:0.##} Td ({4}) Tj ET{5}",
                                            fuente, tam, tx, y + alto * 0.3, texto.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)"), vbLf)
                        End If
                        x += If(comb IsNot Nothing, anchos(c) * escala, ancho)
                    Next
                Next
                paginas.Add(sb.ToString())
            Next

            ' Objetos: 1 catálogo, 2 páginas, 3 y 4 fuentes, y por página su objeto y su contenido.
            Dim objs As New List(Of String)
            Dim kids As String = String.Join(" ", Enumerable.Range(0, paginas.Count).Select(Function(i) (5 + 2 * i) & " 0 R"))
            objs.Add("<< /Type /Catalog /Pages 2 0 R >>")
            objs.Add(String.Format(CultureInfo.InvariantCulture, "<< /Type /Pages /Kids [{0}] /Count {1} /MediaBox [0 0 {2:0.##} {3:0.##}] >>", kids, paginas.Count, anchoPag, altoPag))
            objs.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>")
            objs.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica-Bold /Encoding /WinAnsiEncoding >>")
            Dim enc As Text.Encoding = Text.Encoding.GetEncoding(1252)
            For i As Integer = 0 To paginas.Count - 1
                objs.Add("<< /Type /Page /Parent 2 0 R /Resources << /Font << /F1 3 0 R /F2 4 0 R >> >> /Contents " & (6 + 2 * i) & " 0 R >>")
                objs.Add("<< /Length " & enc.GetByteCount(paginas(i)) & " >>" & vbLf & "stream" & vbLf & paginas(i) & "endstream")
            Next

            Using fs As New FileStream(ruta, FileMode.Create)
                Dim escribe = Sub(s As String)
                                  Dim b() As Byte = enc.GetBytes(s)
                                  fs.Write(b, 0, b.Length)
                              End Sub
                escribe("%PDF-1.4" & vbLf)
                Dim posiciones As New List(Of Long)
                For i As Integer = 0 To objs.Count - 1
                    posiciones.Add(fs.Position)
                    escribe((i + 1) & " 0 obj" & vbLf & objs(i) & vbLf & "endobj" & vbLf)
                Next
                Dim xref As Long = fs.Position
                escribe("xref" & vbLf & "0 " & (objs.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
                For Each p As Long In posiciones
                    escribe(p.ToString("0000000000") & " 00000 n " & vbLf)
                Next
                escribe("trailer" & vbLf & "<< /Size " & (objs.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            End Using
        End Sub
    End Module

End Namespace
