' Pruebas de las exportaciones de rejillas (GridAExcel, con el sustituto de Excel de stubs/Excel) y
' del informe de expedición (frmReport.LoadReport, con el sustituto del visor de stubs/ReportViewer).
Imports System.IO

Public Class ExportacionTests

    ''' <summary>
    ''' Path of the CSV that the tests read back after GridAExcel. Each test deletes it first, so a
    ''' file left over from an earlier run can neither pass nor fail the assertions.
    ''' </summary>
    Private Shared ReadOnly Csv As String = Path.Combine(Path.GetTempPath(), "Libro1.csv")

    ''' <summary>Rejilla como las del programa: una columna "del", una oculta, textos y números.</summary>
    Private Shared Function Rejilla(ParamArray filas()() As Object) As DataGridView
        ' With AllowUserToAddRows off, the grid holds only the given rows; otherwise the new-row
        ' placeholder would count as an extra row.
        Dim dgv As New DataGridView With {.AllowUserToAddRows = False}
        dgv.Columns.Add("del", "")
        dgv.Columns.Add("code", "Código")
        dgv.Columns.Add("id", "Id")
        ' The hidden "id" column holds 7 and 8 in the test rows, so the tests can check that
        ' hidden values are left out of both CSV and PDF.
        dgv.Columns("id").Visible = False
        dgv.Columns.Add("name", "Descripción")
        dgv.Columns.Add("stock", "Stock")
        dgv.Columns("stock").DefaultCellStyle.Format = "N3" ' como las del programa: 1.234,500
        For Each f As Object() In filas
            ' Each array fills the columns in order: del, code, id, name, stock.
            dgv.Rows.Add(f)
        Next
        Return dgv
    End Function

    <Fact>
    Public Sub GridAExcel_LaHojaLlevaTituloYSoloLasColumnasVisiblesConLosNumerosEnElIdioma()
        File.Delete(Csv)
        ' The expected lines show only three columns (the "del" and hidden "id" columns are
        ' dropped), so the title row is padded with two separators. Decimals come out with a comma
        ' and without the N3 grouping (1,5 and 1234,5), and "Leche, entera" keeps its comma
        ' because the separator is a semicolon.
        modFunc.GridAExcel(Rejilla({"X", "8410000000011", 7, "Leche, entera", 1.5D}, {"X", "8410000000028", 8, "Café", 1234.5D}), "Stock de prueba")
        Assert.Equal({"Stock de prueba;;", ";;", "Código;Descripción;Stock", "8410000000011;Leche, entera;1,5", "8410000000028;Café;1234,5"},
                     File.ReadAllLines(Csv))
    End Sub

    <Fact>
    Public Sub GridAExcel_SinFilasNoExportaNada()
        File.Delete(Csv)
        ' An empty grid produces no file at all, which is why the delete just before matters.
        modFunc.GridAExcel(Rejilla(), "Vacía")
        Assert.False(File.Exists(Csv))
    End Sub

    <Fact>
    Public Sub GridAExcel_PdfConLasCeldasDeLaRejilla()
        Dim pdf As String = Path.Combine(Application.StartupPath, "pdf.pdf")
        File.Delete(pdf)
        ' Desde otra carpeta actual GridAExcel no abre el PDF en un visor (mira "pdf.pdf" en la actual).
        Dim actual As String = Environment.CurrentDirectory
        ' The Finally restores the folder even if the export throws, so later tests run from the
        ' original current directory.
        Environment.CurrentDirectory = Path.GetTempPath()
        Try
            modFunc.GridAExcel(Rejilla({"X", "8410000000011", 7, "Leche (1 L)", 1.5D}), "Stock de prueba", True)
        Finally
            Environment.CurrentDirectory = actual
        End Try
        ' The PDF bytes are read as code page 1252 so that accented cell texts such as "Código"
        ' can be compared as strings.
        Dim texto As String = Text.Encoding.GetEncoding(1252).GetString(File.ReadAllBytes(pdf))
        File.Delete(pdf) ' la carpeta del programa es aquí la del testhost
        Assert.StartsWith("%PDF-1.4", texto)
        ' "/Count 1 " checks that the single data row fits on one page.
        Assert.Contains("/Count 1 ", texto)
        ' In a PDF literal string, parentheses are escaped with a backslash, hence "Leche \(1
        ' L\)"; each cell is drawn with the Tj operator.
        For Each celda As String In {"(Stock de prueba)", "(Código)", "(Leche \(1 L\))", "(1,5)"}
            Assert.Contains(celda & " Tj", texto)
        Next
        Assert.DoesNotContain("(7) Tj", texto)
    End Sub

    <Fact>
    Public Sub LoadReport_MuestraLosLotesExpedidosDelOrigenExpedido()
        BD.Conecta()
        Dim datos As New DataTable
        ' Joins the trace lines of transaction 3 with product, batch, main GTIN and measure
        ' symbol; ORDER BY T.id fixes the row order used for the comparisons with row 0.
        Dim sql As String = "SELECT G.code, P.name AS description_oculto, B.batch, B.expiration_date, T.stock, T.units, M.symbol AS measure " &
            "FROM warehouse_trace T JOIN warehouse_batch B ON B.id = T.batch_id JOIN products_product P ON P.id = B.product_id " &
            "LEFT JOIN products_gtincode G ON G.product_id = P.id AND G.main LEFT JOIN config_measure M ON M.id = P.measure_id " &
            "WHERE T.transaction_id = 3 ORDER BY T.id"
        Using da As New Odbc.OdbcDataAdapter(sql, modMain.conR)
            da.Fill(datos)
        End Using
        Using frm As New frmReport
            frm.LoadReport(datos)
            ' The second call checks that data sources do not pile up, because Single() below
            ' fails if there are two.
            frm.LoadReport(datos)
            Assert.Equal("Expedido", frm.ReportViewer1.LocalReport.DataSources.Single().Name)
            ' The viewer substitute shows its data as a DataGridView in its Controls.
            Dim tabla As DataGridView = frm.ReportViewer1.Controls.OfType(Of DataGridView)().Single()
            Assert.Equal(datos.Rows.Count, tabla.Rows.Count)
            ' Guards against the row comparisons passing vacuously on an empty result.
            Assert.True(datos.Rows.Count > 0)
            Assert.Equal("Lote", tabla.Columns(2).HeaderText)
            Assert.Equal(datos.Rows(0)("batch"), tabla.Rows(0).Cells(2).Value)
            ' Stock is compared as text, the form the viewer's cell holds.
            Assert.Equal(Convert.ToString(datos.Rows(0)("stock")), tabla.Rows(0).Cells(4).Value)
        End Using
    End Sub
End Class
