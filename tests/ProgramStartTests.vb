''' <summary>
''' Runs a six-byte frame through Calc_CRC, starting from FF FF, and checks both CRC bytes.
''' </summary>
Public Class ProgramStartTests
    <Fact>
    Public Sub CrcOfAKnownFrame()
        CRCH = &HFF
        CRCL = &HFF
        For Each b As Byte In New Byte() {1, 3, 0, 0, 0, 1}
            Calc_CRC(b)
        Next
        Assert.Equal(CByte(&H84), CRCL)
        Assert.Equal(CByte(&HA), CRCH)
    End Sub
End Class
