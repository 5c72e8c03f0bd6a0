' Reads rows from one of two ODBC connections, chosen by the working mode, and creates warehouse
' transaction records with generated references. DameRow and DameTabla build a SELECT whose filter
' value is bound as a parameter: in Almacen mode they run on conR and may add a company filter,
' and in TPV mode they run on conL. NewTransactionID finds today's highest reference for a
' movement type and returns the next sequence number. NewTransaction and NewMultiTransaction use
' it to compose references shaped "WHT/<code>/yymmdd-NNNN" and insert rows inside a transaction on
' conR. Failures are caught and turned into Nothing, 1 or an empty string, mostly after a message
' box.
Option Compare Text

Imports CALRODOR.clsTipos
Imports System.Data.Odbc
Imports Newtonsoft.Json.Linq
Imports System.Text.RegularExpressions
Partial Module modBD

    ''' <summary>
    ''' Returns the first matching row, or Nothing when there is no match or any error occurs, with
    ''' no message shown. The where text is appended right after "= ?", so it must start with its
    ''' own connector, such as " AND active = 1".
    ''' </summary>
    Public Function DameRow(ByVal table As String, ByVal datos As String, ByVal campofiltro As String,
                            ByVal id As String, Optional ByVal where As String = "",
                            Optional ByVal order As String = "") As DataRow
        Try
            Dim dsRow As New DataSet
            Dim daRow As New OdbcDataAdapter
            Dim sSQLRowCmd As String = "SELECT " & datos & " FROM " & table &
                                       " WHERE " & campofiltro & " = ?" & where

            Select Case ModoTrabajo
                ' The company condition is added only when CompruebaCompany returns True for the
                ' table. It comes before ORDER BY, so it stays inside the WHERE clause.
                Case ModosTrabajo.Almacen
                    If CompruebaCompany(table) Then sSQLRowCmd &= " AND company_id = " & My.Settings.Company
                    If order <> "" Then sSQLRowCmd &= " ORDER BY " & order
                    daRow.SelectCommand = New OdbcCommand(sSQLRowCmd, conR)
                    daRow.SelectCommand.Parameters.AddWithValue("?", id)
                ' TPV mode queries the local connection and never filters by company.
                Case ModosTrabajo.TPV
                    If order <> "" Then sSQLRowCmd &= " ORDER BY " & order
                    daRow.SelectCommand = New OdbcCommand(sSQLRowCmd, conL)
                    daRow.SelectCommand.Parameters.AddWithValue("?", id)
            End Select

            ' If ModoTrabajo matches neither case, no SelectCommand is set, so Fill throws and the
            ' catch returns Nothing.
            daRow.Fill(dsRow)
            If dsRow.Tables(0).Rows.Count > 0 Then
                Return dsRow.Tables(0).Rows(0)
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' With the default filter arguments the query reads "WHERE 1 = ?" with 1 bound, which matches
    ''' every row. An empty result returns Nothing rather than an empty table, so callers must test
    ''' for Nothing.
    ''' </summary>
    Public Function DameTabla(ByVal table As String, ByVal datos As String, Optional ByVal campofiltro As String = "1",
                            Optional ByVal id As String = "1", Optional ByVal where As String = "",
                            Optional ByVal limit As String = "", Optional ByVal order As String = "",
                            Optional ByVal group_by As String = "") As DataTable
        Try
            Dim dtTabla As New DataTable
            Dim daTabla As New OdbcDataAdapter
            Dim sSQLCmd As String = "SELECT " & datos & " FROM " & table &
                                       " WHERE " & campofiltro & " = ?" & where

            Select Case ModoTrabajo
                Case ModosTrabajo.Almacen
                    If CompruebaCompany(table) Then sSQLCmd &= " AND company_id = " & My.Settings.Company
                    ' Clauses are appended in the order SQL requires: GROUP BY, then ORDER BY,
                    ' then LIMIT.
                    sSQLCmd &= IIf(group_by <> "", " GROUP BY " & group_by, "") & IIf(order <> "", " ORDER BY " & order, "") _
                                                                                & IIf(limit <> "", " LIMIT " & limit, "")
                    daTabla.SelectCommand = New OdbcCommand(sSQLCmd, conR)
                    daTabla.SelectCommand.Parameters.AddWithValue("?", id)
                Case ModosTrabajo.TPV
                    sSQLCmd &= IIf(group_by <> "", " GROUP BY " & group_by, "") & IIf(order <> "", " ORDER BY " & order, "") _
                                                                                & IIf(limit <> "", " LIMIT " & limit, "")
                    daTabla.SelectCommand = New OdbcCommand(sSQLCmd, conL)
                    daTabla.SelectCommand.Parameters.AddWithValue("?", id)
            End Select

            daTabla.Fill(dtTabla)
            If dtTabla.Rows.Count > 0 Then
                Return dtTabla
            Else
                Return Nothing
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' The index selects the type code: 0 I, 1 O, 2 M, 3 TI, 4 TO, 7 R. Indexes 5 and 6 give an
    ''' empty code. Any other index throws, and the catch returns 1.
    ''' </summary>
    Public Function NewTransactionID(ByVal in0_out1_move2_ti3_to4_r7 As Integer) As Integer

        Try
            Dim lst_type_of As New List(Of String)({"I", "O", "M", "TI", "TO", "", "", "R"})

            Dim dsConsulta As New DataSet
            Dim daConsulta As New OdbcDataAdapter

            ' The pattern matches today's references for the type. They end in a four-digit,
            ' zero-padded counter, so a descending text sort puts the highest first. A latest
            ' reference ending in -0007 yields 8.
            Dim sSQLRowCmd As String = "SELECT CAST(RIGHT(reference,4) as int) + 1 As NewNum FROM warehouse_transaction WHERE company_id = " & My.Settings.Company & " AND " & _
                                       "reference LIKE 'WHT/" & lst_type_of(in0_out1_move2_ti3_to4_r7).ToString & "/" & Now.Year.ToString.Substring(2, 2) & _
                                       Microsoft.VisualBasic.Right("0" & Now.Month.ToString, 2) & Microsoft.VisualBasic.Right("0" & Now.Day.ToString, 2) & "%' ORDER BY reference DESC LIMIT 1"

            daConsulta.SelectCommand = New OdbcCommand(sSQLRowCmd, conR)
            daConsulta.Fill(dsConsulta)

            If dsConsulta.Tables(0).Rows.Count > 0 Then
                Return dsConsulta.Tables(0).Rows(0).Item("NewNum")
            Else
                ' With no reference today, numbering starts at 1.
                Return 1
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Return 1
        End Try

    End Function

    ''' <summary>
    ''' Builds the reference from NewTransactionID and inserts an open row, with close set to false,
    ''' for the configured warehouse. It returns the reference, or an empty string on failure.
    ''' </summary>
    Public Function NewTransaction(ByVal in0_out1_move2_ti3_to4_r7 As Integer, Optional trading_offer As Boolean = False) As String

        Dim conTrans As OdbcTransaction = Nothing
        Try
            Dim lst_type_of As New List(Of String)({"I", "O", "M", "TI", "TO", "", "", "R"})
            ' Right("0000" & n, 4) pads the counter: 12 becomes "0012". Above 9999, only the last
            ' four digits are kept.
            Dim strReference As String = "WHT/" & lst_type_of(in0_out1_move2_ti3_to4_r7).ToString & "/" & Now.Year.ToString.Substring(2, 2) & _
                Microsoft.VisualBasic.Right("0" & Now.Month.ToString, 2) & Microsoft.VisualBasic.Right("0" & Now.Day.ToString, 2) & "-" & _
                Microsoft.VisualBasic.Right("0000" & NewTransactionID(in0_out1_move2_ti3_to4_r7), 4)

            Dim daConsulta As New OdbcDataAdapter()
            Dim sSQLCmd As String
            sSQLCmd = "INSERT INTO warehouse_transaction (reference, type_of, date, company_id, who_id, close, location_id, trading_offer) "
            sSQLCmd &= "VALUES ('" & strReference & "'," & _
                in0_out1_move2_ti3_to4_r7 & ",'" & Now.ToString & "'," & My.Settings.Company & "," & Session.employee_id & _
                ", false, " & My.Settings.Warehouse & ", " & trading_offer & ")"

            Dim cmdComando As New OdbcCommand(sSQLCmd, conR)
            ' The command must be bound to the transaction before it runs, because the connection
            ' now has a pending transaction.
            conTrans = conR.BeginTransaction
            cmdComando.Connection = conR
            cmdComando.Transaction = conTrans
            cmdComando.ExecuteNonQuery()
            conTrans.Commit()

            Return strReference

        Catch ex As Exception
            MsgBox(ex.Message)
            ' conTrans is still Nothing if the failure happened before BeginTransaction. The inner
            ' Try hides that error and any error from Rollback itself.
            Try
                conTrans.Rollback()
            Catch : End Try
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Expects "customer#addressRef" entries separated by commas. All the rows go into one INSERT
    ''' of outgoing (type 1) transactions, and the references are returned in input order.
    ''' </summary>
    Public Function NewMultiTransaction(ByVal list_cli_addr As String) As List(Of String)

        Dim conTrans As OdbcTransaction = Nothing
        Try
            Dim i As Integer = 0

            Dim lst_type_of As New List(Of String)({"I", "O", "M", "TI", "TO", "", "", "R"})
            Dim lst_references As New List(Of String)
            Dim lst_send_refs As New List(Of String)
            Dim sSQLCmd As String = "INSERT INTO warehouse_transaction (reference, type_of, date, company_id, who_id, close, customer_id, location_id, trading_offer, send_addr_reference) VALUES "

            For Each cli_addr As String In list_cli_addr.Split(",")

                Dim customer As String = cli_addr.Split("#")(0)
                ' An entry without "#" throws here, and a non-numeric customer throws at CLng.
                ' Either way the whole call returns Nothing.
                Dim send_addr_reference As String = cli_addr.Split("#")(1)

                If customer <> "" And send_addr_reference <> "" Then

                    ' The counter is NewTransactionID(1) + i, where i counts every entry,
                    ' including skipped ones. For "12#A,#B,15#C" with a next number of 3, the
                    ' references end in -0003 and -0005.
                    lst_references.Add("WHT/" & lst_type_of(1).ToString & "/" & Now.Year.ToString.Substring(2, 2) & _
                      Microsoft.VisualBasic.Right("0" & Now.Month.ToString, 2) & Microsoft.VisualBasic.Right("0" & Now.Day.ToString, 2) & "-" & _
                      Microsoft.VisualBasic.Right("0000" & CStr(NewTransactionID(1) + i), 4))

                    sSQLCmd &= "('" & lst_references.Last() & "'," & _
                    "1" & ",'" & Now.ToString & "'," & My.Settings.Company & "," & Session.employee_id & _
                    ", false, " & CLng(customer) & ", " & My.Settings.Warehouse & ", false, ?),"
                    lst_send_refs.Add(send_addr_reference)

                End If

                i += 1
            Next

            ' This strips the trailing comma. If every entry was skipped, the character removed is
            ' the space after VALUES, the statement has no rows, and the insert fails.
            If i <> 0 Then sSQLCmd = sSQLCmd.Substring(0, sSQLCmd.Length - 1)

            Dim daConsulta As New OdbcDataAdapter()
            Dim cmdComando As New OdbcCommand(sSQLCmd, conR)
            ' Parameters are positional, so they are added in the same order as the "?"
            ' placeholders were appended.
            For Each send_ref As String In lst_send_refs
                cmdComando.Parameters.AddWithValue("?", send_ref)
            Next
            conTrans = conR.BeginTransaction
            cmdComando.Connection = conR
            cmdComando.Transaction = conTrans
            cmdComando.ExecuteNonQuery()
            conTrans.Commit()

            Return lst_references

        Catch ex As Exception
            MsgBox(ex.Message)
            Try
                conTrans.Rollback()
            Catch : End Try
            Return Nothing
        End Try
    End Function

End Module
