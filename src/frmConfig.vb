' Settings window that picks the remote and local ODBC data sources, the default company,
' warehouse, centre and measure, the scanner port, printers, ticket font and width, language, page
' sizes and API address, and stores them in My.Settings. Load translates captions, fills each
' list, then selects the saved values; the change handlers raise Cambios or CambiosConexion, and
' Load clears both at its end. Saving goes through GuardaConfiguracion, which handles the data
' source pair first and then exits the application. Menu buttons show one tab page at a time.
' Option Compare Text makes every string = below case-insensitive.
Option Compare Text

Public Class frmConfig
    ''' <summary>
    ''' Set by every handler of a general setting; FormClosing uses it to offer a save.
    ''' </summary>
    Private Cambios As Boolean
    ''' <summary>
    ''' Set only when either data source list changes; GuardaCadenaConexion writes DBR and DBL only
    ''' while it is True.
    ''' </summary>
    Private CambiosConexion As Boolean
    Private NumTotalUsuarios As Integer
    Private sql As String
    Private dsUsers As New DataSet
    Private dsCompanys As New DataSet
    Private dsAlmacenes As New DataSet
    Private dsCentros As New DataSet
    Private dsMeasures As New DataSet
    ''' <summary>
    ''' One adapter serves every query: each loader replaces its SelectCommand before Fill, so the
    ''' loaders run one after another and never overlap.
    ''' </summary>
    Private adapter As New Odbc.OdbcDataAdapter()
    Private cmdbld As New Odbc.OdbcCommandBuilder()
    ''' <summary>
    ''' Filter spliced into the paged query in MuestraPagina; CargaUsuarios writes the same
    ''' condition itself, so the two must agree or the page count will not match the rows shown.
    ''' </summary>
    Private where As String = " WHERE is_active = True"
    Private order As String = "id"
    Private languageselect As String
    ''' <summary>
    ''' Holds the chosen ticket font between the dialog, the preview and GuardaConfiguracion, which
    ''' saves whatever font it holds.
    ''' </summary>
    Private fontselector As New System.Windows.Forms.FontDialog


    Private Sub frmConfig_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Short-circuiting AndAlso means the confirmation is shown only when something changed;
        ' declining closes the form without saving.
        If (Cambios Or CambiosConexion) AndAlso MsgConfirma(Me, Traduce("cambiosconfiguracion") + vbCrLf + Traduce("programa_se_cerrara"), Nothing, False) Then
            GuardaConfiguracion()
        End If
    End Sub

    Private Sub frmConfig_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            cmdDBS.Text = Traduce("basesdedatos")
            cmdUsers.Text = Traduce("usuarios")
            cmdWarehouse.Text = Traduce("entorno")
            cmdTPV.Text = Traduce("tpv")

            Me.TabControl1.TabPages.Item(0).Text = Traduce("basesdedatos")
            Me.TabControl1.TabPages.Item(1).Text = Traduce("usuarios")
            Me.TabControl1.TabPages.Item(2).Text = Traduce("entorno")
            Me.TabControl1.TabPages.Item(3).Text = Traduce("tpv")

            Label1.Text = Traduce("conexionremota")
            Label8.Text = Traduce("conexionlocal")
            cmdPruebaR.Text = Traduce("pruebaconexionSR")
            cmdPruebaL.Text = Traduce("pruebaconexionSL")

            Label3.Text = Traduce("comppredef")
            Label2.Text = Traduce("almacenpredef")
            Label5.Text = Traduce("impresora_etiquetas")
            Label6.Text = Traduce("impresora_tiquet")
            lblIdioma.Text = Traduce("idioma")
            lblCajon.Text = Traduce("codigos_cajon")
            lblFuenteTiquet.Text = Traduce("fuente_tiquet")
            cmdTestDrawer.Text = Traduce("prueba")
            lblCharMax.Text = Traduce("num_char_ticket")
            Label7.Text = Traduce("cnf_RutaCompleta")
            lblNumReg.Text = Traduce("registrosporpagina")
            lblNumReg2.Text = Traduce("registrosporpagina2")
            lblDefaultMeasure.Text = Traduce("medida_defecto")
            lbluriAPI.Text = Traduce("uri_API")


            ' Both lists get the same registry entries; CargaConfigDSN must run after them because
            ' it selects among those items.
            CargaDSN(cmbServerR)
            CargaDSN(cmbServerL)

            CargaConfigDSN()

            ' Without the connection the current mode needs (local for TPV, remote for Almacen),
            ' the menu is disabled and only the database page stays reachable, so the user can
            ' pick a working data source. Exit Sub still runs the Finally below.
            Select Case ModoTrabajo
                Case clsTipos.ModosTrabajo.TPV
                    If conL.State <> ConnectionState.Open Then
                        TLPMENU.Enabled = False
                        ActivaTab(TabPage1)
                        Exit Sub
                    End If
                Case clsTipos.ModosTrabajo.Almacen
                    If conR.State <> ConnectionState.Open Then
                        TLPMENU.Enabled = False
                        txturiAPI.Enabled = False
                        ActivaTab(TabPage1)
                        Exit Sub
                    End If
            End Select

            ' The list loaders must run in this order: companies first, because CargaAlmacenes and
            ' CargaCentros filter on cmbCompany.SelectedValue; paging, measures and ports before
            ' CargaConfiguracion, which selects saved values among their items.
            Call ExtendedMethods.DoubleBuffered(dgvUsers, True)

            CargaCompanys()
            CargaAlmacenes()
            CargaCentros()
            CargaPaginacion()
            CargaMedidas()
            GetSerialPortNames()
            CargaConfiguracion()
            CargaUsuarios()
            ActivaTab(TabPage1)
        Catch ex As Exception
            TLPMENU.Enabled = False
            ActivaTab(TabPage1)
            Exit Sub
        Finally
            ' Filling and selecting list items fires the SelectedIndexChanged handlers, which
            ' raise both flags; clearing them here keeps loading from counting as a user change.
            Cambios = False
            CambiosConexion = False
        End Try
    End Sub

    Private Sub CargaPaginacion()
        Try
            ' Both lists offer the same fixed page sizes; CargaConfiguracion later replaces index
            ' 0 with the saved choice.
            cmbPaginacion.Items.Add("10")
            cmbPaginacion.Items.Add("20")
            cmbPaginacion.Items.Add("50")
            cmbPaginacion.Items.Add("100")
            cmbPaginacion.Items.Add("1000")
            cmbPaginacion.Items.Add("10000")
            cmbPaginacion.SelectedIndex = 0

            cmbPaginacion2.Items.Add("10")
            cmbPaginacion2.Items.Add("20")
            cmbPaginacion2.Items.Add("50")
            cmbPaginacion2.Items.Add("100")
            cmbPaginacion2.Items.Add("1000")
            cmbPaginacion2.Items.Add("10000")
            cmbPaginacion2.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CargaUsuarios()
        Try
            ' Reads every active user at once only to count them; the grid then shows one page at
            ' a time through MuestraPagina.
            sql = "SELECT * FROM users_user WHERE is_active = True ORDER BY email"
            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(dsUsers)

            SustituyeBoolean(dsUsers, "is_active")
            SustituyeBoolean(dsUsers, "is_admin")

            NumTotalUsuarios = dsUsers.Tables(0).Rows.Count
            ' NumReg gives UsrPaging1 the row total it splits into pages; page 1 is selected after
            ' the page list is rebuilt.
            UsrPaging1.NumReg = NumTotalUsuarios

            UsrPaging1.ActualizaPaginas()
            UsrPaging1.cmbPages.SelectedItem = 1

            ' Mono marca una casilla solo si su valor es Boolean, no con el texto "True" de
            ' SustituyeBoolean: las casillas leen columnas calculadas, que siguen a cada página.
            dsUsers.Tables(0).Columns.Add("activo", GetType(Boolean), "is_active = 'True'")
            dsUsers.Tables(0).Columns.Add("administrador", GetType(Boolean), "is_admin = 'True'")
            ' Binding to the table itself, not a copy, lets MuestraPagina refill the same table
            ' and keep the computed columns.
            dgvUsers.DataSource = dsUsers.Tables(0)
            SustituyeColumnaCheckbox(dgvUsers, "activo", 1, "Activo")
            SustituyeColumnaCheckbox(dgvUsers, "administrador", 2, "Administrador")

            FormatoColumnas(dgvUsers)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub CargaMedidas()
        Try
            ' Only measures with type_of_id 3 are listed. Names are translated in the rows
            ' themselves before the view is built, so the view sorts by the translated text.
            Dim sql As String = "SELECT * FROM config_measure WHERE type_of_id = 3"
            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(dsMeasures)
            For Each fila As DataRow In dsMeasures.Tables(0).Rows
                fila("name") = Traduce(fila("name"))
            Next

            ' The sorted view decides the item order, so the last item, where the
            ' CargaConfiguracion loop ends when nothing matches, is the alphabetically last
            ' measure.
            cmbPeso.DataSource = New DataView(dsMeasures.Tables(0), "", "name", DataViewRowState.CurrentRows)
            cmbPeso.DisplayMember = dsMeasures.Tables(0).Columns("name").ColumnName
            cmbPeso.ValueMember = dsMeasures.Tables(0).Columns("id").ColumnName

        Catch ex As Exception

        End Try

    End Sub

    Private Sub GuardaCadenaConexion()

        Try

            ' With no data source change this does nothing and GuardaConfiguracion goes on to the
            ' other settings.
            If Not CambiosConexion Then Exit Sub

            If MsgConfirma(Me, Traduce("confirma_modificar_BD") + vbCrLf + Traduce("programa_se_cerrara"), Nothing, False) Then

                ' The placeholder item is stored as an empty string, so "no data source" is saved
                ' as "" and not as the translated text.
                My.Settings.DBR = IIf(cmbServerR.SelectedItem = Traduce("selecciona_una_opcion"), "", cmbServerR.SelectedItem)
                My.Settings.DBL = IIf(cmbServerL.SelectedItem = Traduce("selecciona_una_opcion"), "", cmbServerL.SelectedItem)
                My.Settings.Save()

                CambiosConexion = False

                ' The saved data source strings only take effect when the program starts again,
                ' hence the exit right after saving.
                Application.Exit()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub GuardaConfiguracion()

        Try

            ' The data source pair is handled first; its own confirmation can end the program
            ' before the rest is written.
            GuardaCadenaConexion()

            With My.Settings
                ' SelectedValue gives the id columns bound as ValueMember, so the placeholder rows
                ' save 0.
                .Company = cmbCompany.SelectedValue
                .Warehouse = cmbAlmacen.SelectedValue
                .Centre = cmbCentro.SelectedValue
                .Scanner = cmbPistola.SelectedItem
                .language = languageselect
                .DrawerCodes = txtDrawerCodes.Text
                .FontTicket = fontselector.Font
                .TicketCharNum = CharNumber.Value
                .RutaAlmacen = chkRutaAlmacen.Checked
                .PrintPurchase = chkPrintPurchase.Checked
                .PrintSale = chkPrintSale.Checked
                ' Page sizes are saved as the item text, e.g. "50", which CargaConfiguracion
                ' compares back against the list items.
                .NumReg = cmbPaginacion.SelectedItem
                .NumReg2 = cmbPaginacion2.SelectedItem
                .DefaultMeasure = cmbPeso.SelectedValue
                .uriAPI = txturiAPI.Text
            End With

            My.Settings.Save()

            Cambios = False
            Application.Exit()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub CargaCompanys()

        Try
            ' Every company is loaded without a filter, and a placeholder row is appended so the
            ' list can show "no company".
            sql = "SELECT * FROM company_company ORDER BY corporate_name"
            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(dsCompanys)

            ' The placeholder gets id 0, its label in corporate_name and an empty or zero value in
            ' every other column, so any code reading this table finds no missing values in it.
            Dim newrow = dsCompanys.Tables(0).NewRow
            newrow("id") = 0
            newrow("street_type") = ""
            newrow("street_name") = ""
            newrow("street_number_start") = ""
            newrow("street_number_end") = ""
            newrow("block_label") = ""
            newrow("block") = ""
            newrow("stairs_label") = ""
            newrow("stairs") = ""
            newrow("floor_label") = ""
            newrow("floor") = ""
            newrow("door_label") = ""
            newrow("door") = ""
            newrow("additional_info") = ""
            newrow("city_id") = 0
            newrow("city_name") = ""
            newrow("zip_name") = ""
            newrow("state_id") = 0
            newrow("state_name") = ""
            newrow("corporate_name") = Traduce("selecciona_una_opcion")
            newrow("trade_name") = ""
            newrow("name") = ""
            newrow("first_surname") = ""
            newrow("second_surname") = ""
            newrow("tax_identification_number") = ""
            newrow("intra_community_VAT") = ""
            newrow("telephone") = ""
            newrow("mobile") = ""
            newrow("fax") = ""
            newrow("email") = ""
            newrow("web_address") = ""
            newrow("reference") = ""
            newrow("gln_code") = ""
            newrow("prefix_gln_code") = ""
            newrow("registration_data_book") = ""
            newrow("registration_data_register_location") = ""
            newrow("registration_data_sheet") = ""
            newrow("registration_data_folio") = ""
            newrow("registration_data_section") = ""
            newrow("registration_data_volume") = ""
            newrow("registration_data_additional") = ""
            newrow("logo") = ""
            newrow("icon") = ""
            dsCompanys.Tables(0).Rows.Add(newrow)


            ' DisplayMember and ValueMember are set before DataSource, so the list shows names and
            ' returns ids as soon as it is bound.
            cmbCompany.DisplayMember = dsCompanys.Tables(0).Columns("corporate_name").ColumnName
            cmbCompany.ValueMember = dsCompanys.Tables(0).Columns("id").ColumnName
            cmbCompany.DataSource = dsCompanys.Tables(0)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    Private Sub CargaAlmacenes()

        Try
            ' Called again on every company change, so the old rows are cleared first; without
            ' this the list would pile up warehouses of earlier companies.
            dsAlmacenes.Clear()
            ' The ? marker is positional for ODBC, so the single parameter below fills it whatever
            ' name it is given. Only locations whose type_of is '0' are listed.
            sql = "SELECT * FROM warehouse_location " &
                " WHERE company_id = ?" &
                " AND type_of IN ('0')" &
                " ORDER BY id"
            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.SelectCommand.Parameters.AddWithValue("company_id", cmbCompany.SelectedValue)
            adapter.Fill(dsAlmacenes)

            ' Values are positional: they map onto the columns in the order SELECT * returns them,
            ' with id first and name second, so the placeholder shows with id 0. A change in the
            ' table's columns changes this mapping.
            dsAlmacenes.Tables(0).Rows.Add(0, Traduce("selecciona_una_opcion"), "0", "false", "false", "false", "", "", "1", vbNull)

            cmbAlmacen.DisplayMember = dsAlmacenes.Tables(0).Columns("name").ColumnName
            cmbAlmacen.ValueMember = dsAlmacenes.Tables(0).Columns("id").ColumnName
            cmbAlmacen.DataSource = dsAlmacenes.Tables(0)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub CargaCentros()

        Try
            dsCentros.Clear()
            ' Only id and name are read, so the placeholder row below needs exactly those two
            ' values.
            sql = "SELECT id, name FROM company_companycentre WHERE company_id = ?" & " ORDER BY id"
            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.SelectCommand.Parameters.AddWithValue("company_id", cmbCompany.SelectedValue)
            adapter.Fill(dsCentros)

            dsCentros.Tables(0).Rows.Add(0, Traduce("selecciona_una_opcion"))

            cmbCentro.DisplayMember = dsCentros.Tables(0).Columns("name").ColumnName
            cmbCentro.ValueMember = dsCentros.Tables(0).Columns("id").ColumnName
            cmbCentro.DataSource = dsCentros.Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub CargaDSN(ByRef cbo As ComboBox)
        'esta funcion carga los dsn de sistemas existentes en el equipo '
        Try
            ' System data source names are the value names under this machine-wide registry key.
            ' If the key is missing, regKey is Nothing, the loop throws, the Catch swallows it and
            ' the list stays empty.
            Dim regKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\ODBC\ODBC.INI\ODBC Data Sources", False)

            For Each DataSource As String In regKey.GetValueNames
                ' The "Dsn=" prefix makes each item a ready connection string, which is the form
                ' stored in DBR and DBL.
                cbo.Items.Add("Dsn=" & DataSource)
            Next
            ' The placeholder is added last, so a selection loop that finds no match ends on it.
            cbo.Items.Add(Traduce("selecciona_una_opcion"))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CargaConfigDSN()
        Try
            With My.Settings
                Dim i As Integer
                ' Each index is selected in turn until the item equals the saved string. With no
                ' match the loop ends on the last item, the placeholder. Every selection fires
                ' cmbServerR_SelectedIndexChanged, which Load's Finally undoes.
                For i = 0 To cmbServerR.Items.Count - 1
                    cmbServerR.SelectedIndex = i
                    If cmbServerR.SelectedItem = .DBR Then Exit For
                Next

                For i = 0 To cmbServerL.Items.Count - 1
                    cmbServerL.SelectedIndex = i
                    If cmbServerL.SelectedItem = .DBL Then Exit For
                Next
            End With

        Catch ex As Exception
        End Try
    End Sub

    Private Sub CargaConfiguracion()

        Try
            With My.Settings
                Dim i As Integer

                ' Same data source selection as CargaConfigDSN, repeated here along with the other
                ' saved values.
                For i = 0 To cmbServerR.Items.Count - 1
                    cmbServerR.SelectedIndex = i
                    If cmbServerR.SelectedItem = .DBR Then Exit For
                Next

                For i = 0 To cmbServerL.Items.Count - 1
                    cmbServerL.SelectedIndex = i
                    If cmbServerL.SelectedItem = .DBL Then Exit For
                Next

                txturiAPI.Text = .uriAPI

                ' Each SelectedIndex change fires cmbCompany_SelectedIndexChanged, which reloads
                ' warehouses and centres for that company. So when the loop stops on the saved
                ' company, the two lists below hold that company's rows. Company must therefore be
                ' selected before warehouse and centre.
                For i = 0 To cmbCompany.Items.Count - 1
                    cmbCompany.SelectedIndex = i
                    If cmbCompany.SelectedValue.ToString = .Company Then Exit For
                Next

                ' Searches only the warehouses of the company just selected; without a match it
                ' lands on the placeholder row added last, id 0.
                For i = 0 To cmbAlmacen.Items.Count - 1
                    cmbAlmacen.SelectedIndex = i
                    If cmbAlmacen.SelectedValue = .Warehouse Then Exit For
                Next

                For i = 0 To cmbCentro.Items.Count - 1
                    cmbCentro.SelectedIndex = i
                    If cmbCentro.SelectedValue = .Centre Then Exit For
                Next

                ' The extra check stops an empty saved port from matching; with nothing saved or
                ' no match, the loop ends on the placeholder added last by GetSerialPortNames.
                For i = 0 To cmbPistola.Items.Count - 1
                    cmbPistola.SelectedIndex = i
                    If cmbPistola.SelectedItem = .Scanner _
                    And .Scanner <> "" Then Exit For
                Next


                ' The list has no placeholder, so a saved size that is not among the items leaves
                ' "10000", the last item, selected. A saved "50" stops at index 2.
                For i = 0 To cmbPaginacion.Items.Count - 1
                    cmbPaginacion.SelectedIndex = i
                    If cmbPaginacion.SelectedItem = .NumReg Then Exit For
                Next

                For i = 0 To cmbPaginacion2.Items.Count - 1
                    cmbPaginacion2.SelectedIndex = i
                    If cmbPaginacion2.SelectedItem = .NumReg2 Then Exit For
                Next

                For i = 0 To cmbPeso.Items.Count - 1
                    cmbPeso.SelectedIndex = i
                    If cmbPeso.SelectedValue = .DefaultMeasure Then Exit For
                Next


                Try
                    ' The assignment throws when the saved width lies outside the control's
                    ' Minimum and Maximum; the inner Catch keeps the rest of the loading going.
                    CharNumber.Value = My.Settings.TicketCharNum
                Catch ex As Exception
                End Try

                ' Setting Checked fires the CheckedChanged handlers, which set the caption; the
                ' caption is also set here directly.
                chkRutaAlmacen.Checked = My.Settings.RutaAlmacen
                chkRutaAlmacen.Text = IIf(chkRutaAlmacen.Checked, Traduce("si"), Traduce("no"))
                chkPrintPurchase.Checked = My.Settings.PrintPurchase
                chkPrintPurchase.Text = IIf(chkPrintPurchase.Checked, Traduce("si"), Traduce("no"))
                chkPrintSale.Checked = My.Settings.PrintSale
                chkPrintSale.Text = IIf(chkPrintSale.Checked, Traduce("si"), Traduce("no"))

                CargaConfigImpresoras()
                CargaTicketFont()

                txtDrawerCodes.Text = .DrawerCodes
                ' Both language buttons are cleared first so only the saved language is
                ' highlighted; any code other than "en" highlights Spanish.
                ResetButtons()
                ' languageselect keeps the saved code unchanged even when it is neither "es" nor
                ' "en".
                languageselect = .language

                Select Case .language
                    Case "es"
                        cmdES.BackColor = ColorFocusTxt
                    Case "en"
                        cmdEN.BackColor = ColorFocusTxt
                    Case Else
                        cmdES.BackColor = ColorFocusTxt
                End Select

            End With
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ActivaTab(tb As TabPage)

        Try
            ' The pages are walked over a copy: under mono, detaching a page while enumerating the
            ' live collection skips the next one.
            For Each t As TabPage In TabControl1.TabPages.Cast(Of TabPage).ToList
                ' Detaching every page and attaching only the chosen one makes the control show a
                ' single page; the menu buttons act as its headers.
                t.Parent = Nothing
            Next
            tb.Parent = TabControl1

        Catch ex As Exception

        End Try

    End Sub
    Private Sub cmdDBS_Click(sender As System.Object, e As System.EventArgs) Handles cmdDBS.Click
        ActivaTab(TabPage1)
    End Sub

    Private Sub cmdUsers_Click(sender As System.Object, e As System.EventArgs) Handles cmdUsers.Click
        Try
            ActivaTab(TabPage2)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' The Finally reloads the current page every time the users page is opened, even if
            ' switching pages failed.
            MuestraPagina()
        End Try
    End Sub
    Private Sub cmdWarehouse_Click(sender As System.Object, e As System.EventArgs) Handles cmdWarehouse.Click
        ActivaTab(TabPage3)
    End Sub
    Private Sub cmbServerR_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbServerR.SelectedIndexChanged
        CambiosConexion = True
    End Sub

    Private Sub cmbServerL_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbServerL.SelectedIndexChanged
        CambiosConexion = True
    End Sub

    Private Sub cmbAlmacen_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbAlmacen.SelectedIndexChanged
        Cambios = True
    End Sub


    ''' <summary>
    ''' Changing company invalidates the warehouse and centre lists, so both are reloaded for the
    ''' new SelectedValue.
    ''' </summary>
    Private Sub cmbCompany_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbCompany.SelectedIndexChanged
        Cambios = True
        CargaAlmacenes()
        CargaCentros()
    End Sub

    Private Sub cmbPistola_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbPistola.SelectedIndexChanged
        Cambios = True
    End Sub

    Private Sub cmbLabelPrinter_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
        Cambios = True
    End Sub

    Private Sub cmbTicketPrinter_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
        Cambios = True
    End Sub


    Private Sub cmdPruebaR_Click(sender As System.Object, e As System.EventArgs) Handles cmdPruebaR.Click
        Try
            ' With Option Compare Text, Nothing compares equal to "", so this also returns when
            ' nothing is selected.
            If cmbServerR.SelectedItem = "" Then Exit Sub
            ' The test uses the saved DBR, not the list's selection, so with a pending change the
            ' user is offered the save, which closes the program, in place of a test of the old
            ' string.
            If CambiosConexion Then
                If MsgConfirma(Me, Traduce("cambiosconfiguracion") + vbCrLf + Traduce("programa_se_cerrara"), Nothing, False) Then GuardaConfiguracion()
            Else
                If CheckConnDB(My.Settings.DBR) Then
                    MsgBox(Traduce("conexion_correcta"), MsgBoxStyle.Information)
                Else
                    MsgBox(Traduce("conexion_incorrecta"), MsgBoxStyle.Critical)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdPruebaL_Click(sender As System.Object, e As System.EventArgs) Handles cmdPruebaL.Click
        Try
            If cmbServerL.SelectedItem = "" Then Exit Sub
            If CambiosConexion Then
                If MsgConfirma(Me, Traduce("cambiosconfiguracion") + vbCrLf + Traduce("programa_se_cerrara"), Nothing, False) Then GuardaConfiguracion()
            Else
                ' As for the remote test, this checks the saved DBL string.
                If CheckConnDB(My.Settings.DBL) Then
                    MsgBox(Traduce("conexion_correcta"), MsgBoxStyle.Information)
                Else
                    MsgBox(Traduce("conexion_incorrecta"), MsgBoxStyle.Critical)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub UsrPaging1__Change() Handles UsrPaging1._Change
        MuestraPagina()
    End Sub

    Private Sub MuestraPagina()
        Try
            ' DataSet.Clear drops the rows but keeps the schema, including the computed columns
            ' added in CargaUsuarios, so Fill refills the same bound table.
            dsUsers.Clear()
            dgvUsers.Refresh()

            ' OFFSET is page times page size minus one page: page 3 with 20 rows per page skips 40
            ' rows and LIMIT takes 20. The values come from UsrPaging1's lists and are multiplied
            ' through late binding.
            sql = "SELECT * FROM users_user " +
                where + " ORDER BY email" +
                " OFFSET " + ((UsrPaging1.cmbPages.SelectedItem * UsrPaging1.cmbPaginacion.SelectedItem) - UsrPaging1.cmbPaginacion.SelectedItem).ToString +
                " LIMIT " + UsrPaging1.cmbPaginacion.SelectedItem.ToString

            adapter.SelectCommand = New Odbc.OdbcCommand(sql, conR)
            adapter.Fill(dsUsers)

            SustituyeBoolean(dsUsers, "is_active")
            SustituyeBoolean(dsUsers, "is_admin")

            dgvUsers.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvUsers_ColumnAdded(sender As Object, e As DataGridViewColumnEventArgs) Handles dgvUsers.ColumnAdded
        ' Los textos de las casillas (CargaUsuarios) no se ven, tampoco cuando Mono vuelve a crear
        ' las columnas al pasar la rejilla de una pestaña a otra.
        If e.Column.DataPropertyName = "is_active" Or e.Column.DataPropertyName = "is_admin" Then e.Column.Visible = False
    End Sub

    Private Sub dgvUsers_ColumnHeaderMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvUsers.ColumnHeaderMouseClick

    End Sub

    Private Sub GetSerialPortNames()
        ' Get a list of serial port names. 
        For Each sp As String In System.IO.Ports.SerialPort.GetPortNames()
            cmbPistola.Items.Add(sp)
        Next
        cmbPistola.Items.Add(Traduce("selecciona_una_opcion"))
    End Sub


    Private Sub ResetButtons()
        ' Clears both highlights so that only one language button is marked at a time.
        cmdES.BackColor = Color.Transparent
        cmdEN.BackColor = Color.Transparent

    End Sub


    Private Sub cmdEN_Click(sender As System.Object, e As System.EventArgs) Handles cmdEN.Click
        Cambios = True
        ResetButtons()
        cmdEN.BackColor = ColorFocusTxt
        ' Only the pending code changes here; it is written to settings by GuardaConfiguracion and
        ' takes effect after the restart that follows.
        languageselect = "en"
    End Sub

    Private Sub cmdES_Click(sender As System.Object, e As System.EventArgs) Handles cmdES.Click
        Cambios = True
        ResetButtons()
        cmdES.BackColor = ColorFocusTxt
        languageselect = "es"
    End Sub


    Private Sub cmdLabelPrinter_Click(sender As System.Object, e As System.EventArgs) Handles cmdLabelPrinter.Click
        Try
            ' The caption is refreshed after the dialog so it shows the printer now held in
            ' myPrinterSettings, or the placeholder when there is none.
            LabelPrinterSettings.SetPrinter()
            CargaConfigImpresoras()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CargaConfigImpresoras()
        Try
            If LabelPrinterSettings.myPrinterSettings IsNot Nothing Then
                cmdLabelPrinter.Text = LabelPrinterSettings.myPrinterSettings.PrinterName
            Else
                cmdLabelPrinter.Text = Traduce("selecciona_una_opcion")
            End If

            If TiquetPrinterSettings.myPrinterSettings IsNot Nothing Then
                cmdTiquetPrinter.Text = TiquetPrinterSettings.myPrinterSettings.PrinterName
            Else
                cmdTiquetPrinter.Text = Traduce("selecciona_una_opcion")
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub CargaTicketFont()
        Try
            If My.Settings.FontTicket IsNot Nothing Then
                ' fontselector is seeded with the saved font, so saving without opening the dialog
                ' writes the same font back.
                fontselector.Font = My.Settings.FontTicket
                cmdTiquetFont.Font = My.Settings.FontTicket
                ' The caption shows name, size and style, e.g. "Arial 9 Bold", drawn in the font
                ' itself.
                cmdTiquetFont.Text = My.Settings.FontTicket.Name & " " & My.Settings.FontTicket.Size & " " & My.Settings.FontTicket.Style.ToString
            Else
                cmdTiquetFont.Text = Traduce("selecciona_una_opcion")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdTPV_Click(sender As System.Object, e As System.EventArgs) Handles cmdTPV.Click
        ActivaTab(TabPage4)
        ' The preview is drawn each time the point-of-sale page is opened, using the current font
        ' and width.
        DrawPreview()
    End Sub

    Private Sub cmdTiquetPrinter_Click(sender As System.Object, e As System.EventArgs) Handles cmdTiquetPrinter.Click
        Try
            TiquetPrinterSettings.SetPrinter()
            CargaConfigImpresoras()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDrawerCodes_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDrawerCodes.TextChanged
        ' Compares with the saved codes, so retyping the saved text leaves Cambios as it was.
        If txtDrawerCodes.Text <> My.Settings.DrawerCodes Then Cambios = True
    End Sub

    Private Sub cmdTiquetFont_Click(sender As System.Object, e As System.EventArgs) Handles cmdTiquetFont.Click

        ' The dialog always opens on the saved font, not on a font picked earlier in this session.
        fontselector.Font = My.Settings.FontTicket
        fontselector.ShowEffects = False
        fontselector.ShowColor = False

        ' Any result other than Cancel is taken as accepting the font; the preview is redrawn
        ' either way.
        If (fontselector.ShowDialog() <> Windows.Forms.DialogResult.Cancel) Then
            Cambios = True
            cmdTiquetFont.Font = fontselector.Font
            cmdTiquetFont.Text = fontselector.Font.Name & " " & fontselector.Font.Size & " " & fontselector.Font.Style.ToString
        End If
        DrawPreview()

    End Sub

    Private Sub cmdTestDrawer_Click(sender As System.Object, e As System.EventArgs) Handles cmdTestDrawer.Click
        Dim sCodes As String = ""

        Try
            ' The codes are comma-separated decimal numbers, each turned into one character:
            ' "65,66" gives "AB". A part that is not a number throws, the loop stops, and
            ' OpenDrawer gets the characters built so far.
            For i As Integer = 0 To txtDrawerCodes.Text.Split(",").GetUpperBound(0)
                sCodes += Chr(txtDrawerCodes.Text.Split(",")(i))
            Next
        Catch ex As Exception

        End Try

        OpenDrawer(sCodes)

    End Sub

    Private Sub DrawPreview()
        Dim cCiudad As String
        Dim cLinea() As String
        Dim sCodes As String
        Dim cCabecera As String
        Dim dtTodo As DataTable
        Dim dtTodoC As DataTable

        ' No preview without a saved company or with the TPV setting off.
        If My.Settings.Company = "" Or My.Settings.TPV = False Then Exit Sub
        Try
            Try
                ' An empty result from this lookup, or an error, is treated as having no terminal
                ' row and ends the preview with a message.
                sCodes = DameDato("pos_terminal", "company_id", "1", "1", "", "")
            Catch ex As Exception
                sCodes = ""
            End Try

            If sCodes = "" Then
                MsgBox("No hay un pos_terminal en BBDD. Revise configuración")
                Exit Sub
            End If

            Dim Ticket As New clsTicket

            ' Company and centre are each read by the id returned by a DameDato lookup on
            ' pos_terminal; the code below uses only the first row of each table.
            dtTodo = DameTabla("company_company", "*", "id", DameDato("pos_terminal", "company_id", "1", "1", "", ""), "", "", "", "")
            dtTodoC = DameTabla("company_companycentre", "*", "id", DameDato("pos_terminal", "centre_id", "1", "1", "", ""), "", "", "", "")

            cCabecera = dtTodo.Rows(0).Item("corporate_name").ToString
            Ticket.AddHeaderLine(cCabecera)

            cCiudad = DameDomicilio("company_company", dtTodo.Rows(0).Item("id"), True)
            ' The address comes back as one string; splitting on carriage returns gives one header
            ' line per address line, trimmed of any leftover line feed.
            cLinea = cCiudad.Split(vbCr)
            For Each lin As String In cLinea
                Ticket.AddHeaderLine(lin.Trim)
            Next

            Ticket.AddHeaderLine(dtTodoC.Rows(0).Item("name").ToString + " " + dtTodoC.Rows(0).Item("street_name").ToString)
            Ticket.AddSubHeaderLine(dtTodo.Rows(0).Item("corporate_name").ToString + " - Ticket # 1")
            Ticket.AddSubHeaderLine("Le atendió: " & Session.Name)
            Ticket.AddSubHeaderLine(Date.Now.ToShortDateString + " " + Date.Now.ToShortTimeString)
            ' The item and totals are fixed sample figures that add up: 10,55 plus 2,22 of tax
            ' gives 12,77, and 20,00 received leaves 7,23 change.
            Ticket.AddItem("CANT.", "ARTÍCULO", "TOTAL", "")
            Ticket.AddItem("1,000", "Artículo de muestra", "10,55 €", "")

            Ticket.AddTotal("SUBTOTAL", FormatCurrency("10,55", 2))
            Ticket.AddTotal("IVA", FormatCurrency("2,22", 2))
            Ticket.AddTotal("TOTAL", FormatCurrency("12,77", 2))
            Ticket.AddTotal("", "")
            Ticket.AddTotal("RECIBIDO", FormatCurrency("20,00", 2))
            Ticket.AddTotal("CAMBIO", FormatCurrency("7,23", 2))
            Ticket.AddTotal("", "")

            Ticket.AddFooterLine(dtTodo.Rows(0).Item("tax_identification_number").ToString)
            Ticket.AddFooterLine(dtTodo.Rows(0).Item("telephone").ToString)
            Ticket.AddFooterLine(dtTodo.Rows(0).Item("email").ToString)
            Ticket.AddFooterLine(dtTodo.Rows(0).Item("web_address").ToString)
            Ticket.AddFooterLine("GRACIAS POR SU VISITA")

            ' The preview uses the font, ticket printer settings and character width currently on
            ' screen, not the saved ones, so changes show before saving. Any error above leaves
            ' the preview as it was.
            Ticket.PrintPreview(fontselector.Font, TiquetPrinterSettings.myPrinterSettings, CharNumber.Value, PrintPreview)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub chkRutaAlmacen_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkRutaAlmacen.CheckedChanged
        Try
            Cambios = True
            ' The caption follows the box as a translated yes or no.
            chkRutaAlmacen.Text = IIf(chkRutaAlmacen.Checked, Traduce("si"), Traduce("no"))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbPaginacion_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbPaginacion.SelectedIndexChanged
        Try
            Cambios = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbPeso_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbPeso.SelectedIndexChanged
        Try
            Cambios = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CharNumber_Validated(sender As Object, e As System.EventArgs) Handles CharNumber.Validated
        Try
            ' Only a width different from the saved one counts as a change; the preview is redrawn
            ' either way.
            If (My.Settings.TicketCharNum <> CInt(CharNumber.Value)) Then Cambios = True
            DrawPreview()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CharNumber_ValueChanged(sender As System.Object, e As System.EventArgs) Handles CharNumber.ValueChanged
        ' Redraws on every step of the spinner, before the value is validated.
        DrawPreview()
    End Sub

    Private Sub cmbPaginacion2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbPaginacion2.SelectedIndexChanged
        Try
            Cambios = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txturiAPI_TextChanged(sender As System.Object, e As System.EventArgs) Handles txturiAPI.TextChanged
        ' Any edit counts, even one that restores the saved address.
        Cambios = True
    End Sub

    Private Sub cmbCentro_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbCentro.SelectedIndexChanged
        Cambios = True
    End Sub

    Private Sub chkPrintPurchase_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkPrintPurchase.CheckedChanged
        Try
            Cambios = True
            ' The caption follows the box as a translated yes or no, as for the warehouse route
            ' box.
            chkPrintPurchase.Text = IIf(chkPrintPurchase.Checked, Traduce("si"), Traduce("no"))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkPrintSale_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkPrintSale.CheckedChanged
        Try
            Cambios = True
            ' Same yes or no caption handling for the sale printing box.
            chkPrintSale.Text = IIf(chkPrintSale.Checked, Traduce("si"), Traduce("no"))
        Catch ex As Exception

        End Try
    End Sub
End Class
