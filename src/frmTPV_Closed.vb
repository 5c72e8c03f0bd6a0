' When the form closes, its handler calls CierraPistola and then disposes the form.
Imports System.Drawing.Printing
Imports Newtonsoft.Json

Partial Public Class frmTPV
    Inherits System.Windows.Forms.Form

    Public WithEvents WB As System.Windows.Forms.WebBrowser

    Private Sub frmTPV_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CierraPistola()
        ' Runs after CierraPistola, so that call still works on an undisposed form.
        Me.Dispose()
    End Sub

End Class
