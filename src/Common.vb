' Shared helpers for a tool that reads a controller's registers over a serial port or a USB HID
' link, using Modbus-style frames (address, function, register address and count, CRC-16 low byte
' first). OpenCom picks the link from InitValue(2) and records it in USB_Com and Com_Err.
' ReadWriteData then builds each request, computes the CRC through Calc_CRC and ShiftR in the
' shared CRCH/CRCL pair, and waits on Tmr_Rxd while pumping UI messages. It unpacks checked
' replies into InData, and ReadModConfig chains such reads block by block. The other members test
' bits, pick LED images, format measurements and durations, choose _C or _E texts by InitValue(1),
' and pack names into ten-word config areas, either as font indexes into StrWord (which ReadWords
' loads) or as UTF-8. ReadInitValue must fill InitValue before any of these run, because most of
' them read it.
Imports System.Threading
Imports System.IO
Imports System.IO.Ports
Imports System.Text
Imports System.Math
Imports System.Windows.Forms
Imports System.Configuration


Module Common

    ''' <summary>
    ''' Returns True when the selected link is ready. "USB" closes any open serial port and sets
    ''' USB_Com without opening any HID device here. A port name that is already open is reused, and
    ''' an open port with another name is closed and reopened under the new name. Any exception goes
    ''' to L0, which shows the message, sets Com_Err and returns False.
    ''' </summary>
    Public Function OpenCom() As Boolean
        On Error GoTo L0

        If InitValue(2) = "USB" Then
            If COM.IsOpen = True Then
                COM.Close()
            End If

            USB_Com = True
        Else
            USB_Com = False

            If COM.IsOpen Then
                If COM.PortName <> InitValue(2) Then
                    COM.Close()
                Else
                    Com_Err = False
                    Return True
                End If
            Else
                ' After a failed open, a closed port with the same name returns False at once,
                ' with no message and no retry. The next open is attempted only when the name
                ' changes or Com_Err is cleared somewhere else.
                If Com_Err = True Then
                    If COM.PortName = InitValue(2) Then
                        Return False
                    End If
                End If
            End If

            ' Only PortName is set before Open; the baud rate and other port settings stay as they
            ' were.
            COM.PortName = InitValue(2)
            COM.Open()
        End If

        ' Reached both on the USB path and after a successful Open, so either outcome clears the
        ' earlier error.
        Com_Err = False
        Return True
L0:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
        Com_Err = True
        Return False
    End Function

    ''' <summary>
    ''' Reads the 16 bits as two's complement: 65535 gives -1 and 32768 gives -32768, while 0 to
    ''' 32767 pass unchanged.
    ''' </summary>
    Public Function Cint16(ByVal Data As UInt16) As Int16
        If Data >= 32768 Then
            Cint16 = CInt(Data) - 65536
        Else
            Cint16 = CInt(Data)
        End If
    End Function
    '-------------------------------------------------------------------------------'
    Public Function Cuint16(ByVal Data As Int16) As UInt16
        ' The inverse of Cint16: -1 becomes 65536 - 1 = 65535.
        If Data < 0 Then
            Cuint16 = CUInt(65536 + Data)
        Else
            Cuint16 = CUInt(Data)
        End If
    End Function

    ''' <summary>
    ''' Same idea for 32 bits, with the subtraction done in Long: 4294967295 gives -1.
    ''' </summary>
    Public Function Cint32(ByVal Data As UInt32) As Int32
        If Data >= 2147483648L Then
            Cint32 = Data - 4294967296L
        Else
            Cint32 = CInt(Data)
        End If
    End Function
    '-------------------------------------------------------------------------------'
    Public Function Cuint32(ByVal Data As Int32) As UInt32
        ' The constant is a Double, so the sum cannot overflow Int32: -1 gives 4294967295.
        If Data < 0 Then
            Cuint32 = CUInt(4294967296.0# + Data)
        Else
            Cuint32 = CUInt(Data)
        End If

    End Function
    ''' <summary>
    ''' Reads the controller's configuration as a series of blocks and moves FrmMain's progress bar
    ''' when ComCmd.WConfig is False. The state block is read first, and the register counts that
    ''' follow are chosen by thresholds on RealTimeData(26). The result is True once the state block
    ''' has been read, whatever happens to the later blocks.
    ''' </summary>
    Public Function ReadModConfig() As Boolean
        Dim Auto_RW_Result As Boolean = False
        If OpenCom() = False Then Exit Function


        ' InitValue(0) is set to LORLEVO_Str by ReadInitValue, so this check passes once settings
        ' have been loaded.
        If InitValue(0) = LORLEVO_Str Then

            ' Every block below is nested under a successful 14-register state read. If that read
            ' fails, nothing else is requested.
            If ReadWriteData(ModAddr, 3, StateAddr, 14) = True Then
                If ComCmd.WConfig = False Then FrmMain.ToolStripProgressBar1.Value = 6
                ' RealTimeData(26) of 1009 or more reads 47 engine registers, 1008 reads 46, and
                ' anything lower reads 43. The module block uses the same kind of steps: 16, 13 or
                ' 12 registers.
                If RealTimeData(26) >= 1009 Then
                    If (ReadWriteData(ModAddr, 3, EngineAddr, 47) = True) Then
                        If ComCmd.WConfig = False Then FrmMain.ToolStripProgressBar1.Value = 18
                    End If
                ElseIf RealTimeData(26) >= 1008 Then
                    If (ReadWriteData(ModAddr, 3, EngineAddr, 46) = True) Then
                        If ComCmd.WConfig = False Then FrmMain.ToolStripProgressBar1.Value = 18
                    End If
                Else
                    If (ReadWriteData(ModAddr, 3, EngineAddr, 43) = True) Then
                        If ComCmd.WConfig = False Then FrmMain.ToolStripProgressBar1.Value = 18
                    End If
                End If

                If RealTimeData(26) >= 1008 Then
                    If ReadWriteData(ModAddr, 3, ModuleAddr, 16) = True Then
                        If ComCmd.WConfig = False Then FrmMain.ToolStripProgressBar1.Value = 24
                    End If
                ElseIf RealTimeData(26) >= 1007 Then
                    If ReadWriteData(ModAddr, 3, ModuleAddr, 13) = True Then
                        If ComCmd.WConfig = False Then FrmMain.ToolStripProgressBar1.Value = 24
                    End If
                Else
                    If ReadWriteData(ModAddr, 3, ModuleAddr, 12) = True Then
                        If ComCmd.WConfig = False Then FrmMain.ToolStripProgressBar1.Value = 24
                    End If
                End If

                ' 245 registers is more than one chunk, so ReadWriteData splits this block: 120,
                ' 120 and 5 registers on serial, or 93, 93 and 59 on USB.
                If ReadWriteData(ModAddr, 3, SensorAddr, 245) = True Then
                    If ComCmd.WConfig = False Then FrmMain.ToolStripProgressBar1.Value = 28
                End If
                '-----------------------------------------------------------------------'
                If ReadWriteData(ModAddr, 3, InputAddr, 60) = True Then
                    If ComCmd.WConfig = False Then FrmMain.ToolStripProgressBar1.Value = 36
                End If
                '-----------------------------------------------------------------------'
                If ReadWriteData(ModAddr, 3, OutputAddr, 72) = True Then
                    If ComCmd.WConfig = False Then FrmMain.ToolStripProgressBar1.Value = 42
                End If

                If RealTimeData(26) >= 1004 Then
                    If ReadWriteData(ModAddr, 3, Config2100Addr, 49) = True Then
                        If ComCmd.WConfig = False Then FrmMain.ToolStripProgressBar1.Value = 45
                    End If
                End If
                '---------------------------------------------------------------'
                If ContorlSoftVer <> 0 Then

                    If ReadWriteData(ModAddr, 3, StringAddr, 195) = True Then
                        If ComCmd.WConfig = False Then FrmMain.ToolStripProgressBar1.Value = 100
                    End If

                    If ReadWriteData(ModAddr, 3, StringAddr_US, 195) = True Then
                        If ComCmd.WConfig = False Then FrmMain.ToolStripProgressBar1.Value = 100
                    End If

                End If

                Auto_RW_Result = True
            End If

        End If

        Return Auto_RW_Result
    End Function

    ''' <summary>
    ''' Performs one request and reply for FunNum at register StartAddr and stores the returned
    ''' registers in InData. Reads longer than one chunk loop back to NextChunk. Timeouts and CRC
    ''' failures loop back to Retry. Every way out that passes through L1 sets ComData_Err to the
    ''' opposite of the result and clears Com_Hold. ByteNum is the expected reply length; 0 means it
    ''' is derived from FunNum.
    ''' </summary>
    Public Function ReadWriteData(ByVal Addr As Byte, ByVal FunNum As Byte, ByVal StartAddr As UInt16, ByVal DataLeng As UInt16, Optional ByVal ByteNum As UInt16 = 0) As Boolean
        Dim strdata() As Byte
        Dim InDataStart As UInt16 = 0
        Dim DataBytes As UInt16 = 0
        Dim ChunkMax As UInt16
        ' Tries is not reset at NextChunk, so the three attempts are shared by every chunk of one
        ' call.
        Dim Tries As Byte = 3
        Dim DataStart As Byte = 3
        Dim ChunkOffset As UInt16 = 0
        Dim ChunkLen As UInt16

        On Error GoTo L1
        ' Raised for the whole exchange, including every chunk and retry, and cleared only at L1.
        Com_Hold = True
