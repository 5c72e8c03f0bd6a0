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

    ''' <summary>
    ''' Mientras dura accion, pasa por atiende cada ventana que se ve y cierra los avisos (MsgBox),
    ''' que cuenta. Mono no vuelve a lanzar un temporizador mientras su Tick sigue en marcha: atiende
    ''' corre fuera del Tick (BeginInvoke), y los avisos tienen el suyo, para los diálogos que abra.
    ''' </summary>
    Public Function Atendiendo(accion As Action, Optional atiende As Action(Of Form) = Nothing) As Integer
        Dim avisos As Integer = 0
        Dim ventanas = Function() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToArray
        Using tmr As New Timer With {.Interval = 100}, tmrAvisos As New Timer With {.Interval = 100}
            AddHandler tmrAvisos.Tick, Sub()
                                           For Each f As Form In ventanas().Where(Function(v) v.GetType.Name = "MessageBoxForm")
                                               avisos += 1
                                               f.Close()
                                           Next
                                       End Sub
            Dim enCurso As New HashSet(Of Form)
            AddHandler tmr.Tick, Sub()
                                     For Each f As Form In ventanas().Where(Function(v) v.GetType.Name <> "MessageBoxForm")
                                         If atiende Is Nothing OrElse Not enCurso.Add(f) Then Continue For
                                         f.BeginInvoke(New MethodInvoker(Sub()
                                                                             Try
                                                                                 If f.Visible Then atiende(f)
                                                                             Finally
                                                                                 enCurso.Remove(f)
                                                                             End Try
                                                                         End Sub))
                                     Next
                                 End Sub
            tmr.Start()
            tmrAvisos.Start()
            accion()
        End Using
        Return avisos
    End Function

    ''' <summary>frmMain mostrado, como tras el arranque (su inicio de sesión se cierra solo).</summary>
    Public Function Principal() As frmMain
        Dim frm As frmMain = CALRODOR.My.MyProject.Forms.frmMain
        Atendiendo(Sub()
                       frm.Show()
                       Application.DoEvents()
                   End Sub, Sub(f) If TypeOf f Is frmLogin Then f.Close())
        Return frm
    End Function
End Module
