' Declares shared enumerations and plain data structures with no logic of their own. clsTipos
' groups transaction kinds, work modes, payment types and point-of-sale edit fields. estructuras
' nests records for a user and token, result responses carrying a file or delivery note keys, and
' country data.
Option Compare Text
Public Class clsTipos
    ''' <summary>
    ''' Values are fixed explicitly from 0 to 7, and Nulo is the value an unassigned variable of
    ''' this enum holds.
    ''' </summary>
    Public Enum TiposNuevo
        Nulo = 0
        NewTransactionIN = 1
        NewTransactionOUT = 2
        NewTransactionMOVE = 3
        NewTransactionTI = 4
        NewTransactionTO = 5
        NewTransactionR = 6
        NewLogisticOUT = 7
    End Enum

    Public Enum ModosTrabajo
        TPV
        Almacen
    End Enum

    Public Enum TipoPago
        Efectivo
        Tarjeta
        Credito
    End Enum

    Public Enum TipoEdicionTPV
        Cantidad
        Unidades
        Descuento
        DescuentoTot
        DescuentoPor
        Precio
    End Enum
End Class

Public Class estructuras
Public Structure UserAPI
    Dim user As String
    Dim token As String
End Structure

Public Structure ResponsePDF
    Dim results As String
    Dim file As String
End Structure

Public Structure ResponseCloseTransaction
    Dim results As String
    Dim delivery_note_pk As Integer
End Structure

Public Structure ResponseCloseMultiTransaction
    Dim results As String
    ''' <summary>
    ''' The array stays Nothing until it is assigned.
    ''' </summary>
    Dim delivery_note_pk() As Integer
End Structure

Public Structure CountriesAPI
    Dim id As Integer
    Dim name As String
    Dim ue As Boolean
    Dim schengen As Boolean
    Dim alpha2_code as string
	Dim alpha3_code as string
	Dim numeric_code as string 
End Structure

End Class
