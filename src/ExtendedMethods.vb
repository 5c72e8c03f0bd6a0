Option Compare Text
Imports System.Reflection
Module ExtendedMethods

    <System.Runtime.CompilerServices.Extension()>
    Public Sub DoubleBuffered(ByVal dgv As DataGridView, ByVal setting As Boolean)
        'A function to enable DoubleBuffered on a DataGridView
        Dim dgvType As Type = dgv.[GetType]()
        ' DoubleBuffered is protected, so it can only be reached by reflection with NonPublic.
        Dim pi As PropertyInfo = dgvType.GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic)
        pi.SetValue(dgv, setting, Nothing)
        dgv.RowsDefaultCellStyle.SelectionBackColor = Color.LightSlateGray 'Set selection color
        dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke 'set Alternating Row
    End Sub

    Public Sub FadingForm(ByRef frm As Form, Optional ByVal FromOP As Double = 100, Optional ByVal ToOP As Double = 50)
        'Example (FadingForm(me, 0,100))  //From 0 To 100 Fade In
        Dim x As Integer
        Dim y As Integer
        If FromOP > ToOP Then y = -5 Else y = 5
        ' Opacity runs on a 0–100 scale in steps of 5, so 0 to 100 sets 21 values and ends at 1.0.
        ' An end value that the steps do not land on, such as 0 to 98, stops at 95.
        For x = FromOP To ToOP Step y
            frm.Opacity = x / 100
            ' The fade blocks the calling thread until it finishes.
            System.Threading.Thread.Sleep(1)
        Next x
    End Sub

    Public Class NodeSorterText
        Implements IComparer

        ' Compare the length of the strings, or the strings
        ' themselves, if they are the same length.
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim tx As TreeNode = x
            Dim ty As TreeNode = y

            ' Compare the length of the strings, returning the difference.
            If tx.Text.Length <> ty.Text.Length Then Return tx.Text.Length - ty.Text.Length

            ' If they are the same length, call Compare.
            Return String.Compare(tx.Text, ty.Text)
        End Function 'IComparer.Compare 
    End Class


    Public Class NodeSorterTag
        Implements IComparer

        ' Compare the numeric tags, or the texts
        ' themselves, if the tags are equal.
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim tx As TreeNode = TryCast(x, TreeNode)
            Dim ty As TreeNode = TryCast(y, TreeNode)

            ' Compare the tags as integers.
            If CInt(tx.Tag) <> CInt(ty.Tag) Then
                Return CInt(tx.Tag).CompareTo(CInt(ty.Tag))
            Else
                Return String.Compare(tx.Text, ty.Text)
            End If

        End Function 'IComparer.Compare 

    End Class
End Module
