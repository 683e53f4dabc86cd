' Drives serial traffic between the form and a controller module. It sets up shared buffers and
' port settings, then runs a state machine that advances one step per call: it connects, reads the
' module's configuration and live registers, and carries out queued requests for remote control,
' reading or writing the configuration, reading or clearing the event log, and writing JZ data.
' Configuration is kept in two parallel word arrays: ModConfig holds what the module last reported
' and IndataConfig holds the edited values, and WriteConfig sends only the indices where they
' differ. Text settings are packed into those arrays in 15-word blocks and converted by
' String_To_IndataConfig and Config_To_String. All module traffic goes through ReadWriteData,
' whose results are read from InData, so each copy out of InData must directly follow the read
' that filled it.
Imports Microsoft.VisualBasic
Imports System
Imports System.Math
Imports System.IO.Ports
Imports System.Windows.Forms
Module HMC6000MainF


#Region "初始化"
    ''' <summary>
    ''' Sizes the shared buffers, loads saved settings, builds the default configuration and port
    ''' settings, and enables TmrMain only at the very end, once all of that is in place.
    ''' </summary>
    Public Sub Works()
        ' Configuration arrays get one slot for each index 0..HMC6000_PYMAX-1, the same range
        ' WriteConfig walks. JZAddrBuf starts with a single element, which step 9 of HMC6000_Main
        ' reads as "write consecutive registers".
        ReDim IndataConfig(HMC6000_PYMAX - 1)
        ReDim ModConfig(HMC6000_PYMAX - 1)
        ReDim BitData(20)
        ReDim RealTimeData(198)
        ReDim JZSJData(37)
        ReDim GetName(HMC6000_PYMAX - 1)
        ReDim InitConfig(HMC6000_PYMAX - 1)
        ReDim JZAddrBuf(0)
        ' InitValue must be filled before anything below reads it. InitValue(1) selects the
        ' language (0 gives the Chinese texts in this module, 1 the English ones) and InitValue(3)
        ' holds the baud rate as text.
        ReadInitValue() '读取上一次配置
        ReadWords()

        InitConfig_Init()
        AlarmName()
        ' Both copies start from the same defaults, so WriteConfig finds no differing index and
        ' writes nothing until IndataConfig is edited or refreshed.
        InitConfig.CopyTo(IndataConfig, 0)
        InitConfig.CopyTo(ModConfig, 0)
        Config_To_String()

        ' CInt throws if the saved text is not numeric. Eight data bits and two stop bits are
        ' fixed here, and parity is left as the port already has it.
        COM.BaudRate = CInt(InitValue(3)) '将串口的波特率改为上一次改的值
        COM.DataBits = 8
        COM.StopBits = IO.Ports.StopBits.Two
        ' All five items are cleared first so at most one ends up checked. A saved rate other than
        ' the five listed leaves none checked.
        FrmMain.ToolStripMenuItem1.Checked = False
        FrmMain.ToolStripMenuItem2.Checked = False
        FrmMain.ToolStripMenuItem3.Checked = False
        FrmMain.ToolStripMenuItem4.Checked = False
        FrmMain.ToolStripMenuItem5.Checked = False
        Select Case InitValue(3)
            Case "2400"
                FrmMain.ToolStripMenuItem1.Checked = True
            Case "4800"
                FrmMain.ToolStripMenuItem2.Checked = True
            Case "9600"
                FrmMain.ToolStripMenuItem3.Checked = True
            Case "19200"
                FrmMain.ToolStripMenuItem4.Checked = True
            Case "38400"
                FrmMain.ToolStripMenuItem5.Checked = True
        End Select
        FrmMain.TmrMain.Enabled = True
    End Sub


#End Region

