' Pruebas de las operaciones de almacén que hace frmTransaction (modBD).
Public Class TransaccionesTests

    ''' <summary>
    ''' Opens a type 2 transaction and moves stock between locations 5 and 7 under type "4", then
    ''' closes it. The assertions are relative to the stock read first, so earlier runs against the
    ''' same database do not matter. Moving 5 should lower location 5 by 5 and leave trace rows from
    ''' 5 to 7 that sum to 5 for this transaction.
    ''' </summary>
    <Fact>
    Public Sub Movimiento_PasaElStockDeUbicacionYLaTransaccionSeCierra()
        BD.Conecta()
        modMain.ModoTrabajo = clsTipos.ModosTrabajo.Almacen
        modMain.Session.employee_id = 1
        ' The id returned by the INSERT ties the movement, the trace check and the close to this
        ' test's own transaction and no other.
        Dim id As Integer = BD.Valor("INSERT INTO warehouse_transaction (reference, type_of, date, close, company_id, location_id, who_id) VALUES ('WHT/M/PRUEBA', 2, now(), false, 1, 1, 1) RETURNING id")
        ' Captured before the movement so the later assertion can check a drop of exactly 5,
        ' whatever the starting stock is.
        Dim origen As Decimal = BD.Valor("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 1 AND location_id = 5")
        modBD.MovimientoMercancia("4", 0, 5, "101", "1", 5, 5, 7, 1, id)
        Assert.Equal(origen - 5, CDec(BD.Valor("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 1 AND location_id = 5")))
        ' Only trace rows with this transaction id and this source and destination are summed, so
        ' movements from other tests are left out.
        Assert.Equal(5D, CDec(BD.Valor("SELECT sum(stock) FROM warehouse_trace WHERE transaction_id = " & id & " AND source_id = 5 AND destination_id = 7")))
        ' CloseTransaction is expected to report success, and the transaction row's close flag is
        ' then read back.
        Assert.True(modBD.CloseTransaction(id, "4"))
        ' The flag is compared as the text of whatever BD.Valor returns, so the test depends on
        ' how that value turns into a string.
        Assert.Equal("1", BD.Valor("SELECT close FROM warehouse_transaction WHERE id = " & id).ToString)
    End Sub

    ' Cada prueba crea sus propias transacciones y líneas de pedido y comprueba cambios relativos.
    Private Function Prepara(type_of As Integer, Optional partner As String = "NULL, NULL") As Integer
        ' Every test that uses Prepara starts from the same session: a connection, warehouse mode
        ' and employee 1.
        BD.Conecta()
        modMain.ModoTrabajo = clsTipos.ModosTrabajo.Almacen
        modMain.Session.employee_id = 1
        ' frmSelectorMultipleReturn is shared module state. Clearing it stops serial numbers
        ' chosen in one test from reaching the operations of the next.
        modMain.frmSelectorMultipleReturn.Clear()
        ' partner is pasted into the SQL as the values for supplier_id and customer_id, in that
        ' order. "2, NULL" sets only the supplier, "NULL, 1" only the customer, and the default
        ' leaves both null.
        Return BD.Valor("INSERT INTO warehouse_transaction (reference, type_of, date, close, company_id, location_id, who_id, supplier_id, customer_id) VALUES ('WHT/PRUEBA', " & type_of & ", now(), false, 1, 1, 1, " & partner & ") RETURNING id")
    End Function

    ''' <summary>
    ''' Reads a single value as Decimal. If BD.Valor returns Nothing the result is 0, so a lookup
    ''' that finds no row can be compared with 0D.
    ''' </summary>
    Private Function Num(sql As String) As Decimal
        ' If(x, 0) falls back to 0 only for Nothing. Any other value goes through CDec unchanged.
        Return CDec(If(BD.Valor(sql), 0))
    End Function

    <Fact>
    Public Sub Recepcion_CreaLoteBajaPendienteYSeDeshace()
        ' Type 0 with supplier 2. The new purchase line has 10 units pending.
        Dim t As Integer = Prepara(0, "2, NULL")
        Dim linea As Integer = BD.Valor("INSERT INTO purchases_purchaseorderline (purchase_order_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (2, 103, 'Leche', 10, 10, 1) RETURNING id")
        ' Receiving 4 units should leave 10 - 4 = 6 pending and put 4 units of a new batch into
        ' location 2. The batch carries supplier lot "LP-T" and expiry 2027-01-31.
        modBD.RecepcionMercancia("0", linea, 4, #1/31/2027#, "103", "LP-T", 4, 2, 1, t, "", 1)
        ' last_trace holds the id of the trace row that the receipt just wrote. It is read at once
        ' because the next warehouse call replaces it.
        Dim traza As String = modMain.last_trace
        Dim lote As Integer = BD.Valor("SELECT batch_id FROM warehouse_trace WHERE id = " & traza)
        Assert.Equal(6D, Num("SELECT quantity_pending FROM purchases_purchaseorderline WHERE id = " & linea))
        Assert.Equal(4D, Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = " & lote & " AND location_id = 2"))
        ' Checks supplier lot and expiry date together by joining them with a space in SQL.
        Assert.Equal("LP-T 2027-01-31", BD.Valor("SELECT batch_supplier || ' ' || expiration_date FROM warehouse_batch WHERE id = " & lote))
        ' The generated batch code must be digits, a literal L, six digits, a dash and four
        ' digits.
        Assert.Matches("^\d+L\d{6}-\d{4}$", BD.Valor("SELECT batch FROM warehouse_batch WHERE id = " & lote).ToString)
        ' Undoes the receipt with the same trace, batch, location, product and line. Pending
        ' should return to 10, and this transaction should keep no trace rows.
        modBD.EliminaRecepcionMercancia("0", traza, lote, 2, "103", 4, 4, 1, linea, "", 1)
        Assert.Equal(10D, Num("SELECT quantity_pending FROM purchases_purchaseorderline WHERE id = " & linea))
        Assert.Equal(0D, Num("SELECT count(*) FROM warehouse_trace WHERE transaction_id = " & t))
        ' Una línea que no existe falla antes de empezar y no deja la traza de la llamada anterior.
        Assert.Equal(1, BD.Atendiendo(Sub() modBD.RecepcionMercancia("0", 0, 1, Nothing, "103", "", 1, 2, 1, t, "", 1)))
        ' An empty last_trace proves the failed call reset it. The trace id from the earlier
        ' receipt is not left behind for a caller to pick up.
        Assert.Equal("", modMain.last_trace)
    End Sub

    <Fact>
    Public Sub Recepcion_DeUnaLineaDePaqueteBajaElPadrePorElMultiplo()
        ' A kit line (product 106, 5 pending) and a child line that points to it through father_id
        ' make a package whose parent is lowered by a multiplier.
        Dim t As Integer = Prepara(0, "1, NULL")
        Dim padre As Integer = BD.Valor("INSERT INTO purchases_purchaseorderline (purchase_order_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (1, 106, 'Kit', 5, 5, 1) RETURNING id")
        Dim hijo As Integer = BD.Valor("INSERT INTO purchases_purchaseorderline (purchase_order_id, father_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (1, " & padre & ", 101, 'Tornillos', 10, 10, 1) RETURNING id")
        ' The parent id goes in as a string and the multiplier is 2. Receiving 4 child units
        ' lowers the child from 10 to 6 and the parent by 4 / 2 = 2, from 5 to 3.
        modBD.RecepcionMercancia("0", hijo, 4, Nothing, "101", "", 4, 2, 1, t, padre.ToString, 2)
        Assert.Equal(6D, Num("SELECT quantity_pending FROM purchases_purchaseorderline WHERE id = " & hijo))
        Assert.Equal(3D, Num("SELECT quantity_pending FROM purchases_purchaseorderline WHERE id = " & padre))
        ' Medio paquete: 1 recibido con multiplicador 2.
        BD.Atendiendo(Sub() modBD.RecepcionMercancia("0", hijo, 1, Nothing, "101", "", 1, 2, 1, t, padre.ToString, 2))
        ' After the second receipt of 1 unit, the parent drops by 1 / 2 = 0.5, from 3 to 2.5.
        ' Fractional parent quantities are therefore kept.
        Assert.Equal(2.5D, Num("SELECT quantity_pending FROM purchases_purchaseorderline WHERE id = " & padre))
    End Sub

    <Fact>
    Public Sub LoteNuevo_SiguienteNumeroDelDiaParaElMismoCodigo()
        ' Type 7 with no partner. DameBatch is called before the receipt to predict the code the
        ' new batch will get.
        Dim t As Integer = Prepara(7)
        Dim siguiente As String = modBD.DameBatch("8412345000058")
        ' The receipt under type "7" creates a batch for product 105. Its code must equal the
        ' prediction.
        modBD.RecepcionMercancia("7", 0, 3, Nothing, "105", "", 3, 7, 1, t, "", 1)
        Assert.Equal(siguiente, BD.Valor("SELECT B.batch FROM warehouse_trace T JOIN warehouse_batch B ON B.id = T.batch_id WHERE T.id = " & modMain.last_trace))
        ' After that batch exists, DameBatch for the same code gives a last four digits one
        ' higher. For example, ...-0003 becomes ...-0004.
        Assert.Equal(CInt(siguiente.Substring(siguiente.Length - 4)) + 1, CInt(modBD.DameBatch("8412345000058").Substring(siguiente.Length - 4)))
        ' A receipt under type "7" is recorded with source 9 in the trace.
        Assert.Equal(9, BD.Valor("SELECT source_id FROM warehouse_trace WHERE id = " & modMain.last_trace))
    End Sub

    <Fact>
    Public Sub DevolucionDeCliente_VuelveAlLoteEnLaUbicacionElegida()
        ' Type 0 with customer 1 only. Sale order line with 3 units pending.
        Dim t As Integer = Prepara(0, "NULL, 1")
        Dim linea As Integer = BD.Valor("INSERT INTO sales_saleorderline (sale_order_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (3, 101, 'Tornillos', 3, 3, 1) RETURNING id")
        ' Stock of batch 1 at location 7 is read first, so the return can be checked as an
        ' increase of 2.
        Dim antes As Decimal = Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 1 AND location_id = 7")
        ' Type "1" with the two trailing arguments 1 and 9. Returning 2 units lowers the sale line
        ' from 3 to 1 and puts the stock back at location 7.
        modBD.RecepcionMercancia("1", linea, 2, Now, "101", "", 2, 7, 1, t, "", 1, 1, 9)
        Assert.Equal(1D, Num("SELECT quantity_pending FROM sales_saleorderline WHERE id = " & linea))
        Assert.Equal(antes + 2, Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 1 AND location_id = 7"))
        ' The customer return's trace row has source 11. The transaction holds only this one row
        ' at this point, so BD.Valor finds a single value.
        Assert.Equal(11, BD.Valor("SELECT source_id FROM warehouse_trace WHERE transaction_id = " & t))
        ' Devolución de medio paquete: 1 con multiplicador 2 baja el padre en 0,5.
        Dim padre As Integer = BD.Valor("INSERT INTO sales_saleorderline (sale_order_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (3, 106, 'Kit', 2, 2, 1) RETURNING id")
        Dim hijo As Integer = BD.Valor("INSERT INTO sales_saleorderline (sale_order_id, father_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (3, " & padre & ", 101, 'Tornillos', 4, 4, 1) RETURNING id")
        ' Same package rule as purchases. One child unit with multiplier 2 lowers the parent by
        ' 0.5, from 2 to 1.5.
        BD.Atendiendo(Sub() modBD.RecepcionMercancia("1", hijo, 1, Now, "101", "", 1, 7, 1, t, padre.ToString, 2, 1, 9))
        Assert.Equal(1.5D, Num("SELECT quantity_pending FROM sales_saleorderline WHERE id = " & padre))
    End Sub

    <Fact>
    Public Sub ExpedicionDeVenta_SacaStockYSeDeshace()
        ' Type 1 with customer 1. Shipping lowers the sale line's pending quantity and the stock
        ' at the source.
        Dim t As Integer = Prepara(1, "NULL, 1")
        Dim linea As Integer = BD.Valor("INSERT INTO sales_saleorderline (sale_order_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (1, 103, 'Leche', 2, 2, 1) RETURNING id")
        Dim antes As Decimal = Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 4 AND location_id = 5")
        ' Shipping 2 units of batch 4 from location 5 should leave the line's pending at 2 - 2 = 0
        ' and the stock at location 5 two lower.
        modBD.ExpedicionMercancia("2", linea, 2, "103", "4", 2, 5, 3, 1, t, "", 1)
        Assert.Equal(0D, Num("SELECT quantity_pending FROM sales_saleorderline WHERE id = " & linea))
        Assert.Equal(antes - 2, Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 4 AND location_id = 5"))
        ' Only one trace row exists for this transaction, so its id is the one the shipment wrote.
        Dim traza As Integer = BD.Valor("SELECT id FROM warehouse_trace WHERE transaction_id = " & t)
        ' The undo needs the trace, batch, source, product and quantities. It should restore both
        ' the pending 2 and the original stock.
        modBD.EliminaExpedicionMercancia("2", traza, 4, 5, "103", 2, 2, 1, linea, "", 1)
        Assert.Equal(2D, Num("SELECT quantity_pending FROM sales_saleorderline WHERE id = " & linea))
        Assert.Equal(antes, Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 4 AND location_id = 5"))
        ' Un paquete con sus dos hijos en la transacción, uno aún pendiente: quedan hijos por servir.
        Dim padre As Integer = BD.Valor("INSERT INTO sales_saleorderline (sale_order_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (1, 106, 'Kit', 1, 1, 1) RETURNING id")
        ' The CTE inserts two child lines of the kit. One is fully served (pending 0) and one
        ' still has 1 pending. Each child gets a trace row in transaction t, so
        ' SonsPendingTransaction should report pending children.
        BD.Valor("WITH h AS (INSERT INTO sales_saleorderline (sale_order_id, father_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (1, " & padre & ", 101, 'Tornillos', 2, 0, 1), (1, " & padre & ", 103, 'Leche', 2, 1, 1) RETURNING id) " &
                 "INSERT INTO warehouse_trace (company_id, date, transaction_id, batch_id, source_id, destination_id, stock, units, sale_order_line_id) SELECT 1, now(), " & t & ", 1, 5, 3, 1, 1, id FROM h")
        Assert.True(modBD.SonsPendingTransaction(t.ToString))
    End Sub

    <Fact>
    Public Sub DevolucionAProveedor_AlCerrarPasaAProveedores()
        ' Type 1 with supplier 1: goods go back to the supplier and stock comes out of location 5.
        Dim t As Integer = Prepara(1, "1, NULL")
        Dim linea As Integer = BD.Valor("INSERT INTO purchases_purchaseorderline (purchase_order_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (3, 101, 'Tornillos', 4, 4, 1) RETURNING id")
        Dim antes As Decimal = Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 1 AND location_id = 5")
        ' Type "3" shipment of 4 units against the purchase line. Pending falls from 4 to 0.
        modBD.ExpedicionMercancia("3", linea, 4, "101", "1", 4, 5, 3, 1, t, "", 1)
        Assert.Equal(0D, Num("SELECT quantity_pending FROM purchases_purchaseorderline WHERE id = " & linea))
        Assert.Equal(antes - 4, Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 1 AND location_id = 5"))
        ' Closing a type "3" transaction should add a trace from 3 to 10 carrying the 4 units
        ' shipped, and mark the transaction closed.
        Assert.True(modBD.CloseTransaction(t, "3"))
        Assert.Equal(4D, Num("SELECT stock FROM warehouse_trace WHERE transaction_id = " & t & " AND source_id = 3 AND destination_id = 10"))
        Assert.Equal("1", BD.Valor("SELECT close FROM warehouse_transaction WHERE id = " & t).ToString)
    End Sub

    <Fact>
    Public Sub Movimiento_SeDeshace()
        ' The movement and its undo use batch 6. Location 7 must hold no row for batch 6
        ' afterwards, so the undo removes the destination row as well as putting back the source
        ' stock.
        Dim t As Integer = Prepara(2)
        Dim antes As Decimal = Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 6 AND location_id = 6")
        modBD.MovimientoMercancia("4", 0, 3, "107", "6", 3, 6, 7, 1, t)
        ' last_trace is a string, so it is converted to the trace id the undo expects.
        modBD.EliminaMovimientoMercancia("4", CInt(modMain.last_trace), 3, "107", "6", 3, 6, 7)
        Assert.Equal(antes, Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 6 AND location_id = 6"))
        Assert.Equal(0D, Num("SELECT count(*) FROM warehouse_batchlocation WHERE batch_id = 6 AND location_id = 7"))
    End Sub

    <Fact>
    Public Sub RecepcionDeTraspaso_BajaLoPendienteEnTransito()
        Dim t As Integer = Prepara(3)
        ' A trace row in transaction 4 with 10 units pending from 22 to 12 for request transfer 3
        ' stands for goods in transit.
        Dim transito As Integer = BD.Valor("INSERT INTO warehouse_trace (company_id, date, transaction_id, batch_id, source_id, destination_id, stock, units, stock_pending, units_pending, request_transfer_id) VALUES (1, now(), 4, 7, 22, 12, 10, 10, 10, 10, 3) RETURNING id")
        Dim recibido As Decimal = Num("SELECT quantity_received FROM warehouse_requesttransfer WHERE id = 3")
        Dim enRecepcion As Decimal = Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 7 AND location_id = 2")
        ' Una serie en tránsito: se elige por su fila en la traza, que tiene otro id que la del lote.
        Dim enTraza As Integer = BD.Valor("INSERT INTO warehouse_traceserialnumber (sn, stock, trace_id) VALUES ('SN-PRUEBA-T', 1, " & transito & ") RETURNING id")
        Dim serie As Integer = BD.Valor("INSERT INTO warehouse_batchserialnumber (sn, stock, batch_id, location_id) VALUES ('SN-PRUEBA-T', 1, 7, 12) RETURNING id")
        ' The test needs the two serial rows to have different ids, so that picking by the
        ' trace-row id can be told apart from picking by the batch-row id. If they happen to
        ' match, the batch row gets the next value of its sequence.
        If serie = enTraza Then serie = BD.Valor("UPDATE warehouse_batchserialnumber SET id = nextval(pg_get_serial_sequence('warehouse_batchserialnumber', 'id')) WHERE id = " & serie & " RETURNING id")
        ' The selected serial is handed over through frmSelectorMultipleReturn by its trace-row
        ' id. It is cleared right after the call so later tests do not see it.
        modMain.frmSelectorMultipleReturn.Add(enTraza, "SN-PRUEBA-T")
        ' Type "5" receives 4 units from transit location 12 into location 2 for request transfer
        ' "3", using the transit trace row.
        modBD.MovimientoMercancia("5", transito, 4, "101", "7", 4, 12, 2, 1, t, "3")
        modMain.frmSelectorMultipleReturn.Clear()
        ' The serial's batch row must move from location 12 to 2.
        Assert.Equal(2, CInt(BD.Valor("SELECT location_id FROM warehouse_batchserialnumber WHERE id = " & serie)))
        ' 10 - 4 = 6 still pending in transit. quantity_received grows by 4, and reception stock
        ' grows by 4.
        Assert.Equal(6D, Num("SELECT stock_pending FROM warehouse_trace WHERE id = " & transito))
        Assert.Equal(recibido + 4, Num("SELECT quantity_received FROM warehouse_requesttransfer WHERE id = 3"))
        Assert.Equal(enRecepcion + 4, Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 7 AND location_id = 2"))
        ' El estado de la petición: 1 mientras falte por llegar, 2 cuando ha llegado todo.
        Assert.Equal(If(recibido + 4 >= 30, 2, 1), CInt(BD.Valor("SELECT transfer_status FROM warehouse_requesttransfer WHERE id = 3")))
    End Sub

    <Fact>
    Public Sub ExpedicionDeTraspaso_AlCerrarQuedaPendienteEnTransito()
        ' Type 4 transaction shipping against request transfer 2. Shipping 3 units lowers its
        ' quantity_pending by 3.
        Dim t As Integer = Prepara(4)
        Dim pendiente As Decimal = Num("SELECT quantity_pending FROM warehouse_requesttransfer WHERE id = 2")
        modBD.ExpedicionMercancia("6", 2, 3, "103", "4", 3, 5, 3, 1, t, "", 1)
        Assert.Equal(pendiente - 3, Num("SELECT quantity_pending FROM warehouse_requesttransfer WHERE id = 2"))
        ' On closing type "6", the transaction's trace toward 12 should keep 3 units as
        ' stock_pending.
        Assert.True(modBD.CloseTransaction(t, "6"))
        Assert.Equal(3D, Num("SELECT stock_pending FROM warehouse_trace WHERE transaction_id = " & t & " AND destination_id = 12"))
    End Sub

    <Fact>
    Public Sub Regularizacion_SubeElStockContadoDesdeOrigenDesconocido()
        Dim t As Integer = Prepara(7)
        Dim antes As Decimal = Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 5 AND location_id = 5")
        ' A regularization adds 1.5 to batch 5 at location 5, so fractional quantities must
        ' survive. The trace records source 9, which the test name calls the unknown origin.
        modBD.RegularizacionMercancia("7", 5, 1.5, "104", "5", 1, 9, 5, 16, t)
        Assert.Equal(antes + 1.5D, Num("SELECT stock FROM warehouse_batchlocation WHERE batch_id = 5 AND location_id = 5"))
        Assert.Equal(9, BD.Valor("SELECT source_id FROM warehouse_trace WHERE id = " & modMain.last_trace))
    End Sub

    <Fact>
    Public Sub NumerosDeSerie_RepetidoPendientesYAlta()
        Dim t As Integer = Prepara(0, "1, NULL")
        ' "SN-TAL-0001" is expected to be already registered for product 102.
        Assert.True(modBD.CheckSerialNumber(102, "SN-TAL-0001"))
        ' The serial includes the transaction id, so it is new on every run. CheckSerialNumber
        ' must report it as absent before it is added.
        Dim sn As String = "SN-PRUEBA-" & t
        Assert.False(modBD.CheckSerialNumber(102, sn))
        Dim linea As Integer = BD.Valor("INSERT INTO purchases_purchaseorderline (purchase_order_id, product_id, description, quantity, quantity_pending, unit_of_measure_id) VALUES (1, 102, 'Taladro', 1, 1, 1) RETURNING id")
        ' Receiving one unit of product 102 leaves that unit without a serial, so SerialPending
        ' becomes true.
        modBD.RecepcionMercancia("0", linea, 1, Nothing, "102", "", 1, 2, 1, t, "", 1)
        Dim lote As Integer = BD.Valor("SELECT batch_id FROM warehouse_trace WHERE id = " & modMain.last_trace)
        Assert.True(modBD.SerialPending(t))
        ' Adding the serial for that trace, batch and location 2 clears the pending state and
        ' registers the serial for product 102.
        modBD.AddSerialNumber(sn, 1, CInt(modMain.last_trace), lote, 2, False)
        Assert.False(modBD.SerialPending(t))
        Assert.True(modBD.CheckSerialNumber(102, sn))
    End Sub

    <Fact>
    Public Sub TipoDeEntrada_PorTipoYSocio()
        ' DameTipoEntrada maps a transaction type and two partner values to an entry type. Type
        ' "0" gives "0" or "1" depending on which partner is set, and "" when neither is set.
        Assert.Equal("0", modFunc.DameTipoEntrada("0", "1", ""))
        Assert.Equal("1", modFunc.DameTipoEntrada("0", "", "1"))
        ' Type "1" gives "2" or "3" in the same way. Types "3" and "4" map to "5" and "6" without
        ' any partner.
        Assert.Equal("2", modFunc.DameTipoEntrada("1", "", "1"))
        Assert.Equal("3", modFunc.DameTipoEntrada("1", "1", ""))
        Assert.Equal("5", modFunc.DameTipoEntrada("3", "", ""))
        Assert.Equal("6", modFunc.DameTipoEntrada("4", "", ""))
        Assert.Equal("", modFunc.DameTipoEntrada("0", "", ""))
    End Sub

    <Fact>
    Public Sub NumerosDeSerie_LaVentanaPorDefectoMuestraLaMedida()
        Prepara(0)
        ' symbols is shared module state filled from config_measure. Setting id as the primary key
        ' makes it usable for keyed lookups on the DataTable.
        modMain.symbols = modBD.DameTabla("config_measure", "id, symbol")
        modMain.symbols.PrimaryKey = {modMain.symbols.Columns("id")}
        ' Uses the project's default frmSN instance, which is why it is disposed at the end.
        Dim frmSN As frmSN = CALRODOR.My.MyProject.Forms.frmSN
        frmSN.trace = "2"
        frmSN.Units = 3
        frmSN.CargaSerials()
        Assert.Contains("(u)", frmSN.Label2.Text)
        ' For trace "2" and 3 units, the counter reads 3 of 3 with 0 pending.
        Assert.Contains("(3 / 3 , 0 pendientes)", frmSN.lblTrace.Text)
        frmSN.Dispose()
    End Sub
    ''' <summary>frmMain tras iniciar sesión: sus entradas de almacén activas.</summary>
    Private Shared Function Menu() As frmMain
        ' Beyond the session that Prepara sets up, the menu tests also mark the session as logged
        ' in and build frmMain through BD.Principal.
        BD.Conecta()
        modMain.ModoTrabajo = clsTipos.ModosTrabajo.Almacen
        modMain.Session.employee_id = 1
        modMain.Session.Session = True
        CALRODOR.My.Settings.NumReg = 20 ' como la instalación (setup.sh): sin él, la búsqueda del selector lo deja vacío
        Dim principal As frmMain = BD.Principal()
        ' EstadoSesion runs after the main form exists, and the tests then reach the warehouse
        ' menu entries on that form.
        modBD.EstadoSesion()
        Return principal
    End Function

    ''' <summary>Cierra la transacción abierta desde el menú y borra las transacciones vacías desde ultima.</summary>
    Private Shared Sub Termina(principal As frmMain, ultima As Integer)
        ' Closes every MDI child and confirms any frmConfirma that appears, so closing never waits
        ' for user input.
        BD.Atendiendo(Sub()
                          For Each f In principal.MdiChildren
                              f.Close()
                          Next
                      End Sub, Sub(f) If TypeOf f Is frmConfirma Then CType(f, frmConfirma).cmdOK.PerformClick())
        ' Transactions created after ultima that have no trace rows are deleted. This removes the
        ' empty transactions the menu flows leave behind and keeps any that received movements.
        BD.Valor("DELETE FROM warehouse_transaction WHERE id > " & ultima & " AND id NOT IN (SELECT transaction_id FROM warehouse_trace WHERE transaction_id IS NOT NULL)")
        modMain.Session.Session = False
    End Sub

    ''' <summary>En las opciones de SelectorOpciones, pulsa la de índice opcion.</summary>
    Private Shared Sub Elige(f As frmSelectorOpciones, opcion As Integer)
        ' Each option button's Tag holds its index, and First throws if no button has that index.
        f.TLPOptions.Controls.OfType(Of Button).First(Function(b) CInt(b.Tag) = opcion).PerformClick()
    End Sub

    <Fact>
    Public Sub Expedicion_NuevaConDosPedidosNoDejaLaSalidaVacia()
        Dim principal As frmMain = Menu()
        ' Counts open type 1 transactions with neither a customer nor a supplier, the empty
        ' outbound transactions the test must not leave behind.
        Dim vacias = Function() CInt(BD.Valor("SELECT COUNT(*) FROM warehouse_transaction WHERE type_of = 1 AND NOT close AND customer_id IS NULL AND supplier_id IS NULL"))
        Dim antes As Integer = vacias()
        Dim ultima As Integer = BD.Valor("SELECT max(id) FROM warehouse_transaction")
        Dim nuevo As Boolean = False
        Try
            ' NUEVO, salida, salida de pedidos y todos los pedidos pendientes (de varios clientes).
            Dim avisos As Integer = BD.Atendiendo(Sub() principal.SalidaAlmacénToolStripMenuItem.PerformClick(),
                                                  Sub(f)
                                                      ' The nuevo flag makes sure New is pressed only on
                                                      ' the first frmSelectorUnico. Any later selector is
                                                      ' left alone.
                                                      If TypeOf f Is frmSelectorUnico AndAlso Not nuevo Then
                                                          nuevo = True
                                                          CType(f, frmSelectorUnico).cmdNew.PerformClick()
                                                      ElseIf TypeOf f Is frmSelectorOpciones Then
                                                          Elige(f, 0)
                                                      ElseIf TypeOf f Is frmSelectorMultiple Then
                                                          ' Selects every pending order, from more than one
                                                          ' customer, and confirms. This is what should
                                                          ' produce at least two transactions that each have a
                                                          ' customer.
                                                          CType(f, frmSelectorMultiple).cmdAll.PerformClick()
                                                          CType(f, frmSelectorMultiple).cmdOk.PerformClick()
                                                      End If
                                                  End Sub)
            ' BD.Atendiendo returns a count that is 1 in the failed receipt above. Here it must be
            ' 0.
            Assert.Equal(0, avisos)
            Assert.True(CInt(BD.Valor("SELECT COUNT(*) FROM warehouse_transaction WHERE type_of = 1 AND customer_id IS NOT NULL AND id > " & ultima)) >= 2)
            ' The number of empty outbound transactions must be unchanged, so creating from
            ' several orders leaves no partner-less transaction behind.
            Assert.Equal(antes, vacias())
        Finally
            Termina(principal, ultima)
        End Try
    End Sub

    <Fact>
    Public Sub Expedicion_LasCerradasSeAbrenSoloParaLeer()
        Dim principal As frmMain = Menu()
        Dim ultima As Integer = BD.Valor("SELECT max(id) FROM warehouse_transaction")
        Try
            ' Searches for a closed reference and opens it. If the selector is still shown
            ' afterwards, it is cancelled so the flow can return.
            BD.Atendiendo(Sub() principal.SalidaAlmacénToolStripMenuItem.PerformClick(),
                          Sub(f)
                              Dim s As frmSelectorUnico = Cargado(f)
                              If s Is Nothing Then Exit Sub
                              s.txtSearch.Text = "WHT/O/261209"
                              s.cmdOpen.PerformClick()
                              If s.Visible Then s.cmdCancel.PerformClick()
                          End Sub)
            ' Single fails unless exactly one frmTransaction was opened.
            Dim frm As frmTransaction = principal.MdiChildren.OfType(Of frmTransaction).Single
            Assert.True(frm.StatusClose)
            ' A closed transaction has StatusClose set, and its close button shows the print
            ' caption instead of the close action.
            Assert.Equal("Imprime Albarán", frm.cmdCloseTransaction.Text)
        Finally
            Termina(principal, ultima)
        End Try
    End Sub

    ''' <summary>
    ''' El selector, una vez cargado: su búsqueda (tmrTyping) ha corrido y no sigue en curso debajo de
    ''' esta llamada (Loading y Unloading llaman a Application.DoEvents, y atiende puede correr dentro).
    ''' </summary>
    Private Shared Function Cargado(f As Form) As frmSelectorUnico
        Dim s = TryCast(f, frmSelectorUnico)
        ' A selector whose typing timer is still enabled has not finished its search yet, so the
        ' handler waits for a later call.
        If s Is Nothing OrElse s.tmrTyping.Enabled Then Return Nothing
        ' Returns Nothing if any frame on the current stack belongs to frmSelectorUnico.
        If New Diagnostics.StackTrace().GetFrames().Any(Function(m) m.GetMethod()?.DeclaringType Is GetType(frmSelectorUnico)) Then Return Nothing
        Return s
    End Function

    <Fact>
    Public Sub Expedicion_LaFlechaDejaSeleccionadaSoloSuFilaYEnterLaAbre()
        Dim principal As frmMain = Menu()
        Dim ultima As Integer = BD.Valor("SELECT max(id) FROM warehouse_transaction")
        ' txtSearch_KeyDown is private, so it is invoked through reflection with a KeyEventArgs to
        ' simulate a key press in the search box.
        Dim tecla = Sub(s As frmSelectorUnico, k As Keys) GetType(frmSelectorUnico).GetMethod("txtSearch_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(s, {s.txtSearch, New KeyEventArgs(k)})
        Dim segunda As String = "", seleccionadas As Integer = 0
        ' Buscando WHT/O/261209 salen esta, abierta, y la cerrada de la demostración.
        BD.Valor("INSERT INTO warehouse_transaction (reference, type_of, date, close, company_id, location_id, who_id) VALUES ('WHT/O/261209-PRUEBA', 1, now(), false, 1, 1, 1)")
        Try
            BD.Atendiendo(Sub() principal.SalidaAlmacénToolStripMenuItem.PerformClick(),
                          Sub(f)
                              Dim s As frmSelectorUnico = Cargado(f)
                              If s Is Nothing Then Exit Sub
                              ' The first time round, the handler only types the search and
                              ' returns, so the search can run before the rows are used.
                              If s.txtSearch.Text = "" Then
                                  s.txtSearch.Text = "WHT/O/261209"
                                  Exit Sub
                              End If
                              ' The handler acts only once there is a second row. It records that
                              ' row's id, presses Down and counts the selected rows before
                              ' pressing Enter.
                              If s.dgvSelector.Rows.Count > 1 Then
                                  segunda = s.dgvSelector.Rows(1).Cells("id").Value.ToString
                                  tecla(s, Keys.Down)
                                  seleccionadas = s.dgvSelector.SelectedRows.Count
                                  tecla(s, Keys.Enter)
                              End If
                              If s.Visible Then s.cmdCancel.PerformClick()
                          End Sub)
            Assert.Equal(1, seleccionadas)
            ' The transaction opened by Enter must be the second row's, which shows that Down
            ' moved both the selection and the row Enter acts on.
            Assert.Equal(segunda, principal.MdiChildren.OfType(Of frmTransaction).Single.transaction)
        Finally
            Termina(principal, ultima)
        End Try
    End Sub

    <Fact>
    Public Sub Movimiento_TodasLasUbicacionesPrimeroYElSelectorSeExportaAPdf()
        Dim principal As frmMain = Menu()
        Dim ultima As Integer = BD.Valor("SELECT max(id) FROM warehouse_transaction")
        Dim pdf As String = IO.Path.Combine(Application.StartupPath, "pdf.pdf")
        ' The file is deleted first so the final check reads a PDF written by this export.
        IO.File.Delete(pdf)
        Try
            BD.Atendiendo(Sub() principal.MovimientoAlmacénToolStripMenuItem.PerformClick(),
                          Sub(f) If TypeOf f Is frmSelectorUnico Then CType(f, frmSelectorUnico).cmdNew.PerformClick())
            Dim frm As frmTransaction = principal.MdiChildren.OfType(Of frmTransaction).Single
            ' A new movement opens with the first entry of the locations combo selected, the
            ' translated "todas".
            Assert.Equal(0, frm.cmbUbicaciones.SelectedIndex)
            Assert.Equal(modMain.Traduce("todas"), frm.cmbUbicaciones.Text)
            Dim todas As Integer = frm.dgvSelector.Rows.Count
            ' Estantería A1 (id 5) lista solo lo suyo.
            frm.cmbUbicaciones.SelectedValue = 5
            ' CargaTransaction is private. It is invoked to reload the grid after the location
            ' changes.
            GetType(frmTransaction).GetMethod("CargaTransaction", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, Nothing)
            ' Filtering by location 5 must return at least one row and fewer than the unfiltered
            ' list, and every row must be at location 5.
            Assert.InRange(frm.dgvSelector.Rows.Count, 1, todas - 1)
            Assert.All(frm.dgvSelector.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.Equal(5, CInt(r.Cells("location_id").Value)))

            ' Exportar el selector: PDF da el PDF.
            BD.Atendiendo(Sub() frm.cmdExportaExcel2.PerformClick(),
                          Sub(f)
                              If TypeOf f Is frmConfirma Then CType(f, frmConfirma).cmdOK.PerformClick()
                              ' Confirms any prompt and picks option 1 in the options selector,
                              ' the PDF export.
                              If TypeOf f Is frmSelectorOpciones Then Elige(f, 1)
                          End Sub)
            ' A PDF file begins with the "%PDF" header.
            Assert.StartsWith("%PDF", IO.File.ReadAllText(pdf))
        Finally
            IO.File.Delete(pdf)
            Termina(principal, ultima)
        End Try
    End Sub

    <Fact>
    Public Sub Peligrosidad_QuedanJustoLasClasesMarcadas()
        BD.Conecta()
        modMain.Session.id = 1
        ' string_agg with ORDER BY gives a stable comma list, so the result can be compared with
        ' "3,8".
        Dim clases = Function() BD.Valor("SELECT string_agg(typehazard_id::text, ',' ORDER BY typehazard_id) FROM products_product_type_hazard WHERE product_id = 107").ToString
        Dim antes As String = clases()
        Try
            modBD.ModificaPeligrosidad(107, "3,8")
            Assert.Equal("3,8", clases())
            ' Going from "3,8" to "8" must remove class 3, so the call replaces the product's
            ' classes instead of only adding to them.
            modBD.ModificaPeligrosidad(107, "8")
            Assert.Equal("8", clases())
        Finally
            ' Restores the classes read at the start, so shared data is unchanged even when an
            ' assertion fails.
            modBD.ModificaPeligrosidad(107, antes)
        End Try
    End Sub

End Class
