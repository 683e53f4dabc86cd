''' <summary>
''' The event-log screen: lists EventLog and asks HMC6000_Main to read or clear the module's log.
''' </summary>
Public Class Frm_Display_Event
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Anchored on all four sides, the grid grows with the form when OpenScreen docks it to fill
    ''' the MDI area. It is read-only and has no new-row line, so its rows are only those
    ''' ReadAlarmLog_Dis adds.
    ''' </summary>
    Friend WithEvents DataGridView1 As New DataGridView With {.Location = New Point(8, 44), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, .AllowUserToAddRows = False, .ReadOnly = True, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Friend WithEvents Button1 As New Button With {.Location = New Point(8, 10), .Size = New Size(100, 26)}
    Friend WithEvents Button2 As New Button With {.Location = New Point(116, 10), .Size = New Size(100, 26)}

    Public Sub New()
        ClientSize = New Size(760, 500)
        DataGridView1.Size = New Size(744, 448)
        ' Seven columns match the seven headers set in Load and the seven EventLog fields added
        ' for each row; the header loop from 0 to 6 depends on this count.
        DataGridView1.ColumnCount = 7
        Controls.AddRange(New Control() {DataGridView1, Button1, Button2})
    End Sub

    Private Sub Frm_Display_Event_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim Headers() As String
        ' InitValue(1) of 0 selects Chinese texts; any other number selects English.
        If CDbl(InitValue(1)) = 0 Then
            Text = "事件记录"
            Button1.Text = "读取记录"
            Button2.Text = "清除记录"
            Headers = {"类型", "名称", "报警数据", "日期", "时间", "ECU SPN", "ECU FMI"}
        Else
            Text = "Event Log"
            Button1.Text = "Read Log"
            Button2.Text = "Clear Log"
            Headers = {"Type", "Name", "Alarm Data", "Date", "Time", "ECU SPN", "ECU FMI"}
        End If
        For i As Integer = 0 To 6
            DataGridView1.Columns(i).HeaderText = Headers(i)
        Next
        ' Shows the log already held in EventLog, so reopening the screen lists the last read
        ' without a new request to the module.
        ReadAlarmLog_Dis()
    End Sub

    ''' <summary>
    ''' One row for each record of EventLog, in its seven columns.
    ''' </summary>
    Public Sub ReadAlarmLog_Dis()
        DataGridView1.Rows.Clear()
        ' With no log yet, or with fewer than seven fields per record, the grid stays empty,
        ' because the row below reads fields 0 to 6.
        If EventLog Is Nothing OrElse EventLog.GetLength(1) < 7 Then Exit Sub
        For i As Integer = 0 To EventLog.GetLength(0) - 1
            DataGridView1.Rows.Add(EventLog(i, 0), EventLog(i, 1), EventLog(i, 2), EventLog(i, 3), EventLog(i, 4), EventLog(i, 5), EventLog(i, 6))
        Next
    End Sub

    ' The next tick runs case 7 (read) or 8 (clear) of HMC6000_Main.
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' The common flag plus the read flag together make up the pending command; WorkNum 6 is
        ' the case just before the one that handles it.
        ComCmd.ReadAlarmOrEventLog = True
        ComCmd.ReadEventLog = True
        WorkNum = 6
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        ' The same common flag, with the clear flag in place of the read flag.
        ComCmd.ReadAlarmOrEventLog = True
        ComCmd.ClrEventLog = True
        WorkNum = 7
    End Sub
End Class