#Region "字符与索引的转换"
    ''' <summary>
    ''' Packs the twelve edited strings (0..11) into the configuration array, with string i starting
    ''' at HMC6000_PYStrStart + 15*i; for example, string 3 starts at HMC6000_PYStrStart + 45. Block
    ''' 12 is not packed here, and WriteConfig skips it as well.
    ''' </summary>
    Public Sub String_To_IndataConfig()
        Dim i As UInt16
        ' With ContorlSoftVer 0 only the table at HMC6000_PYStrStart is used. Otherwise the edited
        ' string goes into the Chinese or English copy according to InitValue(1), and both tables
        ' are rewritten, so the other language keeps its previous text.
        If ContorlSoftVer = 0 Then

            For i = 0 To 11
                Config_string_define(i) = Str_sd(Config_string_define(i), False)
                Set_Str_Name(HMC6000_PYStrStart + 15 * i, Config_string_define(i), 2)
            Next
        Else
            For i = 0 To 11
                Config_string_define(i) = Str_sd(Config_string_define(i), False)
                If CDbl(InitValue(1)) = 0.0 Then
                    Config_string_define_CN(i) = Config_string_define(i)
                Else
                    Config_string_define_US(i) = Config_string_define(i)
                End If
                Set_Str_Name(HMC6000_PYStrStart + 15 * i, Config_string_define_CN(i), 2)
                Set_Str_Name(HMC6000_PYStrStart_US + 15 * i, Config_string_define_US(i), 2)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Unpacks the 15-word blocks into string arrays. Callers here pass 1 right after ModConfig is
    ''' refreshed, so only the display copies (_dis) change. They pass 2 right after the module is
    ''' copied into IndataConfig, so the edit copies change. The default 0, used at start-up while
    ''' both arrays are equal, fills edit and display copies together.
    ''' </summary>
    Public Sub Config_To_String(Optional ByVal Config_flag As Byte = 0)
        Dim i As UInt16
        ' ContorlSoftVer 0 reads 14 blocks (0..13) from one table. Any other value reads 13 blocks
        ' (0..12) from both the Chinese and English tables, and InitValue(1) chooses which table
        ' the language-neutral arrays take.
        If ContorlSoftVer = 0 Then
            If Config_flag = 1 Then
                For i = 0 To 13
                    Config_string_define_dis(i) = Get_Str_Name(HMC6000_PYStrStart + 15 * i, Config_flag, True)
                Next
            ElseIf Config_flag = 2 Then
                For i = 0 To 13
                    Config_string_define(i) = Get_Str_Name(HMC6000_PYStrStart + 15 * i, Config_flag, True)

                    ' Here both language arrays draw on the same single table, and only the one
                    ' that InitValue(1) names is updated.
                    If CDbl(InitValue(1)) = 0.0 Then
                        Config_string_define_CN(i) = Get_Str_Name(HMC6000_PYStrStart + 15 * i, Config_flag, True)
                    Else
                        Config_string_define_US(i) = Get_Str_Name(HMC6000_PYStrStart + 15 * i, Config_flag, True)
                    End If
                Next
            Else
                For i = 0 To 13
                    Config_string_define(i) = Get_Str_Name(HMC6000_PYStrStart + 15 * i, Config_flag, True)
                    Config_string_define_dis(i) = Config_string_define(i)
                Next
            End If
        Else
            If Config_flag = 1 Then
                For i = 0 To 12
                    Config_string_define_CN_dis(i) = Get_Str_Name(HMC6000_PYStrStart + 15 * i, Config_flag, True)
                    Config_string_define_US_dis(i) = Get_Str_Name(HMC6000_PYStrStart_US + 15 * i, Config_flag, True)
                    If CDbl(InitValue(1)) = 0 Then
                        Config_string_define_dis(i) = Config_string_define_CN_dis(i)
                    Else
                        Config_string_define_dis(i) = Config_string_define_US_dis(i)
                    End If

                Next
            ElseIf Config_flag = 2 Then
                For i = 0 To 12
                    Config_string_define_CN(i) = Get_Str_Name(HMC6000_PYStrStart + 15 * i, Config_flag, True)
                    Config_string_define_US(i) = Get_Str_Name(HMC6000_PYStrStart_US + 15 * i, Config_flag, True)
                    If CDbl(InitValue(1)) = 0 Then
                        Config_string_define(i) = Config_string_define_CN(i)
                    Else
                        Config_string_define(i) = Config_string_define_US(i)
                    End If
                Next
            Else
                For i = 0 To 12
                    Config_string_define_CN(i) = Get_Str_Name(HMC6000_PYStrStart + 15 * i, Config_flag, True)
                    Config_string_define_US(i) = Get_Str_Name(HMC6000_PYStrStart_US + 15 * i, Config_flag, True)
                    If CDbl(InitValue(1)) = 0 Then
                        Config_string_define_dis(i) = Config_string_define_CN(i)
                        Config_string_define(i) = Config_string_define_CN(i)
                    Else
                        Config_string_define_dis(i) = Config_string_define_US(i)
                        Config_string_define(i) = Config_string_define_US(i)
                    End If
                Next
            End If
        End If
    End Sub
#End Region
#Region "读配置"
    ''' <summary>
    ''' Returns False with no message while Com_Hold is set, and shows a failure message when the
    ''' module read fails. On success ModConfig, the display strings and the alarm names reflect the
    ''' module. IndataConfig is left for the caller to update, as step 5 of HMC6000_Main does by
    ''' copying InData into it.
    ''' </summary>
    Public Function ReadConfig() As Boolean
        ReadConfig = False
        If Not Com_Hold Then
            ReadWriteFlag = 1
            If ReadModConfig() = False Then
                MsgBox(Info(ParaSet.info_Text.读取数据失败), MsgBoxStyle.Critical)
            Else
                InData.CopyTo(ModConfig, 0)
                Config_To_String(1)
                AlarmName()
                ReadConfig = True

            End If

        End If
    End Function
#End Region

#Region "写配置"

    ''' <summary>
    ''' Marks string blocks 0..11 as writable (&amp;H1) and block 12 as not, so WriteConfig never
    ''' sends the thirteenth block of either language table.
    ''' </summary>
    Private Sub Config_string_addr_init()
        Dim i As UInt16 = 0
        For i = 0 To 12
            Config_string_addr(i) = &H1
        Next
        Config_string_addr(12) = &H0
    End Sub
    ''' <summary>
    ''' Walks every configuration index and writes, one register at a time, only those where
    ''' IndataConfig differs from ModConfig. ModConfig must therefore hold a fresh read of the
    ''' module beforehand, which step 6 of HMC6000_Main arranges. The result rests on the final
    ''' progress value reaching exactly 100, not on a count of successful writes.
    ''' </summary>
    Public Function WriteConfig() As Boolean
        Dim i As Integer, Addr As UInt16 = &H0, ContinueCon As Boolean = False, AllWritten As Boolean = False
        WriteConfig = False
        If Com_Hold Then Exit Function
        Config_string_addr_init()
        ' Each range maps its index to a register as the block base plus the offset into the
        ' range; for example, i = HMC6000_PY1 + 3 goes to EngineAddr + 3.
        For i = 0 To HMC6000_PYMAX - 1
            ' A CancelFlag of 0, set elsewhere, falls through to the ElseIf and ends the loop at
            ' the next index, whether or not that index differs.
            If ModConfig(i) <> IndataConfig(i) And CancelFlag <> 0 Then
                If i < HMC6000_PY1 Then
                    Addr = StateAddr + i
                ElseIf i < HMC6000_PY2 Then
                    Addr = EngineAddr + i - HMC6000_PY1
                    ' These limits compare against RealTimeData(26), the word read from register
                    ' &H2A in step 2. Below 1008, engine indices from 57 up are skipped; below
                    ' 1009, those from 60 up.
                    If RealTimeData(26) < 1008 And i >= 57 Then ContinueCon = True
                    If RealTimeData(26) < 1009 And i >= 60 Then ContinueCon = True
                ElseIf i < HMC6000_PY3 Then
                    Addr = SensorAddr + i - HMC6000_PY2
                ElseIf i < HMC6000_PY4 Then
                    Addr = InputAddr + i - HMC6000_PY3
                ElseIf i < HMC6000_PY5 Then
                    Addr = OutputAddr + i - HMC6000_PY4
                ElseIf i < HMC6000_PY6 Then
                    Addr = ModuleAddr + i - HMC6000_PY5
                    ' The module block is gated the same way: below 1007 indices from 450 up are
                    ' skipped, and below 1008 from 451 up. The Config2100 block below is skipped
                    ' entirely when the value is under 1004.
                    If RealTimeData(26) < 1007 And i >= 450 Then ContinueCon = True
                    If RealTimeData(26) < 1008 And i >= 451 Then ContinueCon = True
                ElseIf i < HMC6000_PYStrStart Then
                    Addr = Config2100Addr + i - HMC6000_PY6
                    If RealTimeData(26) < 1004 Then ContinueCon = True
                ElseIf i < HMC6000_PYStrStart_US Then

                    ' Block number of this string, at 15 words per block. If the block is not
                    ' marked &H1, i jumps to the block's last word so that Next resumes at the
                    ' following block; for example, any word of block 12 sets i to
                    ' HMC6000_PYStrStart + 194.
                    Addr = (i - HMC6000_PYStrStart) \ 15
                    If Config_string_addr(Addr) <> &H1 Then
                        ContinueCon = True
                        i = HMC6000_PYStrStart + (Addr + 1) * 15 - 1
                    End If
                    Addr = StringAddr + i - HMC6000_PYStrStart
                ElseIf i < HMC6000_PYMAX Then
                    ' With ContorlSoftVer 0 the whole English table is skipped by jumping i to the
                    ' last index, which ends the loop.
                    If ContorlSoftVer = 0 Then
                        ContinueCon = True
                        i = HMC6000_PYMAX - 1
                    Else
                        Addr = (i - HMC6000_PYStrStart_US) \ 15
                        If Config_string_addr(Addr) <> &H1 Then
                            ContinueCon = True
                            i = HMC6000_PYStrStart_US + (Addr + 1) * 15 - 1
                        End If
                        Addr = StringAddr_US + i - HMC6000_PYStrStart_US
                    End If
                Else
                    ContinueCon = True
                End If
                If ContinueCon = False Then
                    ' For a module recorded as HMC6000A, registers &H1127 to &H112A are not
                    ' written even when they differ.
                    If InitValue(0) = "HMC6000A" Then
                        If (Addr < &H1127 Or Addr > &H112A) Then
                            If Not ReadWriteData(0, 6, Addr, IndataConfig(i), 0) Then
                                If MsgBox(Info(ParaSet.info_Text.写入数据失败), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.OkCancel) = MsgBoxResult.Retry Then
                                    ' Decrementing i makes Next return to the same index, so a
                                    ' retry re-sends just that one word.
                                    i = i - 1
                                Else
                                    Exit For
                                End If
                            End If
                        End If
                    Else
                        If Not ReadWriteData(0, 6, Addr, IndataConfig(i), 0) Then
                            If MsgBox(Info(ParaSet.info_Text.写入数据失败), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.OkCancel) = MsgBoxResult.Retry Then
                                i = i - 1
                            Else
                                Exit For
                            End If
                        End If
                    End If
                Else
                    ' Cleared here so that one skipped index does not suppress the writes of the
                    ' indices after it.
                    ContinueCon = False
                End If
            ElseIf CancelFlag = 0 Then
                AllWritten = False
                FrmMain.ToolStripProgressBar1.Visible = False
                FrmMain.Button1.Visible = False
                Exit Function
            End If
            FrmMain.ToolStripProgressBar1.Visible = True
            FrmMain.Button1.Visible = True
            ' Progress runs from 30 toward 100 across the indices: i = 446 gives 30 + 31220 \ 892
            ' = 65, and i = 892 gives 30 + 70 = 100.
            FrmMain.ToolStripProgressBar1.Value = 30 + (i * 70 \ 892)
        Next
        If FrmMain.ToolStripProgressBar1.Value = 100 Then AllWritten = True
        WriteConfig = AllWritten
    End Function
#End Region

#Region "HMC6000工作流程"
    ''' <summary>
    ''' Each call advances WorkNum and runs the step for its new value. A failed transfer sets
    ''' WorkNum to 0, so the next call reopens the port in step 1. Leaving WorkNum at 2 makes the
    ''' next call poll live data in step 3. Steps 4 to 9 each handle one ComCmd request; a step
    ''' keeps its own number when the next request is pending and otherwise drops back to 2.
    ''' </summary>
    Public Sub HMC6000_Main()
        Dim i As Integer
        WorkNum = WorkNum + 1
        Select Case WorkNum
            Case 1 '上电第一次不在监测数据，防止和初始化程序冲突造成误判
                ' Clears every request except RData and RModeConfig. Setting RModeConfig to True
                ' makes step 2 reread the configuration after each reconnect.
                ComCmd.RConfig = False
                ComCmd.WConfig = False
                ComCmd.RData = True
                ComCmd.RModeConfig = True
                ComCmd.WriteJZData = 0
                ComCmd.RemoteControl = 0

                ' If Com_Err is set or OpenCom fails, WorkNum returns to 0 and this step is
                ' retried on the next call.
                If Not Com_Err Then
                    If Not OpenCom() Then
                        WorkNum = 0
                    End If
                Else
                    WorkNum = 0
                End If

            Case 2 ''''读配置文件
                ' Step 2 works once per connection: RModeConfig is cleared at its end, and while
                ' it stays False the step returns at once, leaving WorkNum at 2 so the next call
                ' polls.
                If ComCmd.RModeConfig = False Then Exit Sub
                ' The single word at &H2A is kept in RealTimeData(26). Step 3 and WriteConfig
                ' compare it against 1004..1009 to decide how many words to read and which indices
                ' to skip.
                If Not ReadWriteData(ModAddr, 3, &H2A, 1, 0) Then
                    WorkNum = 0
                    Exit Sub
                Else
                    RealTimeData(26) = InData(0)
                End If
                ContorlSoftVer = 1
                ' Only the success of this one-word read at StateAddr is checked here.
                If Not ReadWriteData(ModAddr, 3, StateAddr, 1, 0) Then
                    WorkNum = 0
                    Exit Sub
                End If
                ContorlType = 6000
                ' A failed configuration read still falls through to TreeLanguage and the clearing
                ' of RModeConfig. WorkNum 0 then sends the next call back to step 1, which sets
                ' RModeConfig again.
                If Not ReadModConfig() Then
                    WorkNum = 0
                Else
                    InData.CopyTo(ModConfig, 0)
                    Config_To_String(1)
                    AlarmName()
                End If


                FrmMain.TreeLanguage()
                ComCmd.RModeConfig = False

            Case 3  '''读取实时数据

                ' Reads 21 status words when RealTimeData(26) is 1007 or more and 16 otherwise,
                ' then copies 21 entries of InData into BitData in both cases.
                If ContorlType = 6000 Then
                    If RealTimeData(26) >= 1007 Then
                        If Not ReadWriteData(ModAddr, 3, 0, 21, 0) Then
                            WorkNum = 0
                            Exit Sub
                        End If
                    Else

                        If Not ReadWriteData(ModAddr, 3, 0, 16, 0) Then
                            WorkNum = 0
                            Exit Sub
                        End If
                    End If
                    ' ReDim without Preserve gives a fresh 21-slot array on each poll.
                    ReDim BitData(20)


                    For i = 0 To 20
                        BitData(i) = InData(i)
                    Next

                    ' The word at &H29 goes into RealTimeData(25); step 5 uses it to record the
                    ' module type in InitValue(0).
                    If Not ReadWriteData(ModAddr, 3, &H29, 1, 0) Then
                        WorkNum = 0
                        Exit Sub
                    End If
                    RealTimeData(25) = InData(0)
                    If RealTimeData(25) = LORLEVO_US Then
                        ContorlTypeStr = LORLEVO_Str
                    Else

                        ' For any other value a "checking" text is shown in the language of
                        ' InitValue(1): Chinese for 0, otherwise English.
                        ContorlTypeStr = IIf(CDbl(InitValue(1)) = 0.0, "型号检测中", "Type is checking ")
                    End If
                    TypeFlag = True

                    FrmMain.Text = "LORLEVO V" + ContorlSoftVerStr
                End If
                ' A failed read here is ignored and CGQData keeps its previous values. &HF5 words
                ' are requested, and CGQData.Length of them are copied.
                If ReadWriteData(ModAddr, 3, SensorAddr, &HF5, 0) Then
                    For i = 0 To CGQData.Length - 1
                        CGQData(i) = InData(i)
                    Next
                End If

                ' Tag_treeview picks which live block is fetched. HMC6000 words go to
                ' RealTimeData(0..88), RPU560 words start at RealData_PY1 and HMP300 words at
                ' RealData_PY2. &H116000 fetches both the HMP300 and HMC6000 blocks, and &H121000
                ' adds 38 words into JZSJData. Other tags fetch nothing further.
                Select Case Tag_treeview
                    Case &H110000, &H111000, &H112000, &H113000

                        If ContorlType = 6000 Then
                            If Not ReadWriteData(ModAddr, 3, JianKong_HMC6000Addr, 89, 0) Then
                                WorkNum = 0
                            Else
                                For i = 0 To 88
                                    RealTimeData(i) = InData(i)
                                Next
                            End If
                        End If

                    Case &H114000
                        If Not ReadWriteData(ModAddr, 3, JianKong_RPU560Addr, 18, 0) Then
                            WorkNum = 0
                        Else
                            For i = 0 To 17
                                RealTimeData(RealData_PY1 + i) = InData(i)
                            Next
                        End If


                    Case &H115000
                        If Not ReadWriteData(ModAddr, 3, JianKong_HMP300_Addr, 92, 0) Then
                            WorkNum = 0
                        Else
                            For i = 0 To 91
                                RealTimeData(RealData_PY2 + i) = InData(i)
                            Next
                        End If


                    Case &H116000
                        If Not ReadWriteData(ModAddr, 3, JianKong_HMP300_Addr, 92, 0) Then
                            WorkNum = 0
                        Else
                            For i = 0 To 91
                                RealTimeData(RealData_PY2 + i) = InData(i)
                            Next
                            If Not ReadWriteData(ModAddr, 3, JianKong_HMC6000Addr, 89, 0) Then
                                WorkNum = 0
                            Else
                                For i = 0 To 88
                                    RealTimeData(i) = InData(i)
                                Next
                            End If
                        End If

                    Case &H121000

                        If ContorlType = 6000 Then
                            If Not ReadWriteData(ModAddr, 3, JianKong_HMC6000Addr, 89, 0) Then
                                WorkNum = 0
                            Else
                                For i = 0 To 88
                                    RealTimeData(i) = InData(i)
                                Next

                                If Not ReadWriteData(ModAddr, 3, CompanyJZAddr, 38, 0) Then
                                    WorkNum = 0
                                Else
                                    For i = 0 To 37
                                        JZSJData(i) = InData(i)
                                    Next
                                End If
                            End If



                        End If

                    Case &H120000
                        If ContorlType = 6000 Then


                            If Not ReadWriteData(ModAddr, 3, JianKong_HMC6000Addr, 89, 0) Then
                                WorkNum = 0
                            Else
                                For i = 0 To 88
                                    RealTimeData(i) = InData(i)
                                Next
                            End If
                        End If
                End Select

                ' A failure above left WorkNum at 0, so the test for 3 keeps the restart.
                ' Otherwise polling repeats unless a remote-control request is queued.
                If WorkNum = 3 And ComCmd.RemoteControl = 0 Then WorkNum = 2
            Case 4
                ' ComCmd.RemoteControl holds the coil number plus one, so 0 means no request; for
                ' example, 5 drives coil 4.
                If ComCmd.RemoteControl = 0 Then
                    WorkNum = 2
                Else

                    ' While RemoteContorlFlag is 0 the coil is written with 0, otherwise with
                    ' &HFF00; these are the off and on values Modbus defines for function 5. The
                    ' flag is set to 1 after each successful write, so from then on every request
                    ' sends &HFF00.
                    If RemoteContorlFlag = 0 Then
                        If Not ReadWriteData(ModAddr, 5, ComCmd.RemoteControl - 1, 0, 0) Then
                            WorkNum = 0
                            Exit Sub
                        End If
                    Else

                        If Not ReadWriteData(ModAddr, 5, ComCmd.RemoteControl - 1, &HFF00, 0) Then
                            WorkNum = 0
                            Exit Sub
                        End If

                    End If
                    RemoteContorlFlag = 1
                    ComCmd.RemoteControl = 0
                    If WorkNum = 4 And ComCmd.RConfig = False Then WorkNum = 2
                End If
            Case 5
                If ComCmd.RConfig = False Then
                    WorkNum = 2
                Else
                    ' Display_Output_Costom stays True only while the configuration is read, and
                    ' it is cleared at the end of the step whether or not the read worked.
                    Display_Output_Costom = True


                    ContorlType = 6000
                    If ReadConfig() Then
                        FrmMain.ToolStripProgressBar1.Value = 100
                        FrmMain.ToolStripProgressBar1.Visible = False
                        FrmMain.ToolStripProgressBar1.Value = 0

                        ' After a good read InData still holds the module configuration, so it is
                        ' copied into IndataConfig as well. The edit buffer then equals ModConfig,
                        ' and WriteConfig has nothing to send until the user edits.
                        InData.CopyTo(IndataConfig, 0)
                        Config_To_String(2)


                        ReadWriteFlag = 1

                        FrmMain.fr.Enabled = False
                        FrmMain.fr.Enabled = True
                        FrmMain.ToolStripLabel4.Text = IIf(CDbl(InitValue(1)) = 1.0, "Current Module:", "当前模块：")
                        FrmMain.ToolStripLabel4.Visible = True

                        ' A model code of 4310 or 0 records the module as LORLEVO. Any other
                        ' code leaves InitValue(0) unchanged.
                        If RealTimeData(25) = LORLEVO_US Then
                            InitValue(0) = LORLEVO_Str
                        ElseIf RealTimeData(25) = &H0 Then
                            InitValue(0) = LORLEVO_Str
                        End If

                        FrmMain.ToolStripTextBox4.Text = IIf(CDbl(InitValue(1)) = 1.0, "LORLEVOModule", "LORLEVO模块")
                        FrmMain.HMC6000MenuItem.Checked = True
                        FrmMain.RPU560MenuItem.Checked = False
                        FrmMain.ToolStripTextBox4.Visible = True
                        MsgBox(Info(ParaSet.info_Text.读取配置完成), MsgBoxStyle.Information, Info(ParaSet.info_Text.提示))
                        ' Whether IndataConfig(54) is zero or nonzero selects the argument passed
                        ' to UpdateTree.
                        If IndataConfig(54) = 0 Then
                            UpdateTree(0)
                        Else
                            UpdateTree(1)
                        End If


                    Else
                        MsgBox(Info(ParaSet.info_Text.读取数据失败), MsgBoxStyle.Information, Info(ParaSet.info_Text.提示))
                    End If
                    ComCmd.RConfig = False
                    Display_Output_Costom = False
                    ' Stays at 5 only when a write request is queued, so that the next call runs
                    ' step 6.
                    If WorkNum = 5 And ComCmd.WConfig = False Then WorkNum = 2
                End If
            Case 6
                If ComCmd.WConfig = False Then
                    WorkNum = 2
                    Exit Sub
                End If

                ' Levels 0 and 3 are asked for a password first. Writing then goes ahead only for
                ' levels 1, 2, 4 and 5, as they stand after the dialog.
                If OperatePower = 0 Or OperatePower = 3 Then
                    InPW.ShowDialog()
                End If

                If OperatePower = 1 Or OperatePower = 2 Or OperatePower = 4 Or OperatePower = 5 Then
                    FrmMain.ToolStripProgressBar1.Value = 0
                    FrmMain.ToolStripProgressBar1.Visible = True
                    FrmMain.Button1.Text = IIf(CDbl(InitValue(1)) = 1.0, "Cancel", "取消")
                    FrmMain.Button1.Visible = True
                    ReadWriteFlag = 2
                    FrmMain.fr.Enabled = False
                    FrmMain.fr.Enabled = True
                    ComCmd.RModeConfig = True
                    Dim WriteConfig_Flag As Boolean
                    ' ModConfig is refreshed from the module immediately before WriteConfig, so
                    ' differences are measured against what the module holds at that moment.
                    If Not ReadModConfig() Then
                        WorkNum = 0
                    Else
                        InData.CopyTo(ModConfig, 0)
                        WriteConfig_Flag = WriteConfig()
                    End If
                    ' WriteConfig_Flag stays False when the first read fails, so that path also
                    ' reports a write failure.
                    If WriteConfig_Flag Then
                        ComCmd.RModeConfig = True
                        ' A second read refreshes ModConfig, the display strings and the alarm
                        ' names from what the module now holds.
                        If Not ReadModConfig() Then
                            MsgBox(Info(ParaSet.info_Text.写入数据失败), MsgBoxStyle.Information, Info(ParaSet.info_Text.提示))
                            WorkNum = 0
                        Else
                            InData.CopyTo(ModConfig, 0)
                            Config_To_String(1)
                            AlarmName()
                            MsgBox(Info(ParaSet.info_Text.模块配置写入完成), MsgBoxStyle.Information, Info(ParaSet.info_Text.提示))
                            FrmMain.ToolStripProgressBar1.Visible = False
                            FrmMain.Button1.Visible = False
                            FrmMain.TreeLanguage()
                        End If
                    Else
                        MsgBox(Info(ParaSet.info_Text.写入数据失败), MsgBoxStyle.Information, Info(ParaSet.info_Text.提示))
                    End If
                    ' Cleared after a failed or cancelled write too, or later polls would read
                    ' the &H1300 block at its configuration offset.
                    ComCmd.RModeConfig = False
                Else
                    MsgBox(Info(ParaSet.info_Text.密码错误或无权操作), MsgBoxStyle.Information, Info(ParaSet.info_Text.提示))
                    FrmMain.ToolStripProgressBar1.Visible = False
                    FrmMain.Button1.Visible = False
                    FrmMain.ToolStripProgressBar1.Value = 0
                End If
                ' CancelFlag returns to 1 so that a cancel during this write does not stop the
                ' next one.
                CancelFlag = 1
                ComCmd.WConfig = False
                If WorkNum = 6 And ComCmd.ReadEventLog = False Then WorkNum = 2
            Case 7
                If ComCmd.ReadEventLog = False Then
                    WorkNum = 2
                    Exit Sub
                End If
                ' ReadAlarmOrEventLog must also be set for the log to be read; otherwise the
                ' request is simply cleared.
                If ComCmd.ReadAlarmOrEventLog Then
                    If ReadAlarmlog() Then
                        MsgBox(Info(ParaSet.info_Text.读记录成功))
                    Else
                        MsgBox(Info(ParaSet.info_Text.读记录失败))
                    End If
                End If

                FrmMain.ToolStripProgressBar1.Visible = False
                FrmMain.ToolStripProgressBar1.Value = 0
                ComCmd.ReadEventLog = False

                If WorkNum = 7 And ComCmd.ClrEventLog = False Then WorkNum = 2
            Case 8
                If ComCmd.ClrEventLog = False Then
                    WorkNum = 2
                    Exit Sub
                End If

                ' Only level 0 is prompted here. Levels 1 to 5 may clear, and only when
                ' ReadAlarmOrEventLog is set.
                If OperatePower = 0 Then InPW.ShowDialog()
                If (OperatePower = 1 Or OperatePower = 2 Or OperatePower = 3 Or OperatePower = 4 Or OperatePower = 5) And ComCmd.ReadAlarmOrEventLog Then
                    ' Clearing writes 0 to the two header words that ReadAlarmlog reads as the
                    ' record count and the split. The second write is skipped if the first fails.
                    If Not ReadWriteData(0, 6, AlarmLogAddr, 0, 0) Then
                        MsgBox(Info(ParaSet.info_Text.清除记录失败))
                    ElseIf Not ReadWriteData(0, 6, AlarmLogAddr + 1, 0, 0) Then
                        MsgBox(Info(ParaSet.info_Text.清除记录失败))
                    Else
                        ' The grid is emptied only after both writes succeed.
                        Frm_Display_Event.DataGridView1.Rows.Clear()
                        Frm_Display_Event.DataGridView1.Refresh()
                        MsgBox(Info(ParaSet.info_Text.清除记录成功))
                    End If
                End If
                ComCmd.ClrEventLog = False
                If WorkNum = 8 And ComCmd.WriteJZData = 0 Then WorkNum = 2
            Case 9
                If ComCmd.WriteJZData = 0 Then
                    WorkNum = 2
                    Exit Sub
                End If

                ' Levels 0 and 2 are prompted; levels 1, 3, 4 and 5 may write.
                If OperatePower = 0 Or OperatePower = 2 Then InPW.ShowDialog()
                If OperatePower = 1 Or OperatePower = 3 Or OperatePower = 4 Or OperatePower = 5 Then
                    ' While JZAddrBuf keeps its single-element default, values go to consecutive
                    ' registers starting at the low 16 bits of ComCmd.WriteJZData; for example,
                    ' &H12345 sends JZDataBuf(2) to &H2347. With a longer JZAddrBuf each value
                    ' goes to JZAddrBuf(i), so that list needs at least as many entries as
                    ' JZDataBuf.
                    For i = 0 To JZDataBuf.Length - 1
                        If JZAddrBuf.Length = 1 Then
                            If Not ReadWriteData(0, 6, (ComCmd.WriteJZData And &HFFFF) + i, JZDataBuf(i), 0) Then
                                WorkNum = 0
                                ComCmd.WriteJZData = 0
                                Exit Sub
                            End If
                        Else
                            If Not ReadWriteData(0, 6, JZAddrBuf(i), JZDataBuf(i), 0) Then
                                WorkNum = 0
                                ComCmd.WriteJZData = 0
                                Exit Sub
                            End If
                        End If

                    Next
                    ' Shrinking JZAddrBuf back to one element returns the next request to
                    ' consecutive addressing. A failed write exits before this line, so the
                    ' address list stays as it was.
                    ReDim JZAddrBuf(0)

                End If
                ComCmd.WriteJZData = 0
                If WorkNum = 9 Then WorkNum = 2

            ' Any WorkNum above 9 is set to 1, so the next call runs step 2.
            Case Else
                WorkNum = 1
        End Select
    End Sub
#End Region

#Region "读故障报警记录"
    '将事件记录名改为汉字
    Public Function EventLogName(ByVal LogType As Byte, ByVal Code As Byte) As String
        ' Only start/stop events (LogType 2) get names here, for codes 0..8, in Chinese when
        ' InitValue(1) is 0 and English when it is 1. Other codes give ***, and other log types
        ' give a single space. Any other InitValue(1) returns the empty string, which makes
        ' ReadAlarmlog stop at that record.
        Dim str As String = ""
        Select Case LogType
            Case 2
                If CDbl(InitValue(1)) = 0.0 Then
                    Select Case Code
                        Case &H0
                            str = "机旁起动"
                        Case &H1
                            str = "机旁停机"
                        Case &H2
                            str = "遥控起动"
                        Case &H3
                            str = "遥控停机"
                        Case &H4
                            str = "自动起动"
                        Case &H5
                            str = "自动停机"
                        Case &H6
                            str = "输入起动"
                        Case &H7
                            str = "输入停机"
                        Case &H8
                            str = "强制起动"
                        Case Else
                            str = "***"
                    End Select
                ElseIf CDbl(InitValue(1)) = 1.0 Then
                    Select Case Code
                        Case &H0
                            str = "Local Start"
                        Case &H1
                            str = "Local Stop"
                        Case &H2
                            str = "Remote Start"
                        Case &H3
                            str = "Remote Stop"
                        Case &H4
                            str = "Auto Start"
                        Case &H5
                            str = "Auto Stop"
                        Case &H6
                            str = "Input Start"
                        Case &H7
                            str = "Input Stop"
                        Case &H8
                            str = "Force Start"
                        Case Else
                            str = "***"
                    End Select
                End If
                Return str
            Case Else
                Return " "
        End Select
    End Function
    ''' <summary>
    ''' Reads two header words, a record count and a split index, then reads each 8-word record and
    ''' decodes it into a row of EventLog. The columns are: 0 type label, 1 name, 2 data, 3 date, 4
    ''' time, 5 and 6 extra values. Frm_Display_Event shows the rows afterwards. Returns False as
    ''' soon as any read fails, leaving EventLog partly filled.
    ''' </summary>
    Public Function ReadAlarmlog() As Boolean
        Dim AlarmLogNum As Byte, AlarmLogSplit As Byte, StrBuf As String, i2 As Byte, i As Byte, LogType As Byte
        Dim NumSum As Byte
        ReadAlarmlog = False
        If ReadWriteData(ModAddr, 3, AlarmLogAddr, 2, 0) = False Then
            Exit Function
        End If
        FrmMain.ToolStripProgressBar1.Value = 2
        FrmMain.ToolStripProgressBar1.Visible = True
        AlarmLogNum = InData(0)
        AlarmLogSplit = InData(1)

        ' An empty log yields a 1x1 EventLog and returns True without refreshing
        ' Frm_Display_Event.
        If AlarmLogNum = 0 Then
            ReDim EventLog(0, 0)
            ReadAlarmlog = True
            Exit Function
        End If

        ' One row per record; because AlarmLogNum is a Byte there are at most 255 rows.
        ReDim EventLog(AlarmLogNum - 1, 6)
        i2 = 0
        ' Record r (counted from 1) starts at AlarmLogAddr + 8*r - 6, so record 1 sits just after
        ' the two header words. Below 200 records the split is ignored and records are read from
        ' the highest index down; with 3 records the reads start at +18, +10 and +2.
        If AlarmLogNum < 200 Then
            For i = 1 To AlarmLogNum
                If ReadWriteData(ModAddr, 3, AlarmLogAddr + 8 * (AlarmLogNum - i + 1) - 6, 8, 0) = False Then
                    Exit Function
                End If
                ' Percentage of records read so far; for example, the first of 4 gives 100 \ 4 =
                ' 25.
                NumSum = i * 100 \ AlarmLogNum
                FrmMain.ToolStripProgressBar1.Value = NumSum
                ' The first word carries the log type in its high byte and the code in its low
                ' byte.
                LogType = InData(0) >> 8
                Select Case LogType
                    Case 1
                        EventLog(i2, 0) = Info(ParaSet.info_Text.停机报警)
                        StrBuf = AlarmLogName(LogType, InData(0) And &HFF)
                    Case 2
                        EventLog(i2, 0) = Info(ParaSet.info_Text.起停机事件)
                        StrBuf = EventLogName(LogType, InData(0) And &HFF)
                    Case 4
                        EventLog(i2, 0) = Info(ParaSet.info_Text.警告报警事件)
                        StrBuf = AlarmLogName(LogType, InData(0) And &HFF)
                    Case Else
                        EventLog(i2, 0) = CStr(LogType)
                        StrBuf = AlarmLogName(LogType, InData(0) And &HFF)
                End Select
                ' An empty name ends the read; later rows stay unset, but the function still
                ' returns True.
                If Len(StrBuf) = 0 Then
                    Exit For
                Else
                    EventLog(i2, 1) = StrBuf
                End If
                ' The date comes from the bytes of words 1 and 2 as a two-digit year (prefixed
                ' with 20), month and day. The time comes from the low byte of word 2 and both
                ' bytes of word 3 as hour, minute and second.
                EventLog(i2, 3) = "20" + Format(InData(1) >> 8, "00") + "-" + Format(InData(1) And &HFF, "00") + "-" + Format(InData(2) >> 8, "00")
                EventLog(i2, 4) = Format(InData(2) And &HFF, "00") + ":" + Format(InData(3) >> 8, "00") + ":" + Format(InData(3) And &HFF, "00")
                If LogType = 1 Then
                    EventLog(i2, 2) = AlarmLogData(InData(0), InData(4))
                    EventLog(i2, 5) = "---"
                    EventLog(i2, 6) = "---"
                ElseIf LogType = 2 Then
                    EventLog(i2, 2) = "---"
                    EventLog(i2, 5) = "---"
                    EventLog(i2, 6) = "---"
                ElseIf LogType = 4 And InStr(StrBuf, "ECU") Then
                    EventLog(i2, 2) = "---"
                    ' For type 4 names containing ECU, words 5 and 6 are each byte-swapped and
                    ' joined as high and low halves: &H3412 and &H7856 give &H12345678, shown as
                    ' 305419896. Column 6 is word 7 as an unsigned value.
                    EventLog(i2, 5) = CStr(((InData(5) Mod 256) * 256 + (InData(5) >> 8)) * 65536 + (InData(6) Mod 256) * 256 + (InData(6) >> 8))
                    EventLog(i2, 6) = CStr(CUInt(InData(7)))
                Else
                    EventLog(i2, 2) = "---"
                    EventLog(i2, 5) = "---"
                    EventLog(i2, 6) = "---"
                End If

                i2 = i2 + 1
            Next
        ElseIf AlarmLogSplit = 0 Then
            For i = 1 To AlarmLogNum
                If ReadWriteData(ModAddr, 3, AlarmLogAddr + 8 * (AlarmLogNum - i + 1) - 6, 8, 0) = False Then
                    Exit Function
                End If
                NumSum = i * 100 \ AlarmLogNum
                FrmMain.ToolStripProgressBar1.Value = NumSum
                LogType = InData(0) >> 8
                Select Case LogType
                    Case 1
                        EventLog(i2, 0) = Info(ParaSet.info_Text.停机报警)
                        StrBuf = AlarmLogName(LogType, InData(0) And &HFF)
                    Case 2
                        EventLog(i2, 0) = Info(ParaSet.info_Text.起停机事件)
                        StrBuf = EventLogName(LogType, InData(0) And &HFF)
                    Case 4
                        EventLog(i2, 0) = Info(ParaSet.info_Text.警告报警事件)
                        StrBuf = AlarmLogName(LogType, InData(0) And &HFF)
                    Case Else
                        EventLog(i2, 0) = " "
                        StrBuf = AlarmLogName(LogType, InData(0) And &HFF)
                End Select
                If Len(StrBuf) = 0 Then
                    Exit For
                Else
                    EventLog(i2, 1) = StrBuf
                End If
                EventLog(i2, 3) = "20" + Format(InData(1) >> 8, "00") + "-" + Format(InData(1) And &HFF, "00") + "-" + Format(InData(2) >> 8, "00")
                EventLog(i2, 4) = Format(InData(2) And &HFF, "00") + ":" + Format(InData(3) >> 8, "00") + ":" + Format(InData(3) And &HFF, "00")
                If LogType = 1 Then
                    EventLog(i2, 2) = AlarmLogData(InData(0), InData(4))
                    EventLog(i2, 5) = "---"
                    EventLog(i2, 6) = "---"
                ElseIf LogType = 2 Then
                    EventLog(i2, 2) = "---"
                    EventLog(i2, 5) = "---"
                    EventLog(i2, 6) = "---"
                ElseIf LogType = 4 And InStr(StrBuf, "ECU") Then
                    EventLog(i2, 2) = "---"
                    EventLog(i2, 5) = CStr(((InData(5) Mod 256) * 256 + (InData(5) >> 8)) * 65536 + (InData(6) Mod 256) * 256 + (InData(6) >> 8))
                    EventLog(i2, 6) = CStr(CUInt(InData(7)))
                Else
                    EventLog(i2, 2) = "---"
                    EventLog(i2, 5) = "---"
                    EventLog(i2, 6) = "---"
                End If

                i2 = i2 + 1
            Next
        Else
            ' With a nonzero split the log is read in two runs: records split down to 1, then
            ' records count down to split + 1. For example, count 200 with split 50 reads 50..1
            ' and then 200..51, so the rows form one descending run that wraps at the split.
            For i = 1 To AlarmLogSplit
                If ReadWriteData(ModAddr, 3, AlarmLogAddr + 8 * (AlarmLogSplit - i + 1) - 6, 8, 0) = False Then
                    Exit Function
                End If
                ' Both runs share the count as the divisor, so progress keeps rising across the
                ' two loops.
                NumSum = i * 100 \ AlarmLogNum
                FrmMain.ToolStripProgressBar1.Value = NumSum
                LogType = InData(0) >> 8
                Select Case LogType
                    Case 1
                        EventLog(i2, 0) = Info(ParaSet.info_Text.停机报警)
                        StrBuf = AlarmLogName(LogType, InData(0) And &HFF)
                    Case 2
                        EventLog(i2, 0) = Info(ParaSet.info_Text.起停机事件)
                        StrBuf = EventLogName(LogType, InData(0) And &HFF)
                    Case 4
                        EventLog(i2, 0) = Info(ParaSet.info_Text.警告报警事件)
                        StrBuf = AlarmLogName(LogType, InData(0) And &HFF)
                    Case Else
                        EventLog(i2, 0) = " "
                        StrBuf = AlarmLogName(LogType, InData(0) And &HFF)
                End Select
                If Len(StrBuf) = 0 Then
                    Exit For
                Else
                    EventLog(i2, 1) = StrBuf
                End If
                EventLog(i2, 3) = "20" + Format(InData(1) >> 8, "00") + "-" + Format(InData(1) And &HFF, "00") + "-" + Format(InData(2) >> 8, "00")
                EventLog(i2, 4) = Format(InData(2) And &HFF, "00") + ":" + Format(InData(3) >> 8, "00") + ":" + Format(InData(3) And &HFF, "00")
                If LogType = 1 Then
                    EventLog(i2, 2) = AlarmLogData(InData(0), InData(4))
                    EventLog(i2, 5) = "---"
                    EventLog(i2, 6) = "---"
                ElseIf LogType = 2 Then
                    EventLog(i2, 2) = "---"
                    EventLog(i2, 5) = "---"
                    EventLog(i2, 6) = "---"
                ElseIf LogType = 4 And InStr(StrBuf, "ECU") Then
                    EventLog(i2, 2) = "---"
                    EventLog(i2, 5) = CStr(((InData(5) Mod 256) * 256 + (InData(5) >> 8)) * 65536 + (InData(6) Mod 256) * 256 + (InData(6) >> 8))
                    EventLog(i2, 6) = CStr(CUInt(InData(7)))
                Else
                    EventLog(i2, 2) = "---"
                    EventLog(i2, 5) = "---"
                    EventLog(i2, 6) = "---"
                End If

                i2 = i2 + 1
            Next
            For i = AlarmLogSplit + 1 To AlarmLogNum
                ' The record index AlarmLogNum - i + AlarmLogSplit + 1 equals the count at i =
                ' split + 1 and falls to split + 1 at i = count.
                If ReadWriteData(ModAddr, 3, AlarmLogAddr + 8 * (AlarmLogNum - i + AlarmLogSplit + 1) - 6, 8, 0) = False Then
                    Exit Function
                End If
                NumSum = i * 100 \ AlarmLogNum
                FrmMain.ToolStripProgressBar1.Value = NumSum
                LogType = InData(0) >> 8
                Select Case LogType
                    Case 1
                        EventLog(i2, 0) = Info(ParaSet.info_Text.停机报警)
                        StrBuf = AlarmLogName(LogType, InData(0) And &HFF)
                    Case 2
                        EventLog(i2, 0) = Info(ParaSet.info_Text.起停机事件)
                        StrBuf = EventLogName(LogType, InData(0) And &HFF)
                    Case 4
                        EventLog(i2, 0) = Info(ParaSet.info_Text.警告报警事件)
                        StrBuf = AlarmLogName(LogType, InData(0) And &HFF)
                    Case Else
                        EventLog(i2, 0) = " "
                        StrBuf = AlarmLogName(LogType, InData(0) And &HFF)
                End Select
                If Len(StrBuf) = 0 Then
                    Exit For
                Else
                    EventLog(i2, 1) = StrBuf
                End If
                EventLog(i2, 3) = "20" + Format(InData(1) >> 8, "00") + "-" + Format(InData(1) And &HFF, "00") + "-" + Format(InData(2) >> 8, "00")
                EventLog(i2, 4) = Format(InData(2) And &HFF, "00") + ":" + Format(InData(3) >> 8, "00") + ":" + Format(InData(3) And &HFF, "00")
                If LogType = 1 Then
                    EventLog(i2, 2) = AlarmLogData(InData(0), InData(4))
                    EventLog(i2, 5) = "---"
                    EventLog(i2, 6) = "---"
                ElseIf LogType = 2 Then
                    EventLog(i2, 2) = "---"
                    EventLog(i2, 5) = "---"
                    EventLog(i2, 6) = "---"
                ElseIf LogType = 4 And InStr(StrBuf, "ECU") Then
                    EventLog(i2, 2) = "---"
                    EventLog(i2, 5) = CStr(((InData(5) Mod 256) * 256 + (InData(5) >> 8)) * 65536 + (InData(6) Mod 256) * 256 + (InData(6) >> 8))
                    EventLog(i2, 6) = CStr(CUInt(InData(7)))
                Else
                    EventLog(i2, 2) = "---"
                    EventLog(i2, 5) = "---"
                    EventLog(i2, 6) = "---"
                End If

                i2 = i2 + 1
            Next
        End If
        ' The form is refreshed once, after every record has been read or an empty name has
        ' stopped a loop.
        Frm_Display_Event.ReadAlarmLog_Dis()
        ReadAlarmlog = True
    End Function
#End Region


End Module
