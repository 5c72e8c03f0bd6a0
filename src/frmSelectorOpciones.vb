' Shows one full-width button per entry of Options in TLPOptions and reports the pick through
' frmOptionSelectReturn before closing. The caller sets NumOptions, Options and, optionally,
' listimages and lst_keys; on Load the form is sized, then LoadOptions builds buttons tagged with
' their index. Both clicks and F-key presses end in OptionClick, while cmdClose writes an empty
' string instead.
Option Compare Text

Public Class frmSelectorOpciones
    Public NumOptions As Integer = 1
    ''' <summary>
    ''' The array is sized from NumOptions' starting value of 1; LoadOptions reads Options(0) to
    ''' Options(NumOptions), so a larger NumOptions needs a matching array.
    ''' </summary>
    Public Options(NumOptions) As String 'cada posicion de este array actuará como una opcion a seleccionar

    Public listimages As ImageList

    Public lst_keys As List(Of String)

    Private Sub frmSelectorOpciones_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' F1 is key value 112, so F3 (114) gives 3, passes when there are at least 3 rows, and
            ' clicks the button tagged 2.
            If e.KeyValue - 111 > 0 And e.KeyValue - 111 <= TLPOptions.RowCount Then
                For Each ctrl As Windows.Forms.Button In TLPOptions.Controls
                    If ctrl.Tag = e.KeyValue - 112 Then ctrl.PerformClick()
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmSelectorOpciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Three quarters of the screen width and four fifths of its height, so 1920x1080 gives
            ' 1440x864.
            Width = SystemInformation.PrimaryMonitorSize.Width - SystemInformation.PrimaryMonitorSize.Width / 4
            Height = SystemInformation.PrimaryMonitorSize.Height - SystemInformation.PrimaryMonitorSize.Height / 5
            CenterToScreen()

            LoadOptions()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub LoadOptions()
        Try
            Dim tmpButton As Button
            ' Clearing first lets a repeated call rebuild the list without leftover rows.
            TLPOptions.Controls.Clear()

            TLPOptions.RowStyles.Clear()

            For i = 0 To NumOptions
                TLPOptions.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0))
                TLPOptions.RowCount = i + 1

                tmpButton = New Button
                With tmpButton
                    .FlatStyle = FlatStyle.Flat
                    .FlatAppearance.BorderSize = 0
                    .BackColor = Color.Gainsboro
                    .Margin = New Padding(10)
                    ' Tag is the zero-based index used by the F-key handler and by OptionClick.
                    .Tag = i
                    .Text = Options(i).ToString & " [F" & (i + 1).ToString & "]"
                    .Visible = True
                    .Font = New Font("Segoe UI", sizefontbutton, FontStyle.Bold)
                    .ForeColor = Color.Black
                    .Dock = DockStyle.Fill

                    If listimages IsNot Nothing Then

                        If listimages.Images.Count > 0 Then
                            ' A non-empty image list needs an image for every option index.
                            .Image = listimages.Images(i)
                        End If

                        .TextImageRelation = TextImageRelation.ImageBeforeText
                        .ImageAlign = ContentAlignment.MiddleRight
                        .TextAlign = ContentAlignment.MiddleLeft
                    Else
                        .TextAlign = ContentAlignment.MiddleCenter
                    End If


                    AddHandler .Click, AddressOf OptionClick
                End With
                TLPOptions.Controls.Add(tmpButton, 0, i)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub OptionClick(sender As Object, e As EventArgs)
        Try
            Dim cmd As Button = CType(sender, Button)
            If lst_keys IsNot Nothing Then

                ' An empty key becomes "en blanco", so it is not confused with the "" that
                ' cmdClose writes.
                frmOptionSelectReturn = IIf(lst_keys(CType(cmd.Tag, Integer)) = "", "en blanco", lst_keys(cmd.Tag))
            Else
                ' Without keys, the index itself is returned.
                frmOptionSelectReturn = cmd.Tag
            End If
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lblMsj_TextChanged(sender As Object, e As EventArgs) Handles lblMsj.TextChanged
        AjusteTamañoTexto(lblMsj)
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Try
            frmOptionSelectReturn = ""
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub


End Class
