' Apoyo de las pruebas: abre las bases de datos de prueba (DSN TPC y TPV, cargadas por db/setup.sh)
' y deja la configuración de la instalación de demostración.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module BD
    Public Sub Conecta()
        CALRODOR.My.Settings.Company = "1"
        CALRODOR.My.Settings.Warehouse = 1
        CALRODOR.My.Settings.Centre = 1
        If modMain.conR.State <> ConnectionState.Open Then
            modMain.conR.ConnectionString = "Dsn=TPC"
            modMain.conR.Open()
        End If
        If modMain.conL.State <> ConnectionState.Open Then
            modMain.conL.ConnectionString = "Dsn=TPV"
            modMain.conL.Open()
        End If
    End Sub

    Public Function Valor(sql As String, Optional con As Odbc.OdbcConnection = Nothing) As Object
        Conecta()
        Using c As New Odbc.OdbcCommand(sql, If(con, modMain.conR))
            Return c.ExecuteScalar()
        End Using
    End Function
End Module
