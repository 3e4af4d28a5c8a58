' The rules the frames rest on.
Imports AWS_DSP

Public Class RulesTests

    <Fact>
    Public Sub CalcBccIsTheXorOfTheFrameAsTwoHexDigits()
        ' STX R I D : ETX -> 02 xor 52 xor 49 xor 44 xor 3A xor 03 = 64
        Assert.Equal("64", CalcBcc(Chr(2) & "RID:" & Chr(3)))
        Assert.Equal("00", CalcBcc(""))
    End Sub

    <Fact>
    Public Sub GetHexStringIsTheSinglesBitPattern()
        Assert.Equal("3F800000", GetHexString(1.0F))
        Assert.Equal("BF000000", GetHexString(-0.5F))
        Assert.Equal("00000000", GetHexString(0F))
    End Sub

End Class
