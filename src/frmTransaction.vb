' Declares the transaction form's disposal logic, its controls and the state that its other
' partial parts share. That state includes paired datasets, select, where and order strings, and
' an ODBC adapter. It also holds company and centre filter fragments built from the application
' settings, and a serial-port object whose events the form can handle. Option Compare Text makes
' every string comparison in this file case-insensitive.
Option Compare Text

Imports System.Data.Odbc
Imports Newtonsoft.Json

Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Collections.Generic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTransaction
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base form is disposed even if disposing the components throws.
        Try
            ' Components are released only on an explicit dispose, and only when the designer
            ' created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdExportaExcel2 As System.Windows.Forms.Button
    Friend WithEvents cmdStockCero As System.Windows.Forms.Button
    Friend WithEvents cmdServirAutomatico As System.Windows.Forms.Button
    Friend WithEvents cmdAdd4 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TOTALimg As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblTotalStock As System.Windows.Forms.Label
    Friend WithEvents lblTotalUd As System.Windows.Forms.Label
    Friend WithEvents lblFechaCad As System.Windows.Forms.Label
    Friend WithEvents cmdCambiaPerecedero As System.Windows.Forms.Button
    Friend WithEvents cmbUbicaciones As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdExcelCorto As System.Windows.Forms.Button
    Friend WithEvents cmdPickingPistola As System.Windows.Forms.Button
    Friend WithEvents cmdPick As System.Windows.Forms.Button
    Friend WithEvents dgvBatch As System.Windows.Forms.DataGridView

#Region "INICIO"

    'OBJETOS

    Dim EnCarga As Boolean = False
    Dim ds As New DataSet
    Dim ds2 As New DataSet
    Dim dsTotal As New DataSet
    Dim dsTotal2 As New DataSet
    Dim dsProducts As New DataTable
    Dim bsProducts As New BindingSource
    Dim adapter As New OdbcDataAdapter
    Dim sql As String
    Dim _select As String
    Dim _select2 As String
    Dim table As String
    Dim table2 As String

    Public transaction As String

    Public transactions As List(Of String)
    Dim in_transactions As String
    Dim transactions_ids As New List(Of Int32)

    Public multi_cli_addr As String
    Dim in_multi_cli_addr As String = ""

    Public tipoentrada As String

    Dim where As String
    Dim where2 As String
    Dim order As String
    Dim order2 As String

    Public StatusClose As Boolean
    Public clienteproveedor As String
    Public trading_offer As Boolean

    ' EN ENTRYLOCATIONS EstanteRápido
    Public location_destination_id As String
    Public transaction_origin As String
    Public nameclipro As String
    Public destination_address As String

    ''' <summary>
    ''' Built once per form instance from settings and meant to be appended after an existing WHERE
    ''' condition; with Company = 3 the text is " AND company_id = 3".
    ''' </summary>
    Dim wherecompany As String = " AND company_id = " & My.Settings.Company
    ''' <summary>
    ''' Besides orders of the configured centre, this also keeps orders whose centre_id is NULL.
    ''' </summary>
    Dim wherecentreorder As String = " AND (O.centre_id = " & My.Settings.Centre & " OR O.centre_id IS NULL)"

    Dim whereproduct As String = ""
    Dim wherepedido As String = ""

    Dim batchlocation_id As Int32 = 0
    Dim serials As New Dictionary(Of Int32, String)
    Public on_charge As Boolean = True
#End Region


    ''' <summary>
    ''' Declared WithEvents, so handlers marked Handles PISTOLA.* receive this object's events; it
    ''' exists before InitializeComponent runs.
    ''' </summary>
    Private WithEvents PISTOLA As clsSerial = New clsSerial()


    Dim art_selec As String

    Dim col2 As Int32
    Dim col3 As Int32
    Dim col4 As Int32

    Dim BusquedaPistola As Boolean = False

    Dim th As System.Threading.Thread

    Dim StockCero As Boolean = True
    Dim SoloUd As Boolean = False

    ''' <summary>
    ''' Field initializers run before InitializeComponent, so the filters and the serial object
    ''' already exist when the controls are created.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
