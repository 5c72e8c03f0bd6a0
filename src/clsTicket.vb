Option Compare Text
Imports System.Drawing.Printing

''' <summary>
''' Tique de ancho fijo: cabecera (centrada), subcabecera, artículos, totales y pie, cada línea de
''' tantos caracteres como diga charsPerLine. Los artículos y totales se guardan con OrderItem y
''' OrderTotal. PrintTicket lo imprime en la impresora dada y PrintPreview dibuja la misma página en
''' un PrintPreviewControl.
''' </summary>
Public Class clsTicket
    Private Const Delimitador As Char = ChrW(31)
    Private Const AnchoCantidad As Integer = 6
    Private Const AnchoImporte As Integer = 11

    Private headerLines As New List(Of String)
    Private subHeaderLines As New List(Of String)
    Private items As New List(Of String)
    Private totales As New List(Of String)
    Private footerLines As New List(Of String)
    Private ordItem As New OrderItem(Delimitador)
    Private ordTotal As New OrderTotal(Delimitador)

    ' Estado de la impresión en curso: líneas ya compuestas, fuente y la línea por la que va.
    Private lineas As List(Of String)
    Private fuente As Font
    Private siguiente As Integer

    Public Sub AddHeaderLine(ByVal line As String)
        headerLines.Add(line)
    End Sub

    Public Sub AddSubHeaderLine(ByVal line As String)
        subHeaderLines.Add(line)
    End Sub

    Public Sub AddItem(ByVal cantidad As String, ByVal item As String, ByVal price As String, ByVal priceunit As String)
        items.Add(ordItem.GenerateItem(cantidad, item, price, priceunit))
    End Sub

    Public Sub AddTotal(ByVal name As String, ByVal price As String)
        totales.Add(ordTotal.GenerateTotal(name, price))
    End Sub

    Public Sub AddFooterLine(ByVal line As String)
        footerLines.Add(line)
    End Sub

    Public Sub PrintTicket(ByVal font As Font, ByVal settings As PrinterSettings, ByVal charsPerLine As Integer)
        Dim doc = PreparaDocumento(font, settings, charsPerLine)
        doc.Print()
    End Sub

    Public Sub PrintPreview(ByVal font As Font, ByVal settings As PrinterSettings, ByVal charsPerLine As Integer, ByVal preview As PrintPreviewControl)
        preview.Document = PreparaDocumento(font, settings, charsPerLine)
        preview.InvalidatePreview()
    End Sub

    Private Function PreparaDocumento(ByVal font As Font, ByVal settings As PrinterSettings, ByVal charsPerLine As Integer) As PrintDocument
        Dim doc As New PrintDocument
        If settings IsNot Nothing Then doc.PrinterSettings = settings
        doc.DocumentName = "Ticket"
        doc.DefaultPageSettings.Margins = New Margins(10, 10, 10, 10)
        ' Sin fuente guardada (FontTicket vacío) se usa una de ancho fijo.
        fuente = If(font, New Font(FontFamily.GenericMonospace, 9))
        lineas = ComponeLineas(charsPerLine)
        AddHandler doc.BeginPrint, Sub() siguiente = 0
        AddHandler doc.PrintPage, AddressOf ImprimePagina
        Return doc
    End Function

    ''' <summary>
    ''' Dibuja líneas hasta llenar el alto útil de la página; las que no caben pasan a la siguiente.
    ''' </summary>
    Private Sub ImprimePagina(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim alto As Single = fuente.GetHeight(e.Graphics)
        Dim y As Single = e.MarginBounds.Top
        Do While siguiente < lineas.Count
            If y + alto > e.MarginBounds.Bottom And y > e.MarginBounds.Top Then Exit Do
            e.Graphics.DrawString(lineas(siguiente), fuente, Brushes.Black, e.MarginBounds.Left, y, StringFormat.GenericTypographic)
            y += alto
            siguiente += 1
        Loop
        e.HasMorePages = siguiente < lineas.Count
    End Sub

    ''' <summary>
    ''' Texto del tique, línea a línea, con ancho charsPerLine: cantidad a la izquierda, artículo
    ''' partido en su columna, importe a la derecha y el precio unitario (si lo hay) debajo;
    ''' los totales alineados a la derecha.
    ''' </summary>
    Private Function ComponeLineas(ByVal n As Integer) As List(Of String)
        Dim res As New List(Of String)
        Dim separador As String = New String("-"c, n)

        For Each l In headerLines
            For Each trozo In Parte(l, n)
                res.Add(Space((n - trozo.Length) \ 2) & trozo)
            Next
        Next
        For Each l In subHeaderLines
            res.AddRange(Parte(l, n))
        Next

        res.Add(separador)
        For Each it In items
            Dim cantidad = ordItem.GetItemCantidad(it)
            Dim importe = ordItem.GetItemPrice(it)
            Dim unitario = ordItem.GetItemPriceUnit(it)
            Dim anchoImp = Math.Max(AnchoImporte, importe.Length + 1)
            Dim anchoArt = Math.Max(1, n - AnchoCantidad - anchoImp)
            Dim trozos = Parte(ordItem.GetItemName(it), anchoArt)
            For i As Integer = 0 To trozos.Count - 1
                If i = 0 Then
                    res.Add(Left(cantidad, AnchoCantidad - 1).PadRight(AnchoCantidad) & trozos(i).PadRight(anchoArt) & importe.PadLeft(anchoImp))
                Else
                    res.Add(Space(AnchoCantidad) & trozos(i))
                End If
            Next
            If unitario <> "" Then res.Add(Space(AnchoCantidad) & "x " & unitario)
        Next

        res.Add(separador)
        For Each t In totales
            Dim valor = ordTotal.GetTotalCantidad(t)
            Dim anchoImp = Math.Max(AnchoImporte, valor.Length + 1)
            res.Add((ordTotal.GetTotalName(t).PadLeft(n - anchoImp) & valor.PadLeft(anchoImp)).TrimEnd)
        Next

        For Each l In footerLines
            For Each trozo In Parte(l, n)
                res.Add(Space((n - trozo.Length) \ 2) & trozo)
            Next
        Next
        Return res
    End Function

    ''' <summary>
    ''' Parte el texto en trozos de a lo sumo ancho caracteres, por los espacios; una palabra más
    ''' larga que el ancho se corta. Un texto vacío da una línea vacía.
    ''' </summary>
    Private Shared Function Parte(ByVal texto As String, ByVal ancho As Integer) As List(Of String)
        Dim res As New List(Of String)
        Dim actual As String = ""
        For Each palabra In (If(texto, "")).Trim.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Do While palabra.Length > ancho
                If actual <> "" Then res.Add(actual) : actual = ""
                res.Add(palabra.Substring(0, ancho))
                palabra = palabra.Substring(ancho)
            Loop
            If actual = "" Then
                actual = palabra
            ElseIf actual.Length + 1 + palabra.Length <= ancho Then
                actual &= " " & palabra
            Else
                res.Add(actual)
                actual = palabra
            End If
        Next
        If actual <> "" Or res.Count = 0 Then res.Add(actual)
        Return res
    End Function
End Class
