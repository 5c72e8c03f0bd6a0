' Sends and receives ASCII text over one TCP connection, shared through a lazily created
' singleton. Callers set the host and port, call Conectar, then use EnviarDatos and LeerSocket on
' the stream obtained at connect time, and call Cerrar to close the client. The connected flag
' becomes true only after a successful connect. It is cleared by Cerrar, a failed connect or a
' failed send. LeerSocket reads byte by byte up to a terminator and raises ConexionTerminada when
' a read fails, including when the host closes the connection.
Option Compare Text

Public Class WinSockClient
    Private tcpClnt As Net.Sockets.TcpClient
    Private tcpThd As Threading.Thread
    Private Stm As IO.Stream
    Private m_IPDelHost As String
    Private m_PuertoDelHost As String
    Private _connected As Boolean = False
    Public Event ConexionTerminada()
    Public Event DatosRecibidos(ByVal datos As String)
    Private Shared _Instance As WinSockClient = Nothing
    Private Shared ReadOnly _Sync As Object = New Object
    Public Shared ReadOnly Property Instance() As WinSockClient
        Get
            ' The outer check avoids the lock once the instance exists; the inner check stops two
            ' threads that both saw Nothing from each creating one.
            If _Instance Is Nothing Then
                SyncLock _Sync
                    If _Instance Is Nothing Then
                        _Instance = New WinSockClient
                    End If
                End SyncLock
            End If

            Return _Instance
        End Get
    End Property

    Public ReadOnly Property connected() As Boolean
        Get
            Return _connected
        End Get
    End Property

    Public Property IPDelHost() As String
        Get
            Return Me.m_IPDelHost
        End Get

        Set(ByVal value As String)
            Me.m_IPDelHost = value
        End Set
    End Property
    Public Property PuertoDelHost() As String
        Get
            Return Me.m_PuertoDelHost
        End Get

        Set(ByVal value As String)
            Me.m_PuertoDelHost = value
        End Set
    End Property


    ''' <summary>
    ''' Does nothing if already connected. A non-numeric port makes CInt fail inside the Try, so any
    ''' failure is swallowed and callers must check connected.
    ''' </summary>
    Public Sub Conectar()
        If Not _connected Then
            Try
                tcpClnt = New Net.Sockets.TcpClient
                tcpClnt.Connect(IPDelHost, CInt(PuertoDelHost))
                Stm = tcpClnt.GetStream
                _connected = True
            Catch ex As Exception
                If tcpClnt IsNot Nothing Then tcpClnt.Close()
                _connected = False
            End Try

        End If

    End Sub


    Public Sub Cerrar()
        Try
            If tcpClnt IsNot Nothing Then tcpClnt.Close()
            _connected = False
        Catch ex As Exception
            tcpClnt.Close()
            _connected = False
        End Try

    End Sub

    Public Sub EnviarDatos(ByVal Datos As String)
        Try
            Dim arrDatosAEnviar As Byte() = System.Text.Encoding.ASCII.GetBytes(Datos)
            ' Before a successful connect there is no stream, so the data is silently dropped.
            If Stm IsNot Nothing Then
                Stm.Write(arrDatosAEnviar, 0, arrDatosAEnviar.Length)
            End If
        Catch ex As Exception
            ' A failed write clears the flag but raises no event.
            _connected = False
        End Try

    End Sub

    Public Function LeerSocket() As [String]
        Dim m_lista As String = ""
        Try
            ' A one-byte buffer means no byte past the terminator is consumed, so the next reply
            ' stays in the stream.
            Dim data As Byte() = New Byte(0) {}
            Do
                ' Read returns 0 when the remote side has closed; throwing sends control to the
                ' Catch, which raises the event.
                If Stm.Read(data, 0, data.Length) = 0 Then
                    Throw New IO.IOException("La conexión fue cerrada por el host")
                End If
                ' A reply ends at ACK, ETX or NAK ("!"); the terminator is dropped, so "OK!"
                ' returns "OK".
                If System.Text.Encoding.ASCII.GetString(data).ToCharArray().First <> ChrW(ACK) And System.Text.Encoding.ASCII.GetString(data).ToCharArray().First <> ChrW(NAK) And System.Text.Encoding.ASCII.GetString(data).ToCharArray().First <> ChrW(ETX) Then
                    m_lista += System.Text.Encoding.ASCII.GetString(data).ToCharArray().First
                End If

            Loop While System.Text.Encoding.ASCII.GetString(data).ToCharArray().First <> ChrW(ACK) And System.Text.Encoding.ASCII.GetString(data).ToCharArray().First <> ChrW(NAK) And System.Text.Encoding.ASCII.GetString(data).ToCharArray().First <> ChrW(ETX)
            Return m_lista

        Catch ex As Exception
            RaiseEvent ConexionTerminada()
            ' An empty result can also be a genuine empty reply, so only the event tells the two
            ' apart.
            Return ""
        End Try

    End Function


End Class
