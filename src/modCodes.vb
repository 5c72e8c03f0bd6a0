Option Compare Text

Module modCodes
    ''' <summary>
    ''' Returns the EAN-13 font string for 12 digits, with the computed check digit appended. Any
    ''' other length, or any non-digit, returns an empty string.
    ''' </summary>
    Function DameEAN13(ByVal chaine As Object) As String
        'Le principe de la création de l'image est la suivante :
        'On traite un caractère à la fois(matrice de 7 bits par caractère)
        '2 cas :
        '    -L'affichage dépend du chiffre de fin de chaîne.Le code 11100101101111011011011101101
        '    est transcodé B13A - 12B -12A en (base de lecture du CBarCode)".

        Dim n As Integer
        Dim Somme As Integer
        Dim PremierEtape As String
        Dim DeuxiemeEtape As String
        Dim Retour As String


        Retour = ""
        n = 1
        Somme = 0
        If Len(chaine) = 12 Then
            ' Avec 12 chiffres, c'est uniquement un test pour connaitre
            'le chiffre de controle
            ' vous pouvez loader le résultat dans une string téléphone

            'On test si c'est un chiffre
            Do While n <= 12
                If ((Asc(Mid(chaine, n, 1)) < 48) Or (Asc(Mid(chaine, n, 1)) > 57)) Then
                    ' Zero marks a non-digit, so the n = 13 test below fails and the result stays
                    ' empty.
                    n = 0
                    Exit Do
                End If
                n = n + 1
            Loop
            '  on calcul
            If (n = 13) Then
                ' Even positions 2 to 12 weigh 3 and odd positions 1 to 11 weigh 1. For
                ' 400638133393: (0+6+8+3+3+3)×3 = 69, plus 4+0+3+1+3+9 = 20, gives 89, so the
                ' check digit is 1.
                n = 12
                Do While (n >= 1)
                    Somme = Somme + Val(Mid(chaine, n, 1))
                    n = n - 2
                Loop
                Somme = Somme * 3
                n = 11
                Do While (n >= 1)
                    Somme = Somme + Val(Mid(chaine, n, 1))
                    n = n - 2
                Loop

                ' The outer Mod 10 turns a remainder of 0 into check digit 0 instead of 10.
                chaine = chaine & ((10 - Somme Mod 10) Mod 10)

                ' The first digit is drawn as itself, and the second digit always uses the set
                ' starting at "A".
                PremierEtape = Left(chaine, 1) & Chr(65 + Val(Mid(chaine, 2, 1)))
                'le premier chiffre donne la matrice du second chiffre (126 dans la police)
                'la matrice du 6 dans la police est B
                DeuxiemeEtape = Val(Left(chaine, 1))
                'le premier chiffre donne le parité (impaire si < 4 sinon paire)

                'BLOC 1
                n = 3
                ' The first digit decides whether each of digits 3 to 7 uses the "A" set or the
                ' "K" set. With first digit 0, all of them use "A".
                Do While n <= 7
                    Dim DepartPair As String = False
                    Select Case n
                        Case 3
                            Select Case DeuxiemeEtape
                                Case 0 To 3
                                    DepartPair = True
                            End Select
                        Case 4
                            Select Case DeuxiemeEtape
                                Case 0, 4, 7, 8
                                    DepartPair = True
                            End Select
                        Case 5
                            Select Case DeuxiemeEtape
                                Case 0, 1, 4, 5, 9
                                    DepartPair = True
                            End Select
                        Case 6
                            Select Case DeuxiemeEtape
                                Case 0, 2, 5, 6, 7
                                    DepartPair = True
                            End Select
                        Case 7
                            Select Case DeuxiemeEtape
                                Case 0, 3, 6, 8, 9
                                    DepartPair = True
                            End Select
                    End Select
                    'BLOC 2
                    If DepartPair = True Then
                        PremierEtape = PremierEtape & Chr(65 + Val(Mid(chaine, n, 1)))
                    Else
                        PremierEtape = PremierEtape & Chr(75 + Val(Mid(chaine, n, 1)))
                    End If
                    n = n + 1
                Loop

                'BLOC 1
                PremierEtape = PremierEtape & "*"
                'LE * spécifie le début de la partie "parité droite" par opposition à la gauche

                '-BLOC 1
                n = 8
                Do While n <= 13
                    ' The right half, digits 8 to 13 including the check digit, uses the lowercase
                    ' set starting at "a".
                    PremierEtape = PremierEtape & Chr(97 + Val(Mid(chaine, n, 1)))
                    n = n + 1
                Loop

                'BLOC 1
                PremierEtape = PremierEtape & "+"
                'Le + spécifie la fin du code

                Retour = PremierEtape
            End If
        End If

        Return Retour
    End Function

    ''' <summary>
    ''' Works like DameEAN13 but takes 7 digits and builds an EAN-8 string: ":", digits 1 to 4 in
    ''' the "A" set, "*", digits 5 to 8 in the "a" set, then "+".
    ''' </summary>
    Public Function DameEAN8(ByVal chaine As Object) As String
        Dim n As Integer
        Dim Somme As Integer
        Dim PremierEtape As String
        Dim Retour As String


        Retour = ""
        PremierEtape = ""
        Retour = ""
        n = 1
        Somme = 0
        If Len(chaine) = 7 Then
            'On test si c'est un chiffre
            Do While n <= 7
                If ((Asc(Mid(chaine, n, 1)) < 48) Or (Asc(Mid(chaine, n, 1)) > 57)) Then
                    n = 0
                    Exit Do
                End If
                n = n + 1
            Loop
            'on calcul
            If (n = 8) Then
                ' Odd positions 7, 5, 3 and 1 weigh 3 and even positions weigh 1. For 5512345:
                ' (5+1+3+5)×3 = 42, plus 5+2+4 = 11, gives 53, so the check digit is 7.
                n = 7
                Do While (n >= 1)
                    Somme = Somme + Val(Mid(chaine, n, 1))
                    n = n - 2
                Loop
                Somme = Somme * 3
                n = 6
                Do While (n >= 1)
                    Somme = Somme + Val(Mid(chaine, n, 1))
                    n = n - 2
                Loop
                chaine = chaine & ((10 - Somme Mod 10) Mod 10)

                'on charge l'image
                'BLOC 1
                PremierEtape = ":"
                n = 1
                Do While n <= 4
                    PremierEtape = PremierEtape & Chr(65 + Val(Mid(chaine, n, 1)))
                    n = n + 1
                Loop
                'BLOC 2
                PremierEtape = PremierEtape & "*"
                'BLOC 1
                n = 5
                Do While (n <= 8)
                    PremierEtape = PremierEtape & Chr(97 + Val(Mid(chaine, n, 1)))
                    n = n + 1
                Loop
                PremierEtape = PremierEtape & "+"
                Retour = PremierEtape

            End If
        End If

        Return Retour

    End Function


    ''' <summary>
    ''' Builds a Code 128 font string, switching between set B (one character each) and set C (two
    ''' digits each). An empty input gives an empty result. So does any character outside 32 to 126
    ''' other than Chr(203).
    ''' </summary>
    Public Function DameCode128(ByVal chaine As Object) As String
        Dim i As Integer
        Dim n As Integer
        Dim t As Long
        Dim PlusLong As Integer
        Dim T2 As String = ""
        Dim ok As Boolean
        Dim Retour As String
        'Les 95 premiers codes sont ascii
        'La fonction CodeBarre convertie la chaîne en code 128
        'Optimisée : passe du mode C au mode B ou revient au mode C selon
        't <> 0
        'PlusLong longueur de code dans le mode

        'On vérifi que les données sont ascii
        If Len(chaine) > 0 Then
            For i = 1 To Len(chaine)
                n = Asc(Mid(chaine, i, 1))
                If ((n < 32) Or (n > 126)) Then
                    If n <> 203 Then
                        n = 0
                        Exit For
                    End If

                End If

            Next i
            T2 = ""

            ok = True

            ' n stays above 0 only when every character passed the test.
            If n > 0 Then

                i = 1
                Do While i <= Len(chaine)

                    If ok Then
                        ' A digit run only switches to set C when it is 4 digits at the start or
                        ' at the very end, and 6 digits elsewhere, because a switch in mid-string
                        ' costs one character.
                        PlusLong = IIf(i = 1 Or i + 3 = Len(chaine), 4, 6)
                        'on test si le code barre est numérique
                        testnum(PlusLong, chaine, i) 'val retourner
                        'PlusLong= si négatif pas de requete
                        If PlusLong < 0 Then
                            If i = 1 Then
                                ' Through the mapping below, Chr(210), Chr(209), Chr(204),
                                ' Chr(205) and Chr(211) become values 105, 104, 99, 100 and 106:
                                ' start C, start B, switch to C, switch to B and stop.
                                T2 = Chr(210)
                            Else
                                T2 = T2 & Chr(204)
                            End If
                            ok = False
                        ElseIf (i = 1) Then
                            T2 = Chr(209)
                        End If
                    End If
                    If (ok = False) Then
                        PlusLong = 2
                        testnum(PlusLong, chaine, i)
                        If PlusLong < 0 Then
                            ' Two digits become one character. Values 0 to 94 map to Chr(32) to
                            ' Chr(126), and values 95 to 99 map to Chr(200) to Chr(204).
                            n = Val(Mid(chaine, i, 2))
                            n = IIf(n < 95, (n + 32), (n + 105))
                            T2 = T2 & Chr(n)
                            i = i + 2
                        Else
                            ' Fewer than two digits are left, so switch back to set B and let the
                            ' next step emit this character.
                            T2 = T2 & Chr(205)
                            ok = True
                        End If
                    End If
                    If ok Then
                        T2 = T2 & (Mid(chaine, i, 1))
                        i = i + 1
                    End If

                Loop

                For i = 1 To Len(T2)
                    n = Asc(Mid(T2, i, 1))
                    n = IIf(n < 127, (n - 32), (n - 105))

                    If i = 1 Then
                        ' t is seeded with the start value, then (i - 1)×n is added for each
                        ' character. The start character therefore weighs 1 and every other
                        ' character weighs its position. For "1234": 105 + 1×12 + 2×34 = 185, and
                        ' 185 Mod 103 = 82.
                        t = n
                    End If
                    t = ((i - 1) * n + t) Mod 103
                Next i

                ' The check value goes back through the same character mapping before the stop
                ' character is added.
                t = IIf(t < 95, (t + 32), (t + 105))
                T2 = T2 & Chr(t) & Chr(211)
            End If
        End If


        Retour = T2
        Return Retour
    End Function

    ''' <summary>
    ''' mini ends negative only when the mini characters starting at i are all digits. If fewer than
    ''' mini characters remain, mini stays at 0 or above.
    ''' </summary>
    Private Sub testnum(ByRef mini As Integer, ByVal chaine As String, ByVal i As Integer)
        mini = mini - 1
        If i + mini <= Len(chaine) Then
            Do While mini >= 0
                If ((Asc(Mid(chaine, i + mini, 1)) < 48) Or (Asc(Mid(chaine, i + mini, 1)) > 57)) Then Exit Do
                mini = mini - 1
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Mod-10 check that works for any length. The digit just left of the check digit weighs 3, and
    ''' the weights alternate leftwards from there. Throws if the part before the check digit is
    ''' empty or is not a number within Long range.
    ''' </summary>
    Public Function ean_calc_check(ean As String) As Boolean
        Dim parity As Integer
        Dim sum As Integer
        Dim barcode As String

        ' Remove the last digit from the barcode (parity check digit)
        barcode = ean.Trim().Substring(0, ean.Trim().Length() - 1)

        ' EAN barcodes only have numeric digits
        sum = 0
        Dim i As Integer = 0
        Dim char_AsInt As Long = 0

        If Long.TryParse(barcode, char_AsInt) Then
            Dim c As String
            ' For 4006381333931, the reversed body gives (3+3+3+8+6+0)×3 = 69, plus 9+3+1+3+0+4 =
            ' 20, which is 89, so the check digit is 1.
            For Each c In barcode.Reverse()
                If IsNumeric(c) Then
                    If i Mod 2 = 0 Then
                        ' EAN-13 multiplies the digits in even 
                        ' positions from the end by 3 since
                        ' the barcode is label left.
                        sum += Integer.Parse(c) * 3
                    Else
                        ' multiply the other digits by 1
                        sum += Integer.Parse(c) * 1
                    End If
                    i += 1
                End If
            Next
            parity = (10 - (sum Mod 10)) Mod 10
        Else
            Throw New Exception()
        End If
        ' The EAN parity digit should match the extracted parity digit
        Return parity.ToString() = ean.Trim().Substring(ean.Trim().Length() - 1, 1)
    End Function

    ''' <summary>
    ''' Applies weights 10 down to 2 to the first nine digits, then works mod 11. For 0306406152:
    ''' the sum is 130, 130 Mod 11 = 9, and 11 - 9 = 2. Under Option Compare Text, a lowercase "x"
    ''' also matches.
    ''' </summary>
    Public Function isbn10_check(isbn As String) As Boolean
        Dim parity As Integer
        Dim sum As Integer
        Dim barcode As String

        ' Remove the last digit from the barcode (parity check digit)
        barcode = isbn.Substring(0, isbn.Length() - 1)

        Dim char_AsInt As Long = 0

        If Long.TryParse(barcode, char_AsInt) Then
            Dim factor As Integer = 0
            For Each c As String In barcode
                ' The digits are multiplied by decreasing
                ' factors from 10 to 2
                sum += Integer.Parse(c) * (10 - factor)
                factor += 1
            Next
            parity = (11 - (sum Mod 11)) Mod 11
        Else
            Throw New Exception()
        End If
        ' The ISBN-10 parity can be between 0 and 10. When it's 10, the ISBN-10
        ' ends with an X

        ' The ISBN-10 parity digit should match the extracted parity digit
        Return If(parity = 10, "X", parity.ToString()) = isbn.Substring(isbn.Length() - 1, 1)
    End Function

    ''' <summary>
    ''' Reads the first seven characters: number system, m1 to m5 and the check digit. m5 decides
    ''' where the zeros go. The 12-character result also replaces code through ByRef. If m5 is not a
    ''' digit, code comes back unchanged, and fewer than seven characters throws.
    ''' </summary>
    Function upc_e_to_upc_a(ByRef code As String) As String
        Dim num_sys As String = code.Chars(0),
            m1 As String = code.Chars(1),
            m2 As String = code.Chars(2),
            m3 As String = code.Chars(3),
            m4 As String = code.Chars(4),
            m5 As String = code.Chars(5),
            check_digit As String = code.Chars(6)

        If m5 = "0" Then
            code = "0" & num_sys & m1 & "00000" & m2 & m3 & m4 & check_digit
        ElseIf m5 = "1" Then
            code = "0" & num_sys & m1 & "10000" & m2 & m3 & m4 & check_digit
        ElseIf m5 = "2" Then
            code = "0" & num_sys & m1 & "20000" & m2 & m3 & m4 & check_digit
        ElseIf m5 = "3" Then
            code = "0" & num_sys & m1 & m2 & "00000" & m3 & m4 & check_digit
        ElseIf m5 = "4" Then
            code = "0" & num_sys & m1 & m2 & m3 & "00000" & m4 & check_digit
        ElseIf m5 = "5" Then
            code = "0" & num_sys & m1 & m2 & m3 & m4 & "00005" & check_digit
        ElseIf m5 = "6" Then
            code = "0" & num_sys & m1 & m2 & m3 & m4 & "00006" & check_digit
        ElseIf m5 = "7" Then
            code = "0" & num_sys & m1 & m2 & m3 & m4 & "00007" & check_digit
        ElseIf m5 = "8" Then
            code = "0" & num_sys & m1 & m2 & m3 & m4 & "00008" & check_digit
        ElseIf m5 = "9" Then
            code = "0" & num_sys & m1 & m2 & m3 & m4 & "00009" & check_digit
        End If

        Return code
    End Function

    ''' <summary>
    ''' Returns "UPC-E", "ISBN10", "GTIN-8", "GTIN-12", "GTIN-13", "GTIN-14" or an empty string.
    ''' After a UPC-E result, gtin holds its 12-digit expansion. A non-numeric body throws from
    ''' ean_calc_check.
    ''' </summary>
    Public Function gtin_check(ByRef gtin As String) As String
        ' Sometimes, the UPC-E scan is incorrect and only
        ' returns part of the code. Such a scan is a failed
        ' scan and doesn't necessarily represent any value
        If (gtin.Length() = 7) Then
            gtin = upc_e_to_upc_a(gtin)
            If ean_calc_check(gtin) Then
                Return "UPC-E"
            End If
            Return ""
        End If

        ' ISBN-10 barcodes only have one check variant
        If Not ean_calc_check(gtin) Then
            If gtin.Length() = 8 And gtin.Substring(0, 1) = "0" Then
                ' An 8-character code with a leading 0 is retried as UPC-E without that 0.
                gtin = upc_e_to_upc_a(gtin.Substring(1, gtin.Length() - 1))
                If ean_calc_check(gtin) Then
                    Return "UPC-E"
                End If
                Return ""
            Else
                If gtin.Length() = 10 And isbn10_check(gtin) Then
                    Return "ISBN10"
                End If
                Return ""
            End If
        End If

        If gtin.Length() = 8 Or _
            gtin.Length() = 12 Or _
            gtin.Length() = 13 Or _
            gtin.Length() = 14 Then
            Return "GTIN-" & gtin.Length()
        End If

        Return ""
    End Function

End Module
