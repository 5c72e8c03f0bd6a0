' Pruebas de la consulta de stock y de las peticiones de traspaso entre almacenes.
Public Class AlmacenTests

    <Fact>
    Public Sub Consulta_MuestraElStockDelAlmacenPorProducto()
        BD.Conecta()
        modMain.ModoTrabajo = clsTipos.ModosTrabajo.Almacen
        Dim frm As New frmAlmacen
        frm.Show()
        Dim fin As Date = Now.AddSeconds(10)
        While frm.dgvStock.Rows.Count = 0 And Now < fin
            Application.DoEvents()
        End While
        Dim filas = frm.dgvStock.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(r) CStr(r.Cells("code").Value), Function(r) CDec(r.Cells("stock").Value))
        frm.Close()
        ' Otras pruebas mueven stock: lo esperado es la suma de las ubicaciones del almacén 1.
        Dim suma As String = "WITH RECURSIVE L AS (SELECT id FROM warehouse_location WHERE id = 1 UNION ALL SELECT W.id FROM warehouse_location W JOIN L ON W.father_id = L.id) " &
            "SELECT sum(BL.stock) FROM warehouse_batchlocation BL JOIN warehouse_batch B ON B.id = BL.batch_id WHERE BL.location_id IN (SELECT id FROM L) AND B.product_id = "
        Assert.Equal(CDec(BD.Valor(suma & "101")), filas("8412345000010"))
        Assert.Equal(CDec(BD.Valor(suma & "104")), filas("8412345000041"))
    End Sub

    <Fact>
    Public Sub PeticionDeTraspaso_SeGuardaConDecimalesYSeBorra()
        BD.Conecta()
        Dim pendientes As Integer = modBD.NumRequestReceivedPending(20)
        modBD.InsertRequestTransfer(2.5, 20, 1, 104, "café", 16)
        Dim id As Integer = BD.Valor("SELECT max(id) FROM warehouse_requesttransfer")
        Assert.Equal(2.5D, CDec(BD.Valor("SELECT quantity FROM warehouse_requesttransfer WHERE id = " & id)))
        Assert.Equal(pendientes + 1, modBD.NumRequestReceivedPending(20))
        modBD.DeleteRequestTransfer(id)
        Assert.Equal(pendientes, modBD.NumRequestReceivedPending(20))
    End Sub

    <Fact>
    Public Sub PeticionRecibida_SeApruebaOSeRechaza()
        BD.Conecta()
        modBD.InsertRequestTransfer(5, 1, 20, 101, "", 1)
        Dim id As Integer = BD.Valor("SELECT max(id) FROM warehouse_requesttransfer")
        modBD.StatusRequestTransfer(id, True)
        Assert.Equal("1", BD.Valor("SELECT request_status FROM warehouse_requesttransfer WHERE id = " & id).ToString)
        modBD.StatusRequestTransfer(id, False)
        Assert.Equal("2", BD.Valor("SELECT request_status FROM warehouse_requesttransfer WHERE id = " & id).ToString)
        modBD.DeleteRequestTransfer(id)
    End Sub

    <Fact>
    Public Sub CambioDeCaducidad_GuardaElDiaYElMesEnSuSitio()
        BD.Conecta()
        Dim antes As Date = BD.Valor("SELECT expiration_date FROM warehouse_batch WHERE id = 4")
        modBD.ChangeExpirationDate(4, New Date(2027, 1, 5))
        Assert.Equal(New Date(2027, 1, 5), CDate(BD.Valor("SELECT expiration_date FROM warehouse_batch WHERE id = 4")).Date)
        modBD.ChangeExpirationDate(4, antes)
    End Sub
End Class
