' Logística: la preparación del envío de salidas cerradas desde frmMain y las rutinas de
' modBD_NewLogistic/modBD_Logistics tal como las llama la pantalla. Cada prueba crea sus propias salidas cerradas
' (pedido de venta PV-2026-0000 de la demo, B2B a España) y las borra al terminar.
Public Class LogisticaTests
    Implements IDisposable

    ''' <summary>
    ''' Ids of the transactions this test instance creates; Dispose deletes each one together with
    ''' its dependent rows.
    ''' </summary>
    Private ReadOnly salidas As New List(Of String)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the connection and warehouse work mode are set
    ''' before every test.
    ''' </summary>
    Public Sub New()
        BD.Conecta()
        modMain.ModoTrabajo = clsTipos.ModosTrabajo.Almacen
    End Sub

    ''' <summary>Salida cerrada con una línea de 5 tornillos al cliente, del pedido de venta o sin él.</summary>
    Private Function NuevaSalida(Optional conPedido As Boolean = True) As String
        ' Inserts a closed outgoing transaction (type_of 1, close true) and reads its id back
        ' through RETURNING. The id is kept as text because it is concatenated into later SQL.
        Dim t As String = BD.Valor("INSERT INTO warehouse_transaction (reference, type_of, date_close, close, company_id, location_id, who_id, customer_id) VALUES ('WHT/O/PRUEBA', 1, now(), true, 1, 1, 2, 1) RETURNING id").ToString
        ' One trace line of 5 units of product 101 from location 3 to 11. Passing 8 links it to
        ' the sale order line; NULL leaves it without an order, which the
        ' CargaTransactionsLogistic test uses to check filtering.
        BD.Valor("INSERT INTO warehouse_trace (company_id, transaction_id, batch_id, product_id, source_id, destination_id, stock, units, sale_order_line_id) VALUES (1, " & t & ", 1, 101, 3, 11, 5, 5, " & If(conPedido, "8", "NULL") & ")")
        ' Recorded before returning, so Dispose cleans up even when a later assertion fails.
        salidas.Add(t)
        Return t
    End Function

    Private Function Caja(order_tracking As Integer, carton As String) As Integer
        ' The new box id is read from modMain.last_trace right after AñadeCajaLogistica, so
        ' nothing may run in between.
        modBD.AñadeCajaLogistica(order_tracking, modBD.DameDataSet("logistics_carton", "*", "id", carton).Tables(0).Rows(0))
        Return CInt(modMain.last_trace)
    End Function

    Private Function Orden(order_tracking As String) As DataRow
        Return modBD.DameDataSet("logistics_ordertracking", "*", "id", order_tracking).Tables(0).Rows(0)
    End Function

    ''' <summary>Cierra cada pantalla de logística que se abra, tras pasarla por accion.</summary>
    Private Function CierraPantallas(accion As Action(Of frmLogistica)) As Timer
        ' Polls every 200 ms for visible frmLogistica forms. The list is walked backwards because
        ' closing a form removes it from Application.OpenForms.
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
                                     Dim f As Form = Application.OpenForms(i)
                                     If TypeOf f Is frmLogistica AndAlso f.Visible Then
                                         accion(f)
                                         f.Close()
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        ' Returned so the caller stops the polling by disposing it in a Using block.
        Return tmr
    End Function

    <Fact>
    Public Sub ProcesaTransactionLogistica_CreaElSeguimientoUnaVezYAbreLaPantalla()
        Dim frmMain As frmMain = CALRODOR.My.MyProject.Forms.frmMain
        Dim t As String = NuevaSalida()
        Dim lineas As New List(Of Integer)
        Using CierraPantallas(Sub(f) lineas.Add(f.dgvLineas.Rows.Count))
            frmMain.ProcesaTransactionLogistica("''", t, False)
            ' Processing the same transaction a second time must reuse the existing order
            ' tracking; the count of 1 below checks this.
            frmMain.ProcesaTransactionLogistica("''", t, False)
        End Using
        ' Both screens show the single trace line of the transaction.
        Assert.Equal({1, 1}, lineas.ToArray)
        Assert.Equal(1L, CLng(BD.Valor("SELECT COUNT(*) FROM logistics_ordertracking WHERE transaction_id = " & t)))
        Dim ot As String = BD.Valor("SELECT id FROM logistics_ordertracking WHERE transaction_id = " & t).ToString
        Assert.Equal("Almacén Central (ALM-C)", BD.Valor("SELECT E.name FROM logistics_ordertracking O JOIN logistics_entitytracking E ON E.id = O.origin_id WHERE O.id = " & ot))
        Assert.Equal("Ferretería López - Almacén", BD.Valor("SELECT E.name FROM logistics_ordertracking O JOIN logistics_entitytracking E ON E.id = O.destination_id WHERE O.id = " & ot))
        ' A new order tracking starts with status "0".
        Assert.Equal("0", Orden(ot)("status"))
        Assert.Equal("B2B", Orden(ot)("classification_sale_order"))
    End Sub

    <Fact>
    Public Sub CargaTransactionsLogistic_DejaLasQueTienenEnvioQueSeProcesanUnaTrasOtra()
        Dim frmMain As frmMain = CALRODOR.My.MyProject.Forms.frmMain
        Dim a As String = NuevaSalida(), sin As String = NuevaSalida(False), b As String = NuevaSalida()
        ' transactions_logistic is shared module state; it is cleared so leftovers from other
        ' tests do not mix in.
        modMain.transactions_logistic.Clear()
        modMain.transactions_logistic.AddRange({a, sin, b})
        ' Drops the transaction whose trace line has no sale order line and keeps the others in
        ' their original order.
        frmMain.CargaTransactionsLogistic()
        Assert.Equal({a, b}, modMain.transactions_logistic.ToArray)
        Assert.Contains("Ferretería López - AlmacénJorge López (ES)", frmMain.Msjs.Text)

        Dim vistas As New List(Of String)
        Using CierraPantallas(Sub(f) vistas.Add(BD.Valor("SELECT transaction_id FROM logistics_ordertracking WHERE id = " & f.order_tracking_id).ToString))
            ' With True, processing continues through the list, so screens for a and then b open
            ' in turn, as the collected transaction ids show.
            frmMain.ProcesaTransactionLogistica("''", modMain.transactions_logistic.Item(0), True)
        End Using
        Assert.Equal({a, b}, vistas.ToArray)
    End Sub

    <Fact>
    Public Sub CajasYPale_SeNumeranPorSeparadoYBorrarElPaleSueltaSusCajas()
        Dim frmMain As frmMain = CALRODOR.My.MyProject.Forms.frmMain
        ' OrderTrackingLogistica creates the order tracking for the new closed transaction and
        ' returns its id.
        Dim ot As Integer = CInt(frmMain.OrderTrackingLogistica(NuevaSalida()))
        ' Boxes of carton types 2 and 1, numbered 1 and 2 in creation order.
        Dim c1 As Integer = Caja(ot, "2"), c2 As Integer = Caja(ot, "1")
        modBD.AñadePaleLogistica(ot, c1 & "," & c2)
        ' Read at once because the next AñadePaleLogistica call overwrites last_trace.
        Dim p As String = modMain.last_trace
        ' Putting c2 on a second pallet moves it there. The check below finds that pallet with
        ' order 2, so pallets are numbered apart from boxes.
        modBD.AñadePaleLogistica(ot, c2.ToString)

        ' c1 keeps order 1 and cargo_type 0 (box), carries the carton's name, length, weight
        ' measure and empty weight, and hangs from the first pallet.
        Assert.Equal("1|0|Caja mediana|40.00|16|0.450|" & p, BD.Valor("SELECT ""order"" || '|' || cargo_type || '|' || name || '|' || length || '|' || weight_measure_id || '|' || empty_weight || '|' || father_id FROM logistics_cargotracking WHERE id = " & c1))
        Assert.Equal("2|0", BD.Valor("SELECT ""order"" || '|' || cargo_type FROM logistics_cargotracking WHERE id = " & c2))
        Assert.Equal("1|1|Palé Europeo", BD.Valor("SELECT ""order"" || '|' || cargo_type || '|' || name FROM logistics_cargotracking WHERE id = " & p))
        Assert.Equal(2L, CLng(BD.Valor("SELECT ""order"" FROM logistics_cargotracking WHERE father_id IS NULL AND cargo_type = '1' AND order_tracking_id = " & ot & " AND id <> " & p)))

        ' Deleting the pallet removes only the pallet row; c1 survives with father_id set back to
        ' null.
        modBD.BorraPaleLogistica(CInt(p))
        Assert.Equal(0L, CLng(BD.Valor("SELECT COUNT(*) FROM logistics_cargotracking WHERE id = " & p)))
        Assert.True(IsDBNull(BD.Valor("SELECT father_id FROM logistics_cargotracking WHERE id = " & c1)))
    End Sub

    <Fact>
    Public Sub ProductosEnCaja_PesoPropuestoCierreYVaciado()
        Dim frmMain As frmMain = CALRODOR.My.MyProject.Forms.frmMain
        Dim t As String = NuevaSalida()
        Dim ot As Integer = CInt(frmMain.OrderTrackingLogistica(t))
        Dim trace As Integer = CInt(BD.Valor("SELECT id FROM warehouse_trace WHERE transaction_id = " & t))
        Dim c As Integer = Caja(ot, "1")

        ' Two lines from the same trace, 2.5/2 and then 1/1.
        modBD.AñadeProductoCajaLogistica(c, 2.5, 2, trace)
        modBD.AñadeProductoCajaLogistica(c, 1, 1, trace)
        ' Peso propuesto: el peso de embalaje de los tornillos (0,55 kg) por cada línea de la caja.
        Assert.Equal(1.1, modBD.DamePesoProductosCaja(c.ToString), 3)
        ' The first line keeps the stock and units as given; the database renders them with three
        ' decimals.
        Assert.Equal("2.500|2.000", BD.Valor("SELECT stock || '|' || units FROM logistics_cargotrackingline WHERE cargo_tracking_id = " & c & " ORDER BY id LIMIT 1"))
        ' The handling text is passed already quoted as an SQL literal; the zeros with "null"
        ' below clear weight and measure, as the null coalesce shows.
        modBD.CierraCargo(c, 1.75, 16, "'frágil'")
        Assert.Equal("1.750|16|frágil", BD.Valor("SELECT weight || '|' || weight_measure_id || '|' || handling FROM logistics_cargotracking WHERE id = " & c))
        modBD.CierraCargo(c, 0, 0, "null")
        Assert.True(IsDBNull(BD.Valor("SELECT coalesce(weight, weight_measure_id) FROM logistics_cargotracking WHERE id = " & c)))

        ' Taking out by trace id removes every line of that trace from the box.
        modBD.SacaProductoCajaLogistica(trace)
        Assert.Equal(0L, CLng(BD.Valor("SELECT COUNT(*) FROM logistics_cargotrackingline WHERE cargo_tracking_id = " & c)))
        modBD.AñadeProductoCajaLogistica(c, 5, 5, trace)
        ' VaciaCajaLogistica removes the lines but keeps the box, while BorraCajaLogistica below
        ' removes both.
        modBD.VaciaCajaLogistica(c.ToString)
        Assert.Equal(0L, CLng(BD.Valor("SELECT COUNT(*) FROM logistics_cargotrackingline WHERE cargo_tracking_id = " & c)))
        modBD.AñadeProductoCajaLogistica(c, 5, 5, trace)
        modBD.BorraCajaLogistica(c)
        Assert.Equal(0L, CLng(BD.Valor("SELECT COUNT(*) FROM logistics_cargotrackingline WHERE trace_id = " & trace)))
        Assert.Equal(0L, CLng(BD.Valor("SELECT COUNT(*) FROM logistics_cargotracking WHERE id = " & c)))
    End Sub

    <Fact>
    Public Sub CambiaStatus_AplicaElAjusteDelPaisSegunHayaPaleYSellaLaFechaAlEnviar()
        Dim frmMain As frmMain = CALRODOR.My.MyProject.Forms.frmMain
        Dim ot As String = frmMain.OrderTrackingLogistica(NuevaSalida())
        Dim c As Integer = Caja(CInt(ot), "1")
        ' With only a box, status 1 sets shipper 1, shipping_due false and incoterm DAP.
        modBD.CambiaStatusOrderTracking(Orden(ot), "1")
        Assert.Equal("1|1|0|DAP", BD.Valor("SELECT status || '|' || shipper_id || '|' || shipping_due::int || '|' || incoterm FROM logistics_ordertracking WHERE id = " & ot))

        modBD.AñadePaleLogistica(CInt(ot), c.ToString)
        ' The same change after palletising the box yields shipping_due true and EXW.
        modBD.CambiaStatusOrderTracking(Orden(ot), "1")
        Assert.Equal("1|1|1|EXW", BD.Valor("SELECT status || '|' || shipper_id || '|' || shipping_due::int || '|' || incoterm FROM logistics_ordertracking WHERE id = " & ot))

        ' shipping_date stays empty until status "3" is applied.
        Assert.True(IsDBNull(Orden(ot)("shipping_date")))
        modBD.CambiaStatusOrderTracking(Orden(ot), "3")
        Assert.Equal("3", Orden(ot)("status"))
        Assert.False(IsDBNull(Orden(ot)("shipping_date")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each t As String In salidas
            ' Child rows go first: box lines, cargo, then the entities, whose ids are read from
            ' the order tracking before that row is deleted, then the order tracking, trace and
            ' transaction.
            BD.Valor("DELETE FROM logistics_cargotrackingline WHERE trace_id IN (SELECT id FROM warehouse_trace WHERE transaction_id = " & t & ");" &
                     "DELETE FROM logistics_cargotracking WHERE order_tracking_id IN (SELECT id FROM logistics_ordertracking WHERE transaction_id = " & t & ");" &
                     "DELETE FROM logistics_entitytracking WHERE id IN (SELECT origin_id FROM logistics_ordertracking WHERE transaction_id = " & t & " UNION SELECT destination_id FROM logistics_ordertracking WHERE transaction_id = " & t & ");" &
                     "DELETE FROM logistics_ordertracking WHERE transaction_id = " & t & ";" &
                     "DELETE FROM warehouse_trace WHERE transaction_id = " & t & ";" &
                     "DELETE FROM warehouse_transaction WHERE id = " & t)
        Next
        ' Leaves the shared list empty for the next test.
        modMain.transactions_logistic.Clear()
    End Sub
End Class
