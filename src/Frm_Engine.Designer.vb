<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Engine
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Engine))
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.MyControl6 = New LORLEVO.MyControl
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.MyControl5 = New LORLEVO.MyControl
        Me.MyControl4 = New LORLEVO.MyControl
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.MyControl3 = New LORLEVO.MyControl
        Me.MyControl2 = New LORLEVO.MyControl
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.MyControl8 = New LORLEVO.MyControl
        Me.MyControl7 = New LORLEVO.MyControl
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.MyControl1 = New LORLEVO.MyControl
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label23 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ComboBox5 = New System.Windows.Forms.ComboBox
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.GroupBox9)
        Me.Panel2.Controls.Add(Me.GroupBox4)
        Me.Panel2.Controls.Add(Me.GroupBox5)
        Me.Panel2.Name = "Panel2"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox5)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'CheckBox5
        '
        resources.ApplyResources(Me.CheckBox5, "CheckBox5")
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.MyControl6)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'MyControl6
        '
        Me.MyControl6.CName = "下垂转速"
        Me.MyControl6.CNTScale = CType(1, Long)
        Me.MyControl6.CNumIncrement = 1
        Me.MyControl6.CNumMax = 100
        Me.MyControl6.CNumMin = 1
        Me.MyControl6.CNumPoint = 0
        Me.MyControl6.CNumRightMove = CType(10, Long)
        Me.MyControl6.CRange = "(1-100)r/min"
        Me.MyControl6.CRangeRightMove = CType(30, Long)
        Me.MyControl6.CTrackBarRightMove = CType(-5, Long)
        Me.MyControl6.CTrackValue = CType(1, Long)
        Me.MyControl6.CTrackValue_init = 0
        Me.MyControl6.CUnit = "r/min"
        Me.MyControl6.CUnit_init = ""
        Me.MyControl6.CViewStyle = LORLEVO.MyControl.CVType.正常显示
        resources.ApplyResources(Me.MyControl6, "MyControl6")
        Me.MyControl6.Name = "MyControl6"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.CheckBox4)
        Me.GroupBox9.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'CheckBox4
        '
        resources.ApplyResources(Me.CheckBox4, "CheckBox4")
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.MyControl5)
        Me.Panel1.Controls.Add(Me.MyControl4)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'MyControl5
        '
        Me.MyControl5.CName = "阈值"
        Me.MyControl5.CNTScale = CType(1, Long)
        Me.MyControl5.CNumIncrement = 1
        Me.MyControl5.CNumMax = 200
        Me.MyControl5.CNumMin = 0
        Me.MyControl5.CNumPoint = 0
        Me.MyControl5.CNumRightMove = CType(10, Long)
        Me.MyControl5.CRange = "(0-200)%"
        Me.MyControl5.CRangeRightMove = CType(30, Long)
        Me.MyControl5.CTrackBarRightMove = CType(-5, Long)
        Me.MyControl5.CTrackValue = CType(0, Long)
        Me.MyControl5.CTrackValue_init = 0
        Me.MyControl5.CUnit = "%"
        Me.MyControl5.CUnit_init = "r/min"
        Me.MyControl5.CViewStyle = LORLEVO.MyControl.CVType.百分比显示
        resources.ApplyResources(Me.MyControl5, "MyControl5")
        Me.MyControl5.Name = "MyControl5"
        '
        'MyControl4
        '
        Me.MyControl4.CName = "延时值"
        Me.MyControl4.CNTScale = CType(1, Long)
        Me.MyControl4.CNumIncrement = 1
        Me.MyControl4.CNumMax = 3600
        Me.MyControl4.CNumMin = 0
        Me.MyControl4.CNumPoint = 0
        Me.MyControl4.CNumRightMove = CType(10, Long)
        Me.MyControl4.CRange = "(0-3600)s"
        Me.MyControl4.CRangeRightMove = CType(30, Long)
        Me.MyControl4.CTrackBarRightMove = CType(-5, Long)
        Me.MyControl4.CTrackValue = CType(0, Long)
        Me.MyControl4.CTrackValue_init = 0
        Me.MyControl4.CUnit = "s"
        Me.MyControl4.CUnit_init = "CUnit_init"
        Me.MyControl4.CViewStyle = LORLEVO.MyControl.CVType.显示时间
        resources.ApplyResources(Me.MyControl4, "MyControl4")
        Me.MyControl4.Name = "MyControl4"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.NumericUpDown2)
        Me.GroupBox4.Controls.Add(Me.GroupBox11)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Name = "Label11"
        '
        'NumericUpDown2
        '
        resources.ApplyResources(Me.NumericUpDown2, "NumericUpDown2")
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.MyControl3)
        Me.GroupBox11.Controls.Add(Me.MyControl2)
        Me.GroupBox11.Controls.Add(Me.ComboBox3)
        Me.GroupBox11.Controls.Add(Me.CheckBox10)
        Me.GroupBox11.Controls.Add(Me.CheckBox9)
        Me.GroupBox11.Controls.Add(Me.Label17)
        Me.GroupBox11.Controls.Add(Me.Label16)
        resources.ApplyResources(Me.GroupBox11, "GroupBox11")
        Me.GroupBox11.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.TabStop = False
        '
        'MyControl3
        '
        Me.MyControl3.CName = "起动成功后油压"
        Me.MyControl3.CNTScale = CType(1, Long)
        Me.MyControl3.CNumIncrement = 1
        Me.MyControl3.CNumMax = 1000
        Me.MyControl3.CNumMin = 10
        Me.MyControl3.CNumPoint = 0
        Me.MyControl3.CNumRightMove = CType(-5, Long)
        Me.MyControl3.CRange = "(10-1000)kPa"
        Me.MyControl3.CRangeRightMove = CType(0, Long)
        Me.MyControl3.CTrackBarRightMove = CType(-5, Long)
        Me.MyControl3.CTrackValue = CType(10, Long)
        Me.MyControl3.CTrackValue_init = 0
        Me.MyControl3.CUnit = "kPa"
        Me.MyControl3.CUnit_init = "CUnit_init"
        Me.MyControl3.CViewStyle = LORLEVO.MyControl.CVType.正常显示
        resources.ApplyResources(Me.MyControl3, "MyControl3")
        Me.MyControl3.Name = "MyControl3"
        '
        'MyControl2
        '
        Me.MyControl2.CName = "起动马达分离转速"
        Me.MyControl2.CNTScale = CType(1, Long)
        Me.MyControl2.CNumIncrement = 1
        Me.MyControl2.CNumMax = 200
        Me.MyControl2.CNumMin = 0
        Me.MyControl2.CNumPoint = 0
        Me.MyControl2.CNumRightMove = CType(-5, Long)
        Me.MyControl2.CRange = "(0-200)%"
        Me.MyControl2.CRangeRightMove = CType(23, Long)
        Me.MyControl2.CTrackBarRightMove = CType(-5, Long)
        Me.MyControl2.CTrackValue = CType(0, Long)
        Me.MyControl2.CTrackValue_init = 0
        Me.MyControl2.CUnit = "%"
        Me.MyControl2.CUnit_init = "r/min"
        Me.MyControl2.CViewStyle = LORLEVO.MyControl.CVType.百分比显示
        resources.ApplyResources(Me.MyControl2, "MyControl2")
        Me.MyControl2.Name = "MyControl2"
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBox3, "ComboBox3")
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Name = "ComboBox3"
        '
        'CheckBox10
        '
        resources.ApplyResources(Me.CheckBox10, "CheckBox10")
        Me.CheckBox10.ForeColor = System.Drawing.Color.Black
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        resources.ApplyResources(Me.CheckBox9, "CheckBox9")
        Me.CheckBox9.ForeColor = System.Drawing.Color.Black
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Name = "Label17"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Name = "Label16"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.ComboBox5)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.ComboBox4)
        Me.GroupBox5.Controls.Add(Me.MyControl8)
        Me.GroupBox5.Controls.Add(Me.MyControl7)
        Me.GroupBox5.Controls.Add(Me.Panel8)
        Me.GroupBox5.Controls.Add(Me.MyControl1)
        Me.GroupBox5.Controls.Add(Me.GroupBox2)
        Me.GroupBox5.Controls.Add(Me.Panel5)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBox4, "ComboBox4")
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Name = "ComboBox4"
        '
        'MyControl8
        '
        Me.MyControl8.CName = "转速控制源地址"
        Me.MyControl8.CNTScale = CType(1, Long)
        Me.MyControl8.CNumIncrement = 1
        Me.MyControl8.CNumMax = 254
        Me.MyControl8.CNumMin = 1
        Me.MyControl8.CNumPoint = 0
        Me.MyControl8.CNumRightMove = CType(10, Long)
        Me.MyControl8.CRange = "(1-254)"
        Me.MyControl8.CRangeRightMove = CType(30, Long)
        Me.MyControl8.CTrackBarRightMove = CType(-5, Long)
        Me.MyControl8.CTrackValue = CType(1, Long)
        Me.MyControl8.CTrackValue_init = 0
        Me.MyControl8.CUnit = ""
        Me.MyControl8.CUnit_init = "CUnit_init"
        Me.MyControl8.CViewStyle = LORLEVO.MyControl.CVType.正常显示
        resources.ApplyResources(Me.MyControl8, "MyControl8")
        Me.MyControl8.Name = "MyControl8"
        '
        'MyControl7
        '
        Me.MyControl7.CName = "怠速值"
        Me.MyControl7.CNTScale = CType(1, Long)
        Me.MyControl7.CNumIncrement = 1
        Me.MyControl7.CNumMax = 2000
        Me.MyControl7.CNumMin = 0
        Me.MyControl7.CNumPoint = 0
        Me.MyControl7.CNumRightMove = CType(10, Long)
        Me.MyControl7.CRange = "(0-2000)r/min"
        Me.MyControl7.CRangeRightMove = CType(30, Long)
        Me.MyControl7.CTrackBarRightMove = CType(-5, Long)
        Me.MyControl7.CTrackValue = CType(1, Long)
        Me.MyControl7.CTrackValue_init = 0
        Me.MyControl7.CUnit = "r/min"
        Me.MyControl7.CUnit_init = "CUnit_init"
        Me.MyControl7.CViewStyle = LORLEVO.MyControl.CVType.正常显示
        resources.ApplyResources(Me.MyControl7, "MyControl7")
        Me.MyControl7.Name = "MyControl7"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.CheckBox1)
        Me.Panel8.Controls.Add(Me.CheckBox2)
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.Name = "Panel8"
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.ForeColor = System.Drawing.Color.Black
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        resources.ApplyResources(Me.CheckBox2, "CheckBox2")
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'MyControl1
        '
        Me.MyControl1.CName = "额定转速"
        Me.MyControl1.CNTScale = CType(1, Long)
        Me.MyControl1.CNumIncrement = 1
        Me.MyControl1.CNumMax = 5999
        Me.MyControl1.CNumMin = 1
        Me.MyControl1.CNumPoint = 0
        Me.MyControl1.CNumRightMove = CType(10, Long)
        Me.MyControl1.CRange = "(1-5999)r/min"
        Me.MyControl1.CRangeRightMove = CType(30, Long)
        Me.MyControl1.CTrackBarRightMove = CType(-5, Long)
        Me.MyControl1.CTrackValue = CType(1, Long)
        Me.MyControl1.CTrackValue_init = 0
        Me.MyControl1.CUnit = "r/min"
        Me.MyControl1.CUnit_init = "CUnit_init"
        Me.MyControl1.CViewStyle = LORLEVO.MyControl.CVType.正常显示
        resources.ApplyResources(Me.MyControl1, "MyControl1")
        Me.MyControl1.Name = "MyControl1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel6)
        Me.GroupBox2.Controls.Add(Me.CheckBox3)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label15)
        Me.Panel6.Controls.Add(Me.ComboBox2)
        Me.Panel6.Controls.Add(Me.Label1)
        Me.Panel6.Controls.Add(Me.ComboBox1)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Name = "Label15"
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBox2, "ComboBox2")
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Name = "ComboBox2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Name = "ComboBox1"
        '
        'CheckBox3
        '
        resources.ApplyResources(Me.CheckBox3, "CheckBox3")
        Me.CheckBox3.ForeColor = System.Drawing.Color.Blue
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label23)
        Me.Panel5.Controls.Add(Me.NumericUpDown1)
        Me.Panel5.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'NumericUpDown1
        '
        resources.ApplyResources(Me.NumericUpDown1, "NumericUpDown1")
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Value = New Decimal(New Integer() {118, 0, 0, 0})
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBox5, "ComboBox5")
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Name = "ComboBox5"
        '
        'Frm_Engine
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Panel2)
        Me.Name = "Frm_Engine"
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MyControl1 As LORLEVO.MyControl
    Friend WithEvents MyControl2 As LORLEVO.MyControl
    Friend WithEvents MyControl3 As LORLEVO.MyControl
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents MyControl4 As LORLEVO.MyControl
    Friend WithEvents MyControl5 As LORLEVO.MyControl
    Friend WithEvents MyControl6 As LORLEVO.MyControl
    Friend WithEvents MyControl7 As LORLEVO.MyControl
    Friend WithEvents MyControl8 As LORLEVO.MyControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
End Class
