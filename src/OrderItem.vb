' Packs the fields of an order line or an order total into one string joined by a single delimiter
' character, and reads them back by position. OrderItem handles four fields and OrderTotal two.
' Each instance keeps the delimiter given to its constructor, so a string must be read with the
' same delimiter that built it.
Option Compare Text
Public Class OrderItem
    Private delimitador() As Char = {Chr(255)}

    Public Sub New(ByVal delimit As Char)
        delimitador = New Char() {delimit}
    End Sub

    Public Function GetItemCantidad(ByVal orderItem As String) As String
        ' Split indexes fields by position, so a field that contains the delimiter shifts every
        ' later field, and a string with too few parts throws IndexOutOfRangeException.
        Return orderItem.Split(delimitador)(0)
    End Function

    Public Function GetItemName(ByVal orderItem As String) As String
        Return orderItem.Split(delimitador)(1)
    End Function

    Public Function GetItemPrice(ByVal orderItem As String) As String
        Return orderItem.Split(delimitador)(2)
    End Function

    Public Function GetItemPriceUnit(ByVal orderItem As String) As String
        Return orderItem.Split(delimitador)(3)
    End Function

    Public Function GenerateItem(ByVal cantidad As String, ByVal itemName As String, ByVal price As String, ByVal priceunit As String) As String
        ' With delimiter "|", GenerateItem("2","Pan","3.00","1.50") gives "2|Pan|3.00|1.50", and
        ' GetItemName then returns "Pan".
        Return cantidad & delimitador(0) & itemName & delimitador(0) & price & delimitador(0) & priceunit
    End Function


End Class


Public Class OrderTotal
    Private delimitador() As Char = {Chr(255)}

    Public Sub New(ByVal delimit As Char)
        delimitador = New Char() {delimit}
    End Sub

    Public Function GetTotalName(ByVal totalItem As String) As String
        Return totalItem.Split(delimitador)(0)
    End Function

    Public Function GetTotalCantidad(ByVal totalItem As String) As String
        ' This reads index 1, which GenerateTotal fills with the price argument.
        Return totalItem.Split(delimitador)(1)
    End Function

    Public Function GenerateTotal(ByVal totalName As String, ByVal price As String) As String
        Return totalName & delimitador(0) & price

    End Function
End Class