NextChunk:
        ' On USB the caller's Addr is replaced by a rolling YzCode that runs 1 to 255 and then
        ' wraps to 1, because 255 is reset to 0 before the increment. Chunks are also smaller on
        ' USB: 93 registers against 120.
        If USB_Com Then
            ChunkMax = 93
            If YzCode = 255 Then YzCode = 0
            YzCode = YzCode + 1
            Addr = YzCode
        Else
            ChunkMax = 120
        End If

        ' Only reads (function 3) are split; any other function sends DataLeng as the count
        ' unchanged.
        If DataLeng > ChunkMax And FunNum = 3 Then
            ChunkLen = ChunkMax
        Else
            ChunkLen = DataLeng
        End If
        '---------------------------------------------------------------------'
Retry:
        ' Reset on every attempt, so a retry counts as failed until its own CRC check passes.
        ReadWriteData = False
        ' A failed OpenCom stops the exchange before anything is sent.
        If (Com_Err = True) Then GoTo L1
        If (ByteNum = 0) Then
            ' A read reply is address, function, byte count, two bytes per register and two CRC
            ' bytes, so 120 registers give 245 bytes. DataStart is the index of the first data
            ' byte.
            If (FunNum = 3) Then
                ByteNum = ChunkLen * 2 + 5
                DataBytes = ByteNum - 5
                DataStart = 3
            ElseIf (FunNum = 5) Then
                ' Functions 5 and 6 expect a fixed 8-byte reply, from which one word is taken
                ' starting at byte DataStart.
                ByteNum = 8
                DataBytes = ByteNum - 6
                DataStart = 4
            ElseIf FunNum = 6 Then
                ByteNum = 8
                DataBytes = ByteNum - 6
                DataStart = 4
            End If
        ElseIf FunNum = 12 Then
            DataBytes = ByteNum - 4
            DataStart = 2
        Else
            DataBytes = ByteNum - 5
            DataStart = 3
        End If

        '---------------------------------------------------------------'
        ReDim strdata(7)

        ' Request frame: address, function, start register high byte first and offset by
        ' ChunkOffset for later chunks, register count high byte first, then the CRC.
        strdata(0) = Addr
        strdata(1) = FunNum
        ' For example, StartAddr &H1000 with ChunkOffset 120 addresses &H1078, sent as &H10 and
        ' then &H78.
        strdata(2) = (StartAddr + ChunkOffset) >> 8
        strdata(3) = (StartAddr + ChunkOffset) And &HFF
        strdata(4) = ChunkLen >> 8
        strdata(5) = ChunkLen And &HFF

        '-----------------------------------------------------------------------------------'

        CRCH = &HFF
        CRCL = &HFF
        Call Calc_CRC(strdata(0))
        Call Calc_CRC(strdata(1))
        Call Calc_CRC(strdata(2))
        Call Calc_CRC(strdata(3))
        Call Calc_CRC(strdata(4))
        Call Calc_CRC(strdata(5))
        strdata(6) = CRCL
        strdata(7) = CRCH

        If USB_Com Then
            '---------------------------------------------------------------'
            If USB_HID.WriteReport(strdata) = 0 Then
                GoTo L1
            End If

        Else
            ' SerialPort timeouts are in milliseconds. Reads only happen after BytesToRead reports
            ' the whole reply, so the 1 ms read timeout is not waited on.
            COM.WriteTimeout = 2
            COM.ReadTimeout = 1
            ' Both buffers are emptied so bytes left from an earlier exchange are not counted
            ' toward this reply's length.
            COM.DiscardOutBuffer()
            COM.DiscardInBuffer()
            COM.Write(strdata, 0, 8)
            Debug.Print("发送：" & ByteArray2HexString(strdata))
        End If

        ' Only a function other than 3, 5 or 6 with no ByteNum reaches this point with 0. The
        ' request is sent and the function returns without reading a reply.
        If ByteNum = 0 Then
            Exit Function

        End If

        ' Tmr_Rxd is a Windows Forms timer, so its Tick, which sets Tmr_Rxd_Flag, fires only while
        ' messages are pumped. The DoEvents calls in the wait loops are what let the 2-second
        ' timeout end. This also means the function has to run on the UI thread.
        ReDim strdata(ByteNum - 1)
        Tmr_Rxd_Flag = False
        Tmr_Rxd.Interval = 2000
        Tmr_Rxd.Enabled = True
        If USB_Com Then
            ' A USB timeout takes no retry branch here; the buffer goes to the CRC check, and a
            ' failed check drives the retries.
            While (Tmr_Rxd_Flag = False)
                '------------------------------------------------'
                If USB_HID.ReadReport(strdata) = True Then Exit While
                '------------------------------------------------'
                Application.DoEvents()
            End While

            Tmr_Rxd.Enabled = False
        Else
            Debug.Print("开始接收")
            Dim received As Boolean = False
            While (Tmr_Rxd_Flag = False)
                ' The wait ends only when exactly ByteNum bytes are waiting. A shorter reply, or
                ' one with extra bytes, never matches, so the loop runs until the timeout.
                If (COM.BytesToRead() = ByteNum) Then
                    received = True
                    Exit While
                End If

                '------------------------------------------------'
                Application.DoEvents()
            End While
            If received Then
                Tmr_Rxd.Enabled = False
                COM.Read(strdata, 0, ByteNum)
                COM.DiscardInBuffer()

                Debug.Print("接收：" & ByteArray2HexString(strdata))
            Else
                ' A timeout resends the whole request frame while attempts remain; after the third
                ' attempt the call fails.
                If (Tries > 1) Then
                    Tries = (Tries - 1)
                    GoTo Retry
                End If
                GoTo L1
            End If
        End If

        ' The reply's CRC covers everything except its last two bytes, and it must match low byte
        ' then high byte.
        CRCH = &HFF
        CRCL = &HFF
        Dim num As UInt16
        For num = 0 To ByteNum - 3
            Call Calc_CRC(strdata(num))
            Application.DoEvents()
        Next
        InDataStart = 0
        If strdata(ByteNum - 2) = CRCL And strdata(ByteNum - 1) = CRCH Then
            Debug.Print("校验通过")
            ' With ComCmd.RConfig or ComCmd.RModeConfig set, each known block start maps to its
            ' own HMC6000_PY offset, so several blocks can sit in InData at once. Without those
            ' flags, every read lands at index 0 and overwrites the previous one.
            If ComCmd.RConfig Or ComCmd.RModeConfig Then
                ' Preserve keeps the blocks already read when InData is resized to HMC6000_PYMAX
                ' entries.
                ReDim Preserve InData(HMC6000_PYMAX - 1)
                Select Case StartAddr

                    Case StateAddr
                        InDataStart = 0

                    Case EngineAddr
                        InDataStart = HMC6000_PY1

                    Case SensorAddr
                        InDataStart = HMC6000_PY2

                    Case InputAddr
                        InDataStart = HMC6000_PY3
                    Case OutputAddr
                        InDataStart = HMC6000_PY4
                    Case ModuleAddr
                        InDataStart = HMC6000_PY5
                    Case Config2100Addr
                        InDataStart = HMC6000_PY6
                    Case StringAddr
                        InDataStart = HMC6000_PYStrStart
                    Case StringAddr_US
                        InDataStart = HMC6000_PYStrStart_US
                    Case Else
                        InDataStart = 0
                End Select
            Else
                ' Resizes InData to 398 entries (0 to 397) and keeps what is already there.
                ReDim Preserve InData(397)
                InDataStart = 0
            End If
            ' Each register is two bytes, high byte first, stored at InDataStart plus the chunk
            ' offset ChunkOffset plus the register index.
            For num = 0 To DataBytes - 1 Step 2
                ' The first line stores the high byte and the second shifts it up and adds the low
                ' byte. Bytes &H12 and &H34 become &H1234.
                InData(InDataStart + (num >> 1) + ChunkOffset) = strdata(num + DataStart)
                InData(InDataStart + (num >> 1) + ChunkOffset) = (InData(InDataStart + (num >> 1) + ChunkOffset) << 8) + strdata(num + DataStart + 1)

            Next
            ReadWriteData = True
        End If
        ' A failed CRC restarts the same chunk until Tries, starting at 3, runs out.
        If Not ReadWriteData Then
            '-----------------------------------'
            If (Tries > 1) Then
                Tries = (Tries - 1)
                GoTo Retry
            End If
        End If
        '-------------------------------'
        If DataLeng > ChunkMax And FunNum <> 1 And FunNum <> 5 And FunNum <> 6 Then
            ' The remaining registers are fetched as a new chunk. ChunkOffset advances both the
            ' register address and the InData index.
            ChunkOffset = ChunkOffset + ChunkMax
            ' For example, 245 registers go 245, then 125, then 5; the chunk length is
            ' recalculated at NextChunk.
            DataLeng = DataLeng - ChunkMax
            ' Clearing ByteNum makes Retry work out the reply length again from the new chunk
            ' length.
            ByteNum = 0
            GoTo NextChunk
        End If


