''' <summary>
''' Message and list texts in Chinese (_C) and English (_E).
''' </summary>
Module ParaSet
    Public Enum info_Text
        提示
        读取数据失败
        写入数据失败
        读取配置完成
        模块配置写入完成
        密码错误或无权操作
        读取配置数据错误
        字库不正确_请与厂家联系
        字符不存在_请选用其它字符
        停机报警
        起停机事件
        警告报警事件
        读记录成功
        读记录失败
        清除记录成功
        清除记录失败
    End Enum
    ' Indexed by info_Text, so both lists follow the enum order.
    Public info_Text_C() As String = {"提示", "读取数据失败", "写入数据失败", "读取配置完成", "模块配置写入完成",
        "密码错误或无权操作", "读取配置数据错误", "字库不正确，请与厂家联系", "字符不存在，请选用其它字符",
        "停机报警", "起停机事件", "警告报警事件", "读记录成功", "读记录失败", "清除记录成功", "清除记录失败"}
    Public info_Text_E() As String = {"Prompt", "Read data failed", "Write data failed", "Configuration read complete", "Module configuration write complete",
        "Wrong password or no permission", "Configuration data read error", "Font library incorrect, please contact the manufacturer", "Character does not exist, please choose another character",
        "Shutdown Alarm", "Start/Stop Event", "Warning Alarm Event", "Read records succeeded", "Read records failed", "Clear records succeeded", "Clear records failed"}

    ' SPN警报版本 (word 55) is stored one-based: item n - 1 is version n. Same in both languages.
    Public SPN_C() As String = {"V1", "V2", "V3", "V4"}

    ' 机组类型 (word 54): 0 is the basic engine, any other index an ECU engine (UpdateTree).
    Public EngineType_C() As String = {"基本发动机", "ECU发动机"}
    Public EngineType_E() As String = {"Basic Engine", "ECU Engine"}

    ' 油压报警选择 (word 59): the oil pressure sensor or the ECU.
    Public OilAlarm_C() As String = {"传感器", "ECU"}
    Public OilAlarm_E() As String = {"Sensor", "ECU"}

    ' 下垂控制源 (word 60).
    Public DroopControlsource_C() As String = {"下垂控制源1", "下垂控制源2"}
    Public DroopControlsource_E() As String = {"Droop Source 1", "Droop Source 2"}

    ' 油温/油压通道选择 (words 455 and 476): the ECU, or programmable sensor n at index n.
    Public Channel_C() As String = {"ECU", "可编程传感器1", "可编程传感器2", "可编程传感器3", "可编程传感器4"}
    Public Channel_E() As String = {"ECU", "AUX. Sensor 1", "AUX. Sensor 2", "AUX. Sensor 3", "AUX. Sensor 4"}

    ' Input functions, indexed by the input setting word. DInItemStr cuts the 3-character
    ' "nn:" prefix. 1 is the function that shows the user's input name (Get_Input_String).
    Public Input_C() As String = {"00:未使用", "01:用户自定义", "02:输入功能2", "03:输入功能3", "04:输入功能4",
        "05:输入功能5", "06:输入功能6", "07:输入功能7", "08:输入功能8", "09:输入功能9", "10:输入功能10",
        "11:输入功能11", "12:输入功能12", "13:输入功能13", "14:输入功能14", "15:输入功能15", "16:输入功能16",
        "17:输入功能17", "18:输入功能18", "19:输入功能19", "20:输入功能20", "21:输入功能21", "22:输入功能22",
        "23:输入功能23"}
    Public Input_E() As String = {"00:Not Used", "01:User Defined", "02:Input function 2", "03:Input function 3", "04:Input function 4",
        "05:Input function 5", "06:Input function 6", "07:Input function 7", "08:Input function 8", "09:Input function 9", "10:Input function 10",
        "11:Input function 11", "12:Input function 12", "13:Input function 13", "14:Input function 14", "15:Input function 15", "16:Input function 16",
        "17:Input function 17", "18:Input function 18", "19:Input function 19", "20:Input function 20", "21:Input function 21", "22:Input function 22",
        "23:Input function 23"}

    ' Output functions, indexed by the output setting word. OutItemStr cuts the 4-character
    ' "nnn:" prefix.
    Public Output_C() As String = {"000:未使用", "001:输出功能1", "002:输出功能2", "003:输出功能3", "004:输出功能4",
        "005:输出功能5", "006:输出功能6", "007:输出功能7", "008:输出功能8"}
    Public Output_E() As String = {"000:Not Used", "001:Output function 1", "002:Output function 2", "003:Output function 3", "004:Output function 4",
        "005:Output function 5", "006:Output function 6", "007:Output function 7", "008:Output function 8"}

    ' Alarm codes 96 to 111 (AlarmLogName), bit for bit as JianKong19.
    Public Trip1_C() As String = {"过压跳闸报警", "欠压跳闸报警", "缺相跳闸报警", "逆相序跳闸报警",
        "过频跳闸报警", "欠频跳闸报警", "过流跳闸报警", "差动保护跳闸",
        "过功率跳闸报警", "保留", "逆功率跳闸报警", "保留", "保留", "保留", "保留", "保留"}
    Public Trip1_E() As String = {"Over Volt Trip", "Under Volt Trip", "Loss Of Phase Trip", "Phase Sequence Wrong",
        "Over Frequency Trip", "Under Frequency Trip", "Over Current", "Differential Trip",
        "Over Power Trip", "Reserved", "Reverse Power Trip", "Reserved", "Reserved", "Reserved", "Reserved", "Reserved"}

    ' Alarm codes 112 to 127 (AlarmLogName), bit for bit as JianKong20.
    Public Warn1_C() As String = {"过压警告报警", "欠压警告报警", "保留", "保留",
        "过频警告报警", "欠频警告报警", "差动保护警告", "过流警告",
        "保留", "过功率警告", "保留", "逆功率警告", "发电过流预报警", "保留", "保留", "保留"}
    Public Warn1_E() As String = {"Over Volt Warn", "Under Volt Warn", "Reserved", "Reserved",
        "Over Frequency Warn", "Under Frequency Warn", "Differential Warn", "Over Current Warn",
        "Reserved", "Over Power Warn", "Reserved", "Reverse Power Warn", "Over Current Pre-alarm", "Reserved", "Reserved", "Reserved"}
End Module
