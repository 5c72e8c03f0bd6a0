' Manages the two shared ODBC connections (conR for the remote database, conL for the local one),
' reflects their state and the current Session in frmMain's status items and menus, authenticates
' users, and provides generic lookup and update helpers. The Conectar/Desconectar routines open
' and close conR and conL, and everything else here assumes the matching connection is already
' open. The login functions fill the shared Session object, and EstadoSesion reads it to enable
' menus. DameDato and DameDataSet pick conR or conL from ModoTrabajo. Option Compare Text makes
' every "=" and "<>" string comparison in this file ignore case, including the password hash
' comparison and the key match in the Reemplaza helpers.
Option Compare Text

Imports System.Data
Imports System.Data.Odbc

Partial Module modBD


    ''' <summary>
    ''' Opens a temporary connection from the given string only to test it. Any exception, such as a
    ''' malformed string or an unreachable server, yields False, and Using disposes the connection
    ''' on every path.
    ''' </summary>
    Public Function CheckConnDB(conn As String) As Boolean
        Try
            Using sqlcn As New Odbc.OdbcConnection(conn)
                sqlcn.Open()
                If sqlcn.State = ConnectionState.Open Then
                    sqlcn.Close()
                    Return True
                Else
                    Return False
                End If

            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Assigns the connection string from settings to the shared conR and opens it. If conR is
    ''' already open, assigning ConnectionString or calling Open throws, so calling this twice
    ''' without DesconectarDBR returns False.
    ''' </summary>
    Public Function ConectarDBR() As Boolean
        Try
            conR.ConnectionString = My.Settings.DBR
            conR.Open()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Close errors are swallowed, so this can be called whether or not conR is open.
    ''' </summary>
    Public Sub DesconectarDBR()
        Try
            conR.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as ConectarDBR but for the local connection conL and the DBL setting.
    ''' </summary>
    Public Function ConectarDBL() As Boolean
        Try
            conL.ConnectionString = My.Settings.DBL
            conL.Open()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub DesconectarDBL()
        Try
            conL.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reports only whether the connection is currently Open; it does not test the server. A
    ''' Nothing connection makes State throw, which the Catch turns into False.
    ''' </summary>
    Public Function CheckConDB(con As OdbcConnection) As Boolean
        Try
            If con.State = ConnectionState.Open Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Neither optional parameter is read. The label text is the same in both branches and only the
    ''' icon changes. When a connection is down, its tools menu is enabled here regardless of the
    ''' admin flag that EstadoSesion otherwise applies.
    ''' </summary>
    Public Sub EstadoConexion(Optional con1 As Boolean = False, Optional con2 As Boolean = False)
        If CheckConDB(conR) = True Then
            frmMain.con1.Text = Traduce("conexionremota")
            frmMain.con1.Image = My.Resources.db_remote_ok
        Else
            frmMain.con1.Text = Traduce("conexionremota")
            frmMain.con1.Image = My.Resources.db_remote_cancel
            frmMain.ToolsMenu.Enabled = True
        End If

        If CheckConDB(conL) = True Then
            frmMain.con2.Text = Traduce("conexionlocal")
            frmMain.con2.Image = My.Resources.db_remote_ok
        Else
            frmMain.con2.Text = Traduce("conexionlocal")
            frmMain.con2.Image = My.Resources.db_remote_cancel
            frmMain.ToolsMenuTPV.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the session indicators and the per-mode menus from Session, ModoTrabajo and
    ''' settings. Any exception is swallowed, so a partial update can remain.
    ''' </summary>
    Public Sub EstadoSesion()
        Try
            If Session.Session Then
                frmMain.SessionUser.Text = Session.User
                frmMain.SessionUser.Image = My.Resources.ss_ok
                ' The API icon shows OK only when a non-empty token was stored, which LoginUser
                ' obtains through LoginAPI.
                If Session.tokenAPI <> "" Then
                    frmMain.SessionAPI.Image = My.Resources.ss_ok
                Else
                    frmMain.SessionAPI.Image = My.Resources.ss_cancel
                End If
            Else
                frmMain.SessionUser.Text = Traduce("sesionnoiniciada")
                frmMain.SessionUser.Image = My.Resources.ss_cancel
                frmMain.SessionAPI.Image = My.Resources.ss_cancel
            End If

            Select Case ModoTrabajo
                Case clsTipos.ModosTrabajo.Almacen
                    frmMain.ToolsMenu.Enabled = IIf(Session.Config = True, True, False)
                    ' With the remote connection closed, the tools menu stays reachable even for
                    ' non-admin users, which mirrors EstadoConexion.
                    If modMain.conR.State <> ConnectionState.Open Then
                        frmMain.ToolsMenu.Enabled = True
                    End If
                    'administración
                    If My.Settings.Warehouse = 0 Or My.Settings.Company = "" Then
                        ' A Warehouse of 0 or an empty Company disables all seven warehouse
                        ' operation menus, whatever the session state.
                        frmMain.EntradaAlmacénToolStripMenuItem.Enabled = False
                        frmMain.SalidaAlmacénToolStripMenuItem.Enabled = False
                        frmMain.MovimientoAlmacénToolStripMenuItem.Enabled = False
                        frmMain.ConsultaToolStripMenuItem.Enabled = False
                        frmMain.TraspasosToolStripMenuItem.Enabled = False
                        frmMain.LogisticaToolStripMenuItem.Enabled = False
                        frmMain.RegularizaToolStripMenuItem.Enabled = False
                    Else
                        ' With settings complete, each operation menu is enabled exactly when a
                        ' session is open.
                        frmMain.EntradaAlmacénToolStripMenuItem.Enabled = IIf(Session.Session = True, True, False)
                        frmMain.SalidaAlmacénToolStripMenuItem.Enabled = IIf(Session.Session = True, True, False)
                        frmMain.MovimientoAlmacénToolStripMenuItem.Enabled = IIf(Session.Session = True, True, False)
                        frmMain.ConsultaToolStripMenuItem.Enabled = IIf(Session.Session = True, True, False)
                        frmMain.TraspasosToolStripMenuItem.Enabled = IIf(Session.Session = True, True, False)
                        frmMain.LogisticaToolStripMenuItem.Enabled = IIf(Session.Session = True, True, False)
                        frmMain.RegularizaToolStripMenuItem.Enabled = IIf(Session.Session = True, True, False)
                    End If
                Case clsTipos.ModosTrabajo.TPV
                    ' In TPV mode, the cashier login always sets Config to True, so the TPV tools
                    ' menu follows the login.
                    frmMain.ToolsMenuTPV.Enabled = IIf(Session.Config = True, True, False)
                    frmMain.TPVToolStripMenuItem1.Enabled = IIf(Session.Session = True, True, False)
                    frmMain.ClientesToolStripMenuItem1.Enabled = IIf(Session.Session = True, True, False)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Clears the credentials and flags, then calls EstadoSesion so the status bar and menus
    ''' reflect the logged-out state at once.
    ''' </summary>
    Public Sub CloseSesion()
        Session.User = ""
        Session.Pass = ""
        Session.tokenAPI = ""
        Session.Session = False
        Session.Config = False
        EstadoSesion()
    End Sub
    ''' <summary>
    ''' Authenticates a cashier against the local pos_cashier table on conL, matched by
    ''' employee_reference. If conL is not open, Fill throws, the message is shown and the result is
    ''' False.
    ''' </summary>
    Public Function LoginUserTPV(User As String, PassEntry As String) As Boolean
        Try
            Dim dataset As New DataSet
            Dim dataAdapter As New OdbcDataAdapter
            Dim sql2 As String
            sql2 = "SELECT name, password, is_active, id, avatar FROM pos_cashier WHERE employee_reference = ?"
            dataAdapter.SelectCommand = New OdbcCommand(sql2, modMain.conL)
            dataAdapter.SelectCommand.Parameters.AddWithValue("@employee_reference", If(User, ""))
            dataAdapter.Fill(dataset)
            ' An unknown employee_reference returns False without changing Session.
            If dataset.Tables(0).Rows.Count > 0 Then
                'separamos la password con el formato encriptado que tenga en la BASE DE DATOS
                Dim _pass_encript() As String = dataset.Tables(0).Rows(0)("password").Split("$")
                ' Any other field count returns False and leaves Session as it was.
                If _pass_encript.Length = 4 Then
                    ' The iteration text is converted implicitly; a non-numeric value throws and
                    ' ends in the outer Catch, which returns False.
                    Dim _iterations As Integer = _pass_encript.ElementAt(1)
                    Dim _salt As String = _pass_encript.ElementAt(2)
                    Dim _pass_encripted As String = _pass_encript.ElementAt(3)

                    If _pass_encripted = Hash(PassEntry, _salt, _iterations) And dataset.Tables(0).Rows(0)("is_active") = True Then
                        Session.id = dataset.Tables(0).Rows(0)("id")
                        Session.Session = True
                        Session.User = User
                        Session.Pass = PassEntry
                        Session.Name = dataset.Tables(0).Rows(0)("name")
                        ' Every cashier who logs in gets Config True and employee_id 0, unlike
                        ' LoginUser, which takes them from the remote data.
                        Session.Config = True
                        Session.employee_id = 0
                        Session.avatar = dataset.Tables(0).Rows(0)("avatar")

                        Return True
                    Else
                        ' A wrong password or an inactive account resets every Session field, so a
                        ' previous login does not survive a failed attempt.
                        Session.id = 0
                        Session.Session = False
                        Session.User = ""
                        Session.Pass = ""
                        Session.Name = ""
                        Session.Config = False
                        Session.employee_id = 0
                        Session.avatar = ""
                        Return False

                    End If
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Authenticates a user by email against users_user on conR, using the same password format as
    ''' LoginUserTPV. The Finally ensures Unloading runs after Loading on every path, including the
    ''' early returns.
    ''' </summary>
    Public Function LoginUser(User As String, PassEntry As String) As Boolean
        Try
            Loading("Validando credenciales...")
            Dim dataset As New DataSet
            Dim dataAdapter As New OdbcDataAdapter
            Dim sql2 As String
            sql2 = "SELECT first_name, password, is_active, is_admin, id, avatar FROM users_user WHERE email = ?"
            dataAdapter.SelectCommand = New OdbcCommand(sql2, modMain.conR)
            dataAdapter.SelectCommand.Parameters.AddWithValue("@email", If(User, ""))
            dataAdapter.Fill(dataset)

            If dataset.Tables(0).Rows.Count > 0 Then
                'separamos la password con el formato encriptado que tenga en la BASE DE DATOS
                Dim _pass_encript() As String = dataset.Tables(0).Rows(0)("password").Split("$")
                If _pass_encript.Length = 4 Then
                    Dim _iterations As Integer = _pass_encript.ElementAt(1)
                    Dim _salt As String = _pass_encript.ElementAt(2)
                    Dim _pass_encripted As String = _pass_encript.ElementAt(3)

                    If _pass_encripted = Hash(PassEntry, _salt, _iterations) And dataset.Tables(0).Rows(0)("is_active") = True Then
                        ' LastLogin has its own Try, so a failed timestamp update shows a message
                        ' but the login still proceeds.
                        LastLogin(User)
                        Session.id = dataset.Tables(0).Rows(0)("id")
                        Session.Session = True
                        Session.User = User
                        Session.Pass = PassEntry
                        Session.Name = dataset.Tables(0).Rows(0)("first_name")
                        ' The admin flag becomes Session.Config, which EstadoSesion uses to gate
                        ' the tools menu.
                        Session.Config = dataset.Tables(0).Rows(0)("is_admin")
                        ' DameDato chooses its connection from ModoTrabajo, and it returns an
                        ' empty string when the user has no staff_employee row.
                        Session.employee_id = DameDato("staff_employee", "id", "user_id", dataset.Tables(0).Rows(0)("id"))
                        Session.avatar = dataset.Tables(0).Rows(0)("avatar")
                        UpdateLoading(50, "Obteniendo TOKEN...")
                        ' LoginAPI runs only after Session is filled, because it may rely on the
                        ' stored user and password. Its outcome does not change the True result.
                        LoginAPI()

                        Return True
                    Else
                        Session.id = 0
                        Session.Session = False
                        Session.User = ""
                        Session.Pass = ""
                        Session.Name = ""
                        Session.Config = False
                        Session.employee_id = 0
                        Session.avatar = ""
                        Return False

                    End If
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        Finally
            Unloading()
        End Try
    End Function
    ''' <summary>
    ''' Writes the current time to last_login for the given email on conR. The timestamp is embedded
    ''' as text from Now.ToString, so its format follows the current culture settings, while the
    ''' email goes in as a parameter.
    ''' </summary>
    Private Sub LastLogin(email As String)
        'registra ultimo acceso
        Try
            Dim sql3 As String = "UPDATE users_user SET last_login = '" & Now.ToString & "' WHERE email = ?"

            Dim dataAdapter As New OdbcDataAdapter
            Dim MyCommand3 As New OdbcCommand(sql3, modMain.conR)
            MyCommand3.Parameters.AddWithValue("@email", If(email, ""))
            MyCommand3.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites the column in place for every row of the first table: a stored 1 becomes True and
    ''' any other value becomes False. The column must accept Boolean values.
    ''' </summary>
    Public Sub SustituyeBoolean(ByRef dataset As DataSet, nom_col As String)
        'Sustituimos los 0 y 1 de BD por FALSE y TRUE usados en visual NET
        For Each row As DataRow In dataset.Tables(0).Rows
            row(nom_col) = IIf(row(nom_col) = 1, True, False)
        Next
    End Sub

    ''' <summary>
    ''' Tests whether a table has a company_id column by selecting it from conR. If the column does
    ''' not exist, the query itself fails and the Catch returns False. Note that this reads the
    ''' whole column of the table on each call.
    ''' </summary>
    Public Function CompruebaCompany(table As String) As Boolean
        Try
            'COMPRUEBA SI LA TABLA CONSULTADA TIENE FILTRO POR compañía
            Dim dataset As New DataSet
            Dim dataAdapter As New OdbcDataAdapter
            Dim sql As String
            sql = "SELECT company_id FROM " & table

            dataAdapter.SelectCommand = New OdbcCommand(sql, modMain.conR)
            dataAdapter.Fill(dataset)
            If dataset.Tables(0).Columns("company_id") Is Nothing Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns one column of the first matching row as a string, or an empty string when id is
    ''' empty, nothing matches or an error occurs. The where text is appended verbatim after
    ''' "campofiltro = ?", so it must begin with a connector such as "AND". A ModoTrabajo outside
    ''' these two cases leaves SelectCommand unset, Fill throws, and an empty string is returned
    ''' after the message.
    ''' </summary>
    Public Function DameDato(table As String, dato As String, campofiltro As String, id As String, Optional where As String = "", Optional order As String = "") As String
        Try
            Dim dataset As New DataSet
            Dim dataAdapter As New OdbcDataAdapter
            Dim sql As String
            If id = "" Then
                Return ""
            End If

            sql = "SELECT " & dato & " FROM " & table & " WHERE " & campofiltro & " = ? " & where
            ''añadimos el filtro por empresa para buscar la correcta si la tabla tiene filtro de empresa
            Select Case ModoTrabajo
                Case clsTipos.ModosTrabajo.Almacen
                    If CompruebaCompany(table) Then
                        ' The company filter is appended after the caller's where text and before
                        ' ORDER BY, so the clause order stays valid.
                        sql += " AND company_id = " & My.Settings.Company
                    End If
                    sql += IIf(order <> "", " ORDER BY " & order, "")
                    ' LIMIT 1 returns a single row, so the order argument decides which row wins
                    ' when several match.
                    sql += " LIMIT 1"
                    dataAdapter.SelectCommand = New OdbcCommand(sql, modMain.conR)
                    dataAdapter.SelectCommand.Parameters.AddWithValue("@id", If(id, ""))
                Case clsTipos.ModosTrabajo.TPV
                    sql += IIf(order <> "", " ORDER BY " & order, "")
                    sql += " LIMIT 1"
                    dataAdapter.SelectCommand = New OdbcCommand(sql, modMain.conL)
                    dataAdapter.SelectCommand.Parameters.AddWithValue("@id", If(id, ""))
            End Select

            dataAdapter.Fill(dataset)
            If dataset.Tables(0).Rows.Count > 0 Then
                ' Quotes are stripped so that a quoted identifier such as "name" in quotes matches
                ' the result column name. A DBNull value converts to an empty string through
                ' ToString.
                If dataset.Tables(0).Rows(0).Item(dato.Replace("""", "")) IsNot Nothing Then
                    Return dataset.Tables(0).Rows(0).Item(dato.Replace("""", "")).ToString
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Updates one column of the row with the given id on conR inside a transaction. The new value
    ''' is passed as a parameter, while the id is embedded as an integer. On error the message is
    ''' shown and a rollback is attempted; a failing rollback, including when no transaction was
    ''' begun, is ignored and the result is False.
    ''' </summary>
    Public Function CambiaDato(table As String, id As Integer, dato As String, nuevo_valor As String) As Boolean
        Dim MyTran As OdbcTransaction = Nothing
        Try

            Dim dataAdapter As New OdbcDataAdapter
            Dim sql As String
            Dim MyCommand As New OdbcCommand
            sql = "UPDATE " & table & " SET " & dato & " = ?"
            sql = sql & " WHERE id = " & id
            MyTran = conR.BeginTransaction()

            MyCommand.Connection = conR

            MyCommand.Transaction = MyTran
            MyCommand.CommandText = sql
            MyCommand.Parameters.AddWithValue("@valor", If(nuevo_valor, ""))

            MyCommand.ExecuteNonQuery()
            MyTran.Commit()
            Return True
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            Try
                MyTran.Rollback()
            Catch : End Try
            Return False
        End Try
    End Function
    ''' <summary>
    ''' For each row of the first table, compares row(campo) with every key and writes the matching
    ''' value into nuevocampo, which must already exist. Because of Option Compare Text, keys such
    ''' as "A" and "a" both match and the later one wins. Any exception stops the loop silently,
    ''' leaving the rows already processed changed.
    ''' </summary>
    Public Sub ReemplazaValorDataSet(ByRef ds As DataSet, campo As String, nuevocampo As String, reemplazos As Dictionary(Of String, String))
        'le pasamos un dataset a modificar y un campo con lo que queremos rellenar un nuevo campo llamado nuevocampo
        Try


            If ds IsNot Nothing Then
                Dim a As Integer = 0
                For Each row As DataRow In ds.Tables(0).Rows
                    a += 1
                    For i As Integer = 0 To reemplazos.Count - 1
                        If reemplazos.ElementAt(i).Key = row(campo) Then
                            row(nuevocampo) = reemplazos.ElementAt(i).Value
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Identical to ReemplazaValorDataSet but works directly on a DataTable's rows.
    ''' </summary>
    Public Sub ReemplazaValorDataTable(ByRef ds As DataTable, campo As String, nuevocampo As String, reemplazos As Dictionary(Of String, String))
        'le pasamos un datatable a modificar y un campo con lo que queremos rellenar un nuevo campo llamado nuevocampo
        Try


            If ds IsNot Nothing Then
                Dim a As Integer = 0
                For Each row As DataRow In ds.Rows
                    a += 1
                    For i As Integer = 0 To reemplazos.Count - 1
                        If reemplazos.ElementAt(i).Key = row(campo) Then
                            row(nuevocampo) = reemplazos.ElementAt(i).Value
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Same query building as DameDato but without LIMIT and without the empty-id shortcut,
    ''' returning every matching row. Both an empty result and any error return Nothing, so callers
    ''' must test for Nothing rather than for zero rows.
    ''' </summary>
    Public Function DameDataSet(table As String, datos As String, campofiltro As String, id As String, Optional where As String = "", Optional order As String = "") As DataSet
        Try
            Dim dataset As New DataSet
            Dim dataAdapter As New OdbcDataAdapter
            Dim sql As String
            sql = "SELECT " & datos & " FROM " & table & " WHERE " & campofiltro & " = ? " & where
            Select Case ModoTrabajo
                Case clsTipos.ModosTrabajo.Almacen
                    If CompruebaCompany(table) Then
                        sql += " AND company_id = " & My.Settings.Company
                    End If
                    sql += IIf(order <> "", " ORDER BY " & order, "")
                    dataAdapter.SelectCommand = New OdbcCommand(sql, modMain.conR)
                    dataAdapter.SelectCommand.Parameters.AddWithValue("@id", If(id, ""))
                Case clsTipos.ModosTrabajo.TPV
                    sql += IIf(order <> "", " ORDER BY " & order, "")
                    dataAdapter.SelectCommand = New OdbcCommand(sql, modMain.conL)
                    dataAdapter.SelectCommand.Parameters.AddWithValue("@id", If(id, ""))
            End Select
            dataAdapter.Fill(dataset)
            If dataset.Tables(0).Rows.Count > 0 Then
                Return dataset
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Module
