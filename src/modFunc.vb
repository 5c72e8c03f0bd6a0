Option Compare Text
Imports System.IO
Imports System.Net

Module modFunc
    ''' <summary>
    ''' Shows the default frmLoading instance centred with the given text, then pumps pending window
    ''' messages with DoEvents so the window paints before the caller starts blocking work on the UI
    ''' thread. Any exception is swallowed, so a failure here never stops the load that follows.
    ''' </summary>
    Public Sub Loading(ByVal msj As String)
        Try
            frmLoading.lblMsj.Text = msj
            frmLoading.StartPosition = FormStartPosition.CenterScreen
            frmLoading.Show()
            Application.DoEvents()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Forwards the percentage and optional caption to frmLoading.UpdateProgress. Errors are
    ''' ignored, so a call made after Unloading has disposed the form does not break the caller's
    ''' loop.
    ''' </summary>
    Public Sub UpdateLoading(ByVal Progress As Integer, Optional ByVal Text As String = "")
        Try
            frmLoading.UpdateProgress(Progress, Text)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Disposes the frmLoading default instance instead of hiding it. Through the VB
    ''' default-instance mechanism, the next Loading call gets a fresh form. DoEvents lets the
    ''' screen repaint where the window was.
    ''' </summary>
    Public Sub Unloading()
        Try
            frmLoading.Dispose()
            Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Loads the whole product-code table into the shared dsCodes and binds it to bsCodes.
    ''' Unloading sits in Finally, so the loading window closes even when DameTabla throws. In that
    ''' case the error is swallowed and dsCodes keeps whatever it held before the call.
    ''' </summary>
    Public Sub CargaDSCodes()
        Try
            Loading("Cargando códigos, espere por favor...")
            dsCodes = DameTabla("products_productcode", "*")
            bsCodes.DataSource = dsCodes
            UpdateLoading(100)
        Catch ex As Exception
        Finally
            Unloading()
        End Try

    End Sub
    ''' <summary>
    ''' The FULL OUTER JOIN gives one row per product/GTIN pair. A product with several codes
    ''' appears several times, a product with none appears once with null C columns, and an orphan
    ''' code appears with null P columns. The column list from DameSelectProductosBusquedayStock
    ''' refers to the aliases P and C, so it only works with this FROM clause.
    ''' </summary>
    Public Sub CargaDSProductos()
        Try
            Loading("Cargando productos, espere por favor...")
            dsProductos = DameTabla("products_product P FULL OUTER JOIN products_gtincode C ON C.product_id = P.id", DameSelectProductosBusquedayStock())
            bsProductos.DataSource = dsProductos
            UpdateLoading(100)
        Catch ex As Exception
        Finally
            Unloading()
        End Try

    End Sub
    ''' <summary>
    ''' Keeps only sale-rate rows of idRate whose validity window contains the current time. A null
    ''' date_end is replaced by NOW(), which makes the window open-ended. For example, a row
    ''' starting last month with no end date is included, and one that ended yesterday is not.
    ''' </summary>
    Public Sub CargaDSTarifa(ByVal idRate As String)
        Try
            Loading("Cargando tarifas, espere por favor...")
            dsTarifas = DameTabla("products_productratesale PRSC", "*", "PRSC.rate_id", idRate, " AND NOW() BETWEEN PRSC.date_start AND (CASE WHEN(PRSC.date_end IS NULL) THEN NOW() ELSE PRSC.date_end END)")
            bsTarifas.DataSource = dsTarifas
            UpdateLoading(100)
        Catch ex As Exception
        Finally
            Unloading()
        End Try

    End Sub
    ''' <summary>
    ''' Builds dsFamilias with each family's full code but without the per-family product count.
    ''' Unlike CargaDSFamilias, it does not call GuardaCountFamilias, so it neither needs
    ''' bsProductos loaded nor touches its filter.
    ''' </summary>
    Public Sub CargaDSFamilias2()
        Try
            Loading("Cargando familias, espere por favor...")
            ' The self-joins climb at most four parent levels above F1. Any ancestor beyond F5
            ' contributes nothing to the code.
            Dim tablas As String = "config_familyproduct F1 LEFT JOIN config_familyproduct F2 ON F2.id = F1.father_id LEFT JOIN config_familyproduct F3 ON F3.id = F2.father_id LEFT JOIN config_familyproduct F4 ON F4.id = F3.father_id LEFT JOIN config_familyproduct F5 ON F5.id = F4.father_id"
            Dim Campos As String = "F1.id as id, F1.family as family, F1.father_id, "
            ' Concatenates codes from the most distant ancestor down to the family itself, with
            ' each missing level turned into '' so a NULL does not blank the whole string. For
            ' example, parent code "01" and child code "03" give "0103" for the child.
            Dim codeFamily As String = "CASE WHEN F5.code IS NULL THEN '' ELSE F5.code END || CASE WHEN F4.code IS NULL THEN '' ELSE F4.code END || CASE WHEN F3.code IS NULL THEN '' ELSE F3.code END || CASE WHEN F2.code IS NULL THEN '' ELSE F2.code END || CASE WHEN F1.code IS NULL THEN '' ELSE F1.code END"
            dsFamilias = DameTabla(tablas, Campos & codeFamily & " as code")
            ' Setting id as primary key lets callers locate a family with Rows.Find. It fails if
            ' the query ever returns duplicate ids.
            dsFamilias.PrimaryKey = {dsFamilias.Columns("id")}
            UpdateLoading(100)
        Catch ex As Exception

        Finally
            Unloading()
        End Try

    End Sub
    ''' <summary>
    ''' Same family load as CargaDSFamilias2, plus a placeholder count column that
    ''' GuardaCountFamilias fills. Per-family counts are taken from bsProductos, so CargaDSProductos
    ''' must have run first. Because that source has one row per product/code pair, a product with
    ''' several codes is counted once per code.
    ''' </summary>
    Public Sub CargaDSFamilias()
        Try
            Loading("Cargando familias, espere por favor...")
            Dim tablas As String = "config_familyproduct F1 LEFT JOIN config_familyproduct F2 ON F2.id = F1.father_id LEFT JOIN config_familyproduct F3 ON F3.id = F2.father_id LEFT JOIN config_familyproduct F4 ON F4.id = F3.father_id LEFT JOIN config_familyproduct F5 ON F5.id = F4.father_id"
            Dim Campos As String = "F1.id as id, F1.family as family, F1.father_id, '' as count, "
            Dim codeFamily As String = "CASE WHEN F5.code IS NULL THEN '' ELSE F5.code END || CASE WHEN F4.code IS NULL THEN '' ELSE F4.code END || CASE WHEN F3.code IS NULL THEN '' ELSE F3.code END || CASE WHEN F2.code IS NULL THEN '' ELSE F2.code END || CASE WHEN F1.code IS NULL THEN '' ELSE F1.code END"
            dsFamilias = DameTabla(tablas, Campos & codeFamily & " as code")
            dsFamilias.PrimaryKey = {dsFamilias.Columns("id")}
            ' Correlated subquery giving, for each product, the same concatenated family code that
            ' the main query builds for its family.
            Dim Colums As String = "(SELECT " & codeFamily & " FROM " & tablas & " WHERE F1.id = products_product.family_id)"
            ' Groups products by full family code and counts them. Products without a family fall
            ' into the '' group through coalesce. The result goes to dsFamiliasCount and is keyed
            ' by code.
            dsFamiliasCount = DameTabla("products_product", "coalesce(" & Colums & ",'') as code, COUNT(*) as num",,,,,, "code")
            dsFamiliasCount.PrimaryKey = {dsFamiliasCount.Columns("code")}
            GuardaCountFamilias()
        Catch ex As Exception

        Finally
            Unloading()
        End Try
    End Sub
    ''' <summary>
    ''' Counts, for each row of dsFamilias, how many bsProductos entries have that family_id. It
    ''' does this by temporarily filtering the shared binding source. The progress bar advances one
    ''' step per family, and the caller's filter is restored in Finally even if a row fails.
    ''' </summary>
    Private Sub GuardaCountFamilias()
        Dim filtroAnterior As String = bsProductos.Filter
        Try
            Dim cont As Integer = 1
            For Each dr As DataRow In dsFamilias.Rows
                ' The "1=1" prefix gives the clause returned by modBD.FCwhere something to attach
                ' to, so it can be used exactly as built.
                Dim where As String = modBD.FCwhere("family_id", dr("id"))
                bsProductos.Filter = "1=1" & where
                dr("count") = bsProductos.List.Count
                ' The division yields a Double, which is rounded when passed as the Integer
                ' Progress. With three families the steps are 33, 67 and 100, so the last family
                ' always reports 100 whatever the count.
                UpdateLoading(cont * 100 / dsFamilias.Rows.Count, "Cargando productos de familias, espere por favor... " & vbCrLf & dr("family"))
                cont += 1
            Next
        Catch ex As Exception
            ' On failure the shared ProgressPercent is forced to 100 instead of leaving a partial
            ' value behind.
            ProgressPercent = 100
        Finally
            bsProductos.Filter = filtroAnterior
        End Try
    End Sub
    ''' <summary>
    ''' Loads warehouse locations together with their full path name. An empty path becomes ''
    ''' through COALESCE. It then computes the main warehouse's descendant locations. Unloading is
    ''' called on both the success path and the error path.
    ''' </summary>
    Public Sub CargaDSLocations()
        Try
            Loading("Cargando ubicaciones de almacén, espere por favor...")
            dsLocations = DameTabla("warehouse_location L LEFT JOIN warehouse_locationpath LP ON L.id = LP.id", "L.*, COALESCE(LP.path,'') As nombrecompleto")
            ' A BindingSource over a DataTable works through the table's DefaultView. Giving
            ' bsLocationsShort its own Copy keeps its filter and sort from changing what
            ' bsLocations shows.
            bsLocationsShort.DataSource = dsLocations.Copy
            bsLocations.DataSource = dsLocations
            UpdateLoading(50, "Cargando ubicaciones del almacén principal, espere por favor... ")
            CargaLCWhereMain()
            Unloading()
        Catch ex As Exception
            Unloading()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the shared LCWhereMain from LocationChildrenDB for the warehouse in My.Settings. If
    ''' that throws, the previous value stays and only ProgressPercent is set to 100.
    ''' </summary>
    Private Sub CargaLCWhereMain()
        Try
            LCWhereMain = LocationChildrenDB(My.Settings.Warehouse)
        Catch ex As Exception
            ProgressPercent = 100
        End Try
    End Sub
    ''' <summary>
    ''' Searches font sizes from 10 upward for the first one whose wrapped text is taller than the
    ''' control (minus a 3-pixel margin), then applies a font two points smaller. If size 24 is the
    ''' first to overflow, rngMax becomes 23 and the font is set to 22. If nothing overflows, 99 is
    ''' used; if even 10 overflows, 8 is used. Empty text leaves the font unchanged.
    ''' </summary>
    Public Sub AjusteTamañoTexto(ByVal LBL As Control)
        Dim texto As String = LBL.Text
        If texto.Length > 0 Then
            Dim rngMax As Integer = 100
            Dim rngMin As Integer = 10
            Dim currentSize As Integer
            Dim wide As Integer = LBL.DisplayRectangle.Width - 3
            Dim high As Integer = LBL.DisplayRectangle.Height - 3
            Using gr As Graphics = LBL.CreateGraphics
                For currentSize = rngMin To rngMax
                    ' Each trial font is disposed at once; only the final New Font outlives the
                    ' loop.
                    Using proofFont As Font = New Font(LBL.Font.FontFamily, currentSize)
                        Dim size As SizeF = gr.MeasureString(LBL.Text, proofFont, wide)
                        If size.Height > high Then
                            rngMax = currentSize - 1
                            Exit For
                        End If
                    End Using
                Next
            End Using
            LBL.Font = New Font(LBL.Font.FontFamily, rngMax - 1)
            LBL.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Shows a message in frmMain's Msjs label, with the advice image by default or the ok image
    ''' when ok is True. Before enabling tmrMsj it resets frmMain.tmr to 0 and sets tmr_max from
    ''' tmrmax (6 by default), so each call starts the timer's count again. Any failure, such as
    ''' frmMain not yet created, is swallowed.
    ''' </summary>
    Public Sub Msj(ByVal msj As String, Optional ByVal ok As Boolean = False, Optional tmrmax As Integer = 6)
        Dim UseOk As Boolean = True
        Try
            frmMain.Msjs.BackColor = System.Drawing.Color.DarkSalmon
            If Not ok Then
                frmMain.Msjs.Image = My.Resources.advice
            ElseIf ok = UseOk Then
                frmMain.Msjs.Image = My.Resources.ok
            End If
            frmMain.Msjs.Text = msj
            frmMain.tmr = 0
            frmMain.tmr_max = tmrmax
            frmMain.tmrMsj.Enabled = True
        Catch ex As Exception
        End Try


    End Sub
    ''' <summary>
    ''' Shows frmConfirma modally over frm and returns the module-level frmConfirmaReturn after it
    ''' closes. The dialog is expected to have set that value; otherwise the last stored value comes
    ''' back. An omitted BGColor arrives as Color.Empty, which compares equal to Nothing and selects
    ''' SystemColors.Control.
    ''' </summary>
    Public Function MsgConfirma(frm As Form, msj As String, Optional BGColor As Color = Nothing, Optional OnlyOK As Boolean = False) As Boolean
        Dim conf As New frmConfirma
        With conf
            .BackColor = IIf(BGColor = Nothing, SystemColors.Control, BGColor)
        End With

        conf.Owner = frm
        conf.lblMensaje.Text = msj
        conf.OnlyOK = OnlyOK
        conf.ShowDialog()
        conf.Dispose()

        Return frmConfirmaReturn
    End Function
    ''' <summary>
    ''' Seeds frmFechaReturn with Fecha before showing frmFecha, so the caller gets Fecha back if
    ''' the dialog does not set another value. The ToShortDateString/CDate round trip drops the time
    ''' part in the current culture's format.
    ''' </summary>
    Public Function SelFecha(frm As Form, msj As String, Fecha As Date, Optional MinDate As Date = #1/1/1900#) As Date
        Dim sel As New frmFecha
        sel.Owner = frm
        sel.lblMensaje.Text = msj
        sel.MinDate = MinDate
        frmFechaReturn = CDate(Fecha.ToShortDateString)

        sel.ShowDialog()
        sel.Dispose()

        Return frmFechaReturn
    End Function
    ''' <summary>
    ''' Appends the hex code of each character with no padding or separator. "AB" gives "4142", but
    ''' a code below 16 gives a single digit. Data is ByRef and is consumed from the front one
    ''' character at a time, so the caller's variable ends up as an empty string.
    ''' </summary>
    Public Function StrToHex(ByRef Data As String) As String
        Dim output As String = ""
        Do Until Data.Length = 0
            Dim ThisHex As String
            ThisHex = Hex(Asc(Data.Substring(0, 1).ToString()))
            Data = Data.Substring(1, Data.Length - 1)
            output &= ThisHex
        Loop
        Return output
    End Function
    ''' <summary>
    ''' Reads the input two hex digits at a time and turns each byte into a character through Chr.
    ''' "4142" gives "AB". A trailing odd digit is ignored, and a non-hex pair throws
    ''' FormatException from Convert.ToByte.
    ''' </summary>
    Public Function HexToString(ByVal hex As String) As String
        Dim newString As New System.Text.StringBuilder(hex.Length \ 2)
        For i As Integer = 0 To hex.Length - 2 Step 2
            newString.Append(Chr(Convert.ToByte(hex.Substring(i, 2), 16)))
        Next
        Return newString.ToString()
    End Function

    ''' <summary>
    ''' Função criada para calcular qual o último digito do NIF
    ''' </summary>
    ''' <param name="strA">NIF ou NIE</param>
    ''' <returns>Retorna o NIF completo (NIF+último dígito)</returns>
    Public Function CalculaNIF(strA As String) As String
        ' The work variables hold the running digit sum, the value being reduced, the quotient and
        ' the loop index. They are reused for the final remainder.
        Dim intB As Integer
        Dim intC As Integer
        Dim intD As Integer
        Dim intI As Integer
        Dim valido As New Text.StringBuilder
        ' Blank input returns "" before any arithmetic.
        strA = Trim(strA)
        If Len(strA) = 0 Then Return ""

        ' Keeps only decimal digits, so "X1234567" is reduced to "1234567". The returned string
        ' therefore never contains the original prefix letter.
        For intI = 0 To strA.Length - 1
            If ("0123456789").IndexOf(strA.Chars(intI)) > -1 Then
                valido.Append(strA.Chars(intI))
            End If
        Next
        strA = valido.ToString

        intB = 0
        ' Val yields a Double, which is stored in an Integer. A digit string above
        ' Integer.MaxValue throws OverflowException out of this function.
        intC = Val(strA)
        ' Sums the base-24 digits of the number. Since 24 leaves remainder 1 when divided by 23,
        ' that sum has the same remainder modulo 23 as the number itself. For 12345678 the digits
        ' are 6, 11, 1, 5, 13 and 1, which sum to 37.
        Do
            intD = Int(intC / 24)
            intC = intC - (24 * intD)
            intB = intB + intC
            intC = intD
        Loop While intD <> 0

        ' The final remainder modulo 23 lies in 0 to 22. For 37 it is 14.
        intD = Int(intB / 23)
        intC = intB - (23 * intD)

        ' The remainder plus one picks a letter from the 23-letter table, so remainder 14 selects
        ' the 15th letter. 12345678 becomes "12345678Z".
        Return strA & Mid("TRWAGMYFPDXBNJZSQVHLCKE", intC + 1, 1)
    End Function
    ''' <summary>
    ''' Validates an identifier made of digits plus a final check letter. It maps a leading X, Y or
    ''' Z to 0, 1 or 2, recomputes the letter with CalculaNIF over everything but the last
    ''' character, and compares the result with the whole value. Empty input throws on Substring
    ''' instead of returning False.
    ''' </summary>
    Public Function Verificar_NIF(valor As String) As Boolean
        Dim Texto As String
        valor = valor.ToUpper
        ' The three replacements are checked one after another, but only the first character is
        ' changed. "X1234567L" becomes "01234567L".
        If valor.Substring(0, 1) = "X" Then
            valor = "0" & valor.Substring(1)
        End If
        If valor.Substring(0, 1) = "Y" Then
            valor = "1" & valor.Substring(1)
        End If
        If valor.Substring(0, 1) = "Z" Then
            valor = "2" & valor.Substring(1)
        End If
        ' Everything except the last character is the numeric part. It must be at least 7
        ' characters and numeric, or the check fails without calling CalculaNIF.
        Dim numero As String = valor.Substring(0, valor.Length - 1)


        If numero.Length >= 7 AndAlso IsNumeric(numero) Then
            Texto = CalculaNIF(numero)
        Else
            Return False
        End If

        ' Compares the normalised input with digits plus computed letter. For "01234567L" the
        ' number 1234567 leaves remainder 19 modulo 23, CalculaNIF returns "01234567L", and the
        ' result is True.
        If valor <> Texto Then
            Return False
        End If

        Return True

    End Function
    ''' <summary>
    ''' Checks a 9-character identifier: a leading letter from cad_letras, seven digits, then a
    ''' control character. The control is a digit or a letter depending on the leading letter.
    ''' Shorter input, a non-numeric middle, or a leading letter outside the list returns False
    ''' before any arithmetic.
    ''' </summary>
    Public Function Verificar_CIF(valor As String) As Boolean
        Dim cad_letras As String = "ABCDEFGHJKLMNPQRSUVWXYZ"
        valor = UCase(valor)
        If Len(valor) < 9 OrElse Not IsNumeric(Mid(valor, 2, 7)) Then
            Return False
        End If
        Dim letraOrg As String = Mid(valor, 1, 1)
        Dim numeroCIF As String = Mid(valor, 2, 7)
        Dim control As String
        Dim numero_CIF As String
        ' control takes everything from the ninth character on, so any character after the ninth
        ' makes the final comparison fail.
        control = Mid(valor, 9)
        Dim suma As Integer
        If InStr(cad_letras, letraOrg, CompareMethod.Text) = 0 Then
            Return False
        End If

        ' Digits in odd positions are doubled and their two decimal digits added; digits in even
        ' positions are added as they are. For 1234567 the terms are 2, 2, 6, 4, 1, 6 and 5,
        ' totalling 26.
        For i As Integer = 1 To 7
            If (i Mod 2 = 0) Then
                suma = suma + CInt(Mid(numeroCIF, i, 1))
            Else
                Dim mult As Integer = CInt(Mid(numeroCIF, i, 1)) * 2
                suma = suma + (mult \ 10 + mult Mod 10)
            End If
        Next

        ' The control digit brings the sum up to the next multiple of 10, so 26 gives 4 and 30
        ' gives 0.
        suma = (10 - suma Mod 10) Mod 10

        Select Case letraOrg
            ' For these leading letters the control is a letter: digit 1 maps to A (65), and 0 is
            ' treated as 10, giving J. "P1234567D" passes because 4 + 64 is the code of D.
            Case "K", "R", "P", "Q", "S"
                If suma = 0 Then suma = 10
                suma = suma + 64
                numero_CIF = Chr(suma)
            Case "X", "Y", "Z"
                ' For X, Y and Z, the eighth character of CalculaNIF's result is the check letter
                ' computed over the seven digits.
                numero_CIF = Mid(CalculaNIF(numeroCIF), 8, 1)
            Case Else
                ' The Integer is converted to its string form for the comparison, so "B12345674"
                ' passes with control "4".
                numero_CIF = suma
        End Select

        If control = numero_CIF Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Replaces a bound column with a checkbox column bound to the same data property, at the
    ''' requested display index. The new column is added before the old one is removed, so the grid
    ''' always has a column for that property. If no column has the name id_origen, the grid is left
    ''' unchanged.
    ''' </summary>
    Public Sub SustituyeColumnaCheckbox(DGV As DataGridView, id_origen As String, disp_index As Integer, nombre As String)
        Try
            If DGV.Columns.Item(id_origen) Is Nothing Then Exit Sub
            Dim colcheck As New DataGridViewCheckBoxColumn
            colcheck.HeaderText = nombre
            colcheck.DataPropertyName = id_origen
            colcheck.DisplayIndex = disp_index
            DGV.Columns.Add(colcheck)
            DGV.Columns.Remove(id_origen)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Maps a transaction type plus the presence of a supplier or customer to a movement code from
    ''' "0" to "7". The Case tests run in order, so type "0" with both parties present gives "0" and
    ''' type "1" with both gives "2". Type "0" or "1" with neither party matches nothing and returns
    ''' "".
    ''' </summary>
    Public Function DameTipoEntrada(type_of As String, supplier As String, customer As String) As String
        Try
            Select Case True
                Case type_of = "0" And Not supplier = "" : Return "0"
                Case type_of = "0" And Not customer = "" : Return "1"
                Case type_of = "1" And Not customer = "" : Return "2"
                Case type_of = "1" And Not supplier = "" : Return "3"
                Case type_of = "2" : Return "4"
                Case type_of = "3" : Return "5"
                Case type_of = "4" : Return "6"
                Case type_of = "7" : Return "7"
                Case Else : Return ""
            End Select
        Catch ex As Exception
            Return ""
        End Try


    End Function
    ''' <summary>
    ''' Width -2 makes each ListView column size itself to fit its header text. Only the sn and
    ''' stock headers are translated, and sn gets 10 extra pixels.
    ''' </summary>
    Public Sub FormatoColumnasLista(Lista As ListView)
        Try
            For Each Column As ColumnHeader In Lista.Columns
                Column.Width = -2

                Select Case Column.Text
                    Case "sn"
                        Column.Text = Traduce("sn")
                        Column.Width += 10
                    Case "stock"
                        Column.Text = Traduce("cantidad")
                End Select
            Next

        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Hides or relabels grid columns by matching each column's header text (not its Name) against
    ''' known field names. Option Compare Text makes the match case-insensitive. Because headers are
    ''' rewritten here, a second call sees translated text, so only translated headers that happen
    ''' to equal a listed name match again. Layout is suspended for the whole loop and resumed even
    ''' after a reported error.
    ''' </summary>
    Public Sub FormatoColumnas(DGV As DataGridView)
        Dim Col As DataGridViewColumn
        DGV.SuspendLayout()
        Try

            For Each Col In DGV.Columns
                Select Case Col.HeaderCell.Value
                    ' Only the first matching Case runs. A name listed here is just hidden, and no
                    ' later Case for the same name, such as value_tax, number or discount_tax,
                    ' takes effect.
                    Case "name_unaccent",
                         "description_oculto",
                         "image",
                         "type_value_tax",
                         "value_tax",
                         "pack1",
                         "pack2",
                         "number",
                         "date_oculto",
                         "product_rate_id",
                         "tax_id",
                         "type_discount",
                         "discount",
                         "discount_tax",
                         "units_conversion",
                         "price_units",
                         "busqueda",
                         "ean_oculto",
                         "alpha2_code_oculto",
                         "sort_oculto",
                         "hazard",
                         "selected_oculto",
                         "transaction_id",
                         "ret_val"
                        Col.Visible = False
                    Case "base_sin_desc", "importe_sin_desc", "base", "recargo", "equivalence_surcharge"
                        Col.Visible = False
                    Case "trade_name_unaccent", "customer_unaccent"
                        Col.Visible = False
                    ' Empty Case: these columns keep their current visibility and header.
                    Case "cash", "card", "credit", "date_oculto"
                    Case "quantity_oculto", "units_oculto", "measure_oculto"
                        Col.Visible = False
                    Case "code_bar"
                        Col.HeaderText = Traduce("codebar")
                    Case "codeUN"
                        Col.HeaderText = "Cód.UN"
                    Case "stock_oculto"
                        Col.Visible = False
                    Case "amount"
                        Col.HeaderText = Traduce("amount")
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Col.DefaultCellStyle.Format = "N2"
                    Case "receive"
                        Col.HeaderText = Traduce("receive")
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Col.DefaultCellStyle.Format = "N2"
                    Case "change"
                        Col.HeaderText = Traduce("change")
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Col.DefaultCellStyle.Format = "N2"
                    ' Key columns stay bound so code can still read them from the row, for example
                    ' FormateadoCelda's location_id and sn_oculto lookups, while the user does not
                    ' see them.
                    Case "id", "supplier_id", "customer_id", "measure_id", "unit_of_measure_id", "trace_id", "batch_id", "sn_oculto", "source_id", "destination_id", "product_id", "purchase_order_line_id", "sale_order_line_id", "request_transfer_id", "location_id", "expires", "location_destination_id", "group_of_id", "father_id", "multiplier", "family_id", "code_oculto"
                        Col.Visible = False
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "measure_symbol"
                        Col.HeaderText = Traduce("medida")
                    Case "forma_de_pago"
                        Col.HeaderText = Traduce("forma_de_pago")
                    Case "type_discount2"
                        Col.HeaderText = Traduce("tipo_descuento")
                        Col.DefaultCellStyle.Font = New Font("Segoe UI", 10, FontStyle.Italic)
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case "discount2"
                        Col.HeaderText = Traduce("descuento")
                        Col.DefaultCellStyle.Font = New Font("Segoe UI", 10, FontStyle.Italic)
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Col.DefaultCellStyle.Format = "N2"
                    Case "discount_tax_union"
                        Col.HeaderText = Traduce("descuento")
                        Col.DefaultCellStyle.Font = New Font("Segoe UI", 10, FontStyle.Italic)
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "discount_tax"
                        Col.HeaderText = Traduce("descuento")
                        Col.DefaultCellStyle.Font = New Font("Segoe UI", 10, FontStyle.Italic)
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Col.DefaultCellStyle.Format = "N2"
                    Case "precio"
                        Col.HeaderText = Traduce("precio")
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Col.DefaultCellStyle.Format = "N2"
                    ' pvp matches an empty Case and is left as it is; only pvp_tax gets the
                    ' translated "pvp" header and formatting.
                    Case "pvp"
                    Case "pvp_tax"
                        Col.HeaderText = Traduce("pvp")
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Col.DefaultCellStyle.Format = "N2"
                    Case "pvp_measure"
                        ' Header built from the module's currency symbol followed by "/X".
                        Col.HeaderText = currencysymbol & "/X"
                    Case "tarifa"
                        Col.HeaderText = Traduce("tarifa")
                    Case "importe"
                        Col.HeaderText = Traduce("importe")
                        Col.DefaultCellStyle.Font = New Font("Segoe UI", 11, FontStyle.Bold)
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' "c" formats the amount as currency in the current culture, unlike the
                        ' plain "N2" columns.
                        Col.DefaultCellStyle.Format = "c"
                    Case "margin"
                        Col.Visible = False
                    Case "marginshow"
                        Col.HeaderText = Traduce("margen")
                    Case "manufacturer"
                        Col.HeaderText = Traduce("marca")
                    Case "value_tax"
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Col.DefaultCellStyle.Format = "p"
                    Case "eanbtn"
                        Col.HeaderText = Traduce("ean")
                    Case "pack"
                        Col.HeaderText = Traduce("pack")
                        Col.DefaultCellStyle.Padding = New Padding(20, 0, 0, 0)
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case "pack_oculto"
                        Col.Visible = False
                    Case "password", "mobile", "picture", "avatar", "language", "timezone", "company_id", "purchase_delivery_note_id", "sale_delivery_note_id", "close", "who_id", "eliminable"
                        Col.Visible = False
                    Case "mobile_customer"
                        Col.HeaderText = Traduce("mobile_customer")
                    Case "telephone"
                        Col.HeaderText = Traduce("telephone")
                    Case "last_login"
                        Col.HeaderText = Traduce("ultimo_acceso")
                    Case "first_name"
                        Col.HeaderText = Traduce("nombre")
                    Case "last_name"
                        Col.HeaderText = Traduce("apellidos")
                    Case "sequence_number"
                        Col.HeaderText = Traduce("orden")
                    Case "type_of", "type_of2"
                        Col.HeaderText = Traduce("tipo")
                    Case "type_of_oculto"
                        Col.Visible = False
                    Case "reference"
                        Col.HeaderText = Traduce("referencia")
                    Case "date", "date_in"
                        Col.HeaderText = Traduce("fecha")
                    Case "send_date"
                        Col.HeaderText = Traduce("fecha_envio")
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case "received_date"
                        Col.HeaderText = Traduce("fecha_recepcion")
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case "usuario"
                        Col.HeaderText = Traduce("empleado")
                    Case "num_trazas"
                        Col.HeaderText = Traduce("num_operaciones")
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case "num_lineas"
                        Col.HeaderText = Traduce("num_lineas")
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case "stock"
                        Col.HeaderText = Traduce("stock")
                        Col.DefaultCellStyle.Format = "N3"
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "stock_pending"
                        Col.HeaderText = Traduce("stock_pending")
                        Col.DefaultCellStyle.Format = "N3"
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "cantidad"
                        Col.HeaderText = Traduce("cantidad")
                        Col.DefaultCellStyle.Format = "N3"
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "stock_disponible"
                        Col.HeaderText = Traduce("stock_disponible")
                        Col.DefaultCellStyle.Format = "N3"
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "units"
                        Col.HeaderText = Traduce("unidades")
                        Col.DefaultCellStyle.Format = "N3"
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "units_pending"
                        Col.HeaderText = Traduce("units_pending")
                        Col.DefaultCellStyle.Format = "N3"
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "request_stock"
                        Col.HeaderText = Traduce("request_stock")
                        Col.DefaultCellStyle.Format = "N3"
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "location"
                        Col.HeaderText = Traduce("almacen")
                    Case "destino", "destination", "location_destination"
                        Col.HeaderText = Traduce("almacen_destino")
                    Case "source"
                        Col.HeaderText = Traduce("almacen_origen")
                    Case "expiration_date"
                        Col.HeaderText = Traduce("fecha_caducidad")
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case "batch"
                        Col.HeaderText = Traduce("lote")
                    Case "batch_supplier"
                        Col.HeaderText = Traduce("lote_proveedor")
                    Case "supplier"
                        Col.HeaderText = Traduce("proveedor")
                    Case "customer"
                        Col.HeaderText = Traduce("cliente")
                    Case "trade_name"
                        Col.HeaderText = Traduce("nombre_comercial")
                    Case "name", "product_description"
                        Col.HeaderText = Traduce("producto")
                    Case "tax_identification_number"
                        Col.HeaderText = Traduce("tax_identification_number")
                    Case "status"
                        Col.HeaderText = Traduce("estado")
                    Case "number"
                        Col.HeaderText = Traduce("numero")
                    Case "description"
                        Col.HeaderText = Traduce("descripcion")
                    Case "quantity"
                        Col.HeaderText = Traduce("cantidad")
                        Col.DefaultCellStyle.Format = "N3"
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "quantity_pending"
                        Col.HeaderText = Traduce("cantidad_pendiente")
                        Col.DefaultCellStyle.Format = "N3"
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "quantity_received"
                        Col.HeaderText = Traduce("cantidad_recibida")
                        Col.DefaultCellStyle.Format = "N3"
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "quantity_order"
                        Col.HeaderText = Traduce("cantidad_pedida")
                        Col.DefaultCellStyle.Format = "N3"
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "quantity_sales"
                        Col.HeaderText = Traduce("cantidad_pedidos")
                        Col.DefaultCellStyle.Format = "N3"
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "peso"
                        Col.HeaderText = Traduce("peso")
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Col.DefaultCellStyle.Format = "N3"
                    Case "peso_oculto"
                        Col.DefaultCellStyle.Format = "N3"
                        Col.Visible = False
                    Case "additional_info"
                        Col.HeaderText = Traduce("informacion_adicional")
                    Case "article_code"
                        Col.HeaderText = Traduce("cod_art")
                    Case "measure"
                        Col.HeaderText = Traduce("medida_abrev")
                    Case "sn"
                        Col.HeaderText = Traduce("sn")
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case "num_sn"
                        Col.HeaderText = Traduce("num_sn")
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case "num_sn2"
                        Col.HeaderText = Traduce("num_sn")
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case "serialnumber"
                        Col.HeaderText = Traduce("sn")
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "transfer_status"
                        Col.HeaderText = Traduce("estado_traspaso")
                    Case "request_status"
                        Col.HeaderText = Traduce("estado_peticion_traspaso")
                    Case "toref"
                        Col.HeaderText = Traduce("toref")
                    Case "code"
                        Col.HeaderText = "EAN/UPC"
                    Case "num_line"
                        Col.HeaderText = "#"
                    Case "destino_envio"
                        Col.HeaderText = Traduce("destino_envio")
                    Case "shipping_date"
                        Col.HeaderText = Traduce("fecha_envio")
                    Case "shipper"
                        Col.HeaderText = Traduce("agencia_envio")
                    Case "incoterm"
                        Col.HeaderText = "INCOTERM"
                    Case "logistica_status"
                        Col.HeaderText = "Estado"
                    Case "width"
                        Col.HeaderText = Traduce("width")
                    Case "height"
                        Col.HeaderText = Traduce("height")
                    Case "length"
                        Col.HeaderText = Traduce("length")
                    Case "confirmation_date"
                        Col.HeaderText = "Fecha de confirmación"
                    Case "trading_offer"
                        Col.HeaderText = "Preventa"
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case "transaction_closed"
                        Col.HeaderText = "Trans.cerrada"
                        Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case "country_flag"
                        Col.HeaderText = "Símb."
                    Case "country_name"
                        Col.HeaderText = "País"
                    Case "classification"
                        Col.HeaderText = "Clasificación"
                End Select
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        DGV.ResumeLayout()

    End Sub
    ''' <summary>
    ''' CellFormatting helper that rewrites displayed values and colours by column Name, then
    ''' applies table-specific rules keyed "table/column". Some cases change the whole row's
    ''' DefaultCellStyle rather than just this cell, and those row colours persist until another
    ''' value sets them. Null and DBNull values are left untouched.
    ''' </summary>
    Public Sub FormateadoCelda(DGV As DataGridView, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs, table As String)

        DGV.SuspendLayout()
        Try

            If Not e.Value Is Nothing And Not e.Value Is Nothing And Not IsDBNull(e.Value) Then
                Select Case DGV.Columns(e.ColumnIndex).Name
                    Case "pack"
                        ' Shows a numeric pack quantity with three decimals; non-numeric values
                        ' are displayed as they are.
                        If IsNumeric(e.Value) Then e.Value = FormatNumber(e.Value, 3)
                    Case "sn"
                        Select Case e.Value
                            Case 0
                                e.Value = Traduce("no")
                            Case 1
                                e.Value = Traduce("si")
                        End Select
                    Case "trading_offer"
                        Select Case e.Value
                            Case 0
                                e.Value = Traduce("no")
                            Case 1
                                e.Value = Traduce("si")
                                e.CellStyle.BackColor = Color.LightCoral
                                e.CellStyle.SelectionBackColor = Color.LightCoral
                        End Select
                    Case "transaction_closed"
                        Select Case e.Value
                            Case 0
                                e.Value = Traduce("no")
                            Case 1
                                e.Value = Traduce("si")
                                e.CellStyle.BackColor = Color.LightCoral
                                e.CellStyle.SelectionBackColor = Color.LightCoral
                        End Select
                    Case "margin"
                        ' Negative margins turn red, including the selection background.
                        If e.Value < 0 Then
                            e.CellStyle.ForeColor = Color.Red
                            e.CellStyle.SelectionBackColor = Color.Red
                        End If
                    Case "num_sn"
                        ' The cell's count is compared numerically with the row's units, rounded
                        ' to an integer. With 3 serial numbers and 5.000 units the text becomes "3
                        ' / 5" in red. The text is blanked when sn_oculto is 0, so both the units
                        ' and sn_oculto cells must exist in the grid.
                        If e.Value < FormatNumber(DGV.Rows(e.RowIndex).Cells("units").Value, 0) Then
                            e.CellStyle.ForeColor = Color.Red
                        Else
                            e.CellStyle.ForeColor = Color.Black
                        End If
                        e.Value = e.Value & " / " & FormatNumber(DGV.Rows(e.RowIndex).Cells("units").Value, 0)
                        If DGV.Rows(e.RowIndex).Cells("sn_oculto").Value = 0 Then
                            e.Value = ""
                        End If
                    Case "expiration_date"
                        If CDate(e.Value) < Now Then
                            e.CellStyle.ForeColor = Color.Red
                            e.CellStyle.SelectionBackColor = Color.Red
                        End If
                    ' Both columns test the row's stock_pending against stock, whichever of the
                    ' two is being formatted. Zero pending is green, pending equal to stock is
                    ' coral, and anything else is sandy brown.
                    Case "stock_pending", "units_pending"
                        e.CellStyle.Font = New Font("Segoe UI", 10)
                        If e.Value = 0 Then
                            e.CellStyle.BackColor = Color.DarkSeaGreen
                            e.CellStyle.SelectionBackColor = Color.DarkSeaGreen
                        ElseIf DGV.Rows(e.RowIndex).Cells("stock_pending").Value = DGV.Rows(e.RowIndex).Cells("stock").Value Then
                            e.CellStyle.BackColor = Color.LightCoral
                            e.CellStyle.SelectionBackColor = Color.LightCoral
                        Else
                            e.CellStyle.BackColor = Color.SandyBrown
                            e.CellStyle.SelectionBackColor = Color.SandyBrown
                        End If
                    Case "location"
                        If Not IsDBNull(DGV.Rows(e.RowIndex).Cells("location_id").Value) Then
                            ' The stored text is replaced by the warehouse name looked up from the
                            ' row's id column. A DBNull id leaves the original value.
                            e.Value = NameWareHouseRapido(DGV.Rows(e.RowIndex).Cells("location_id").Value)
                        End If
                    Case "source"
                        If Not IsDBNull(DGV.Rows(e.RowIndex).Cells("source_id").Value) Then
                            e.Value = NameWareHouseRapido(DGV.Rows(e.RowIndex).Cells("source_id").Value)
                        End If
                    Case "destination"
                        If Not IsDBNull(DGV.Rows(e.RowIndex).Cells("destination_id").Value) Then
                            e.Value = NameWareHouseRapido(DGV.Rows(e.RowIndex).Cells("destination_id").Value)
                        End If
                    Case "location_destination"
                        If Not IsDBNull(DGV.Rows(e.RowIndex).Cells("location_destination_id").Value) Then
                            e.Value = NameWareHouseRapido(DGV.Rows(e.RowIndex).Cells("location_destination_id").Value)
                        End If
                    Case "transfer_status"
                        Select Case e.Value
                            Case "0"
                                e.Value = Traduce("pendiente")
                            Case "1"
                                e.Value = Traduce("parcial")
                            Case "2"
                                e.Value = Traduce("completo")
                        End Select
                    Case "request_status"
                        Select Case e.Value
                            Case "0"
                                e.Value = Traduce("pendiente")
                                ' Status colours are set on the row, not the cell, so the whole
                                ' line shows the request state.
                                DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.OrangeRed
                                DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Orange
                            Case "1"
                                e.Value = Traduce("aceptada")
                                DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.ForestGreen
                                DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.DarkSeaGreen
                            Case "2"
                                e.Value = Traduce("rechazada")
                                DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Firebrick
                                DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.DarkSalmon
                        End Select
                    Case "logistica_status"
                        Select Case e.Value
                            ' An empty status string is shown as "Sin logística" with a dark
                            ' salmon row.
                            Case ""
                                e.Value = "Sin logística"
                                DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Firebrick
                                DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.DarkSalmon
                            Case "0"
                                e.Value = Traduce("pendiente")
                                DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Chocolate
                                DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Orange
                            Case "1"
                                e.Value = "Pdte. aprobar"
                                DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.DarkGoldenrod
                                DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.DarkKhaki
                            Case "2"
                                e.Value = "Lista para enviar"
                                DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.ForestGreen
                                DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.DarkSeaGreen
                        End Select
                    Case "pesobtn"
                        e.Value = DGV.Rows(e.RowIndex).Cells("peso_oculto").FormattedValue
                    Case "eanbtn"
                        e.Value = DGV.Rows(e.RowIndex).Cells("ean_oculto").FormattedValue
                    Case "productbtn"
                        e.Value = DGV.Rows(e.RowIndex).Cells("description_oculto").FormattedValue
                End Select
                ' Builds the "table/column" key. When table is "", the key is the bare column name
                ' and none of the table-specific cases below match.
                Dim Columna As String = IIf(table = "", "", table & "/") & DGV.Columns(e.ColumnIndex).Name
                Select Case Columna
                    Case "purchases_purchaseorder/status", "sales_saleorder/status"
                        Select Case e.Value
                            Case "0"
                                e.Value = Traduce("pendiente")
                                DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Firebrick
                                DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.DarkSalmon
                            Case "1"
                                e.Value = Traduce("parcial")
                                DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.OrangeRed
                                DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Orange
                            Case "2"
                                e.Value = Traduce("completo")
                                DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.ForestGreen
                                DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.DarkSeaGreen
                        End Select
                    Case "warehouse_transaction/supplier"
                        ' "-" stands for no supplier. A real supplier turns the cell khaki;
                        ' otherwise ColorLostFocusTxt is used. The row's selection colour is olive
                        ' only when the customer cell is also "-", and reverts to the system
                        ' highlight when both are "-".
                        e.CellStyle.BackColor = IIf(e.Value <> "-", Color.Khaki, ColorLostFocusTxt)
                        If e.Value <> "-" And DGV.Rows(e.RowIndex).Cells("customer").Value = "-" Then DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Olive
                        If e.Value = "-" And DGV.Rows(e.RowIndex).Cells("customer").Value = "-" Then DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = SystemColors.Highlight
                    Case "warehouse_transaction/customer"
                        e.CellStyle.BackColor = IIf(e.Value <> "-", Color.DarkSalmon, ColorLostFocusTxt)
                        If e.Value <> "-" And DGV.Rows(e.RowIndex).Cells("supplier").Value = "-" Then DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Brown
                        If e.Value = "-" And DGV.Rows(e.RowIndex).Cells("supplier").Value = "-" Then DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = SystemColors.Highlight
                    Case "purchases_purchaseorder/order_type", "sales_saleorder/order_type"
                        Select Case e.Value
                            Case "0"
                                e.Value = Traduce("normal")
                            Case "1"
                                e.Value = Traduce("devolucion")
                        End Select
                    Case "warehouse_transaction/type_of"
                        Select Case e.Value
                            Case "0"
                                ' The same movement type reads differently depending on the
                                ' counterpart. Type 0 with supplier "-" is a sale return, and type
                                ' 1 with customer "-" is a purchase return, matching the
                                ' supplier/customer split in DameTipoEntrada.
                                If DGV.Rows(e.RowIndex).Cells("supplier").Value = "-" Then
                                    e.Value = Traduce("devolucion_venta")
                                Else
                                    e.Value = Traduce("entrada")
                                End If
                            Case "1"
                                If DGV.Rows(e.RowIndex).Cells("customer").Value = "-" Then
                                    e.Value = Traduce("devolucion_compra")
                                Else
                                    e.Value = Traduce("salida")
                                End If
                            Case "2"
                                e.Value = Traduce("movimiento")
                            Case "3"
                                e.Value = Traduce("entrada_traspaso")
                            Case "4"
                                e.Value = Traduce("salida_traspaso")
                            Case "7"
                                e.Value = Traduce("regularizacion")
                        End Select
                    ' Empty Case: for this joined trace query, type_of codes are shown without
                    ' translation.
                    Case "warehouse_trace TR LEFT JOIN warehouse_transaction T ON TR.transaction_id = T.id AND TR.company_id = T.company_id LEFT JOIN warehouse_batch B ON B.id = TR.batch_id AND B.company_id = TR.company_id/type_of"
                    Case "warehouse_location/type_of"
                        Select Case e.Value
                            Case "0"
                                e.Value = Traduce("view")
                            Case "1"
                                e.Value = Traduce("internal")
                            Case "2"
                                e.Value = Traduce("supplier")
                            Case "3"
                                e.Value = Traduce("customer")
                            Case "4"
                                e.Value = Traduce("inventory_loss")
                            Case "5"
                                e.Value = Traduce("production")
                            Case "6"
                                e.Value = Traduce("transit")
                            Case "7"
                                e.Value = Traduce("reception")
                            Case "8"
                                e.Value = Traduce("expedition")
                        End Select
                End Select
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Message, MsgBoxStyle.Critical)
        End Try
        DGV.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Looks through the application's open forms for one with the same Name. Option Compare Text
    ''' makes the comparison case-insensitive, and another instance of the same form counts as a
    ''' match.
    ''' </summary>
    Public Function CheckForm(_form As Form) As Boolean
        For Each frm As Form In Application.OpenForms
            If frm.Name = _form.Name Then Return True
        Next
        Return False
    End Function
    Public Sub EnableDisablePantalla(frm As Form, en_dis As Boolean)
        Try
            frm.Enabled = en_dis
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shows the wait cursor and suspends layout on the form and its direct child controls only;
    ''' nested controls are not suspended. DesbloqueaPantalla must follow to resume layout and
    ''' restore the cursor.
    ''' </summary>
    Public Sub BloqueaPantalla(frm As Form)
        Dim ctrl As Control
        Try
            Cursor.Current = Cursors.WaitCursor
            frm.SuspendLayout()
            For Each ctrl In frm.Controls
                ctrl.SuspendLayout()
            Next

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Reverses BloqueaPantalla. Each direct child resumes and is laid out before the form itself,
    ''' then the cursor returns to default.
    ''' </summary>
    Public Sub DesbloqueaPantalla(frm As Form)
        Dim ctrl As Control
        Try
            For Each ctrl In frm.Controls
                ctrl.ResumeLayout()
                ctrl.PerformLayout()
            Next
            frm.ResumeLayout()
            frm.PerformLayout()
            Cursor.Current = Cursors.Default
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Shows frm as an MDI child of contenedor after closing the children of frmMain. If a child
    ''' with the same Name is found, the method stops there. Children met earlier in the loop have
    ''' already been closed, while the match and any later children stay open.
    ''' </summary>
    Public Sub AbreMDI(ByVal frm As Form, contenedor As Form)
        Try
            Cursor.Current = Cursors.WaitCursor


            For Each child As Form In frmMain.MdiChildren
                If child.Name = frm.Name Then Exit Sub
                child.Close()
            Next
            ' Closing the configuration with changes ends the program (Application.Exit).
            If contenedor.IsDisposed Then Exit Sub

            frm.MdiParent = contenedor
            ' Sin Dock: la ventana hija se maximiza y ya llena el contenedor; en Mono, Dock Fill y
            ' maximizada se disputan el tamaño y la ventana tarda minutos en dibujarse.
            frm.Show()
            ' Going through Minimized first makes the assignment to Maximized a real state change,
            ' even if the form was already maximized.
            frm.WindowState = FormWindowState.Minimized
            frm.WindowState = FormWindowState.Maximized

            Cursor.Current = Cursors.Default
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Asks every MDI child of frmMain to close, then counts the children still open. A child whose
    ''' closing is cancelled stays, so a non-zero result means that many windows refused.
    ''' </summary>
    Public Function CierraMDIS() As Integer
        Try
            For Each child As Form In frmMain.MdiChildren

                child.Close()
            Next


        Catch ex As Exception

        End Try
        Dim mdis As Integer = (From f As Form In frmMain.MdiChildren Select f).Count()
        Return mdis
    End Function
    ''' <summary>
    ''' Opens a read-only detail view for the clicked grid cell, chosen by the "table/column" pair.
    ''' Each case builds a column list and an extra WHERE clause from the first selected row and
    ''' passes them to Visualizador. Without a selected row, SelectedRows(0) throws and the error is
    ''' shown in a message box.
    ''' </summary>
    Public Sub CompruebaCeldaVisualizador(ByRef frmParent As Form, table As String, column As Integer, DGV As DataGridView)
        Try
            Cursor.Current = Cursors.WaitCursor
            Select Case table & "/" & DGV.Columns(column).Name
                Case "warehouse_transaction/reference"
                    ' Trace columns for the transaction. The source and destination names are
                    ' empty placeholders here; FormateadoCelda fills them from source_id and
                    ' destination_id.
                    Dim _select As String = "date, source_id, '' As source, destination_id, '' As destination, units, stock, batch_id, (SELECT B.batch FROM warehouse_batch B WHERE B.id = warehouse_trace.batch_id) As batch, "
                    _select &= "purchase_order_line_id, sale_order_line_id, "
                    _select &= "(SELECT P.name FROM warehouse_batch B LEFT JOIN products_product P ON B.product_id = P.id WHERE B.id = batch_id) As name, "
                    _select &= "(SELECT COUNT(*) FROM warehouse_traceserialnumber SN WHERE SN.trace_id = warehouse_trace.id) As num_sn, "
                    _select &= "(SELECT P.sn FROM warehouse_trace T LEFT JOIN warehouse_batch B ON T.batch_id = B.id LEFT JOIN products_product P ON B.product_id = P.id WHERE T.id = warehouse_trace.id) As sn_oculto"
                    Dim where As String = " AND transaction_id = '" & DGV.SelectedRows(0).Cells("id").Value.ToString & "'"
                    ' When the transaction's reference contains "TO", only traces whose
                    ' destination is a location of type '6' are listed. In FormateadoCelda, that
                    ' code is shown as the "transit" location type.
                    If DameDato("warehouse_transaction", "reference", "id", DGV.SelectedRows(0).Cells("id").Value.ToString).Contains("TO") Then
                        where &= " AND destination_id IN (SELECT id FROM warehouse_location WHERE type_of = '6')"
                    End If
                    Visualizador(frmParent, "warehouse_trace", where, "Transacción " & DGV.SelectedRows(0).Cells("reference").Value.ToString, "batch", _select)
                Case "warehouse_trace/batch"
                    Visualizador(frmParent, "warehouse_batch", " AND id = '" & DGV.SelectedRows(0).Cells("batch_id").Value.ToString & "'", "Lote " & DGV.SelectedRows(0).Cells("batch").Value.ToString, "batch", "batch")
                ' Empty Cases: clicking these columns opens nothing.
                Case "warehouse_transaction/usuario"


                Case "warehouse_trace/num_sn"
                Case "sales_saleorderline L LEFT JOIN sales_saleorder O ON L.sale_order_id = O.id/pack"
                    Dim _select As String = "id, description, quantity, quantity_pending, additional_info, article_code"
                    Dim where As String = " AND id = '" & DGV.SelectedRows(0).Cells("father_id").Value.ToString & "'"
                    Visualizador(frmParent, "sales_saleorderline", where, "Transacción ", "description", _select)
                Case "purchases_purchaseorderline L LEFT JOIN purchases_purchaseorder O ON L.purchase_order_id = O.id/pack"
                    Dim _select As String = "id, description, quantity, quantity_pending, additional_info, article_code"
                    Dim where As String = " AND id = '" & DGV.SelectedRows(0).Cells("father_id").Value.ToString & "'"
                    Visualizador(frmParent, "purchases_purchaseorderline", where, "Transacción ", "description", _select)
                Case "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON BL.batch_id = B.id LEFT JOIN products_product P ON B.product_id = P.id AND B.company_id = P.company_id/num_sn2"
                    ' The serial-number list opens only when the row reports at least one serial
                    ' number.
                    If DGV.SelectedRows(0).Cells("num_sn2").Value > 0 Then
                        Dim _select As String = "sn As serialnumber, stock"
                        Dim where As String = " AND batch_id = " & DGV.SelectedRows(0).Cells("batch_id").Value.ToString & " AND location_id = " & DGV.SelectedRows(0).Cells("location_id").Value.ToString
                        Visualizador(frmParent, "warehouse_batchserialnumber", where, "S/N ", "serialnumber", _select)
                    End If
                Case "warehouse_trace TR LEFT JOIN warehouse_transaction T ON TR.transaction_id = T.id AND TR.company_id = T.company_id LEFT JOIN warehouse_batch B ON B.id = TR.batch_id AND B.company_id = TR.company_id/num_sn"
                    Dim _select As String = "sn As serialnumber, stock"
                    Dim where As String = " AND trace_id = " & DGV.SelectedRows(0).Cells("id").Value.ToString
                    Visualizador(frmParent, "warehouse_traceserialnumber", where, "S/N ", "serialnumber", _select)
                Case "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON BL.batch_id = B.id/num_sn"
                    Dim _select As String = "sn As serialnumber, stock"
                    Dim where As String = " AND batch_id = " & DGV.SelectedRows(0).Cells("batch_id").Value.ToString & " AND location_id = " & DGV.SelectedRows(0).Cells("location_id").Value.ToString
                    Visualizador(frmParent, "warehouse_batchserialnumber", where, "S/N ", "serialnumber", _select)
                Case "warehouse_batchlocation BL LEFT JOIN warehouse_batch B ON BL.batch_id = B.id/batch"
                    Visualizador(frmParent, "warehouse_batchlocation", " AND batch_id = '" & DGV.SelectedRows(0).Cells("batch_id").Value.ToString & "'", "Lote " & DGV.SelectedRows(0).Cells("batch").Value.ToString, "location", "location_id, (SELECT L.name FROM warehouse_location L WHERE L.id = location_id) As location, units, stock")
            End Select
            Cursor.Current = Cursors.Default

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Creates a frmVisualizador, copies the query parameters into it and shows it modally. The
    ''' Optional defaults are "*" for all columns, ordering by id, and no return field.
    ''' premultiselect is only set when not empty. The form is not disposed here.
    ''' </summary>
    Public Sub Visualizador(ByRef frm As Form, table As String, whereexterno As String, texto As String, campos_busqueda As String, Optional _select As String = "*", Optional ret As Boolean = False, Optional retField As String = "", Optional order As String = "id", Optional maximized As Boolean = False, Optional canMax As Boolean = True, Optional multiselect As Boolean = False, Optional premultiselect As String = "0")
        Try
            Dim ctrl As frmVisualizador = New frmVisualizador
            With ctrl
                If maximized Then .WindowState = FormWindowState.Maximized
                .ret = ret
                .retField = retField
                ._select = _select
                .texto = texto
                .whereexterno = whereexterno
                .order = order
                .table = table
                .campos_busqueda = campos_busqueda
                If Not canMax Then .cmdMax.Enabled = False
                .multiselect = multiselect
                If premultiselect <> "" Then .premultiselect = premultiselect
                ' For an MDI child, ParentForm is its MDI parent, so FadingForm is applied to the
                ' outer window. Otherwise frm itself is used. The second call with 50 and 100 runs
                ' on the same target after the dialog closes.
                If frm.ParentForm IsNot Nothing Then
                    ExtendedMethods.FadingForm(frm.ParentForm)
                Else
                    ExtendedMethods.FadingForm(frm)
                End If
                .ShowDialog()

                If frm.ParentForm IsNot Nothing Then
                    ExtendedMethods.FadingForm(frm.ParentForm, 50, 100)
                Else
                    ExtendedMethods.FadingForm(frm, 50, 100)
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Shows frmEntradaEscrita modally with the given text. The progress bar is enabled only when
    ''' both PBValue and PBMax are non-zero, and PBValue must not exceed PBMax or the assignment
    ''' throws and only a message box appears.
    ''' </summary>
    Public Sub EntradaEscrita(ByRef frm As Form, texto As String, Optional PBValue As Integer = 0, Optional PBMax As Integer = 0)
        Try
            Dim ctrl As frmEntradaEscrita = New frmEntradaEscrita
            With ctrl
                If PBValue <> 0 And PBMax <> 0 Then
                    .Progress = True
                    .PB.Maximum = PBMax
                    .PB.Value = PBValue
                End If
                .texto = texto
                If frm.ParentForm IsNot Nothing Then
                    ExtendedMethods.FadingForm(frm.ParentForm)
                Else
                    ExtendedMethods.FadingForm(frm)
                End If
                .ShowDialog()

                If frm.ParentForm IsNot Nothing Then
                    ExtendedMethods.FadingForm(frm.ParentForm, 50, 100)
                Else
                    ExtendedMethods.FadingForm(frm, 50, 100)
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Configures and shows the default frmSelectorUnico instance, then returns
    ''' frmSelectorUnicoReturn. The return is read in Finally, so it is produced even when setting
    ''' up the dialog fails. A modal form is not disposed on close, so fields not assigned here,
    ''' such as tipoentrada when TipoNuevo is Nulo, keep earlier values.
    ''' </summary>
    Public Function SelectorUnico(table As String, column_return As String, column_search As String, whereexterno As String, order As String, Texto As String, Optional _select As String = "*", Optional TipoNuevo As clsTipos.TiposNuevo = clsTipos.TiposNuevo.Nulo, Optional column_return2 As String = "") As String
        Try
            With frmSelectorUnico
                If TipoNuevo <> clsTipos.TiposNuevo.Nulo Then
                    .cmdNew.Visible = True
                    .tipoentrada = TipoNuevo
                Else
                    .cmdNew.Visible = False
                End If
                .Label1.Text = Texto
                ._select = _select
                .whereexterno = whereexterno
                .order = order
                .table = table
                .column_search = column_search
                .frmSelectorUnicoReturnCampo = column_return
                ' With no second return column given, both return fields name column_return.
                .frmSelectorUnicoReturnCampo2 = IIf(column_return2 = "", column_return, column_return2)
                .ShowDialog()
            End With
        Catch ex As Exception

        Finally
            SelectorUnico = frmSelectorUnicoReturn
        End Try
        Return SelectorUnico
    End Function
    ''' <summary>
    ''' Same pattern as SelectorUnico, but for frmSelectorMultiple: it returns the shared
    ''' frmSelectorMultipleReturn dictionary, read in Finally, after the dialog closes.
    ''' </summary>
    Public Function SelectorMultiple(table As String, column_return As String, column_search As String, whereexterno As String, order As String, Texto As String, quantityfield As String, Optional _select As String = "*", Optional seleccion_inversa As Boolean = False) As Generic.Dictionary(Of Integer, String)
        Try
            With frmSelectorMultiple
                .Label1.Text = Texto
                ._select = _select
                .whereexterno = whereexterno
                .order = order
                .table = table
                .column_search = column_search
                .quantityfield = quantityfield
                .seleccion_inversa = seleccion_inversa
                .frmSelectorMultipleReturnCampo = column_return
                .ShowDialog()
            End With
        Catch ex As Exception

        Finally
            SelectorMultiple = frmSelectorMultipleReturn
        End Try
        Return SelectorMultiple
    End Function
    ''' <summary>
    ''' Passes the option texts, optional images and keys to the default frmSelectorOptions
    ''' instance, shows it modally between the fade calls, and returns frmOptionSelectReturn.
    ''' NumOptions is the array's upper bound, so three options give 2, and an empty array gives -1.
    ''' </summary>
    Public Function SelectorOpciones(ByRef frm As Form, options() As String, Optional texto As String = "", Optional listimages As ImageList = Nothing, Optional ShowInTaskbar As Boolean = False, Optional lst_keys As List(Of String) = Nothing) As String
        Try
            With frmSelectorOpciones
                .NumOptions = options.GetUpperBound(0)
                ReDim .Options(.NumOptions)
                .Text = Application.ProductName
                .ShowInTaskbar = ShowInTaskbar
                .Options = options
                .listimages = listimages
                .lst_keys = lst_keys
                frmSelectorOpciones.lblMsj.Text = texto
                If frm.ParentForm IsNot Nothing Then
                    ExtendedMethods.FadingForm(frm.ParentForm)
                Else
                    ExtendedMethods.FadingForm(frm)
                End If
                frmSelectorOpciones.ShowDialog()

                If frm.ParentForm IsNot Nothing Then
                    ExtendedMethods.FadingForm(frm.ParentForm, 50, 100)
                Else
                    ExtendedMethods.FadingForm(frm, 50, 100)
                End If
            End With
        Catch ex As Exception

        Finally
            SelectorOpciones = frmOptionSelectReturn
        End Try
        Return SelectorOpciones
    End Function
    ''' <summary>
    ''' Fills frmUdStock with the product, stock, units and measure context and shows it modally.
    ''' Every path returns Nothing, so any result has to be read from shared state rather than from
    ''' this function.
    ''' </summary>
    Public Function SelectorUdStock(ByRef frm As Form, texto As String, increment As Decimal, product_id As String, stock As Double, units As Integer, measure_id As Integer, father_id As String)
        Try
            With frmUdStock
                .increment = increment
                .product_id = product_id
                .stock = stock
                .units = units
                .measure_id = measure_id
                .father_id = father_id
                .lblMsj.Text = texto
                If frm.ParentForm IsNot Nothing Then
                    ExtendedMethods.FadingForm(frm.ParentForm)
                Else
                    ExtendedMethods.FadingForm(frm)
                End If
                frmUdStock.ShowDialog()

                If frm.ParentForm IsNot Nothing Then
                    ExtendedMethods.FadingForm(frm.ParentForm, 50, 100)
                Else
                    ExtendedMethods.FadingForm(frm, 50, 100)
                End If
            End With
        Catch ex As Exception

        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Loads every value of column nombrecol from the DataSet's first table into a suggestion list
    ''' for the TextBox. If the table or column is missing, the exception is swallowed and the
    ''' TextBox keeps its previous autocomplete setup.
    ''' </summary>
    Public Sub AutoCompleteTextBox(ByRef textbox As TextBox, dataset As DataSet, nombrecol As String)
        Try

            Dim ACSC As AutoCompleteStringCollection = New AutoCompleteStringCollection
            Dim i As Integer
            'Se a completado el TextBox con los datos del filtro anterior
            For i = 0 To dataset.Tables(0).Rows.Count - 1
                ACSC.Add(dataset.Tables(0).Rows(i)(nombrecol).ToString)
            Next
            textbox.AutoCompleteSource = AutoCompleteSource.CustomSource
            textbox.AutoCompleteCustomSource = ACSC
            textbox.AutoCompleteMode = AutoCompleteMode.Suggest
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Makes a DateTimePicker look empty: a single-space custom format hides the text, Value is set
    ''' to OLE Automation date 0, and the control is disabled. Callers can treat that value as "no
    ''' date".
    ''' </summary>
    Public Sub AnulaDTpicker(ByRef dt As DateTimePicker)
        Try
            With dt
                .Format = DateTimePickerFormat.Custom
                .CustomFormat = " "
                .Value = Date.FromOADate(0)
                .Enabled = False
            End With
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Restores a visible day/month/year format, sets the value to now and enables the picker
    ''' again.
    ''' </summary>
    Public Sub ActivaDTpicker(ByRef dt As DateTimePicker)
        Try
            With dt
                .Format = DateTimePickerFormat.Custom
                .CustomFormat = "dd/MM/yyyy"
                .Value = Now
                .Enabled = True
            End With
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Only warehouse_transaction grids get an icon column. It is inserted once at position 0 and
    ''' then filled for each row from its type_of code. Types outside 0 to 4 and 7 leave the cell's
    ''' existing image. Without a type_of column the icon column is still added but stays empty.
    ''' </summary>
    Public Sub CreateGraphicsColumn(DGV As DataGridView, table As String)
        Select Case table
            Case "warehouse_transaction"
                If DGV.Columns("icon") Is Nothing Then
                    Dim IC As New DataGridViewImageColumn
                    With IC
                        .Name = "icon"
                        .HeaderText = ""
                    End With

                    DGV.Columns.Insert(0, IC)
                End If
                If DGV.Columns("type_of") Is Nothing Then Exit Sub
                For Each DGR As DataGridViewRow In DGV.Rows
                    Select Case DGR.Cells("type_of").Value
                        Case "0" 'Entrada
                            DGR.Cells("icon").Value = My.Resources.right_arrow
                        Case "1" 'Salida
                            DGR.Cells("icon").Value = My.Resources.left_arrow
                        Case "2" 'Movimiento
                            DGR.Cells("icon").Value = My.Resources.move_arrow
                        Case "3" 'entrada por transferencia
                            DGR.Cells("icon").Value = My.Resources.external
                        Case "4" 'salida por transferencia
                            DGR.Cells("icon").Value = My.Resources.external2
                        Case "7" 'regularizacion
                            DGR.Cells("icon").Value = My.Resources.shuffle
                    End Select
                    ' A white selection background keeps the icon readable when its row is
                    ' selected.
                    DGR.Cells("icon").Style.SelectionBackColor = Color.White
                Next

        End Select

    End Sub
    ''' <summary>
    ''' Owner-draw handler for a location combo: background and focus, then an icon, then the item
    ''' text indented 32 pixels. The image key is the location's type_of with "B" added when
    ''' return_product is true, so type 1 with returns gives "1B". The icon is drawn only while the
    ''' item index is below the ImageList count. Each icon costs two DameDato lookups per redraw.
    ''' </summary>
    Public Sub PintaComboAlmacenes(e As System.Windows.Forms.DrawItemEventArgs, cmbDestino As ComboBox, ImageList1 As ImageList)
        Dim I As Image
        Try

            e.DrawBackground()
            e.DrawFocusRectangle()
            'If we aren't drawing the textbox portion of the combobox, then add an icon and text for each item
            If e.Index >= 0 Then
                'Utilizamos la propiedad Images del ImageList para mostrar los iconos
                If (e.Index < ImageList1.Images.Count) Then
                    I = New Bitmap(ImageList1.Images(DameDato("warehouse_location", "type_of", "id", DirectCast(cmbDestino.Items(e.Index), DataRowView).Row.Item(0), "", "") & IIf(DameDato("warehouse_location", "return_product", "id", DirectCast(cmbDestino.Items(e.Index), DataRowView).Row.Item(0)), "B", "")), New Size(16, 16))
                    'Dibujamos los iconos y textos recortando por sus lados izquierdos sumando 32 pixels
                    e.Graphics.DrawImage(I, New PointF(e.Bounds.Left, e.Bounds.Top + 1))
                    I.Dispose()
                End If
                Using br As New SolidBrush(e.ForeColor)
                    ' The item's second field is drawn as its label; the first field is its id.
                    e.Graphics.DrawString(DirectCast(cmbDestino.Items(e.Index), DataRowView).Row.Item(1), e.Font, br, e.Bounds.Left + 32, e.Bounds.Top)
                End Using
            End If


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Connects through SocketClient, sends the command ended by the ETX character, and returns
    ''' what LeerSocket reads back. It returns "" when the connection is not established or any step
    ''' throws. The wait cursor is not reset here.
    ''' </summary>
    Public Function EnviarSocket(comando As String) As String
        Try
            Cursor.Current = Cursors.WaitCursor
            SocketClient.Conectar()
            If SocketClient.connected Then
                SocketClient.EnviarDatos(comando & Chr(ETX))
                Return SocketClient.LeerSocket
            End If

        Catch ex As Exception

        End Try
        Return ""
    End Function
    ''' <summary>
    ''' With a session active, downloads a PDF from a fixed endpoint using the session's user and
    ''' password. It saves the file as "pdf.pdf" in the current working directory and opens it with
    ''' the default program. The return value is "" on every path.
    ''' </summary>
    Public Function APIRest() As String
        Dim client As Net.WebClient
        Try


            If Not Session.Session Then Return ""

            client = New Net.WebClient
            client.Credentials = New System.Net.NetworkCredential(Session.User, Session.Pass)
            client.DownloadFile("http://erp.example/warehouse/api/company/" & My.Settings.Company & "/batch/tag/transaction/41/quantity/10/", "pdf.pdf")
            If System.IO.File.Exists("pdf.pdf") Then
                System.Diagnostics.Process.Start(System.IO.Path.GetFullPath("pdf.pdf"))
            End If
        Catch ex As Exception

        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Downloads to a fixed name under the per-user application data folder, overwriting any
    ''' earlier file, then opens it through AbrirPDF whatever the extension.
    ''' </summary>
    Public Sub DownloadFile(url As String, Optional tipo_fichero As String = "pdf")
        Try
            Dim client As New Net.WebClient
            client.DownloadFile(url, Application.LocalUserAppDataPath & "\fichero." & tipo_fichero)
            AbrirPDF(Application.LocalUserAppDataPath & "\fichero." & tipo_fichero)

        Catch ex As Exception
            MsgBox("Ha habido un error al descargar el fichero: " & Application.StartupPath & vbCrLf & "ERROR: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the file with the system viewer. A path that does not exist is ignored silently.
    ''' </summary>
    Public Sub AbrirPDF(filepath As String)
        Try
            If System.IO.File.Exists(filepath) Then
                ' Mono does not open a document by its name (only executables); on Unix xdg-open
                ' opens it, given the path as written on disk ("\" becomes "/" under MONO_IOMAP).
                If Environment.OSVersion.Platform = PlatformID.Unix Then
                    System.Diagnostics.Process.Start("xdg-open", """" & filepath.Replace("\", "/") & """")
                Else
                    System.Diagnostics.Process.Start(filepath)
                End If
            End If
        Catch ex As Exception
            MsgBox("Ha habido un error al leer el fichero: " & filepath & vbCrLf & "ERROR: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Fetches the API token with HTTP Basic authentication (ASCII user:password in base64) and
    ''' stores it in Session.tokenAPI. The token is stored only when exactly one user comes back and
    ''' its name equals the session user. Otherwise the old token stays. GETAPI, POSTAPI and
    ''' POSTAPIFILE send it, so this must run first.
    ''' </summary>
    Public Sub LoginAPI()
        If APIOFF Then Exit Sub
        Try
            ' Enables TLS 1.0, 1.1 and 1.2 for every later .NET web request in the process, not
            ' only this one.
            Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

            Dim request As System.Net.HttpWebRequest = HttpWebRequest.Create(uri & "login/")

            request.Method = WebRequestMethods.Http.Get
            request.Accept = "application/json"
            request.ContentType = "application/json"

            Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(Session.User & ":" & Session.Pass)
            Dim base64 As String = Convert.ToBase64String(bytes)

            request.Headers.Add("Authorization", "Basic " & base64)

            'Ejecuta la llamada.
            Dim response As System.Net.HttpWebResponse = request.GetResponse()

            'Extrae el contenido de la respuesta recibida desde el servidor.
            Dim streamResponse As Stream = response.GetResponseStream()

            'Crea un Reader para leer todo el contenido del stream.
            Dim streamRead As New StreamReader(streamResponse)

            'Captura todo el contenido de la respuesta del servidor.
            Dim strResp As String = streamRead.ReadToEnd()
            ' DeserializeJSON wraps a single JSON object in brackets, so a lone user object still
            ' arrives as a one-item list. If parsing fails it returns Nothing, and the later Count
            ' throws into the Catch below.
            Dim Usuarios As List(Of estructuras.UserAPI) = DeserializeJSON(strResp, "User")

            'Cierra el Stream de respuesta.
            streamRead.Close()
            streamResponse.Close()
            response.Close()
            If Usuarios.Count = 1 Then
                If Usuarios(0).user = Session.User Then
                    Session.tokenAPI = Usuarios(0).token
                End If
            End If
        Catch ex As Exception
            MsgBox("Error LoginAPI: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Sends an authenticated GET to uri &amp; api and returns the body as text only for 200 OK;
    ''' any other outcome gives "". GetResponse throws WebException for 4xx and 5xx statuses, so
    ''' those reach the inner Catch and show a message box. The Else branch only sees other success
    ''' codes such as 204.
    ''' </summary>
    Public Function GETAPI(api As String) As String
        If APIOFF Then Return ""
        Try
            Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

            Dim request As System.Net.HttpWebRequest = HttpWebRequest.Create(uri & api)

            request.Method = WebRequestMethods.Http.Get
            request.Accept = "application/json"
            request.ContentType = "application/json"

            request.Headers.Add("Authorization", "Token " & Session.tokenAPI)

            Try

                'Ejecuta la llamada.
                Dim response As System.Net.HttpWebResponse = request.GetResponse()
                Select Case response.StatusCode
                    Case System.Net.HttpStatusCode.OK
                        'Extrae el contenido de la respuesta recibida desde el servidor.
                        Dim streamResponse As Stream = response.GetResponseStream()

                        'Crea un Reader para leer todo el contenido del stream.
                        Dim streamRead As New StreamReader(streamResponse)

                        'Captura todo el contenido de la respuesta del servidor.
                        Dim strResp As String = streamRead.ReadToEnd()

                        'Cierra el Stream de respuesta.
                        streamRead.Close()
                        streamResponse.Close()
                        Return strResp
                    Case Else
                        Return ""
                End Select
            Catch ex As Exception
                MsgBox("Error GETAPI: " & ex.Message)
                Return ""
            End Try


        Catch ex As Exception
            MsgBox("Error GETAPI: " & ex.Message)
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' POST version of GETAPI. A non-empty postData is sent as UTF-8 with an exact ContentLength;
    ''' with an empty string no body is written. The same status rules apply: only 200 returns the
    ''' body, and error statuses surface as a message box with "".
    ''' </summary>
    Public Function POSTAPI(api As String, Optional contentType As String = "application/json", Optional postData As String = "") As String
        If APIOFF Then Return ""
        Try
            Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

            Dim request As System.Net.HttpWebRequest = HttpWebRequest.Create(uri & api)

            request.Method = WebRequestMethods.Http.Post
            request.Accept = "application/json"
            request.ContentType = contentType

            request.Headers.Add("Authorization", "Token " & Session.tokenAPI)
            If postData <> "" Then
                Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(postData)

                request.ContentLength = byteArray.Length

                Dim dataStream As Stream = request.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
            End If

            Try
                'Ejecuta la llamada.
                Dim response As System.Net.HttpWebResponse = request.GetResponse()
                Select Case response.StatusCode
                    Case System.Net.HttpStatusCode.OK


                        'Extrae el contenido de la respuesta recibida desde el servidor.
                        Dim streamResponse As Stream = response.GetResponseStream()

                        'Crea un Reader para leer todo el contenido del stream.
                        Dim streamRead As New StreamReader(streamResponse)

                        'Captura todo el contenido de la respuesta del servidor.
                        Dim strResp As String = streamRead.ReadToEnd()

                        'Cierra el Stream de respuesta.
                        streamRead.Close()
                        streamResponse.Close()
                        Return strResp
                    Case Else
                        response.Close()
                        Return ""
                End Select
            Catch ex As Exception
                MsgBox("Error POSTAPI: " & ex.Message)
                Return ""
            End Try


        Catch ex As Exception
            MsgBox("Error POSTAPI: " & ex.Message)
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Posts like POSTAPI but streams the 200 response into fichero.pdf in the per-user application
    ''' data folder, overwriting any earlier file. It returns that path, or "" otherwise.
    ''' </summary>
    Public Function POSTAPIFILE(api As String, Optional contentType As String = "application/json", Optional postData As String = "") As String
        If APIOFF Then Return ""
        Try
            Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

            Dim request As System.Net.HttpWebRequest = HttpWebRequest.Create(uri & api)

            request.Method = WebRequestMethods.Http.Post
            request.Accept = "application/json"
            request.ContentType = contentType

            request.Headers.Add("Authorization", "Token " & Session.tokenAPI)
            If postData <> "" Then
                Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(postData)

                request.ContentLength = byteArray.Length

                Dim dataStream As Stream = request.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
            End If

            Try
                'Ejecuta la llamada.
                Dim response As System.Net.HttpWebResponse = request.GetResponse()
                Select Case response.StatusCode
                    Case System.Net.HttpStatusCode.OK
                        Dim ReadStream As Stream = response.GetResponseStream()
                        ' obtain the stream used to read the file being transfered.

                        Dim WriteStream As New FileStream(Application.LocalUserAppDataPath & "\fichero.pdf", FileMode.Create)
                        ' create a stream to a local file.

                        Dim ReadBuffer(256) As Byte
                        ' a buffer used waiting to be written to a file.

                        Dim FileSize As Long

                        ' Copies in chunks until Read returns 0. The final zero-length write adds
                        ' nothing, so the file ends exactly where the stream did.
                        Do
                            FileSize = ReadStream.Read(ReadBuffer, 0, ReadBuffer.Length)
                            WriteStream.Write(ReadBuffer, 0, FileSize)
                        Loop While (0 < FileSize)

                        WriteStream.Close()
                        ReadStream.Close()
                        Return Application.LocalUserAppDataPath & "\fichero.pdf"
                    Case Else
                        Return ""
                End Select
            Catch ex As Exception
                MsgBox("Error POSTAPI: " & ex.Message)
                Return ""
            End Try


        Catch ex As Exception
            MsgBox("Error POSTAPIFILE: " & ex.Message)
        End Try
        Return ""

    End Function

    ''' <summary>
    ''' Matches the RemoteCertificateValidationCallback signature and accepts a certificate only
    ''' when the SSL policy check reported no errors at all.
    ''' </summary>
    Public Function AcceptAllCertifications(ByVal sender As Object, ByVal certification As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function
    ''' <summary>
    ''' Draws the bitmap centred and scaled to fit the PictureBox's client area, keeping its aspect
    ''' ratio, and sets the result as the box's image. An 800x400 image in a 200x200 box gets zoom 4
    ''' and is drawn 200x100 at top 50, leaving bands above and below. A 1x1 source is skipped and
    ''' the current image stays.
    ''' </summary>
    Sub SetPicture(ByVal imgSrc As Bitmap, ByVal target As PictureBox)
        If imgSrc.Size.Height = 1 And imgSrc.Size.Width = 1 Then Exit Sub
        With target
            Dim dstImage As Bitmap = New Bitmap(target.ClientSize.Width, target.ClientSize.Height)

            Dim imgWidth, imgHeight As Integer
            Dim zoomLevel As Double

            Dim imgLeft, imgTop As Integer

            Dim imageAspect As Double = CType(imgSrc.Width, Double) / CType(imgSrc.Height, Double)
            Dim screenAspect As Double = CType(dstImage.Width, Double) / CType(dstImage.Height, Double)

            ' A ratio above 1 means the box is relatively wider than the image, so height limits
            ' the scale; otherwise width does.
            Dim relationAspect As Double = screenAspect / imageAspect
            If relationAspect > 1 Then
                zoomLevel = imgSrc.Height / dstImage.Height
            Else
                zoomLevel = imgSrc.Width / dstImage.Width
            End If

            imgWidth = imgSrc.Width / zoomLevel
            imgHeight = imgSrc.Height / zoomLevel

            imgLeft = (dstImage.Width / 2) - (imgWidth / 2)
            imgTop = (dstImage.Height / 2) - (imgHeight / 2)

            Dim grDest As Graphics = Graphics.FromImage(dstImage)
            grDest.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            With grDest
                .DrawImage(imgSrc, New Rectangle(imgLeft, imgTop, imgWidth, imgHeight))
                grDest.Dispose()
                target.Image = dstImage
            End With
        End With
    End Sub
    ''' <summary>
    ''' Column names for customer search results, without id. The unaccented copies are hidden by
    ''' FormatoColumnas.
    ''' </summary>
    Public Function DameSelectClientesBusqueda() As String
        Dim sel As String
        sel = "reference, customer_unaccent, trade_name_unaccent, customer, trade_name, email, tax_identification_number, telephone, mobile_customer"

        Return sel
    End Function
    ''' <summary>
    ''' Customer columns with accent-stripped copies of the corporate and trade names, for searches
    ''' that ignore accents, and mobile aliased so its header differs from other phone columns.
    ''' </summary>
    Public Function DameSelectClientes() As String
        Dim sel As String
        sel = "id, reference, unaccent(corporate_name) As customer_unaccent, unaccent(trade_name) As trade_name_unaccent, corporate_name As customer, trade_name, email, tax_identification_number, telephone, mobile as mobile_customer"

        Return sel
    End Function
    ''' <summary>
    ''' Basic product columns. Products with measure_id 1 keep quantity as it is; others are
    ''' multiplied by units_conversion, so quantity 2 with conversion 0.5 gives 1. pack2 counts the
    ''' product's packs, and the original quantity is kept as units.
    ''' </summary>
    Public Function DameSelectProductosSencillo() As String
        Dim sel As String
        sel = "id, name, unaccent(name) as name_unaccent, description as description_oculto, expires, "
        sel &= "quantity As units, (CASE WHEN measure_id = 1 THEN quantity ELSE quantity * units_conversion END) As quantity, "
        sel &= "measure_id, units_conversion, family_id, "
        sel &= "(SELECT M.symbol FROM config_measure M WHERE M.id = products_product.measure_id) As measure, "
        sel &= "group_of_id, "
        sel &= "multiplier as pack1, "
        sel &= "(SELECT COUNT(*) FROM products_productpack PP WHERE PP.product_id = products_product.id) As pack2 "

        Return sel
    End Function
    ''' <summary>
    ''' Search variant using the P and C aliases, so the FROM clause must join products as P and
    ''' GTIN codes as C. The _oculto names are hidden by FormatoColumnas.
    ''' </summary>
    Public Function DameSelectProductosBusqueda() As String
        Dim sel As String
        sel = "P.id, name, unaccent(name) as name_unaccent, description as description_oculto, expires, "
        sel &= "quantity As units_oculto, (CASE WHEN measure_id = 1 THEN quantity ELSE quantity * units_conversion END) As quantity_oculto, "
        sel &= "measure_id, units_conversion, family_id, "
        sel &= "(SELECT M.symbol FROM config_measure M WHERE M.id = P.measure_id) As measure_oculto, "
        sel &= "group_of_id, "
        sel &= "code_bar, "
        sel &= "multiplier as pack1, "
        sel &= "(SELECT COUNT(*) FROM products_productpack PP WHERE PP.product_id = P.id) As pack2, "
        ' The search key joins name, barcode, GTIN code and part number, each passed through
        ' coalesce, because in PostgreSQL-style SQL a single NULL would make the whole ||
        ' expression NULL. It is then accent-stripped and uppercased so filters can match one
        ' normalised string.
        sel &= "UPPER(unaccent(coalesce(P.name,'') || ' ' || coalesce(P.code_bar,'') || ' ' || coalesce(C.code,'') || ' '  || coalesce(P.part_number,''))) as busqueda "
        Return sel
    End Function

    Public Function DameSelectProductosBusquedayStock() As String
        Dim sel As String
        sel = "P.id, name, unaccent(name) as name_unaccent, description as description_oculto, expires, "
        sel &= "quantity As units_oculto, (CASE WHEN measure_id = 1 THEN quantity ELSE quantity * units_conversion END) As quantity_oculto, "
        sel &= "measure_id, units_conversion, family_id, "
        sel &= "(SELECT M.symbol FROM config_measure M WHERE M.id = P.measure_id) As measure_oculto, "
        ' Available stock comes from the database function product_stock for the warehouse in
        ' My.Settings, so the value depends on that setting when the query runs.
        sel &= """product_stock""(" & My.Settings.Warehouse & ", P.id) As stock_disponible, "
        sel &= "group_of_id, "
        sel &= "code_bar, "
        sel &= "multiplier as pack1, "
        sel &= "(SELECT COUNT(*) FROM products_productpack PP WHERE PP.product_id = P.id) As pack2, "
        sel &= "UPPER(unaccent(coalesce(P.name,'') || ' ' || coalesce(P.code_bar,'') || ' ' || coalesce(C.code,'') || ' '  || coalesce(P.part_number,''))) as busqueda "
        sel &= ", C.code "
        Return sel
    End Function
    ''' <summary>
    ''' Product columns for sale lines. Discount and price are constant zeros, and rate_id is the
    ''' literal MainRate, or 0 when MainRate is empty. Tax fields are coalesced so nulls arrive as 0
    ''' or '0'.
    ''' </summary>
    Public Function DameSelectProductos() As String
        Dim sel As String
        sel = "id, name, unaccent(name) as name_unaccent, description as description_oculto, expires, "
        sel &= "quantity As units, (CASE WHEN measure_id = 1 THEN quantity ELSE quantity * units_conversion END) As quantity, "
        sel &= "measure_id, units_conversion, "
        sel &= "(SELECT M.symbol FROM config_measure M WHERE M.id = products_product.measure_id) As measure, "
        sel &= "group_of_id, "
        sel &= "multiplier as pack1, "
        sel &= "(SELECT COUNT(*) FROM products_productpack PP WHERE PP.product_id = products_product.id) As pack2, "
        sel &= "'0' as type_discount, 0.0 as discount, "
        sel &= IIf(MainRate = "", "0", MainRate) & " As rate_id, 0 as product_rate_id, 0.0 as price, false as price_units, "
        sel &= "coalesce(tax_id,0) As tax_id, coalesce(type_value_tax,'0') As type_value_tax, coalesce(value_tax,0) As value_tax, equivalence_surcharge"
        Return sel
    End Function
    ''' <summary>
    ''' Product columns priced for the active customer. Each rate field comes from the same
    ''' subquery: the product's sale-rate line on a main rate centre whose centre and line windows
    ''' contain now, with the smallest quantity_min first. Missing values fall back to 0 or '0'.
    ''' </summary>
    Public Function DameSelectProductos2() As String
        Dim sel As String
        Dim campo_tipo_cliente, where_cliente As String
        ' With an active customer, only rate lines linked to that customer qualify; without one,
        ' only rate lines linked to no customer at all.
        If ClienteActivo <> "" Then
            where_cliente = "AND (SELECT PRSC.customer_id FROM products_productratesale_customer PRSC WHERE PRSC.productratesale_id = PRS.id AND PRSC.customer_id = " & ClienteActivo & ") IS NOT NULL "
        Else
            where_cliente = "AND PRS.id NOT IN (SELECT PRSC.productratesale_id FROM products_productratesale_customer PRSC) "
        End If
        campo_tipo_cliente = "pvp"
        ' A customer whose dealer flag is "1" reads the pvd price and discount columns; everyone
        ' else reads the pvp ones.
        If DameDato("customers_customer", "dealer", "id", ClienteActivo) = "1" Then
            campo_tipo_cliente = "pvd"
        End If
        sel = "id, name, unaccent(name) as name_unaccent, description as description_oculto, expires, "
        sel &= "quantity As units, (CASE WHEN measure_id = 1 THEN quantity ELSE quantity * units_conversion END) As quantity, "
        sel &= "measure_id, units_conversion, "
        sel &= "(SELECT M.symbol FROM config_measure M WHERE M.id = products_product.measure_id) As measure, "
        sel &= "group_of_id, "
        sel &= "multiplier as pack1, "
        sel &= "(SELECT COUNT(*) FROM products_productpack PP WHERE PP.product_id = products_product.id) As pack2, "
        sel &= "coalesce((SELECT PRS.id FROM products_productratesale PRS LEFT JOIN products_ratesalecentre RSC ON PRS.rate_id = RSC.rate_id "
        sel &= "WHERE PRS.units = false AND RSC.main = True AND NOW() BETWEEN RSC.date_start AND (CASE WHEN(RSC.date_end IS NULL) THEN NOW() ELSE RSC.date_end END) " & where_cliente
        sel &= "AND NOW() BETWEEN PRS.date_start AND (CASE WHEN(PRS.date_end IS NULL) THEN NOW() ELSE PRS.date_end END) AND PRS.product_id = products_product.id ORDER BY quantity_min LIMIT 1), 0) as product_rate_id, "
        sel &= "coalesce((SELECT PRS." & campo_tipo_cliente & " FROM products_productratesale PRS LEFT JOIN products_ratesalecentre RSC ON PRS.rate_id = RSC.rate_id "
        sel &= "WHERE PRS.units = false AND RSC.main = True AND NOW() BETWEEN RSC.date_start AND (CASE WHEN(RSC.date_end IS NULL) THEN NOW() ELSE RSC.date_end END) " & where_cliente
        sel &= "AND NOW() BETWEEN PRS.date_start AND (CASE WHEN(PRS.date_end IS NULL) THEN NOW() ELSE PRS.date_end END) AND PRS.product_id = products_product.id ORDER BY quantity_min LIMIT 1), 0) as precio, "
        sel &= "coalesce((SELECT PRS.type_discount_" & campo_tipo_cliente & " FROM products_productratesale PRS LEFT JOIN products_ratesalecentre RSC ON PRS.rate_id = RSC.rate_id "
        sel &= "WHERE PRS.units = false AND RSC.main = True AND NOW() BETWEEN RSC.date_start AND (CASE WHEN(RSC.date_end IS NULL) THEN NOW() ELSE RSC.date_end END) " & where_cliente
        sel &= "AND NOW() BETWEEN PRS.date_start AND (CASE WHEN(PRS.date_end IS NULL) THEN NOW() ELSE PRS.date_end END) AND PRS.product_id = products_product.id ORDER BY quantity_min LIMIT 1), '0') as type_discount, "
        sel &= "coalesce((SELECT PRS.discount_" & campo_tipo_cliente & " FROM products_productratesale PRS LEFT JOIN products_ratesalecentre RSC ON PRS.rate_id = RSC.rate_id "
        sel &= "WHERE PRS.units = false AND RSC.main = True AND NOW() BETWEEN RSC.date_start AND (CASE WHEN(RSC.date_end IS NULL) THEN NOW() ELSE RSC.date_end END) " & where_cliente
        sel &= "AND NOW() BETWEEN PRS.date_start AND (CASE WHEN(PRS.date_end IS NULL) THEN NOW() ELSE PRS.date_end END) AND PRS.product_id = products_product.id ORDER BY quantity_min LIMIT 1), 0) as discount, "
        sel &= "coalesce(tax_id,0) As tax_id, coalesce(type_value_tax,'0') As type_value_tax, coalesce(value_tax,0) As value_tax, equivalence_surcharge, "
        sel &= "coalesce((SELECT CASE WHEN PRS.units THEN 1 ELSE 0 END FROM products_productratesale PRS LEFT JOIN products_ratesalecentre RSC ON PRS.rate_id = RSC.rate_id "
        sel &= "WHERE PRS.units = false AND RSC.main = True AND NOW() BETWEEN RSC.date_start AND (CASE WHEN(RSC.date_end IS NULL) THEN NOW() ELSE RSC.date_end END) " & where_cliente
        sel &= "AND NOW() BETWEEN PRS.date_start AND (CASE WHEN(PRS.date_end IS NULL) THEN NOW() ELSE PRS.date_end END) AND PRS.product_id = products_product.id ORDER BY quantity_min LIMIT 1),0) as price_units "

        Return sel
    End Function
    ''' <summary>
    ''' Exports the grid's visible columns (except one named "del") to a new workbook through
    ''' late-bound Excel automation, using each cell's formatted text. It then either shows the
    ''' workbook or saves the sheet as a PDF and opens it. An empty grid returns at once.
    ''' CreateObject runs outside the Try, so if Excel cannot be started the exception reaches the
    ''' caller.
    ''' </summary>
    Public Sub GridAExcel(ByVal ElGrid As System.Windows.Forms.DataGridView, Optional Titulo As String = "", Optional pdf As Boolean = False)
        Cursor.Current = Cursors.WaitCursor
        If ElGrid.RowCount <= 0 Then Exit Sub '¿Hay informacion a exportar?
        Dim miExcel As Object = CreateObject("Excel.Application") 'Creamos una instancia del Excell
        Try
            Dim libro As Object = miExcel.Workbooks.Add
            Dim sheet As Object = libro.Worksheets(1)

            Dim IncFilas As Integer = 0
            If Titulo <> "" Then
                ' A title takes row 1, merged across the first five columns, and pushes the column
                ' headers to row 3.
                IncFilas = 2
                sheet.Range(sheet.Cells(1, 1), sheet.Cells(1, 5)).Merge()
                sheet.Cells(1, 1) = Titulo
            End If

            Dim ColumnasVisibles As Integer = ElGrid.ColumnCount
            Dim FilasVisibles As Integer = ElGrid.RowCount
            Dim acumulador_invisible As Integer = 0
            Dim acumulado2 As Integer = 0
            ' acumulado2 counts skipped columns so that visible ones pack to the left. With
            ' columns A (shown), B (hidden), C (shown), C lands in sheet column 2.
            ' acumulador_invisible ends as the last sheet column written, which bounds the
            ' AutoFilter range.
            For x As Integer = 1 To ColumnasVisibles
                If ElGrid.Columns(x - 1).Visible And ElGrid.Columns(x - 1).Name <> "del" Then
                    sheet.Cells(1 + IncFilas, x - acumulado2) = ElGrid.Columns(x - 1).HeaderText
                    If ElGrid.Columns(x - 1).Name = "code" Then
                        sheet.Columns(x - acumulado2).NumberFormat = "0"
                    End If
                    acumulador_invisible = x - acumulado2
                Else
                    acumulado2 = acumulado2 + 1
                End If
            Next
            'Pintamos los titulos de las columnas


            If Titulo <> "" Then
                sheet.Rows(1).Font.Bold = 1
                sheet.Rows(1).HorizontalAlignment = 1
                sheet.Rows(1 + IncFilas).Font.Bold = 1
                sheet.Rows(1 + IncFilas).HorizontalAlignment = 3
            Else
                sheet.Rows(1).Font.Bold = 1
                sheet.Rows(1).HorizontalAlignment = 3
            End If
            Dim aux_invisible As Integer = 0
            For y As Integer = 0 To FilasVisibles - 1
                aux_invisible = 0
                ' Shades alternate data rows. IncFilas is 0 or 2, so the shaded rows are the same
                ' whether or not there is a title.
                If (y + IncFilas) Mod 2 = 0 Then
                    sheet.Range((y + 2 + IncFilas).ToString & ":" & (y + 2 + IncFilas).ToString).Interior.Color = Color.WhiteSmoke
                End If
                For x As Integer = 0 To ColumnasVisibles - 1
                    If ElGrid.Columns(x).Visible And ElGrid.Columns(x).Name <> "del" Then

                        Dim nuevo_valor As String = ElGrid.Rows(y).Cells(x).FormattedValue
                        If IsNumeric(nuevo_valor) Then
                            ' Converts numbers formatted with "." for thousands and "," for
                            ' decimals into the invariant form before writing, so "1.234,56"
                            ' becomes "1234.56".
                            nuevo_valor = nuevo_valor.Replace(".", "").Replace(",", ".")
                        End If
                        sheet.Cells(y + 2 + IncFilas, x + 1 - aux_invisible) = nuevo_valor
                    Else
                        aux_invisible = aux_invisible + 1
                    End If
                Next
            Next
            sheet.Columns.AutoFit()

            ' The filter covers the header row down to the last data row and from the first column
            ' to the last visible one.
            sheet.Range(sheet.Cells(1 + IncFilas, 1), sheet.Cells(FilasVisibles + IncFilas, acumulador_invisible)).AutoFilter()

            With sheet.PageSetup
                .Orientation = 2
                .Zoom = False
                .FitToPagesWide = 1
                .FitToPagesTall = False
                .TopMargin = 13.6
                .BottomMargin = 13.6
                .LeftMargin = 43
                .RightMargin = 43
                .HeaderMargin = 57
                .FooterMargin = 57
                .CenterHorizontally = True
            End With 'Añade configuración a la hoja
            If pdf Then
                ' The PDF is written to the program's startup folder with a fixed name, replacing
                ' any previous export.
                sheet.ExportAsFixedFormat(0, Application.StartupPath & "\pdf.pdf", 0, True, True, 1, 10, False)
                If System.IO.File.Exists(Application.StartupPath & "\pdf.pdf") Then
                    ' Mono no abre un documento con Process.Start(fichero) (no llega a xdg-open): se abre con xdg-open.
                    System.Diagnostics.Process.Start("xdg-open", """" & IO.Path.Combine(Application.StartupPath(), "pdf.pdf") & """")
                End If
                ' Marking the workbook as saved lets Quit close Excel without a save prompt.
                libro.Saved = True
                miExcel.Quit()
            Else

                miExcel.Application.Visible = True
            End If

            sheet = Nothing
            libro = Nothing
            miExcel = Nothing  'Eliminamos las instancias
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error al exportar a Excel")
        End Try


    End Sub
    ''' <summary>
    ''' Deserialises JSON into a typed list chosen by the tipo key. A single object is wrapped in
    ''' brackets first, so callers always get a list. An unknown key or a parse error returns
    ''' Nothing instead of throwing.
    ''' </summary>
    Public Function DeserializeJSON(ByVal str As String, ByVal tipo As String) As Object
        Try
            If str <> "" AndAlso str.Substring(0, 1) <> "[" Then
                str = "[" & str & "]"
            End If
            Select Case tipo
                Case "User"
                    Dim Usuarios As List(Of estructuras.UserAPI) = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of estructuras.UserAPI))(str)
                    Return Usuarios
                Case "Countries"
                    Dim Countries As List(Of estructuras.CountriesAPI) = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of estructuras.CountriesAPI))(str)
                    Return Countries
                Case "ResponseCloseTransaction"
                    Dim Response As List(Of estructuras.ResponseCloseTransaction) = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of estructuras.ResponseCloseTransaction))(str)
                    Return Response
                Case "ResponseCloseMultiTransaction"
                    Dim Response As List(Of estructuras.ResponseCloseMultiTransaction) = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of estructuras.ResponseCloseMultiTransaction))(str)
                    Return Response
                Case "ResponsePDF"
                    Dim Response As List(Of estructuras.ResponsePDF) = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of estructuras.ResponsePDF))(str)
                    Return Response
                Case Else
                    Return Nothing
            End Select
        Catch ex As Exception
            Return Nothing
        End Try

    End Function
End Module
