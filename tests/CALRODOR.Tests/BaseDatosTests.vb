' Pruebas de la capa de datos (modBD) contra la base de datos de demostración.
Public Class BaseDatosTests

    <Fact>
    Public Sub LoginUser_AceptaSoloLaClaveBuenaDeUnUsuarioActivo()
        BD.Conecta()
        ' APIOFF keeps the API out of these login checks, and it is set back to False at the end.
        modMain.APIOFF = True
        ' CloseSesion drops any session left by an earlier test. That way Session.Session being
        ' False after the two refused logins shows they set nothing.
        modBD.CloseSesion()
        Assert.False(modBD.LoginUser("admin@calrodor.test", "mala"))
        ' The right password of an inactive user is refused just like a wrong password.
        Assert.False(modBD.LoginUser("baja@calrodor.test", "baja123"))
        Assert.False(modMain.Session.Session)
        ' last_login of user 1 is read before the good login so the test can check that a
        ' successful login changes it.
        Dim antes As Object = BD.Valor("SELECT last_login FROM users_user WHERE id = 1")
        Assert.True(modBD.LoginUser("admin@calrodor.test", "admin123"))
        Assert.True(modMain.Session.Session)
        Assert.Equal("admin@calrodor.test", modMain.Session.User)
        Assert.NotEqual(antes.ToString, BD.Valor("SELECT last_login FROM users_user WHERE id = 1").ToString)
        modMain.APIOFF = False
    End Sub

    <Fact>
    Public Sub DameDatoYDameTabla_FiltranPorEmpresaSoloLasTablasQueLaTienen()
        BD.Conecta()
        modMain.ModoTrabajo = clsTipos.ModosTrabajo.Almacen
        ' CompruebaCompany reports whether a table has a company column, and only such tables are
        ' filtered by Settings.Company.
        Assert.True(modBD.CompruebaCompany("suppliers_supplier"))
        Assert.False(modBD.CompruebaCompany("warehouse_batchlocation"))
        ' El proveedor 3 es de la empresa 2.
        Assert.Equal("", modBD.DameDato("suppliers_supplier", "id", "id", "3"))
        ' Supplier 3 becomes visible under company "2", and the Finally puts "1" back for the
        ' other tests.
        CALRODOR.My.Settings.Company = "2"
        Try
            Assert.Equal("3", modBD.DameDato("suppliers_supplier", "id", "id", "3"))
            Assert.Equal(1, modBD.DameTabla("suppliers_supplier", "id").Rows.Count)
        Finally
            CALRODOR.My.Settings.Company = "1"
        End Try
        ' warehouse_batchlocation has no company column, so DameDato returns its stock unfiltered,
        ' as text that Val turns into a number.
        Assert.Equal(CDec(BD.Valor("SELECT stock FROM warehouse_batchlocation WHERE id = 1")), CDec(Val(modBD.DameDato("warehouse_batchlocation", "stock", "id", "1"))))
        Assert.True(modBD.DameTabla("suppliers_supplier", "id").Rows.Count > 1)
    End Sub

    <Fact>
    Public Sub NewTransactionID_SigueAlMayorNumeroDeHoy()
        BD.Conecta()
        Dim hoy As String = Now.ToString("yyMMdd")
        ' The new number is one more than the highest suffix among today's references of that
        ' type. With none the result is 1, and after inserting WHT/TI/<yyMMdd>-0007 it is 8.
        Assert.Equal(1, modBD.NewTransactionID(3))
        BD.Valor("INSERT INTO warehouse_transaction (reference, type_of, date, close, company_id, location_id) VALUES ('WHT/TI/" & hoy & "-0007', 3, now(), false, 1, 1)")
        Try
            Assert.Equal(8, modBD.NewTransactionID(3))
            ' Otra empresa numera las suyas.
            CALRODOR.My.Settings.Company = "2"
            Assert.Equal(1, modBD.NewTransactionID(3))
        Finally
            CALRODOR.My.Settings.Company = "1"
            BD.Valor("DELETE FROM warehouse_transaction WHERE reference = 'WHT/TI/" & hoy & "-0007'")
        End Try
    End Sub

    <Fact>
    Public Sub LocationChildren_DaLosDescendientesYLaPropiaUbicacion()
        BD.Conecta()
        ' LocationChildrenDB lists the descendants first and the location itself last, each
        ' followed by a comma, so location 4 gives "5,6,4,".
        Dim hijos As String = modBD.LocationChildrenDB(4)
        Assert.Equal("5,6,4,", hijos)
        ' Both ways of collecting children must yield the same set for location 1, and sorting
        ' both lists ignores their order.
        Assert.Equal(modBD.LocationChildren(1).Split(","c).OrderBy(Function(x) x), modBD.LocationChildrenDB(1).Split(","c).OrderBy(Function(x) x))
    End Sub
End Class
