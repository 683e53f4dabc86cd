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
    Public info_Text_C() As String = {}
    Public info_Text_E() As String = {}
    Public SPN_C() As String = {}
    Public EngineType_C() As String = {}
    Public EngineType_E() As String = {}
    Public OilAlarm_C() As String = {}
    Public OilAlarm_E() As String = {}
    Public DroopControlsource_C() As String = {}
    Public DroopControlsource_E() As String = {}
    Public Channel_C() As String = {}
    Public Channel_E() As String = {}
    Public Input_C() As String = {}
    Public Input_E() As String = {}
    Public Output_C() As String = {}
    Public Output_E() As String = {}
    Public Trip1_C() As String = {}
    Public Trip1_E() As String = {}
    Public Warn1_C() As String = {}
    Public Warn1_E() As String = {}
End Module
