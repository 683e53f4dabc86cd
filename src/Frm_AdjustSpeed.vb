''' <summary>
''' Keeps three track controls in step with the shared IndataConfig array: 470 holds the rate, 468
''' the upper limit and 469 the lower limit. Load sets Chinese captions when InitValue(1) is 0 and
''' English ones otherwise, then reads the stored values. ReadWriteFlag drives later reloads and
''' saves, and closing always saves.
''' </summary>
Public Class Frm_AdjustSpeed

    Dim sucessIndex As Integer
    Dim Start_Add As Integer = 14

    Private Sub Frm_AdjustSpeed_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If ReadWriteFlag = 1 Then
            Call ReadValue()
        ElseIf ReadWriteFlag = 2 Then
            Call WriteValue()
        End If
        ' Clearing the flag makes a later Enabled change do nothing until another caller sets the
        ' flag to 1 or 2 again.
        ReadWriteFlag = 0
    End Sub

    Private Sub Frm_AdjustSpeed_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Call WriteValue()
    End Sub

    Private Sub Frm_AdjustSpeed_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If InitValue(1) = 0 Then
            Me.GroupBox1.Text = "调速设置"
            Me.MyControl9.CName = "调速速率"
            Me.MyControl8.CName = "调速上限值"
            Me.MyControl7.CName = "调速下限值"

        Else
            Me.GroupBox1.Text = "Speed Control"
            Me.MyControl9.CName = "Adjust Speed Rate"
            Me.MyControl8.CName = "Upper Limit"
            Me.MyControl7.CName = "Lower Limit"
        End If
       
        Call ReadValue()
    End Sub

    ''' <summary>
    ''' 初始化数据，在此加数据来源
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReadValue()
        Try
            ' Any exception while copying shows the form title with the read-error text, and the
            ' remaining controls keep their old values.
            Me.MyControl9.CTrackValue = IndataConfig(470)
            Me.MyControl8.CTrackValue = IndataConfig(468)
            Me.MyControl7.CTrackValue = IndataConfig(469)

        Catch ex As Exception
            MsgBox(Me.Text & "   " & Info(info_Text.读取配置数据错误))
        End Try

    End Sub

    Private Sub WriteValue()
        Try
            IndataConfig(470) = Me.MyControl9.CTrackValue
            IndataConfig(468) = Me.MyControl8.CTrackValue
            IndataConfig(469) = Me.MyControl7.CTrackValue

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
