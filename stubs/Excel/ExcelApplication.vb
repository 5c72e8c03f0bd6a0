' Sustituto de Microsoft Excel: el objeto de automatización "Excel.Application" que GridAExcel
' (modFunc.vb) crea con CreateObject para exportar una rejilla a una hoja o a PDF. Excel no se puede
' tener aquí; estas clases son del programa y solo tienen lo que GridAExcel usa. El CreateObject de
' Microsoft.VisualBasic en Mono no usa COM: busca en el ensamblado que llama (y en los .dll/.exe de
' su carpeta) una clase con ese ProgId, así que la llamada queda como está.
' La hoja guarda las celdas que recibe (un texto con forma de número, como hace Excel, como número,
' que se escribe con el separador decimal del idioma); los formatos se guardan por filas (negrita, alineación,
' fondo) y por columnas (formato de número, ancho), que es como GridAExcel los pone, y el PDF los
' usa. Al hacerse visible, cada libro se escribe en un CSV (Libro1.csv en la carpeta temporal) que
' se abre con xdg-open si lo hay; ExportAsFixedFormat escribe un PDF de las celdas (PdfHoja.vb).
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks
        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public WriteOnly Property Visible As Boolean
            Set(value As Boolean)
                If value Then
                    For Each libro As Workbook In Workbooks.Libros
                        libro.Muestra()
                    Next
                End If
            End Set
        End Property

        Public Sub Quit()
            Workbooks.Libros.Clear()
        End Sub
    End Class

    Public Class Workbooks
        Friend ReadOnly Libros As New List(Of Workbook)

        Public Function Add() As Workbook
            Dim libro As New Workbook("Libro" & (Libros.Count + 1))
            Libros.Add(libro)
            Return libro
        End Function
    End Class

    Public Class Workbook
        Public Property Saved As Boolean
        Friend ReadOnly Nombre As String
        Friend ReadOnly Hojas As New List(Of Worksheet) From {New Worksheet}

        Friend Sub New(nombre As String)
            Me.Nombre = nombre
        End Sub

        Public Function Worksheets(indice As Integer) As Worksheet
            Return Hojas(indice - 1)
        End Function

        ''' <summary>Escribe la primera hoja en un CSV de la carpeta temporal y lo abre.</summary>
        Friend Sub Muestra()
            Dim ruta As String = Path.Combine(Path.GetTempPath(), Nombre & ".csv")
            Hojas(0).GuardaCsv(ruta)
            Try
                Dim psi As New ProcessStartInfo("xdg-open", """" & ruta & """")
                psi.UseShellExecute = False
                psi.RedirectStandardInput = True
                psi.RedirectStandardOutput = True
                psi.RedirectStandardError = True
                Process.Start(psi)
            Catch ex As Exception
                ' Sin visor no se abre: el CSV queda escrito.
            End Try
        End Sub
    End Class

    Public Class Worksheet
        Friend ReadOnly Valores As New Dictionary(Of Point, Object) ' (columna, fila) -> valor
        Friend ReadOnly Negrita As New HashSet(Of Integer)
        Friend ReadOnly Alineacion As New Dictionary(Of Integer, Integer)
        Friend ReadOnly Fondo As New Dictionary(Of Integer, Color)
        Friend ReadOnly Formato As New Dictionary(Of Integer, String)
        Friend ReadOnly Ancho As New Dictionary(Of Integer, Double) ' en caracteres
        Friend ReadOnly Combinadas As New List(Of Range)
        Public ReadOnly Property PageSetup As New PageSetup

        Public Property Cells(fila As Integer, columna As Integer) As Object
            Get
                Return New Range(Me, fila, columna, fila, columna)
            End Get
            Set(value As Object)
                ' Como Excel, un texto con forma de número (con punto decimal, sea cual sea el idioma)
                ' se guarda como número; la hoja lo escribe con el separador del idioma.
                Dim numero As Double
                If TypeOf value Is String AndAlso Double.TryParse(CStr(value), NumberStyles.Float, CultureInfo.InvariantCulture, numero) Then value = numero
                Valores(New Point(columna, fila)) = value
            End Set
        End Property

        ''' <summary>Range(celda, celda) o Range("3:3") (filas enteras).</summary>
        Public Function Range(celda1 As Object, Optional celda2 As Object = Nothing) As Range
            If TypeOf celda1 Is String Then
                Dim filas() As String = CStr(celda1).Split(":"c)
                Return New Range(Me, CInt(filas(0)), 0, CInt(filas(1)), 0)
            End If
            Dim a As Range = celda1
            Dim b As Range = If(celda2, celda1)
            Return New Range(Me, Math.Min(a.Fila1, b.Fila1), Math.Min(a.Col1, b.Col1), Math.Max(a.Fila2, b.Fila2), Math.Max(a.Col2, b.Col2))
        End Function

        Public Function Rows(fila As Integer) As Range
            Return New Range(Me, fila, 0, fila, 0)
        End Function

        ''' <summary>Columns(n) es la columna n; Columns, todas las usadas.</summary>
        Public Function Columns(Optional columna As Integer = 0) As Range
            If columna = 0 Then Return New Range(Me, 0, 1, 0, UltimaColumna)
            Return New Range(Me, 0, columna, 0, columna)
        End Function

        ''' <summary>Escribe el PDF de la hoja (solo el tipo 0, PDF) con las páginas From a To.</summary>
        Public Sub ExportAsFixedFormat(Type As Integer, Filename As String, Optional Quality As Object = Nothing,
                                       Optional IncludeDocProperties As Object = Nothing, Optional IgnorePrintAreas As Object = Nothing,
                                       Optional From As Integer = 1, Optional [To] As Integer = Integer.MaxValue,
                                       Optional OpenAfterPublish As Boolean = False)
            If Type <> 0 Then Throw New NotSupportedException("Solo se exporta a PDF (tipo 0).")
            PdfHoja.Escribe(Me, Filename, From, [To])
            If OpenAfterPublish Then Process.Start("xdg-open", """" & Filename & """")
        End Sub

        Friend ReadOnly Property UltimaFila As Integer
            Get
                Return If(Valores.Count = 0, 0, Valores.Keys.Max(Function(p) p.Y))
            End Get
        End Property

        Friend ReadOnly Property UltimaColumna As Integer
            Get
                Return If(Valores.Count = 0, 0, Valores.Keys.Max(Function(p) p.X))
            End Get
        End Property

        Friend Function Texto(fila As Integer, columna As Integer) As String
            Dim valor As Object = Nothing
            Valores.TryGetValue(New Point(columna, fila), valor)
            Return Convert.ToString(valor)
        End Function

        ''' <summary>La zona combinada que contiene la celda, o Nothing.</summary>
        Friend Function Combinada(fila As Integer, columna As Integer) As Range
            For Each r As Range In Combinadas
                If fila >= r.Fila1 AndAlso fila <= r.Fila2 AndAlso columna >= r.Col1 AndAlso columna <= r.Col2 Then Return r
            Next
            Return Nothing
        End Function

        Friend Sub GuardaCsv(ruta As String)
            Dim sep As String = Globalization.CultureInfo.CurrentCulture.TextInfo.ListSeparator
            Dim sb As New Text.StringBuilder
            For f As Integer = 1 To UltimaFila
                Dim campos As New List(Of String)
                For c As Integer = 1 To UltimaColumna
                    Dim t As String = Texto(f, c)
                    If t.Contains(sep) OrElse t.Contains("""") OrElse t.Contains(vbLf) Then t = """" & t.Replace("""", """""") & """"
                    campos.Add(t)
                Next
                sb.Append(String.Join(sep, campos)).Append(vbCrLf)
            Next
            File.WriteAllText(ruta, sb.ToString(), New Text.UTF8Encoding(True))
        End Sub
    End Class

    ''' <summary>Celdas de Fila1,Col1 a Fila2,Col2; una fila o columna 0 quiere decir entera.</summary>
    Public Class Range
        Friend ReadOnly Hoja As Worksheet
        Friend ReadOnly Fila1, Col1, Fila2, Col2 As Integer

        Friend Sub New(hoja As Worksheet, fila1 As Integer, col1 As Integer, fila2 As Integer, col2 As Integer)
            Me.Hoja = hoja
            Me.Fila1 = fila1 : Me.Col1 = col1 : Me.Fila2 = fila2 : Me.Col2 = col2
        End Sub

        Friend Function Filas() As IEnumerable(Of Integer)
            If Fila1 = 0 Then Return Enumerable.Range(1, Hoja.UltimaFila)
            Return Enumerable.Range(Fila1, Fila2 - Fila1 + 1)
        End Function

        Friend Function Columnas() As IEnumerable(Of Integer)
            If Col1 = 0 Then Return Enumerable.Range(1, Hoja.UltimaColumna)
            Return Enumerable.Range(Col1, Col2 - Col1 + 1)
        End Function

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        Public WriteOnly Property HorizontalAlignment As Object
            Set(value As Object)
                For Each f As Integer In Filas()
                    Hoja.Alineacion(f) = CInt(value)
                Next
            End Set
        End Property

        Public WriteOnly Property NumberFormat As Object
            Set(value As Object)
                For Each c As Integer In Columnas()
                    Hoja.Formato(c) = CStr(value)
                Next
            End Set
        End Property

        Public Sub Merge()
            Hoja.Combinadas.Add(Me)
        End Sub

        ''' <summary>El filtro automático solo pone flechas en la pantalla de Excel: ni el CSV ni el PDF lo llevan.</summary>
        Public Sub AutoFilter()
        End Sub

        ''' <summary>Ancho de cada columna: el del texto más largo de las celdas no combinadas.</summary>
        Public Sub AutoFit()
            For Each c As Integer In Columnas()
                Dim ancho As Integer = 0
                For f As Integer = 1 To Hoja.UltimaFila
                    If Hoja.Combinada(f, c) Is Nothing Then
                        ancho = Math.Max(ancho, Hoja.Texto(f, c).Length)
                    End If
                Next
                Hoja.Ancho(c) = ancho + 1
            Next
        End Sub
    End Class

    Public Class Font
        Private ReadOnly Rango As Range

        Friend Sub New(rango As Range)
            Me.Rango = rango
        End Sub

        Public WriteOnly Property Bold As Object
            Set(value As Object)
                For Each f As Integer In Rango.Filas()
                    If CBool(value) Then Rango.Hoja.Negrita.Add(f) Else Rango.Hoja.Negrita.Remove(f)
                Next
            End Set
        End Property
    End Class

    Public Class Interior
        Private ReadOnly Rango As Range

        Friend Sub New(rango As Range)
            Me.Rango = rango
        End Sub

        ''' <summary>Un Color, o un número de color OLE (&amp;HBBGGRR) como los que da Excel.</summary>
        Public WriteOnly Property Color As Object
            Set(value As Object)
                For Each f As Integer In Rango.Filas()
                    Rango.Hoja.Fondo(f) = If(TypeOf value Is Color, CType(value, Color), ColorTranslator.FromOle(CInt(value)))
                Next
            End Set
        End Property
    End Class

    ''' <summary>Ajustes de página (puntos; Orientation 2 = horizontal) que usa el PDF.</summary>
    Public Class PageSetup
        Public Orientation As Integer = 1
        Public Zoom As Object = 100
        Public FitToPagesWide As Object = 1
        Public FitToPagesTall As Object = 1
        Public TopMargin As Double = 54
        Public BottomMargin As Double = 54
        Public LeftMargin As Double = 50.4
        Public RightMargin As Double = 50.4
        Public HeaderMargin As Double = 21.6
        Public FooterMargin As Double = 21.6
        Public CenterHorizontally As Boolean
    End Class

End Namespace
