Option Compare Text
Imports System.Text.Encoding
Imports System.Security.Cryptography
Module modHash
    'OBTIENE EL CHECKSUM DE UNA CADENA
    Public Function Hash(ByVal pass As String, salt As String, it As Integer) As String
        Try
            ' PBKDF2 through Rfc2898DeriveBytes (HMAC-SHA1 by default), with the salt taken as
            ' UTF-8 bytes. The 20 derived bytes become a 28-character Base64 string. Invalid
            ' input, such as a non-positive iteration count, lands in the Catch.
            Dim deriveBytes As New Rfc2898DeriveBytes(pass, UTF8.GetBytes(salt), it)
            Hash = System.Convert.ToBase64String(deriveBytes.GetBytes(20)).ToString
        Catch ex As Exception
            Hash = ""
        End Try
    End Function

    Public Class Crc32

        Private Shared table As UInt32()

        Shared Sub New()
            ' Reflected polynomial of standard CRC-32. Each table entry is its own index run
            ' through eight shift/XOR steps.
            Dim poly As UInt32 = &HEDB88320UI
            Dim temp As UInt32 = 0
            table = New UInteger(255) {}

            Dim I As Integer = 0
            While I < table.Length
                temp = CType(I, UInt32)
                For j As Integer = 8 To 1 Step -1

                    If (temp And 1) = 1 Then
                        temp = CType(((temp >> 1) Xor poly), UInt32)
                    Else
                        temp >>= 1
                    End If
                Next
                table(I) = temp
                I += 1
            End While
        End Sub

        Public Shared Function ComputeChecksum(ByVal bytes As Byte()) As UInt32
            ' Starting from all ones and inverting at the end gives standard CRC-32: the ASCII
            ' bytes "123456789" yield &HCBF43926, and an empty array returns 0.
            Dim crc32 As UInt32 = &HFFFFFFFFUI
            For i As Integer = 0 To bytes.Length - 1
                Dim index As Byte = CType((((crc32) And &HFF) Xor bytes(i)), Byte)
                crc32 = ((crc32 >> 8) Xor table(index))
            Next

            Return Not crc32
        End Function
    End Class


End Module
