Option Compare Text

Imports System.Data
Imports System.Data.Odbc
Imports Newtonsoft.Json
Imports System.IO

Partial Module modBD

    ''' <summary>
    ''' Builds readable address text from a location row, writes customer, product, hazard and
    ''' payment records through ODBC, and loads product images from disk. Customers and payments go
    ''' through the shared connection conL, while products and hazards go through conR. Each write
    ''' opens a transaction on its connection, runs the statement, and commits. On failure it shows
    ''' a message box and rolls back. The customer, product and hazard writers return early when
    ''' Session.id is 0, so a session must exist before they are called. Column names and values
    ''' arrive as parallel arrays and are joined into the SQL text as given, so each value must
    ''' already be a complete SQL literal.
    ''' </summary>
    Public Function ConstruyeDomicilio(ByVal reg As DataRow, Optional ByVal Segmentado As Boolean = False) As String
        Try
            Dim sDomicilio As String

            sDomicilio = ""
            ' A missing row skips every part and returns "".
            If reg IsNot Nothing Then
                ' The street type goes through listTiposVias and comes before the name. For
                ' example, name "Mayor" with start 5, end 7, floor 3 and floor_label "Piso" gives
                ' "Mayor, 5-7 Piso 3".
                If reg("street_type").ToString <> "" Then
                    sDomicilio += listTiposVias(reg("street_type")) + " "
                End If
                If reg("street_name").ToString <> "" Then
                    sDomicilio += reg("street_name")
                End If
                If reg("street_number_start").ToString <> "" And Not IsDBNull(reg("street_number_start")) Then
                    sDomicilio += ", " + reg("street_number_start")
                End If
                If reg("street_number_end").ToString <> "" And Not IsDBNull(reg("street_number_end")) Then
                    sDomicilio += "-" + reg("street_number_end")
                End If
                ' In segmented mode the street line ends here, even when all of its parts were
                ' empty.
                If Segmentado = True Then
                    sDomicilio += vbNewLine
                End If
                ' A label is written only in front of a value that is present, and the same rule
                ' holds for stairs, floor and door.
                If reg("block").ToString <> "" And Not IsDBNull(reg("block")) Then
                    If reg("block_label").ToString <> "" And Not IsDBNull(reg("block_label")) Then
                        sDomicilio += " " + reg("block_label")
                    End If
                    sDomicilio += " " + reg("block")
                End If
                If reg("stairs").ToString <> "" And Not IsDBNull(reg("stairs")) Then
                    If reg("stairs_label").ToString <> "" And Not IsDBNull(reg("stairs_label")) Then
                        sDomicilio += " " + reg("stairs_label")
                    End If
                    sDomicilio += " " + reg("stairs")
                End If
                If reg("floor").ToString <> "" And Not IsDBNull(reg("floor")) Then
                    If reg("floor_label").ToString <> "" And Not IsDBNull(reg("floor_label")) Then
                        sDomicilio += " " + reg("floor_label")
                    End If
                    sDomicilio += " " + reg("floor")
                End If
                If reg("door").ToString <> "" And Not IsDBNull(reg("door")) Then
                    If reg("door_label").ToString <> "" And Not IsDBNull(reg("door_label")) Then
                        sDomicilio += " " + reg("door_label")
                    End If
                    sDomicilio += " " + reg("door")
                End If
                If reg("additional_info").ToString <> "" And Not IsDBNull(reg("additional_info")) Then
                    ' In segmented mode the extra information goes on its own line. Otherwise it
                    ' is joined with a space.
                    sDomicilio += IIf(Segmentado, vbNewLine, " ") + reg("additional_info")
                End If
                If Segmentado = True Then
                    sDomicilio += vbNewLine
                End If
                If reg("zip_name").ToString <> "" And Not IsDBNull(reg("zip_name")) Then
                    sDomicilio += IIf(Segmentado, vbNewLine, " ") + reg("zip_name")
                End If
                ' With a state present, the city comes first and the state follows it on the same
                ' line after a space. Without a city, the state gets only the space.
                If reg("state_name").ToString <> "" And Not IsDBNull(reg("state_name")) Then
                    If reg("city_name").ToString <> "" And Not IsDBNull(reg("city_name")) Then
                        sDomicilio += IIf(Segmentado, vbNewLine, " ") + reg("city_name")
                    End If
                    sDomicilio += " " + reg("state_name")
                ElseIf reg("city_name").ToString <> "" And Not IsDBNull(reg("city_name")) Then
                    sDomicilio += IIf(Segmentado, vbNewLine, " ") + reg("city_name")
                End If
                If Segmentado = True Then
                    sDomicilio += vbNewLine
                End If
                If reg("country_id").ToString <> "" And Not IsDBNull(reg("country_id")) Then
                    ' The country is stored as an id, and its name is read from config_country. It
                    ' is added after a space, even in segmented mode.
                    sDomicilio = sDomicilio + " " + DameDato("config_country", "name", "id", reg("country_id"), "", "")
                End If

            End If
            Return sDomicilio

        Catch ex As Exception
            ' A failure shows the message and returns "", which is the same result as a missing
            ' row.
            MsgBox(ex.Message) 'Excepción genérica
            Return ""
        End Try
    End Function

    Public Function CreaCliente(ByVal campos() As String, ByVal valores() As String) As String
        ' Without a session, nothing is written and the caller gets "", which is also the failure
        ' result.
        If Session.id = 0 Then
            Return ""
        End If

        Dim ta As OdbcTransaction = Nothing
        Try
            Dim da As New OdbcDataAdapter
            Dim cmd As New OdbcCommand
            Dim regId As String = ""
            Dim sqlCmd As String = "INSERT INTO customers_customernewtmp "
            sqlCmd += "("
            ' Names and values are joined with ", ", and Substring cuts the final separator. For
            ' example, campos {"name","phone"} with valores {"'A'","'1'"} gives "(name, phone)
            ' VALUES ('A', '1')". valores needs at least as many items as campos.
            For k = 0 To campos.GetUpperBound(0)
                sqlCmd += campos(k) + ", "
            Next
            sqlCmd = sqlCmd.Substring(0, sqlCmd.Length - 2) + ") VALUES ("
            For k = 0 To campos.GetUpperBound(0)
                sqlCmd += valores(k) + ", "
            Next
            sqlCmd = sqlCmd.Substring(0, sqlCmd.Length - 2) + ")"
            ' The SELECT in the same batch returns the serial id that the INSERT just assigned in
            ' this session, and ExecuteScalar reads it as the new id.
            sqlCmd += "; SELECT currval(pg_get_serial_sequence('customers_customernewtmp','id'))"
            ta = conL.BeginTransaction
            cmd.Connection = conL
            cmd.Transaction = ta
            cmd.CommandText = sqlCmd
            regId = cmd.ExecuteScalar.ToString
            ta.Commit()
            Return regId

        Catch ex As Exception
            MsgBox("Error: " + ex.Message)
            Try
                ' ta is Nothing if BeginTransaction failed, so the rollback has its own Try.
                ' Either way the caller gets "".
                ta.Rollback()
                Return ""
            Catch
                Return ""
            End Try
        End Try
    End Function

    Public Sub ModificaArticulo(ByVal id As Integer, ByVal campos() As String, ByVal valores() As String)
        If Session.id = 0 Then
            Exit Sub
        End If

        Dim ta As OdbcTransaction = Nothing
        Try
            Dim da As New OdbcDataAdapter
            Dim cmd As New OdbcCommand
            Dim sqlCmd As String = "UPDATE products_product "
            sqlCmd += "SET "
            For k = 0 To campos.GetUpperBound(0)
                ' Each pair becomes "column = value". For example, campos {"price"}, valores
                ' {"9.5"} and id 12 give "UPDATE products_product SET price = 9.5 WHERE id = 12".
                sqlCmd += campos(k) + " = " + valores(k) + ", "
            Next
            sqlCmd = sqlCmd.Substring(0, sqlCmd.Length - 2) + " "
            sqlCmd += "WHERE id = " + id.ToString
            ta = conR.BeginTransaction
            cmd.Connection = conR
            cmd.Transaction = ta
            cmd.CommandText = sqlCmd
            cmd.ExecuteNonQuery()
            ta.Commit()

        Catch ex As Exception
            MsgBox("Error: " + ex.Message)
            Try
                ta.Rollback()
            Catch
            End Try
        End Try
    End Sub

    Public Function DamePeligrosProducto(ByVal product_id As Integer) As String
        Try
            Dim peligros As String, sqlCmd As String
            Dim reg As DataRow

            peligros = ""
            Dim dtsTemp As New DataSet
            Dim daTemp As New OdbcDataAdapter

            ' The ids are collected as comma-separated text, e.g. rows 2 and 5 give "2,5" and no
            ' rows give "". ModificaPeligrosidad accepts this same format.
            sqlCmd = "SELECT typehazard_id FROM products_product_type_hazard WHERE product_id = " & product_id
            daTemp.SelectCommand = New OdbcCommand(sqlCmd, conR)
            daTemp.Fill(dtsTemp)

            For Each reg In dtsTemp.Tables(0).Rows
                peligros += reg("typehazard_id") & ","
            Next

            ' The last comma is cut only when at least one id was added.
            If peligros <> "" Then
                peligros = peligros.Substring(0, peligros.Length - 1)
            End If

            Return peligros

        Catch ex As Exception
            MsgBox(ex.Message) 'Excepción genérica
            Return ""
        End Try
    End Function

    Public Sub ModificaPeligrosidad(ByVal product_id As Integer, ByVal peligros As String)
        If Session.id = 0 Then
            Exit Sub
        End If

        Dim ta As OdbcTransaction = Nothing
        Try
            Dim sqlCmd1 As String, sqlCmd2 As String, peligro As String
            Dim da As New OdbcDataAdapter
            Dim cmd As New OdbcCommand

            sqlCmd1 = ""
            sqlCmd2 = ""
            ' An empty list clears the hazard flag and removes every hazard class row for the
            ' product.
            If peligros = "" Then
                sqlCmd1 = "UPDATE products_product "
                sqlCmd1 += "SET hazard = false "
                sqlCmd1 += "WHERE id = " & product_id
                sqlCmd2 = "DELETE FROM products_product_type_hazard "
                sqlCmd2 += "WHERE product_id = " & product_id
            Else
                sqlCmd1 = "UPDATE products_product "
                sqlCmd1 += "SET hazard = true "
                sqlCmd1 += "WHERE id = " & product_id
                ' The product keeps exactly the ticked classes: its rows are replaced.
                sqlCmd2 = "DELETE FROM products_product_type_hazard WHERE product_id = " & product_id & "; "
                sqlCmd2 += "INSERT INTO products_product_type_hazard "
                sqlCmd2 += "(product_id, typehazard_id) "
                sqlCmd2 += "VALUES "
                ' Each comma-separated item is inserted as it stands. For example, product 7 with
                ' "2,5" gives "VALUES (7, 2), (7, 5)", and the final ", " is cut below.
                For Each peligro In peligros.Split(",")
                    sqlCmd2 += "(" & product_id & ", " & peligro & "), "
                Next
                sqlCmd2 = sqlCmd2.Substring(0, sqlCmd2.Length - 2)
            End If

            ' The flag update and the row replacement share one transaction, so a failure in
            ' either leaves both unchanged.
            ta = conR.BeginTransaction
            cmd.Connection = conR
            cmd.Transaction = ta
            cmd.CommandText = sqlCmd1
            cmd.ExecuteNonQuery()
            cmd.CommandText = sqlCmd2
            cmd.ExecuteNonQuery()
            ta.Commit()

        Catch ex As Exception
            MsgBox("Error: " + ex.Message)
            Try
                ta.Rollback()
            Catch
            End Try
        End Try
    End Sub

    Public Sub ModificaCliente(ByVal id As Integer, ByVal campos() As String, ByVal valores() As String)
        If Session.id = 0 Then
            Exit Sub
        End If

        Dim ta As OdbcTransaction = Nothing
        Try
            Dim da As New OdbcDataAdapter
            Dim cmd As New OdbcCommand
            Dim sqlCmd As String = "UPDATE customers_customer "
            sqlCmd += "SET "
            For k = 0 To campos.GetUpperBound(0)
                sqlCmd += campos(k) + " = " + valores(k) + ", "
            Next
            sqlCmd = sqlCmd.Substring(0, sqlCmd.Length - 2) + " "
            sqlCmd += "WHERE id = " + id.ToString
            ' Customers live on conL, while ModificaArticulo writes products on conR.
            ta = conL.BeginTransaction
            cmd.Connection = conL
            cmd.Transaction = ta
            cmd.CommandText = sqlCmd
            cmd.ExecuteNonQuery()
            ta.Commit()

        Catch ex As Exception
            MsgBox("Error: " + ex.Message)
            Try
                ta.Rollback()
            Catch
            End Try
        End Try
    End Sub

    Public Sub InsertaPago(ByVal ticket As Integer, ByVal cashier As Integer, ByVal TipoPago As clsTipos.TipoPago, ByVal pendiente As Double, ByVal cantidad As Double)
        Try
            ' The outer Try discards anything that escapes the inner handler, so the caller never
            ' receives an exception.
            Dim ta As OdbcTransaction = Nothing
            Try
                Dim da As New OdbcDataAdapter
                Dim cmd As New OdbcCommand
                Dim sqlCmd As String = "INSERT INTO sales_payment "
                sqlCmd += "(date, ticket_number, amount, receive, change, cash, card, credit, cashier_id) "
                Dim cambio As Double = 0
                ' Change is the amount given above what is owed. For example, pendiente 12.5 and
                ' cantidad 20 give cambio 7.5, and anything up to pendiente gives 0.
                If cantidad > pendiente Then
                    cambio = cantidad - pendiente
                End If
                ' Any TipoPago outside these three cases leaves the statement without VALUES, so
                ' it fails and ends in the message box.
                Select Case TipoPago
                    Case clsTipos.TipoPago.Efectivo
                        ' Cash stores the amount owed, the amount received and the change. Replace
                        ' turns a decimal comma from the current culture into the dot that SQL
                        ' expects, and the date uses the culture's format.
                        sqlCmd += "VALUES ('" & Now.ToString & "', " & ticket & ", " & pendiente.ToString.Replace(",", ".") & ", " & cantidad.ToString.Replace(",", ".") & ", " & cambio.ToString.Replace(",", ".") & ", true, false, false, " & cashier & ")"
                    Case clsTipos.TipoPago.Tarjeta
                        ' Card and credit record cantidad as the amount, with receive and change
                        ' set to 0.
                        sqlCmd += "VALUES ('" & Now.ToString & "', " & ticket & ", " & cantidad.ToString.Replace(",", ".") & ", 0, 0, false, true, false, " & cashier & ")"
                    Case clsTipos.TipoPago.Credito
                        sqlCmd += "VALUES ('" & Now.ToString & "', " & ticket & ", " & cantidad.ToString.Replace(",", ".") & ", 0, 0, false, false, true, " & cashier & ")"
                End Select

                ta = conL.BeginTransaction
                cmd.Connection = conL
                cmd.Transaction = ta
                cmd.CommandText = sqlCmd
                cmd.ExecuteNonQuery()
                ta.Commit()

            Catch ex As Exception
                MsgBox("Error: " + ex.Message)
                Try
                    ta.Rollback()
                Catch
                End Try
            End Try

        Catch ex2 As Exception
        End Try
    End Sub

    Public Sub BorraPago(ByVal ticket As Integer, ByVal cashier As Integer, Optional ByVal todo As Boolean = False)
        Try
            Dim ta As OdbcTransaction = Nothing
            Try
                Dim da As New OdbcDataAdapter
                Dim cmd As New OdbcCommand
                Dim sqlCmd As String = "DELETE FROM sales_payment "
                If todo Then
                    sqlCmd += "WHERE ticket_number = " & ticket & " AND cashier_id = " & cashier
                Else
                    sqlCmd += "WHERE id = (SELECT id FROM sales_payment WHERE ticket_number = " & ticket & " AND cashier_id = " & cashier & " ORDER BY date DESC LIMIT 1)"
                End If

                ta = conL.BeginTransaction
                cmd.Connection = conL
                cmd.Transaction = ta
                cmd.CommandText = sqlCmd
                cmd.ExecuteNonQuery()
                ta.Commit()

            Catch ex As Exception
                MsgBox("Error: " + ex.Message)
                Try
                    ta.Rollback()
                Catch
                End Try
            End Try

        Catch ex2 As Exception
        End Try
    End Sub

    Public Function DameImagenesProducto(ByVal product_id As Integer) As Image()
        Try
            Dim imagenes() As Image = Nothing
            Dim reg As DataRow, contador As Integer
            Dim dtsTemp As New DataTable
            Dim daTemp As New OdbcDataAdapter
            Dim sqlCmd As String
            ' The paths are relative to the current directory, and ordering by file name keeps the
            ' image order stable.
            sqlCmd = "SELECT concat('media/',image) as image FROM products_productimage WHERE product_id = " + product_id.ToString + " ORDER BY image"
            daTemp.SelectCommand = New OdbcCommand(sqlCmd, conL)
            daTemp.Fill(dtsTemp)
            ' The array is sized for every row. Files missing on disk are skipped, and the array
            ' is shrunk to the images actually loaded, e.g. 3 rows with 2 existing files give 2
            ' images.
            ReDim imagenes(dtsTemp.Rows.Count - 1)
            contador = 0
            For Each reg In dtsTemp.Rows
                If IO.File.Exists(reg("image").ToString) Then
                    imagenes(contador) = Image.FromFile(reg("image").ToString)
                    contador += 1
                End If
            Next
            ' When nothing was loaded, contador is 0, and this yields an empty array rather than
            ' Nothing.
            ReDim Preserve imagenes(contador - 1)
            Return imagenes
        Catch ex As Exception
            MsgBox(ex.Message) 'Excepción genérica
            Return Nothing
        End Try
    End Function

End Module
