' Builds a printable address from the first row that DameTabla returns for the given id. The parts
' are appended in this order: street, block, stairs, floor, door, extra info, postal code, city
' and state, then country. Street type and country are resolved through listTiposVias and
' DameDato. With Segmentado the groups are split by line breaks; otherwise they run on one line
' separated by spaces.
Option Compare Text

Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Partial Module modBD
    'FUNCIONES ESPECIFICAS DEL PROYECTO

    ''' <summary>
    ''' Devuelve la dirección completa dado el id de un domicilio
    ''' </summary>
    ''' <param name="table">Nombre de la tabla de domicilios, por queridilla, aceptamos domicilios de otras tablas</param>
    Function DameDomicilio(table As String, id As Integer, Optional Segmentado As Boolean = False) As String
        Try
            ' The null-conditional leaves tbl as Nothing when DameTabla returns Nothing, so an
            ' empty string is returned; a table with no rows makes tbl(0) throw, which the Catch
            ' handles.
            Dim tbl As DataRowCollection = DameTabla(table, "*", "id", id, "", "", "", "")?.Rows
            Dim ret As String = ""
            If Not tbl Is Nothing Then
                'Linea 1
                If tbl(0).Item("street_type").ToString <> "" Then ret &= listTiposVias(tbl(0).Item("street_type")) & " "
                If tbl(0).Item("street_name").ToString <> "" Then ret &= tbl(0).Item("street_name")
                ' For example, a street name of Mayor with start 12 and end 14 gives "Mayor,
                ' 12-14"; an end is still appended with a dash when there is no start.
                If Not tbl(0).Item("street_number_start").ToString = "" And Not IsDBNull(tbl(0).Item("street_number_start")) Then ret &= ", " & tbl(0).Item("street_number_start")
                If Not tbl(0).Item("street_number_end").ToString = "" And Not IsDBNull(tbl(0).Item("street_number_end")) Then ret &= "-" & tbl(0).Item("street_number_end")
                If Segmentado Then ret &= vbNewLine

                ' A label is written only when its value exists and comes before it, so
                ' block_label "Bl." with block 3 adds " Bl. 3"; stairs, floor and door follow the
                ' same pattern.
                If Not tbl(0).Item("block").ToString = "" And Not IsDBNull(tbl(0).Item("block")) Then
                    If Not tbl(0).Item("block_label").ToString = "" And Not IsDBNull(tbl(0).Item("block_label")) Then ret &= " " & tbl(0).Item("block_label")
                    ret &= " " & tbl(0).Item("block")
                End If

                If Not tbl(0).Item("stairs").ToString = "" And Not IsDBNull(tbl(0).Item("stairs")) Then
                    If Not tbl(0).Item("stairs_label").ToString = "" And Not IsDBNull(tbl(0).Item("stairs_label")) Then ret &= " " & tbl(0).Item("stairs_label")
                    ret &= " " & tbl(0).Item("stairs")
                End If

                If Not tbl(0).Item("floor").ToString = "" And Not IsDBNull(tbl(0).Item("floor")) Then
                    If Not tbl(0).Item("floor_label").ToString = "" And Not IsDBNull(tbl(0).Item("floor_label")) Then ret &= " " & tbl(0).Item("floor_label")
                    ret &= " " & tbl(0).Item("floor")
                End If

                If Not tbl(0).Item("door").ToString = "" And Not IsDBNull(tbl(0).Item("door")) Then
                    If Not tbl(0).Item("door_label").ToString = "" And Not IsDBNull(tbl(0).Item("door_label")) Then ret &= " " & tbl(0).Item("door_label")
                    ret &= " " & tbl(0).Item("door")
                End If
                ' In segmented mode the extra info starts its own line.
                If Not tbl(0).Item("additional_info").ToString = "" And Not IsDBNull(tbl(0).Item("additional_info")) Then ret &= IIf(Segmentado, vbNewLine, " ") & tbl(0).Item("additional_info")
                If Segmentado Then ret &= vbNewLine

                ' When segmented, the break from the previous step plus this one leaves an empty
                ' line before the postal code.
                If Not tbl(0).Item("zip_name").ToString = "" And Not IsDBNull(tbl(0).Item("zip_name")) Then ret &= IIf(Segmentado, vbNewLine, " ") & tbl(0).Item("zip_name")

                'segunda linea
                If Not tbl(0).Item("state_name").ToString = "" And Not IsDBNull(tbl(0).Item("state_name")) Then
                    ' When both are present, the city comes first and the state follows on the
                    ' same line after a space.
                    If Not tbl(0).Item("city_name").ToString = "" And Not IsDBNull(tbl(0).Item("city_name")) Then ret &= IIf(Segmentado, vbNewLine, " ") & tbl(0).Item("city_name")
                    ret &= " " & tbl(0).Item("state_name")
                ElseIf Not tbl(0).Item("city_name").ToString = "" And Not IsDBNull(tbl(0).Item("city_name")) Then
                    ret &= IIf(Segmentado, vbNewLine, " ") & tbl(0).Item("city_name")
                End If
                If Segmentado Then ret &= vbNewLine
                'linea 3
                If Not tbl(0).Item("country_id").ToString = "" And Not IsDBNull(tbl(0).Item("country_id")) Then ret &= " " & DameDato("config_country", "name", "id", tbl(0).Item("country_id"), "", "")
            End If
            Return ret
        Catch ex As Exception
            ' On any error the message is shown to the user, and the caller receives an empty
            ' string rather than a partial address.
            MsgBox(ex.Message)
            Return ""
        End Try
    End Function

End Module
