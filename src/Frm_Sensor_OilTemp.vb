''' <summary>
''' Edits two display options: oil temperature (IndataConfig 454 enable, 455 channel) and oil
''' pressure (475 enable, 476 channel). Load first fills captions and channel lists in the language
''' given by InitValue(1), then reads the stored values, because channel indices can only be
''' selected after the items exist. Each enable check box greys out its own label and channel list.
''' ReadWriteFlag set to 1 or 2 makes an Enabled change reload or save, and closing the form always
''' saves.
''' </summary>
Public Class Frm_Sensor_OilTemp

    ''' <summary>
    ''' 刷新窗体
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Frm_Sensor_OilTemp_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If ReadWriteFlag = 1 Then
            Call ReadValue()
        ElseIf ReadWriteFlag = 2 Then
            Call WriteValue()
        End If
        ' Resetting to 0 keeps one request from being handled twice on later Enabled changes.
        ReadWriteFlag = 0
    End Sub

    Private Sub Frm_Sensor_OilTemp_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Call WriteValue()
    End Sub

    Private Sub Frm_Sensor_OilTemp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitForm()
 
        Call ReadValue()

    End Sub

    ''' <summary>
    ''' 初始化界面
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitForm()
        If InitValue(1) = 0 Then
            Me.CheckBox4.Text = "油温显示使能"
            Me.Label1.Text = "通道选择"
            ' If InitValue(1) is neither 0 nor 1, no captions are set and both lists stay empty.
            Me.ComboBox1.Items.AddRange(ParaSet.Channel_C)

            Me.CheckBox1.Text = "油压显示使能"
            Me.Label2.Text = "通道选择"
            Me.ComboBox2.Items.AddRange(ParaSet.Channel_C)

        ElseIf InitValue(1) = 1 Then
            Me.CheckBox4.Text = "Oil Temp Display"
            Me.Label1.Text = "Channel"
            Me.ComboBox1.Items.AddRange(ParaSet.Channel_E)

            Me.CheckBox1.Text = "Oil Press Display"
            Me.Label2.Text = "Channel"
            Me.ComboBox2.Items.AddRange(ParaSet.Channel_E)

        End If
    End Sub

    ''' <summary>
    ''' 初始化数据，在此加数据来源
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReadValue()
        Try
            ' Any nonzero stored value counts as enabled, so 2 reads as checked but is written
            ' back as 1.
            Me.CheckBox4.Checked = IndataConfig(454) <> 0
            ' A stored index outside the list's range throws, which is caught below, so the error
            ' message appears and the rest of the fields are not read.
            Me.ComboBox1.SelectedIndex = IndataConfig(455)
            Me.CheckBox1.Checked = IndataConfig(475) <> 0
            Me.ComboBox2.SelectedIndex = IndataConfig(476)

        Catch ex As Exception
            MsgBox(Me.Text & "   " & Info(info_Text.读取配置数据错误))
        End Try
    End Sub


    Public Sub WriteValue()
        Try
            IndataConfig(454) = IIf(Me.CheckBox4.Checked, 1, 0)
            ' An unselected list stores -1, which ReadValue can assign back without error.
            IndataConfig(455) = Me.ComboBox1.SelectedIndex
            IndataConfig(475) = IIf(Me.CheckBox1.Checked, 1, 0)
            IndataConfig(476) = Me.ComboBox2.SelectedIndex

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        ' Setting Checked in ReadValue also fires this handler, so the enabled state of the label
        ' and list follows the loaded configuration.
        Label1.Enabled = CheckBox4.Checked
        ComboBox1.Enabled = CheckBox4.Checked

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Label2.Enabled = CheckBox1.Checked
        ComboBox2.Enabled = CheckBox1.Checked

    End Sub


End Class
