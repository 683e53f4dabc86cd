Public Class FrmMain
    ''' <summary>
    ''' The screen open in the MDI area; HMC6000_Main toggles its Enabled to read or save it.
    ''' </summary>
    Public fr As Form
    Private TmrBusy As Boolean

    Private Sub FrmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Works()
        ' The first ticks open the link (case 1) and read the version and configuration (case 2).
        Com_Err = False
        TreeView1.Nodes.Clear()
        With TreeView1.Nodes.Add("Config", "")
            .Nodes.Add("Engine", "").Tag = &H101000
            .Nodes.Add("AdjustSpeed", "").Tag = &H101100
            .Nodes.Add("Sensor", "").Tag = &H102800
        End With
        TreeView1.Nodes.Add("EventLog", "").Tag = &H130000
        TreeLanguage()
        TreeView1.ExpandAll()
        TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(0)
    End Sub

    ''' <summary>
    ''' Node texts in the language of InitValue(1); the sensor group follows engine-type word 54.
    ''' </summary>
    Public Sub TreeLanguage()
        Dim Chinese As Boolean = CDbl(InitValue(1)) = 0
        TreeView1.Nodes(0).Text = IIf(Chinese, "参数配置", "Configuration")
        TreeView1.Nodes(0).Nodes(0).Text = IIf(Chinese, "发动机设置", "Engine")
        TreeView1.Nodes(0).Nodes(1).Text = IIf(Chinese, "调速设置", "Speed Control")
        TreeView1.Nodes(0).Nodes(2).Text = IIf(Chinese, "传感器设置", "Sensors")
        TreeView1.Nodes(1).Text = IIf(Chinese, "事件记录", "Event Log")
        ComMenuItem.Text = IIf(Chinese, "通讯", "Communication")
        BaudMenuItem.Text = IIf(Chinese, "波特率", "Baud Rate")
        ModuleMenuItem.Text = IIf(Chinese, "模块", "Module")
        ReadConfigMenuItem.Text = IIf(Chinese, "读取配置", "Read Configuration")
        WriteConfigMenuItem.Text = IIf(Chinese, "写入配置", "Write Configuration")
        UpdateTree(IIf(IndataConfig(54) = 0, 0, 1))
        TreeView1.Nodes(0).Nodes(2).Expand()
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        If e.Node.Tag Is Nothing Then Exit Sub
        Tag_treeview = e.Node.Tag
        Select Case Tag_treeview
            Case &H101000
                OpenScreen(Frm_Engine)
            Case &H101100
                OpenScreen(Frm_AdjustSpeed)
            Case &H102700
                OpenScreen(Frm_Sensor_OilTemp)
            Case &H130000
                OpenScreen(Frm_Display_Event)
        End Select
    End Sub

    ''' <summary>
    ''' Closes the screen before, whose FormClosed saves its values, and shows frm as an MDI child.
    ''' </summary>
    Private Sub OpenScreen(ByVal frm As Form)
        If frm Is fr Then Exit Sub
        If fr IsNot Nothing Then fr.Close()
        fr = frm
        fr.MdiParent = Me
        fr.FormBorderStyle = FormBorderStyle.None
        fr.Dock = DockStyle.Fill
        fr.Show()
    End Sub

    Private Sub TmrMain_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TmrMain.Tick
        ' ReadWriteData pumps events, so a tick can arrive while the last one still runs.
        If TmrBusy Then Exit Sub
        TmrBusy = True
        Try
            HMC6000_Main()
        Finally
            TmrBusy = False
        End Try
    End Sub

    Private Sub BaudItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem1.Click, ToolStripMenuItem2.Click, ToolStripMenuItem3.Click, ToolStripMenuItem4.Click, ToolStripMenuItem5.Click
        For Each item As ToolStripMenuItem In BaudMenuItem.DropDownItems
            item.Checked = item Is sender
        Next
        InitValue(3) = sender.Text
        COM.BaudRate = CInt(InitValue(3))
        SaveConfig()
    End Sub

    ' A case of HMC6000_Main passes on only to the next case's pending command, so each menu
    ' sets WorkNum to the case before the one that handles its command.
    Private Sub ReadConfigMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReadConfigMenuItem.Click
        ComCmd.RConfig = True
        WorkNum = 4
    End Sub

    Private Sub WriteConfigMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WriteConfigMenuItem.Click
        ComCmd.WConfig = True
        WorkNum = 5
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        CancelFlag = 0
    End Sub
End Class
