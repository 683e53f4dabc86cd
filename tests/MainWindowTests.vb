''' <summary>
''' These xUnit tests drive the WinForms program through the Ui helper: Ui.Run wraps each test body
''' and Ui.Program supplies the FrmMain under test. The tests check the start state, the tree that
''' swaps the single MDI child screen, baud-rate and password persistence through SaveConfig and
''' ReadInitValue, the event-log grid, name encoding against StrWord and StrWord560, and the
''' restoring of form texts by changeLanguage. Several tests change shared globals such as
''' IndataConfig, OperatePW, COM settings, StrWord and the thread culture. Each one puts its change
''' back before it ends, so the next test starts from the default state.
''' </summary>
Public Class MainWindowTests
    <Fact>
    Public Sub StartLoadsTheMainWindowAndItsTree()
        Ui.Run(Sub()
                   Dim Main As FrmMain = Ui.Program()
                   Assert.True(Ui.TimerRanAtStart)
                   Assert.True(Main.ToolStripMenuItem3.Checked)
                   ' Or evaluates both sides, so the assertion fails if either of the other baud
                   ' items is checked.
                   Assert.False(Main.ToolStripMenuItem1.Checked Or Main.ToolStripMenuItem4.Checked)
                   Assert.Equal(3, Main.TreeView1.Nodes(0).Nodes.Count)
                   Assert.IsType(Of Frm_Engine)(Ui.ScreenAtStart)
                   ' The default engine type (word 54 = 1) is an ECU engine: eight sensor nodes.
                   Assert.Equal(8, Main.TreeView1.Nodes(0).Nodes(2).Nodes.Count)
                   ' Setting word 54 to 0 and rebuilding through TreeLanguage cuts the sensor
                   ' branch from eight nodes to five.
                   IndataConfig(54) = 0
                   Main.TreeLanguage()
                   Assert.Equal(5, Main.TreeView1.Nodes(0).Nodes(2).Nodes.Count)
                   ' Word 54 goes back to 1 and the tree is rebuilt, so later tests see the
                   ' eight-node branch again.
                   IndataConfig(54) = 1
                   Main.TreeLanguage()
               End Sub)
    End Sub

    <Fact>
    Public Sub EachNodeOpensItsScreen()
        Ui.Run(Sub()
                   Dim Main As FrmMain = Ui.Program()
                   Dim Config As TreeNode = Main.TreeView1.Nodes(0)
                   ' The engine node comes last, so the loop ends on the same screen the program
                   ' opens at start.
                   Dim Expect As New Dictionary(Of TreeNode, Type) From {
                       {Config.Nodes(1), GetType(Frm_AdjustSpeed)},
                       {Config.Nodes(2).Nodes("OilTempDisplay"), GetType(Frm_Sensor_OilTemp)},
                       {Main.TreeView1.Nodes(1), GetType(Frm_Display_Event)},
                       {Config.Nodes(0), GetType(Frm_Engine)}}
                   For Each pair In Expect
                       ' The previous screen is kept so the test can check that selecting a node
                       ' disposes it rather than hiding it.
                       Dim Before As Form = Main.fr
                       Main.TreeView1.SelectedNode = pair.Key
                       ' The global Tag_treeview holds the Tag of the node that was selected last.
                       Assert.Equal(CInt(pair.Key.Tag), Tag_treeview)
                       Assert.IsType(pair.Value, Main.fr)
                       Assert.True(Before.IsDisposed)
                       ' Only one MDI child remains, so each swap closes the old screen before it
                       ' shows the new one.
                       Assert.Single(Main.MdiChildren)
                   Next
                   ' A sensor node whose screen is not in the program keeps the open screen.
                   Dim Open As Form = Main.fr
                   Main.TreeView1.SelectedNode = Config.Nodes(2).Nodes("Flex1")
                   ' Tag_treeview still follows the selection even though the screen is not
                   ' replaced.
                   Assert.Equal(&H102300, Tag_treeview)
                   Assert.Same(Open, Main.fr)
                   Main.TreeView1.SelectedNode = Config.Nodes(0)
               End Sub)
    End Sub

    <Fact>
    Public Sub BaudRateClickIsKeptForTheNextStart()
        Ui.Run(Sub()
                   Dim Main As FrmMain = Ui.Program()
                   Main.ToolStripMenuItem4.PerformClick()
                   Assert.Equal(19200, COM.BaudRate)
                   Assert.True(Main.ToolStripMenuItem4.Checked)
                   Assert.False(Main.ToolStripMenuItem3.Checked)
                   ' InitValue(3) is cleared first, so the value checked next can only come from
                   ' what ReadInitValue reads back.
                   InitValue(3) = ""
                   ReadInitValue()
                   Assert.Equal("19200", InitValue(3))
                   ' Clicking the 9600 item again leaves 9600 stored for later starts.
                   Main.ToolStripMenuItem3.PerformClick()
                   ReadInitValue()
                   Assert.Equal("9600", InitValue(3))
               End Sub)
    End Sub

    <Fact>
    Public Sub SavedPasswordsAreInForceAfterReading()
        Ui.Run(Sub()
                   Ui.Program()
                   OperatePW(0, 0) = "t1"
                   OperatePW(0, 1) = "t2"
                   OperatePW(1, 0) = "eng"
                   SaveConfig()
                   ' The passwords are cleared before reading, so the values that return can only
                   ' come from the saved config.
                   OperatePW(0, 0) = Nothing
                   OperatePW(0, 1) = Nothing
                   OperatePW(1, 0) = Nothing
                   ReadInitValue()
                   Assert.Equal({"t1", "t2", "eng"}, {OperatePW(0, 0), OperatePW(0, 1), OperatePW(1, 0)})
                   ' A second save keeps them instead of emptying them.
                   SaveConfig()
                   ReadInitValue()
                   Assert.Equal("eng", OperatePW(1, 0))
                   ' OperatePower after each entry: "t2" gives 3, "t1" gives 2, "eng" gives 1, and
                   ' an unknown entry gives 0.
                   Assert.Equal(3, AskPassword("t2"))
                   Assert.Equal(2, AskPassword("t1"))
                   Assert.Equal(1, AskPassword("eng"))
                   Assert.Equal(0, AskPassword("wrong"))
                   ' The passwords are emptied and saved again so that the stored config is left
                   ' without them.
                   OperatePW(0, 0) = ""
                   OperatePW(0, 1) = ""
                   OperatePW(1, 0) = ""
                   SaveConfig()
               End Sub)
    End Sub

    ''' <summary>
    ''' InPW is shown modally through Ui.WithDialogs; the second lambda fills TextBox1 and clicks
    ''' Button1, and then the global OperatePower is returned.
    ''' </summary>
    Private Function AskPassword(ByVal Typed As String) As Integer
        Ui.WithDialogs(Sub() Global.LORLEVO.My.MyProject.Forms.InPW.ShowDialog(), Sub(f)
                                                     Dim Box As InPW = f
                                                     Box.TextBox1.Text = Typed
                                                     Box.Button1.PerformClick()
                                                 End Sub)
        Return OperatePower
    End Function

    <Fact>
    Public Sub EventLogScreenListsTheLog()
        Ui.Run(Sub()
                   Ui.Program()
                   ' Each row of EventLog becomes one grid row, and column j of the array lands in
                   ' cell j.
                   EventLog = New String(,) {{"a", "b", "c", "d", "e", "f", "g"}, {"1", "2", "3", "4", "5", "6", "7"}}
                   Global.LORLEVO.My.MyProject.Forms.Frm_Display_Event.ReadAlarmLog_Dis()
                   Dim Grid As DataGridView = Global.LORLEVO.My.MyProject.Forms.Frm_Display_Event.DataGridView1
                   Assert.Equal(2, Grid.Rows.Count)
                   Assert.Equal("b", Grid.Rows(0).Cells(1).Value)
                   Assert.Equal("7", Grid.Rows(1).Cells(6).Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub NamesRoundTripThroughTheFont()
        ' The fonts and the culture are saved here and put back in Finally, even if an assertion
        ' fails.
        Dim Font As String = StrWord
        Dim Font560 As String = StrWord560
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Asc tells a Chinese character from ASCII by the ANSI code page of a Chinese system.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("zh-CN")
        Try
            StrWord = "传感器油压"
            ' ReDim gives a fresh, zeroed IndataConfig of 893 entries for the encoding checks.
            ReDim IndataConfig(892)
            Set_Str_Name(503, "Oil 油压", 2)
            Assert.Equal("Oil 油压", Get_Str_Name(503, 2))
            ' An empty name is written and then read back as empty.
            Set_Str_Name(518, "", 2)
            Assert.Equal("", Get_Str_Name(518, 2))
            ' A name whose font is StrWord560 decodes there.
            StrWord560 = "0123油"
            ' The words stored for 503 are decoded against StrWord560 here, so the same stored
            ' data now reads as "Oil 3油".
            Assert.Equal("Oil 3油", Get_Str_Name(503, 2, False))
            ' The InitConfig defaults are copied into IndataConfig so that Config_To_String builds
            ' the default US names.
            InitConfig_Init()
            InitConfig.CopyTo(IndataConfig, 0)
            Config_To_String()
            Assert.Equal("AUX. INPUT1", Config_string_define_US(0))
            Assert.Equal("Oil Press.", Config_string_define_US(8))
        Finally
            StrWord = Font
            StrWord560 = Font560
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub

    <Fact>
    Public Sub ChangeLanguagePutsBackTheFormTexts()
        Ui.Run(Sub()
                   Dim Main As FrmMain = Ui.Program()
                   Dim Screen As Form = Main.fr
                   Dim Title As String = Screen.Text
                   Screen.Text = "changed"
                   ' changeLanguage resets the text of the open screen, replacing the "changed"
                   ' title set just above.
                   changeLanguage("zh-CN", Main)
                   Assert.Equal(Title, Screen.Text)
               End Sub)
    End Sub
End Class
