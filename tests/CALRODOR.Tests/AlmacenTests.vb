' Pruebas de la consulta de stock y de las peticiones de traspaso entre almacenes.
Public Class AlmacenTests

    ''' <summary>
    ''' Opens the stock query in warehouse mode and checks three things: the grid's stock per
    ''' product, that the selected node's label survives expanding another branch, and the requested
    ''' quantity shown at another warehouse's root.
    ''' </summary>
    <Fact>
    Public Sub Consulta_MuestraElStockDelAlmacenPorProducto()
        BD.Conecta()
        modMain.ModoTrabajo = clsTipos.ModosTrabajo.Almacen
        Dim frm As New frmAlmacen
        frm.Show()
        ' Pumps the message loop until the grid has rows or 10 seconds pass. On timeout the
        ' dictionary below is empty, so the later lookups by code throw.
        Dim fin As Date = Now.AddSeconds(10)
        While frm.dgvStock.Rows.Count = 0 And Now < fin
            Application.DoEvents()
        End While
        ' Keyed by barcode, so a duplicate code in the grid makes ToDictionary throw. It is
        ' captured now, while the grid still shows the first load.
        Dim filas = frm.dgvStock.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(r) CStr(r.Cells("code").Value), Function(r) CDec(r.Cells("stock").Value))
        ' Desplegar otra rama no cambia la ubicación elegida (Recepción), ni su rótulo ni su rejilla.
        frm.tv.SelectedNode = frm.tv.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Tag = "2")
        frm.tv.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Tag = "4").Expand()
        Assert.Equal(modBD.NameWareHouseComplete(2), frm.lblNodoSel.Text)
        ' En la raíz de otro almacén, lo solicitado es solo de esta empresa.
        Dim otra As Integer = BD.Valor("INSERT INTO warehouse_requesttransfer (company_id, product_id, location_origin_id, location_destination_id, quantity, quantity_pending) VALUES (2, 101, 20, 1, 7, 7) RETURNING id")
        ' Selecting the root node tagged "20" reloads the grid for that warehouse before the value
        ' is read.
        frm.tv.SelectedNode = frm.tv.Nodes.Cast(Of TreeNode).First(Function(n) n.Tag = "20")
        Dim solicitado As Object = frm.dgvStock.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("code").Value) = "8412345000010").Cells("request_stock").Value
        ' The extra row is deleted before any assertion runs, so a failed check does not leave it
        ' in the table.
        BD.Valor("DELETE FROM warehouse_requesttransfer WHERE id = " & otra)
        frm.Close()
        ' Both sides are compared as Object. When no company 1 row matches, the SQL sum is DBNull,
        ' and the grid cell must hold DBNull too.
        Assert.Equal(BD.Valor("SELECT sum(quantity_pending) FROM warehouse_requesttransfer WHERE company_id = 1 AND product_id = 101 AND location_origin_id = 20 AND location_destination_id = 1"), solicitado)
        ' Otras pruebas mueven stock: lo esperado es la suma de las ubicaciones del almacén 1.
        Dim suma As String = "WITH RECURSIVE L AS (SELECT id FROM warehouse_location WHERE id = 1 UNION ALL SELECT W.id FROM warehouse_location W JOIN L ON W.father_id = L.id) " &
            "SELECT sum(BL.stock) FROM warehouse_batchlocation BL JOIN warehouse_batch B ON B.id = BL.batch_id WHERE BL.location_id IN (SELECT id FROM L) AND B.product_id = "
        Assert.Equal(CDec(BD.Valor(suma & "101")), filas("8412345000010"))
        Assert.Equal(CDec(BD.Valor(suma & "104")), filas("8412345000041"))
    End Sub

    <Fact>
    Public Sub PeticionDeTraspaso_SeGuardaConDecimalesYSeBorra()
        BD.Conecta()
        ' The pending count is taken first, so the test checks a change of one and not an absolute
        ' number.
        Dim pendientes As Integer = modBD.NumRequestReceivedPending(20)
        modBD.InsertRequestTransfer(2.5, 20, 1, 104, "café", 16)
        ' The new row is found as max(id), which assumes no other insert happens meanwhile.
        Dim id As Integer = BD.Valor("SELECT max(id) FROM warehouse_requesttransfer")
        Assert.Equal(2.5D, CDec(BD.Valor("SELECT quantity FROM warehouse_requesttransfer WHERE id = " & id)))
        Assert.Equal(pendientes + 1, modBD.NumRequestReceivedPending(20))
        modBD.DeleteRequestTransfer(id)
        Assert.Equal(pendientes, modBD.NumRequestReceivedPending(20))
    End Sub

    <Fact>
    Public Sub Solicitud_DesdeLaConsultaGuardaElOrigenElProductoYLaCantidadTecleada()
        BD.Conecta()
        modMain.ModoTrabajo = clsTipos.ModosTrabajo.Almacen
        modMain.Session.employee_id = 1
        BD.Principal().CargaRequestTransfer("20", "103")
        Dim frm As frmRequestTransfer = CALRODOR.My.MyProject.Forms.frmRequestTransfer
        frm.UsrStockUnits1.Stock.Focus()
        frm.UsrStockUnits1.Stock.Text = "3"
        Dim antes As Integer = BD.Valor("SELECT max(id) FROM warehouse_requesttransfer")
        ' Atendiendo runs the click and accepts any frmConfirma that appears, so the add goes
        ' through without user input.
        BD.Atendiendo(Sub() frm.cmdAdd.PerformClick(), Sub(f) If TypeOf f Is frmConfirma Then CType(f, frmConfirma).cmdOK.PerformClick())
        frm.Close()
        Dim id As Integer = BD.Valor("SELECT max(id) FROM warehouse_requesttransfer")
        ' PostgreSQL builds this text, so the quantity keeps the column's scale: a typed 3 comes
        ' back as "3.000".
        Dim guardada As String = BD.Valor("SELECT location_origin_id || ' ' || product_id || ' ' || quantity FROM warehouse_requesttransfer WHERE id = " & id).ToString
        ' The row is removed before the assertions so that it is cleaned up even when they fail.
        modBD.DeleteRequestTransfer(id)
        Assert.True(id > antes)
        Assert.Equal("20 103 3.000", guardada)
    End Sub

    <Fact>
    Public Sub PeticionRecibida_SeApruebaOSeRechaza()
        BD.Conecta()
        modBD.InsertRequestTransfer(5, 1, 20, 101, "", 1)
        Dim id As Integer = BD.Valor("SELECT max(id) FROM warehouse_requesttransfer")
        ' True is expected to store request_status 1 and False to store 2, on the same row.
        modBD.StatusRequestTransfer(id, True)
        Assert.Equal("1", BD.Valor("SELECT request_status FROM warehouse_requesttransfer WHERE id = " & id).ToString)
        modBD.StatusRequestTransfer(id, False)
        Assert.Equal("2", BD.Valor("SELECT request_status FROM warehouse_requesttransfer WHERE id = " & id).ToString)
        modBD.DeleteRequestTransfer(id)
    End Sub

    <Fact>
    Public Sub CambioDeCaducidad_GuardaElDiaYElMesEnSuSitio()
        BD.Conecta()
        ' The current date is saved and written back at the end. If the assertion fails, the
        ' restore is skipped.
        Dim antes As Date = BD.Valor("SELECT expiration_date FROM warehouse_batch WHERE id = 4")
        ' Day 5 and month 1 differ, so a swapped day and month in the stored text would come back
        ' as May 1 and fail the check.
        modBD.ChangeExpirationDate(4, New Date(2027, 1, 5))
        Assert.Equal(New Date(2027, 1, 5), CDate(BD.Valor("SELECT expiration_date FROM warehouse_batch WHERE id = 4")).Date)
        modBD.ChangeExpirationDate(4, antes)
    End Sub
    Private Shared Sub DobleClic(frm As frmAlmacen, columna As String)
        ' Calls the grid's private double-click handler by reflection, on row 0 of the named
        ' column.
        GetType(frmAlmacen).GetMethod("dgvStock_CellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {frm.dgvStock, New DataGridViewCellEventArgs(frm.dgvStock.Columns(columna).Index, 0)})
    End Sub

    <Fact>
    Public Sub Consulta_DobleClicEnLotesYTrazasYBusquedaEnLaVentanaDelLote()
        BD.Conecta()
        modMain.ModoTrabajo = clsTipos.ModosTrabajo.Almacen
        Dim frm As New frmAlmacen
        frm.Show()
        Application.DoEvents()
        frm.cmdStock.PerformClick()
        Dim filas As New List(Of Integer)
        Dim visto As Boolean = False
        Dim avisos As Integer = BD.Atendiendo(Sub()
                                               DobleClic(frm, "batch")
                                               frm.cmdTraces.PerformClick()
                                               DobleClic(frm, "date")
                                           End Sub,
                                           Sub(f)
                                               Dim v = TryCast(f, frmVisualizador)
                                               ' Only the first frmVisualizador is searched. Later
                                               ' ones, or other forms, are ignored.
                                               If v Is Nothing OrElse visto Then Exit Sub
                                               visto = True
                                               ' Searches first for "zz", expecting no rows, and
                                               ' then for the name of row 0's location, expecting
                                               ' at least one.
                                               For Each texto In {"zz", BD.Valor("SELECT name FROM warehouse_location WHERE id = " & frm.dgvStock.Rows(0).Cells("location_id").Value.ToString).ToString}
                                                   v.txtBusqueda.Text = texto
                                                   filas.Add(v.dgvVisualizador.Rows.Count)
                                               Next
                                               v.Close()
                                           End Sub)
        frm.Close()
        ' Atendiendo's result must be 0 across both double-clicks and the trace view.
        Assert.Equal(0, avisos)
        Assert.Equal(0, filas(0))
        Assert.True(filas(1) > 0)
    End Sub

    <Fact>
    Public Sub SelFecha_ElCalendarioMuestraLasSemanasYDevuelveLaFecha()
        ' Counts separate bands of dark pixel rows in the rendered calendar.
        Dim franjas As Integer = 0
        Dim fecha As Date
        BD.Atendiendo(Sub() fecha = modFunc.SelFecha(New Form, "CADUCIDAD", #3/31/2027#),
                   Sub(f)
                       Dim sel = TryCast(f, frmFecha)
                       If sel Is Nothing Then Exit Sub
                       ' Franjas de filas con tinta oscura: la del título, las seis semanas y la de hoy.
                       Using bmp As New Drawing.Bitmap(sel.Calendario.Width, sel.Calendario.Height)
                           sel.Calendario.DrawToBitmap(bmp, New Drawing.Rectangle(Drawing.Point.Empty, bmp.Size))
                           Dim antes As Boolean = False
                           For y As Integer = 0 To bmp.Height - 1
                               ' A pixel row counts as ink if any pixel has brightness under 0.4.
                               Dim tinta As Boolean = Enumerable.Range(0, bmp.Width).Any(Function(x) bmp.GetPixel(x, y).GetBrightness < 0.4)
                               ' A band is counted only on the change from blank to ink, so a band
                               ' several pixels tall counts once.
                               If tinta And Not antes Then franjas += 1
                               antes = tinta
                           Next
                       End Using
                       sel.cmdOK.PerformClick()
                   End Sub)
        Assert.True(franjas >= 7, "franjas: " & franjas)
        ' OK is clicked without choosing a day, so SelFecha must return the date it was given.
        Assert.Equal(#3/31/2027#, fecha)
    End Sub

End Class
