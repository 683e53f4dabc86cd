''' <summary>
''' Checks that Info returns the Chinese text when InitValue(1) is "0" and the English text when it
''' is "1", restoring the setting afterwards, and that ReadWords fills StrWord and StrWord560.
''' </summary>
Public Class ParaSetTests
    <Fact>
    Public Sub InfoInBothLanguages()
        Dim Saved As String = InitValue(1)
        Try
            InitValue(1) = "0"
            Assert.Equal("读取配置完成", Info(info_Text.读取配置完成))
            InitValue(1) = "1"
            Assert.Equal("Configuration read complete", Info(info_Text.读取配置完成))
        Finally
            InitValue(1) = Saved
        End Try
    End Sub

    <Fact>
    Public Sub ReadWordsFillsTheFont()
        ReadWords()
        Assert.Contains("传", StrWord)
        Assert.Contains("停", StrWord)
        Assert.False(String.IsNullOrEmpty(StrWord560))
    End Sub
End Class
