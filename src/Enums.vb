''' <summary>
''' Names the positions used across the program. Each JianKong0 to JianKong7 enum names 16 positions
''' within a word, and Monitor names live-value slots. Each Config_ enum names the settings of one
''' group in the flat configuration array, where a member plus its PY_ offset from Define gives the
''' array index. The Addr_ constants give each group a separate base number, and BigConfig orders
''' the groups. Almost every member takes the next implicit value, so inserting or removing one
''' shifts all that follow, and in a Config_ enum it also changes 总数 and invalidates every later PY_
''' offset.
''' </summary>
Module Enums

    ''' <summary>
    ''' Values 0 to 7 with 总数 = 8, matching the eight words of BitData. These members share their
    ''' names with the enums below, so JianKong.JianKong3 is the integer 3, while JianKong3 alone
    ''' names a type.
    ''' </summary>
    Enum JianKong
        JianKong0 = 0
        JianKong1
        JianKong2
        JianKong3
        JianKong4
        JianKong5
        JianKong6
        JianKong7
        总数
    End Enum

    ''' <summary>
    ''' Sixteen positions 0 to 15 with 总数 = 16, one per bit of a UInt16. The trailing numeric
    ''' comments only mirror the implicit values and have to be kept in step by hand if a member
    ''' moves. The numbers in the 保留 names are not positions: 保留 is 12 and 保留7 is 13.
    ''' </summary>
    Enum JianKong0
        公共报警 = 0                        '0
        公共警告报警                '1
        公共故障报警                '2
        保留1                           '3
        保留2                           '4
        保留3                           '5
        音响报警                        '6
        保留4                           '7
        自动模式                        '8
        保留5                           '9
        S1优先                          '10
        S2优先                          '11
        保留                            '12
        保留7                           '13
        保留8                           '14
        发电机组开机输出                '15
        总数
    End Enum

    ''' <summary>
    ''' Same 16-position layout as JianKong2, with S1 in place of S2. A position found for one
    ''' applies to the other, e.g. S1缺相 and S2缺相 are both 13, and S1逆相序 and S2逆相序 are both 14.
    ''' </summary>
    Enum JianKong1
        S1电压正常 = 0                              '0
        S1电压异常                                  '1
        S1电压瞬时异常                              '2
        保留1                                       '3
        保留2                                       '4
        保留3                                       '5
        保留4                                       '6
        S1发电机组开机输出                          '7
        S1电压无                                    '8
        S1电压过高                                  '9
        S1电压过低                                  '10
        S1频率过高                                  '11
        S1频率过低                                  '12
        S1缺相                                      '13
        S1逆相序                                    '14
        保留5                                       '15
        总数
    End Enum

    Enum JianKong2
        S2电压正常 = 0                              '0
        S2电压异常                                  '1
        S2电压瞬时异常                              '2
        保留1                                       '3
        保留2                                       '4
        保留3                                       '5
        保留4                                       '6
        S2发电机组开机输出                          '7
        S2电压无                                    '8
        S2电压过高                                  '9
        S2电压过低                                  '10
        S2频率过高                                  '11
        S2频率过低                                  '12
        S2缺相                                      '13
        S2逆相序                                    '14
        保留5                                       '15
        总数
    End Enum

    ''' <summary>
    ''' Only positions 0 to 4 and 10 to 13 carry names other than 保留. The filler members hold the
    ''' numbering, so 强制分断故障报警 lands on 10.
    ''' </summary>
    Enum JianKong3
        开关转换失败 = 0                            '0
        S1合闸失败                                  '1
        S1分闸失败                                  '2
        S2合闸失败                                  '3
        S2分闸失败                                  '4
        保留1                                       '5
        保留2                                       '6
        保留3                                       '7
        保留4                                       '8
        保留5                                       '9
        强制分断故障报警                            '10
        S1发电机组故障                              '11
        S2发电机组故障                              '12
        开关脱扣报警                                '13
        保留6                                       '14
        保留7                                       '15
        总数
    End Enum

    ''' <summary>
    ''' The first two positions are filler, so 强制分断警告 sits at 2, 电池欠压警告 at 3 and 电池过压警告 at 4.
    ''' </summary>
    Enum JianKong4
        保留1 = 0 '0
        保留2 '1
        强制分断警告 '2
        电池欠压警告 '3
        电池过压警告 '4
        保留3 '5
        保留4 '6
        保留5 '7
        保留6 '8
        保留7 '9
        保留8 '10
        保留9 '11
        保留10 '12
        保留11 '13
        保留12 '14
        保留13 '15
        总数
    End Enum

    ''' <summary>
    ''' Positions 2 to 12 are filler, so S1开关合闸状态, S2开关合闸状态 and 分闸状态 land on 13, 14 and 15, the top
    ''' three bits of a 16-bit word.
    ''' </summary>
    Enum JianKong5
        可编程输入口1状态 = 0 '0
        可编程输入口2状态 '1
        保留2 '2
        保留3 '3
        保留4 '4
        保留5 '5
        保留6 '6
        保留7 '7
        保留8 '8
        保留9 '9
        保留10 '10
        保留11 '11
        保留12 '12
        S1开关合闸状态 '13
        S2开关合闸状态 '14
        分闸状态 '15
        总数
    End Enum

    ''' <summary>
    ''' The four 可编程输出口 states fill 0 to 3 and the four S1/S2 control members fill 12 to 15.
    ''' Removing a filler between them would move those four to lower positions.
    ''' </summary>
    Enum JianKong6
        可编程输出口1状态 = 0  '0
        可编程输出口2状态  '1
        可编程输出口3状态  '2
        可编程输出口4状态  '3
        保留5  '4
        保留6  '5
        保留7  '6
        保留8  '7
        保留9  '8
        保留10  '9
        保留11  '10
        保留12  '11
        S1合闸控制输出  '12
        S1分闸控制输出  '13
        S2合闸控制输出  '14
        S2分闸控制输出  '15
        总数
    End Enum

    ''' <summary>
    ''' All 16 positions carry a named value. 保留14 sits at 13, so here too a filler's suffix is not
    ''' its position.
    ''' </summary>
    Enum JianKong7
        手动试机S1 = 0 '0
        手动试机S2 '1
        远端开机输入 '2
        S1切换优先输入 '3
        S2切换优先输入 '4
        强制分断输入 '5
        远端开机带载 '6
        远端开机不带载 '7
        市电异常开机 '8
        定时开机 '9
        循环模式开机 '10
        均衡运行模式开机 '11
        主用模式开机 '12
        保留14 '13
        定时不开机 '14
        自投自复 '15
        总数
    End Enum

    ''' <summary>
    ''' Seventy-six positions, 0 to 75, which fit RealTimeData(76). The members ending in 1 occupy 0
    ''' to 9, and those ending in 2 repeat the same order at 10 to 19. A 2 position is therefore its
    ''' 1 counterpart plus 10, e.g. UA2 = 3 + 10 = 13.
    ''' </summary>
    Enum Monitor
        UAB1 = 0  '0
        UBC1  '1
        UCA1  '2
        UA1  '3
        UB1  '4
        UC1  '5
        UA1相位  '6
        UB1相位  '7
        UC1相位  '8
        频率1  '9
        UAB2  '10
        UBC2  '11
        UCA2  '12
        UA2  '13
        UB2  '14
        UC2  '15
        UA2相位  '16
        UB2相位  '17
        UC2相位  '18
        频率2  '19
        保留20  '20
        保留21  '21
        保留22  '22
        保留23  '23
        保留24  '24
        保留25  '25
        电池电压  '26
        MCU温度  '27
        保留28  '28
        保留29  '29
        保留30  '30
        保留31  '31
        保留32  '32
        保留33  '33
        ''' <summary>
        ''' Each state at an even position is followed by its 延时 member at the next odd one, from 34
        ''' through 41.
        ''' </summary>
        S1电压状态  '34
        S1电压状态延时  '35
        S2电压状态  '36
        S2电压状态延时  '37
        发电机组状态  '38
        发电机组状态延时  '39
        ATS状态  '40
        ATS状态延时  '41
        保留42  '42
        控制器时间年  '43
        控制器时间月  '44
        控制器时间日  '45
        控制器时间星期  '46
        控制器时间时  '47
        控制器时间分  '48
        控制器时间秒  '49
        保留50  '50
        保留51  '51
        保留52  '52
        保留53  '53
        当前已连续供电时间小时  '54
        当前已连续供电时间分钟  '55
        当前已连续供电时间秒钟  '56
        上次连续供电时间小时  '57
        上次连续供电时间分钟  '58
        上次连续供电时间秒钟  '59
        ''' <summary>
        ''' Each 低位/高位 pair takes two consecutive slots with 低位 at the even position: 60/61 and
        ''' 64/65 for the hour totals, and 68/69 and 70/71 for the close counts.
        ''' </summary>
        S1累计供电时间小时低位  '60
        S1累计供电时间小时高位  '61
        S1累计供电时间分钟  '62
        S1累计供电时间秒钟  '63
        S2累计供电时间小时低位  '64
        S2累计供电时间小时高位  '65
        S2累计供电时间分钟  '66
        S2累计供电时间秒钟  '67
        S1累计合闸次数低位  '68
        S1累计合闸次数高位  '69
        S2累计合闸次数低位  '70
        S2累计合闸次数高位  '71
        保留72  '72
        保留73  '73
        保留74 '74
        保留75 '75
        总数
    End Enum

    ''' <summary>
    ''' There are 28 settings, so 总数 = 28 and PY_ATS is 28. PY_ACVolt is 0, so a member's array
    ''' index equals its own value, e.g. 额定电压 is index 7.
    ''' </summary>
    Enum Config_ACVolt
        S1电压正常延时时间 = 0                 '0
        S1电压异常延时时间                     '1
        S2电压正常延时时间                     '2
        S2电压异常延时时间                     '3
        切换优先级设置                         '4
        系统类型设置                           '5
        交流供电模式                           '6
        额定电压                               '7
        电压过高使能                           '8
        电压过高阈值                           '9
        电压过高返回阈值                       '10
        保留11                                 '11
        电压过低使能                           '12
        电压过低阈值                           '13
        电压过低返回阈值                       '14
        保留15                                 '15
        额定频率                               '16
        过频使能                               '17
        过频阈值                               '18
        过频返回阈值                           '19
        保留20                                 '20
        欠频使能                               '21
        欠频阈值                               '22
        欠频返回阈值                           '23
        保留24                                 '24
        缺相监测使能                           '25
        逆相序监测使能                         '26
        保留27                                 '27
        总数
    End Enum

    ''' <summary>
    ''' Eleven settings starting at PY_ATS, e.g. 分闸延时 is index 1 + 28 = 29. The count 11 also sets
    ''' PY_Gens = 28 + 11 = 39.
    ''' </summary>
    Enum Config_ATS
        合闸延时 = 0                           '0
        分闸延时                               '1
        开关转换间隔                           '2
        过转换延时                             '3
        再扣合闸延时                           '4
        再扣分闸延时                           '5
        开关类型设置                           '6
        强制分断动作                           '7
        自投自复设置                           '8
        分闸输入使能                           '9
        无分闸转换使能                         '10
        总数
    End Enum

    ''' <summary>
    ''' Twenty settings at PY_Gens = 39. The filler names do not match positions: 保留5 has value 6
    ''' and 保留15 has value 16, so 保留5 maps to index 45.
    ''' </summary>
    Enum Config_Gens
        发电机组开机延时时间 = 0               '0
        发电机组停止延时时间                   '1
        两组发电机组开机方式                   '2
        循环运行时间                           '3
        循环停机时间                           '4
        发电机组供电延时                       '5
        保留5                                  '6
        电池电压使能                           '7
        电池欠压警告使能                       '8
        电池欠压警告                           '9
        电池欠压返回                           '10
        电池欠压延时                           '11
        电池过压警告使能                       '12
        电池过压警告                           '13
        电池过压返回                           '14
        电池过压延时                           '15
        保留15                                 '16
        保留16                                 '17
        保留17                                 '18
        保留18                                 '19
        总数
    End Enum

    ''' <summary>
    ''' Twenty-three settings at PY_Timer = 59, ending at index 81, just below PY_Input = 82. For
    ''' example, 定时不开机月选择 is 15 + 59 = 74.
    ''' </summary>
    Enum Config_Timer
        定时开机使能设置 = 0                   '0
        定时开机帯载设置                       '1
        定时开机循环选择                       '2
        定时开机每月设置                       '3
        定时开机每周设置                       '4
        定时开机时间小时                       '5
        定时开机时间分钟                       '6
        定时开机运行时间                       '7
        定时开机月选择                         '8
        保留9                                  '9
        保留10                                 '10
        保留11                                 '11
        保留12                                 '12
        保留13                                 '13
        保留14                                 '14
        定时不开机月选择                       '15
        不开机使能设置                         '16
        不开机循环选择                         '17
        不开机每月设置                         '18
        不开机每周设置                         '19
        不开机时间小时                         '20
        不开机时间分钟                         '21
        不开机持续时间                         '22
        总数
    End Enum

    ''' <summary>
    ''' Four settings that alternate each port's 设置 with its 有效类型, at indexes 82 to 85.
    ''' </summary>
    Enum Config_Input
        可编程输入口1设置 = 0                   '0
        输入口1有效类型                         '1
        可编程输入口2设置                       '2
        输入口2有效类型                         '3
        总数
    End Enum

    ''' <summary>
    ''' Here each port's 有效类型 comes before its 设置, the reverse of the order in Config_Input.
    ''' </summary>
    Enum Config_Output
        输出口1有效类型 = 0                     '0
        输出口1设置                             '1
        输出口2有效类型                         '2
        输出口2设置                             '3
        输出口3有效类型                         '4
        输出口3设置                             '5
        输出口4有效类型                         '6
        输出口4设置                             '7
        总数
        ''' <summary>
        ''' The members after 总数 carry explicit values, so 总数 stays 8. These four are absolute array
        ''' indexes, not positions within the group. PY_Output + 1 = 87 is the 输出口1设置 slot, and Btn2
        ''' to Btn4 step by 2 to 89, 91 and 93, the other 设置 slots.
        ''' </summary>
        Btn1 = PY_Output + 1                    '输出口1设置 in ModConfig
        Btn2 = PY_Output + 3
        Btn3 = PY_Output + 5
        Btn4 = PY_Output + 7
    End Enum

    ''' <summary>
    ''' Nine settings at indexes 94 to 102, the last slots before PY_Total = 103.
    ''' </summary>
    Enum Config_Module
        模块地址 = 0                            '0
        语言选择                                '1
        口令设置                                '2
        通信口1波特率                           '3
        通信口1停止位                           '4
        模块上电模式                            '5
        通信功能设置                            '6
        通信口校验位                            '7
        奇偶校验位                              '8
        总数
    End Enum

    ''' <summary>
    ''' The 1 and 2 line-voltage members come first (0 to 5) and the phase-voltage members after (6
    ''' to 11). Monitor orders them differently, keeping each set's line and phase values together.
    ''' </summary>
    Enum CompanyJZ
        UAB1系数 = 0                            '0
        UBC1系数                                '1
        UCA1系数                                '2
        UAB2系数                                '3
        UBC2系数                                '4
        UCA2系数                                '5
        UA1系数                                 '6
        UB1系数                                 '7
        UC1系数                                 '8
        UA2系数                                 '9
        UB2系数                                 '10
        UC2系数                                 '11
        电池电压系数                            '12
        保留                                    '13
        总数
    End Enum

    ''' <summary>
    ''' Sixteen values, 0 to 15, with no 总数 member, unlike every other enum in this module.
    ''' </summary>
    Enum Fun_05
        遥控S1合闸 = 0                          '0
        遥控分闸                                '1
        遥控S2合闸                              '2
        遥控分闸_同地址0001H                    '3
        自动手动                                '4
        S1主用状态设置                          '5
        S2主用状态设置                          '6
        报警复位                                '7
        遥控发电机组开机_S1                        '8
        遥控发电机组停机_S1                        '9
        遥控发电机组开机_S2                        '10
        遥控发电机组停机_S2                        '11
        遥控输出口1输出                         '12
        遥控输出口2输出                         '13
        遥控输出口3输出                         '14
        遥控输出口4输出                         '15
    End Enum

    ''' <summary>
    ''' Nineteen positions, 0 to 18, one per slot of ModuleData(18). BootLoader, software and
    ''' hardware each take five consecutive positions, starting at 0, 5 and 10.
    ''' </summary>
    Enum ModuleInfo
        BootLoader版本 = 0                      '0
        BootLoader修订版本                      '1
        BootLoader发布年                        '2
        BootLoader发布月                        '3
        BootLoader发布日                        '4
        软件版本                                '5
        软件修订版本                            '6
        软件发布年                              '7
        软件发布月                              '8
        软件发布日                              '9
        硬件版本                                '10
        硬件修订版本                            '11
        硬件发布年                              '12
        硬件发布月                              '13
        硬件发布日                              '14
        产品名称                                '15
        产品型号                                '16
        模块ID低                                '17
        模块ID高                                '18
        总数
    End Enum

    ''' <summary>
    ''' These are base numbers per group, each spaced wide enough for its enum. For example, 2000 to
    ''' 2200 spans 200 for Config_ACVolt's 28 settings, and 1000 to 2000 spans 1000 for Monitor's 76
    ''' positions.
    ''' </summary>
    Public Const Addr_JianKong As UInt32 = 0
    Public Const Addr_Monitor As UInt32 = 1000
    Public Const Addr_ACVolt As UInt32 = 2000
    Public Const Addr_ATS As UInt32 = 2200
    Public Const Addr_Gens As UInt32 = 2400
    Public Const Addr_Timer As UInt32 = 2600
    Public Const Addr_Input As UInt32 = 3000
    Public Const Addr_Output As UInt32 = 3200
    Public Const Addr_Module As UInt32 = 3400
    Public Const Addr_Fun_05 As UInt32 = 15000
    Public Const Addr_CompanyJZ As UInt32 = 9000
    Public Const Addr_ModuleInfo As UInt32 = 9900

    ''' <summary>
    ''' Config_Load at 4 has no PY_ offset and no Config_ enum, so from Config_Input on, a BigConfig
    ''' value is one above that group's rank in the PY_ layout. The trailing counts add to 108, and
    ''' the seven groups other than Config_Load make up PY_Total = 103. BigConfig.Config_ATS is the
    ''' integer 1, while Config_ATS alone names the enum.
    ''' </summary>
    Enum BigConfig
        Config_ACVolt = 0 '28 '交流供电（第1组）
        Config_ATS '11 'ATS
        Config_Gens '20 '发电机组
        Config_Timer '23 '定时器
        Config_Load '5 '负载
        Config_Input '4 '输入口
        Config_Output '8 '输出口
        Config_Module  '9 '模块
        总数
    End Enum


End Module
