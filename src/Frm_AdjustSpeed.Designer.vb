<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_AdjustSpeed
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AdjustSpeed))
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.MyControl9 = New LORLEVO.MyControl
        Me.MyControl7 = New LORLEVO.MyControl
        Me.MyControl8 = New LORLEVO.MyControl
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Name = "Panel2"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.MyControl9)
        Me.GroupBox1.Controls.Add(Me.MyControl7)
        Me.GroupBox1.Controls.Add(Me.MyControl8)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'MyControl9
        '
        Me.MyControl9.CName = "调速速率"
        Me.MyControl9.CNTScale = CType(1, Long)
        Me.MyControl9.CNumIncrement = 1
        Me.MyControl9.CNumMax = 100
        Me.MyControl9.CNumMin = 1
        Me.MyControl9.CNumPoint = 0
        Me.MyControl9.CNumRightMove = CType(20, Long)
        Me.MyControl9.CRange = "(1-100)"
        Me.MyControl9.CRangeRightMove = CType(10, Long)
        Me.MyControl9.CTrackBarRightMove = CType(-5, Long)
        Me.MyControl9.CTrackValue = CType(1, Long)
        Me.MyControl9.CTrackValue_init = 0
        Me.MyControl9.CUnit = ""
        Me.MyControl9.CUnit_init = "r/min"
        Me.MyControl9.CViewStyle = LORLEVO.MyControl.CVType.正常显示
        resources.ApplyResources(Me.MyControl9, "MyControl9")
        Me.MyControl9.Name = "MyControl9"
        '
        'MyControl7
        '
        Me.MyControl7.CName = "调速下限值"
        Me.MyControl7.CNTScale = CType(1, Long)
        Me.MyControl7.CNumIncrement = 1
        Me.MyControl7.CNumMax = 200
        Me.MyControl7.CNumMin = 0
        Me.MyControl7.CNumPoint = 0
        Me.MyControl7.CNumRightMove = CType(20, Long)
        Me.MyControl7.CRange = "(0-200)%"
        Me.MyControl7.CRangeRightMove = CType(10, Long)
        Me.MyControl7.CTrackBarRightMove = CType(-5, Long)
        Me.MyControl7.CTrackValue = CType(0, Long)
        Me.MyControl7.CTrackValue_init = 0
        Me.MyControl7.CUnit = "%"
        Me.MyControl7.CUnit_init = ""
        Me.MyControl7.CViewStyle = LORLEVO.MyControl.CVType.正常显示
        resources.ApplyResources(Me.MyControl7, "MyControl7")
        Me.MyControl7.Name = "MyControl7"
        '
        'MyControl8
        '
        Me.MyControl8.CName = "调速上限值"
        Me.MyControl8.CNTScale = CType(1, Long)
        Me.MyControl8.CNumIncrement = 1
        Me.MyControl8.CNumMax = 200
        Me.MyControl8.CNumMin = 0
        Me.MyControl8.CNumPoint = 0
        Me.MyControl8.CNumRightMove = CType(20, Long)
        Me.MyControl8.CRange = "(0-200)%"
        Me.MyControl8.CRangeRightMove = CType(10, Long)
        Me.MyControl8.CTrackBarRightMove = CType(-5, Long)
        Me.MyControl8.CTrackValue = CType(0, Long)
        Me.MyControl8.CTrackValue_init = 0
        Me.MyControl8.CUnit = "%"
        Me.MyControl8.CUnit_init = ""
        Me.MyControl8.CViewStyle = LORLEVO.MyControl.CVType.正常显示
        resources.ApplyResources(Me.MyControl8, "MyControl8")
        Me.MyControl8.Name = "MyControl8"
        '
        'Frm_AdjustSpeed
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Panel2)
        Me.Name = "Frm_AdjustSpeed"
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents MyControl7 As LORLEVO.MyControl
    Friend WithEvents MyControl8 As LORLEVO.MyControl
    Friend WithEvents MyControl9 As LORLEVO.MyControl
End Class
