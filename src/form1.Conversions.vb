' Converts numbers between decimal, binary-digit strings and hexadecimal strings, and moves the
' bits of a 32-bit float between IEEE order and a rearranged "Microchip" layout. The nested
' classes hold only shared functions and no state. Decimal-binary is the base step: the hex
' functions call it per nibble, and the decimal-hex functions chain through a binary string. The
' float functions take the bytes from BitConverter, expand them through hex into a 32-character
' binary string, reorder the sign and exponent bits, and slice the result back into four bytes.
Partial Public Class form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Converts between Integer values and strings of '0'/'1' characters, most significant digit
    ''' first.
    ''' </summary>
    Public Class decimal_binaire

        ''' <summary>
        ''' Builds the binary string by repeated halving, prepending each remainder, with no leading
        ''' zeros. Example: 6 gives quotient 3 and remainder 0 ("0"), then 1 and 1 ("10"), then 0
        ''' and 1 ("110"). An input of 0 returns "0".
        ''' </summary>
        Public Shared Function convDecBin(ByVal dec As Integer) As String
            Dim stat, eleva, num As Integer
            Dim output As String
            output = ""
            Do
                eleva = 0
                num = dec
                ' Divides by 2 through subtraction: eleva counts how many 2s are taken off, which
                ' ends as the quotient. Only non-negative values reach the 0-or-1 exit.
                Do
                    If num = 1 Then
                        Exit Do
                    Else
                        If num = 0 Then
                            Exit Do
                        Else
                            num = num - 2
                        End If
                    End If
                    eleva = eleva + 1
                Loop
                ' The value left after taking off eleva pairs is the remainder, 0 or 1.
                stat = dec - 2 * eleva
                output = Convert.ToString(stat) + output
                ' The quotient becomes the next value to halve, so the outer loop stops once a
                ' quotient of 0 has been recorded.
                dec = eleva
            Loop While dec <> 0
            Return output
        End Function

        ''' <summary>
        ''' Sums 2 raised to each position holding '1', counting positions from the right. Example:
        ''' "1010" adds 8 at power 3 and 2 at power 1, giving 10. An empty string returns 0.
        ''' </summary>
        Public Shared Function convBinDec(ByVal binar As String) As Integer
            Dim tomSize As Integer
            Dim eleva, Acomulator As Integer
            tomSize = binar.Length
            eleva = tomSize - 1
            Acomulator = 0
            ' The single-character cases give the same result the loop would.
            If binar = "1" Then
                Acomulator = 1
            Else
                If binar = "0" Then
                    Acomulator = 0
                Else
                    Dim i As Integer
                    i = 0
                    Do While (i < tomSize)
                        ' Any character other than '1' counts as zero, but it still uses up its
                        ' power, so spaces or other symbols shift the remaining weights.
                        If eleva >= 0 AndAlso binar(i) = "1"c Then
                            Dim suma As Integer
                            ' The power is computed as Double and then stored in an Integer. A
                            ' string of 32 or more digits whose leading '1' sits at power 31 or
                            ' above overflows on that conversion.
                            suma = (2 ^ eleva)
                            eleva = eleva - 1
                            Acomulator = Acomulator + suma
                        Else : eleva = eleva - 1
                        End If
                        i += 1
                    Loop
                End If
            End If
            Return Acomulator
        End Function
    End Class

    ''' <summary>
    ''' Converts between binary-digit strings and upper-case hexadecimal strings, four binary digits
    ''' per hex digit.
    ''' </summary>
    Public Class binaire_hexadecimal

        ''' <summary>
        ''' Example: "11010" has length 5, so three zeros are prefixed to give "00011010". Its
        ''' groups "0001" and "1010" become "1" and "A", giving "1A".
        ''' </summary>
        Public Shared Function convBinHex(ByVal binar As String) As String
            Dim hex, ss As String
            Dim decimal1, tomSize As Integer
            hex = ""
            tomSize = binar.Length
            Dim contr As Integer
            contr = 0
            Dim Modu As Integer
            ' Pads on the left to a multiple of four so every group read below is complete.
            Modu = tomSize Mod 4
            If Modu > 0 Then
                Dim i As Integer
                i = 1
                Do Until i > (4 - Modu)
                    binar = "0" & binar
                    i += 1
                Loop
            End If
            Dim g As Integer
            ' tomSize still holds the unpadded length, and inputs of up to four digits always pad
            ' to exactly one group. An empty string still tries one group and fails in Substring.
            If tomSize > 4 Then
                g = binar.Length \ 4
            Else
                g = 1
            End If
            Dim j As Integer
            j = 1
            Do Until j > g
                ss = ""
                ss += binar.Substring(contr, 4)
                contr = contr + 4
                decimal1 = decimal_binaire.convBinDec(ss)
                ' Group values 0 to 9 are written by CStr as one digit, and 10 to 15 map to
                ' letters, so every group yields one character.
                Select Case decimal1
                    Case 10
                        hex += "A"
                    Case 11
                        hex += "B"
                    Case 12
                        hex += "C"
                    Case 13
                        hex += "D"
                    Case 14
                        hex += "E"
                    Case 15
                        hex += "F"
                    Case Else
                        hex += CStr(decimal1)
                End Select
                j += 1
            Loop
            Return hex
        End Function

        ''' <summary>
        ''' Expands each hex digit into four binary digits, so the result is four times the input
        ''' length. Example: "1A" gives "0001" &amp; "1010".
        ''' </summary>
        Public Shared Function convHexBin(ByVal Hex As String) As String
            Dim binar, hex2 As String
            Dim tomSize As Integer
            ' The function name serves as the accumulator for the result.
            convHexBin = ""
            tomSize = Hex.Length
            Dim j As Integer
            j = 0
            Do While (j < tomSize)
                hex2 = Convert.ToString(Hex(j))
                binar = ""
                Select Case hex2
                    Case "A"
                        binar += decimal_binaire.convDecBin(10)
                    Case "B"
                        binar += decimal_binaire.convDecBin(11)
                    Case "C"
                        binar += decimal_binaire.convDecBin(12)
                    Case "D"
                        binar += decimal_binaire.convDecBin(13)
                    Case "E"
                        binar += decimal_binaire.convDecBin(14)
                    Case "F"
                        binar += decimal_binaire.convDecBin(15)
                    ' Parses the single character as a decimal digit. Lower-case letters and other
                    ' characters reach this branch and make Convert.ToInt32 throw FormatException.
                    Case Else
                        binar += decimal_binaire.convDecBin(Convert.ToInt32(hex2))
                End Select
                ' convDecBin returns no leading zeros, for example "1" for 1, so each digit is
                ' padded back to four digits to keep the nibbles aligned.
                If (binar.Length < 4) Then
                    Dim i As Integer
                    i = binar.Length
                    Do While i < 4
                        binar = "0" & binar
                        i += 1
                    Loop
                End If
                convHexBin = convHexBin & binar
                j += 1
            Loop
            Return convHexBin
        End Function
    End Class
    Public Class decimal_hexadecimal

        ''' <summary>
        ''' Chains through binary. Example: 26 becomes "11010", which becomes "1A".
        ''' </summary>
        Public Shared Function convDecHex(ByVal dec As Integer) As String
            Return binaire_hexadecimal.convBinHex(decimal_binaire.convDecBin(dec))
        End Function

        ''' <summary>
        ''' Spaces are removed before summing. Eight-digit hex values of 80000000 or above overflow
        ''' in convBinDec.
        ''' </summary>
        Public Shared Function convHexDec(ByVal hex As String) As Integer
            Return decimal_binaire.convBinDec(binaire_hexadecimal.convHexBin(hex).Replace(" ", ""))
        End Function
    End Class
    ''' <summary>
    ''' Rearranges the four bytes of a Single between BitConverter order and a layout that moves the
    ''' sign bit and the lowest exponent bit. There are byte and three-digit-decimal-string variants
    ''' in each direction.
    ''' </summary>
    Public Class IEEE_Microchip
        ''' <summary>
        ''' Works on the binary string of BitConverter bytes 0..3, which holds characters 0-7, 8-15,
        ''' 16-23 and 24-31. Bytes 0 and 1 pass unchanged. Output byte 2 becomes the sign bit
        ''' followed by the low seven bits of byte 2. Output byte 3 becomes the low seven bits of
        ''' byte 3 followed by the top bit of byte 2. Example on a little-endian machine: 1.0 is 00
        ''' 00 80 3F and becomes 0, 0, 0, 127.
        ''' </summary>
        Public Shared Function IeeeToMicrochipByte(ByVal IEEE As Single) As Byte()
            ' An upper bound of 4 gives five elements, and only the first four are filled, so the
            ' fifth stays 0.
            Dim Micro(4) As Byte
            Dim IeeeHex As String
            Dim MicroBinary As String = ""
            Dim IeeeBinary As String
            Dim signBit As String
            Dim uaByte As String
            Dim ubByte As String
            Dim ucByte As String
            Dim udByte As String
            Dim ua As Integer
            Dim ub As Integer
            Dim uc As Integer
            Dim ud As Integer
            Dim z As Integer

            ' GetBytes follows the machine byte order. ToString writes the bytes as pairs of hex
            ' digits joined by dashes, such as "00-00-80-3F".
            IeeeHex = BitConverter.ToString(BitConverter.GetBytes(IEEE))


            ' Keeps the eight hex digits and drops the dashes at positions 2, 5 and 8.
            IeeeHex = IeeeHex(0) + IeeeHex(1) + IeeeHex(3) + IeeeHex(4) + IeeeHex(6) + IeeeHex(7) + IeeeHex(9) + IeeeHex(10)
            IeeeBinary = binaire_hexadecimal.convHexBin(IeeeHex)
            For z = 0 To 15
                MicroBinary = MicroBinary & IeeeBinary.Chars(z)

            Next
            ' Character 24 is the top bit of the fourth byte, which on a little-endian machine is
            ' the IEEE sign. It becomes character 16 of the new layout.
            signBit = IeeeBinary(24)
            MicroBinary = MicroBinary & signBit
            For z = 17 To 23
                MicroBinary = MicroBinary & IeeeBinary.Chars(z)

            Next
            ' Characters 25 to 31 are the rest of the fourth byte, and they start the new fourth
            ' byte.
            For z = 25 To 31
                MicroBinary = MicroBinary & IeeeBinary.Chars(z)
            Next
            ' The top bit of the third byte, which on a little-endian machine is the lowest
            ' exponent bit, becomes the last bit of the new fourth byte.
            MicroBinary = MicroBinary & IeeeBinary.Chars(16)

            uaByte = ""
            ubByte = ""
            ucByte = ""
            udByte = ""
            For z = 0 To 7
                uaByte = uaByte & MicroBinary.Chars(0 + z)
                ubByte = ubByte & MicroBinary.Chars(8 + z)
                ucByte = ucByte & MicroBinary.Chars(16 + z)
                udByte = udByte & MicroBinary.Chars(24 + z)
            Next
            ua = decimal_binaire.convBinDec(uaByte)
            ub = decimal_binaire.convBinDec(ubByte)
            uc = decimal_binaire.convBinDec(ucByte)
            ud = decimal_binaire.convBinDec(udByte)

            ' Pads each value to three decimal digits, for example 5 to "005" and 42 to "042".
            ' Values of 100 and above are converted by implicit Integer-to-String. Convert.ToByte
            ' ignores the leading zeros.
            If ua < 100 Then
                uaByte = "0" & ua
                If ua < 10 Then
                    uaByte = "00" & ua
                End If
            Else
                uaByte = ua
            End If
            If ub < 100 Then
                ubByte = "0" & ub
                If ub < 10 Then
                    ubByte = "00" & ub
                End If
            Else
                ubByte = ub
            End If
            If uc < 100 Then
                ucByte = "0" & uc
                If uc < 10 Then
                    ucByte = "00" & uc
                End If
            Else
                ucByte = uc
            End If
            If ud < 100 Then
                udByte = "0" & ud
                If ud < 10 Then
                    udByte = "00" & ud
                End If
            Else
                udByte = ud
            End If

            Micro(0) = Convert.ToByte(uaByte)
            Micro(1) = Convert.ToByte(ubByte)
            Micro(2) = Convert.ToByte(ucByte)
            Micro(3) = Convert.ToByte(udByte)

            Return Micro
        End Function
        ''' <summary>
        ''' Performs the same bit rearrangement as IeeeToMicrochipByte but returns the four bytes as
        ''' three-digit decimal strings. Example: 1.0 gives "000000000127", and -1.0 gives
        ''' "000000128127".
        ''' </summary>
        Public Shared Function IeeeToMicrochip(ByVal IEEE As Single) As String
            Dim IeeeHex As String
            Dim MicroBinary As String = ""
            Dim IeeeBinary As String
            Dim signBit As String
            Dim uaByte As String
            Dim ubByte As String
            Dim ucByte As String
            Dim udByte As String
            Dim ua As Integer
            Dim ub As Integer
            Dim uc As Integer
            Dim ud As Integer
            Dim z As Integer
            Dim Microchip As String

            IeeeHex = BitConverter.ToString(BitConverter.GetBytes(IEEE))


            IeeeHex = IeeeHex(0) + IeeeHex(1) + IeeeHex(3) + IeeeHex(4) + IeeeHex(6) + IeeeHex(7) + IeeeHex(9) + IeeeHex(10)
            IeeeBinary = binaire_hexadecimal.convHexBin(IeeeHex)
            For z = 0 To 15
                MicroBinary = MicroBinary & IeeeBinary.Chars(z)

            Next
            signBit = IeeeBinary(24)
            MicroBinary = MicroBinary & signBit
            For z = 17 To 23
                MicroBinary = MicroBinary & IeeeBinary.Chars(z)

            Next
            For z = 25 To 31
                MicroBinary = MicroBinary & IeeeBinary.Chars(z)
            Next
            MicroBinary = MicroBinary & IeeeBinary.Chars(16)

            uaByte = ""
            ubByte = ""
            ucByte = ""
            udByte = ""
            For z = 0 To 7
                uaByte = uaByte & MicroBinary.Chars(0 + z)
                ubByte = ubByte & MicroBinary.Chars(8 + z)
                ucByte = ucByte & MicroBinary.Chars(16 + z)
                udByte = udByte & MicroBinary.Chars(24 + z)
            Next
            ua = decimal_binaire.convBinDec(uaByte)
            ub = decimal_binaire.convBinDec(ubByte)
            uc = decimal_binaire.convBinDec(ucByte)
            ud = decimal_binaire.convBinDec(udByte)

            If ua < 100 Then
                uaByte = "0" & ua
                If ua < 10 Then
                    uaByte = "00" & ua
                End If
            Else
                uaByte = ua
            End If
            If ub < 100 Then
                ubByte = "0" & ub
                If ub < 10 Then
                    ubByte = "00" & ub
                End If
            Else
                ubByte = ub
            End If
            If uc < 100 Then
                ucByte = "0" & uc
                If uc < 10 Then
                    ucByte = "00" & uc
                End If
            Else
                ucByte = uc
            End If
            If ud < 100 Then
                udByte = "0" & ud
                If ud < 10 Then
                    udByte = "00" & ud
                End If
            Else
                udByte = ud
            End If
            ' The fixed three-digit width makes the result exactly 12 characters, which
            ' MicrochipToIeee slices at fixed offsets.
            Microchip = uaByte + ubByte + ucByte + udByte
            Return Microchip
        End Function
        ''' <summary>
        ''' Performs the inverse of IeeeToMicrochipByte with bit operations. Only the first four
        ''' input bytes are read, so the input needs at least four elements.
        ''' </summary>
        Public Shared Function MicrochipToIeeeByte(ByVal Rx_buff() As Byte) As Byte()
            Dim IEE(4) As Byte

            IEE(0) = Rx_buff(0)
            IEE(1) = Rx_buff(1)
            ' Keeps the low seven bits of byte 2 and moves bit 0 of byte 3 into the top bit.
            ' Example: 0 and 127 give 128.
            IEE(2) = (Rx_buff(2) And &H7F) Or ((Rx_buff(3) And &H1) << 7)
            ' Shifts byte 3 down one place, dropping the bit already moved into byte 2, and puts
            ' byte 2's top bit (the sign) into the top bit. Example: 0 and 127 give 63, so 0, 0,
            ' 0, 127 becomes 00 00 80 3F.
            IEE(3) = (Rx_buff(3) >> 1) Or (Rx_buff(2) And &H80)

            Return IEE
        End Function

        ''' <summary>
        ''' Reverses IeeeToMicrochip. It splits the 12-character string into four decimal bytes,
        ''' expands each to eight binary digits, and undoes the bit moves before BitConverter
        ''' rebuilds the Single.
        ''' </summary>
        Public Shared Function MicrochipToIeee(ByVal Microchip As String) As Single
            Dim uaInt, ubInt, ucInt, udInt As Integer 'Numero descimal

            Dim uaByte, ubByte, ucByte, udByte As String
            Dim z As Integer
            Dim MicroBinary, IeeeBinary As String
            Dim signBit As String
            Dim IEEE As Single
            IeeeBinary = ""
            Dim IeeeByte(3) As Byte
            ' Each byte takes exactly three characters, so the string needs at least 12
            ' characters.
            uaByte = Microchip.Chars(0) & Microchip.Chars(1) & Microchip.Chars(2)
            ubByte = Microchip.Chars(3) & Microchip.Chars(4) & Microchip.Chars(5)
            ucByte = Microchip.Chars(6) & Microchip.Chars(7) & Microchip.Chars(8)
            udByte = Microchip.Chars(9) & Microchip.Chars(10) & Microchip.Chars(11)
            ' CInt parses each three-digit text, for example "127" to 127.
            uaInt = CInt(uaByte)
            ubInt = CInt(ubByte)
            ucInt = CInt(ucByte)
            udInt = CInt(udByte)
            uaByte = decimal_binaire.convDecBin(uaInt)
            ubByte = decimal_binaire.convDecBin(ubInt)
            ucByte = decimal_binaire.convDecBin(ucInt)
            udByte = decimal_binaire.convDecBin(udInt)
            ' Each later test overrides the earlier ones, so the smallest bound the value is under
            ' decides how many zeros are prefixed. For 0 to 255 the result is 8 digits.
            If uaInt > 127 Then
                uaByte = decimal_binaire.convDecBin(uaInt)
            End If
            If uaInt < 128 Then
                uaByte = "0" & decimal_binaire.convDecBin(uaInt)
            End If
            If uaInt < 64 Then
                uaByte = "00" & decimal_binaire.convDecBin(uaInt)
            End If
            If uaInt < 32 Then
                uaByte = "000" & decimal_binaire.convDecBin(uaInt)
            End If
            If uaInt < 16 Then
                uaByte = "0000" & decimal_binaire.convDecBin(uaInt)
            End If
            If uaInt < 8 Then
                uaByte = "00000" & decimal_binaire.convDecBin(uaInt)
            End If
            If uaInt < 4 Then
                uaByte = "000000" & decimal_binaire.convDecBin(uaInt)
            End If
            If uaInt < 2 Then
                uaByte = "0000000" & decimal_binaire.convDecBin(uaInt)
            End If
            If uaInt < 1 Then
                uaByte = "0000000" & decimal_binaire.convDecBin(uaInt)
            End If

            If ubInt > 127 Then
                ubByte = decimal_binaire.convDecBin(ubInt)
            End If
            If ubInt < 128 Then
                ubByte = "0" & decimal_binaire.convDecBin(ubInt)
            End If
            If ubInt < 64 Then
                ubByte = "00" & decimal_binaire.convDecBin(ubInt)
            End If
            If ubInt < 32 Then
                ubByte = "000" & decimal_binaire.convDecBin(ubInt)
            End If
            If ubInt < 16 Then
                ubByte = "0000" & decimal_binaire.convDecBin(ubInt)
            End If
            If ubInt < 8 Then
                ubByte = "00000" & decimal_binaire.convDecBin(ubInt)
            End If
            If ubInt < 4 Then
                ubByte = "000000" & decimal_binaire.convDecBin(ubInt)
            End If
            If ubInt < 2 Then
                ubByte = "0000000" & decimal_binaire.convDecBin(ubInt)
            End If
            If ubInt < 1 Then
                ubByte = "0000000" & decimal_binaire.convDecBin(ubInt)
            End If
            If ucInt > 127 Then
                ucByte = decimal_binaire.convDecBin(ucInt)
            End If
            If ucInt < 128 Then
                ucByte = "0" & decimal_binaire.convDecBin(ucInt)
            End If
            If ucInt < 64 Then
                ucByte = "00" & decimal_binaire.convDecBin(ucInt)
            End If
            If ucInt < 32 Then
                ucByte = "000" & decimal_binaire.convDecBin(ucInt)
            End If
            If ucInt < 16 Then
                ucByte = "0000" & decimal_binaire.convDecBin(ucInt)
            End If
            If ucInt < 8 Then
                ucByte = "00000" & decimal_binaire.convDecBin(ucInt)
            End If
            If ucInt < 4 Then
                ucByte = "000000" & decimal_binaire.convDecBin(ucInt)
            End If
            If ucInt < 2 Then
                ucByte = "0000000" & decimal_binaire.convDecBin(ucInt)
            End If
            If ucInt < 1 Then
                ucByte = "0000000" & decimal_binaire.convDecBin(ucInt)
            End If
            If udInt > 127 Then
                udByte = decimal_binaire.convDecBin(udInt)
            End If
            If udInt < 128 Then
                udByte = "0" & decimal_binaire.convDecBin(udInt)
            End If
            If udInt < 64 Then
                udByte = "00" & decimal_binaire.convDecBin(udInt)
            End If
            If udInt < 32 Then
                udByte = "000" & decimal_binaire.convDecBin(udInt)
            End If
            If udInt < 16 Then
                udByte = "0000" & decimal_binaire.convDecBin(udInt)
            End If
            If udInt < 8 Then
                udByte = "00000" & decimal_binaire.convDecBin(udInt)
            End If
            If udInt < 4 Then
                udByte = "000000" & decimal_binaire.convDecBin(udInt)
            End If
            If udInt < 2 Then
                udByte = "0000000" & decimal_binaire.convDecBin(udInt)
            End If
            If udInt < 1 Then
                udByte = "0000000" & decimal_binaire.convDecBin(udInt)
            End If

            ' This is exactly 32 digits, MSB of each byte first; the fixed indexes below depend on
            ' that width.
            MicroBinary = uaByte & ubByte & ucByte & udByte 'Byte auf 4 byte

            For z = 0 To 15
                IeeeBinary = IeeeBinary & MicroBinary.Chars(z) 'Mantisse 16 Bit
            Next
            ' Moves the last bit of the fourth byte back to the top of the third byte.
            IeeeBinary = IeeeBinary & MicroBinary.Chars(31) 'Exponent Bit0
            For z = 17 To 23
                IeeeBinary = IeeeBinary & MicroBinary.Chars(z)
            Next
            ' The top bit of the third byte returns to the top of the fourth byte.
            signBit = MicroBinary.Chars(16) 'Vorzeichen
            IeeeBinary = IeeeBinary & signBit
            ' The first seven bits of the fourth byte fill the rest of it, which reverses the loop
            ' at 25..31 in IeeeToMicrochip.
            For z = 24 To 30
                IeeeBinary = IeeeBinary & MicroBinary.Chars(z)
            Next

            uaByte = ""
            ubByte = ""
            ucByte = ""
            udByte = ""
            For z = 0 To 7
                uaByte = uaByte & IeeeBinary.Chars(0 + z)
                ubByte = ubByte & IeeeBinary.Chars(8 + z)
                ucByte = ucByte & IeeeBinary.Chars(16 + z)
                udByte = udByte & IeeeBinary.Chars(24 + z)
            Next

            uaInt = decimal_binaire.convBinDec(uaByte)
            ubInt = decimal_binaire.convBinDec(ubByte)
            ucInt = decimal_binaire.convBinDec(ucByte)
            udInt = decimal_binaire.convBinDec(udByte)
            ' Each value is built from eight binary digits, so it is at most 255 and fits in a
            ' Byte.
            IeeeByte(0) = uaInt
            IeeeByte(1) = ubInt
            IeeeByte(2) = ucInt
            IeeeByte(3) = udInt
            ' Reads the bytes in machine order. Example: "000000000127" produces 00 00 80 3F,
            ' which on a little-endian machine is 1.0.
            IEEE = BitConverter.ToSingle(IeeeByte, 0)
            Return IEEE
        End Function
    End Class
End Class
