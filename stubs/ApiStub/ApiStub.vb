' Stand-in for two servers CALRODOR talks to that can't be had here:
'  - the company's REST API (My.Settings.uriAPI; LoginAPI, GETAPI, POSTAPI, POSTAPIFILE and
'    DownloadFile in modFunc.vb): login with Basic auth, customer (sales) and supplier (purchases)
'    delivery notes built from closed warehouse transactions, and their PDFs;
'  - the update server (My.Settings.uriUpdates; CheckUpdates in modMain.vb): updates.txt and the
'    setup_<version>.exe files.
' A console program on HttpListener bound to 127.0.0.1. Every answer is computed from the company
' database (ODBC DSN TPC, as the program) and the stand-in's own delivery-note tables
' (deliverynote.sql, applied on every connection it opens).
'
' Use: mono ApiStub.exe [port] [version | path of CALRODOR.exe] [folder of setup files]
'   http://127.0.0.1:<port>/api/      the REST API (uriAPI)
'   http://127.0.0.1:<port>/updates   updates.txt holds the version given (the version of the
'                                     assembly when a path is given); other names are files of
'                                     the folder (default ./updates)
'   http://127.0.0.1:<port>/files/    the stored PDF of a note (the "file" of get/pdf, no auth)
Imports System.Data.Odbc
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' Answers HTTP requests one at a time on a loopback HttpListener. Main passes each request to
''' Atiende, which sets the status and content type through its ByRef arguments and returns the
''' body; any exception becomes a 500 carrying its message. Update requests are served from the
''' version string and the setup folder without using the database, while every other request opens
''' an ODBC connection and runs deliverynote.sql first. Login fills the in-memory token table that
''' the remaining API routes check. PDF requests pass each note through TextoAlbaran, Paginar (52
''' lines a page) and EscribePdf, store that note's PDF, then return all the pages joined.
''' </summary>
Module ApiStub
    Dim version As String = ""
    Dim carpeta As String = "updates"
    ' Tokens given by login/ (token -> user email); they last as long as the stand-in runs.
    ReadOnly tokens As New Dictionary(Of String, String)

    Sub Main(args As String())
        Dim puerto As String = If(args.Length > 0, args(0), "8800")
        If args.Length > 1 Then version = args(1)
        If File.Exists(version) Then version = Reflection.AssemblyName.GetAssemblyName(version).Version.ToString
        If args.Length > 2 Then carpeta = args(2)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & puerto & "/")
        listener.Start()
        Console.WriteLine("ApiStub en http://127.0.0.1:" & puerto & "/ (versión " & version & ")")
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Dim estado As Integer = 200
            Dim tipo As String = "application/json"
            Dim cuerpo As Byte()
            Try
                cuerpo = Atiende(ctx, estado, tipo)
            Catch ex As Exception
                estado = 500
                cuerpo = Json(New With {.results = ex.Message})
            End Try
            Console.WriteLine(ctx.Request.HttpMethod & " " & ctx.Request.Url.AbsolutePath & " " & estado)
            Try
                ctx.Response.StatusCode = estado
                ctx.Response.ContentType = tipo
                ctx.Response.ContentLength64 = cuerpo.Length
                ctx.Response.OutputStream.Write(cuerpo, 0, cuerpo.Length)
                ctx.Response.Close()
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        Loop
    End Sub

    Function Json(o As Object) As Byte()
        Return Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(o))
    End Function

    Function Atiende(ctx As HttpListenerContext, ByRef estado As Integer, ByRef tipo As String) As Byte()
        Dim ruta As String = ctx.Request.Url.AbsolutePath
        Dim m As Match
        ' Update server.
        If ruta = "/updates/updates.txt" Then
            tipo = "text/plain"
            Return Encoding.UTF8.GetBytes(version)
        End If
        m = Regex.Match(ruta, "^/updates/([^/]+)$")
        If m.Success Then
            Dim fichero As String = Path.Combine(carpeta, m.Groups(1).Value)
            If Not File.Exists(fichero) Then estado = 404 : Return Json(New With {.detail = "No encontrado."})
            tipo = "application/octet-stream"
            Return File.ReadAllBytes(fichero)
        End If

        Using con As New OdbcConnection("Dsn=TPC")
            con.Open()
            Using c As New OdbcCommand(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "deliverynote.sql")), con)
                c.ExecuteNonQuery()
            End Using

            ' Stored PDF of a note, the URL given as "file" by get/pdf/.
            m = Regex.Match(ruta, "^/files/(sales|purchases)/(\d+)\.pdf$")
            If m.Success Then
                Dim pdf As Object = Valor(con, "SELECT pdf FROM api_deliverynote WHERE kind = ? AND id = ?", m.Groups(1).Value, CInt(m.Groups(2).Value))
                If pdf Is Nothing OrElse IsDBNull(pdf) Then estado = 404 : Return Json(New With {.detail = "No encontrado."})
                tipo = "application/pdf"
                Return pdf
            End If

            If ruta = "/api/login/" Then Return Login(ctx, con, estado)

            ' Every other call of the API needs a token given by login/.
            Dim auth As String = If(ctx.Request.Headers("Authorization"), "")
            If Not auth.StartsWith("Token ") OrElse Not tokens.ContainsKey(auth.Substring(6).Trim) Then
                estado = 401
                Return Json(New With {.detail = "Token no válido."})
            End If

            m = Regex.Match(ruta, "^/api/(sales|purchases)/deliverynote/(?:generate/(transaction|pdf)/|(\d+)/get/pdf/)$")
            If Not m.Success Then estado = 404 : Return Json(New With {.detail = "No encontrado."})
            Dim kind As String = m.Groups(1).Value
            If m.Groups(3).Success Then
                ' The note's stored PDF, or file null when none was generated yet.
                Dim pdf As Object = Valor(con, "SELECT pdf IS NOT NULL FROM api_deliverynote WHERE kind = ? AND id = ?", kind, CInt(m.Groups(3).Value))
                If pdf Is Nothing Then estado = 404 : Return Json(New With {.results = "El albarán no existe.", .file = CType(Nothing, String)})
                Dim url As String = Nothing
                If CBool(pdf) Then url = ctx.Request.Url.GetLeftPart(UriPartial.Authority) & "/files/" & kind & "/" & m.Groups(3).Value & ".pdf"
                Return Json(New With {.results = "OK", .file = url})
            End If

            Dim datos As JObject
            Using r As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
                datos = JObject.Parse(r.ReadToEnd)
            End Using
            Dim company As Integer = datos("company_id").Value(Of Integer)()
            If m.Groups(2).Value = "transaction" Then
                Return GeneraAlbaranes(con, kind, company, datos("transactions_ids").ToObject(Of List(Of Integer))(), estado)
            End If

            ' generate/pdf/: one PDF of the notes asked for; each note keeps its own.
            Dim ids As List(Of Integer) = datos("delivery_notes_pk").ToObject(Of List(Of Integer))()
            Dim paginas As New List(Of List(Of String))
            For Each id In ids
                Dim lineas As List(Of String) = TextoAlbaran(con, kind, company, id)
                If lineas Is Nothing Then estado = 404 : Return Json(New With {.results = "El albarán " & id & " no existe."})
                Dim propias As List(Of List(Of String)) = Paginar(lineas)
                Using c As New OdbcCommand("UPDATE api_deliverynote SET pdf = ? WHERE id = ?", con)
                    c.Parameters.Add("pdf", OdbcType.VarBinary).Value = EscribePdf(propias)
                    c.Parameters.AddWithValue("id", id)
                    c.ExecuteNonQuery()
                End Using
                paginas.AddRange(propias)
            Next
            tipo = "application/pdf"
            Return EscribePdf(paginas)
        End Using
    End Function

    Function Valor(con As OdbcConnection, sql As String, ParamArray parametros As Object()) As Object
        Using c As New OdbcCommand(sql, con)
            For Each p In parametros
                c.Parameters.AddWithValue("p" & c.Parameters.Count, p)
            Next
            Return c.ExecuteScalar()
        End Using
    End Function

    Function Tabla(con As OdbcConnection, sql As String, ParamArray parametros As Object()) As DataTable
        Dim dt As New DataTable
        Using c As New OdbcCommand(sql, con)
            For Each p In parametros
                c.Parameters.AddWithValue("p" & c.Parameters.Count, p)
            Next
            Using a As New OdbcDataAdapter(c)
                a.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    ' GET login/ with Basic auth: the user of users_user as LoginUser checks it (active, password
    ' algorithm$iterations$salt$base64 of PBKDF2-HMAC-SHA1, 20 bytes).
    Function Login(ctx As HttpListenerContext, con As OdbcConnection, ByRef estado As Integer) As Byte()
        Dim auth As String = If(ctx.Request.Headers("Authorization"), "")
        Dim usuario As String = "", pass As String = ""
        If auth.StartsWith("Basic ") Then
            Dim par As String = Encoding.UTF8.GetString(Convert.FromBase64String(auth.Substring(6).Trim))
            Dim i As Integer = par.IndexOf(":"c)
            If i >= 0 Then usuario = par.Substring(0, i) : pass = par.Substring(i + 1)
        End If
        Dim dt As DataTable = Tabla(con, "SELECT password, is_active FROM users_user WHERE email = ?", usuario)
        If dt.Rows.Count = 1 AndAlso CBool(dt.Rows(0)("is_active")) Then
            Dim partes As String() = dt.Rows(0)("password").ToString.Split("$"c)
            If partes.Length = 4 Then
                Dim hash As String = Convert.ToBase64String(New Rfc2898DeriveBytes(pass, Encoding.UTF8.GetBytes(partes(2)), CInt(partes(1))).GetBytes(20))
                If String.Equals(hash, partes(3), StringComparison.OrdinalIgnoreCase) Then
                    Dim token As String = (Guid.NewGuid.ToString("N") & Guid.NewGuid.ToString("N")).Substring(0, 40)
                    tokens(token) = usuario
                    Return Json(New With {.user = usuario, .token = token})
                End If
            End If
        End If
        estado = 401
        Return Json(New With {.detail = "Credenciales no válidas."})
    End Function

    ' generate/transaction/: a note for each closed transaction of the company, its lines the
    ' warehouse_trace rows that leave to or come from the partner's location (customers, type 3,
    ' for sales; suppliers, type 2, for purchases). A transaction that already has one keeps it.
    Function GeneraAlbaranes(con As OdbcConnection, kind As String, company As Integer, transacciones As List(Of Integer), ByRef estado As Integer) As Byte()
        Dim columna As String = If(kind = "sales", "sale_delivery_note_id", "purchase_delivery_note_id")
        Dim tipoUbicacion As Integer = If(kind = "sales", 3, 2)
        Dim pks As New List(Of Integer)
        For Each t In transacciones
            Dim dt As DataTable = Tabla(con, "SELECT close, customer_id, supplier_id, " & columna & " FROM warehouse_transaction WHERE id = ? AND company_id = ?", t, company)
            If dt.Rows.Count = 0 OrElse Not CBool(dt.Rows(0)("close")) Then
                estado = 400
                Return Json(New With {.results = "La transacción " & t & " no existe o no está cerrada.", .delivery_note_pk = pks})
            End If
            If Not IsDBNull(dt.Rows(0)(columna)) Then pks.Add(dt.Rows(0)(columna)) : Continue For
            Dim id As Integer = Valor(con, "INSERT INTO api_deliverynote (kind, company_id, transaction_id, customer_id, supplier_id) VALUES (?, ?, ?, ?, ?) RETURNING id",
                                      kind, company, t, dt.Rows(0)("customer_id"), dt.Rows(0)("supplier_id"))
            Valor(con, "INSERT INTO api_deliverynoteline (delivery_note_id, product_id, batch_id, stock, units) " &
                       "SELECT ?, B.product_id, T.batch_id, SUM(T.stock), SUM(T.units) FROM warehouse_trace T JOIN warehouse_batch B ON B.id = T.batch_id " &
                       "WHERE T.transaction_id = ? AND (T.source_id IN (SELECT id FROM warehouse_location WHERE type_of = ?) " &
                       "OR T.destination_id IN (SELECT id FROM warehouse_location WHERE type_of = ?)) GROUP BY B.product_id, T.batch_id ORDER BY T.batch_id",
                  id, t, tipoUbicacion, tipoUbicacion)
            Valor(con, "UPDATE warehouse_transaction SET " & columna & " = ? WHERE id = ?", id, t)
            pks.Add(id)
        Next
        Return Json({New With {.results = pks.Count & " albarán(es)", .delivery_note_pk = pks}})
    End Function

    ' The text of a note: company, partner and lines (product, batch, quantity); Nothing when the
    ' note is not one of this kind and company.
    Function TextoAlbaran(con As OdbcConnection, kind As String, company As Integer, id As Integer) As List(Of String)
        Dim socio As String = If(kind = "sales",
            "(SELECT COALESCE(NULLIF(corporate_name, ''), concat_ws(' ', name, first_surname, second_surname)) || COALESCE('  NIF ' || tax_identification_number, '') FROM customers_customer WHERE id = N.customer_id)",
            "(SELECT corporate_name || COALESCE('  NIF ' || tax_identification_number, '') FROM suppliers_supplier WHERE id = N.supplier_id)")
        Dim dt As DataTable = Tabla(con, "SELECT N.id, to_char(N.date, 'DD/MM/YYYY HH24:MI') AS fecha, T.reference, " & socio & " AS socio, " &
            "E.corporate_name || COALESCE('  NIF ' || E.tax_identification_number, '') AS empresa, " &
            "concat_ws(' ', E.street_name, E.street_number_start, '-', E.zip_name, E.city_name) AS direccion " &
            "FROM api_deliverynote N JOIN company_company E ON E.id = N.company_id LEFT JOIN warehouse_transaction T ON T.id = N.transaction_id " &
            "WHERE N.id = ? AND N.kind = ? AND N.company_id = ?", id, kind, company)
        If dt.Rows.Count = 0 Then Return Nothing
        Dim r As DataRow = dt.Rows(0)
        Dim lineas As New List(Of String) From {
            If(kind = "sales", "ALBARÁN DE CLIENTE", "ALBARÁN DE PROVEEDOR") & " Nº " & id & "    Fecha: " & r("fecha").ToString,
            "Transacción: " & r("reference").ToString, "",
            r("empresa").ToString, r("direccion").ToString, "",
            If(kind = "sales", "Cliente: ", "Proveedor: ") & r("socio").ToString, "",
            "Producto".PadRight(40) & "Lote".PadRight(20) & "Cantidad".PadLeft(12) & "Unidades".PadLeft(12),
            New String("-"c, 84)}
        For Each l As DataRow In Tabla(con, "SELECT P.name, B.batch, L.stock, L.units FROM api_deliverynoteline L JOIN products_product P ON P.id = L.product_id " &
                                            "LEFT JOIN warehouse_batch B ON B.id = L.batch_id WHERE L.delivery_note_id = ? ORDER BY L.id", id).Rows
            Dim producto As String = l("name").ToString
            lineas.Add(If(producto.Length > 39, producto.Substring(0, 39), producto).PadRight(40) & l("batch").ToString.PadRight(20) &
                       CDec(l("stock")).ToString("N3").PadLeft(12) & CDec(l("units")).ToString("N3").PadLeft(12))
        Next
        Return lineas
    End Function

    Function Paginar(lineas As List(Of String)) As List(Of List(Of String))
        Dim paginas As New List(Of List(Of String))
        For i = 0 To lineas.Count - 1 Step 52
            paginas.Add(lineas.GetRange(i, Math.Min(52, lineas.Count - i)))
        Next
        Return paginas
    End Function

    ' A minimal PDF 1.4: one page (A4, Courier 10) per list of text lines.
    Function EscribePdf(paginas As List(Of List(Of String))) As Byte()
        Dim enc As Encoding = Encoding.GetEncoding(1252)
        Dim ms As New MemoryStream
        Dim offsets As New List(Of Long)
        Dim escribe = Sub(s As String)
                          Dim b As Byte() = enc.GetBytes(s)
                          ms.Write(b, 0, b.Length)
                      End Sub
        Dim objeto = Sub(s As String)
                         offsets.Add(ms.Position)
                         escribe(offsets.Count & " 0 obj" & vbLf & s & vbLf & "endobj" & vbLf)
                     End Sub
        escribe("%PDF-1.4" & vbLf)
        Dim kids As New List(Of String)
        For i = 0 To paginas.Count - 1
            kids.Add(4 + 2 * i & " 0 R")
        Next
        objeto("<< /Type /Catalog /Pages 2 0 R >>")
        objeto("<< /Type /Pages /Kids [" & String.Join(" ", kids) & "] /Count " & paginas.Count & " >>")
        objeto("<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>")
        For i = 0 To paginas.Count - 1
            Dim sb As New StringBuilder("BT /F1 9 Tf 12 TL 40 800 Td")
            For Each linea In paginas(i)
                sb.Append(" (" & linea.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") Tj T*")
            Next
            sb.Append(" ET")
            objeto("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " & 5 + 2 * i & " 0 R >>")
            objeto("<< /Length " & enc.GetByteCount(sb.ToString) & " >>" & vbLf & "stream" & vbLf & sb.ToString & vbLf & "endstream")
        Next
        Dim xref As Long = ms.Position
        escribe("xref" & vbLf & "0 " & offsets.Count + 1 & vbLf & "0000000000 65535 f " & vbLf)
        For Each o In offsets
            escribe(o.ToString("0000000000") & " 00000 n " & vbLf)
        Next
        escribe("trailer" & vbLf & "<< /Size " & offsets.Count + 1 & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
        Return ms.ToArray
    End Function
End Module
