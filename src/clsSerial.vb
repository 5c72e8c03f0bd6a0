Option Compare Text

Imports System.IO.Ports


Public Class clsSerial
    Public WithEvents PISTOLA As New SerialPort
    Public Shared is_open As Boolean = False
    Public Event ConexionTerminada()
    Public Event DatosRecibidos(ByVal datos As String)

    Private Shared ReadOnly _Sync As New Object
    Private Shared _Instance As clsSerial = Nothing
    Public Shared ReadOnly Property instance() As clsSerial
        Get
            If _Instance Is Nothing Then
                SyncLock _Sync
                    If _Instance Is Nothing Then
                        _Instance = New clsSerial
                    End If
                End SyncLock
            End If
            Return _Instance
        End Get
    End Property

    Public Sub Run()

        Dim ok_port As Boolean = False
        Try

            'Recorrer puertos para saber si existe el que queremos abrir
            For Each dev As String In SerialPort.GetPortNames
                ' Option Compare Text makes this match case-insensitive, so "com3" finds "COM3".
                If dev = My.Settings.Scanner Then ok_port = True

            Next

            ' A missing port returns silently and leaves is_open unchanged.
            If Not ok_port Then
                Exit Sub
            End If


            'Configuración del puerto
            PISTOLA.PortName = My.Settings.Scanner
            PISTOLA.BaudRate = 115200
            PISTOLA.Open()

            is_open = True
        Catch ex As Exception

            PISTOLA.Close()

        End Try
    End Sub

    ''' <summary>
    ''' SerialPort raises this on a worker thread, so DatosRecibidos handlers must marshal to the UI
    ''' thread themselves.
    ''' </summary>
    Private Sub PISTOLA_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles PISTOLA.DataReceived

        Dim strDatos As String


        Try


            strDatos = PISTOLA.ReadExisting.Trim

            'Disparar evento. Se envía a la función CleanInput.
            RaiseEvent DatosRecibidos(CleanInput(strDatos))

        Catch ex As Exception
            ' Any read failure closes the port and tells listeners the connection ended.
            PISTOLA.Close()
            is_open = False
            RaiseEvent ConexionTerminada()
        End Try

    End Sub
    Private Sub PISTOLA_ErrorReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialErrorReceivedEventArgs) Handles PISTOLA.ErrorReceived

        PISTOLA.Close()
        is_open = False
        RaiseEvent ConexionTerminada()

    End Sub

    'Función de filtrado de teclas'
    '
    Private Function CleanInput(ByVal strIn As String) As String

        Try
            'Convertir la cadena en un arreglo'
            Dim listOfChar() As Char = strIn.ToCharArray
            'Cadena de tipo char sin códigos de control'
            Dim newString As String = ""

            'Recorrer el array
            For Each c As Char In listOfChar
                'Si el carácter ASCII no está en los valores de códigos de control
                'agrégalo a la nueva cadena
                Select Case Asc(c)
                    ' Only codes 28 to 31 are dropped; other control characters, such as tab or
                    ' codes below 28, pass through. Example: "AB" + Chr(29) + "12" becomes "AB12".
                    Case 28 To 31
                    Case Else
                        newString += c.ToString
                End Select
            Next

            'Retornar cadena'
            Return newString
        Catch ex As TimeoutException
            Return String.Empty
        End Try

    End Function

End Class
