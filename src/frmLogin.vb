' Login dialog that lists active users who have an employee record, read through the ODBC
' connection conR, and signs in the chosen one. Editing either field re-checks whether OK may be
' pressed, and changing the user wipes the password. OK closes the current session before calling
' LoginUser, and the form closes only on success. Closing the form by any path has the main form
' rebuild its buttons.
Option Compare Text
Imports System.Data.Odbc
Public Class frmLogin
    Private Sub frmLogin_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The main form's buttons are rebuilt before the form is disposed, so they reflect
        ' whatever login happened.
        frmMain.PreparaBotones()
        Me.Dispose()
    End Sub

    Private Sub frmLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            frmMain.AnulaShortCuts()
            Label1.Text = Traduce("Usuario")
            Label2.Text = Traduce("Contraseña")
            cmdCancel.Text = Traduce("cancelar")
            cmdOK.Text = Traduce("aceptar")

            'rellenamos el combo
            Dim tabla As DataSet
            tabla = New DataSet
            Dim miAdaptador As OdbcDataAdapter
            miAdaptador = New OdbcDataAdapter
            ' The LEFT JOIN plus the "IS NOT NULL" test keeps only users with an employee row, and
            ' the combo shows their emails in order.
            Dim cadena As String = "SELECT users_user.* FROM users_user LEFT JOIN staff_employee ON " &
                "users_user.id = staff_employee.user_id WHERE staff_employee.id IS NOT NULL AND " &
                "is_active = True ORDER BY email"
            miAdaptador.SelectCommand = New OdbcCommand(cadena, conR)
            miAdaptador.Fill(tabla)
            cmbUser.DataSource = tabla.Tables(0)
            cmbUser.DisplayMember = "email"
        Catch ex As Exception
            ' Any load failure disables the inputs so no login can be tried, and the Tools menu is
            ' re-enabled.
            cmdOK.Enabled = False
            cmbUser.Enabled = False
            txtPass.Enabled = False
            cmdOK.Enabled = False
            frmMain.ToolsMenu.Enabled = True
            Exit Sub
        Finally
            ' Finally runs even after Exit Sub, so these session, connection and menu updates
            ' happen whether loading succeeded or failed.
            EstadoSesion()
            EstadoConexion(False)
            frmMain.CERRARToolStripMenuItem1.Visible = True
            If conR.State <> ConnectionState.Open Then
                frmMain.ToolsMenu.Enabled = True
            End If
        End Try
    End Sub

    Private Sub cmbUser_GotFocus(sender As Object, e As EventArgs) Handles cmbUser.GotFocus
        cmbUser.BackColor = ColorFocusTxt
    End Sub

    Private Sub cmbUser_TextChanged(sender As Object, e As EventArgs) Handles cmbUser.TextChanged
        ' Switching users discards a password typed for the previous one.
        txtPass.Text = ""
        ValidaEntrada()
    End Sub

    Private Sub txtPass_GotFocus(sender As Object, e As EventArgs) Handles txtPass.GotFocus
        txtPass.BackColor = ColorFocusTxt
    End Sub

    Private Sub txtPass_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles txtPass.HelpRequested
        txtPass.BackColor = ColorFocusTxt
    End Sub
    Private Sub txtPass_LostFocus(sender As Object, e As EventArgs) Handles txtPass.LostFocus
        txtPass.BackColor = ColorLostFocusTxt
    End Sub

    Private Sub txtPass_TextChanged(sender As Object, e As EventArgs) Handles txtPass.TextChanged
        ValidaEntrada()
    End Sub
    Private Sub ValidaEntrada()
        'solo hacemos ok cuando todo está informado
        If cmbUser.Text = "" Or txtPass.Text = "" Then
            cmdOK.Enabled = False
        Else
            cmdOK.Enabled = True
        End If
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' EstadoSesion runs below after both outcomes, once CloseSesion and the login attempt are
        ' done.
        CloseSesion()
        If LoginUser(cmbUser.Text, txtPass.Text) Then
            Me.Close()
        Else
            txtPass.BackColor = Color.IndianRed
            ' Clearing the password fires txtPass_TextChanged, which disables OK until a new
            ' password is typed.
            txtPass.Text = ""
        End If
        EstadoSesion()
    End Sub

    Private Sub cmbUser_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUser.SelectedIndexChanged
        txtPass.Text = ""
    End Sub

    Private Sub cmbUser_LostFocus(sender As Object, e As EventArgs) Handles cmbUser.LostFocus
        cmbUser.BackColor = ColorLostFocusTxt
    End Sub
End Class
