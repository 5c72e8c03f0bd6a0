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
End Class
