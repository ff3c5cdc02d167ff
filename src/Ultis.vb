''' <summary>
''' Shared helpers that turn loosely formatted numbers, dates and Brazilian tax and barcode
''' identifiers into checked values or display text. Number parsing accepts dot or comma as the
''' decimal mark and falls back to 0 rather than failing, and the value comparison builds on that
''' parser. The CNPJ, CPF and EAN checks recompute the check digits from the leading digits and
''' compare them with the last ones. No state is shared, so the functions can be called in any
''' order.
''' </summary>
Module Ultis
    Public Function compareValoresStringEqual(valor1 As Decimal, valor2 As String) As Boolean
        Dim ret As Boolean = False
        ' Both sides go through the same lenient parser and are rounded to three decimals, so
        ' 10.00 against "10,015" gives a difference of 0.015, which is within the 0.02 tolerance.
        Dim L_V1 As Double = mCDecCulture(valor1, "N3")
        Dim L_V2 As Double = mCDecCulture(valor2, "N3")
        Dim diferenca = L_V1 - L_V2
        If diferenca = 0 Or Math.Abs(diferenca) <= 0.02 Then
            ret = True
        End If
        Return ret
    End Function

    Public Function mCDecToStringDBCulture(valor As Object, formato As String) As String
        Dim ret As String = "0"
        If valor Is Nothing Or valor Is DBNull.Value Then
            Return ret
        Else

            Dim valorDec As Decimal = 0
            ' Commas become dots before the invariant parse, so "1234,5" reads as 1234.5; if
            ' parsing fails, ret stays "0".
            Dim bRt As Boolean = Decimal.TryParse(valor.Replace(",", "."), System.Globalization.NumberStyles.Any, System.Globalization.CultureInfo.InvariantCulture, valorDec)
            If bRt Then
                ' In a culture that groups with dots and uses a comma for decimals, 1234.5 with
                ' "N2" gives "1.234,50", which becomes "1234.50".
                ret = valorDec.ToString(formato).Replace(".", "").Replace(",", ".")
            End If
            ' A format that leaves out the integer zero can produce ",5", which becomes ".5" and
            ' then "0.5".
            If ret.StartsWith(".") Then
                ret = "0" + ret
            End If
            Return ret
        End If
    End Function

    Public Function mCDecToStringCulture(valor As Object, formato As String) As String
        Dim ret As String = "0"
        If valor Is Nothing Or valor Is DBNull.Value Then
            Return ret
        Else
            ' The parse uses the current culture, and text it cannot read throws here because
            ' nothing catches it.
            ret = Decimal.Parse(valor).ToString(formato)
            Return ret
        End If
    End Function

    Public Function mCDecCulture(valor As Object, formato As String) As Double
        Dim ret As Double = 0
        Dim textoFormatado As String = String.Empty
        Try
            If valor Is Nothing Or valor Is DBNull.Value Then : Return 0 : End If
            Dim Val1 As Decimal = 0

            If TypeOf valor Is String Then

                Dim Valor1 As String = valor
                Dim VR As Decimal = New Decimal()
                VR = 0

                ' Plain invariant text such as "12.5" or "-3" succeeds on this first try; Float
                ' allows no group separators, so "1,234" fails and goes to the retry.
                If Decimal.TryParse(Valor1, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, VR) Then
                Else

                    ' Comma-only text such as "12,5" becomes "12.5" and parses on the retry. Text with
                    ' a dot is local text: "1.234,56" loses its grouping dots and becomes "1234.56".
                    If Not Valor1.IndexOf(".") = -1 Then
                        Valor1 = Valor1.Replace(".", "").Replace(",", ".")
                    Else
                        Valor1 = Valor1.Replace(",", ".")
                    End If


                    If Decimal.TryParse(Valor1, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, VR) Then
                    Else
                        VR = 0
                    End If
                End If

                Val1 = VR
            Else
                Val1 = Decimal.Parse(valor, System.Globalization.NumberStyles.Currency, System.Globalization.CultureInfo.CurrentUICulture)
            End If

            ' Formatting and parsing back rounds to the precision of formato; any exception in
            ' this block makes the function return 0.
            textoFormatado = Val1.ToString(formato)
            ret = Convert.ToDouble(Decimal.Parse(textoFormatado))
        Catch ex As Exception
            Return 0
        End Try
        Return ret
    End Function

    Public Function CleanChr(text As String) As String
        ' Null or empty input is returned as it is.
        If If(text, "") = "" Then Return text
        ' Character 2 becomes a space and line breaks are removed, so the result stays on a single
        ' line.
        Dim ret As String = text.Replace(Chr(2), " ")
        ret = ret.Replace(Chr(13), "").Replace(Chr(10), "")
        Return ret
    End Function

    Public Function mCDec(valor As Object) As Double

        Dim Decimal1 As Double
        Try
            If valor Is Nothing Or valor Is DBNull.Value Then : Return 0 : End If
            ' A value that CDec cannot convert makes the function return 0 instead of throwing.
            Decimal1 = CDec(valor)
        Catch ex As Exception
            Return 0
        End Try
        Return Decimal1
    End Function

    Public Function mCInt(valor As Object) As Integer

        Dim Int1 As Integer
        Try
            If valor Is Nothing Or valor Is DBNull.Value Then : Return 0 : End If
            ' CInt rounds fractions to the nearest even integer, so 2.5 gives 2; failures return
            ' 0.
            Int1 = CInt(valor)
        Catch ex As Exception
            Return 0
        End Try
        Return Int1
    End Function
    Public Function ValidaCNPJ(ByVal CNPJ As String) As Boolean
        Dim retorno As Boolean

        ' Trimming happens before the length test, so surrounding spaces are accepted, but any
        ' mask characters push the length past 14.
        CNPJ = CNPJ.Trim()


        If CNPJ.Length <> 14 Then
            retorno = False
        Else
            retorno = efetivaValidacao(CNPJ)
            If retorno = True Then
                retorno = True
            Else
                retorno = False
            End If
        End If

        Return retorno
    End Function

    Private Function efetivaValidacao(ByVal cnpj As String) As Boolean
        Dim vtCNPJ(13) As Integer
        Dim s, x, Dg1, Dg2 As Integer
        For x = 0 To vtCNPJ.Length - 1
            ' Each character must be a digit; anything else makes the conversion throw, and no
            ' caller here catches it.
            vtCNPJ(x) = CType(cnpj.Substring(x, 1), Integer)
        Next

        s = vtCNPJ(0) * 5 + vtCNPJ(1) * 4 + vtCNPJ(2) * 3 + vtCNPJ(3) * 2 + vtCNPJ(4) * 9 + vtCNPJ(5) * 8 + vtCNPJ(6) * 7 + vtCNPJ(7) * 6 + vtCNPJ(8) * 5 + vtCNPJ(9) * 4 + vtCNPJ(10) * 3 + vtCNPJ(11) * 2
        ' Int of the quotient floors it, so this leaves s Mod 11. A weighted sum of 102 leaves 3,
        ' so the first check digit must be 8.
        s = s - (11 * Int(s / 11))
        If s = 0 Or s = 1 Then
            Dg1 = 0
        Else
            Dg1 = (11 - s)
        End If

        If Dg1 = vtCNPJ(12) Then
            ' The second check digit uses weights shifted by one and includes the first check
            ' digit. A sum of 120 leaves 10, so the digit must be 1.
            s = vtCNPJ(0) * 6 + vtCNPJ(1) * 5 + vtCNPJ(2) * 4 + vtCNPJ(3) * 3 + vtCNPJ(4) * 2 + vtCNPJ(5) * 9 + vtCNPJ(6) * 8 + vtCNPJ(7) * 7 + vtCNPJ(8) * 6 + vtCNPJ(9) * 5 + vtCNPJ(10) * 4 + vtCNPJ(11) * 3 + vtCNPJ(12) * 2
            s = s - (11 * Int(s / 11))
            If s = 0 Or s = 1 Then
                Dg2 = 0
            Else
                Dg2 = (11 - s)
            End If

            If Dg2 = vtCNPJ(13) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    Public Function formataMaisculaInicioFrases(texto As String) As String
        Dim maiuscula As Boolean = False
        Dim espaco As Boolean = False
        Dim frstLetra As Boolean = True

        Dim Final As String

        ' The whole text is lowercased first, so only the capitals added below survive. Empty text
        ' never enters the loop and returns Nothing.
        texto = LCase(texto)

        For Each cartater As Char In texto

            If frstLetra = True Then
                Final = Final & UCase(cartater)
                frstLetra = False
                Continue For
            End If

            If cartater = " " Then
                espaco = True
                Final = Final & cartater
                Continue For
            End If

            If cartater = "." Or cartater = "!" Or cartater = "?" Then
                maiuscula = True
                Final = Final & cartater
                Continue For
            End If

            ' A letter is capitalised only after a sentence mark and at least one space, so "fim.
            ' novo" becomes "Fim. Novo" while "a.b" stays as it is.
            If maiuscula And espaco Then
                Final = Final & UCase(cartater)
                espaco = False
                maiuscula = False
            Else
                espaco = False
                maiuscula = False
                Final = Final & cartater
            End If

        Next

        Final = Replace(Final, "galrovio", "Galrovio")

        formataMaisculaInicioFrases = Final

    End Function

    Function ValidaCPF(CPF As String) As Boolean
        If IsNothing(CPF) Then
            Return False
        End If
        ' The length is checked before trimming, so an 11-digit CPF with surrounding spaces is
        ' rejected.
        If CPF.Length <> 11 Then
            Return False
        End If
        CPF = CPF.Trim()

        Dim x As Integer
        Dim Soma As Integer
        Dim i As Integer
        For i = 0 To 1
            Soma = 0
            For x = 0 To 8 + i
                ' Round 0 weights the first nine digits 10 down to 2, and round 1 weights the
                ' first ten digits 11 down to 2. Val reads a non-digit as 0.
                Soma = Soma + Val(CPF.Substring(x, 1)) * ((10 + i) - x)
            Next
            ' A remainder of 0 or 1 would give 11 or 10, which become 0. A sum of 295 leaves 9, so
            ' the digit must be 2.
            Dim Verificador As Integer = (11 - (Soma - Int(Soma / 11) * 11))
            If Verificador = 10 Or Verificador = 11 Then
                Verificador = 0
            End If
            If Verificador <> Val(CPF.Substring(9 + i, 1)) Then
                Return False
            End If
        Next

        Return True

    End Function

    Function FormatarCnpjCpf(cnpjCpf As String) As String
        Dim formatado As String

        ' Length is tested after separators are removed, so masked and unmasked strings get the
        ' same mask; other lengths come back unchanged.
        Dim digitos As String = cnpjCpf.Replace(".", "").Replace("-", "").Replace("/", "")
        If digitos.Length = 11 Then
            ' ToUInt64 drops leading zeros, but the zero placeholders restore them, so
            ' "12345678901" becomes "123.456.789-01". A non-digit in the text throws.
            formatado = Convert.ToUInt64(digitos).ToString(
                "000\.000\.000\-00")
        ElseIf digitos.Length = 14 Then
            formatado = Convert.ToUInt64(digitos).ToString(
                "00\.000\.000\/0000\-00")
        Else
            formatado = cnpjCpf
        End If

        Return formatado

    End Function

    Function lastDayOfMonth(data As Date) As Date

        ' The string is read by the implicit conversion in the current culture's date order.
        ' Moving to the first day of the next month and stepping back one day gives 28 or 29 for
        ' February, and 31 for December because AddMonths rolls the year.
        data = "01/" & data.AddMonths(1).Month().ToString.PadLeft(2, "0") & "/" & data.AddMonths(1).Year()

        Return data.AddDays(-1)

    End Function

    Function getNomeMes(mesInt As Integer) As String

        Select Case mesInt
            Case 1
                Return "Janeiro"
            Case 2
                Return "Fevereiro"
            Case 3
                Return "Março"
            Case 4
                Return "Abril"
            Case 5
                Return "Maio"
            Case 6
                Return "Junho"
            Case 7
                Return "Julho"
            Case 8
                Return "Agosto"
            Case 9
                Return "Setembro"
            Case 10
                Return "Outubro"
            Case 11
                Return "Novembro"
            Case 12
                Return "Dezembro"
            Case Else
                ' Numbers outside 1 to 12 give an empty string.
                Return ""
        End Select

    End Function

    Function validaEan(ean As String, digitos As Integer) As Boolean
        Try

            Dim soma As Integer = 0
            Dim digito As Integer = 10

            ' The last character is the check digit, so only the first digitos - 1 characters are
            ' weighted. For 13 digits, odd positions weigh 3; for 14 digits, even positions weigh
            ' 3. Any other length adds nothing to the sum.
            For contador As Integer = 0 To digitos - 2
                Dim valorDigito As String

                valorDigito = ean.Substring(contador, 1)
                If digitos = 13 Then
                    If contador Mod 2 <> 0 Then
                        soma += mCInt(valorDigito) * 3
                    Else
                        soma += mCInt(valorDigito)
                    End If

                ElseIf digitos = 14 Then
                    If contador Mod 2 = 0 Then
                        soma += mCInt(valorDigito) * 3
                    Else
                        soma += mCInt(valorDigito)
                    End If
                End If
            Next

            ' This finds the smallest multiple of 10 that is at least soma, starting from 10. A
            ' sum of 87 gives 90 and a check digit of 3. A sum of 0 gives "10", which can never
            ' match.
            While digito < soma
                digito += 10
            End While

            digito = digito - soma

            If ean.Substring(digitos - 1, 1) = digito.ToString Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    Function firstDayOfMonth(data As Date) As Date

        ' The returned text is converted to a Date implicitly, so it relies on the current culture
        ' reading the day first.
        Return "01/" & data.Month().ToString.PadLeft(2, "0") & "/" & data.Year()

    End Function

End Module
