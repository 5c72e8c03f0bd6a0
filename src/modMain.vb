Option Compare Text
Imports System.Data.Odbc
Imports System.IO
Imports System.Net

Module modMain
    ''' <summary>
    ''' DEBUGMODE is typed Object, so "If Not DEBUGMODE" converts it late-bound. When True, Main
    ''' skips the update check and uses uriDEBUG instead of the uriAPI setting.
    ''' </summary>
    Public DEBUGMODE As Object = False
    Public APIOFF As Object = False
    Dim uriDEBUG As String = "http://203.0.113.165:8000/api/"
    Public uri As String = ""
    ''' <summary>
    ''' Read once when the module is initialised, before Main's body runs.
    ''' </summary>
    Dim url_updates As String = My.Settings.uriUpdates
    Public rm As Resources.ResourceManager
    Public rmCountry As Resources.ResourceManager
    ''' <summary>
    ''' Main replaces this with clsSerial.instance(), so the object created here is discarded.
    ''' </summary>
    Dim PISTOLA As New clsSerial
    Public WithEvents SocketClient As WinSockClient
    Public Const ETX As Integer = 3
    Public Const ACK As Integer = 6
    Public Const NAK As Integer = 33
    ''' <summary>
    ''' Filled by Main from the DrawerCodes setting. OpenDrawer sends it when called without an
    ''' argument.
    ''' </summary>
    Public OpenCash As String = ""
    Dim TodoOK As Boolean = True
    ''' <summary>
    ''' Both files are resolved against the current directory and loaded during module
    ''' initialisation, so they must exist before anything in the module is used.
    ''' </summary>
    Public icono As New Icon("icono.ico")
    Public logo_back As New Bitmap("logo.png")

    Public Function CheckUpdates() As Boolean
        Dim result As Boolean = False
        Try
            ' Lets the WebClient negotiate TLS 1.0, 1.1 or 1.2 when the update URL uses HTTPS.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Dim wc As New WebClient
            wc.DownloadFile(url_updates + "/updates.txt", Application.LocalUserAppDataPath + "\updates.txt")
            If File.Exists(Application.LocalUserAppDataPath + "\updates.txt") Then
                Dim version As String = My.Computer.FileSystem.ReadAllText(Application.LocalUserAppDataPath + "\updates.txt").Trim
                Dim setupName As String = "setup_" + version + ".exe"
                ' A version text containing characters such as "/" is refused, which keeps the
                ' downloaded file name inside LocalUserAppDataPath.
                If setupName.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then
                    Return result
                End If
                ' Option Compare Text makes this comparison case-insensitive. Because AndAlso
                ' short-circuits, the question is asked only when the versions differ.
                If My.Application.Info.Version.ToString.Trim <> version.Trim AndAlso MsgBox("Existe una nueva versión (" + version + ") de la aplicación." + vbCrLf + "¿Desea instalarla ahora?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    wc.DownloadFile(url_updates + "/setup_" + version + ".exe", Application.LocalUserAppDataPath + "\setup_" + version + ".exe")
                    If File.Exists(Application.LocalUserAppDataPath + "\setup_" + version + ".exe") Then
                        Process.Start(Application.LocalUserAppDataPath + "\setup_" + version + ".exe")
                        result = True
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are only reported, and result stays False so startup continues.
            MsgBox("Ha habido un comprobar actualizaciones: " + ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Order matters: update check, settings upgrade, API uri, connection strings, serial reader
    ''' and socket client come first, then mode selection and data loading, before frmMain runs.
    ''' </summary>
    Public Sub Main()
        If Not DEBUGMODE Then
            If CheckUpdates() Then
                Exit Sub
            End If
        End If
        Application.EnableVisualStyles()
        ' Upgrade pulls settings over from the previous installed version once. The saved flag
        ' keeps later starts from overwriting current values.
        If Not My.Settings.SettingsUpgraded Then
            My.Settings.Upgrade()
            My.Settings.SettingsUpgraded = True
            My.Settings.Save()
        End If
        If Not DEBUGMODE Then
            uri = My.Settings.uriAPI
        Else
            uri = uriDEBUG
        End If
        ' Only the connection strings are assigned here; nothing in Main opens the connections.
        conR.ConnectionString = My.Settings.DBR
        conL.ConnectionString = My.Settings.DBL

        PISTOLA = clsSerial.instance()
        PISTOLA.Run()

        cmd.ON_or_OFF = "C00"
        cmd.NewClient = "C10"
        cmd.UpdateClient = "C11"
        SocketClient = WinSockClient.Instance
        SocketClient.IPDelHost = My.Settings.SocketHost
        ' The host comes from settings, while the port is fixed at 9999.
        SocketClient.PuertoDelHost = "9999"

        Dim listimages As New ImageList
        listimages.ImageSize = New Size(192, 128)
        listimages.Images.Add(My.Resources.TPV128)
        listimages.Images.Add(My.Resources.Almacen128)

        Dim i As Integer
        Try
            ' DrawerCodes is a comma-separated list of decimal character codes, so "27,112" gives
            ' Chr(27) & Chr(112). A non-numeric entry throws and is swallowed, leaving OpenCash
            ' with only the characters parsed before it.
            For i = 0 To My.Settings.DrawerCodes.Split(",").GetUpperBound(0)
                OpenCash += Chr(My.Settings.DrawerCodes.Split(",")(i))
            Next
        Catch ex As Exception

        End Try

        If My.Settings.TPV Then
            ' The selector returns the chosen option's index as text: "0" is TPV and "1" is
            ' warehouse. Anything else, such as dismissing it, ends the program.
            Dim Seleccion = SelectorOpciones(frmMain, New String() {Traduce("selec_tpv"), Traduce("selec_almacen")}, Traduce("selec_modo_programa"), listimages, True, Nothing)
            Select Case Seleccion
                Case "0"
                    ModoTrabajo = clsTipos.ModosTrabajo.TPV
                    ' Customers, products, the main rate and the currency symbol are loaded only
                    ' in TPV mode.
                    dsClientesMain = DameTabla("customers_customer", DameSelectClientes(), "1", "1", "", "", "", "")
                    CargaDSProductos()
                    MainRate = DameMainRate()
                    currencysymbol = Currency()
                Case "1"
                    ModoTrabajo = clsTipos.ModosTrabajo.Almacen
                    CargaDSProductos()
                    ' "And" evaluates both sides, so CompruebaCompany always runs. Locations are
                    ' skipped, with a message, only when it returns True and no company is set.
                    If CompruebaCompany("warehouse_location") And My.Settings.Company = "" Then
                        MsgBox(Traduce("falta_configuracion"))
                    Else
                        CargaDSLocations()
                    End If
                Case Else
                    End
            End Select
        Else
            ModoTrabajo = clsTipos.ModosTrabajo.Almacen
            ' Without the TPV setting the program always runs in warehouse mode. Locations load
            ' only when both company and warehouse are configured.
            If My.Settings.Company <> "" And My.Settings.Warehouse <> 0 Then
                CargaDSLocations()
            End If
        End If

        symbols = DameTabla("config_measure", "id, symbol")
        ' Making id the primary key allows symbols.Rows.Find lookups by measure id. The check
        ' skips this when DameTabla returned Nothing.
        If symbols IsNot Nothing Then symbols.PrimaryKey = {symbols.Columns("id")}

        If TodoOK Then
            Application.Run(frmMain)
        End If


    End Sub


    ''' <summary>
    ''' Caches a ResourceManager chosen by the language setting, falling back to Spanish for unknown
    ''' codes. A missing key makes GetString return Nothing, which VB compares equal to "", so the
    ''' key itself comes back: Traduce("Calle") yields "Calle" when no entry exists.
    ''' </summary>
    Function Traduce(ByVal strValue As String) As String
        Dim strRet As String

        If IsNothing(rm) Then
            Select Case My.Settings.language
                Case "es"
                    rm = My.Resources.es.ResourceManager
                Case "en"
                    rm = My.Resources.en.ResourceManager
                Case Else
                    rm = My.Resources.es.ResourceManager
            End Select
        End If


        strRet = rm.GetString(strValue)
        Traduce = IIf(strRet = "", strValue, strRet)

    End Function
    ''' <summary>
    ''' Same lookup as Traduce, but over the country resource tables, cached separately in
    ''' rmCountry.
    ''' </summary>
    Function TraduceCountry(ByVal strValue As String) As String
        Dim strRet As String

        If IsNothing(rmCountry) Then
            Select Case My.Settings.language
                Case "es"
                    rmCountry = My.Resources.country_es.ResourceManager
                Case "en"
                    rmCountry = My.Resources.country_en.ResourceManager
                Case Else
                    rmCountry = My.Resources.country_es.ResourceManager
            End Select
        End If


        strRet = rmCountry.GetString(strValue)
        TraduceCountry = IIf(strRet = "", strValue, strRet)

    End Function
    ''' <summary>
    ''' Builds, but does not show, a borderless window half the primary screen's size (960x540 on a
    ''' 1920x1080 screen) with the picture filling it. Clicking the picture or pressing Escape
    ''' closes it. Returns Nothing if building it fails.
    ''' </summary>
    Public Function MuestraFoto(pic As PictureBox) As Form
        Dim frm As Form
        Dim pict As PictureBox

        Try
            frm = New Form
            pict = New PictureBox
            frm.FormBorderStyle = FormBorderStyle.None
            frm.Width = SystemInformation.PrimaryMonitorSize.Width / 2
            frm.Height = SystemInformation.PrimaryMonitorSize.Height / 2
            ' KeyPreview lets the form's KeyDown handler see Escape even while the PictureBox has
            ' focus.
            frm.KeyPreview = True
            frm.ShowInTaskbar = False
            frm.Controls.Add(pict)
            pict.Dock = DockStyle.Fill
            SetPicture(pic.Image, pict)
            AddHandler pict.Click, AddressOf CierraForm
            AddHandler frm.KeyDown, AddressOf KeyDown
            frm.StartPosition = FormStartPosition.CenterScreen
            MuestraFoto = frm
        Catch ex As Exception
            MuestraFoto = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Holds command codes; Main sets them to "C00", "C10" and "C11".
    ''' </summary>
    Public Structure ComandosSocket
        Dim ON_or_OFF As String
        Dim NewClient As String
        Dim UpdateClient As String
    End Structure
    Public cmd As ComandosSocket
    ' The picture window (MuestraFoto) is shown with ShowDialog: it is closed, not disposed, because
    ' under Mono disposing a modal form leaves every other window disabled.
    Public Sub CierraForm(sender As Object, e As EventArgs)
        CType(sender, PictureBox).FindForm.Close()
    End Sub
    ''' <summary>
    ''' Attached to the form's KeyDown, so sender is the Form.
    ''' </summary>
    Public Sub KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            CType(sender, Form).Close()
        End If
    End Sub
    Public Sub OpenDrawer(Optional OC As String = "")
        ' Needs a saved Tiquet settings file, since myPrinterSettings is Nothing otherwise. An
        ' empty OC falls back to the drawer codes built in Main.
        RawPrinterHelper.SendStringToPrinter(TiquetPrinterSettings.myPrinterSettings.PrinterName, IIf(OC = "", OpenCash, OC))
    End Sub
    Public Structure UserSession
        Public id As Integer
        Public User As String
        Public Pass As String
        Public Name As String
        Public Session As Boolean
        Public Config As Boolean
        Public employee_id As Integer
        Public avatar As String
        Public tokenAPI As String
    End Structure
    Public Session As UserSession
    Public conR As New OdbcConnection
    Public conL As New OdbcConnection
    Public frmSelectorUnicoReturn As String = ""
    Public frmSelectorUnicoReturn2 As String = ""
    Public frmConfirmaReturn As Boolean = False
    Public frmVisualizadorReturn As String = ""
    Public frmVisualizadorMultipleReturn As String = ""
    Public frmSelectorMultipleReturn As New Dictionary(Of Integer, String)
    Public Structure UdStock
        Public units As Integer
        Public stock As Double
    End Structure
    Public frmUdStockReturn As UdStock
    Public varPesoReturn As Boolean
    Public varPeso As Double = 0
    Public varMeasure As Integer
    Public product_select As DataRow = Nothing
    Public last_trace As String
    Public last_trace2 As String
    Public transactions_logistic As New List(Of String)
    Public frmOptionSelectReturn As String = ""
    Public frmEntradaEscritaReturn As String = ""
    Public frmFechaReturn As DateTime
    Public sizefontbutton As Integer = 16
    Public ColorFocusTxt As Color = Color.PapayaWhip
    Public ColorLostFocusTxt As Color = SystemColors.Window
    Public RefreshPages As Boolean = False

    Public symbols As DataTable
    Public currencysymbol As String
    Public MainRate As String = ""
    Public ClientRate As String = ""
    Public ClienteActivo As String = ""
    Public ClienteSeleccionado As String = ""
    Public ModoTrabajo As clsTipos.ModosTrabajo
    Public varClave As String = ""
    ''' <summary>
    ''' Created during module initialisation, which loads Label.dat and Tiquet.dat from the startup
    ''' path.
    ''' </summary>
    Public LabelPrinterSettings As New PrinterClass("Label")
    Public TiquetPrinterSettings As New PrinterClass("Tiquet")
    ''' <summary>
    ''' These dictionaries are filled during module initialisation, so their texts stay in the
    ''' language active at that moment.
    ''' </summary>
    Public listTipoTransaccion As Dictionary(Of String, String) = New Dictionary(Of String, String) From {
            {"0", Traduce("entrada")},
            {"1", Traduce("salida")},
            {"2", Traduce("movimiento")},
            {"3", Traduce("entrada_traspaso")},
            {"4", Traduce("salida_traspaso")},
            {"7", Traduce("regularizacion")}
    }
    ''' <summary>
    ''' Keys are numeric codes held as strings. The empty key is a placeholder entry placed first.
    ''' </summary>
    Public listTiposVias As Dictionary(Of String, String) = New Dictionary(Of String, String) From {
            {"", Traduce("selecciona_una_opcion")},
            {"0", Traduce("Calle")},
            {"1", Traduce("Avenida")},
            {"2", Traduce("Carretera")},
            {"3", Traduce("Plaza")},
            {"4", Traduce("Paseo")},
            {"5", Traduce("Carretera_de_circunvalacion")},
            {"6", Traduce("Edificio")},
            {"7", Traduce("Bloque")},
            {"8", Traduce("Camino")},
            {"9", Traduce("Alameda")},
            {"10", Traduce("Barrio")},
            {"11", Traduce("Chalet")},
            {"12", Traduce("Colonia")},
            {"13", Traduce("Caserio")},
            {"14", Traduce("Cuesta")},
            {"15", Traduce("Glorieta")},
            {"16", Traduce("Grupo")},
            {"17", Traduce("Lugar")},
            {"18", Traduce("Mercado")},
            {"19", Traduce("Municipio")},
            {"20", Traduce("Manzana")},
            {"21", Traduce("Poblado")},
            {"22", Traduce("Poligono")},
            {"23", Traduce("Pasaje")},
            {"24", Traduce("Parque")},
            {"25", Traduce("Prolongacion")},
            {"26", Traduce("Plaza")},
            {"27", Traduce("Rambla")},
            {"28", Traduce("Travesia")},
            {"29", Traduce("Urbanizacion")},
            {"30", Traduce("Via")}
     }
    Public listTiposResidencia As Dictionary(Of String, String) = New Dictionary(Of String, String) From {
            {"", Traduce("selecciona_una_opcion")},
            {"E", Traduce("Extranjero")},
            {"R", Traduce("Residente")},
            {"U", Traduce("Residente_Union")}
     }
    ''' <summary>
    ''' "1" is a natural person and "0" a legal entity.
    ''' </summary>
    Public listTiposPersonas As Dictionary(Of String, String) = New Dictionary(Of String, String) From {
            {"1", Traduce("persona_fisica")},
            {"0", Traduce("persona_juridica")}
            }
    ''' <summary>
    ''' Filled in Main only in TPV mode.
    ''' </summary>
    Public dsClientesMain As New DataTable
    Public bsProductos As New BindingSource
    Public dsProductos As New DataTable
    Public bsCodes As New BindingSource
    Public dsCodes As New DataTable
    Public bsTarifas As New BindingSource
    Public dsTarifas As New DataTable
    Public dsLocations As New DataTable
    Public bsLocations As New BindingSource
    Public bsLocationsShort As New BindingSource
    Public bsLocationChildren As New BindingSource
    Public dsFamilias As New DataTable
    Public dsFamiliasCount As New DataTable
    Public dsCategorias As New DataTable
    Public LCWhereMain As String = ""
    Public ProgressPercent As Integer = 0
    Public PaginacionAlternativa As Boolean = False


End Module
