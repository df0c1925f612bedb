Imports REGULMASTER.form1

''' <summary>The Microchip float bytes sent to the controller, and the number conversions under them.</summary>
Public Class ConversionTests
    ''' <summary>
    ''' Each case checks four conversions: a single to Microchip bytes, those bytes back to an IEEE
    ''' single, a single to a string of each byte as three decimal digits (0, 64, 28, 137 gives
    ''' 000064028137), and that string back to the single.
    ''' </summary>
    <Theory>
    <InlineData(1.0F, New Byte() {0, 0, 0, 127}, "000000000127")>
    <InlineData(-1.5F, New Byte() {0, 0, 192, 127}, "000000192127")>
    <InlineData(1250.0F, New Byte() {0, 64, 28, 137}, "000064028137")>
    <InlineData(0.0F, New Byte() {0, 0, 0, 0}, "000000000000")>
    Sub Ieee_et_Microchip_dans_les_deux_sens(valeur As Single, octets As Byte(), chaine As String)
        ' Only the first four bytes returned are compared.
        Assert.Equal(octets, IEEE_Microchip.IeeeToMicrochipByte(valeur).Take(4))
        Assert.Equal(valeur, BitConverter.ToSingle(IEEE_Microchip.MicrochipToIeeeByte(octets), 0))
        Assert.Equal(chaine, IEEE_Microchip.IeeeToMicrochip(valeur))
        Assert.Equal(valeur, IEEE_Microchip.MicrochipToIeee(chaine))
    End Sub

    ''' <summary>
    ''' 45 is 101101 in binary and 2D in hexadecimal, and both strings read back to 45.
    ''' </summary>
    <Fact>
    Sub Decimal_binaire_et_hexadecimal()
        Assert.Equal("101101", decimal_binaire.convDecBin(45))
        Assert.Equal(45, decimal_binaire.convBinDec("101101"))
        Assert.Equal("2D", decimal_hexadecimal.convDecHex(45))
        Assert.Equal(45, decimal_hexadecimal.convHexDec("2D"))
    End Sub
End Class
