''' <summary>
''' Names fixed index positions and base numbers used elsewhere in the program, and holds no
''' methods. Each enum numbers its members from zero in declaration order; blank lines and comments
''' add nothing. Most enums end with 总数, whose value is the count of members before it, so it can
''' size arrays or bound loops. Many enums have sixteen members before 总数, with values 0 to 15, one
''' per bit of a 16-bit word. The Const values at the end are fixed, while the four ULong fields
''' after them are Public variables that any code can reassign.
''' </summary>
Module Mod_Enum
    '============================================
    Public Enum Log
        总数 = 398
    End Enum
    ''' <summary>
    ''' 开关量输入口设置 is 0 through 开关量输入口断线检测 at 5, so 总数 is 6. Ext_Input_Config repeats the first five
    ''' members in the same order, so those values agree, but its 总数 is 5.
    ''' </summary>
    Public Enum Input_Config
        开关量输入口设置
        开关量输入口有效类型
        开关量输入口有效范围
        开关量输入口有效动作
        开关量输入口输入延时
        开关量输入口断线检测
        总数
    End Enum

    ''' <summary>
    ''' Values run 0 to 5 and 总数 is 6. Output_Config matches members 0 to 4 by name and value, but
    ''' it has 保留 at 5 where this enum has 灯颜色.
    ''' </summary>
    Public Enum LED_Output_Config
        开关量输出口设置
        开关量输出口有效类型
        开关量输出口有效时间段
        开关量输出口延迟输出时间
        开关量输出口输出时间
        灯颜色
        总数
    End Enum

    ''' <summary>
    ''' The blank line shifts nothing, so 总数 is 35. The stop and warning settings run 5 to 18 in
    ''' groups of 使能, 阈值, 返回值 (warnings only) and 延时值. 第n个点X电阻 is 18 + n and 第n个点Y值 is 26 + n, so
    ''' point 3 has X at 21 and Y at 29, always 8 apart.
    ''' </summary>
    Public Enum Sensor_Config
        传感器类型
        传感器曲线类型
        传感器报警转速
        传感器量程
        传感器显示单位
        传感器上限停机值使能
        传感器上限停机值阈值
        传感器上限停机值延时值
        传感器下限停机值使能
        传感器下限停机值阈值
        传感器下限停机值延时值

        传感器上限警告值使能
        传感器上限警告值阈值
        传感器上限警告值返回值
        传感器上限警告值延时值
        传感器下限警告值使能
        传感器下限警告值阈值
        传感器下限警告值返回值
        传感器下限警告值延时值
        传感器第1个点X电阻
        传感器第2个点X电阻
        传感器第3个点X电阻
        传感器第4个点X电阻
        传感器第5个点X电阻
        传感器第6个点X电阻
        传感器第7个点X电阻
        传感器第8个点X电阻
        传感器第1个点Y值
        传感器第2个点Y值
        传感器第3个点Y值
        传感器第4个点Y值
        传感器第5个点Y值
        传感器第6个点Y值
        传感器第7个点Y值
        传感器第8个点Y值
        总数
    End Enum
    ''' <summary>
    ''' HMC6000_Input1 to Input6 are 0 to 5 and HMC6000_Sensor1 to Sensor4 are 6 to 9. Input7 is 10,
    ''' Input8 is 11 and HMC6000_Sensor7 is 12, so 总数 is 13, and past Input6 the number in a name
    ''' does not give its value.
    ''' </summary>
    Public Enum String_Config
        HMC6000_Input1
        HMC6000_Input2
        HMC6000_Input3
        HMC6000_Input4
        HMC6000_Input5
        HMC6000_Input6
        HMC6000_Sensor1
        HMC6000_Sensor2
        HMC6000_Sensor3
        HMC6000_Sensor4

        HMC6000_Input7
        HMC6000_Input8
        HMC6000_Sensor7
        总数
    End Enum

    ''' <summary>
    ''' 字符串n is n − 1, so 字符串15 is 14 and 总数 is 15.
    ''' </summary>
    Public Enum String_Set
        字符串1
        字符串2
        字符串3
        字符串4
        字符串5
        字符串6
        字符串7
        字符串8
        字符串9
        字符串10
        字符串11
        字符串12
        字符串13
        字符串14
        字符串15
        总数
    End Enum


    ''' <summary>
    ''' The values do not follow input numbers. 紧急停机输入状态 is 0, 输入口7状态 is 1, 输入口8状态 is 2, 输入口1状态 is 3
    ''' and 输入口2状态 is 4. 保留1 and 保留2 sit at 5 and 6, and 输入口3状态 to 输入口6状态 take 7 to 10.
    ''' </summary>
    Public Enum HMC6000_JianKong_Bit0
        紧急停机输入状态 '主用状态
        输入口7状态
        输入口8状态
        输入口1状态
        输入口2状态
        保留1
        保留2
        输入口3状态
        输入口4状态
        输入口5状态
        输入口6状态
        公共警告LED状态
        正常运行LED状态
        保留13
        保留14
        保留15
        总数
    End Enum

    Public Enum HMC6000_JianKong_Bit1
        保留0
        保留1
        保留2
        保留3
        保留4
        输出口1状态
        输出口2状态
        输出口3状态
        ''' <summary>
        ''' VCM100输出口1状态 to 4状态 are 8 to 11 here, but 0 to 3 in VCM_JianKong_Bit7.
        ''' </summary>
        VCM100输出口1状态
        VCM100输出口2状态
        VCM100输出口3状态
        VCM100输出口4状态
        保留12
        保留13
        保留14
        保留15
        总数
    End Enum

    Public Enum HMC6000_JianKong_Bit2
        保留0
        保留1
        保留2
        保留3
        保留4
        保留5
        保留6
        保留7
        保留8
        保留9
        保留10
        保留11
        保留12
        保留13
        保留14
        保留15
        总数
    End Enum

    ''' <summary>
    ''' The first sixteen members take 0 to 15. Names shared with other enums carry different
    ''' values: 超速警告 is 4 here but 0 in JianKong4.
    ''' </summary>
    Public Enum HMC6000_JianKongBitData
        公共报警
        紧急停机报警
        传感器1高报警停机
        输入口1停机
        超速警告
        传感器1开路警告
        传感器5开路警告
        输入口1警告
        输入口1指示
        输入口1有效
        DOUT16输出口1状态
        LA16输出口1状态
        RPU560紧急停机状态
        输入口7警告
        保留0_14
        保留0_15
        ''' <summary>
        ''' The sixteen members above fill 0 to 15, so BitStatus0 here is 16, not 0 as in
        ''' LORLEVO_JianKong.
        ''' </summary>
        BitStatus0
        BitStatus1
        BitStatus2
        BitStatus3
        BitStatus4
        总数
    End Enum


    ''' <summary>
    ''' 输入口n指示 is n − 1. JianKong9 uses the same layout for 输入口n有效, so an input number maps to the
    ''' same value in both.
    ''' </summary>
    Public Enum JianKong8
        输入口1指示
        输入口2指示
        输入口3指示
        输入口4指示
        输入口5指示
        输入口6指示
        输入口7指示
        输入口8指示
        保留8
        保留9
        保留10
        保留11
        保留12
        保留13
        保留14
        保留15
        总数
    End Enum
    Public Enum JianKong9
        输入口1有效
        输入口2有效
        输入口3有效
        输入口4有效
        输入口5有效
        输入口6有效
        输入口7有效
        输入口8有效
        保留8
        保留9
        保留10
        保留11
        保留12
        保留13
        保留14
        保留15
        总数
    End Enum
    '状态数据
    Public Enum JianKong0
        '在地址LED_MAP[2] ，运行LED在地址[3]
        公共报警
        公共停机报警
        公共警告报警
        保留3
        保留4
        保留5
        系统在风浪模式
        保留7
        系统在机旁模式
        系统在遥控模式
        系统在越控模式
        系统在自检模式
        系统在自动模式
        保留13
        机组正常运行
        保留15
        总数
    End Enum
    ''' <summary>
    ''' 远程紧急停机 is 6 and 保留7 is 7. The blank line adds nothing, so 水温高停机输入 is 8 and the two 安保传感器1
    ''' members are 14 and 15.
    ''' </summary>
    Public Enum JianKong1
        紧急停机
        超速停机
        欠速停机
        速度信号丢失停机
        ECU报警停机
        ECU通信失败停机
        远程紧急停机
        保留7

        水温高停机输入
        油温高停机输入
        油压低停机输入
        水温高停机
        油温高停机
        油压低停机
        安保传感器1高报警停机
        安保传感器1低报警停机
        总数
    End Enum

    ''' <summary>
    ''' 传感器n高报警停机 is 2(n − 1) and its 低 partner is one above, so sensor 3 gives 4 and 5. 保留3 to 保留6
    ''' take 8 to 11, so reserved names here do not equal their values.
    ''' </summary>
    Public Enum JianKong2
        传感器1高报警停机
        传感器1低报警停机
        传感器2高报警停机
        传感器2低报警停机
        传感器3高报警停机
        传感器3低报警停机
        传感器4高报警停机
        传感器4低报警停机
        保留3
        保留4
        保留5
        保留6
        输入口7停机
        输入口8停机
        保留9
        保留10
        总数
    End Enum
    Public Enum JianKong3
        输入口1停机
        输入口2停机
        输入口3停机
        输入口4停机
        输入口5停机
        输入口6停机
        安保传感器2高报警停机
        安保传感器2低报警停机
        ''' <summary>
        ''' RPU560紧急停机 is 8 and RPU560输入口n停机 is 8 + n, so input 5 gives 13. RPU560超速停机 is 14.
        ''' </summary>
        RPU560紧急停机
        RPU560输入口1停机
        RPU560输入口2停机
        RPU560输入口3停机
        RPU560输入口4停机
        RPU560输入口5停机
        RPU560超速停机
        保留1
        总数
    End Enum
    Public Enum JianKong4


        超速警告
        欠速警告
        速度信号丢失警告
        充电失败
        起动失败
        停机失败
        保留6
        保留7
        EEPROM写入失败
        LORLEVORM通信失败
        VCM100通信失败
        RPU560通信失败
        急停断线警告安保
        保留13
        机油压力低
        燃油泄漏警告
        总数
    End Enum
    ''' <summary>
    ''' Each sensor takes a block of four. For sensor n, 开路警告 is 4(n − 1), followed by 高 and 低, then
    ''' a 保留 member. Sensor 3 therefore spans 8 to 11.
    ''' </summary>
    Public Enum JianKong5
        传感器1开路警告
        传感器1高警告
        传感器1低警告
        保留3
        传感器2开路警告
        传感器2高警告
        传感器2低警告
        保留7
        传感器3开路警告
        传感器3高警告
        传感器3低警告
        保留11
        传感器4开路警告
        传感器4高警告
        传感器4低警告
        保留15
        总数
    End Enum
    Public Enum JianKong6

        水温高警告
        油温高警告
        油压低警告
        保留3
        预热灯点亮
        油中有水
        输入口1警告
        输入口2警告
        输入口3警告
        输入口4警告
        输入口5警告
        输入口6警告
        ECU警告
        安保转速断线警告
        电源过压警告
        电源欠压警告
        总数
    End Enum
    Public Enum JianKong7
        保留0
        保留1
        保留2
        保留3
        保留4
        保留5
        ''' <summary>
        ''' RPU560输入口n断线警告 is n + 5, so inputs 1 to 5 take 6 to 10, and 转速断线 ends at 13.
        ''' </summary>
        RPU560输入口1断线警告
        RPU560输入口2断线警告
        RPU560输入口3断线警告
        RPU560输入口4断线警告
        RPU560输入口5断线警告
        RPU560燃油断线警告
        RPU560停机断线警告
        RPU560转速断线警告
        安保电源1故障
        安保电源2故障
        总数
    End Enum
    Public Enum JianKong10
        保留0
        保留1
        保留2
        保留3
        保留4
        保留5
        保留6
        保留7
        保留8
        保留9
        保留10
        保留11
        保留12
        保留13
        保留14
        保留15
        总数
    End Enum
    Public Enum JianKong11
        保留0
        保留1
        保留2
        保留3
        保留4
        保留5
        保留6
        保留7
        保留8
        保留9
        保留10
        保留11
        保留12
        保留13
        保留14
        保留15
        总数
    End Enum
    Public Enum JianKong12
        RPU560紧急停机状态
        RPU560输入口1状态
        RPU560输入口2状态
        RPU560输入口3状态
        RPU560输入口4状态
        RPU560输入口5状态
        保留6
        保留7
        ''' <summary>
        ''' Outputs are 8 to 12 here and 电源状态 is 13. RPU560_JianKong_Bit4 puts outputs at 0 to 3 and
        ''' 电源状态 at 5, so values cannot be shared between the two enums.
        ''' </summary>
        RPU560输出口1状态
        RPU560输出口2状态
        RPU560输出口3状态
        RPU560输出口4状态
        RPU560输出口5状态
        RPU560电源状态
        保留14
        保留15
        总数
    End Enum
    Public Enum JianKong13
        输入口7警告
        输入口8警告
        保留2
        保留3
        保留4
        保留5
        ''' <summary>
        ''' For ECU n from 1 to 5, ECUn警告 is 2n + 4 and ECUn警告1 is 2n + 5, so ECU3 gives 10 and 11.
        ''' JianKong14 continues with ECU6 at 0.
        ''' </summary>
        ECU1警告
        ECU1警告1
        ECU2警告
        ECU2警告1
        ECU3警告
        ECU3警告1
        ECU4警告
        ECU4警告1
        ECU5警告
        ECU5警告1
        总数
    End Enum
    Public Enum JianKong14
        ECU6警告
        ECU6警告1
        ECU7警告
        ECU7警告1
        ECU8警告
        ECU8警告1
        ECU9警告
        ECU9警告1
        ECU10警告
        ECU10警告1
        保留10
        保留11
        保留12
        保留13
        保留14
        保留15
        总数
    End Enum
    Public Enum JianKong15
        保留0
        保留1
        保留2
        保留3
        保留4
        保留5
        保留6
        保留7
        保留8
        保留9
        保留10
        保留11
        保留12
        保留13
        保留14
        保留15
        总数
    End Enum
    Public Enum JianKong19
        过压跳闸报警
        欠压跳闸报警
        缺相跳闸报警
        逆相序跳闸报警
        过频跳闸报警
        欠频跳闸报警
        过流跳闸报警
        差动保护跳闸
        过功率跳闸报警
        保留9
        逆功率跳闸报警
        保留11
        保留12
        保留13
        保留14
        保留15
        总数
    End Enum
    ''' <summary>
    ''' The blank line adds nothing, but the order differs from JianKong19. 差动保护警告 is 6 and 过流警告 is
    ''' 7, the reverse of that enum. 过功率警告 is 9 and 逆功率警告 is 11, so a value from one enum cannot
    ''' index the other.
    ''' </summary>
    Public Enum JianKong20
        过压警告报警
        欠压警告报警
        保留2
        保留3

        过频警告报警
        欠频警告报警
        差动保护警告
        过流警告
        保留8
        过功率警告
        保留10
        逆功率警告
        发电过流预报警
        保留13
        保留14
        保留15
        总数
    End Enum
    ''' <summary>
    ''' Sensors 4 to 7 appear three times, each group followed by two reserved members. 传感器n校准 is n
    ''' − 4, 电流校准 is n + 2 and 电压校准 is n + 8, so sensor 6 gives 2, 8 and 14. Reserved names drift
    ''' from their values (保留19 is 20). The run-time L/H pair is 29 and 30, and 总数 is 38.
    ''' </summary>
    Public Enum CompanyJZ
        传感器4校准
        传感器5校准
        传感器6校准
        传感器7校准
        保留5
        保留6
        传感器4电流校准
        传感器5电流校准
        传感器6电流校准
        传感器7电流校准
        保留11
        保留12
        传感器4电压校准
        传感器5电压校准
        传感器6电压校准
        传感器7电压校准
        保留17
        保留18
        电源电压校准
        充电机电压校准
        保留19
        保留22
        控制器型号
        保留24
        保留25
        保留26
        保留27
        保留28
        累计开机次数
        累计运行时间L
        累计运行时间H
        时钟年
        时钟月
        时钟日
        时钟周
        时钟时
        时钟分
        时钟秒
        总数
    End Enum

    Public Enum Output_Config
        开关量输出口设置
        开关量输出口有效类型
        开关量输出口有效时间段
        开关量输出口延迟输出时间
        开关量输出口输出时间
        保留
        总数
    End Enum


    ''' <summary>
    ''' BitStatus0 to BitStatus4 are 0 to 4 here, so 转速 is 5. The blank line adds nothing: 控制器时间秒 is
    ''' 39 and 传感器采样值1 is 40. Each 保留 name's number is 30 above its value, for example 保留39 is 9 and
    ''' 保留105 is 75. 总数 is 89.
    ''' </summary>
    Public Enum LORLEVO_JianKong
        BitStatus0
        BitStatus1
        BitStatus2
        BitStatus3
        BitStatus4
        转速
        发动机水温
        发动机油温
        发动机油压
        保留39
        传感器数据1
        传感器数据2
        传感器数据3
        传感器数据4
        电池电压
        充电机电压
        发动机状态
        发动机状态延时
        远程开机状态
        远程开机状态延时
        累计运行小时L
        累计运行小时H
        累计开机次数
        电源1电压
        保留54
        控制器型号
        控制器软件版本号
        控制器硬件版本号
        发布年
        发布月
        发布日
        上位机版本
        历史记录总数
        控制器时间年
        控制器时间月
        控制器时间日
        控制器时间星期
        控制器时间时
        控制器时间分
        控制器时间秒

        传感器采样值1
        传感器采样值2
        传感器采样值3
        传感器采样值4
        保留74
        保留75
        安保转速
        torque
        冷却剂液位
        机油温度
        冷却剂压力
        燃油压力
        燃油温度
        进气口温度
        排气口温度
        涡轮压力
        燃油消耗
        总的燃油消耗低位
        总的燃油消耗高位
        扭矩百分比
        ECU_PREHEAT
        ECU_OBD
        ECU_SVS
        ECU_WIF
        增加停机报警状态1
        增加停机报警状态2
        增加停机报警状态3
        增加警告报警状态1
        增加警告报警状态2
        增加警告报警状态3
        增加警告报警状态4
        增加警告报警状态5
        增加警告报警状态6
        VCM100报警状态1
        VCM100报警状态2
        保留105
        保留106
        保留107
        保留108
        保留109
        保留110
        保留111
        保留112
        保留113
        保留114
        发动机运行时间L
        发动机运行时间H
        发动机平均油耗
        进气温度
        总数
    End Enum

    ''' <summary>
    ''' Keys 遥控开机按键 to 遥控下翻按键 are 0 to 8, and 遥控确定按键 to 遥控越控按键 are 11 to 15. The three 遥控输出口 members
    ''' are 20 to 22, so 总数 is 23.
    ''' </summary>
    Public Enum HMC6000_Fun05
        遥控开机按键
        遥控停机按键
        遥控遥控按键
        遥控自检按键
        遥控记录按键
        遥控复位按键
        遥控试灯按键
        遥控上翻按键
        遥控下翻按键
        保留9
        保留10
        遥控确定按键
        遥控消音按键
        遥控风浪按键
        遥控主页按键
        遥控越控按键
        保留16
        保留17
        保留18
        保留19
        遥控输出口1输出
        遥控输出口2输出
        遥控输出口3输出
        总数
    End Enum


    ''' <summary>
    ''' This enum has fourteen members, 0 to 13. 起动时间 is 3 here while 起动 is 4 in AvTime, because
    ''' AvTime has 燃油输出 at 3, so the two enums do not align past 预热.
    ''' </summary>
    Public Enum HMC6000_Config_Timer
        开机延时
        停机延时
        预热时间
        起动时间
        起动间隔时间
        安全运行时间
        开机怠速时间
        高速暖机时间
        高速散热时间
        停机怠速时间
        得电停机时间
        机组停稳时间
        起动按键确认时间
        停机按键确认时间
        总数
    End Enum

    Public Enum AvTime
        不使用
        待机    '1~120 s 120
        预热    '0~600 s 30
        燃油输出    '0~600 s 15
        起动    '1~20 s 3
        起动间隔    '0~120s 5
        安全延时    '0~600 s 0
        开机怠速    '5~600 s 30
        高速暖机    '0~600 s 40
        等待带载    '5~600 s 30
        正常运行    '0~9996 min 800
        高速散热    '1~600 s 30
        停机怠速    '5~600 s 10
        得电停机    '1~600 s 20
        等待停稳    '0~600 s 1
        停机失败    '0~600 s 30
    End Enum

    ''' <summary>
    ''' 保留7 to 保留13 take 6 to 12, so reserved names sit one above their values (保留35 is 34). 超速停机使能
    ''' is 13, 怠速值 is 33, J1939使能 is 39, and 总数 is 47.
    ''' </summary>
    Public Enum HMC6000_Config_Engine
        发动机齿数
        额定转速
        起动次数
        起动成功条件
        起动马达分离转速
        起动成功油压
        保留7
        保留8
        保留9
        保留10
        保留11
        保留12
        保留13
        超速停机使能
        超速停机阈值百分比
        超速停机延时值
        超速警告使能
        超速警告阈值百分比
        超速警告返回值百分比
        超速警告延时值
        速度信号丢失延时值
        速度信号丢失动作
        充电失败警告阈值
        电池额定电压
        电源过压警告
        电源欠压警告
        保留27
        保留28
        水加热器关闭温度
        水加热器工作温度
        保留31
        保留32
        保留33
        怠速值
        保留35
        安保超速停机使能
        安保超速阈值
        安保超速停机延时
        安保转速断线
        J1939使能
        机组类型
        SPN版本
        ECU停机使能
        转速控制源地址
        下垂使能
        油压报警选择
        下垂控制源

        总数
    End Enum
    Public Enum HMC6000_Config_Module
        设备地址
        语言选择
        口令设置
        背光亮度
        操作提示
        HRM4300RM模块使能
        RPU模块使能
        模块CAN波特率
        自检模式选择
        显示配置
        CANTR输出
        RS485TR输出
        VCM100模块使能
        RS485波特率
        RS485停止位
        面板按键禁止
        总数
    End Enum

    Public Enum RPU560_JianKong
        主用电池电压
        备用电池电压
        转速
        RPU560紧急停机状态
        RPU560输出口1状态
        控制器型号
        控制器软件版本
        控制器硬件版本
        发布年
        发布月
        发布日
        传感器1数据
        传感器2数据
        传感器1数据1
        传感器2数据1 '14
        安保模式
        传感器1类型
        传感器2类型


        总数
    End Enum

    Public Enum RPU560_JianKong_Bit3
        RPU560紧急停机状态
        RPU560输入口1状态
        RPU560输入口2状态
        RPU560输入口3状态
        RPU560输入口4状态
        RPU560输入口5状态
        保留1
        保留2
        保留3
        保留4
        保留5
        保留6
        保留7
        保留8
        保留9
        保留10
    End Enum

    Public Enum RPU560_JianKong_Bit4
        RPU560输出口1状态
        RPU560输出口2状态
        RPU560输出口3状态
        RPU560输出口4状态
        燃油输出状态
        电源状态
        保留1
        保留2
        保留3
        保留4
        保留5
        保留6
        保留7
        保留8
        保留9
        保留10
    End Enum

    Public Enum VCM_JianKong_Bit7

        VCM100输出口1状态
        VCM100输出口2状态
        VCM100输出口3状态
        VCM100输出口4状态
        保留4
        保留5
        保留6
        保留7
        保留8
        保留9
        保留10
        保留11
        保留12
        保留13
        保留14
        保留15
        总数
    End Enum
    Public Enum Ext_Input_Config
        开关量输入口设置
        开关量输入口有效类型
        开关量输入口有效范围
        开关量输入口有效动作
        开关量输入口输入延时
        总数
    End Enum

    '2100 配置地址
    Public Enum Config2100
        油温显示使能 '油温有效
        油温通道选择
        ''' <summary>
        ''' 油温显示使能 and 油温通道选择 are 0 and 1, so the ECU items run from 2 to 20. 油压显示使能 is 21. There is
        ''' no 保留40, so from 保留41 at 40 onward the names sit one above their values, and 总数 is 49.
        ''' </summary>
        ECU信息智能显示
        机油温度
        燃油温度
        燃油压力
        进气口温度
        排气口温度
        涡轮压力
        冷却液压力
        冷却液位
        燃油消耗
        累计燃油消耗
        下垂转速
        调速上限值
        调速下限值
        调速速率
        扭矩百分比
        发动机运行时间
        发动机平均油耗
        进气温度

        油压显示使能
        油压通道选择
        保留23
        保留24
        保留25
        保留26
        保留27
        保留28
        保留29
        保留30
        保留31
        保留32
        保留33
        保留34
        保留35
        保留36
        保留37
        保留38
        保留39
        保留41
        保留42
        保留43
        保留44
        保留45
        保留46
        保留47
        保留48
        保留49
        总数
    End Enum

    Public Enum HMP300_JianKongAddr
        保留0
        保留1
        保留2
        保留3
        保留4
        保留5
        保留6
        保留7
        保留8
        发电UAB
        发电UBC
        发电UCA
        发电UA
        发电UB
        发电UC
        发电UA相位
        发电UB相位
        发电UC相位
        发电频率
        保留19
        保留20
        保留21
        电流IA
        电流IB
        电流IC
        有功百分比
        无功百分比
        保留27
        保留28
        保留29
        交流输入方式
        保留31
        保留32
        保留33
        保留34
        ''' <summary>
        ''' Power values come as 低/高 pairs, with 低 directly before its 高, ordered A, B, C, then
        ''' total. Active power spans 35 to 42, reactive power 43 to 50 and apparent power 51 to 58,
        ''' and 总数 is 92.
        ''' </summary>
        A相有功功率低
        A相有功功率高
        B相有功功率低
        B相有功功率高
        C相有功功率低
        C相有功功率高
        总有功功率低
        总有功功率高
        A相无功功率低
        A相无功功率高
        B相无功功率低
        B相无功功率高
        C相无功功率低
        C相无功功率高
        总无功功率低
        总无功功率高
        A相视在功率低
        A相视在功率高
        B相视在功率低
        B相视在功率高
        C相视在功率低
        C相视在功率高
        总视在功率低
        总视在功率高
        A相功率因数
        B相功率因数
        C相功率因数
        平均功率因数
        A相电压谐波畸变率
        B相电压谐波畸变率
        C相电压谐波畸变率
        A相电流谐波畸变率
        B相电流谐波畸变率
        C相电流谐波畸变率
        累计有功电能低位
        累计有功电能高位
        累计无功电能低位
        累计无功电能高位
        控制器型号
        控制器软件版本
        控制器硬件版本
        发布年
        发布月
        发布日
        交流供电模式
        保留80
        保留81
        保留82
        保留83
        保留84
        保留85
        保留86
        保留87
        保留88
        保留89
        保留90
        保留91
        总数
    End Enum


    ''' <summary>
    ''' StateAddr, EngineAddr, ModuleAddr and SensorAddr are &amp;H100 (256) apart. Each UL literal
    ''' is a ULong narrowed to UInt32, which is accepted because every value fits in 32 bits.
    ''' </summary>
    Public Const StateAddr As UInt32 = &H1000UL '电压电池电压
    Public Const EngineAddr As UInt32 = &H1100UL
    Public Const ModuleAddr As UInt32 = &H1200UL
    Public Const SensorAddr As UInt32 = &H1300UL
    Public Const InputAddr As UInt32 = &H1700UL
    Public Const OutputAddr As UInt32 = &H1800UL

    Public Const Config2100Addr As UInt32 = &H2100UL

    Public Const StringAddr As UInt32 = &H8000UL '历史记录字符串

    Public Const StringAddr_US As UInt32 = &H9000UL '历史记录字符串

    Public Const JianKong_HMP300_Addr As UInt32 = &H7800UL
    Public Const JianKong_HMC6000Addr As UInt16 = &H10US

    Public Const JianKong_RPU560Addr As UInt16 = &H200US
    Public Const AlarmLogAddr As UInt32 = &H6000UL

    Public Const CompanyJZAddr As UInt16 = &H1900US
    ''' <summary>
    ''' These four are Public ULong fields, not Const, so any code can change them at run time.
    ''' Other_Addr is &amp;H2000 (8192) above Chinese_Addr, and mainotherString_Addr is &amp;H4800
    ''' below it.
    ''' </summary>
    Public Chinese_Addr As ULong = &H803C800UL '中文字库
    Public Other_Addr As ULong = &H803E800UL '中文字库
    ' 主界面 特有中文字符
    Public mainotherString_Addr As ULong = &H8038000UL ' 中文字库
    Public ChineseUcode_Addr As ULong = &H4E20UL '中文字库
End Module
