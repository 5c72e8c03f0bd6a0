' Pruebas de las operaciones de almacén que hace frmTransaction (modBD).
Public Class TransaccionesTests

    <Fact>
    Public Sub Movimiento_PasaElStockDeUbicacionYLaTransaccionSeCierra()
        BD.Conecta()
        modMain.ModoTrabajo = clsTipos.ModosTrabajo.Almacen
        modMain.Session.employee_id = 1
        Dim id As Integer = BD.Valor("INSERT INTO warehouse_transaction (reference, type_of, date, close, company_id, location_id, who_id) VALUES ('WHT/M/PRUEBA', 2, now(), false, 1, 1, 1) RETURNING id")
        Dim origen As Decimal = BD.Valor("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 1 AND location_id = 5")
        modBD.MovimientoMercancia("4", 0, 5, "101", "1", 5, 5, 7, 1, id)
        Assert.Equal(origen - 5, CDec(BD.Valor("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 1 AND location_id = 5")))
        Assert.Equal(5D, CDec(BD.Valor("SELECT sum(stock) FROM warehouse_trace WHERE transaction_id = " & id & " AND source_id = 5 AND destination_id = 7")))
        Assert.True(modBD.CloseTransaction(id, "4"))
        Assert.Equal("1", BD.Valor("SELECT close FROM warehouse_transaction WHERE id = " & id).ToString)
    End Sub

    ' Cada prueba crea sus propias transacciones y líneas de pedido y comprueba cambios relativos.
    Private Function Prepara(type_of As Integer, Optional partner As String = "NULL, NULL") As Integer
        BD.Conecta()
        modMain.ModoTrabajo = clsTipos.ModosTrabajo.Almacen
        modMain.Session.employee_id = 1
        modMain.frmSelectorMultipleReturn.Clear()
        Return BD.Valor("INSERT INTO warehouse_transaction (reference, type_of, date, close, company_id, location_id, who_id, supplier_id, customer_id) VALUES ('WHT/PRUEBA', " & type_of & ", now(), false, 1, 1, 1, " & partner & ") RETURNING id")
    End Function

    Private Function Num(sql As String) As Decimal
        Return CDec(If(BD.Valor(sql), 0))
    End Function

    <Fact>
    Public Sub Recepcion_CreaLoteBajaPendienteYSeDeshace()
        Dim t As Integer = Prepara(0, "2, NULL")
        Dim linea As Integer = BD.Valor("INSERT INTO purchases_purchaseorderline (purchase_order_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (2, 103, 'Leche', 10, 10, 1) RETURNING id")
        modBD.RecepcionMercancia("0", linea, 4, #1/31/2027#, "103", "LP-T", 4, 2, 1, t, "", 1)
        Dim traza As String = modMain.last_trace
        Dim lote As Integer = BD.Valor("SELECT batch_id FROM warehouse_trace WHERE id = " & traza)
        Assert.Equal(6D, Num("SELECT quantity_pending FROM purchases_purchaseorderline WHERE id = " & linea))
        Assert.Equal(4D, Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = " & lote & " AND location_id = 2"))
        Assert.Equal("LP-T 2027-01-31", BD.Valor("SELECT batch_supplier || ' ' || expiration_date FROM warehouse_batch WHERE id = " & lote))
        Assert.Matches("^\d+L\d{6}-\d{4}$", BD.Valor("SELECT batch FROM warehouse_batch WHERE id = " & lote).ToString)
        modBD.EliminaRecepcionMercancia("0", traza, lote, 2, "103", 4, 4, 1, linea, "", 1)
        Assert.Equal(10D, Num("SELECT quantity_pending FROM purchases_purchaseorderline WHERE id = " & linea))
        Assert.Equal(0D, Num("SELECT count(*) FROM warehouse_trace WHERE transaction_id = " & t))
    End Sub

    <Fact>
    Public Sub Recepcion_DeUnaLineaDePaqueteBajaElPadrePorElMultiplo()
        Dim t As Integer = Prepara(0, "1, NULL")
        Dim padre As Integer = BD.Valor("INSERT INTO purchases_purchaseorderline (purchase_order_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (1, 106, 'Kit', 5, 5, 1) RETURNING id")
        Dim hijo As Integer = BD.Valor("INSERT INTO purchases_purchaseorderline (purchase_order_id, father_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (1, " & padre & ", 101, 'Tornillos', 10, 10, 1) RETURNING id")
        modBD.RecepcionMercancia("0", hijo, 4, Nothing, "101", "", 4, 2, 1, t, padre.ToString, 2)
        Assert.Equal(6D, Num("SELECT quantity_pending FROM purchases_purchaseorderline WHERE id = " & hijo))
        Assert.Equal(3D, Num("SELECT quantity_pending FROM purchases_purchaseorderline WHERE id = " & padre))
    End Sub

    <Fact>
    Public Sub LoteNuevo_SiguienteNumeroDelDiaParaElMismoCodigo()
        Dim t As Integer = Prepara(7)
        Dim siguiente As String = modBD.DameBatch("8412345000058")
        modBD.RecepcionMercancia("7", 0, 3, Nothing, "105", "", 3, 7, 1, t, "", 1)
        Assert.Equal(siguiente, BD.Valor("SELECT B.batch FROM warehouse_trace T JOIN warehouse_batch B ON B.id = T.batch_id WHERE T.id = " & modMain.last_trace))
        Assert.Equal(CInt(siguiente.Substring(siguiente.Length - 4)) + 1, CInt(modBD.DameBatch("8412345000058").Substring(siguiente.Length - 4)))
        Assert.Equal(9, BD.Valor("SELECT source_id FROM warehouse_trace WHERE id = " & modMain.last_trace))
    End Sub

    <Fact>
    Public Sub DevolucionDeCliente_VuelveAlLoteEnLaUbicacionElegida()
        Dim t As Integer = Prepara(0, "NULL, 1")
        Dim linea As Integer = BD.Valor("INSERT INTO sales_saleorderline (sale_order_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (3, 101, 'Tornillos', 3, 3, 1) RETURNING id")
        Dim antes As Decimal = Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 1 AND location_id = 7")
        modBD.RecepcionMercancia("1", linea, 2, Now, "101", "", 2, 7, 1, t, "", 1, 1, 9)
        Assert.Equal(1D, Num("SELECT quantity_pending FROM sales_saleorderline WHERE id = " & linea))
        Assert.Equal(antes + 2, Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 1 AND location_id = 7"))
        Assert.Equal(11, BD.Valor("SELECT source_id FROM warehouse_trace WHERE transaction_id = " & t))
    End Sub

    <Fact>
    Public Sub ExpedicionDeVenta_SacaStockYSeDeshace()
        Dim t As Integer = Prepara(1, "NULL, 1")
        Dim linea As Integer = BD.Valor("INSERT INTO sales_saleorderline (sale_order_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (1, 103, 'Leche', 2, 2, 1) RETURNING id")
        Dim antes As Decimal = Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 4 AND location_id = 5")
        modBD.ExpedicionMercancia("2", linea, 2, "103", "4", 2, 5, 3, 1, t, "", 1)
        Assert.Equal(0D, Num("SELECT quantity_pending FROM sales_saleorderline WHERE id = " & linea))
        Assert.Equal(antes - 2, Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 4 AND location_id = 5"))
        Dim traza As Integer = BD.Valor("SELECT id FROM warehouse_trace WHERE transaction_id = " & t)
        modBD.EliminaExpedicionMercancia("2", traza, 4, 5, "103", 2, 2, 1, linea, "", 1)
        Assert.Equal(2D, Num("SELECT quantity_pending FROM sales_saleorderline WHERE id = " & linea))
        Assert.Equal(antes, Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 4 AND location_id = 5"))
    End Sub

    <Fact>
    Public Sub DevolucionAProveedor_AlCerrarPasaAProveedores()
        Dim t As Integer = Prepara(1, "1, NULL")
        Dim linea As Integer = BD.Valor("INSERT INTO purchases_purchaseorderline (purchase_order_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (3, 101, 'Tornillos', 4, 4, 1) RETURNING id")
        Dim antes As Decimal = Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 1 AND location_id = 5")
        modBD.ExpedicionMercancia("3", linea, 4, "101", "1", 4, 5, 3, 1, t, "", 1)
        Assert.Equal(0D, Num("SELECT quantity_pending FROM purchases_purchaseorderline WHERE id = " & linea))
        Assert.Equal(antes - 4, Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 1 AND location_id = 5"))
        Assert.True(modBD.CloseTransaction(t, "3"))
        Assert.Equal(4D, Num("SELECT stock FROM warehouse_trace WHERE transaction_id = " & t & " AND source_id = 3 AND destination_id = 10"))
        Assert.Equal("1", BD.Valor("SELECT close FROM warehouse_transaction WHERE id = " & t).ToString)
    End Sub

    <Fact>
    Public Sub Movimiento_SeDeshace()
        Dim t As Integer = Prepara(2)
        Dim antes As Decimal = Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 6 AND location_id = 6")
        modBD.MovimientoMercancia("4", 0, 3, "107", "6", 3, 6, 7, 1, t)
        modBD.EliminaMovimientoMercancia("4", CInt(modMain.last_trace), 3, "107", "6", 3, 6, 7)
        Assert.Equal(antes, Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 6 AND location_id = 6"))
        Assert.Equal(0D, Num("SELECT count(*) FROM warehouse_batchlocation WHERE batch_id = 6 AND location_id = 7"))
    End Sub

    <Fact>
    Public Sub RecepcionDeTraspaso_BajaLoPendienteEnTransito()
        Dim t As Integer = Prepara(3)
        Dim transito As Integer = BD.Valor("INSERT INTO warehouse_trace (company_id, date, transaction_id, batch_id, source_id, destination_id, stock, units, stock_pending, units_pending, request_transfer_id) VALUES (1, now(), 4, 7, 22, 12, 10, 10, 10, 10, 3) RETURNING id")
        Dim recibido As Decimal = Num("SELECT quantity_received FROM warehouse_requesttransfer WHERE id = 3")
        Dim enRecepcion As Decimal = Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 7 AND location_id = 2")
        modBD.MovimientoMercancia("5", transito, 4, "101", "7", 4, 12, 2, 1, t, "3")
        Assert.Equal(6D, Num("SELECT stock_pending FROM warehouse_trace WHERE id = " & transito))
        Assert.Equal(recibido + 4, Num("SELECT quantity_received FROM warehouse_requesttransfer WHERE id = 3"))
        Assert.Equal(enRecepcion + 4, Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 7 AND location_id = 2"))
    End Sub

    <Fact>
    Public Sub ExpedicionDeTraspaso_AlCerrarQuedaPendienteEnTransito()
        Dim t As Integer = Prepara(4)
        Dim pendiente As Decimal = Num("SELECT quantity_pending FROM warehouse_requesttransfer WHERE id = 2")
        modBD.ExpedicionMercancia("6", 2, 3, "103", "4", 3, 5, 3, 1, t, "", 1)
        Assert.Equal(pendiente - 3, Num("SELECT quantity_pending FROM warehouse_requesttransfer WHERE id = 2"))
        Assert.True(modBD.CloseTransaction(t, "6"))
        Assert.Equal(3D, Num("SELECT stock_pending FROM warehouse_trace WHERE transaction_id = " & t & " AND destination_id = 12"))
    End Sub

    <Fact>
    Public Sub Regularizacion_SubeElStockContadoDesdeOrigenDesconocido()
        Dim t As Integer = Prepara(7)
        Dim antes As Decimal = Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 5 AND location_id = 5")
        modBD.RegularizacionMercancia("7", 5, 1.5, "104", "5", 1, 9, 5, 16, t)
        Assert.Equal(antes + 1.5D, Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 5 AND location_id = 5"))
        Assert.Equal(9, BD.Valor("SELECT source_id FROM warehouse_trace WHERE id = " & modMain.last_trace))
    End Sub

    <Fact>
    Public Sub NumerosDeSerie_RepetidoPendientesYAlta()
        Dim t As Integer = Prepara(0, "1, NULL")
        Assert.True(modBD.CheckSerialNumber(102, "SN-TAL-0001"))
        Dim sn As String = "SN-PRUEBA-" & t
        Assert.False(modBD.CheckSerialNumber(102, sn))
        Dim linea As Integer = BD.Valor("INSERT INTO purchases_purchaseorderline (purchase_order_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (1, 102, 'Taladro', 1, 1, 1) RETURNING id")
        modBD.RecepcionMercancia("0", linea, 1, Nothing, "102", "", 1, 2, 1, t, "", 1)
        Dim lote As Integer = BD.Valor("SELECT batch_id FROM warehouse_trace WHERE id = " & modMain.last_trace)
        Assert.True(modBD.SerialPending(t))
        modBD.AddSerialNumber(sn, 1, CInt(modMain.last_trace), lote, 2, False)
        Assert.False(modBD.SerialPending(t))
        Assert.True(modBD.CheckSerialNumber(102, sn))
    End Sub

    <Fact>
    Public Sub TipoDeEntrada_PorTipoYSocio()
        Assert.Equal("0", modFunc.DameTipoEntrada("0", "1", ""))
        Assert.Equal("1", modFunc.DameTipoEntrada("0", "", "1"))
        Assert.Equal("2", modFunc.DameTipoEntrada("1", "", "1"))
        Assert.Equal("3", modFunc.DameTipoEntrada("1", "1", ""))
        Assert.Equal("5", modFunc.DameTipoEntrada("3", "", ""))
        Assert.Equal("6", modFunc.DameTipoEntrada("4", "", ""))
        Assert.Equal("", modFunc.DameTipoEntrada("0", "", ""))
    End Sub

    <Fact>
    Public Sub NumerosDeSerie_LaVentanaPorDefectoMuestraLaMedida()
        Prepara(0)
        modMain.symbols = modBD.DameTabla("config_measure", "id, symbol")
        modMain.symbols.PrimaryKey = {modMain.symbols.Columns("id")}
        Dim frmSN As frmSN = CALRODOR.My.MyProject.Forms.frmSN
        frmSN.trace = "2"
        frmSN.Units = 3
        frmSN.CargaSerials()
        Assert.Contains("(u)", frmSN.Label2.Text)
        Assert.Contains("(3 / 3 , 0 pendientes)", frmSN.lblTrace.Text)
        frmSN.Dispose()
    End Sub
End Class
