''' <summary>
''' The calls of Common, HMC6000MainF and Initial_Value that the screens use. Each test gets fresh
''' config arrays, Chinese, version 1, a small font text and zh-CN (so that Asc sees Chinese as on
''' the program's Windows); all is put back after. Table texts are read from ParaSet's lists.
''' </summary>
Public Class CommonTests
    Implements IDisposable

    ''' <summary>
    ''' Field initializers run before the constructor body, so these are the values in place before
    ''' the test changes them; Dispose puts them back.
    ''' </summary>
    Private ReadOnly Lang As String = InitValue(1), Ver As UShort = ContorlSoftVer, Word As String = StrWord
    ''' <summary>
    ''' These keep the original array objects. The constructor's ReDim makes new ones, so the
    ''' originals stay unchanged and are handed back by reference.
    ''' </summary>
    Private ReadOnly Configs As UShort()() = {InitConfig, IndataConfig, ModConfig, BitData}
    ''' <summary>
    ''' These lists are replaced by AlarmName, Fun_Name_init, HGM_Action_Init, Config_To_String and
    ''' String_To_IndataConfig, so they are saved for Dispose.
    ''' </summary>
    Private ReadOnly Lists As String()() = {GetActionName, GetName, ActionType, Config_string_define, Config_string_define_dis,
        Config_string_define_CN, Config_string_define_US, Config_string_define_CN_dis, Config_string_define_US_dis}
    Private ReadOnly Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    Public Sub New()
        ' The config arrays get words 0 to 892, the size InitConfig_Init also gives; BitData gets
        ' 21 words, and each name list gets entries 0 to 12.
        ReDim InitConfig(892) : ReDim IndataConfig(892) : ReDim ModConfig(892) : ReDim BitData(20)
        ReDim Config_string_define(12) : ReDim Config_string_define_dis(12) : ReDim Config_string_define_CN(12)
        ReDim Config_string_define_US(12) : ReDim Config_string_define_CN_dis(12) : ReDim Config_string_define_US_dis(12)
        InitValue(1) = "0"
        ContorlSoftVer = 1
        ' Font positions are indices in StrWord. The 298 fillers push 泵 beyond one byte, so the
        ' name tests below see its two-byte form.
        StrWord = "中文" & New String("一"c, 298) & "泵" ' 中 is font position 0, 文 1 and 泵 300 (&HFB, &H2C)
        ' Under zh-CN, Asc returns code-page values for Chinese characters; Str_sd and the byte
        ' counters depend on this.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("zh-CN")
    End Sub

    ''' <summary>
    ''' xUnit makes a new instance for each test and disposes it afterwards, so each test starts
    ''' from the state the constructor sets.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        InitValue(1) = Lang : ContorlSoftVer = Ver : StrWord = Word
        InitConfig = Configs(0) : IndataConfig = Configs(1) : ModConfig = Configs(2) : BitData = Configs(3)
        GetActionName = Lists(0) : GetName = Lists(1) : ActionType = Lists(2) : Config_string_define = Lists(3)
        Config_string_define_dis = Lists(4) : Config_string_define_CN = Lists(5) : Config_string_define_US = Lists(6)
        Config_string_define_CN_dis = Lists(7) : Config_string_define_US_dis = Lists(8)
        Threading.Thread.CurrentThread.CurrentCulture = Culture
    End Sub

    ''' <summary>
    ''' Two pictures count as the same resource when their pixel at (8, 8) has the same ARGB value.
    ''' </summary>
    Private Shared Function Px(ByVal img As Object) As Integer
        Return CType(img, Bitmap).GetPixel(8, 8).ToArgb()
    End Function

    ''' <summary>
    ''' Copies n words from start, so a slice of a config array can be compared with an array
    ''' literal.
    ''' </summary>
    Private Shared Function Words(ByVal a As UShort(), ByVal start As Integer, ByVal n As Integer) As UShort()
        Dim w(n - 1) As UShort
        Array.Copy(a, start, w, 0, n)
        Return w
    End Function

    ' ---- register numbers ----

    <Fact>
    Public Sub SixteenBitRegistersReadAsTwosComplementAndBack()
        ' 16-bit reinterpretation: 65535 reads as -1 and 32768 as -32768; Cuint16 maps them back.
        Assert.Equal(CShort(-1), Cint16(65535))
        Assert.Equal(Short.MinValue, Cint16(32768))
        Assert.Equal(CShort(32767), Cint16(32767))
        Assert.Equal(CUShort(65535), Cuint16(-1))
        Assert.Equal(CUShort(32768), Cuint16(Short.MinValue))
        Assert.Equal(CUShort(1234), Cuint16(1234))
    End Sub

    <Fact>
    Public Sub ThirtyTwoBitRegistersReadAsTwosComplementAndBack()
        ' The same reinterpretation at 32 bits: &HFFFFFFFF is -1, and &H80000000 is
        ' Integer.MinValue.
        Assert.Equal(-1, Cint32(4294967295UI))
        Assert.Equal(Integer.MinValue, Cint32(2147483648UI))
        Assert.Equal(70000, Cint32(70000UI))
        Assert.Equal(4294967295UI, Cuint32(-1))
        Assert.Equal(2147483648UI, Cuint32(Integer.MinValue))
        Assert.Equal(70000UI, Cuint32(70000))
    End Sub

    <Fact>
    Public Sub BitSetSetsOrClearsOneBitCountingItsLowFourBits()
        ' Arguments are set-or-clear, the word, and the bit. Setting bit 3 of 0 gives &H8;
        ' clearing it in &HFFFF gives &HFFF7.
        Assert.Equal(CUShort(&H8), BitSet(True, 0, 3))
        Assert.Equal(CUShort(&HFFF7), BitSet(False, &HFFFF, 3))
        Assert.Equal(CUShort(&H8001), BitSet(True, &H8001, 15))
        Assert.Equal(CUShort(&H1), BitSet(False, &H8001, 15))
        ' Bit 19 (&H13) acts as bit 3, because only the low four bits of the bit number count.
        Assert.Equal(CUShort(&H8), BitSet(True, 0, 19))
    End Sub

    <Fact>
    Public Sub ValueSetReplacesTheFourBitFieldAtBitC()
        ' ValueSet(word, value, bit) replaces the four bits starting at that bit: 5 at bit 4 turns
        ' &H1234 into &H1254.
        Assert.Equal(CUShort(&H1254), ValueSet(&H1234, 5, 4))
        Assert.Equal(CUShort(&H1934), ValueSet(&H1234, 9, 8))
        Assert.Equal(CUShort(&H1230), ValueSet(&H1234, 0, 0))
        ' Only the low nibble of the value is used: &H1F at bit 4 writes F, giving &H13F4.
        Assert.Equal(CUShort(&H13F4), ValueSet(&H1234, &H1F, 4))
    End Sub

    <Fact>
    Public Sub BitStateReadsBitDataWithTheBytesOfEachWordSwapped()
        ' BitData(0) = &H800 has bit 11 set. BitState sees the bytes swapped, so that bit answers
        ' at index 3. BitData(1) = &H8 answers at 16 + 11 = 27.
        BitData(0) = &H800
        BitData(1) = &H8
        Assert.True(BitState(3))
        Assert.False(BitState(11))
        Assert.True(BitState(27))
        Assert.False(BitState(19))
    End Sub

    <Fact>
    Public Sub BitDataNAndBitByteNReadBitD1OfD()
        ' Both read bit b of d. &H8001 has bits 0 and 15 set, and bit 16 reads as bit 0.
        For Each f In New Func(Of UShort, UShort, Boolean)() {AddressOf BitDataN, AddressOf BitByteN}
            Assert.True(f(&H8001, 0))
            Assert.True(f(&H8001, 15))
            Assert.False(f(&H8001, 1))
            Assert.True(f(&H8001, 16))
        Next
    End Sub

    ' ---- Modbus framing (the CRC of 01 03 00 00 00 01 is checked in ProgramStartTests) ----

    <Fact>
    Public Sub ShiftRShiftsHighAndLowByteAsOneWord()
        ' h and l shift as one word: &H0102 becomes &H0081, and &HA001 becomes &H5000, with a bit
        ' moving from h into l.
        Dim h As Byte = &H1, l As Byte = &H2
        ShiftR(h, l)
        Assert.Equal(New Byte() {0, &H81}, New Byte() {h, l})
        h = &HA0 : l = &H1
        ShiftR(h, l)
        Assert.Equal(New Byte() {&H50, 0}, New Byte() {h, l})
    End Sub

    <Fact>
    Public Sub ByteArray2HexStringWritesEachByteAsTwoHexDigits()
        ' Each byte is written as a space followed by two uppercase hex digits; an empty array and
        ' Nothing both give "".
        Assert.Equal(" 01 AB 00", ByteArray2HexString(New Byte() {1, &HAB, 0}))
        Assert.Equal("", ByteArray2HexString(New Byte() {}))
        Assert.Equal("", ByteArray2HexString(Nothing))
    End Sub

    ' ---- name text ----

    <Fact>
    Public Sub String2ConfigStoresUtf8WordsCutBelowTwentyBytes()
        ' Outer spaces are trimmed, and the text is stored low byte first: "AB" gives &H4241. The
        ' last argument 0 selects InitConfig; without it the text goes to IndataConfig.
        string2Config(10, " AB ", 0)
        Assert.Equal(CUShort(&H4241), InitConfig(10))
        Assert.Equal(CUShort(0), InitConfig(11))
        ' Seven 泵 take 21 UTF-8 bytes, over the 19 allowed, so six (18 bytes) are kept and word 29
        ' stays zero.
        string2Config(20, "泵泵泵泵泵泵泵")
        Assert.Equal("泵泵泵泵泵泵", stringFromConfig(20))
        Assert.Equal(CUShort(0), IndataConfig(29))
        string2Config(40, New String("x"c, 25))
        Assert.Equal(New String("x"c, 19), stringFromConfig(40))
        ' Nothing writes nothing; the 19 x stored before remain.
        string2Config(40, Nothing)
        Assert.Equal(New String("x"c, 19), stringFromConfig(40))
    End Sub

    <Fact>
    Public Sub StringFromConfigReadsTheChosenArrayUpToTheFirstZeroByte()
        ' The third argument picks InitConfig (0), IndataConfig (1) or ModConfig (2), and 3 gives
        ' "". Reading stops at the first zero byte, so &H4241, &H43 reads as "ABC".
        InitConfig(0) = &H4241 : InitConfig(1) = &H43 : InitConfig(2) = &H4444
        IndataConfig(0) = &H2058 : IndataConfig(1) = &H20
        ModConfig(0) = &H5A5A
        Assert.Equal("ABC", stringFromConfig(0, 10, 0))
        ' &H2058 and &H20 read as "X" followed by spaces, and the result is "X": trailing spaces
        ' are trimmed.
        Assert.Equal("X", stringFromConfig(0, 10, 1))
        Assert.Equal("ZZ", stringFromConfig(0, 10, 2))
        ' A count of one word reads only "AB".
        Assert.Equal("AB", stringFromConfig(0, 1, 0))
        Assert.Equal("", stringFromConfig(0, 10, 3))
    End Sub

    <Fact>
    Public Sub SetStrNamePacksAsciiAndFontPositionsIntoTenWords()
        ' Names are trimmed, then padded with &H20 spaces to fill the ten words.
        Set_Str_Name(0, " AB ", 0)
        Assert.Equal(New UShort() {&H4241, &H2020, &H2020}, Words(InitConfig, 0, 3))
        Set_Str_Name(10, "A泵", 1)
        ' Font characters take two bytes: 泵 is written as &HFB then &H2C, after the low byte A
        ' (&H41). Get_Str_Name turns them back into text.
        Assert.Equal(New UShort() {&HFB41, &H202C, &H2020}, Words(ModConfig, 10, 3))
        Assert.Equal("A泵", Get_Str_Name(10, 1))
        Set_Str_Name(20, "文B", 2)
        ' 文 is stored as &HFA followed by &H01, filling the whole first word.
        Assert.Equal(New UShort() {&H1FA, &H2042}, Words(IndataConfig, 20, 2))
        Assert.Equal("文B", Get_Str_Name(20, 2))
        ' 国 is not in StrWord, so it is written as a space.
        Set_Str_Name(30, "A国B", 2)
        Assert.Equal("A B", Get_Str_Name(30, 2))
        ' Nineteen x fill 19 bytes. 泵 needs two and would make 21, so it is left out, and word 49
        ' holds the last x and a space.
        Set_Str_Name(40, New String("x"c, 19) & "泵", 0)
        Assert.Equal(CUShort(&H2078), InitConfig(49))
        ' An empty name clears all ten words to zero rather than filling them with spaces.
        Set_Str_Name(0, "", 0)
        Assert.Equal(New UShort(9) {}, Words(InitConfig, 0, 10))
    End Sub

    <Fact>
    Public Sub StrSdKeepsAsciiAndFontCharactersAndNamesTheOthersOnce()
        Dim kept As String = Nothing, quiet As String = Nothing, seen As List(Of String) = Nothing
        ' Each dropped character is named once, between < and >, ahead of the info text.
        Dim expected As String = " <国" & ChrW(128) & ">" & Info(info_Text.字符不存在_请选用其它字符)
        Ui.Run(Sub()
                   Dim c = Threading.Thread.CurrentThread.CurrentCulture
                   Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("zh-CN")
                   Try
                       seen = Ui.WithDialogs(Sub()
                                                 ' 国 and ChrW(128) are dropped. ASCII characters,
                                                 ' including ~, and StrWord characters such as 泵 and
                                                 ' 中 are kept.
                                                 kept = Str_sd("A泵国b" & ChrW(128) & "中~", True)
                                                 quiet = Str_sd("国x", False)
                                             End Sub)
                   Finally
                       Threading.Thread.CurrentThread.CurrentCulture = c
                   End Try
               End Sub)
        ' Only the first call, with True, showed a dialog; the call with False dropped 国 without
        ' one.
        Assert.Equal("A泵b中~", kept)
        Assert.Equal("x", quiet)
        Assert.Single(seen)
        Assert.Contains(expected, seen(0))
    End Sub

    <Fact>
    Public Sub ChkTxtMaxByteUtf8CutsTextToMaxByteLessOneUtf8Bytes()
        ' The limit is max minus one UTF-8 bytes. With 20: 25 x give 19; "A" and seven 泵 give A
        ' plus six 泵 (19 bytes). With 10: four 泵 give three (9 bytes).
        For Each c In {Tuple.Create(New String("x"c, 25), 20, New String("x"c, 19)), Tuple.Create("泵泵泵泵泵泵泵", 20, "泵泵泵泵泵泵"),
                       Tuple.Create("A泵泵泵泵泵泵泵", 20, "A泵泵泵泵泵泵"), Tuple.Create("abc", 20, "abc"), Tuple.Create("泵泵泵泵", 10, "泵泵泵")}
            Dim t As New TextBox With {.Text = c.Item1}
            If c.Item2 = 20 Then ChkTxtMaxByte_UTF8(t) Else ChkTxtMaxByte_UTF8(t, c.Item2)
            Assert.Equal(c.Item3, t.Text)
            ' After a cut the caret is at the end of the text; text left unchanged keeps it at 0.
            Assert.Equal(If(c.Item3 = c.Item1, 0, c.Item3.Length), t.SelectionStart)
        Next
    End Sub

    <Fact>
    Public Sub ChkTxtMaxByteCutsTextCountingWideCharactersAsTwo()
        ' Here the full max counts, and characters from code 256 count two. With 20: 12 泵 give 10,
        ' and A with 11 泵 gives A plus 9 (19), since a tenth would make 21. With 6: three 泵.
        For Each c In {Tuple.Create(New String("x"c, 25), 20, New String("x"c, 20)), Tuple.Create(New String("泵"c, 12), 20, New String("泵"c, 10)),
                       Tuple.Create("A" & New String("泵"c, 11), 20, "A" & New String("泵"c, 9)), Tuple.Create("abc", 20, "abc"), Tuple.Create("泵泵泵泵", 6, "泵泵泵")}
            Dim t As New TextBox With {.Text = c.Item1}
            If c.Item2 = 20 Then ChkTxtMaxByte(t) Else ChkTxtMaxByte(t, c.Item2)
            Assert.Equal(c.Item3, t.Text)
            Assert.Equal(If(c.Item3 = c.Item1, 0, c.Item3.Length), t.SelectionStart)
        Next
    End Sub

    <Fact>
    Public Sub GetStrByteNumsCountsCodesFrom256AsTwo()
        ' "AB泵" counts 1 + 1 + 2 = 4. Characters up to 255, such as é, count one.
        Assert.Equal(4, GetStrByteNums("AB泵"))
        Assert.Equal(2, GetStrByteNums("é" & ChrW(255)))
        Assert.Equal(3, GetStrByteNums(ChrW(256) & "B"))
        Assert.Equal(0, GetStrByteNums(""))
    End Sub

    ' ---- display text ----

    <Fact>
    Public Sub SensorTextOfTypesOneToThreeShowsUnitsAndMarks()
        ' Type 2 is a signed temperature: &HFFF6 is -10°C, and -10 × 9 / 5 + 32 gives 14°F. &H7FFF
        ' shows ++++ and &H7FFE shows ####.
        Assert.Equal("-10°C,14°F", Get_Sensor_DisData(2, &HFFF6))
        Assert.Equal("25°C,77°F", Get_Sensor_DisData(2, 25))
        Assert.Equal("++++°C,++++°F", Get_Sensor_DisData(2, &H7FFF))
        Assert.Equal("####°C,####°F", Get_Sensor_DisData(2, &H7FFE))
        ' Type 1 is pressure: 250 kPa is 2.50 bar (÷100) and 36.25 psi (× 0.145). Type 3 is a
        ' percentage; type 4 gives "".
        Assert.Equal("250kPa,2.50bar,36.25psi", Get_Sensor_DisData(1, 250))
        Assert.Equal("++++kPa,++++bar,++++psi", Get_Sensor_DisData(1, &H7FFF))
        Assert.Equal("####kPa,####bar,####psi", Get_Sensor_DisData(1, &H7FFE))
        Assert.Equal("45%", Get_Sensor_DisData(3, 45))
        Assert.Equal("++++%", Get_Sensor_DisData(3, &H7FFF))
        Assert.Equal("####%", Get_Sensor_DisData(3, &H7FFE))
        Assert.Equal("", Get_Sensor_DisData(4, 45))
    End Sub

    <Fact>
    Public Sub SensorTextOfTypesFiveToEightShowsDecimalsAndMarks()
        ' Types 5, 6 and 7 show zero, one and two decimals; type 8 shows 5 as 0.05.
        Assert.Equal("1234", Get_Sensor_DisData(5, 1234))
        Assert.Equal("123.4", Get_Sensor_DisData(6, 1234))
        Assert.Equal("12.34", Get_Sensor_DisData(7, 1234))
        Assert.Equal("0.05", Get_Sensor_DisData(8, 5))
        For Each t As UShort In {5, 6, 7, 8}
            ' Types 5 to 8 mark &H7FFF and &HFFFF with spaced signs, unlike the types above; type
            ' 9 gives "".
            Assert.Equal("+ + +", Get_Sensor_DisData(t, &H7FFF))
            Assert.Equal("x x x", Get_Sensor_DisData(t, &HFFFF))
        Next
        Assert.Equal("", Get_Sensor_DisData(9, 1234))
    End Sub

    <Fact>
    Public Sub DataDisWritesTheValueWithItsDecimalsAndUnit()
        Dim l As New Label
        ' The byte sets the decimals: 1234 with 2 gives 12.34V, and 5 with 7 gives 0.05V. The ++++
        ' and #### markers keep the unit.
        For Each c In {Tuple.Create(1234US, 0, "1234V"), Tuple.Create(1234US, 1, "123.4V"), Tuple.Create(1234US, 2, "12.34V"),
                       Tuple.Create(5US, 7, "0.05V"), Tuple.Create(&H7FFFUS, 1, "++++V"), Tuple.Create(&H7FFEUS, 2, "####V")}
            Data_dis(l, c.Item1, "V", CByte(c.Item2))
            Assert.Equal(c.Item3, l.Text)
        Next
    End Sub

    <Fact>
    Public Sub GetMonitorValueShowsASignedReading()
        ' The reading is signed: 65526 is -10, which with two decimals gives -0.10. A divisor of
        ' 10 turns 1239 into 123, and 4 shows the raw value.
        Assert.Equal("123.4", GetMonitorValue(1234, 1))
        Assert.Equal("-0.10", GetMonitorValue(65526, 2))
        Assert.Equal("1.234", GetMonitorValue(1234, 3))
        Assert.Equal("123", GetMonitorValue(1239, 10))
        Assert.Equal("-1", GetMonitorValue(65535))
        Assert.Equal("1234", GetMonitorValue(1234, 4))
        Assert.Equal("++++", GetMonitorValue(&H7FFF, 1))
        Assert.Equal("####", GetMonitorValue(&H7FFE))
        ' With True the markers are off, so &H7FFE with one decimal shows 3276.6.
        Assert.Equal("32767", GetMonitorValue(&H7FFF, -1, True))
        Assert.Equal("3276.6", GetMonitorValue(&H7FFE, 1, True))
    End Sub

    <Fact>
    Public Sub GetMonitorValueUShowsAnUnsignedReading()
        ' Unsigned: 65535 with one decimal gives 6553.5. Unlike the signed form, 10 leaves 1234 as
        ' it is.
        Assert.Equal("6553.5", GetMonitorValueU(65535, 1))
        Assert.Equal("12.34", GetMonitorValueU(1234, 2))
        Assert.Equal("1.234", GetMonitorValueU(1234, 3))
        Assert.Equal("1234", GetMonitorValueU(1234, 10))
        Assert.Equal("65535", GetMonitorValueU(65535))
        Assert.Equal("++++", GetMonitorValueU(&H7FFF, 2))
        Assert.Equal("####", GetMonitorValueU(&H7FFE))
        Assert.Equal("32766", GetMonitorValueU(&H7FFE, -1, True))
    End Sub

    <Fact>
    Public Sub DisTimeLeavesOutZeroPartsBelowOneDay()
        ' Parts that are zero are left out below one day, but a trailing space remains, as in
        ' "2min ". From one day, every part shows: 86400 gives "1d 0h 0min 0s".
        Assert.Equal("59s", DisTime(59))
        Assert.Equal("2min ", DisTime(120))
        Assert.Equal("2min 5s", DisTime(125))
        Assert.Equal("1h ", DisTime(3600))
        Assert.Equal("1h 5s", DisTime(3605))
        Assert.Equal("1h 2min ", DisTime(3720))
        Assert.Equal("1h 2min 5s", DisTime(3725))
        Assert.Equal("1d 1h 1min 1s", DisTime(90061))
        Assert.Equal("1d 0h 0min 0s", DisTime(86400))
        ' The second argument scales the count: 36 × 0.1 gives 3.6s, and 36 × 2 = 72 gives "1min
        ' 12s".
        Assert.Equal("3.6s", DisTime(36, 0.1D))
        Assert.Equal("1min 12s", DisTime(36, 2D))
    End Sub

    <Fact>
    Public Sub GetInputStringShowsTheCustomNameOnlyForSettingOne()
        ' Names for slot n start at word 503 + 15n (Chinese) and 698 + 15n (English).
        ' Get_Input_String reads the setting from ModConfig, so IndataConfig is copied into it
        ' first.
        string2Config(503 + 2 * 15, "泵") : string2Config(698 + 2 * 15, "Pump")
        Array.Copy(IndataConfig, ModConfig, 893)
        ModConfig(306) = 1 : ModConfig(312) = 3 : ModConfig(318) = 65535
        ' Setting 1 shows the name stored for slot 2. With False, or for slot 4, which has no name
        ' stored, the table text shows instead.
        Assert.Equal("泵", Get_Input_String(306, 2))
        Assert.Equal(Input_C(1), Get_Input_String(306, 2, False))
        Assert.Equal(Input_C(1), Get_Input_String(306, 4))
        Assert.Equal(Input_C(3), Get_Input_String(312, 2))
        ' A setting outside the table gives "Error：" and the word index.
        Assert.Equal("Error：318", Get_Input_String(318, 2))
        InitValue(1) = "1"
        Assert.Equal("Pump", Get_Input_String(306, 2))
        Assert.Equal(Input_E(3), Get_Input_String(312, 2))
    End Sub

    <Fact>
    Public Sub GetOutputStringShowsTheTableEntryOfTheSetting()
        ' ModConfig(366) = 2 selects entry 2 of the output table in the current language; 65535
        ' gives the error text.
        ModConfig(366) = 2 : ModConfig(372) = 65535
        Assert.Equal(Output_C(2), Get_Output_String(366, 0))
        Assert.Equal("Error：372", Get_Output_String(372, 0))
        InitValue(1) = "1"
        Assert.Equal(Output_E(2), Get_Output_String(366, 0))
    End Sub

    <Fact>
    Public Sub GetSensorStringShowsTheCustomNameOrSensorN()
        string2Config(503 + 6 * 15, "水温") : string2Config(698 + 6 * 15, "Water")
        Array.Copy(IndataConfig, ModConfig, 893)
        ' A name stored at slot 6 is shown for sensor 1. With False, or with no name stored, the
        ' text is the word for sensor and the number given first.
        Assert.Equal("水温", Get_Sensor_String(1, 6))
        Assert.Equal("传感器1", Get_Sensor_String(1, 6, False))
        Assert.Equal("传感器2", Get_Sensor_String(2, 7))
        InitValue(1) = "1"
        Assert.Equal("Water", Get_Sensor_String(1, 6))
        Assert.Equal("Sensor 2", Get_Sensor_String(2, 7))
    End Sub

    <Fact>
    Public Sub OutItemStrCutsTheFourCharacterPrefix()
        ' OutItemStr drops the "nnn:" prefix, so 7 gives the text after "007:".
        Assert.Equal(Output_C(7).Substring(4), OutItemStr(7))
        Assert.Equal(Output_C(1).Substring(4), OutItemStr(1))
        InitValue(1) = "1"
        Assert.Equal(Output_E(7).Substring(4), OutItemStr(7))
    End Sub

    <Fact>
    Public Sub DInItemStrCutsTheThreeCharacterPrefixAndFallsBackToEntryZero()
        ' An index outside the input table falls back to entry 0.
        Assert.Equal(Input_C(5).Substring(3), DInItemStr(5))
        Assert.Equal(Input_C(0).Substring(3), DInItemStr(65535))
        InitValue(1) = "1"
        Assert.Equal(Input_E(5).Substring(3), DInItemStr(5))
        Assert.Equal(Input_E(0).Substring(3), DInItemStr(65535))
    End Sub

    <Fact>
    Public Sub AddComboItemReplacesTheItemsWithTheLanguagesList()
        Dim cb As New ComboBox
        cb.Items.Add("old")
        ' Old items are cleared. The list added is the one for the current language, and the two
        ' lists may differ in length.
        AddComboItem(cb, {"甲", "乙"}, {"A", "B"})
        Assert.Equal(New Object() {"甲", "乙"}, Items(cb))
        InitValue(1) = "1"
        AddComboItem(cb, {"甲", "乙"}, {"A", "B", "C"})
        Assert.Equal(New Object() {"A", "B", "C"}, Items(cb))
    End Sub

    Private Shared Function Items(ByVal cb As ComboBox) As Object()
        Dim a(cb.Items.Count - 1) As Object
        cb.Items.CopyTo(a, 0)
        Return a
    End Function

    ' ---- pictures ----

    <Fact>
    Public Sub LedDisplayShowsRedForItsBitState()
        Dim p As New PictureBox
        ' &H800 makes BitState(3) true, so 3 shows the lit red picture and 11 the unlit one.
        BitData(0) = &H800
        LedDisplay(p, 3)
        Assert.Equal(Px(Global.LORLEVO.My.Resources.Red_Light), Px(p.Image))
        LedDisplay(p, 11)
        Assert.Equal(Px(Global.LORLEVO.My.Resources.Red_Ulight), Px(p.Image))
    End Sub

    <Fact>
    Public Sub LedDisplayN3cShowsGreenYellowOrRed()
        Dim r = Global.LORLEVO.My.Resources.ResourceManager, p As New PictureBox
        ' &H4 has bit 2 set (lit) and bit 3 clear (unlit). Colour 1 is green, 2 yellow, and 3 red;
        ' 0 also gives red.
        For Each c In {Tuple.Create(1US, "Green"), Tuple.Create(2US, "Yellow"), Tuple.Create(3US, "Red"), Tuple.Create(0US, "Red")}
            LedDisplayN_3c(p, &H4, 2, c.Item1)
            Assert.Equal(Px(r.GetObject(c.Item2 & "_Light")), Px(p.Image))
            LedDisplayN_3c(p, &H4, 3, c.Item1)
            Assert.Equal(Px(r.GetObject(c.Item2 & "_Ulight")), Px(p.Image))
        Next
    End Sub

    <Fact>
    Public Sub LedDisplayNRedYellowGreenShowTheirColourLitOrUnlit()
        Dim r = Global.LORLEVO.My.Resources.ResourceManager, p As New PictureBox
        For Each c In {Tuple.Create(New LedSub(AddressOf LedDisplayN_Red), "Red"),
                       Tuple.Create(New LedSub(AddressOf LedDisplayN_Yellow), "Yellow"),
                       Tuple.Create(New LedSub(AddressOf LedDisplayN_Green), "Green")}
            ' Bit 15 of &H8000 is set and gives the lit picture; bit 14 gives the unlit one.
            c.Item1.Invoke(p, &H8000, 15)
            Assert.Equal(Px(r.GetObject(c.Item2 & "_Light")), Px(p.Image))
            c.Item1.Invoke(p, &H8000, 14)
            Assert.Equal(Px(r.GetObject(c.Item2 & "_Ulight")), Px(p.Image))
        Next
    End Sub
    ''' <summary>
    ''' ByRef matches the LED routines' PictureBox parameter, so AddressOf can bind to them.
    ''' </summary>
    Private Delegate Sub LedSub(ByRef p As PictureBox, ByVal d As UShort, ByVal b As UShort)

    <Fact>
    Public Sub LedDisplayNGreenLShowsTheLedOnButtonsAndPictures()
        Dim b As New Button, p As New PictureBox
        ' Buttons get the picture as BackgroundImage and picture boxes as Image. Bit 0 of 1 is
        ' lit; bit 1 of 1 and bit 0 of 2 are unlit.
        LedDisplayN_Green_L(b, 1, 0)
        LedDisplayN_Green_L(p, 1, 0)
        Assert.Equal(Px(Global.LORLEVO.My.Resources.LED_Light_G), Px(b.BackgroundImage))
        Assert.Equal(Px(Global.LORLEVO.My.Resources.LED_Light_G), Px(p.Image))
        LedDisplayN_Green_L(b, 1, 1)
        LedDisplayN_Green_L(p, 2, 0)
        Assert.Equal(Px(Global.LORLEVO.My.Resources.LED_Ulight_G), Px(b.BackgroundImage))
        Assert.Equal(Px(Global.LORLEVO.My.Resources.LED_Ulight_G), Px(p.Image))
    End Sub

    <Fact>
    Public Sub DigitalDisplayNShowsTheSwitchClosedOrOpen()
        Dim p As New PictureBox
        ' Bit 5 of &H20 is set, so the closed switch shows; bit 4 gives the open one.
        DigitalDisplayN(p, &H20, 5)
        Assert.Equal(Px(Global.LORLEVO.My.Resources.开关_合), Px(p.Image))
        DigitalDisplayN(p, &H20, 4)
        Assert.Equal(Px(Global.LORLEVO.My.Resources.开关_断), Px(p.Image))
    End Sub

    ' ---- alarm and event names ----

    <Fact>
    Public Sub AlarmNameBuildsChineseNamesFromTheUserLabels()
        ' The names come from labels: input 1 at word 503, a sensor at 593, and input 8 at 668.
        ' The Chinese table has 336 entries, 0 to 335.
        string2Config(503, "泵") : string2Config(593, "水温") : string2Config(668, "风机")
        AlarmName()
        Assert.Equal(335, UBound(GetActionName))
        Assert.Equal("紧急停机", GetActionName(16))
        ' A label gets 停机, 警告 or 指示 added. Input 2 has no label and falls back to 输入口2.
        Assert.Equal({"泵停机", "输入口2停机", "泵警告", "泵指示"}, {GetActionName(48), GetActionName(49), GetActionName(102), GetActionName(128)})
        ' Sensor names add 高停机, 低停机, 开路 and 高. Sensor 2 has no label and falls back to 传感器2.
        Assert.Equal({"水温高停机", "水温低停机", "水温开路", "水温高", "传感器2高"}, {GetActionName(32), GetActionName(33), GetActionName(80), GetActionName(81), GetActionName(85)})
        Assert.Equal({"风机停机", "风机指示", "风机警告", "输入口7警告"}, {GetActionName(45), GetActionName(135), GetActionName(209), GetActionName(208)})
        Assert.Equal({"安保紧急停机", "VCM100-LORLEVO通信失败", "水温高警告", "保留"}, {GetActionName(56), GetActionName(74), GetActionName(96), GetActionName(241)})
        ' Some entries are enum member names, and entry 160 is left Nothing.
        Assert.Equal({System.Enum.GetName(GetType(JianKong3), 6), System.Enum.GetName(GetType(JianKong6), 3), System.Enum.GetName(GetType(JianKong9), 0)},
                     {GetActionName(54), GetActionName(99), GetActionName(144)})
        Assert.Null(GetActionName(160))
    End Sub

    <Fact>
    Public Sub AlarmNameBuildsEnglishNamesFromTheUserLabels()
        InitValue(1) = "1"
        string2Config(698, "Pump") : string2Config(788, "Water") : string2Config(863, "Fan")
        AlarmName()
        Assert.Equal("Emergency Stop", GetActionName(16))
        ' In English the input label appears alone, without the words added in Chinese; sensors
        ' get High, Low and Open.
        Assert.Equal({"Pump", "Input 2", "Pump", "Pump"}, {GetActionName(48), GetActionName(49), GetActionName(102), GetActionName(128)})
        Assert.Equal({"Water High", "Water Low", "Water Open", "Water High", "Sensor 2 High"}, {GetActionName(32), GetActionName(33), GetActionName(80), GetActionName(81), GetActionName(85)})
        Assert.Equal({"Fan", "Fan", "Fan", "Input 7"}, {GetActionName(45), GetActionName(135), GetActionName(209), GetActionName(208)})
        Assert.Equal({"Over Speed Warn", "Over Volt Trip", "Reverse Power Warn"}, {GetActionName(64), GetActionName(304), GetActionName(331)})
        Assert.All({GetActionName(99), GetActionName(112), GetActionName(160), GetActionName(256)}, Sub(n) Assert.Null(n))
        ' A language other than 0 or 1 leaves every entry Nothing.
        InitValue(1) = "2"
        AlarmName()
        Assert.All(GetActionName, Sub(n) Assert.Null(n))
    End Sub

    <Fact>
    Public Sub AlarmLogNamePicksTheActionTripOrWarnName()
        ' Each name is its own index, so the checks show which entry each type and code reach.
        ReDim GetActionName(335)
        For i = 0 To 335
            GetActionName(i) = "A" & i
        Next
        ' Type 1 code c gives entry 16 + c. Type 4 codes 0 to 63 give 64 + c, and codes 64 to 95
        ' give 144 + c, so 64 reaches entry 208.
        Assert.Equal({"A16", "A21", "A67", "A127", "A208", "A239"},
                     {AlarmLogName(1, 0), AlarmLogName(1, 5), AlarmLogName(4, 3), AlarmLogName(4, 63), AlarmLogName(4, 64), AlarmLogName(4, 95)})
        ' Type 4 codes 96 to 111 index Trip1, and codes from 112 index Warn1.
        Assert.Equal({Trip1_C(0), Trip1_C(4), Warn1_C(0), Warn1_C(3)}, {AlarmLogName(4, 96), AlarmLogName(4, 100), AlarmLogName(4, 112), AlarmLogName(4, 115)})
        Assert.Equal(" ", AlarmLogName(2, 3))
        ' With 16 Warn1 entries, code 128 is past the end and gives " ", as type 2 does.
        If Warn1_C.Length < 144 Then Assert.Equal(" ", AlarmLogName(4, CByte(112 + Warn1_C.Length)))
        InitValue(1) = "1"
        Assert.Equal({Trip1_E(4), Warn1_E(3)}, {AlarmLogName(4, 100), AlarmLogName(4, 115)})
    End Sub

    <Fact>
    Public Sub CommonEventLogNameNamesTypeZeroCodes()
        ' Type 0 code 12 is past the names and gives "". Other types give " ", and language 2
        ' gives "".
        Assert.Equal({"半自动开机", "发电合闸", "非重要负载3脱扣", "", " "},
                     {Common.EventLogName(0, 0), Common.EventLogName(0, 4), Common.EventLogName(0, 11), Common.EventLogName(0, 12), Common.EventLogName(1, 0)})
        InitValue(1) = "1"
        Assert.Equal({"Semi Auto Start", "Gen Closed", "Not Important 3 Trip", ""},
                     {Common.EventLogName(0, 0), Common.EventLogName(0, 4), Common.EventLogName(0, 11), Common.EventLogName(0, 12)})
        InitValue(1) = "2"
        Assert.Equal("", Common.EventLogName(0, 0))
    End Sub

    <Fact>
    Public Sub MainEventLogNameNamesTypeTwoCodes()
        ' Type 2 code 9 gives "***" in both languages.
        Assert.Equal({"机旁起动", "遥控停机", "强制起动", "***", " "},
                     {HMC6000MainF.EventLogName(2, 0), HMC6000MainF.EventLogName(2, 3), HMC6000MainF.EventLogName(2, 8), HMC6000MainF.EventLogName(2, 9), HMC6000MainF.EventLogName(1, 0)})
        InitValue(1) = "1"
        Assert.Equal({"Local Start", "Remote Stop", "Force Start", "***"},
                     {HMC6000MainF.EventLogName(2, 0), HMC6000MainF.EventLogName(2, 3), HMC6000MainF.EventLogName(2, 8), HMC6000MainF.EventLogName(2, 9)})
        InitValue(1) = "2"
        Assert.Equal("", HMC6000MainF.EventLogName(2, 0))
    End Sub

    <Fact>
    Public Sub AlarmLogDataSwapsTheBytesOrShowsDashes()
        ' For these codes the data shows "---". For the others the bytes are swapped: &H3412 reads
        ' as &H1234, which is 4660.
        For Each code As UShort In {28, 29, 32, 37, 41, 44, &H129}
            Assert.Equal("---", AlarmLogData(code, &H3412))
        Next
        For Each code As UShort In {27, 30, 31, 38, 40, 45}
            Assert.Equal("4660", AlarmLogData(code, &H3412))
        Next
        Assert.Equal("1", AlarmLogData(1, &H100))
    End Sub

    <Fact>
    Public Sub FunNameInitLabelsTheConfigIndices()
        ' Entries 0 to 528 are filled, with 371 a space and some entries, such as 20 and 528, left
        ' Nothing.
        Fun_Name_init()
        Assert.Equal(528, UBound(GetName))
        Assert.Equal({"开机延时(s)", "超速停机阈值百分比(%)", "可编程传感器3类型", "可编程传感器7第8个点Y值", "开关量输入口2设置", "开关量输出口12输出时间(s)", " ", "口令设置", "保留23"},
                     {GetName(0), GetName(28), GetName(131), GetName(305), GetName(312), GetName(436), GetName(371), GetName(440), GetName(477)})
        Assert.Equal({"HMC6000输入口1字符串CN", "HMC6000传感器6字符串CN", "HMC6000输入口1字符串EN"}, {GetName(503), GetName(514), GetName(516)})
        Assert.All({GetName(20), GetName(441), GetName(515), GetName(528)}, Sub(n) Assert.Null(n))
        InitValue(1) = "1"
        Fun_Name_init()
        ' In English, entry 454 stays Nothing.
        Assert.Equal({"Start Delay(s)", "Config sensor 3 type", "Input 2 Settings", "Password", "HMC4100 Sensor 6 Label EN", Nothing},
                     {GetName(0), GetName(131), GetName(312), GetName(440), GetName(527), GetName(454)})
    End Sub

    <Fact>
    Public Sub HgmActionInitGivesEachAlarmBlockItsType()
        ' Entries 16 to 63 get type 0, 128 to 143 type 2, and 64 to 127, 208 to 255 and 304 to 335
        ' type 1; the gaps stay Nothing.
        HGM_Action_Init()
        Assert.Equal(335, UBound(ActionType))
        Assert.Equal({"0", "0", "1", "1", "2", "2", "1", "1", "1", "1"},
                     {ActionType(16), ActionType(63), ActionType(64), ActionType(127), ActionType(128), ActionType(143), ActionType(208), ActionType(255), ActionType(304), ActionType(335)})
        Assert.All({ActionType(15), ActionType(144), ActionType(256)}, Sub(n) Assert.Null(n))
    End Sub

    <Fact>
    Public Sub InitConfigInitFillsTheDefaultsAndLabels()
        InitConfig_Init()
        Assert.Equal(892, UBound(InitConfig))
        ' The values are version 1 defaults, with input 1, the safety oil pressure, input 8 and
        ' their English labels at their name slots.
        Assert.Equal({1US, 115US, 110US, 108US, 1US, 1000US, 0US, 1000US, 20US, 11US, 23US, 11US, 7US, 8US, 318US, 30US},
                     {InitConfig(0), InitConfig(28), InitConfig(31), InitConfig(32), InitConfig(131), InitConfig(134), InitConfig(166),
                      InitConfig(169), InitConfig(310), InitConfig(312), InitConfig(354), InitConfig(360), InitConfig(366), InitConfig(372), InitConfig(440), InitConfig(467)})
        Assert.Equal({"可编程输入口1", "安保油压", "可编程输入口8", "AUX. INPUT1", "Oil Press."},
                     {stringFromConfig(503, 10, 0), stringFromConfig(623, 10, 0), stringFromConfig(668, 10, 0), stringFromConfig(698, 10, 0), stringFromConfig(818, 10, 0)})
        ' With version 0 only the current language's labels are written: English leaves 503 empty,
        ' and Chinese then leaves 788 empty.
        ContorlSoftVer = 0
        InitValue(1) = "1"
        InitConfig_Init()
        Assert.Equal({"", "AUX. INPUT1"}, {stringFromConfig(503, 10, 0), stringFromConfig(698, 10, 0)})
        InitValue(1) = "0"
        InitConfig_Init()
        Assert.Equal({"传感器1", ""}, {stringFromConfig(593, 10, 0), stringFromConfig(788, 10, 0)})
    End Sub

    ' ---- the name tables ----

    <Fact>
    Public Sub ConfigToStringFillsTheDisplayOrWorkingNamesFromTheirArray()
        For Each c In {Tuple.Create(0, "Init"), Tuple.Create(1, "Mod"), Tuple.Create(2, "Edit")}
            ' Word 533 is name slot 2 in Chinese and 728 in English. Each source array gets its
            ' own text: 0 InitConfig, 1 ModConfig, 2 IndataConfig.
            Set_Str_Name(533, c.Item2, CByte(c.Item1)) : Set_Str_Name(728, c.Item2 & "E", CByte(c.Item1))
        Next
        ' Source 1 fills the display lists from ModConfig, Config_string_define_dis in the current
        ' language, and leaves Config_string_define at Nothing.
        Config_To_String(1)
        Assert.Equal({"Mod", "ModE", "Mod", Nothing}, {Config_string_define_CN_dis(2), Config_string_define_US_dis(2), Config_string_define_dis(2), Config_string_define(2)})
        InitValue(1) = "1"
        ' Source 2 fills the working lists from IndataConfig, with Config_string_define taking the
        ' English name; the display lists keep Mod.
        Config_To_String(2)
        Assert.Equal({"Edit", "EditE", "EditE", "Mod"}, {Config_string_define_CN(2), Config_string_define_US(2), Config_string_define(2), Config_string_define_dis(2)})
        InitValue(1) = "0"
        ' Source 0 fills the working lists and Config_string_define_dis from InitConfig, while
        ' Config_string_define_US_dis still holds ModE.
        Config_To_String(0)
        Assert.Equal({"Init", "InitE", "Init", "Init", "ModE"},
                     {Config_string_define_CN(2), Config_string_define_US(2), Config_string_define(2), Config_string_define_dis(2), Config_string_define_US_dis(2)})
    End Sub

    <Fact>
    Public Sub StringToIndataConfigWritesNamesZeroToElevenOfTheLanguage()
        For i = 0 To 12
            Config_string_define(i) = "N" & i : Config_string_define_CN(i) = "泵" & i : Config_string_define_US(i) = "U" & i
        Next
        ' 国 is not in StrWord and is dropped when the names are written.
        Config_string_define(3) = "Fan国"
        InitValue(1) = "1"
        ' In English each working name goes to the US list and the English slot 698 + 15n, with 国
        ' removed from it; the Chinese slots 503 + 15n take the CN list.
        String_To_IndataConfig()
        Assert.Equal({"Fan", "Fan", "泵3"}, {Config_string_define(3), Config_string_define_US(3), Config_string_define_CN(3)})
        Assert.Equal({"Fan", "泵3", "N11", "泵0"}, {Get_Str_Name(743, 2), Get_Str_Name(548, 2), Get_Str_Name(863, 2), Get_Str_Name(503, 2)})
        ' Only names 0 to 11 are written, so the words of slot 12 stay zero.
        Assert.Equal({0US, 0US}, {IndataConfig(683), IndataConfig(878)})
        ReDim IndataConfig(892)
        ContorlSoftVer = 0
        ' At version 0 the working names go to the Chinese slots, and the English ones stay empty.
        String_To_IndataConfig()
        Assert.Equal({"N4", "N11", "", ""}, {Get_Str_Name(563, 2), Get_Str_Name(668, 2), Get_Str_Name(683, 2), Get_Str_Name(758, 2)})
    End Sub
End Class
