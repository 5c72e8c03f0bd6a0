' Sustituto del visor de informes Microsoft.Reporting.WinForms (ReportViewer, LocalReport,
' ReportDataSource), cuyo paquete no se sirve para esta plataforma. Solo tiene lo que frmReport usa.
' RefreshReport lee la definición del informe incrustada en el programa (ReportEmbeddedResource, un
' .rdlc), toma la primera tabla (Tablix) del cuerpo: los títulos de su primera fila y los campos
' (=Fields!campo.Value) de la segunda, y muestra en una rejilla las filas del origen de datos cuyo
' nombre es el del DataSet de la tabla. Los errores se muestran en el visor, como hace el original.
Imports System.Text.RegularExpressions

Namespace Global.Microsoft.Reporting.WinForms

    Public Class ReportViewer
        Inherits UserControl

        Public ReadOnly Property LocalReport As New LocalReport
        Private ReadOnly Tabla As New DataGridView
        Private ReadOnly Aviso As New Label

        Public Sub New()
            Tabla.Dock = DockStyle.Fill
            Tabla.ReadOnly = True
            Tabla.AllowUserToAddRows = False
            Tabla.RowHeadersVisible = False
            Tabla.BackgroundColor = Color.White
            Tabla.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            Aviso.Dock = DockStyle.Top
            Aviso.AutoSize = True
            Aviso.ForeColor = Color.DarkRed
            Controls.Add(Tabla)
            Controls.Add(Aviso)
        End Sub

        Public Sub RefreshReport()
            Tabla.Columns.Clear()
            Aviso.Text = ""
            Try
                Dim rdl As XDocument
                Using s As IO.Stream = GetType(LocalReport).Assembly.GetManifestResourceStream(LocalReport.ReportEmbeddedResource)
                    If s Is Nothing Then Throw New Exception("No se encuentra la definición del informe '" & LocalReport.ReportEmbeddedResource & "'.")
                    rdl = XDocument.Load(s)
                End Using
                Dim tablix As XElement = rdl.Descendants().First(Function(e) e.Name.LocalName = "Tablix")
                Dim dataSet As String = tablix.Elements().First(Function(e) e.Name.LocalName = "DataSetName").Value
                ' Campo del informe -> columna de los datos (DataField), de la definición del DataSet.
                Dim campos As Dictionary(Of String, String) =
                    rdl.Descendants().Where(Function(e) e.Name.LocalName = "DataSet" AndAlso CStr(e.Attribute("Name")) = dataSet).
                        Descendants().Where(Function(e) e.Name.LocalName = "Field").
                        ToDictionary(Function(e) CStr(e.Attribute("Name")), Function(e) e.Elements().First(Function(d) d.Name.LocalName = "DataField").Value)
                Dim filas As List(Of List(Of String)) =
                    tablix.Descendants().Where(Function(e) e.Name.LocalName = "TablixRow").
                        Select(Function(r) r.Descendants().Where(Function(e) e.Name.LocalName = "Value").Select(Function(v) v.Value).ToList()).ToList()

                Dim origen As ReportDataSource = LocalReport.DataSources.FirstOrDefault(Function(d) d.Name = dataSet)
                If origen Is Nothing Then Throw New Exception("No se ha proporcionado una instancia del origen de datos '" & dataSet & "'.")
                Dim datos As DataTable = origen.Value

                For i As Integer = 0 To filas(1).Count - 1
                    Dim m As Match = Regex.Match(filas(1)(i), "^=Fields!(\w+)\.Value$")
                    Dim col As New DataGridViewTextBoxColumn
                    col.Name = If(m.Success, campos(m.Groups(1).Value), "")
                    col.HeaderText = filas(0)(i)
                    Tabla.Columns.Add(col)
                Next
                For Each fila As DataRow In datos.Rows
                    Tabla.Rows.Add(Tabla.Columns.Cast(Of DataGridViewColumn).Select(Function(c) If(c.Name = "", "", Convert.ToString(fila(c.Name)))).ToArray())
                Next
            Catch ex As Exception
                Aviso.Text = ex.Message
            End Try
        End Sub
    End Class

    Public Class LocalReport
        Public ReadOnly Property DataSources As New Collections.ObjectModel.Collection(Of ReportDataSource)
        Public Property ReportEmbeddedResource As String
    End Class

    Public Class ReportDataSource
        Public Property Name As String
        Public Property Value As Object
    End Class

End Namespace
