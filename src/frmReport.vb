' Shows a DataTable in this form's ReportViewer: LoadReport binds the table to the report, loads
' the embedded report definition and renders it, and shows any failure in an error box.
Imports Microsoft.Reporting.WinForms
Public Class frmReport


    Private Sub frmReport_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Sub LoadReport(datos As DataTable)
        Try
            Dim this_report As New ReportDataSource
            ' This name must match the dataset name in the embedded report definition.
            this_report.Name = "Expedido"
            this_report.Value = datos

            ' Clearing first means a repeated call replaces the bound data instead of adding a
            ' second source.
            Me.ReportViewer1.LocalReport.DataSources.Clear()
            Me.ReportViewer1.LocalReport.DataSources.Add(this_report)
            Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "CALRODOR.batch.rdlc"
            ReportViewer1.Show()
            Me.ReportViewer1.RefreshReport()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
End Class
