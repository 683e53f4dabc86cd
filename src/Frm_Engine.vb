''' <summary>
''' This form edits one engine-settings block inside the shared IndataConfig array, at offsets from
''' the base Start_Add. On load it applies Chinese or English captions and fills the combo lists,
''' then ReadValue copies array entries into the controls. WriteValue copies them back when the form
''' closes, or when an EnabledChanged event finds ReadWriteFlag set to 2. The two start-success
''' check boxes are packed into the single value sucessIndex by WriteStartSucess and unpacked by
''' ReadStartSucess. Several handlers make sure at least one of the two boxes stays checked.
''' </summary>
Public Class Frm_Engine
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Encodes the chosen start-success conditions as 0 = CheckBox9 only, 1 = CheckBox10 only, 2 =
    ''' both; it is stored at offset 3 of the block.
    ''' </summary>
    Private sucessIndex As Integer '起动成功值
    ''' <summary>
    ''' Every entry read or written below is at an offset from this base, except entry 467, which is
    ''' addressed directly.
    ''' </summary>
    Dim Start_Add As Integer = HMC6000_PY1 ' 基地址
    Private Sub Frm_Engine_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        '注意////////////////////////////////////////////////
        '读和写同事进行会出现串口通信冲突的情况
        If ReadWriteFlag = 1 Then
            ReadValue()
        ElseIf ReadWriteFlag = 2 Then
            WriteValue()
        End If
        ' Clearing the flag makes each request run only once, so later enable or disable changes
        ' do nothing until the flag is set again.
        ReadWriteFlag = 0
    End Sub
    Private Sub Frm_Engine_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing with neither box checked turns CheckBox9 on. Its handler then sets sucessIndex
        ' to 0 before WriteValue stores it.
        If (CheckBox10.Checked = False) And (CheckBox9.Checked = False) Then
            CheckBox9.Checked = True
        End If
        WriteValue()

    End Sub
    Private Sub Frm_Engine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ComboBox2.Items.AddRange(ParaSet.SPN_C)

        '判断中英文
        If InitValue(1) = 0 Then '中文
            CheckBox3.Text = "J1939使能"
            ComboBox1.Items.AddRange(ParaSet.EngineType_C) '发动机类型
            Label1.Text = "发动机类型"
            Label15.Text = "SPN警报版本选择"
            CheckBox2.Text = "ECU停机使能"
            CheckBox1.Text = "转速断线设置"
            MyControl5.CName = "阈值"
            MyControl4.CName = "延时值"
            MyControl6.CName = "下垂转速"
            MyControl7.CName = "怠速值"
            CheckBox5.Text = "下垂使能"
            MyControl8.CName = "转速控制源地址"

            Label3.Text = "油压报警选择"
            Label4.Text = "下垂控制源"
            ComboBox4.Items.AddRange(ParaSet.OilAlarm_C)
            ComboBox5.Items.AddRange(ParaSet.DroopControlsource_C)
        Else
            CheckBox3.Text = "J1939 Enable"
            Label1.Text = "Engine Type"
            Label15.Text = "SPN Version"
            ComboBox1.Items.AddRange(ParaSet.EngineType_E) '发动机类型
            MyControl1.CName = "Rated Speed"
            MyControl2.CName = "Speed"
            MyControl3.CName = "Oil Pressure"
            CheckBox2.Text = "ECU Shutdown Enable"
            CheckBox1.Text = "Speed Broken Line"
            MyControl5.CName = "Set Value"
            MyControl4.CName = "Delay"
            MyControl6.CName = "Droop Speed"
            MyControl7.CName = "Idle Speed Value"
            CheckBox5.Text = "Droop Enable"
            MyControl8.CName = "Speed Control Addr"

            CheckBox4.Text = "Over Speed(Safe)"
            GroupBox11.Text = "Disconnect Condition"
            GroupBox4.Text = "Crank Disconnect"
            GroupBox5.Text = "Engine Options"
            Label11.Text = "Start"
            Label16.Text = "Oil Pressure Sensor"
            Label17.Text = "Note: Related to pressure display on the main screen"
            Label2.Text = "Flywheel Teeth"
            Label24.Text = "(1-30)times"

            Label3.Text = "Oil Press Alarm Set"
            Label4.Text = "Droop Control Source"
            ComboBox4.Items.AddRange(ParaSet.OilAlarm_E)
            ComboBox5.Items.AddRange(ParaSet.DroopControlsource_E)
        End If
        ' The combo lists must be filled before this call, because ReadValue selects items by
        ' position in them.
        ReadValue()
    End Sub

    Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        ' Each toggle recomputes sucessIndex, so the stored option always follows the current pair
        ' of boxes.
        MyControl2.Enabled = CheckBox9.Checked
        WriteStartSucess()
    End Sub
    Private Sub CheckBox10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckedChanged
        MyControl3.Enabled = CheckBox10.Checked
        WriteStartSucess()

    End Sub
    '读取数值
    Private Sub ReadValue()
        Try
            ' Numeric entries become check states, so any nonzero value shows as checked.
            CheckBox1.Checked = IndataConfig(Start_Add + 38)
            CheckBox2.Checked = IndataConfig(Start_Add + 42)
            CheckBox3.Checked = IndataConfig(Start_Add + 39)
            ComboBox1.SelectedIndex = IndataConfig(Start_Add + 40)
            ' The entry is kept 1-based: a stored 1 selects the first item, and WriteValue adds
            ' the 1 back.
            ComboBox2.SelectedIndex = IndataConfig(Start_Add + 41) - 1
            NumericUpDown1.Value = IndataConfig(Start_Add + 0) '飞轮齿数
            MyControl1.CTrackValue = IndataConfig(Start_Add + 1) ' 额定转速
            ' Rated speed is given to MyControl2 as its reference before MyControl2's own value is
            ' loaded at offset 4.
            MyControl2.CTrackValue_init = IndataConfig(Start_Add + 1) ' 分离转速的参考值取额定转速
            NumericUpDown2.Value = IndataConfig(Start_Add + 2) '起动次数
            MyControl2.CTrackValue = IndataConfig(Start_Add + 4) '启动马达分离转速
            MyControl3.CTrackValue = IndataConfig(Start_Add + 5) '起动成功后油压
            ' Setting the check boxes in ReadStartSucess fires their handlers, which rewrite
            ' sucessIndex from the resulting pair.
            sucessIndex = IndataConfig(Start_Add + 3) ' 起动成功选项
            CheckBox4.Checked = IndataConfig(Start_Add + 35) '超速（安全）
            MyControl5.CTrackValue = IndataConfig(Start_Add + 36)  '阈值
            MyControl4.CTrackValue = IndataConfig(Start_Add + 37) '延时值
            MyControl6.CTrackValue = IndataConfig(467) '下垂转速
            MyControl7.CTrackValue = IndataConfig(Start_Add + 33) '怠速值
            CheckBox5.Checked = IndataConfig(Start_Add + 44) '下垂使能
            MyControl8.CTrackValue = IndataConfig(Start_Add + 43) '转速控制源地址
            ComboBox4.SelectedIndex = IndataConfig(Start_Add + 45)   '油压报警选择
            ComboBox5.SelectedIndex = IndataConfig(Start_Add + 46)   '下垂控制源

            ReadStartSucess()

        Catch ex As Exception
            ' The first failing assignment skips all later ones, so controls set before it keep
            ' their new values and the rest keep their old ones.
            MsgBox(Me.Text & "   " & Common.Info(ParaSet.info_Text.读取配置数据错误))

        End Try

    End Sub
    Private Sub WriteValue()
        Try
            ' IIf gives 1 for checked and 0 for unchecked, which matches the numeric form that
            ' ReadValue reads back.
            IndataConfig(Start_Add + 38) = IIf(CheckBox1.Checked, 1, 0)
            IndataConfig(Start_Add + 39) = IIf(CheckBox3.Checked, 1, 0)
            IndataConfig(Start_Add + 42) = IIf(CheckBox2.Checked, 1, 0)
            IndataConfig(Start_Add + 40) = ComboBox1.SelectedIndex
            ' This is the reverse of the 1-based read: the first item is stored as 1.
            IndataConfig(Start_Add + 41) = ComboBox2.SelectedIndex + 1
            IndataConfig(Start_Add + 0) = NumericUpDown1.Value '飞轮齿数
            IndataConfig(Start_Add + 1) = MyControl1.CTrackValue '额定转速
            IndataConfig(Start_Add + 4) = MyControl2.CTrackValue ' 马达分离转速
            IndataConfig(Start_Add + 5) = MyControl3.CTrackValue ' 起动成功后油压
            IndataConfig(Start_Add + 2) = NumericUpDown2.Value  '起动次数
            IndataConfig(Start_Add + 3) = sucessIndex ' 起动成功选项
            IndataConfig(Start_Add + 35) = IIf(CheckBox4.Checked, 1, 0) '超速（安全）
            IndataConfig(Start_Add + 36) = MyControl5.CTrackValue  '阈值
            IndataConfig(Start_Add + 37) = MyControl4.CTrackValue   '延时值
            IndataConfig(467) = MyControl6.CTrackValue  '下垂转速
            IndataConfig(Start_Add + 33) = MyControl7.CTrackValue  '怠速值
            IndataConfig(Start_Add + 44) = IIf(CheckBox5.Checked, 1, 0) '下垂使能
            IndataConfig(Start_Add + 43) = MyControl8.CTrackValue  '转速控制源

            IndataConfig(Start_Add + 45) = ComboBox4.SelectedIndex  ' 油压报警选择
            IndataConfig(Start_Add + 46) = ComboBox5.SelectedIndex  ' 下垂控制源

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    '读起动成功附加选项
    Private Sub ReadStartSucess()
        Select Case sucessIndex
            Case 0
                CheckBox9.Checked = True '马达分离转速
                CheckBox10.Checked = False '起动油压
            Case 1
                CheckBox10.Checked = True '起动油压
                CheckBox9.Checked = False '马达分离转速
            Case 2
                CheckBox10.Checked = True '起动油压
                CheckBox9.Checked = True '马达分离转速
            ' Any unknown stored value falls back to CheckBox9 only, which is the same as index 0.
            Case Else
                CheckBox9.Checked = True
                CheckBox10.Checked = False
                sucessIndex = 0
        End Select
    End Sub
    Private Sub WriteStartSucess()
        ' If neither box is checked, the final Else also gives 0, so sucessIndex never leaves the
        ' range 0 to 2.
        If (CheckBox9.Checked = True) And (CheckBox10.Checked = False) Then
            sucessIndex = 0
        ElseIf (CheckBox10.Checked = True) And (CheckBox9.Checked = False) Then
            sucessIndex = 1
        ElseIf (CheckBox10.Checked = True) And (CheckBox9.Checked = True) Then
            sucessIndex = 2
        Else
            sucessIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Leaving the group with both boxes cleared checks CheckBox9 again, so at least one start
    ''' condition is always kept.
    ''' </summary>
    Private Sub GroupBox11_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox11.MouseLeave

        ' 鼠标离开附加选项面板时处理变为可用的选项
        If (CheckBox10.Checked = False) And (CheckBox9.Checked = False) Then '马达分离转速
            CheckBox9.Checked = True
        End If
    End Sub

    Private Sub MyControl1_myTrackBar1_ValueChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyControl1.myTrackBar1_ValueChange
        ' A change in rated speed moves the reference of the disconnect-speed control and of the
        ' threshold control at once.
        MyControl2.CTrackValue_init = MyControl1.CTrackValue 'MyControl2的最大值实时刷新，取决于额定转速
        MyControl5.CTrackValue_init = MyControl1.CTrackValue 'MyControl5根据额定转速实时刷新
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex = 0 Then '基本
            ' Tag holds the previous selection, so UpdateTree runs only when the type moves
            ' between index 0 and a nonzero index. For example, 0 to 2 calls UpdateTree(1), while
            ' 2 to 3 calls nothing.
            If ComboBox1.Tag <> 0 Then
                UpdateTree(0)

            End If
        Else
            If ComboBox1.Tag = 0 Then
                UpdateTree(1)
            End If
        End If
        ' The new index is saved here so that the next change compares against it.
        ComboBox1.Tag = ComboBox1.SelectedIndex
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        '超速（安全）部分
        Panel1.Enabled = CheckBox4.Checked
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        '下垂使能部分
        Panel3.Enabled = CheckBox5.Checked
    End Sub
End Class
