' Pruebas de las llamadas del programa a la API REST, contra el sustituto que arranca scripts/test.sh
' (stubs/ApiStub, puerto CALRODOR_STUB_PORT o 8800).
Public Class ApiTests

    Private Shared Sub ApuntaAlSustituto()
        BD.Conecta()
        modMain.ModoTrabajo = clsTipos.ModosTrabajo.Almacen
        modMain.uri = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("CALRODOR_STUB_PORT"), "8800") & "/api/"
    End Sub

    <Fact>
    Public Sub LoginUser_ObtieneElTokenDeLaApi()
        ApuntaAlSustituto()
        ' Clearing the token first means the length check below can pass only if LoginUser stored
        ' a token returned by the API.
        modMain.Session.tokenAPI = ""
        Assert.True(modBD.LoginUser("empleado@calrodor.test", "empleado123"))
        Assert.Equal(40, modMain.Session.tokenAPI.Length)
    End Sub

    <Fact>
    Public Sub DeserializeJSON_AceptaObjetoOLista()
        ' DeserializeJSON returns a list even when the JSON is a single object, and the second
        ' argument picks the target structure by name.
        Dim u As List(Of estructuras.UserAPI) = modFunc.DeserializeJSON("{""user"":""a@b"",""token"":""t1""}", "User")
        Assert.Equal("t1", u.Single.token)
        Dim r As List(Of estructuras.ResponseCloseMultiTransaction) = modFunc.DeserializeJSON("[{""results"":""ok"",""delivery_note_pk"":[7,8]}]", "ResponseCloseMultiTransaction")
        Assert.Equal({7, 8}, r(0).delivery_note_pk)
        Dim p As List(Of estructuras.ResponsePDF) = modFunc.DeserializeJSON("{""results"":""OK"",""file"":null}", "ResponsePDF")
        Assert.Null(p(0).file)
        ' Malformed JSON and an unknown structure name both come back as Nothing rather than
        ' throwing.
        Assert.Null(modFunc.DeserializeJSON("{no es json", "ResponsePDF"))
        Assert.Null(modFunc.DeserializeJSON("{}", "Desconocido"))
    End Sub

    ' Lo que hace frmTransaction (cmdCloseTransaction_Click) con una expedición: cerrarla, pedir su
    ' albarán y el PDF; después, al reimprimir (StatusClose), el albarán ya tiene PDF que descargar.
    <Fact>
    Public Sub CerrarExpedicion_DejaSuAlbaranEnLaTransaccion()
        ApuntaAlSustituto()
        modMain.Session.User = "admin@calrodor.test"
        modMain.Session.Pass = "admin123"
        modFunc.LoginAPI()
        ' The transaction is inserted straight into the remote database (conR). RETURNING id hands
        ' back its id as text, which is then concatenated into later SQL and JSON bodies.
        Dim t As String = BD.Valor("INSERT INTO warehouse_transaction (reference, type_of, company_id, location_id, customer_id) " &
                                   "VALUES ('WHT/O/PRUEBA-API', 1, 1, 1, 1) RETURNING id").ToString
        ' One trace line of 2 units gives the new transaction some content to close.
        BD.Valor("INSERT INTO warehouse_trace (company_id, transaction_id, batch_id, source_id, destination_id, stock, units) VALUES (1, " & t & ", 1, 5, 3, 2, 2)")
        Assert.True(modBD.CloseTransaction(CInt(t), "2"))

        ' Generating the delivery note through the API must also write its id into
        ' sale_delivery_note_id of the transaction. The next lines compare that column with the
        ' first delivery_note_pk of the response.
        Dim json As String = modFunc.POSTAPI("sales/deliverynote/generate/transaction/", "application/json", "{""company_id"": 1, ""transactions_ids"":[" & t & "]}")
        Dim respuesta As List(Of estructuras.ResponseCloseMultiTransaction) = modFunc.DeserializeJSON(json, "ResponseCloseMultiTransaction")
        Dim albaran As String = modBD.DameDato("warehouse_transaction", "sale_delivery_note_id", "id", t, "", "")
        Assert.Equal(respuesta(0).delivery_note_pk(0).ToString, albaran)

        ' POSTAPIFILE returns the path of the downloaded file, and its text must start with the
        ' PDF signature.
        Dim pdf As String = modFunc.POSTAPIFILE("sales/deliverynote/generate/pdf/", "application/json", "{""company_id"": 1, ""delivery_notes_pk"":[" & albaran & "]}")
        Assert.StartsWith("%PDF", IO.File.ReadAllText(pdf))
        ' Once the PDF exists, the get/pdf endpoint reports a file URL ending in
        ' /files/sales/<note id>.pdf, as the reprint path expects.
        Dim fichero As List(Of estructuras.ResponsePDF) = modFunc.DeserializeJSON(modFunc.GETAPI("sales/deliverynote/" & albaran & "/get/pdf/"), "ResponsePDF")
        Assert.EndsWith("/files/sales/" & albaran & ".pdf", fichero(0).file)
    End Sub
End Class
