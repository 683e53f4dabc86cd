''' <summary>
''' The configuration screens, opened from the tree as the program opens them.
''' </summary>
Public Class ScreensTests
    ''' <summary>
    ''' Runs setup, opens the screen of node and runs check on it, then leaves it (which saves) and
    ''' puts the IndataConfig words and the tree back. A message box (read error) fails the test.
    ''' </summary>
    Private Sub OnScreen(ByVal setup As System.Action, ByVal node As Func(Of FrmMain, TreeNode), ByVal check As System.Action(Of FrmMain, Form))
        ' Runs the whole visit inside WithDialogs and asserts the dialog list is empty, so any
        ' dialog, such as a read error, fails the test.
        Ui.Run(Sub() Assert.Empty(Ui.WithDialogs(Sub() Visit(setup, node, check))))
    End Sub

    Private Sub Visit(ByVal setup As System.Action, ByVal node As Func(Of FrmMain, TreeNode), ByVal check As System.Action(Of FrmMain, Form))
        Dim m = Ui.Program()
        ' Leaving first makes the previous screen save before the snapshot is taken.
        Leave(m)
        ' Clones the array, so the screen's saves cannot change the snapshot.
        Dim Saved = CType(IndataConfig.Clone(), UShort())
        Try
            setup()
            m.TreeView1.SelectedNode = node(m)
            check(m, m.fr)
        Finally
            ' Leave has to come before the restore. Otherwise the screen's save on close would
            ' overwrite the restored words.
            Leave(m)
            Saved.CopyTo(IndataConfig, 0)
            ' Rebuilds the tree from the restored word 54: 0 chooses the 5-node branch and 1
            ' chooses the 8-node one.
            UpdateTree(IIf(IndataConfig(54) = 0, 0, 1))
        End Try
    End Sub

    ''' <summary>
    ''' Opens the event log, so that the screen open before closes and saves.
    ''' </summary>
    Private Sub Leave(ByVal m As FrmMain)
        ' The event log node opens no configuration screen. Selecting it closes the open screen,
        ' which saves that screen.
        m.TreeView1.SelectedNode = m.TreeView1.Nodes(1)
    End Sub

    <Fact>
    Public Sub EngineScreenShowsItsWordsAndSavesEditsOnClose()
        OnScreen(Sub()
                     IndataConfig(14) = 120 : IndataConfig(15) = 1800 : IndataConfig(16) = 5
                     IndataConfig(17) = 2 : IndataConfig(18) = 30 : IndataConfig(19) = 150
                     IndataConfig(47) = 650 : IndataConfig(49) = 1 : IndataConfig(50) = 112
                     IndataConfig(51) = 5 : IndataConfig(52) = 1 : IndataConfig(53) = 0
                     IndataConfig(54) = 0 : IndataConfig(56) = 1 : IndataConfig(57) = 3
                     IndataConfig(58) = 1 : IndataConfig(467) = 40
                     ' Builds the tree for word 54 = 0 to match the setup.
                     UpdateTree(0)
                 End Sub,
                 Function(m) m.TreeView1.Nodes(0).Nodes(0),
                 Sub(m, f)
                     Dim s As Frm_Engine = f
                     Assert.Equal(120D, s.NumericUpDown1.Value)
                     Assert.Equal(1800L, s.MyControl1.CTrackValue)
                     Assert.Equal(5D, s.NumericUpDown2.Value)
                     Assert.True(s.CheckBox9.Checked And s.CheckBox10.Checked)
                     Assert.Equal(30L, s.MyControl2.CTrackValue)
                     ' The percentage controls take word 15, the rated speed, as their base.
                     Assert.Equal(1800L, s.MyControl2.CTrackValue_init)
                     Assert.Equal(150L, s.MyControl3.CTrackValue)
                     Assert.Equal(650L, s.MyControl7.CTrackValue)
                     Assert.True(s.CheckBox4.Checked)
                     Assert.Equal(112L, s.MyControl5.CTrackValue)
                     Assert.Equal(5L, s.MyControl4.CTrackValue)
                     Assert.True(s.CheckBox1.Checked And s.CheckBox2.Checked And s.CheckBox5.Checked)
                     Assert.False(s.CheckBox3.Checked)
                     Assert.Equal(0, s.ComboBox1.SelectedIndex)
                     Assert.Equal(0, s.ComboBox2.SelectedIndex)
                     Assert.Equal(3L, s.MyControl8.CTrackValue)
                     Assert.Equal(40L, s.MyControl6.CTrackValue)

                     s.NumericUpDown1.Value = 100
                     s.MyControl1.CTrackValue = 2000
                     ' Edits through the control's inner NumericUpDown, as a user would.
                     s.MyControl6.NumericUpDown1.Value = 50
                     s.CheckBox3.Checked = True
                     s.CheckBox9.Checked = False
                     s.CheckBox10.Checked = False
                     Assert.Equal(5, m.TreeView1.Nodes(0).Nodes(2).Nodes.Count)
                     s.ComboBox1.SelectedIndex = 1
                     ' Changing ComboBox1 rebuilds the branch at once, before the screen is left.
                     Assert.Equal(8, m.TreeView1.Nodes(0).Nodes(2).Nodes.Count)
                     Leave(m)
                     Assert.Equal(100US, IndataConfig(14))
                     Assert.Equal(2000US, IndataConfig(15))
                     ' Unchecking CheckBox9 and CheckBox10 saves 0 into word 17.
                     Assert.Equal(0US, IndataConfig(17))
                     Assert.Equal(1US, IndataConfig(53))
                     Assert.Equal(1US, IndataConfig(54))
                     Assert.Equal(50US, IndataConfig(467))
                     ' Word 47 was not edited and must still be saved with its value unchanged.
                     Assert.Equal(650US, IndataConfig(47))
                 End Sub)
    End Sub

    <Fact>
    Public Sub SpeedControlScreenShowsAndSavesItsWords()
        OnScreen(Sub()
                     IndataConfig(468) = 150 : IndataConfig(469) = 60 : IndataConfig(470) = 20
                 End Sub,
                 Function(m) m.TreeView1.Nodes(0).Nodes(1),
                 Sub(m, f)
                     Dim s As Frm_AdjustSpeed = f
                     Assert.Equal(150L, s.MyControl8.CTrackValue)
                     Assert.Equal(60L, s.MyControl7.CTrackValue)
                     Assert.Equal(20L, s.MyControl9.CTrackValue)
                     ' Moving the TrackBar must update the paired NumericUpDown.
                     s.MyControl8.TrackBar1.Value = 170
                     s.MyControl9.NumericUpDown1.Value = 30
                     Assert.Equal(170D, s.MyControl8.NumericUpDown1.Value)
                     Leave(m)
                     Assert.Equal(170US, IndataConfig(468))
                     ' Word 469 was not edited and keeps 60.
                     Assert.Equal(60US, IndataConfig(469))
                     Assert.Equal(30US, IndataConfig(470))
                 End Sub)
    End Sub

    <Fact>
    Public Sub OilDisplayScreenShowsAndSavesItsWords()
        ' The last valid index of Channel_C, used as a channel setting at the top of the range.
        Dim Last As Integer = ParaSet.Channel_C.Length - 1
        OnScreen(Sub()
                     IndataConfig(454) = 0 : IndataConfig(455) = Last
                     IndataConfig(475) = 1 : IndataConfig(476) = 0
                 End Sub,
                 Function(m) m.TreeView1.Nodes(0).Nodes(2).Nodes("OilTempDisplay"),
                 Sub(m, f)
                     Dim s As Frm_Sensor_OilTemp = f
                     Assert.False(s.CheckBox4.Checked)
                     ' With word 454 = 0, CheckBox4 is unchecked and ComboBox1 is disabled, yet
                     ' the combo still shows word 455.
                     Assert.False(s.ComboBox1.Enabled)
                     Assert.Equal(Last, s.ComboBox1.SelectedIndex)
                     Assert.True(s.CheckBox1.Checked)
                     Assert.Equal(0, s.ComboBox2.SelectedIndex)
                     s.CheckBox4.Checked = True
                     s.CheckBox1.Checked = False
                     s.ComboBox2.SelectedIndex = Last
                     Leave(m)
                     Assert.Equal(1US, IndataConfig(454))
                     ' Word 455 keeps Last even though only CheckBox4 changed.
                     Assert.Equal(CUShort(Last), IndataConfig(455))
                     Assert.Equal(0US, IndataConfig(475))
                     Assert.Equal(CUShort(Last), IndataConfig(476))
                 End Sub)
    End Sub

    <Fact>
    Public Sub PercentControlsFollowRatedSpeed()
        OnScreen(Sub()
                     IndataConfig(15) = 1500 : IndataConfig(18) = 80 : IndataConfig(50) = 110
                 End Sub,
                 Function(m) m.TreeView1.Nodes(0).Nodes(0),
                 Sub(m, f)
                     Dim s As Frm_Engine = f
                     ' The labels show speeds as a percentage of the rated speed: 80% of 1500 is
                     ' 1200 and 110% is 1650.
                     Assert.Equal("1200 r/min", s.MyControl2.Label4.Text)
                     Assert.Equal("1650 r/min", s.MyControl5.Label4.Text)
                     ' Moving the rated-speed TrackBar updates its NumericUpDown and the base of
                     ' MyControl5.
                     s.MyControl1.TrackBar1.Value = 2000
                     Assert.Equal(2000D, s.MyControl1.NumericUpDown1.Value)
                     Assert.Equal(2000L, s.MyControl5.CTrackValue_init)
                     Assert.Equal("1600 r/min", s.MyControl2.Label4.Text)
                     ' With a rated speed of 2000, the labels become 1600 (80%) and 2200 (110%).
                     Assert.Equal("2200 r/min", s.MyControl5.Label4.Text)
                     s.MyControl2.CTrackValue = 500
                     ' A value of 500 is held at 200, and the label shows 200% of 2000, which is
                     ' 4000.
                     Assert.Equal(200L, s.MyControl2.CTrackValue)
                     Assert.Equal("4000 r/min", s.MyControl2.Label4.Text)
                 End Sub)
    End Sub
End Class
