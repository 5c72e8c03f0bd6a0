' Declares the controls and working state of a point-of-sale ticket form: a ticket grid, numeric
' keypad buttons, total labels, product image browsing and a clsSerial object whose events the
' class can handle. The fields track the active ticket, line, product, tariff and tax, the
' calculated totals, and which value the keypad is editing. Option Compare Text makes every string
' comparison and Select Case in this file case-insensitive. The constructor only builds the
' designer layout.
Option Compare Text
Imports System.Drawing.Printing
Imports System.Security.Cryptography.X509Certificates
Imports Newtonsoft
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTPV
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees the base form is disposed even if releasing the component
        ' container throws.
        Try
            ' Components are released only on explicit disposal; when disposing is False the call
            ' comes from finalization, where touching other managed objects is not allowed. The
            ' container can be Nothing if the designer created no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base form then releases its window handle and child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls WithEvents lets handlers attach through Handles clauses; assigning a new
    ''' control to one of these fields moves those handlers onto the new instance.
    ''' </summary>
    Friend WithEvents TLPTop As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents picUser As System.Windows.Forms.PictureBox
    Friend WithEvents cmdAddProduct As System.Windows.Forms.Button
    Friend WithEvents cmdDelProduct As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvTicket As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TLPTickets As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdAddTicket As System.Windows.Forms.Button
    Friend WithEvents cmdDelTicket As System.Windows.Forms.Button
    Friend WithEvents cmdCliente As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblProducto As System.Windows.Forms.Label
    Friend WithEvents tmrEdicion As System.Windows.Forms.Timer
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtEditor As System.Windows.Forms.TextBox
    Friend WithEvents picEditor As System.Windows.Forms.PictureBox
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents TLPEdicion As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdPrecio As System.Windows.Forms.Button
    Friend WithEvents cmdDescuento As System.Windows.Forms.Button
    Friend WithEvents cmdComa As System.Windows.Forms.Button
    Friend WithEvents cmdSigno As System.Windows.Forms.Button
    Friend WithEvents cmd9 As System.Windows.Forms.Button
    Friend WithEvents cmd8 As System.Windows.Forms.Button
    Friend WithEvents cmd7 As System.Windows.Forms.Button
    Friend WithEvents cmd6 As System.Windows.Forms.Button
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmdCantidad As System.Windows.Forms.Button
    Friend WithEvents lblCantidad As System.Windows.Forms.Label
    Friend WithEvents lblDescuento As System.Windows.Forms.Label
    Friend WithEvents lblPrecio As System.Windows.Forms.Label
    Friend WithEvents TLPProducto As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents lblBase As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblDiscount As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdDescuentoGlobal As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblRecargo As System.Windows.Forms.Label
    Friend WithEvents lblTax As System.Windows.Forms.Label
    Friend WithEvents cmdImgAnt As System.Windows.Forms.Button
    Friend WithEvents cmdImgSig As System.Windows.Forms.Button
    Friend WithEvents tmrPic As System.Windows.Forms.Timer
    Friend WithEvents TLPDescription As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblNumberPics As System.Windows.Forms.Label
    Friend WithEvents cmdPago As System.Windows.Forms.Button
    Friend WithEvents pbPic As System.Windows.Forms.ProgressBar
    Friend WithEvents lblRate As System.Windows.Forms.Label

    ''' <summary>
    ''' Three colours, one for each editing kind named in the fields; they are fixed when the form
    ''' is created.
    ''' </summary>
    Private colorCantidad As Color = Color.LightSteelBlue
    Private colorDescuento As Color = Color.LightSalmon
    Private colorPrecio As Color = Color.NavajoWhite

    ''' <summary>
    ''' Both objects are created with the form and live as long as it; the table starts with no
    ''' columns or rows.
    ''' </summary>
    Private bsTicket As New BindingSource
    Private dsTicket As New DataTable
    ''' <summary>
    ''' As New with WithEvents creates the clsSerial instance during construction, so its events can
    ''' be handled from the start.
    ''' </summary>
    Private WithEvents PISTOLA As New clsSerial

    ''' <summary>
    ''' Zero and empty strings stand for no active ticket, line, product, tariff or tax until one is
    ''' chosen.
    ''' </summary>
    Private TicketActivo As Integer = 0
    Private LineaActiva As String = ""
    Private ProductoActivo As String = ""
    Private TarifaActiva As String = ""
    Private TaxActivo As String = ""
    Private TipoDescuento As Integer = 0
    Private measure_symbol As String = "u"
    ''' <summary>
    ''' A conversion factor of 1 is neutral: multiplying a quantity such as 3 by it leaves 3.
    ''' </summary>
    Private Conversion As Double = 1
    Private price_units As Integer = 0

    ''' <summary>
    ''' All calculated totals start at zero before any ticket line exists.
    ''' </summary>
    Private CalcBase As Double = 0
    Private CalcTax As Double = 0
    Private CalcRecargo As Double = 0
    Private CalcDiscount As Double = 0
    Private CalcTotal As Double = 0
    ''' <summary>
    ''' The keypad starts in quantity mode, with normal and global-discount editing both off.
    ''' </summary>
    Private TipoEdicion As clsTipos.TipoEdicionTPV = clsTipos.TipoEdicionTPV.Cantidad
    Private Edicion As Boolean = False
    Private EdicionDescuentoGlobal As Boolean = False
    Private TipoDescuentoGlobal As Integer = 0
    ' https://msdn.microsoft.com/en-us/library/system.drawing.printing.printdocument%28v=vs.110%29.aspx
    Private WithEvents TiquetPrint As New PrintDocument
    ''' <summary>
    ''' The image array stays Nothing until images are loaded, so any index into it must first check
    ''' for Nothing.
    ''' </summary>
    Private pictures() As Image = Nothing
    Private pictureIndex As Integer = 0

    Private EnCarga As Boolean = False
    ''' <summary>
    ''' A clients form is created for each TPV form, whether or not it is ever shown.
    ''' </summary>
    Dim frmcli As New frmClientes

    ''' <summary>
    ''' Field initializers run before this body, so every field above already holds its value when
    ''' InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
