' Pruebas de las piezas del arranque: recursos, mensajes de la barra de estado y los métodos de apoyo.
Public Class ArranqueTests

    <Fact>
    Public Sub Traduce_LeeLosRecursosDelIdiomaElegido()
        ' Setting rm to Nothing before each language change makes the next Traduce call load
        ' resources for the language just set, instead of reusing those loaded for the previous
        ' one.
        modMain.rm = Nothing
        CALRODOR.My.Settings.language = "en"
        Dim en As String = modMain.Traduce("cancelar")
        modMain.rm = Nothing
        CALRODOR.My.Settings.language = "es"
        Assert.Equal("Cancelar", modMain.Traduce("cancelar"))
        Assert.Equal("Cancel", en)
        ' A key with no resource entry is returned unchanged.
        Assert.Equal("clave_que_no_existe", modMain.Traduce("clave_que_no_existe"))
    End Sub

    <Fact>
    Public Sub TraduceCountry_DaElNombreDelPaisPorSuCodigo()
        ' rmCountry gets the same reset, and country keys are three-letter codes such as "DEU".
        modMain.rmCountry = Nothing
        CALRODOR.My.Settings.language = "en"
        Dim en As String = modMain.TraduceCountry("DEU")
        modMain.rmCountry = Nothing
        CALRODOR.My.Settings.language = "es"
        Assert.Equal("Alemania", modMain.TraduceCountry("DEU"))
        Assert.Equal("Germany", en)
    End Sub

    <Fact>
    Public Sub Msj_SeBorraCuandoElTemporizadorLlegaAlMaximo()
        Dim frmMain As frmMain = CALRODOR.My.MyProject.Forms.frmMain
        ' Msj puts the text on the status bar at once, and the form's tmrMsj is expected to clear
        ' it and then switch itself off.
        modFunc.Msj("aviso", True, 1)
        Assert.Equal("aviso", frmMain.Msjs.Text)
        Dim fin As Date = Now.AddSeconds(5)
        ' DoEvents lets the WinForms timer tick, Sleep keeps the loop from spinning, and the
        ' 5-second deadline stops a broken timer from hanging the test.
        While frmMain.Msjs.Text <> "" And Now < fin
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Assert.Equal("", frmMain.Msjs.Text)
        Assert.False(frmMain.tmrMsj.Enabled)
    End Sub

    <Fact>
    Public Sub MetodosExtendidos_SeLlamanComoLosUsanSusLlamadores()
        Dim dgv As New DataGridView
        ' DoubleBuffered is called as an extension method on the grid, and the call is also
        ' expected to set the LightSlateGray selection colour.
        dgv.DoubleBuffered(True)
        Assert.Equal(Drawing.Color.LightSlateGray, dgv.RowsDefaultCellStyle.SelectionBackColor)
        Dim frm As New Form
        ' With its default arguments FadingForm leaves opacity at 0.5, while with 50 and 100 it
        ' ends at 1.0; both are compared to two decimals.
        ExtendedMethods.FadingForm(frm)
        Assert.Equal(0.5, frm.Opacity, 2)
        ExtendedMethods.FadingForm(frm, 50, 100)
        Assert.Equal(1.0, frm.Opacity, 2)
    End Sub

    <Fact>
    Public Sub PreparaBotones_CadaModoDaLasTeclasASusEntradas()
        Dim frmMain As frmMain = CALRODOR.My.MyProject.Forms.frmMain
        Try
            ' TPV mode gives F2 and F3 to the TPV and customer items and none to the warehouse
            ' items, and Almacen swaps them.
            modMain.ModoTrabajo = clsTipos.ModosTrabajo.TPV
            frmMain.PreparaBotones()
            Assert.Equal({Keys.F2, Keys.F3, Keys.None, Keys.None}, {frmMain.TPVToolStripMenuItem1.ShortcutKeys, frmMain.ClientesToolStripMenuItem1.ShortcutKeys, frmMain.EntradaAlmacénToolStripMenuItem.ShortcutKeys, frmMain.SalidaAlmacénToolStripMenuItem.ShortcutKeys})
            modMain.ModoTrabajo = clsTipos.ModosTrabajo.Almacen
            frmMain.PreparaBotones()
            Assert.Equal({Keys.None, Keys.None, Keys.F2, Keys.F3}, {frmMain.TPVToolStripMenuItem1.ShortcutKeys, frmMain.ClientesToolStripMenuItem1.ShortcutKeys, frmMain.EntradaAlmacénToolStripMenuItem.ShortcutKeys, frmMain.SalidaAlmacénToolStripMenuItem.ShortcutKeys})
        Finally
            ' The Finally restores warehouse mode so later tests that assume it still see it even
            ' if an assertion fails.
            modMain.ModoTrabajo = clsTipos.ModosTrabajo.Almacen
        End Try
    End Sub

    <Fact>
    Public Sub Hash_EsPbkdf2EnBase64()
        ' PBKDF2-HMAC-SHA1("secreto", "salsalsal", 1000), 20 bytes, calculado aparte
        Assert.Equal("l1u1/B9QlTTh2cQ2JYDT2B3OAPM=", modHash.Hash("secreto", "salsalsal", 1000))
    End Sub
End Class
