''' <summary>
''' Builds the default configuration table. IndataConfig_Init sizes InitConfig to PY_Total entries
''' and then calls IndataConfig_Init_C60, which writes each default at its member value plus its
''' group's PY_ offset. ReDim without Preserve discards the old contents and zero-fills, so each
''' call rebuilds the whole table. Slots that are never written, such as Config_Module positions 5
''' to 8, stay 0.
''' </summary>
Module Initvalue
    
    Sub IndataConfig_Init()
        ' This has to run before IndataConfig_Init_C60. PY_Total - 1 = 102 is an upper bound, so
        ' the array holds 103 UInt16 slots, indexes 0 to 102. Before the first ReDim, InitConfig
        ' is Nothing.
        ReDim InitConfig(PY_Total - 1)

        IndataConfig_Init_C60()


    End Sub


    ''' <summary>
    ''' Writes the defaults group by group in enum order. Every index is member + PY_ offset, e.g.
    ''' 额定电压 is 7 + 0 = 7 and 合闸延时 is 0 + 28 = 28.
    ''' </summary>
    Sub IndataConfig_Init_C60()
        InitConfig(Config_ACVolt.S1电压正常延时时间 + PY_ACVolt) = 10
        InitConfig(Config_ACVolt.S1电压异常延时时间 + PY_ACVolt) = 5
        InitConfig(Config_ACVolt.S2电压正常延时时间 + PY_ACVolt) = 10
        InitConfig(Config_ACVolt.S2电压异常延时时间 + PY_ACVolt) = 5
        InitConfig(Config_ACVolt.切换优先级设置 + PY_ACVolt) = 0
        InitConfig(Config_ACVolt.系统类型设置 + PY_ACVolt) = 0
        InitConfig(Config_ACVolt.交流供电模式 + PY_ACVolt) = 0
        InitConfig(Config_ACVolt.额定电压 + PY_ACVolt) = 220
        InitConfig(Config_ACVolt.电压过高使能 + PY_ACVolt) = 1
        ' Each 返回阈值 default lies on the inner side of its 阈值: 115 below 120 here, 85 above 80, 104
        ' below 110, and 96 above 90.
        InitConfig(Config_ACVolt.电压过高阈值 + PY_ACVolt) = 120
        InitConfig(Config_ACVolt.电压过高返回阈值 + PY_ACVolt) = 115
        ' The reserved ACVolt slots get 0, while the reserved Gens and Timer slots below get
        ' &HFFFF (65535).
        InitConfig(Config_ACVolt.保留11 + PY_ACVolt) = 0
        InitConfig(Config_ACVolt.电压过低使能 + PY_ACVolt) = 1
        InitConfig(Config_ACVolt.电压过低阈值 + PY_ACVolt) = 80
        InitConfig(Config_ACVolt.电压过低返回阈值 + PY_ACVolt) = 85
        InitConfig(Config_ACVolt.保留15 + PY_ACVolt) = 0
        InitConfig(Config_ACVolt.额定频率 + PY_ACVolt) = 500
        InitConfig(Config_ACVolt.过频使能 + PY_ACVolt) = 1
        InitConfig(Config_ACVolt.过频阈值 + PY_ACVolt) = 110
        InitConfig(Config_ACVolt.过频返回阈值 + PY_ACVolt) = 104
        InitConfig(Config_ACVolt.保留20 + PY_ACVolt) = 0
        InitConfig(Config_ACVolt.欠频使能 + PY_ACVolt) = 1
        InitConfig(Config_ACVolt.欠频阈值 + PY_ACVolt) = 90
        InitConfig(Config_ACVolt.欠频返回阈值 + PY_ACVolt) = 96
        InitConfig(Config_ACVolt.保留24 + PY_ACVolt) = 0
        InitConfig(Config_ACVolt.缺相监测使能 + PY_ACVolt) = 1
        InitConfig(Config_ACVolt.逆相序监测使能 + PY_ACVolt) = 1
        InitConfig(Config_ACVolt.保留27 + PY_ACVolt) = 0

        InitConfig(Config_ATS.合闸延时 + PY_ATS) = 50
        InitConfig(Config_ATS.分闸延时 + PY_ATS) = 50
        InitConfig(Config_ATS.开关转换间隔 + PY_ATS) = 1
        InitConfig(Config_ATS.过转换延时 + PY_ATS) = 0
        InitConfig(Config_ATS.再扣合闸延时 + PY_ATS) = 10
        InitConfig(Config_ATS.再扣分闸延时 + PY_ATS) = 10
        InitConfig(Config_ATS.开关类型设置 + PY_ATS) = 1
        InitConfig(Config_ATS.强制分断动作 + PY_ATS) = 0
        InitConfig(Config_ATS.自投自复设置 + PY_ATS) = 1
        InitConfig(Config_ATS.分闸输入使能 + PY_ATS) = 0
        InitConfig(Config_ATS.无分闸转换使能 + PY_ATS) = 1

        InitConfig(Config_Gens.发电机组开机延时时间 + PY_Gens) = 1
        InitConfig(Config_Gens.发电机组停止延时时间 + PY_Gens) = 5
        InitConfig(Config_Gens.两组发电机组开机方式 + PY_Gens) = 0
        InitConfig(Config_Gens.循环运行时间 + PY_Gens) = 720
        InitConfig(Config_Gens.循环停机时间 + PY_Gens) = 720
        InitConfig(Config_Gens.发电机组供电延时 + PY_Gens) = 120
        ' 保留5 is member 6, so this writes index 6 + 39 = 45.
        InitConfig(Config_Gens.保留5 + PY_Gens) = &HFFFF
        InitConfig(Config_Gens.电池电压使能 + PY_Gens) = 0
        InitConfig(Config_Gens.电池欠压警告使能 + PY_Gens) = 0
        ' 电池欠压返回 (105) sits above 电池欠压警告 (100), and below, 电池过压返回 (295) sits below 电池过压警告 (300).
        InitConfig(Config_Gens.电池欠压警告 + PY_Gens) = 100
        InitConfig(Config_Gens.电池欠压返回 + PY_Gens) = 105
        InitConfig(Config_Gens.电池欠压延时 + PY_Gens) = 60
        InitConfig(Config_Gens.电池过压警告使能 + PY_Gens) = 0
        InitConfig(Config_Gens.电池过压警告 + PY_Gens) = 300
        InitConfig(Config_Gens.电池过压返回 + PY_Gens) = 295
        InitConfig(Config_Gens.电池过压延时 + PY_Gens) = 60
        InitConfig(Config_Gens.保留15 + PY_Gens) = &HFFFF
        InitConfig(Config_Gens.保留16 + PY_Gens) = &HFFFF
        InitConfig(Config_Gens.保留17 + PY_Gens) = &HFFFF
        InitConfig(Config_Gens.保留18 + PY_Gens) = &HFFFF



        InitConfig(Config_Timer.定时开机使能设置 + PY_Timer) = 0
        InitConfig(Config_Timer.定时开机帯载设置 + PY_Timer) = 0
        InitConfig(Config_Timer.定时开机循环选择 + PY_Timer) = 0
        InitConfig(Config_Timer.定时开机每月设置 + PY_Timer) = 1
        InitConfig(Config_Timer.定时开机每周设置 + PY_Timer) = 1
        InitConfig(Config_Timer.定时开机时间小时 + PY_Timer) = 0
        InitConfig(Config_Timer.定时开机时间分钟 + PY_Timer) = 0
        InitConfig(Config_Timer.定时开机运行时间 + PY_Timer) = 30
        ' This writes index 8 + 59 = 67. The same 4095 goes to 15 + 59 = 74 for 定时不开机月选择.
        InitConfig(Config_Timer.定时开机月选择 + PY_Timer) = 4095
        InitConfig(Config_Timer.保留9 + PY_Timer) = 65535
        InitConfig(Config_Timer.保留10 + PY_Timer) = 65535
        InitConfig(Config_Timer.保留11 + PY_Timer) = 65535
        InitConfig(Config_Timer.保留12 + PY_Timer) = 65535
        InitConfig(Config_Timer.保留13 + PY_Timer) = 65535
        InitConfig(Config_Timer.保留14 + PY_Timer) = 65535
        InitConfig(Config_Timer.定时不开机月选择 + PY_Timer) = 4095
        InitConfig(Config_Timer.不开机使能设置 + PY_Timer) = 0
        InitConfig(Config_Timer.不开机循环选择 + PY_Timer) = 0
        InitConfig(Config_Timer.不开机每月设置 + PY_Timer) = 1
        InitConfig(Config_Timer.不开机每周设置 + PY_Timer) = 1
        InitConfig(Config_Timer.不开机时间小时 + PY_Timer) = 0
        InitConfig(Config_Timer.不开机时间分钟 + PY_Timer) = 0
        InitConfig(Config_Timer.不开机持续时间 + PY_Timer) = 30

        ' The trailing comments give positions within the group; the actual indexes are 82 to 85.
        InitConfig(Config_Input.可编程输入口1设置 + PY_Input) = 1   ' 0
        InitConfig(Config_Input.输入口1有效类型 + PY_Input) = 0 ' 1
        InitConfig(Config_Input.可编程输入口2设置 + PY_Input) = 0 ' 2  
        InitConfig(Config_Input.输入口2有效类型 + PY_Input) = 0 '  3

        InitConfig(Config_Output.输出口1有效类型 + PY_Output) = 0
        ' Index 1 + 86 = 87, the same slot that Config_Output.Btn1 names.
        InitConfig(Config_Output.输出口1设置 + PY_Output) = 30
        InitConfig(Config_Output.输出口2有效类型 + PY_Output) = 0
        InitConfig(Config_Output.输出口2设置 + PY_Output) = 33
        InitConfig(Config_Output.输出口3有效类型 + PY_Output) = 0
        InitConfig(Config_Output.输出口3设置 + PY_Output) = 1
        InitConfig(Config_Output.输出口4有效类型 + PY_Output) = 0
        InitConfig(Config_Output.输出口4设置 + PY_Output) = 0

        ' Only 模块地址 through 通信口1停止位, indexes 94 to 98, are written here; indexes 99 to 102 keep
        ' the 0 left by ReDim.
        InitConfig(Config_Module.模块地址 + PY_Module) = 1
        InitConfig(Config_Module.语言选择 + PY_Module) = 0
        InitConfig(Config_Module.口令设置 + PY_Module) = 1234
        InitConfig(Config_Module.通信口1波特率 + PY_Module) = 2
        InitConfig(Config_Module.通信口1停止位 + PY_Module) = 0
    End Sub

    Sub GetPrintName()

    End Sub

End Module