L1:
        If ReadWriteData = False Then
            ComData_Err = True
        Else
            ComData_Err = False
        End If
        Com_Hold = False
    End Function
    '----------------------------------------------------------------------'
    Public Function ByteArray2HexString(ByVal data() As Byte) As String
        ' Each byte becomes a space followed by two uppercase hex digits, so &H1 and &HAB give "
        ' 01 AB". Nothing or an empty array gives "".
        Dim result As String = ""
        Dim b As Byte
        Dim s As String = ""
        If data IsNot Nothing AndAlso data.Length > 0 Then
            For Each b In data
                s = Hex(b)
                If s.Length = 1 Then
                    s = "0" + s
                End If
                result = result + " " + s
            Next
        End If
        Return result
    End Function

    ''' <summary>
    ''' The receive timeout for ReadWriteData. It is armed there and stopped either by the reply or
    ''' by its own Tick.
    ''' </summary>
    Public WithEvents Tmr_Rxd As New System.Windows.Forms.Timer

    ''' <summary>
    ''' Sets the timeout flag and disables the timer, so each arming produces at most one tick.
    ''' </summary>
    Public Sub Tmr_Rxd_Tick(sender As Object, e As EventArgs) Handles Tmr_Rxd.Tick
        Tmr_Rxd_Flag = True
        Tmr_Rxd.Enabled = False
    End Sub

    ''' <summary>
    ''' Folds one byte into the running CRC held in CRCH and CRCL, using the reflected polynomial
    ''' &amp;HA001 one bit at a time. Callers must set both bytes to &amp;HFF first and feed the
    ''' bytes in frame order.
    ''' </summary>
    Public Sub Calc_CRC(ByVal Va As Byte)
        Dim num As Integer
        ' Because the CRC is reflected, each input byte enters the low byte only, and the bits
        ' then shift out to the right.
        CRCL = CRCL Xor Va
        For num = 0 To 7
            If ((CRCL And 1) = 1) Then
                Call ShiftR(CRCH, CRCL)
                ' &HA0 is the high byte of &HA001; the low byte 1 is applied on the next line.
                CRCH = (CRCH Xor &HA0)
                CRCL = (CRCL Xor 1)
            Else
                Call ShiftR(CRCH, CRCL)
            End If
        Next
    End Sub
    '------------------------------------------------------------------------------'
    Public Sub ShiftR(ByRef VH As Byte, ByRef VL As Byte)


        ' Shifts the 16-bit pair right by one. Bit 0 of VH is tested before VH is halved, so it
        ' moves into bit 7 of VL: &H01 and &H00 become &H00 and &H80.
        VL = (VL \ 2)
        If ((VH And 1) = 1) Then
            VL = (VL Or &H80)
        End If
        VH = (VH \ 2)

    End Sub
    '------------------------------------------------------------------------------'
    Public Function Info(ByVal inftxt As info_Text) As String
        ' A language value of 0 picks info_Text_C and any other number picks info_Text_E. CDbl
        ' throws if InitValue(1) is not numeric; the same test appears throughout this module.
        If CDbl(InitValue(1)) = 0 Then
            Return info_Text_C(inftxt)
        Else
            Return info_Text_E(inftxt)
        End If

    End Function
    '-------------------------------------------------------------------------'
    Function ValueSet(ByVal a As UInt16, ByVal b As UInt16, ByVal c As UInt16) As UInt16
        ' Replaces the 4-bit field at bit c of a with b and keeps the bits below c. For a=&H1234,
        ' b=5, c=4: &H123 And &HFFF0 gives &H120, plus 5 gives &H125, shifted left 4 gives &H1250,
        ' plus the low bits 4 gives &H1254.
        Dim mm As UInt16
        mm = &HF

        mm = Not mm
        ' b is added rather than masked, so a b above 15 carries into the bits above the field.
        ValueSet = (((((a >> (c And &HF)) And mm) + b) << (c And &HF)) + (a Mod (2 ^ c)))
    End Function

    Function BitSet(ByVal Checked As Boolean, ByVal a As UInt16, ByVal b As UInt16) As UInt16
        Dim mm As UInt16
        ' The bit number is masked to 0 to 15. Checked sets that bit and unchecked clears it:
        ' a=&H00F0, b=4, unchecked gives &H00E0.
        mm = CType(1, UInt16) << (b And &HF)

        BitSet = IIf(Checked, a Or mm, a And Not mm)

    End Function
    '-------------------------------------------------------------------------'
    Public Sub DigitalDisplayN(ByRef Pbox As PictureBox, ByVal Bit As UInt16, ByVal bit1 As UInt16)

        ' Shows one of two switch images depending on bit bit1 of the word Bit.
        If (BitDataN(Bit, bit1)) Then
            Pbox.Image = My.Resources.开关_合
        Else
            Pbox.Image = My.Resources.开关_断
        End If
    End Sub

    Public Sub LedDisplay(ByRef Pbox As PictureBox, ByVal Bit As UInt16)

        ' Bit here is a flat bit number across the BitData words, decoded by BitState.
        If (BitState(Bit)) Then
            Pbox.Image = My.Resources.Red_Light
        Else
            Pbox.Image = My.Resources.Red_Ulight
        End If
    End Sub
    '-----------------------------------------------------------'
    Function BitState(ByVal D As UInt16) As Boolean
        ' D >> 4 picks the BitData word and D Mod 16 picks the bit, but the two bytes are swapped.
        ' D = 18 tests bit 10 of BitData(1), and D = 25 tests bit 1.
        If D Mod 16 < 8 Then
            BitState = IIf((((BitData((D >> 4)) >> ((D Mod 16) + 8)) And 1) = 1), True, False)
        Else
            BitState = IIf((((BitData((D >> 4)) >> ((D Mod 16) - 8)) And 1) = 1), True, False)
        End If
    End Function

    '-------------------------------------------------------------------------'

    Sub LedDisplayN_3c(ByRef Pbox As PictureBox, ByVal Bit As UInt16, ByVal bit1 As UInt16, ByVal Color As UInt16)

        ' Color 1 picks green, 2 picks yellow and any other value picks red, with a lit or unlit
        ' image depending on the bit.
        If (BitDataN(Bit, bit1)) Then
            If Color = 1 Then
                Pbox.Image = My.Resources.Green_Light
            ElseIf Color = 2 Then
                Pbox.Image = My.Resources.Yellow_Light
            Else
                Pbox.Image = My.Resources.Red_Light
            End If

        Else
            If Color = 1 Then
                Pbox.Image = My.Resources.Green_Ulight
            ElseIf Color = 2 Then
                Pbox.Image = My.Resources.Yellow_Ulight
            Else
                Pbox.Image = My.Resources.Red_Ulight
            End If

        End If
    End Sub

    ''' <summary>
    ''' The single-colour variants make the same bit test and choose a fixed pair of lit and unlit
    ''' images.
    ''' </summary>
    Public Sub LedDisplayN_Red(ByRef Pbox As PictureBox, ByVal Bit As UInt16, ByVal bit1 As UInt16)

        If (BitDataN(Bit, bit1)) Then

            Pbox.Image = My.Resources.Red_Light
        Else
            Pbox.Image = My.Resources.Red_Ulight
        End If
    End Sub

    Public Sub LedDisplayN_Yellow(ByRef Pbox As PictureBox, ByVal Bit As UInt16, ByVal bit1 As UInt16)

        If (BitDataN(Bit, bit1)) Then
            Pbox.Image = My.Resources.Yellow_Light
        Else
            Pbox.Image = My.Resources.Yellow_Ulight
        End If
    End Sub

    Public Sub LedDisplayN_Green(ByRef Pbox As PictureBox, ByVal Bit As UInt16, ByVal bit1 As UInt16)

        If (BitDataN(Bit, bit1)) Then
            Pbox.Image = My.Resources.Green_Light
        Else
            Pbox.Image = My.Resources.Green_Ulight
        End If

    End Sub

    ''' <summary>
    ''' This overload sets a Button's BackgroundImage; the PictureBox overload below sets Image.
    ''' </summary>
    Sub LedDisplayN_Green_L(ByRef Pbox As Button, ByVal Bit As UInt16, ByVal bit1 As UInt16)

        If (BitDataN(Bit, bit1)) Then
            Pbox.BackgroundImage = My.Resources.LED_Light_G
        Else
            Pbox.BackgroundImage = My.Resources.LED_Ulight_G
        End If

    End Sub
    Sub LedDisplayN_Green_L(ByRef Pbox As PictureBox, ByVal Bit As UInt16, ByVal bit1 As UInt16)


        If (BitDataN(Bit, bit1)) Then
            Pbox.Image = My.Resources.LED_Light_G
        Else
            Pbox.Image = My.Resources.LED_Ulight_G
        End If

    End Sub

    ''' <summary>
    ''' Tests bit d1 of D after masking d1 to 0 to 15: D=&amp;H0008 with d1=3 gives True, and d1=19
    ''' also tests bit 3.
    ''' </summary>
    Public Function BitDataN(ByVal D As UInt16, ByVal d1 As UInt16) As Boolean
        BitDataN = IIf((((D >> (d1 And &HF)) And 1) = 1), True, False)
    End Function
    '------------------------------------------------------------------'
    Public Function AlarmLogName(ByVal LogType As Byte, ByVal Code As Byte) As String
        Dim Name As String
        ' Type 1 names come from GetActionName(Code + 16). For type 4, a Code of 112 and up indexes
        ' Warn1 and 96–111 indexes Trip1, both from 0. Below 64 it maps to action Code + 64, and
        ' 64–95 to actions from 208 on. Other types, or any exception such as an index past a
        ' table, give " ".
        Try
            Name = ""
            Select Case LogType

                Case 1
                    Name = GetActionName(Code + &H10)


                Case 4
                    ' For example, Code 115 reads entry 3 of the warning table in the selected
                    ' language.
                    If Code >= 112 Then
                        If CDbl(InitValue(1)) = 0 Then
                            Name = Warn1_C(Code - 112)
                        Else
                            Name = Warn1_E(Code - 112)

                        End If


                    ElseIf Code >= 96 Then

                        If CDbl(InitValue(1)) = 0 Then
                            Name = Trip1_C(Code - 96)
                        Else
                            Name = Trip1_E(Code - 96)

                        End If
                    Else
                        ' Codes 64 to 95 are shifted to start at 208: Code 70 gives action 70 - 64
                        ' + 208 = 214.
                        If Code < 64 Then
                            Name = GetActionName(Code + 64)
                        Else
                            Name = GetActionName((Code - 64) + 208)
                        End If
                    End If


                Case Else
                    Name = " "
            End Select
        Catch ex As Exception
            Return " "
        End Try
        Return Name

    End Function
    '------------------------------------------------------------------'
    Public Function EventLogName(ByVal LogType As Byte, ByVal Code As Byte) As String
        ' Only log type 0 has names, for codes 0 to 11.
        Dim Name As String
        Name = ""

        Select Case LogType

            Case 0
                ' A language value other than 0 or 1, or a code above 11, leaves Name as "". Other
                ' log types give " ".
                If CDbl(InitValue(1)) = 0 Then
                    Select Case Code
                        Case 0
                            Name = "半自动开机"
                        Case 1
                            Name = "半自动停机"
                        Case 2
                            Name = "自动开机"
                        Case 3
                            Name = "自动停机"
                        Case 4
                            Name = "发电合闸"
                        Case 5
                            Name = "发电分闸"
                        Case 6
                            Name = "重载1询问"
                        Case 7
                            Name = "重载2询问"
                        Case 8
                            Name = "重载3询问"
                        Case 9
                            Name = "非重要负载1脱扣"
                        Case 10
                            Name = "非重要负载2脱扣"
                        Case 11
                            Name = "非重要负载3脱扣"

                    End Select

                ElseIf CDbl(InitValue(1)) = 1 Then
                    Select Case Code
                        Case 0
                            Name = "Semi Auto Start"
                        Case 1
                            Name = "Semi Auto Stop"
                        Case 2
                            Name = "Auto Start"
                        Case 3
                            Name = "Auto Stop"
                        Case 4
                            Name = "Gen Closed"
                        Case 5
                            Name = "Gen Opened"
                        Case 6
                            Name = "HC 1 Inquirer"
                        Case 7
                            Name = "HC 2 Inquirer"
                        Case 8
                            Name = "HC 3 Inquirer"
                        Case 9
                            Name = "Not Important 1 Trip"
                        Case 10
                            Name = "Not Important 2 Trip"
                        Case 11
                            Name = "Not Important 3 Trip"
                    End Select


                End If
            Case Else
                Name = " "
        End Select
        Return Name
    End Function
    '-------------------------------------------------------------------------------'
    Public Function AlarmLogData(ByVal TypeCode As UInt16, ByVal Value As UInt16) As String

        ' Codes whose low byte is 28–29, 32–37 or 41–44 carry no value and show "---". Otherwise
        ' Value's bytes are swapped, so &H3412 shows 4660.
        If (TypeCode Mod 256) >= 41 And (TypeCode Mod 256) <= 44 Then
            Return "---"

        ElseIf (TypeCode Mod 256) >= 32 And (TypeCode Mod 256) <= 37 Then
            Return "---"

        ElseIf (TypeCode Mod 256) >= 28 And (TypeCode Mod 256) <= 29 Then
            Return "---"
        Else
            Return CStr((Value Mod 256) * 256 + (Value >> 8))
        End If
    End Function
    '-------------------------------------------------------'
    Public Sub ReadWords()
        ' Loads the font character lists from fonts.h in the startup folder. The contents of the
        ' first comment block become StrWord and the second become StrWord560. Set_Str_Name,
        ' Get_Str_Name and Str_sd all index into these strings, so this has to run before them.
        Dim FileName, str As String
        Dim FileNum As Int16
        Dim Block As Byte
        str = ""
        Block = 0

        FileNum = 0
        Dim myYesNo As Boolean

        Try
            FileName = Application.StartupPath & "\fonts.h"
            FileNum = FreeFile()
            FileOpen(FileNum, FileName, OpenMode.Input)
            StrWord = ""
            StrWord560 = ""

            While (Not EOF(FileNum))
                My.Application.DoEvents()
                ' Input reads one comma- or line-delimited field at a time, so the text is built
                ' field by field with surrounding spaces trimmed.
                Input(FileNum, str)
                If (myYesNo = False) Then

                    If (InStr(str, "/*") > 0) Then
                        Block = (Block + 1)
                    ElseIf (Block > 0) Then
                        If (InStr(str, "*/") > 0) Then

                            If (Block > 1) Then
                                Block = 0
                                myYesNo = True
                                Exit While

                            End If
                        ElseIf (Block = 1) Then

                            StrWord = StrWord & Trim$(str)
                        ElseIf (Block = 2) Then
                            StrWord560 = StrWord560 & Trim$(str)
                        End If

                    End If
                End If

            End While
            FileClose(FileNum)
        Catch ex As Exception
            ' Any failure, such as a missing file, shows a message and leaves StrWord as it was at
            ' that point: empty, or only partly filled.
            MsgBox(Info(info_Text.字库不正确_请与厂家联系), MsgBoxStyle.Critical)
            FileClose(FileNum)
        End Try
    End Sub

    Public Function OutItemStr(ByVal data As UInt16) As String
        ' Drops the first four characters of the table entry. An index outside the table throws to
        ' the caller.
        If (CDbl(InitValue(1)) = 0) Then
            Return Output_C(data).Substring(4)
        Else
            Return Output_E(data).Substring(4)
        End If

    End Function

    Public Function DInItemStr(ByVal data As UInt16) As String
        Try
            ' Input entries drop three characters. Any exception, for example an index outside the
            ' table, falls back to entry 0.
            If (CDbl(InitValue(1)) = 0) Then
                Return Input_C(data).Substring(3)
            Else
                Return Input_E(data).Substring(3)
            End If
        Catch ex As Exception
            If (CDbl(InitValue(1)) = 0) Then
                Return Input_C(0).Substring(3)
            Else
                Return Input_E(0).Substring(3)
            End If

        End Try

    End Function

    Public Function DisTime(ByVal Sec As UInt32, Optional ByVal multiple As Decimal = 1) As String
        ' Decimal keeps fractions from multiple: Sec 3 with multiple 0.5 gives "1.5s".
        Dim time As Decimal

        time = Sec * multiple
        ' Zero parts are left out below a day: 125 gives "2min 5s", 3600 gives "1h " and 3605
        ' gives "1h 5s". From 86400 up every part is shown: 90061 gives "1d 1h 1min 1s".
        If time < 60 Then
            Return time & "s"
        ElseIf time < 3600 Then
            If time Mod 60 = 0 Then
                Return Int(time) \ 60 & "min "
            Else
                Return Int(time) \ 60 & "min " & time Mod 60 & "s"
            End If
        ElseIf time < 86400 Then
            If (Int(time Mod 3600) \ 60) = 0 Then
                If (time Mod 3600 Mod 60) = 0 Then
                    Return Int(time) \ 3600 & "h "
                Else
                    Return Int(time) \ 3600 & "h " & time Mod 3600 Mod 60 & "s"
                End If
            Else
                If (time Mod 3600 Mod 60) = 0 Then
                    Return Int(time) \ 3600 & "h " & Int(time Mod 3600) \ 60 & "min "
                Else
                    Return Int(time) \ 3600 & "h " & Int(time Mod 3600) \ 60 & "min " & time Mod 3600 Mod 60 & "s"
                End If

            End If
        Else
            Return Int(time) \ 86400 & "d " & Int(time Mod 86400) \ 3600 & "h " & Int(time Mod 86400 Mod 3600) \ 60 & "min " & time Mod 86400 Mod 3600 Mod 60 & "s"
        End If


    End Function

    Public Sub changeLanguage(ByVal languageName As String, ByVal frm As Form)
        ' Applies the language to the form and then to each of its MDI children; any exception is
        ' passed on to the caller.
        Try
            LanguageHelper.SetLanguage(languageName, frm)
            For Each childFrm As Form In frm.MdiChildren
                LanguageHelper.SetLanguage(languageName, childFrm)
            Next
        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    Sub ReadInitValue()
        Dim configuration As Configuration
        ' Opening the per-user configuration is what detects a corrupt settings file. The
        ' configuration object itself is not used afterwards.
        Try
            configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal)
        Catch ex As ConfigurationErrorsException
            ' The file named in the exception is deleted before My.Settings is read below.
            File.Delete(ex.Filename)
        End Try

        ' Index layout used throughout the module: 0 is the model string, 1 the language, 2 the
        ' port name or "USB", 3 the baud rate, and 4 to 6 the values copied into OperatePW.
        InitValue(0) = LORLEVO_Str
        InitValue(1) = My.Settings.Languange
        InitValue(2) = My.Settings.COM
        InitValue(3) = My.Settings.BaudRate
        InitValue(4) = My.Settings.Technician1
        InitValue(5) = My.Settings.Technician2
        InitValue(6) = My.Settings.Engineer
        OperatePW(0, 0) = InitValue(4)
        OperatePW(0, 1) = InitValue(5)
        OperatePW(1, 0) = InitValue(6)

        ' Missing settings arrive as Nothing; they are replaced with "" so later comparisons get a
        ' string.
        If OperatePW(0, 0) Is Nothing Then
            OperatePW(0, 0) = ""
        End If
        If OperatePW(0, 1) Is Nothing Then
            OperatePW(0, 1) = ""
        End If
        If OperatePW(1, 0) Is Nothing Then
            OperatePW(1, 0) = ""
        End If
    End Sub
    Sub SaveConfig()
        ' OperatePW is copied back first so InitValue and the saved settings agree.
        InitValue(4) = OperatePW(0, 0)
        InitValue(5) = OperatePW(0, 1)
        InitValue(6) = OperatePW(1, 0)
        My.Settings.ModName = LORLEVO_Str
        My.Settings.Languange = InitValue(1)
        My.Settings.COM = InitValue(2)
        My.Settings.BaudRate = InitValue(3)
        My.Settings.Technician1 = InitValue(4)
        My.Settings.Technician2 = InitValue(5)
        My.Settings.Engineer = InitValue(6)

        ' Writes the settings to the user configuration file that ReadInitValue reads at the next
        ' start.
        My.Settings.Save()
    End Sub

    Function Get_Str_Name(ByVal str_Num As Integer, Optional ByVal Config_flag As Byte = 0, Optional ByVal StrWord_flag As Boolean = True) As String
        Dim Value As UInt16 = 0
        Dim WordIndex As UInt16 = 0
        Dim ByteIndex As UInt16 = 0

        Dim str As String = ""
        ' StrWord_flag picks which font list resolves the index pairs. IIf evaluates both lists
        ' but returns only the chosen one.
        Dim Words As String = IIf(StrWord_flag, StrWord, StrWord560)
        Dim Bytes As New List(Of UInt16)
        ' The inverse of Set_Str_Name: ten words of the array named by Config_flag, low byte
        ' first. A byte below &HFA is that character; &HFA or more and the next byte give a
        ' position in the font; a zero byte ends the text.
        For WordIndex = 0 To 9
            ' Config_flag 0 reads InitConfig, 1 reads ModConfig and any other value reads
            ' IndataConfig. stringFromConfig numbers these arrays differently.
            If Config_flag = 0 Then
                Value = InitConfig(str_Num + WordIndex)
            ElseIf Config_flag = 1 Then
                Value = ModConfig(str_Num + WordIndex)
            Else
                Value = IndataConfig(str_Num + WordIndex)
            End If
            Bytes.Add(Value And &HFF)
            Bytes.Add(Value >> 8)
        Next
        For ByteIndex = 0 To Bytes.Count - 1
            If Bytes(ByteIndex) = 0 Then Exit For
            ' A lead byte in the last position has no partner, so it is emitted as a plain
            ' character.
            If Bytes(ByteIndex) >= &HFA And ByteIndex < Bytes.Count - 1 Then
                Value = ((Bytes(ByteIndex) - &HFA) << 8) + Bytes(ByteIndex + 1)
                ' For example, &HFB then &H02 gives position 258, which is the 259th character of
                ' Words. A position past the end of Words drops the character. The index is
                ' advanced so the pair's second byte is skipped.
                If Value < Len(Words) Then str = str & Mid(Words, Value + 1, 1)
                ByteIndex = ByteIndex + 1
            Else
                str = str & ChrW(Bytes(ByteIndex))
            End If
        Next
        Return Trim(str)

    End Function
    '----------------------------------------------------------------------------'
    Public Sub Set_Str_Name(ByVal str_Num As Integer, ByVal str As String, Optional ByVal Indata_fig As Byte = 0)
        ' Encodes str into ten words at str_Num, two bytes per word with the low byte first. ASCII
        ' characters take one byte. Other characters found in StrWord take a lead byte of &HFA
        ' plus the index's high part, followed by the index's low byte, and a pair may span two
        ' words. Characters not found in StrWord become a space.
        Dim num As UInt16

        Dim str1 As String = ""
        Dim WordIndex As UInt16
        ' &H1FF can never be a byte value, so it marks "no byte pending" in Lo_Bit, Hi_Bit and
        ' NextByte.
        Dim Lo_Bit As UInt16 = &H1FF
        Dim Hi_Bit As UInt16 = &H1FF
        Dim NextByte As UInt16 = &H1FF
        WordIndex = 0

        ' The length is checked before trimming, so a string of only spaces gets past this test
        ' and ends up as ten &H2020 words.
        If Len(str) > 0 Then
            str = Trim(str)
            For num = 1 To Len(str)
                str1 = Mid(str, num, 1)


                If (Asc(str1) >= 128 Or Asc(str1) < 0) Then

                    ' The text comparison is case-insensitive. Str_sd applies the same lookup, so
                    ' text filtered through Str_sd never falls back to a space here.
                    Hi_Bit = InStr(StrWord, str1, CompareMethod.Text)
                    If (Hi_Bit = 0) Then
                        Hi_Bit = 32
                        NextByte = &H1FF
                    Else
                        Hi_Bit = Hi_Bit - 1
                        ' For example, index 300 (&H12C) gives lead byte 1 + &HFA = &HFB and a
                        ' following byte of &H2C.
                        NextByte = (Hi_Bit And &HFF)
                        Hi_Bit = ((Hi_Bit >> 8) + &HFA)
                    End If
                Else

                    Hi_Bit = Asc(str1)
                    NextByte = &H1FF
                End If
                ' With no low byte pending, the first byte becomes the low byte and the second (if
                ' any) moves up. "AB" therefore waits after "A" and then writes &H4241.
                If Lo_Bit = &H1FF Then
                    Lo_Bit = Hi_Bit
                    Hi_Bit = NextByte
                    NextByte = &H1FF
                End If
                If Hi_Bit <> &H1FF Then
                    ' In the tenth word a lead byte would lose its second byte, so a space is
                    ' written instead.
                    If (WordIndex = 9 AndAlso Hi_Bit >= &HFA) Then Hi_Bit = 32

                    If (Indata_fig = 0) Then
                        InitConfig(str_Num + WordIndex) = (Hi_Bit << 8) + Lo_Bit
                    ElseIf Indata_fig = 1 Then
                        ModConfig(str_Num + WordIndex) = (Hi_Bit << 8) + Lo_Bit
                    Else
                        IndataConfig(str_Num + WordIndex) = (Hi_Bit << 8) + Lo_Bit

                    End If

                    ' After the tenth word any remaining characters are dropped.
                    If (WordIndex >= 9) Then Exit Sub
                    Lo_Bit = NextByte
                    Hi_Bit = &H1FF

                    NextByte = &H1FF

                    WordIndex = (WordIndex + 1)
                    '-----------------------'
                End If

            Next
            ' Unused words are padded with spaces (&H2020), not zeros. A dangling low byte keeps
            ' its value with a space above it.
            If Lo_Bit = &H1FF Then Lo_Bit = 32
            Hi_Bit = 32

            NextByte = 32

            For WordIndex = WordIndex To 10 - 1
                If (Indata_fig = 0) Then
                    InitConfig(str_Num + WordIndex) = (Hi_Bit << 8) + Lo_Bit
                ElseIf Indata_fig = 1 Then
                    ModConfig(str_Num + WordIndex) = (Hi_Bit << 8) + Lo_Bit
                Else
                    IndataConfig(str_Num + WordIndex) = (Hi_Bit << 8) + Lo_Bit

                End If
                Lo_Bit = 32


            Next
        Else
            ' Only an input of zero length clears all ten words to 0.
            For num = 0 To 10 - 1
                If (Indata_fig = 0) Then
                    InitConfig((str_Num + num)) = 0
                ElseIf Indata_fig = 1 Then
                    ModConfig((str_Num + num)) = 0
                Else
                    IndataConfig((str_Num + num)) = 0
                End If
            Next
        End If
    End Sub
    'fuction for modifing the string used for display.
    Function Str_sd(ByVal Name_Costom As String, Optional ByVal Display_Bool As Boolean = True) As String
        ' Returns the text without the non-ASCII characters that StrWord lacks, so Set_Str_Name
        ' can encode all of it. When Display_Bool is set, the removed characters are listed in a
        ' message.
        Dim num As Integer
        Dim str, Error_str, GoodStr As String
        str = ""
        Error_str = ""
        GoodStr = ""

        For num = 1 To Len(Name_Costom)
            str = Mid(Name_Costom, num, 1)
            If (str = "") Then
                Continue For
            End If

            If (Asc(str) < 0 Or Asc(str) >= 128) Then
                If InStr(StrWord, str, CompareMethod.Text) = 0 Then
                    Error_str = Error_str & str
                Else
                    GoodStr = GoodStr & str
                End If
            Else
                GoodStr = GoodStr & str
            End If
        Next

        If Len(Error_str) > 0 And Display_Bool Then
            MsgBox(" <" & Error_str & ">" & Info(info_Text.字符不存在_请选用其它字符), MsgBoxStyle.Information)
        End If
        Return GoodStr


    End Function
    '-----------------------------------------------------------'
    Public Function Get_Sensor_DisData(ByVal Config_Sensor_Num As UInt16, ByVal Data_Num As UInt16) As String
        ' Config_Sensor_Num picks the format, and any type not listed gives "". Types 1 to 3 show
        ' &H7FFF as "++++" and &H7FFE as "####". Types 5 to 8 show &H7FFF as "+ + +" and &HFFFF as
        ' "x x x".
        Dim str As String = ""


        Select Case Config_Sensor_Num
            Case 2                '温度
                '------------------------------------------------------------------------------------'
                If (Data_Num = &H7FFF) Then
                    str = "++++°C,++++°F"

                ElseIf (Data_Num = &H7FFE) Then
                    str = "####°C,####°F"

                Else
                    ' Temperature is signed: &HFFF6 is -10, giving "-10°C,14°F".
                    str = Cint16(Data_Num) & "°C," & Format((32 + (Cint16(Data_Num) * 1.8)), "0") & "°F"

                End If
            Case 1
                '---------------------------------------------------------------------------------'

                If (Data_Num = &H7FFF) Then
                    str = "++++kPa,++++bar,++++psi"

                ElseIf (Data_Num = &H7FFE) Then
                    str = "####kPa,####bar,####psi"
                Else
                    ' Pressure is unsigned kPa: 250 gives "250kPa,2.50bar,36.25psi".
                    str = Data_Num & "kPa," & Format((Data_Num / 100), "0.00") & "bar," & Format((Data_Num * 0.145), "0.00") & "psi"


                End If
            Case 3          '模拟量
                '----------------------------------------------------------------------'
                If (Data_Num = &H7FFF) Then
                    str = "++++%"

                ElseIf (Data_Num = &H7FFE) Then
                    str = "####%"

                Else
                    str = Data_Num & "%"

                End If
            ' Type 5 shows the raw number; type 6 divides by 10, and types 7 and 8 divide by 100.
            Case 5
                '-----------------------------------------------------------------------------------'
                If (Data_Num = &H7FFF) Then
                    str = "+ + +"
                ElseIf (Data_Num = &HFFFF) Then
                    str = "x x x"

                Else
                    str = Data_Num

                End If


            Case 6
                '-------------------------------------------------------------------------------------'
                If (Data_Num = &H7FFF) Then
                    str = "+ + +"

                ElseIf (Data_Num = &HFFFF) Then
                    str = "x x x"
                Else
                    str = Format((Data_Num / 10), "#0.0")


                End If
            Case 7, 8
                '---------------------------------------------------------------------------------------'
                If (Data_Num = &H7FFF) Then
                    str = "+ + +"

                ElseIf (Data_Num = &HFFFF) Then
                    str = "x x x"
                Else
                    str = Format((Data_Num / 100), "#0.00")

                End If


            Case Else

        End Select
        Return str


    End Function
    '----------------------------------------------------------------------------------'
    Public Sub Data_dis(ByRef Lab As Label, ByVal Var As UInt16, ByVal Uint As String, ByVal dot As Byte)
        ' The value is unsigned. dot 0 shows whole units, 1 shows tenths and any other value shows
        ' hundredths: 1234 with dot 1 gives "123.4".
        If (Var = &H7FFF) Then
            Lab.Text = "++++" + Uint
        ElseIf (Var = &H7FFE) Then
            Lab.Text = "####" + Uint
        Else
            If dot = 0 Then
                Lab.Text = Format((Var), "#0") & Uint

            ElseIf dot = 1 Then
                Lab.Text = Format((Var / 10), "#0.0") & Uint
            Else
                Lab.Text = Format((Var / 100), "#0.00") & Uint

            End If
        End If
    End Sub
    '-------------------------------------------------------------'
    Public Function Get_Input_String(ByVal Config_I0_Num As UInt16, ByVal Data_Num As UInt16, Optional ByVal Dis_str As Boolean = True) As String
        Dim str_tmp As String
        Dim str_C, str_E As String
        ' Custom names live in ModConfig in two areas, one per language. Each entry is 15 words
        ' apart and 10 of them are read. Both areas are read every time.
        str_C = stringFromConfig(HMC6000_PYStrStart + Data_Num * 15, 10, 2)
        str_E = stringFromConfig(HMC6000_PYStrStart_US + Data_Num * 15, 10, 2)
        If CDbl(InitValue(1)) = 0 Then
            str_tmp = str_C

        Else
            str_tmp = str_E

        End If
        ' The custom name is used only when the channel's ModConfig value is 1, the name is not
        ' empty and Dis_str is True. Otherwise the value indexes the input table.
        If (ModConfig(Config_I0_Num) = 1 And Len(str_tmp) <> 0 And Dis_str = True) Then
            Return str_tmp
        Else
            Try
                If CDbl(InitValue(1)) = 0 Then
                    Return Input_C(ModConfig(Config_I0_Num))
                Else
                    Return Input_E(ModConfig(Config_I0_Num))
                End If
            Catch ex As Exception
                Return "Error：" & Config_I0_Num
            End Try
        End If
    End Function
    '------------------------------------------------------------'
    Public Function Get_Output_String(ByVal Config_I0_Num As UInt16, ByVal Data_Num As UInt16, Optional ByVal Dis_str As Boolean = True) As String

        ' Names come from Output_C or Output_E indexed by ModConfig(Config_I0_Num). An index
        ' outside the table gives "Error：" and the index.
        Try

            If CDbl(InitValue(1)) = 0 Then
                Return Output_C(ModConfig(Config_I0_Num))
            Else
                Return Output_E(ModConfig(Config_I0_Num))
            End If
        Catch ex As Exception
            Return "Error：" & Config_I0_Num
        End Try

    End Function
    '------------------------------------------------------------'
    Public Function Get_Sensor_String(ByVal Config_Sensor_Num As UInt16, ByVal Data_Num As UInt16, Optional ByVal Dis_str As Boolean = True) As String
        Dim str_tmp As String
        Try
            If CDbl(InitValue(1)) = 0 Then
                str_tmp = stringFromConfig(HMC6000_PYStrStart + Data_Num * 15, 10, 2)
            Else
                str_tmp = stringFromConfig(HMC6000_PYStrStart_US + Data_Num * 15, 10, 2)

            End If
            ' Asc throws on an empty name, so an empty custom name reaches the Catch and gets the
            ' default numbered label too.
            If Asc(str_tmp) = 0 Or Not Dis_str Then
                If CDbl(InitValue(1)) = 0 Then
                    str_tmp = "传感器" & Config_Sensor_Num
                Else
                    str_tmp = "Sensor " & Config_Sensor_Num
                End If
            End If

        Catch ex As Exception
            If CDbl(InitValue(1)) = 0 Then
                Return "传感器" & Config_Sensor_Num
            Else
                Return "Sensor " & Config_Sensor_Num
            End If
        End Try

        Return str_tmp
    End Function


    ''' <summary>
    ''' Rebuilds the child nodes of TreeView1's third child under the first root. flag 0 builds five
    ''' nodes, four AUX sensors and the display choice. Any other value builds eight, with three ECU
    ''' readings added in front.
    ''' </summary>
    Sub UpdateTree(ByVal flag As Integer)
        If (flag = 0) Then
            With FrmMain.TreeView1.Nodes(0).Nodes(2)
                .Nodes.Clear()
                If CDbl(InitValue(1)) = 0 Then
                    .Nodes.Add("Flex1", "可编程传感器1(水温)")
                    .Nodes.Add("Flex2", "可编程传感器2(油温)")
                    .Nodes.Add("Flex3", "可编程传感器3(油压)")
                    .Nodes.Add("Flex4", "可编程传感器4")
                    .Nodes.Add("OilTempDisplay", "通道显示选择")
                Else
                    .Nodes.Add("Flex1", "AUX. Sensor 1(Water Temp)")
                    .Nodes.Add("Flex2", "AUX. Sensor 2(Oil Temp)")
                    .Nodes.Add("Flex3", "AUX. Sensor 3(Oil Press)")
                    .Nodes.Add("Flex4", "AUX. Sensor 4")
                    .Nodes.Add("OilTempDisplay", "Channel Display")
                End If
                ' The AUX sensors and the display node keep the tags &H102300 to &H102700 in both
                ' layouts, so code keyed on a node's Tag finds the same entries either way.
                .Nodes(0).Tag = &H102300
                .Nodes(1).Tag = &H102400
                .Nodes(2).Tag = &H102500
                .Nodes(3).Tag = &H102600
                .Nodes(4).Tag = &H102700
            End With
            Return
        End If
        With FrmMain.TreeView1.Nodes(0).Nodes(2)
            .Nodes.Clear()

            If CDbl(InitValue(1)) = 0 Then
                .Nodes.Add("WaterTemp", "ECU 水温")
                .Nodes.Add("OilTemp", "ECU 油温")
                .Nodes.Add("OilPress", "ECU 油压")
                .Nodes.Add("Flex1", "可编程传感器1")
                .Nodes.Add("Flex2", "可编程传感器2")
                .Nodes.Add("Flex3", "可编程传感器3")
                .Nodes.Add("Flex4", "可编程传感器4")
                .Nodes.Add("OilTempDisplay", "通道显示选择")
            Else
                .Nodes.Add("WaterTemp", "ECU Water Temp")
                .Nodes.Add("OilTemp", "ECU Oil Temp")
                .Nodes.Add("OilPress", "ECU Oil Press")
                .Nodes.Add("Flex1", "AUX. Sensor 1")
                .Nodes.Add("Flex2", "AUX. Sensor 2")
                .Nodes.Add("Flex3", "AUX. Sensor 3")
                .Nodes.Add("Flex4", "AUX. Sensor 4")
                .Nodes.Add("OilTempDisplay", "Channel Display")
            End If


            .Nodes(0).Tag = &H102000
            .Nodes(1).Tag = &H102100
            .Nodes(2).Tag = &H102200
            .Nodes(3).Tag = &H102300
            .Nodes(4).Tag = &H102400
            .Nodes(5).Tag = &H102500
            .Nodes(6).Tag = &H102600
            .Nodes(7).Tag = &H102700
        End With


    End Sub

    ''' <summary>
    ''' 把一个字符串一半的内容放到Config里面存储;最后一个一定是0
    ''' </summary>
    Public Sub string2Config(ByVal startAddr As Integer, ByVal str As String, Optional ByVal flag As Integer = 1, Optional ByVal Length As Short = 10)
        ' Nothing writes nothing. Otherwise the trimmed text is stored as UTF-8, two bytes per
        ' word, in InitConfig when flag is 0 and in IndataConfig for any other value.
        If (str Is Nothing) Then Exit Sub
        str = str.Trim

        Dim data1 As List(Of Byte) = New List(Of Byte)

        Dim enc As New Text.UTF8Encoding
        Dim tempChar As String
        Dim tempBytes() As Byte

        Dim tempInt As UInt16 = 0
        For i1 As UInt16 = 1 To str.Length
            tempChar = Mid$(str, i1, 1)
            tempBytes = enc.GetBytes(tempChar)
            ' Whole characters are added while the total stays below Length*2 bytes, so at least
            ' one zero byte follows the text. With Length 10 at most 19 bytes are stored, and a
            ' 3-byte character arriving at 17 bytes is dropped.
            If tempBytes.Length + data1.Count >= Length * 2 Then
                Exit For
            Else
                data1.AddRange(tempBytes)
            End If
        Next

        ' The rest of the 20 (Length*2) bytes is padded with zeros, so the conversion below always
        ' has bytes to read.
        For i As UInt16 = data1.Count + 1 To Length * 2
            data1.Add(0)
        Next

        For i As Integer = 0 To Length - 1
            ' On a little-endian machine the earlier byte lands in the low half of the word, which
            ' stringFromConfig relies on.
            tempInt = BitConverter.ToUInt16(data1.ToArray, i * 2)

            If flag = 0 Then
                InitConfig(startAddr + i) = tempInt
            Else
                IndataConfig(startAddr + i) = tempInt
            End If

        Next

    End Sub

    Public Function stringFromConfig(ByVal startAddr As Integer, Optional ByVal Length As Short = 10, Optional ByVal fromWhere As Integer = 1) As String
        ' Rebuilds text stored by string2Config. fromWhere 0 reads InitConfig, 1 reads
        ' IndataConfig and 2 reads ModConfig. Any other value leaves tempUInt at 0, so the result
        ' is "".
        Dim result As String = ""

        Dim data1 As List(Of Byte) = New List(Of Byte)

        Dim tempUInt As UInt16
        Dim tempByte() As Byte
        For i As Integer = 0 To Length - 1
            Select Case fromWhere
                Case 0
                    tempUInt = InitConfig(startAddr + i)
                Case 1
                    tempUInt = IndataConfig(startAddr + i)
                Case 2
                    tempUInt = ModConfig(startAddr + i)
            End Select


            tempByte = BitConverter.GetBytes(tempUInt)
            ' A zero low byte ends the text before this word.
            If (tempByte(0) = 0) Then
                Exit For
            End If

            ' A zero high byte ends the text after this word's low byte.
            If (tempByte(1) = 0) Then
                data1.Add(tempByte(0))
                Exit For
            End If
            data1.AddRange(tempByte)
        Next

        Dim enc As New Text.UTF8Encoding()
        ' Text stored as bytes longer than Length words is cut at the word limit before decoding.
        result = enc.GetString(data1.ToArray)
        result = result.Trim

        Return result
    End Function


    Public Sub ChkTxtMaxByte_UTF8(ByVal sender As Object, Optional ByVal MaxByte As Integer = 20)
        ' Trims a text control, accessed late-bound through sender, to at most MaxByte - 1 UTF-8
        ' bytes. This matches string2Config's limit of 19 bytes when MaxByte is 20.
        Dim i As Integer
        Dim tmpInt As Integer
        ' Text already at exactly MaxByte - 1 bytes is reassigned unchanged, which moves the caret
        ' to the end.
        If System.Text.Encoding.UTF8.GetBytes(sender.Text).Length >= MaxByte - 1 Then
            ' A character from the Basic Multilingual Plane takes at most three UTF-8 bytes, so
            ' prefixes shorter than MaxByte\3 characters stay under the limit and are skipped.
            ' With MaxByte 20 and 3-byte characters, seven characters reach 21 bytes and six are
            ' kept.
            For i = MaxByte \ 3 To MaxByte - 1
                tmpInt = System.Text.Encoding.UTF8.GetBytes(Microsoft.VisualBasic.Left(sender.Text, i)).Length
                If tmpInt = MaxByte - 1 Then
                    sender.Text = Microsoft.VisualBasic.Left(sender.Text, i)
                    sender.SelectionStart = sender.Text.Length
                    Exit For
                ElseIf tmpInt >= MaxByte Then
                    sender.Text = Microsoft.VisualBasic.Left(sender.Text, i - 1)
                    sender.SelectionStart = sender.Text.Length
                    Exit For
                End If
            Next
        End If
    End Sub


    Public Function GetMonitorValue(ByVal monitorValue As UInt16, Optional ByVal Point As Integer = -1, Optional ByVal OnlyValue As Boolean = False) As String

        ' The values &H7FFF and &H7FFE become markers unless OnlyValue is set. Everything else is
        ' read as signed.
        If (monitorValue = &H7FFF) And (OnlyValue = False) Then
            Return "++++"
        ElseIf (monitorValue = &H7FFE) And (OnlyValue = False) Then
            Return "####"
        ElseIf Point = 1 Then
            Return Format((Cint16(monitorValue) / 10.0), "0.0")
        ElseIf Point = 2 Then
            Return Format((Cint16(monitorValue) / 100.0), "0.00")
        ElseIf Point = 3 Then
            Return Format((Cint16(monitorValue) / 1000.0), "0.000")
        ElseIf Point = 10 Then
            ' Point 1, 2 or 3 divides by a power of ten: &HFF9C (-100) with Point 1 gives "-10.0".
            ' Point 10 divides with truncation, so 1234 gives "123". Any other Point shows the
            ' whole number.
            Return Format((Cint16(monitorValue) \ 10), "0")
        Else
            Return CInt(Cint16(monitorValue))
        End If

    End Function

    Public Function GetMonitorValueU(ByVal monitorValue As UInt16, Optional ByVal Point As Integer = -1, Optional ByVal OnlyValue As Boolean = False) As String

        ' Same rules, but unsigned: &HFF9C with Point 1 gives "6543.6". Point 10 has no case here.
        If (monitorValue = &H7FFF) And (OnlyValue = False) Then
            Return "++++"
        ElseIf (monitorValue = &H7FFE) And (OnlyValue = False) Then
            Return "####"
        ElseIf Point = 1 Then
            Return Format((monitorValue / 10.0), "0.0")
        ElseIf Point = 2 Then
            Return Format((monitorValue / 100.0), "0.00")
        ElseIf Point = 3 Then
            Return Format((monitorValue / 1000.0), "0.000")
        Else
            Return monitorValue.ToString
        End If

    End Function

    Public Sub AddComboItem(ByRef Combo As ComboBox, ByVal Str_C() As String, ByVal Str_E() As String)

        ' Replaces the whole list, so a previous selection is lost when the language changes.
        Combo.Items.Clear()
        If (CDbl(InitValue(1)) = 0) Then
            Combo.Items.AddRange(Str_C)
        Else
            Combo.Items.AddRange(Str_E)
        End If

    End Sub

    ''' <summary>
    ''' 设置一个控件的字符串最大长度
    ''' Microsoft.VisualBasic.Left
    ''' </summary>
    ''' <param name="sender">需要控件的名称</param>
    ''' <param name="MaxByte">个数</param>
    Public Sub ChkTxtMaxByte(ByVal sender As Object, Optional ByVal MaxByte As Integer = 20)
        ' Limits a text control to MaxByte counted bytes as measured by GetStrByteNums, then moves
        ' the caret to the end.
        Dim GetByte As Integer
        Dim Num1 As Integer
        Dim sendertext As String
        Dim sendertextleft As String
        If GetStrByteNums(sender.Text) > MaxByte Then
            sendertext = sender.Text
            ' Every character counts one or two, so prefixes shorter than MaxByte/2 characters
            ' cannot reach the limit. For example, MaxByte 20 with "A" followed by fifteen wide
            ' characters: 10 characters count 19 and 11 count 21, so 10 characters are kept.
            For Num1 = Int(MaxByte / 2) To MaxByte
                sendertextleft = Microsoft.VisualBasic.Left(sendertext, Num1)
                GetByte = GetStrByteNums(sendertextleft)
                If GetByte = MaxByte Then
                    sender.Text = Microsoft.VisualBasic.Left(sendertext, Num1)
                    sender.SelectionStart = sender.Text.Length
                    Exit For
                ElseIf GetByte > MaxByte Then
                    sender.Text = Microsoft.VisualBasic.Left(sendertext, Num1 - 1)
                    sender.SelectionStart = sender.Text.Length
                    Exit For
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' 获取字符串的长度
    ''' </summary>
    Public Function GetStrByteNums(ByVal tempStr As String) As Integer
        ' Counts one for each UTF-16 character below 256 and two for any other, so "A" followed by
        ' a CJK ideograph counts 3.
        Dim ByteLen, i As Integer
        ByteLen = 0
        For i = 0 To Microsoft.VisualBasic.Len(tempStr) - 1
            If AscW(tempStr.Substring(i, 1)) < 256 Then
                ByteLen = ByteLen + 1
            Else
                ByteLen = ByteLen + 2
            End If


        Next
        Return ByteLen
    End Function
    ''' <summary>
    ''' Identical test to BitDataN: bit d1, masked to 0 to 15, of D.
    ''' </summary>
    Public Function BitByteN(ByVal D As UInt16, ByVal d1 As UInt16) As Boolean
        BitByteN = IIf((((D >> (d1 And &HF)) And 1) = 1), True, False)
    End Function
End Module
