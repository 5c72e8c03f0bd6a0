' Stand-in for the central service that CALRODOR tells about new customers over a TCP socket
' (modMain: SocketClient on the SocketHost setting, port 9999; modFunc.EnviarSocket;
' frmClientes.FinEdicion). It listens on 127.0.0.1 and answers each request, which ends in ETX (3),
' with a reply ending in ETX:
'   C00        "ON" while the company database (DSN TPC) can be opened, otherwise "OFF".
'   C10pk<id>  copies row <id> of customers_customernewtmp in the shop database (DSN TPV) into
'              customers_customer of the company database: "True", or "False" when the row is
'              missing or the copy fails.
' Use: mono SocketStub.exe [port]  (9999 by default). The DSNs come from ODBCINI like the program's.
Imports System.Data.Odbc
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module SocketStub
    Sub Main(args() As String)
        Dim puerto As Integer = If(args.Length > 0, CInt(args(0)), 9999)
        Dim servidor As New TcpListener(IPAddress.Loopback, puerto)
        servidor.Start()
        Console.WriteLine("SocketStub escuchando en 127.0.0.1:" & puerto)
        Do
            Dim cliente As TcpClient = servidor.AcceptTcpClient()
            Dim hilo As New Threading.Thread(Sub() Atiende(cliente))
            hilo.IsBackground = True
            hilo.Start()
        Loop
    End Sub

    ' One connection carries several requests (WinSockClient keeps it open until frmClientes closes).
    Sub Atiende(cliente As TcpClient)
        Try
            Using cliente
                Dim stm As NetworkStream = cliente.GetStream()
                Dim peticion As New StringBuilder
                Dim b As Integer = stm.ReadByte()
                Do While b >= 0
                    If b = 3 Then
                        Dim respuesta As Byte() = Encoding.ASCII.GetBytes(Responde(peticion.ToString()) & ChrW(3))
                        stm.Write(respuesta, 0, respuesta.Length)
                        peticion.Clear()
                    Else
                        peticion.Append(ChrW(b))
                    End If
                    b = stm.ReadByte()
                Loop
            End Using
        Catch ex As Exception
            Console.WriteLine("Conexión terminada: " & ex.Message)
        End Try
    End Sub

    Function Responde(peticion As String) As String
        Dim respuesta As String = ""
        If peticion = "C00" Then
            Try
                Using con As New OdbcConnection("Dsn=TPC")
                    con.Open()
                End Using
                respuesta = "ON"
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                respuesta = "OFF"
            End Try
        ElseIf peticion.StartsWith("C10pk") Then
            respuesta = CopiaCliente(peticion.Substring(5)).ToString
        End If
        Console.WriteLine(peticion & " -> " & respuesta)
        Return respuesta
    End Function

    Function CopiaCliente(id As String) As Boolean
        Try
            If Not IsNumeric(id) Then Return False
            Dim fila As New DataTable
            Using conL As New OdbcConnection("Dsn=TPV")
                Dim da As New OdbcDataAdapter("SELECT * FROM customers_customernewtmp WHERE id = ?", conL)
                da.SelectCommand.Parameters.AddWithValue("?", CInt(id))
                da.Fill(fila)
            End Using
            If fila.Rows.Count = 0 Then Return False

            Dim campos As New List(Of String)
            For Each col As DataColumn In fila.Columns
                If col.ColumnName <> "id" Then campos.Add(col.ColumnName)
            Next
            Using conR As New OdbcConnection("Dsn=TPC")
                conR.Open()
                Dim sql As String = "INSERT INTO customers_customer (" & String.Join(", ", campos) & ") VALUES (" &
                                    String.Join(", ", campos.Select(Function(c) "?")) & ")"
                Using cmd As New OdbcCommand(sql, conR)
                    For Each c As String In campos
                        cmd.Parameters.AddWithValue("?", fila.Rows(0)(c))
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return True
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Return False
        End Try
    End Function
End Module
