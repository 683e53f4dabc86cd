''' <summary>
''' Each module job of HMC6000_Main, run as the program runs it, over the USB link to the stand-in
''' module (stubs/ModuleStandIn.vb) loaded with stubs/module.txt.
''' </summary>
Public Class ModuleLinkTests
    ' Every request frame the stand-in got, in order.
    Private Requests As New List(Of Byte())

    Private Function Logged(ByVal Request() As Byte) As Byte()
        Requests.Add(Request)
        Return ModuleStandIn.Answer(Request)
    End Function

    ''' <summary>
    ''' Runs test on the UI thread with the program started, the stand-in reset to stubs/module.txt,
    ''' the COM setting "USB" and the engine screen open; puts back what it changes.
    ''' </summary>
    Private Sub Run(ByVal test As Action(Of FrmMain))
        Ui.Run(Sub() Start(test))
    End Sub

    ''' <summary>
    ''' Saves the port setting, the LORLEVO_MODULE variable, OperatePower and OperatePW(1, 0) before
    ''' changing them. The Finally block puts each one back even when the test fails.
    ''' </summary>
    Private Sub Start(ByVal test As Action(Of FrmMain))
        Dim f As FrmMain = Ui.Program()
        Dim Port As String = InitValue(2)
        Dim FileName As String = Environment.GetEnvironmentVariable("LORLEVO_MODULE")
        Dim Power As Byte = OperatePower
        Dim Engineer As String = OperatePW(1, 0)
        Dim Dir As String = AppDomain.CurrentDomain.BaseDirectory
        ' Climbs one folder at a time from the test binary's folder until it finds
        ' stubs/module.txt, so the path works at any build output depth.
        Do Until System.IO.File.Exists(Dir & "/stubs/module.txt")
            Dir = System.IO.Path.GetDirectoryName(Dir)
        Loop
        Environment.SetEnvironmentVariable("LORLEVO_MODULE", Dir & "/stubs/module.txt")
        ModuleStandIn.Reset()
        USB_HID.Device = AddressOf Logged
        InitValue(2) = "USB"
        Try
            ' Opens the engine screen (node 0.0) through Show, which fails the test if selecting
            ' it raises any dialog.
            Show(f.TreeView1.Nodes(0).Nodes(0))
            test(f)
        Finally
            ' Assigns Answer directly, with no logging. This also removes any replacement Device a
            ' test installed, such as the cancel or no-reply handlers.
            USB_HID.Device = AddressOf ModuleStandIn.Answer
            Environment.SetEnvironmentVariable("LORLEVO_MODULE", FileName)
            InitValue(2) = Port
            OperatePower = Power
            OperatePW(1, 0) = Engineer
            ' Reselects the engine screen so the next test starts from the same view.
            Show(f.TreeView1.Nodes(0).Nodes(0))
        End Try
    End Sub

    ''' <summary>
    ''' One timer tick of the program; returns the texts of the dialogs it showed.
    ''' </summary>
    Private Function Tick(Optional ByVal handler As Action(Of Form) = Nothing) As List(Of String)
        ' Runs HMC6000_Main once. Without a handler, WithDialogs closes each dialog it sees, so a
        ' password prompt gets no answer.
        Return Ui.WithDialogs(AddressOf HMC6000_Main, handler)
    End Function

    ' Types pw into the password dialog and presses OK; closes any other dialog.
    Private Function Typing(ByVal pw As String) As Action(Of Form)
        ' Pass the returned handler to Tick. Only an InPW dialog is filled in and confirmed, and
        ' every other dialog is closed unanswered.
        Return Sub(d As Form)
                   If TypeOf d Is InPW Then
                       CType(d, InPW).TextBox1.Text = pw
                       CType(d, InPW).Button1.PerformClick()
                   Else
                       d.Close()
                   End If
               End Sub
    End Function

    ' Sets module registers: address, value, address, value...
    Private Sub Poke(ByVal ParamArray pairs() As Integer)
        ' The argument count must be even, or pairs(i + 1) goes out of range. For example,
        ' Poke(&H1100, 120) sets register 0x1100 to 120.
        For i As Integer = 0 To pairs.Length - 1 Step 2
            ModuleStandIn.Registers(pairs(i)) = pairs(i + 1)
        Next
    End Sub

    Private Function Said(ByVal dialogs As List(Of String), ByVal text As info_Text) As Boolean
        ' This is a substring test against the joined dialog text, so it depends on the language
        ' chosen by InitValue(1).
        Return dialogs.Exists(Function(d) d.Contains(Info(text)))
    End Function

    Private Sub Show(ByVal node As TreeNode)
        ' Selecting a tree node opens its screen. The assertion fails if that raises any dialog.
        Assert.Empty(Ui.WithDialogs(Sub() node.TreeView.SelectedNode = node))
    End Sub

    ' Connects as the program does from its start, with no OpenCom call of its own: case 1 opens,
    ' case 2 reads the version and the configuration, case 3 polls.
    Private Sub Link()
        ' Starts from the Com_Err seen when the program started and from state 0, so each test
        ' connects the same way.
        Com_Err = Ui.ComErrAtStart
        WorkNum = 0
        ' Each tick must raise no dialog. The repeated 2 shows that the poll keeps WorkNum at 2
        ' rather than starting over.
        For Each Expected As Integer In {1, 2, 2}
            Assert.Empty(Tick())
            Assert.Equal(Expected, CInt(WorkNum))
        Next
    End Sub

    Private Sub ReadConfiguration()
        ' With RConfig set and WorkNum 4, one tick must report 读取配置完成 and hand control back to
        ' state 2.
        ComCmd.RConfig = True
        WorkNum = 4
        Assert.True(Said(Tick(), info_Text.读取配置完成))
        Assert.Equal(2, CInt(WorkNum))
    End Sub

    ' Columns of row i of EventLog.
    Private Function Row(ByVal i As Integer, ByVal ParamArray Columns() As Integer) As String()
        ' Returns only the requested columns of row i, so each assertion can compare just the
        ' fields that row fills.
        Return Array.ConvertAll(Columns, Function(c) EventLog(i, c))
    End Function

    ' "register(hex)=value" of each write-one-register request.
    Private Function Writes() As String()
        ' Function code 6 is at byte 1, the register address is in bytes 2-3 (shown in hex) and
        ' the value is in bytes 4-5 (shown in decimal). For example, bytes 01 06 11 00 00 8C give
        ' "1100=140".
        Return Requests.FindAll(Function(q) q(1) = 6).ConvertAll(Function(q) Hex(q(2) * 256 + q(3)) & "=" & (q(4) * 256 + q(5))).ToArray()
    End Function

    <Fact>
    Public Sub ConnectReadsVersionAndConfigurationThenPolls()
        Run(Sub(f)
                ' Register, ModConfig index, length of each block; its first and last words get marks.
                Dim Blocks() As Integer = {&H1000, 0, 14, &H1100, 14, 47, &H1200, 438, 16, &H1300, 61, 245, &H1700, 306, 60, &H1800, 366, 72, &H2100, 454, 49, &H8000, 503, 195, &H9000, 698, 195}
                For b As Integer = 0 To Blocks.Length - 1 Step 3
                    ' Marks the first word of each block with 900+b and the last with 901+b. For
                    ' b=0 (block 0x1000, 14 words), register 0x1000 becomes 900 and 0x100D becomes
                    ' 901, which must land in ModConfig(0) and ModConfig(13).
                    Poke(Blocks(b), 900 + b, Blocks(b) + Blocks(b + 2) - 1, 901 + b)
                Next
                ' Register 0 and register 20 are expected back in BitData(0) and BitData(20) after
                ' the poll.
                Poke(0, &H8001, 20, &H55)
                ' While Com_Err is set, a tick at state 0 stays at 0 and sends no frame, so
                ' opening the link must come from OpenCom.
                Com_Err = True
                WorkNum = 0
                Tick()
                Assert.Equal(0, CInt(WorkNum))
                Assert.Empty(Requests)
                Assert.True(OpenCom())
                Assert.False(Com_Err)
                Tick()
                Assert.Equal(1, CInt(WorkNum))
                Assert.Empty(Tick())
                Assert.Equal(1009, CInt(RealTimeData(26)))
                For b As Integer = 0 To Blocks.Length - 1 Step 3
                    Assert.Equal({900 + b, 901 + b}, New Integer() {ModConfig(Blocks(b + 1)), ModConfig(Blocks(b + 1) + Blocks(b + 2) - 1)})
                Next
                Assert.False(ComCmd.RModeConfig)
                ' Clears the title so the check that the poll writes it again means something.
                f.Text = ""
                Assert.Empty(Tick())
                ' CGQData(0)=909 and CGQData(244)=910 are the marks of block b=9 (0x1300, 245
                ' words), so the poll's sensor read covers that whole block.
                Assert.Equal({&H8001, &H55, 4310, 909, 910}, New Integer() {BitData(0), BitData(20), RealTimeData(25), CGQData(0), CGQData(244)})
                Assert.Equal("LORLEVO", ContorlTypeStr)
                Assert.StartsWith("LORLEVO V", f.Text)
                Assert.Equal(2, CInt(WorkNum))
            End Sub)
    End Sub

    <Fact>
    Public Sub StartLinksSoTheVersionedBlocksAreReadAndWritten()
        Run(Sub(f)
                ' Block 0x2100 maps to index 454, so 0x2101, 0x210D and 0x2110 land in words 455,
                ' 467 and 470.
                Poke(&H2101, 7, &H210D, 31, &H2110, 12)
                ' Zeroed so that only Link's version read can put 1009 back.
                RealTimeData(26) = 0
                Link()
                Assert.Equal(1009, CInt(RealTimeData(26)))
                ReadConfiguration()
                Assert.Equal({7, 31, 12}, New Integer() {IndataConfig(455), IndataConfig(467), IndataConfig(470)})
                Show(f.TreeView1.Nodes(0).Nodes(1))
                ' Changes only word 470 through the speed control screen, so exactly one write is
                ' expected: 0x2100 + (470 - 454) = 0x2110.
                CType(f.fr, Frm_AdjustSpeed).MyControl9.CTrackValue = 25
                ' OperatePower is 1 here. The password test sets it to 0 and has to answer a
                ' dialog.
                OperatePower = 1
                Requests.Clear()
                ComCmd.WConfig = True
                WorkNum = 5
                Assert.True(Said(Tick(), info_Text.模块配置写入完成))
                Assert.Equal({"2110=25"}, Writes())
            End Sub)
    End Sub

    <Fact>
    Public Sub PollFillsThePartsOfEachView()
        Run(Sub(f)
                Link()
                Dim Tags() As Integer = {&H110000, &H111000, &H112000, &H113000, &H114000, &H115000, &H116000, &H120000, &H121000}
                ' R: RealTimeData 0-88 from &H10, B: 89-106 from &H200, C: 107-198 from &H7800, J: JZSJData from &H1900.
                Dim Parts() As String = {"R", "R", "R", "R", "B", "C", "RC", "R", "RJ"}
                Dim Tag As Integer = Tag_treeview
                Try
                    For n As Integer = 0 To Tags.Length - 1
                        Dim Mark As Integer = 100 + n, Has As String = Parts(n)
                        ' These are the first and last registers of each range. 0x68-0x10=88 gives
                        ' RealTimeData 0-88, 0x211-0x200=17 gives 89-106, 0x785B-0x7800=91 gives
                        ' 107-198, and 0x1925-0x1900=37 gives JZSJData 0-37.
                        For Each Reg As Integer In {&H10, &H68, &H200, &H211, &H7800, &H785B, &H1900, &H1925}
                            ModuleStandIn.Registers(Reg) = Mark
                        Next
                        ' Zeroes the ends of each destination, so a value equal to Mark proves
                        ' this tick read that part.
                        For Each i As Integer In {0, 88, 89, 106, 107, 198}
                            RealTimeData(i) = 0
                        Next
                        JZSJData(0) = 0
                        JZSJData(37) = 0
                        Tag_treeview = Tags(n)
                        Assert.Empty(Tick())
                        ' Expects Mark for the parts this view reads and 0 for the rest. For n=6
                        ' (tag 0x116000, "RC"), RealTimeData 0, 88, 107 and 198 must be 106, and
                        ' the B and J words must stay 0.
                        Dim V As Func(Of String, Integer) = Function(Part) If(Has.Contains(Part), Mark, 0)
                        Assert.Equal({V("R"), V("R"), V("B"), V("B"), V("C"), V("C"), V("J"), V("J")}, New Integer() {RealTimeData(0), RealTimeData(88), RealTimeData(89), RealTimeData(106), RealTimeData(107), RealTimeData(198), JZSJData(0), JZSJData(37)})
                        Assert.Equal(2, CInt(WorkNum))
                    Next
                Finally
                    ' Restores the program's view tag even when an assertion fails.
                    Tag_treeview = Tag
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub ReadConfigurationShowsTheModuleValues()
        Run(Sub(f)
                Link()
                For Each Engine As Integer In {1, 0}
                    ' The values differ between the two passes, so the second read must overwrite
                    ' the first. 0x1128 is 0x1100 + 40, which maps to word 14 + 40 = 54.
                    Poke(&H1100, 125 - Engine, &H1106, 77 + Engine, &H1200, 9 + Engine, &H8000, &H4241 + Engine, &H1128, Engine)
                    ReadConfiguration()
                    Dim Want() As Integer = {125 - Engine, 77 + Engine, 9 + Engine, &H4241 + Engine, Engine}
                    Assert.Equal(Want, New Integer() {IndataConfig(14), IndataConfig(20), IndataConfig(438), IndataConfig(503), IndataConfig(54)})
                    ' The read must fill both IndataConfig and ModConfig with the same words.
                    Assert.Equal(Want, New Integer() {ModConfig(14), ModConfig(20), ModConfig(438), ModConfig(503), ModConfig(54)})
                    Assert.Equal(125 - Engine, CInt(CType(f.fr, Frm_Engine).NumericUpDown1.Value))
                    ' Word 54 chooses the branch: 8 child nodes for 1 and 5 for 0. The loop ends
                    ' on 0.
                    Assert.Equal(If(Engine = 0, 5, 8), f.TreeView1.Nodes(0).Nodes(2).Nodes.Count)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub WriteConfigurationSendsOnlyChangedWordsBehindThePassword()
        Run(Sub(f)
                Link()
                ReadConfiguration()
                ' With the stored password "6000" and OperatePower 0, the write has to ask for a
                ' password.
                OperatePW(1, 0) = "6000"
                OperatePower = 0
                Dim Engine As Frm_Engine = f.fr
                Engine.NumericUpDown1.Value = 140
                Requests.Clear()
                ComCmd.WConfig = True
                WorkNum = 5
                ' A wrong password must send no write, and register 0x1100 keeps its old value.
                Assert.True(Said(Tick(Typing("1234")), info_Text.密码错误或无权操作))
                Assert.Empty(Writes())
                Assert.Equal(120, CInt(ModuleStandIn.Registers(&H1100)))
                ' A second edit made before the retry must be sent too.
                Engine.NumericUpDown2.Value = 6
                ComCmd.WConfig = True
                WorkNum = 5
                Dim Dialogs As List(Of String) = Tick(Typing("6000"))
                Assert.True(Said(Dialogs, info_Text.模块配置写入完成))
                ' Only the two changed words are written, in order. 0x1102 is 0x1100 + (16 - 14),
                ' which is word 16.
                Assert.Equal({"1100=140", "1102=6"}, Writes())
                ' After a successful write, ModConfig(14) follows the module.
                Assert.Equal({140, 6, 140}, New Integer() {ModuleStandIn.Registers(&H1100), ModuleStandIn.Registers(&H1102), ModConfig(14)})
                ' The accepted password raises OperatePower to 1.
                Assert.Equal(1, CInt(OperatePower))
            End Sub)
    End Sub

    <Fact>
    Public Sub CancelStopsAWriteUnderWay()
        Run(Sub(f)
                Link()
                ReadConfiguration()
                OperatePower = 1
                Dim Engine As Frm_Engine = f.fr
                Engine.NumericUpDown1.Value = 150
                Engine.NumericUpDown2.Value = 7
                Engine.CheckBox1.Checked = Not Engine.CheckBox1.Checked
                Requests.Clear()
                ' The user presses Cancel while the first word is being written.
                USB_HID.Device = Function(q As Byte()) As Byte()
                                     If q(1) = 6 Then f.Button1.PerformClick()
                                     Return Logged(q)
                                 End Function
                ComCmd.WConfig = True
                WorkNum = 5
                Assert.True(Said(Tick(), info_Text.写入数据失败))
                Assert.Equal({"1100=150"}, Writes())
                ' The second changed word was never sent, so 0x1102 keeps 4.
                Assert.Equal(4, CInt(ModuleStandIn.Registers(&H1102)))
                Assert.Equal(1, CInt(CancelFlag))
                ' The next poll reads the sensor block into CGQData from its start.
                Tick()
                ' After the cancel, the poll must refill CGQData from the first register of the
                ' block.
                Assert.Equal(ModuleStandIn.Registers(&H1300), CGQData(0))
            End Sub)
    End Sub

    <Fact>
    Public Sub EventLogIsReadNewestFirstAndCleared()
        Run(Sub(f)
                Link()
                Show(f.TreeView1.Nodes(1))
                ' Both flags are set together with state 6 to ask for the event log rather than
                ' the alarm log.
                ComCmd.ReadAlarmOrEventLog = True
                ComCmd.ReadEventLog = True
                WorkNum = 6
                Assert.True(Said(Tick(), info_Text.读记录成功))
                Assert.Equal(4, EventLog.GetLength(0))
                ' Row 0 is the newest entry. Columns are compared only where that row's entry
                ' fills them.
                Assert.Equal({Info(info_Text.起停机事件), HMC6000MainF.EventLogName(2, 1), "---", "2024-05-06", "09:20:05"}, Row(0, 0, 1, 2, 3, 4))
                Assert.Equal({Info(info_Text.停机报警), GetActionName(17), "1650", "09:15:42"}, Row(1, 0, 1, 2, 4))
                Assert.Equal({Info(info_Text.警告报警事件), "09:15:20"}, Row(2, 0, 4))
                Assert.Equal({HMC6000MainF.EventLogName(2, 0), "08:30:00"}, Row(3, 1, 4))
                Assert.Same(Global.LORLEVO.My.MyProject.Forms.Frm_Display_Event, f.fr)
                Dim Grid As DataGridView = CType(f.fr, Frm_Display_Event).DataGridView1
                Assert.Equal(4, Grid.Rows.Count)
                Assert.Equal("09:15:42", Grid.Rows(1).Cells(4).Value)
                ' Register 0x6001 is nonzero before the clear, so the expected write of 0 to it
                ' shows the clear resets it.
                ModuleStandIn.Registers(&H6001) = 2
                OperatePW(1, 0) = "6000"
                OperatePower = 0
                ComCmd.ClrEventLog = True
                WorkNum = 7
                Assert.True(Said(Tick(Typing("6000")), info_Text.清除记录成功))
                ' The clear writes 0x6000 and then 0x6001, and afterwards the grid must be empty.
                Assert.Equal({"6000=0", "6001=0"}, Writes())
                Assert.Equal({0, 0, 0}, New Integer() {ModuleStandIn.Registers(&H6000), ModuleStandIn.Registers(&H6001), Grid.Rows.Count})
            End Sub)
    End Sub

    <Fact>
    Public Sub WrappedEventLogIsReadInSplitOrder()
        Run(Sub(f)
                Link()
                Show(f.TreeView1.Nodes(1))
                ' With 0x6000=200 and 0x6001=3, the expected order runs from entry 3 down to 1,
                ' then wraps from 200 down to 4.
                Poke(&H6000, 200, &H6001, 3)
                For k As Integer = 1 To 200
                    ' Entry k starts at 0x6000 + 8k - 6. The fourth word packs k \ 60 in its high
                    ' byte and k Mod 60 in its low byte.
                    Dim At As Integer = &H6000 + 8 * k - 6
                    Poke(At, &H200, At + 1, &H1805, At + 2, &H608, At + 3, ((k \ 60) << 8) Or (k Mod 60))
                Next
                ComCmd.ReadAlarmOrEventLog = True
                ComCmd.ReadEventLog = True
                WorkNum = 6
                Assert.True(Said(Tick(), info_Text.读记录成功))
                Dim Order() As Integer = {3, 2, 1, 200, 199, 4}
                Dim Rows() As Integer = {0, 1, 2, 3, 4, 199}
                For n As Integer = 0 To Order.Length - 1
                    ' Rows 3 and 4 hold entries 200 and 199. For example, 200 gives "08:03:20",
                    ' and row 199 holds entry 4.
                    Assert.Equal(String.Format("08:{0:00}:{1:00}", Order(n) \ 60, Order(n) Mod 60), EventLog(Rows(n), 4))
                Next
                Assert.Equal(200, CType(f.fr, Frm_Display_Event).DataGridView1.Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub RemoteCommandWritesCoilNumberMinusOne()
        Run(Sub(f)
                Link()
                Dim Flag As Byte = RemoteContorlFlag
                Try
                    ' Before any command the flag is 0: the first one sends the coil-off value.
                    RemoteContorlFlag = 0
                    ' Coil 2 starts on, so the first command's off value is visible afterwards.
                    ModuleStandIn.Coils(2) = True
                    For Each Command As Integer In {3, 1, 5}
                        ComCmd.RemoteControl = Command
                        Assert.Empty(Tick())
                        ' Each command takes two ticks: state 3 sends it, and the next tick
                        ' returns to 2 and clears RemoteControl.
                        Assert.Equal(3, CInt(WorkNum))
                        Assert.Empty(Tick())
                        Assert.Equal(2, CInt(WorkNum))
                        Assert.Equal(0, CInt(ComCmd.RemoteControl))
                    Next
                    ' Function code 5 frames. The coil address is shown in decimal and the value
                    ' in hex. Commands 3, 1 and 5 address coils 2, 0 and 4.
                    Dim Coils As List(Of String) = Requests.FindAll(Function(q) q(1) = 5).ConvertAll(Function(q) (q(2) * 256 + q(3)) & "=" & Hex(q(4) * 256 + q(5)))
                    Assert.Equal({"2=0", "0=FF00", "4=FF00"}, Coils.ToArray())
                    ' Coil 1 was never addressed and stays off.
                    Assert.Equal({False, True, False, True}, New Boolean() {ModuleStandIn.Coils(2), ModuleStandIn.Coils(0), ModuleStandIn.Coils(1), ModuleStandIn.Coils(4)})
                    Assert.Equal(1, CInt(RemoteContorlFlag))
                Finally
                    RemoteContorlFlag = Flag
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub CalibrationWritesConsecutiveOrListedRegisters()
        Run(Sub(f)
                Link()
                OperatePower = 1
                JZDataBuf = New UShort() {11, 22, 33}
                ReDim JZAddrBuf(0)
                ' With a one-entry JZAddrBuf, the three values land on consecutive registers
                ' 0x1900, 0x1901 and 0x1902.
                ComCmd.WriteJZData = &H11900
                WorkNum = 8
                Assert.Empty(Tick())
                Assert.Equal({"1900=11", "1901=22", "1902=33"}, Writes())
                Assert.Equal(2, CInt(WorkNum))
                Requests.Clear()
                JZDataBuf = New UShort() {44, 55}
                JZAddrBuf = New UShort() {&H1905, &H1A10}
                ' With a command of 1 and listed addresses, each value goes to its own register.
                ' 0x1906 staying 0 shows that nothing is filled in between.
                ComCmd.WriteJZData = 1
                WorkNum = 8
                Assert.Empty(Tick())
                Assert.Equal({"1905=44", "1A10=55"}, Writes())
                Assert.Equal({44, 55, 0}, New Integer() {ModuleStandIn.Registers(&H1905), ModuleStandIn.Registers(&H1A10), ModuleStandIn.Registers(&H1906)})
                ' Afterwards the address list is back to one entry and the command is cleared.
                Assert.Equal(1, JZAddrBuf.Length)
                Assert.Equal(0UI, ComCmd.WriteJZData)
            End Sub)
    End Sub

    <Fact>
    Public Sub OpenComRulesForASerialPort()
        Run(Sub(f)
                Dim Port As String = COM.PortName
                Dim Result As Boolean = True
                Try
                    Com_Err = False
                    InitValue(2) = "COM99"
                    ' The first failure to open COM99 shows one dialog, returns False and sets
                    ' Com_Err.
                    Assert.Single(Ui.WithDialogs(Sub() Result = OpenCom()))
                    Assert.Equal({False, True}, {Result, Com_Err})
                    ' A second failure returns the same result without another dialog.
                    Assert.Empty(Ui.WithDialogs(Sub() Result = OpenCom()))
                    Assert.Equal({False, True}, {Result, Com_Err})
                    InitValue(2) = "USB"
                    ' USB opens without touching the serial port.
                    Assert.Equal({True, False, True, False}, {OpenCom(), Com_Err, USB_Com, COM.IsOpen})
                Finally
                    ' OpenCom may have set PortName to COM99, so the saved name is restored.
                    COM.PortName = Port
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub ReplyThatNeverComesIsTriedThreeTimesThenStartsAgain()
        Run(Sub(f)
                Link()
                Requests.Clear()
                USB_HID.Device = Function(q As Byte()) As Byte()
                                     Requests.Add(q)
                                     ' Returning Nothing stands for a reply that never comes.
                                     Return Nothing
                                 End Function
                Assert.Empty(Tick())
                ' One tick makes three attempts, sets ComData_Err and drops to state 0. The next
                ' tick opens again and moves to state 1.
                Assert.Equal(3, Requests.Count)
                Assert.True(ComData_Err)
                Assert.Equal(0, CInt(WorkNum))
                Assert.Empty(Tick())
                Assert.Equal(1, CInt(WorkNum))
            End Sub)
    End Sub

    <Fact>
    Public Sub ReplyFailingItsCrcIsTriedThreeTimes()
        Run(Sub(f)
                Link()
                Dim Request() As Byte = Requests(0).Clone()
                Request(7) = Request(7) Xor 1
                Assert.Null(ModuleStandIn.Answer(Request))
                Requests.Clear()
                USB_HID.Device = Function(q As Byte()) As Byte()
                                     Dim Reply() As Byte = Logged(q)
                                     ' Corrupts one bit of each reply, so every reply fails its
                                     ' CRC.
                                     Reply(3) = Reply(3) Xor &H10
                                     Return Reply
                                 End Function
                ' A direct read fails after three attempts.
                Assert.False(ReadWriteData(ModAddr, 3, &H2A, 1))
                Assert.Equal(3, Requests.Count)
                Assert.True(ComData_Err)
                ' Starting from state 2, ComData_Err makes the next tick fall back to 0 and the
                ' tick after reopen to 1.
                WorkNum = 2
                Assert.Empty(Tick())
                Assert.Equal(0, CInt(WorkNum))
                Assert.Empty(Tick())
                Assert.Equal(1, CInt(WorkNum))
            End Sub)
    End Sub

    <Fact>
    Public Sub LongReadLandsWholeInChunks()
        Run(Sub(f)
                Link()
                ' 245 words is the whole 0x1300 block.
                For i As Integer = 0 To 244
                    ModuleStandIn.Registers(&H1300 + i) = 7 * i + 1
                Next
                Requests.Clear()
                Assert.Empty(Tick())
                Dim Chunks As List(Of String) = Requests.FindAll(Function(q) q(2) = &H13).ConvertAll(Function(q) Hex(q(2) * 256 + q(3)) & ":" & q(5))
                ' The count is in byte 5. The chunks are 93 + 93 + 59 = 245 words, at 0x1300,
                ' 0x1300+93=0x135D and 0x1300+186=0x13BA.
                Assert.Equal({"1300:93", "135D:93", "13BA:59"}, Chunks.ToArray())
                ReadConfiguration()
                For i As Integer = 0 To 244
                    Assert.Equal(7 * i + 1, CInt(CGQData(i)))
                    ' The block maps to ModConfig index 61, so register 0x1300+i lands in
                    ' ModConfig(61+i).
                    Assert.Equal(7 * i + 1, CInt(ModConfig(61 + i)))
                Next
            End Sub)
    End Sub
End Class
