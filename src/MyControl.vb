''' <summary>
''' One setting: its name, a track bar and a number box that hold the same value, the unit and the
''' range. 百分比显示 also shows the value as a percentage of CTrackValue_init in CUnit_init, and
''' 显示时间 shows the seconds as time.
''' </summary>
Public Class MyControl
    Inherits System.Windows.Forms.UserControl
    Public Enum CVType
        正常显示
        百分比显示
        显示时间
    End Enum
    ''' <summary>
    ''' Raised when the value changes, whether by the bar, the number box or CTrackValue.
    ''' </summary>
    Public Event myTrackBar1_ValueChange(ByVal sender As Object, ByVal e As EventArgs)

    Friend WithEvents Label1 As New Label With {.Location = New Point(3, 6), .AutoSize = True} '名称
    Friend WithEvents NumericUpDown1 As New NumericUpDown With {.Top = 3, .Width = 60}
    Friend WithEvents Label2 As New Label With {.Top = 6, .AutoSize = True} '单位
    Friend WithEvents Label4 As New Label With {.Top = 6, .AutoSize = True} '换算值
    Friend WithEvents TrackBar1 As New TrackBar With {.Top = 28, .Width = 200, .AutoSize = False, .Height = 24, .TickStyle = TickStyle.None}
    Friend WithEvents Label3 As New Label With {.Top = 32, .AutoSize = True} '范围

    ''' <summary>
    ''' The stored value. The number box shows it divided by mScale, the track bar holds it as is.
    ''' </summary>
    Private mValue As Long
    Private mScale As Long = 1
    Private mMin As Decimal = 0
    Private mMax As Decimal = 100
    Private mIncrement As Decimal = 1
    Private mNumMove As Long
    Private mRangeMove As Long
    Private mTrackMove As Long
    Private mInit As Long
    Private mUnitInit As String = ""
    Private mStyle As CVType = CVType.正常显示
    ''' <summary>
    ''' Set while the bar and the number box are brought in step, so that their own change events
    ''' are not taken for the user's.
    ''' </summary>
    Private Busy As Boolean

    Public Sub New()
        Size = New Size(330, 54)
        ForeColor = SystemColors.ControlText
        Controls.AddRange(New Control() {Label1, NumericUpDown1, Label2, Label4, TrackBar1, Label3})
        ApplyLimits()
        PlaceParts()
    End Sub

    Public Property CName As String
        Get
            Return Label1.Text
        End Get
        Set(ByVal value As String)
            Label1.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Stored value per shown unit: with 10, a stored 125 shows as 12.5.
    ''' </summary>
    Public Property CNTScale As Long
        Get
            Return mScale
        End Get
        Set(ByVal value As Long)
            If value < 1 Then value = 1
            mScale = value
            ApplyLimits()
        End Set
    End Property

    Public Property CNumIncrement As Decimal
        Get
            Return mIncrement
        End Get
        Set(ByVal value As Decimal)
            mIncrement = value
            ApplyLimits()
        End Set
    End Property

    Public Property CNumMax As Decimal
        Get
            Return mMax
        End Get
        Set(ByVal value As Decimal)
            mMax = value
            ApplyLimits()
        End Set
    End Property

    Public Property CNumMin As Decimal
        Get
            Return mMin
        End Get
        Set(ByVal value As Decimal)
            mMin = value
            ApplyLimits()
        End Set
    End Property

    Public Property CNumPoint As Integer
        Get
            Return NumericUpDown1.DecimalPlaces
        End Get
        Set(ByVal value As Integer)
            NumericUpDown1.DecimalPlaces = value
        End Set
    End Property

    Public Property CNumRightMove As Long
        Get
            Return mNumMove
        End Get
        Set(ByVal value As Long)
            mNumMove = value
            PlaceParts()
        End Set
    End Property

    Public Property CRange As String
        Get
            Return Label3.Text
        End Get
        Set(ByVal value As String)
            Label3.Text = value
        End Set
    End Property

    Public Property CRangeRightMove As Long
        Get
            Return mRangeMove
        End Get
        Set(ByVal value As Long)
            mRangeMove = value
            PlaceParts()
        End Set
    End Property

    Public Property CTrackBarRightMove As Long
        Get
            Return mTrackMove
        End Get
        Set(ByVal value As Long)
            mTrackMove = value
            PlaceParts()
        End Set
    End Property

    ''' <summary>
    ''' A value outside CNumMin..CNumMax is taken as the nearer limit.
    ''' </summary>
    Public Property CTrackValue As Long
        Get
            Return mValue
        End Get
        Set(ByVal value As Long)
            SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' The reference of 百分比显示, in CUnit_init.
    ''' </summary>
    Public Property CTrackValue_init As Long
        Get
            Return mInit
        End Get
        Set(ByVal value As Long)
            mInit = value
            ShowConverted()
        End Set
    End Property

    Public Property CUnit As String
        Get
            Return Label2.Text
        End Get
        Set(ByVal value As String)
            Label2.Text = value
            PlaceParts()
        End Set
    End Property

    Public Property CUnit_init As String
        Get
            Return mUnitInit
        End Get
        Set(ByVal value As String)
            mUnitInit = value
            ShowConverted()
        End Set
    End Property

    Public Property CViewStyle As CVType
        Get
            Return mStyle
        End Get
        Set(ByVal value As CVType)
            mStyle = value
            ShowConverted()
        End Set
    End Property

    ''' <summary>
    ''' Gives the bar and the number box the limits and the step, in either order of CNumMin and
    ''' CNumMax, and brings the value into them.
    ''' </summary>
    Private Sub ApplyLimits()
        Dim lo As Decimal = Math.Min(mMin, mMax)
        Dim hi As Decimal = Math.Max(mMin, mMax)
        Dim stepValue As Integer = Math.Max(1, CInt(mIncrement * mScale))
        Busy = True
        NumericUpDown1.Minimum = lo
        NumericUpDown1.Maximum = hi
        NumericUpDown1.Increment = mIncrement
        TrackBar1.SetRange(CInt(lo * mScale), CInt(hi * mScale))
        TrackBar1.SmallChange = stepValue
        TrackBar1.LargeChange = stepValue * 10
        Busy = False
        SetValue(mValue)
    End Sub

    Private Sub SetValue(ByVal value As Long)
        If value < TrackBar1.Minimum Then value = TrackBar1.Minimum
        If value > TrackBar1.Maximum Then value = TrackBar1.Maximum
        Dim changed As Boolean = (value <> mValue)
        mValue = value
        Busy = True
        TrackBar1.Value = CInt(value)
        NumericUpDown1.Value = CDec(value) / mScale
        Busy = False
        ShowConverted()
        If changed Then RaiseEvent myTrackBar1_ValueChange(Me, EventArgs.Empty)
    End Sub

    Private Sub ShowConverted()
        Select Case mStyle
            Case CVType.百分比显示
                Label4.Text = Math.Round(mValue / mScale * mInit / 100) & " " & mUnitInit
            Case CVType.显示时间
                Label4.Text = DisTime(CUInt(mValue), CDec(1) / mScale)
            Case Else
                Label4.Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' Name and number box (with unit and converted value after it) on the first line, bar and
    ''' range on the second, each moved right by its *RightMove.
    ''' </summary>
    Private Sub PlaceParts()
        NumericUpDown1.Left = 130 + mNumMove
        Label2.Left = NumericUpDown1.Right + 2
        Label4.Left = Label2.Right + 8
        TrackBar1.Left = 5 + mTrackMove
        Label3.Left = TrackBar1.Right + 5 + mRangeMove
    End Sub

    Private Sub Label2_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Label2.SizeChanged
        PlaceParts()
    End Sub

    Private Sub TrackBar1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TrackBar1.ValueChanged
        If Busy Then Exit Sub
        SetValue(TrackBar1.Value)
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NumericUpDown1.ValueChanged
        If Busy Then Exit Sub
        SetValue(CLng(Math.Round(NumericUpDown1.Value * mScale)))
    End Sub
End Class
