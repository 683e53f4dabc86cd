' Holds the program's shared state as module-level globals, so every form and routine reads and
' writes the same values without passing them around. It covers the language and action
' enumerations, the configuration string tables with their address offsets, the serial port and
' its error and hold flags, the character bitmap libraries and LCD buffers, the protocol buffers
' and command structure, and fixed index offsets. Option Strict Off lets code in this file use
' implicit narrowing conversions and late binding.
Option Strict Off
Module Define

    '@Lang:简体中文
    '@Lang:English
    '@Lang:其他
    Enum Language
        简体中文 = 0
        英文 = 1
        其它 = 2
    End Enum

    ''' <summary>
    ''' Backed by Byte, so each value fits in one byte. 总数 is 3, which equals the number of members
    ''' before it.
    ''' </summary>
    Enum Action As Byte
        '@Lang:报警停机
        报警停机 = 0
        '@Lang:警告
        警告 = 1
        '@Lang:指示
        指示 = 2
        '@Lang:总数
        总数 = 3
    End Enum

    '配置字符串参数定义
    Public Config_string_define_dis(12) As String
    ''' <summary>
    ''' A VB bound of (12) gives 13 elements, indices 0 through 12. The same holds for each
    ''' configuration string table and for Config_string_addr.
    ''' </summary>
    Public Config_string_define_CN_dis(12) As String
    Public Config_string_define_US_dis(12) As String
    Public Config_string_define(12) As String
    Public Config_string_define_CN(12) As String
    Public Config_string_define_US(12) As String
    '配置字符串偏移地址
    Public Config_string_addr(12) As UShort
    'COM1 RS485串口
    Public COM As New IO.Ports.SerialPort
    ''' <summary>
    ''' Both flags start True, so the link counts as faulty until code clears them.
    ''' </summary>
    Public Com_Err As Boolean = True 'COM口通讯是否有故障
    Public ComData_Err As Boolean = True '通讯接收数据是否有故障
    Public InitStr() As String = {"模块", "语言", "端口", "波特率", "技术员1", "技术员2", "工程师"}
    Public InitValue(6) As String
    Public Tmr_Rxd_Flag As Boolean '置1表示定时器到，开始处理收到的数据
    Public Com_Hold As Boolean '发送数据后该变量置1，程序进入循环检测直至该变量置0（表示收到数据）
    Public FirstConnect As Boolean
    '控制权配置密码
    Public OperatePW(1, 1) As String
    '密码配置标志位
    Public OperatePower As Byte
    '关闭窗口标志
    Public CloseForm As String
    'USB或串口通讯标志
    Public USB_Com As Boolean
    Public YzCode As Byte
    Public KeyName As String
    Public ContorlType As UShort
    Public ActionType() As String
    Public ModAddr As Byte '从机地址
    Public SensorIndex As Byte
    Public InputIndex As Byte
    Public ReturnFlag As Boolean
    Public LanguageNameStr As String '语言名称字符串 需要从配置文件读取
    Public LanguagePath As String '语言名称路径 需要从配置文件 读取
    'RTE======================================================================
    Public InData() As UShort '接收到的数据
    ''' <summary>
    ''' Glyph tables sized by their bounds: this one is 1024 by 24, which is 24,576 bytes.
    ''' </summary>
    Public Hzk(1023, 23) As Byte '汉字库 '大点阵汉字
    ''' <summary>
    ''' 246 by 12, which is 2,952 bytes.
    ''' </summary>
    Public Ezk(245, 11) As Byte '英文库 小点阵ASC码！ '小点阵汉字
    ''' <summary>
    ''' 512 by 24, which is 12,288 bytes.
    ''' </summary>
    Public Tzk(511, 23) As Byte '特殊符号库
    ''' <summary>
    ''' 512 by 12, which is 6,144 bytes.
    ''' </summary>
    Public Qzk(511, 11) As Byte '全角英文库
    ''' <summary>
    ''' Both brushes are created once when the module initializes and are shared for the life of the
    ''' program.
    ''' </summary>
    Public LcdBackColor As New SolidBrush(Color.GreenYellow)
    Public LcdFontColor As New SolidBrush(Color.Black)
    Public WriteChinese As Boolean '写中文信息标志
    Public WriteOther As Boolean '写乱码信息标志
    Public OtherStrWord As String '其它非中英文输出信息
    Public OtherStrAsc As String '其它非中英文标签名
    Public LabelStrWord As String '中英标签名
    Public MenuString As String
    Public OtherStrWordUcode As String '其它非中英文输出信息{FFFD,}{201E,},
    Public OtherStrAscUcode As String '其它非中英文标签名{FFFD,}{201E,},
    Public LabelStrWordUcode As String '中英标签名{FFFD,}{201E,},
    Public StrWordUcode As String '总共输出信息
    Public StrWord As String
    Public StrWord560 As String
    Public ZK_Num_HZ As Integer
    Public ZK_Num_OHZ As Integer
    Public ZK_Num_OASC As Integer
    Public ZK_Num_Label As Integer
    Public Output_Frm_Num As Byte
    Public Input_Frm_Num As Byte
    Public Realay_define_Num As Byte
    Public Sensor_Frm_Num As Byte
    Public Bat_Frm_Num As Byte
    Public Sensor_Addr As UInteger
    Public Sensor_Addr1 As UInteger
    '##############################################################################
    Public WStrWordUcodeFlag As Boolean '完整Ucode写到文件标志
    ''' <summary>
    ''' 88 bytes, indices 0 through 87.
    ''' </summary>
    Public LCD_Buffer(87) As Byte 'LCD 缓冲区
    Public CGQData(244) As UShort 'LCD 平台通讯采样数据

    'SPC通讯协议参数定义
    Public InitConfig() As UShort 'SPC通讯协议参数定义初始化配置
    ''' <summary>
    ''' Arrays declared without bounds stay Nothing until they are ReDim'd or assigned, so indexing
    ''' them earlier throws.
    ''' </summary>
    Public IndataConfig() As UShort '写入SPC通讯协议数据缓存
    Public ModConfig() As UShort 'SPC通讯协议操作缓存
    Public RealTimeData() As UShort '实时数据缓存区
    Public BitData() As UShort '单比特数据缓存区
    ''' <summary>
    ''' Cmd is a value type, so copying ComCmd into another variable copies its fields. Set command
    ''' flags on ComCmd itself.
    ''' </summary>
    Public ComCmd As Cmd  '通讯协议命令参数结构
    Public JZSJData() As UShort '校准数据数据缓存区
    Public JZDataBuf() As UShort
    Public JZAddrBuf() As UShort
    Public Structure Cmd '通讯协议命令参数结构
        Dim RConfig As Boolean '读配置命令
        Dim WConfig As Boolean '写配置命令
        Dim RemoteControl As Byte '远程控制命令 0 停，1 启，2 加速，3 降速，4清报警
        Dim RData As Boolean '读实时数据命令
        Dim RModeConfig As Boolean '读模式配置字命令
        Dim ClrEventLog As Boolean '清EventLog命令
        Dim ReadEventLog As Boolean '读报警或者EventLog 命令
        Dim ReadAlarmOrEventLog As Boolean    '报警或者EventLog 
        Dim ReadJZData As Boolean   '用于读校准数据
        ''' <summary>
        ''' Unlike the Boolean flags above it, this field is a 32-bit unsigned value.
        ''' </summary>
        Dim WriteJZData As UInt32  '用户校准
    End Structure
    Public ContorlSoftVer As UShort = 1                 '控制软件版本号
    ''' <summary>
    ''' Application.ProductVersion is read once, when the module initializes.
    ''' </summary>
    Public ContorlSoftVerStr As String = Application.ProductVersion                 '控制软件版本号
    Public ContorlTypeStr As String = "MEM40"                  '控制器型号
    Public Const Mode_Version As UShort = 10         '模式配置版本
    Public ByteNum As String = ""
    ''' <summary>
    ''' The As clause applies to all four names, so each of them is Short.
    ''' </summary>
    Public Wi, Si, Oi, Qi As Short
    Public GetName() As String
    Public GetActionName() As String
    Public RemoteContorlFlag As Byte = 1
    Public GetValue() As String
    ''' <summary>
    ''' A two-dimensional array that is Nothing until it is dimensioned.
    ''' </summary>
    Public EventLog(,) As String
    Public WorkNum As Byte
    Public Curve_CommBox As ComboBox
    Public DelayDisplayTime As Byte
    Public Tag_treeview As Integer
    Public Curve_Caption As String
    Public Curve_Type As Byte '0 16位波形  1 32位波形
    Public WriteZiKuFlag As Boolean = True
    Public SpeedFlag As Boolean = True
    Public CancelFlag As Byte = 1
    Public TypeFlag As Boolean = False
    Public Display_Str As Boolean = False
    Public Display_Output_Costom As Boolean = False
    Public Const LORLEVO_US As UShort = 4310    'HMC5000标准美制产品
    Public Const LORLEVO_Str As String = "LORLEVO"
    Public Ala As Integer = 0
    'SPC PY字参数索引定义
    Public Const HMC6000_PY1 As Integer = 14
    Public Const HMC6000_PY2 As Integer = 61
    Public Const HMC6000_PY3 As Integer = 306
    Public Const HMC6000_PY4 As Integer = 366
    Public Const HMC6000_PY5 As Integer = 438
    Public Const HMC6000_PY6 As Integer = 454
    Public Const HMC6000_PYStrStart As Integer = 503
    Public Const HMC6000_PYStrStart_US As Integer = 698
    Public Const HMC6000_PYMAX As Integer = 893 '最大定义一直到整值34_38 有故障 
    Public Const JZ_PY1 As Integer = 38
    ''' <summary>
    ''' Fixed indices into the real-time data.
    ''' </summary>
    Public Const RealData_PY1 As Integer = 89
    Public Const RealData_PY2 As Integer = 107
    Public Const RealData_PY3 As Integer = 199
    Public ReadWriteFlag As Byte
    ''' <summary>
    ''' Both names are declared As Byte.
    ''' </summary>
    Public CRCL, CRCH As Byte
End Module
