''' <summary>
''' Holds the program's shared lookup data as public module-level enums and arrays, with no methods:
''' controller model codes with their display names, the numbering of user messages, and display
''' text for settings and status values. Most settings come as three arrays: simplified Chinese
''' (_C), traditional Chinese (_TW) and English (_E). Within each of these groups an entry means the
''' same thing at the same position, so a setting value or status index can be looked up in
''' whichever language array is current. The info_Text enum numbers messages 0 to 42, and each
''' info_Text_* array holds exactly 43 strings in that order, so a member's value is the index of
''' its text. Every array is a public, writable field, so a write to any element changes that text
''' for all code that reads it.
''' </summary>
Module Parameter
    '包括编译参数、枚举、常量等
    '----------------------------------
    '日期:2009-07-02
    '更新记录：
    'v1.0.0.2 初次编译版本
    '
    '----------------------------------
    Public Enum Enum_Name
        ''' <summary>
        ''' Model codes are not contiguous: the HAT700 family uses 0 to 4, and the other models jump
        ''' to 60, 100, 110, 120 and 200. A code therefore cannot serve as an array index, and
        ''' giving a new member a value that is already used would make two model names compare
        ''' equal.
        ''' </summary>
        HAT700BI = 0
        HAT700I = 1
        HAT700B = 2
        HAT700 = 3
        HAT700S = 4
        HATC60 = 60
        HAT821 = 100
        HAT832 = 110
        HAT833 = 120
        HAT780 = 200
    End Enum
    ''' <summary>
    ''' Each string spells its Enum_Name member exactly, so Enum_Name.HAT821 (100) pairs with
    ''' "HAT821", but nothing links the two lists and the pairing holds only while both are edited
    ''' together. These fields have no As clause, so they are typed Object, not String. They are
    ''' also Public variables rather than Const, so they can be reassigned at run time.
    ''' </summary>
    Public ContrName_HAT700BI = "HAT700BI"
    Public ContrName_HAT700I = "HAT700I"
    Public ContrName_HAT700B = "HAT700B"
    Public ContrName_HAT700 = "HAT700"
    Public ContrName_HAT700S = "HAT700S"
    Public ContrName_HATC60 = "HATC60"
    Public ContrName_HAT821 = "HAT821"
    Public ContrName_HAT832 = "HAT832"
    Public ContrName_HAT833 = "HAT833"
    Public ContrName_HAT780 = "HAT780"

    ''' <summary>
    ''' Each member's value is its index into info_Text_C, info_Text_TW and info_Text_E. For
    ''' example, 读取配置完成 = 8 selects "读取配置完成！", its traditional form, and "The data reads to
    ''' complete". A new message must take the next number here and the same position in all three
    ''' arrays, or lookups shift or run past the end of an array.
    ''' </summary>
    Enum info_Text
        通讯失败 = 0 '"The communication failure(通讯失败)" 
        读取数据失败 = 1 ' "Read data failure(读取数据失败)"
        写入数据失败 = 2 ' "The download data failure(写入数据失败)"
        文件类型错误 = 3 ' "Document type mistake!(文件类型错误)"
        打开文件时出错 = 4 '  "Open the document come amiss!(打开文件时出错)"
        提示 = 5 '   "Info(提示)"
        警告 = 6 '    "Warn(警告)"
        错误 = 7 '   "Error!(错误)"
        读取配置完成 = 8 ' "The data reads to complete(Read Config OK)"
        模块配置写入完成 = 9  ' "The data writes in to complete(配置写入OK)"
        未连接 = 10 ' "COM Err"
        已连接 = 11 ' "COM OK"
        清除历史记录提示 = 12 ' "This time operation will from delete all clearance logs thoroughly in the module, do you make sure to do like this?"
        字符不存在_请选用其它字符 = 13 ' "字符不存在，请选用其它字符!"Character does not exist, please choose other characters!"
        误差太大_不能写入 = 14 ' "误差太大，不能写入!The error is too big, can not write!"
        严重故障 = 15 '  " 严 重 故 障 
        一般告警 = 16 ' " 一 般 告 警  
        跳闸报警 = 17 '" 跳 闸 报 警 "
        关于 = 18 '关于
        同样的设置已经存在输入口 = 19 ' 同样的设置已经存在输入口
        确认将配置写入模块_非专业人员请勿操作 = 20 ' 确认将配置写入模块？非专业人员请勿操作
        密码输入不一致 = 21 ' 密码输入不一致
        应用程序已打开 = 22
        退出 = 23 '确定退出
        密码错误或无权操作 = 24
        文件保存成功 = 25 '文件保存成功
        文件保存失败 = 26
        保存 = 27 '保存
        新建 = 28
        打印发生错误 = 29
        打印完毕 = 30
        读历史记录成功 = 31
        读历史记录失败 = 32
        清除历史记录失败 = 33
        清除历史记录成功 = 34
        没有要保存的内容 = 35
        保存历史记录成功 = 36
        通讯已连接是否读取配置 = 37
        缺少字库文件_请与厂家联系 = 38
        输入控制器描述 = 39
        请选择正确的控制器型号 = 40
        遥调不使能 = 41
        遥控不使能 = 42
    End Enum

    ''' <summary>
    ''' Wiring systems sit in positions 0 to 3, from three-phase four-wire down to single-phase
    ''' two-wire. The bracketed wire code is identical in all three language arrays, which makes it
    ''' easy to check that they stay aligned.
    ''' </summary>
    Public ACSystem_C() As String = New String() {"三相四线(3P4W)", "三相三线(3P3W)", _
                        "二相三线(2P3W)", "单相二线(1P2W)"}
    Public ACSystem_TW() As String = New String() {"三相四綫(3P4W)", "三相三綫(3P3W)", _
                    "二相三綫(2P3W)", "單相二綫(1P2W)"}
    Public ACSystem_E() As String = New String() {"3 Phase,4 Wire(3P4W)", "3 Phase,3 Wire(3P3W)", _
                    "2 Phase,3 Wire(2P3W)", "Single Phase,2 Wire(1P2W)"}

    ''' <summary>
    ''' Position 0 makes S1 the main source with S2 as standby, and position 1 is the reverse; both
    ''' language sets keep this order.
    ''' </summary>
    Public ACMainUse_C() As String = New String() {"S1主用S2备用", "S2主用S1备用"}
    Public ACMainUse_TW() As String = New String() {"S1主用S2備用", "S2主用S1備用"}
    Public ACMainUse_E() As String = New String() {"S1 Master", "S2 Master"}
    ''' <summary>
    ''' The four source combinations of mains and generator each begin with their own index 0 to 3,
    ''' so the digit shown to the user equals the array position.
    ''' </summary>
    Public ACSystemType_C() As String = New String() {"0 S1市电-S2发电", "1 S1发电-S2市电", _
                                "2 S1市电-S2市电", "3 S1发电-S2发电"}
    Public ACSystemType_TW() As String = New String() {"0 S1市電-S2發電", "1 S1發電-S2市電", _
                                "2 S1市電-S2市電", "3 S1發電-S2發電"}
    Public ACSystemType_E() As String = New String() {"0 S1 Mains S2 Gen", _
                                "1 S1 Gen S2 Mains", "2 S1 Mains S2 Mains", "3 S1 Gen S2 Gen"}
    Public ATSType_C() As String = New String() {"二分断位", _
                                "一分断位", "无分断位"}
    ''' <summary>
    ''' Switch types are ordered by the number of breaking positions: index 0 has two, index 1 has
    ''' one, and index 2 has none. The order is the same in all three languages.
    ''' </summary>
    Public ATSType_TW() As String = New String() {"貳分斷位", _
                                "壹分斷位", "無分斷位"}
    Public ATSType_E() As String = New String() {"Two Breaking", _
                                "One Breaking", "No Breaking"}
    ''' <summary>
    ''' Index 0 means automatic transfer without automatic restore, and index 1 means automatic
    ''' transfer with automatic restore.
    ''' </summary>
    Public ATSZTZF_C() As String = New String() {"自投不自复", "自投自复"}
    Public ATSZTZF_TW() As String = New String() {"自投不自復", "自投自復"}
    Public ATSZTZF_E() As String = New String() {"AutoTrans/NonRes", "AutoTrans./Res."}

    'breakAction
    Public BreakAction_C() As String = New String() {"警告报警", "故障报警"}
    ''' <summary>
    ''' Index 0 labels a warning-level alarm and index 1 a fault-level alarm, matching the English
    ''' set.
    ''' </summary>
    Public BreakAction_TW() As String = New String() {"警告報警", "故障報警"}
    Public BreakAction_E() As String = New String() {"Warn Alarm", "Fault Alarm"}
    '开机方式
    Public StartType_C() As String = New String() {"循环开机", _
                   "主备开机", "均衡运行时间开机", "无"}
    ''' <summary>
    ''' Four generator start modes: cycle, master-standby, balanced running hours and, at index 3,
    ''' not used. The last entry is the one that stands for no start mode.
    ''' </summary>
    Public StartType_TW() As String = New String() {"循環開機", _
                   "主備開機", "均衡運行時間開機", "無"}
    Public StartType_E() As String = New String() {"Cycle Gens", _
                   "Master-Slave Gens", "Balance GensHours", "Not Used"}
    '星期枚举
    Public Str_Week_C() As String = New String() {"星期日", "星期一", "星期二", "星期三", "星期四", "星期五", "星期六"}
    ''' <summary>
    ''' Every week array runs Sunday to Saturday, so index 0 is Sunday and index 6 is Saturday. The
    ''' traditional Chinese set uses exactly the same strings as the simplified one.
    ''' </summary>
    Public Str_Week_E() As String = New String() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"}
    Public Str_Week_TW() As String = New String() {"星期日", "星期一", "星期二", "星期三", "星期四", "星期五", "星期六"}
    '月份枚举
    Public Str_Month_C() As String = New String() {"01", "02", "03", "04", "05", _
                                                 "06", "07", "08", "09", "10", "11", "12"}
    ''' <summary>
    ''' Month arrays start at 0, so month m sits at index m - 1. March is index 2, shown as "03" in
    ''' both Chinese sets and "March" in English; the two Chinese sets are identical.
    ''' </summary>
    Public Str_Month_TW() As String = New String() {"01", "02", "03", "04", "05", _
                                                 "06", "07", "08", "09", "10", "11", "12"}
    Public Str_Month_E() As String = New String() {"January", "February", "March", "April", "May", _
                                              "June", "July", "August", "September", "October", "November", "December"}
    '号枚举
    Public Str_Day_C() As String = New String() {"1号", "2号", "3号", "4号", "5号", "6号", _
                                                   "7号", "8号", "9号", "10号", "11号", _
                                                   "12号", "13号", "14号", "15号", "16号", _
                                                   "17号", "18号", "19号", "20号", "21号", _
                                                    "22号", "23号", "24号", "25号", "26号", _
                                                   "27号", "28号", "29号", "30号", "31号"}
    ''' <summary>
    ''' Day arrays hold 31 entries for days 1 to 31, so day d sits at index d - 1; index 20 gives
    ''' "21號" here and "21st" in English. Nothing in these arrays limits a day to the length of a
    ''' given month.
    ''' </summary>
    Public Str_Day_TW() As String = New String() {"1號", "2號", "3號", "4號", "5號", "6號", _
                                               "7號", "8號", "9號", "10號", "11號", _
                                               "12號", "13號", "14號", "15號", "16號", _
                                               "17號", "18號", "19號", "20號", "21號", _
                                                "22號", "23號", "24號", "25號", "26號", _
                                               "27號", "28號", "29號", "30號", "31號"}
    ''' <summary>
    ''' English ordinals use st, nd and rd only for 1, 2, 3, 21, 22, 23 and 31, while 11 to 13 take
    ''' th, so this array cannot be rebuilt from the last digit alone.
    ''' </summary>
    Public Str_Day_E() As String = New String() {"1st", "2nd", "3rd", "4th", "5th", _
                                                "6th", "7th", "8th", "9th", "10th", _
                                                "11th", "12th", "13th", "14th", "15th", _
                                                "16th", "17th", "18th", "19th", "20th", _
                                                "21st", "22nd", "23rd", "24th", "25th", _
                                                "26th", "27th", "28th", "29th", "30th", "31st"}
    '是否带载
    Public DaiZai_C() As String = New String() {"不带载", "带载"}
    ''' <summary>
    ''' Index 0 means running off load and index 1 on load, in all three languages.
    ''' </summary>
    Public DaiZai_TW() As String = New String() {"不帶載", "帶載"}
    Public DaiZai_E() As String = New String() {"Off Load", "On Load"}
    ''' <summary>
    ''' Index 0 is monthly, 1 weekly and 2 daily; the two Chinese sets are identical.
    ''' </summary>
    Public Cycle_C() As String = New String() {"月", "每周", "每天"}
    Public Cycle_TW() As String = New String() {"月", "每周", "每天"}
    Public Cycle_E() As String = New String() {"Monthly", "Weekly", "Daily"}
    ''' <summary>
    ''' Three mode choices: index 0 keeps the last mode, 1 is manual and 2 is auto, matching the
    ''' English Last Mode, Manual, Auto.
    ''' </summary>
    Public SDModule_C() As String = New String() {"保持", _
                                                  "手动", "自动"}
    Public SDModule_TW() As String = New String() {"保持", _
                                                  "手動", "自動"}
    Public SDModule_E() As String = New String() {"Last Mode", "Manual", "Auto"}
    ''' <summary>
    ''' Each label carries its index 0 to 3. Value 0 enables both remote adjust and remote control,
    ''' 1 disables control, 2 disables adjust and 3 disables both. Messages 41 and 42 of info_Text
    ''' word the adjust-disabled and control-disabled cases.
    ''' </summary>
    Public Comm_FUN_C() As String = New String() {"0 遥调遥控使能", "1 遥控不使能", "2 遥调不使能", _
                                    "3 遥调遥控不使能"}
    Public Comm_FUN_TW() As String = New String() {"0 遙調遙控使能", "1 遙控不使能", "2 遙調不使能", _
                                     "3 遙調遙控不使能"}
    Public Comm_FUN_E() As String = New String() {"0 Enable COM Adj/Ctrl", "1 Disable COM Control", _
                                "2 Disable COM Adjust", "3 Disable COMAdj/Ctrl"}

    ''' <summary>
    ''' Every language set labels index 0 as Chinese and index 1 as English; the traditional set
    ''' still names simplified Chinese at index 0.
    ''' </summary>
    Public Language_C() As String = New String() {"简体中文", "英文"}
    Public Language_TW() As String = New String() {"簡體中文", "英文"}
    Public Language_E() As String = New String() {"Chinese", "English"}
    ''' <summary>
    ''' This is the only set of speed labels, with no _TW or _E counterpart. Entry i labels
    ''' BaudRate(i) at the same position, so index 2 is "9600bps" and 9600; adding a speed means
    ''' adding it at the same position in both arrays.
    ''' </summary>
    Public Bit_C() As String = New String() {"2400bps", "4800bps", "9600bps", "19200bps"}
    ''' <summary>
    ''' Parity choices carry their index in the label: 0 is none, 1 odd and 2 even.
    ''' </summary>
    Public Partial_C() As String = New String() {"0 无校验", "1 奇校验", "2 偶校验"}
    Public Partial_TW() As String = New String() {"0 無校驗", "1 奇校驗", "2 偶校驗"}
    Public Partial_E() As String = New String() {"0 None Parity", "1 Odd Parity", "2 Even Parity"}

    '类型选择
    Public Input_Type_C() As String = New String() {"闭合有效", "断开有效"}
    ''' <summary>
    ''' Input polarity: index 0 activates when the contact closes, and index 1 when it opens.
    ''' </summary>
    Public Input_Type_TW() As String = New String() {"閉合有效", "斷開有效"}
    Public Input_Type_E() As String = New String() {"Close to Activate", "Open to Activate"}

    '输出类型-常开类型
    Public OutputAv_C() As String = New String() {"常开输出", "常闭输出"}
    ''' <summary>
    ''' Output contact form: index 0 is normally open and index 1 normally closed.
    ''' </summary>
    Public OutputAv_TW() As String = New String() {"常開輸出", "常閉輸出"}
    Public OutputAv_E() As String = New String() {"Output(NO)", "Output(NC)"}
    '输出类型
    Public Output_C() As String = New String() {"0 未使用", "1 公共报警输出", "2 公共故障报警", "3 公共警告报警", "4 转换失败", _
                                                "5 音响报警", "6 保留", "7 保留", "8 转换输出", "9 S1&S2电源均异常输出", "10 S1电压正常", _
                                                "11 S1电压异常", "12 S2电压正常", "13 S2电压异常", "14 自动模式", "15 手动模式", _
                                                "16 发电机组开机", "17 强制分断输出", "18 QS1开关合闸控制", "19 QS1开关分闸控制", _
                                                "20 QS2开关合闸控制", "21 QS2开关分闸控制", "22 分闸控制", "23 保留", "24 保留", "25 QS1合闸状态", _
                                                "26 QS2合闸状态", "27 分闸状态", "28 S1发电机组开机", "29 S2发电机组开机 ", "30 ATS电源L1", "31 ATS电源L2", _
                                                "32 ATS电源L3", "33 ATS电源N", "34 远端控制", "35 保留", "36 保留"}
    ''' <summary>
    ''' Each output-function list holds 37 entries numbered 0 to 36, and each label begins with its
    ''' own index, so position and shown number agree. The reserved slots at 6, 7, 23, 24, 35 and 36
    ''' hold that numbering in place, and inserting or removing any entry would shift every later
    ''' function.
    ''' </summary>
    Public Output_TW() As String = New String() {"0 未使用", "1 公共報警輸出", "2 公共故障報警", "3 公共警告報警", "4 轉換失敗", _
                                                "5 音響報警", "6 保留", "7 保留", "8 轉換輸出", "9 S1&S2電源均異常輸出", "10 S1電壓正常", _
                                                "11 S1電壓異常", "12 S2電壓正常", "13 S2電壓異常", "14 自動模式", "15 手動模式", _
                                                "16 發電機組開機", "17 強制分斷輸出", "18 QS1開關合閘控制", "19 QS1開關分閘控制", _
                                                "20 QS2開關合閘控制", "21 QS2開關分閘控制", "22 分閘控制", "23 保留", "24 保留", "25 QS1合閘狀態", _
                                                "26 QS2合閘狀態", "27 分閘狀態", "28 S1發電機組開機", "29 S2發電機組開機 ", "30 ATS電源L1", "31 ATS電源L2", _
                                                "32 ATS電源L3", "33 ATS電源N", "34 遠端控制", "35 保留", "36 保留"}
    ''' <summary>
    ''' Some English labels end in a space, such as "0 Not used ", and one Chinese label does too.
    ''' Comparing them with trimmed text for an exact match therefore fails.
    ''' </summary>
    Public Output_E() As String = New String() {"0 Not used ", "1 Common Alarm ", "2 Common Fault Alarm ", "3 Common Warn Alarm", "4 Transition Fault", _
                                            "5 Audible Alarm  ", "6 Reserved ", "7 Reserved ", "8 Transition Output", "9 S1 & S2 Abnormal", "10 S1 Available ", _
                                            "11 S1 unavailable", "12 S2 Available", "13 S2 unavailable", "14 Auto Mode", "15 Manual Mode", _
                                            "16 Genset Start Output", "17 Breaking Compulsory", "18 QS1 Close Control", "19 QS1 Open Control", "20 QS2 Close Control", "21 QS2 Open Control", "22 Open Control", _
                                            "23 Reserved", "24 Reserved", "25 QS1 Closed Input", "26 QS2 Closed Input", "27 Opened Input ", "28 S1 Genset Start", _
                                            "29 S2 Genset Start", "30 ATS Power L1", "31 ATS Power L2", "32 ATS Power L3", "33 ATS Power N", "34 Remote Control", "35 Reserved", "36 Reserved"}

    '输入类型

    Public Input_C() As String = New String() {"0 未使用", "1 强制分断输入", "2 远端开机带载", "3 远端开机不带载", _
                                     "4 试灯输入", "5 S1机组故障输入", "6 S2机组故障输入", "7 开机禁止输入", "8 开关脱扣输入", _
                                             "9 S1主用输入", "10 S2主用输入", "11 QS1合闸按键输入", "12 QS2合闸按键输入", "13 分闸按键输入", _
                                             "14 强制手动模式", "15 强制自动模式", "16 报警复位", "17 遥控禁止输入", _
                                             "18 保留", "19 保留", "20 保留"}
    ''' <summary>
    ''' Each input-function list holds 21 entries, 0 to 20, and each label starts with its index.
    ''' Entries 18 to 20 are reserved and keep the count equal across the three languages.
    ''' </summary>
    Public Input_TW() As String = New String() {"0 未使用", "1 強制分斷輸入", "2 遠端開機帶載", "3 遠端開機不帶載", _
                                     "4 試燈輸入", "5 S1機組故障輸入", "6 S2機組故障輸入", "7 開機禁止輸入", "8 開關脫扣輸入", _
                                             "9 S1主用輸入", "10 S2主用輸入", "11 QS1合閘按鍵輸入", "12 QS2合閘按鍵輸入", "13 分閘按鍵輸入", _
                                             "14 強制手動模式", "15 強制自動模式", "16 報警復位", "17 遙控禁止輸入", _
                                             "18 保留", "19 保留", "20 保留"}
    ''' <summary>
    ''' The English wording differs in places, for example Gen1 and Gen2 for the S1 and S2 genset
    ''' fault inputs, but entry i still names the same function as in the Chinese sets.
    ''' </summary>
    Public Input_E() As String = New String() {"0 Not used ", "1 Breaking Compulsory", "2 Remote Start On Load", "3 Remote Start OffLoad", _
                                        "4 Test Lamp", "5 Gen1 Fault Input", "6 Gen2 Fault Input", "7 Start Inhibit Input", "8 Breaker Trip Input", _
                                        "9 S1 Master Input", "10 S2 Master Input", "11 QS1 C Key", "12 QS2 C Key", "13 Open Key", _
                                        "14 Man Mode Input ", "15 Auto Mode Input ", "16 Alarm Reset Input ", "17 RemoteCtrlInhibit", _
                                        "18 Reserved", "19 Reserved", "20 Reserved"}
    '波特率枚举
    Public BaudRate() As Integer = New Integer() {2400, 4800, 9600, 19200}
    '1-10状态生成
    Public Status_S1_C() As String = New String() {"S1正常鉴别", "S1异常鉴别", "S1电压正常", "S1电压无", "S1电压过高", "S1电压过低", _
                                   "S1频率过高", "S1频率过低", "S1缺相", "S1逆相序"}
    ''' <summary>
    ''' There are ten status texts per source, in this order: normal detection delay, abnormal
    ''' detection delay, normal, no voltage, over voltage, under voltage, over frequency, under
    ''' frequency, loss of phase and reverse phase sequence.
    ''' </summary>
    Public Status_S1_TW() As String = New String() {"S1正常鑒別", "S1异常鑒別", "S1電壓正常", "S1電壓無", "S1電壓過高", "S1電壓過低", _
                                "S1頻率過高", "S1頻率過低", "S1缺相", "S1逆相序"}
    Public Status_S1_E() As String = New String() {"S1 Normal Delay", "S1 Abnormal Delay", "S1 Normal", "S1 Inactive", "S1 Over Volt", "S1 Under Volt", _
                                 "S1 Over Freq", "S1 Under Freq", "S1 Loss Of Phase", "S1 Phase Sequence Wrong"}
    ''' <summary>
    ''' These use the same ten positions as the S1 arrays with S2 in place of S1, so one status
    ''' index reads the same for either source.
    ''' </summary>
    Public Status_S2_C() As String = New String() {"S2正常鉴别", "S2异常鉴别", "S2电压正常", "S2电压无", "S2电压过高", "S2电压过低", _
                               "S2频率过高", "S2频率过低", "S2缺相", "S2逆相序"}
    Public Status_S2_TW() As String = New String() {"S2正常鑒別", "S2异常鑒別", "S2電壓正常", "S2電壓無", "S2電壓過高", "S2電壓過低", _
                               "S2頻率過高", "S2頻率過低", "S2缺相", "S2逆相序"}
    Public Status_S2_E() As String = New String() {"S2 Normal Delay", "S2 Abnormal Delay", "S2 Normal", "S2 Blackout", "S2 Over Volt", "S2 Under Volt", _
                              "S2 Over Freq", "S2 Under Freq", "S2 Loss Of Phase", "S2 Phase Sequence Wrong"}
    ''' <summary>
    ''' Ten generator status texts: start delay, stop delay, schedule not running, schedule running,
    ''' cycle start for S1 and for S2, S1 genset started, S2 genset started, genset started and
    ''' genset standby.
    ''' </summary>
    Public Status_Gen_C() As String = New String() {"开机延时", "停机延时", "定时不开机", "定时巡检开机", "S1循环开机", _
                                                    "S2循环开机", "S1发电机组开机", "S2发电机组开机", "发电机组开机", "发电机组待机"}
    Public Status_Gen_TW() As String = New String() {"開機延時", "停機延時", "定時不開機", "定時巡檢開機", "S1循環開機", _
                                                    "S2循環開機", "S1發電機組開機", "S2發電機組開機", "發電機組開機", "發電機組待機"}
    Public Status_Gen_E() As String = New String() {"Genset StartDelay", "GensetReturnDelay ", "ScheduleNotWork", "Schedule Work", "Gen1 Cycle Run", _
                                                 "Gen2 Cycle Run", "S1 Genset Working", "S2 Genset Working", "Genset Working", "Genset Standby"}

    ''' <summary>
    ''' Nineteen switch status texts. Indices 0 to 9 are transfer steps: ready, closing and opening
    ''' QS1 and QS2, the transfer interval, and the repeated close or open. Indices 10 to 15 are
    ''' reserved, and 16 to 18 show which source carries the load or that the load is disconnected.
    ''' The reserved slots keep those last three at 16, 17 and 18.
    ''' </summary>
    Public Status_ATS_C() As String = New String() {"准备转换", "QS1正在合闸", "QS1正在分闸", "QS2正在合闸", "QS2正在分闸", _
                                                "转换间隔 ", "QS1再扣合闸", "QS1再扣分闸", "QS2再扣合闸", "QS2再扣分闸", "保留", _
                                                "保留", "保留", "保留", "保留", "保留", "S1带载供电", "S2带载供电", "负载断开"}
    Public Status_ATS_TW() As String = New String() {"準備轉換", "QS1正在合閘", "QS1正在分閘", "QS2正在合閘", "QS2正在分閘", _
                                                "轉換間隔 ", "QS1再扣合閘", "QS1再扣分閘", "QS2再扣合閘", "QS2再扣分閘", "保留", _
                                                "保留", "保留", "保留", "保留", "保留", "S1帶載供電", "S2帶載供電", "負載斷開"}
    Public Status_ATS_E() As String = New String() {"Ready to Transfer", "Closing QS1", "Opening QS1", "Closing QS2", "Opening QS2", _
                                               "Transfer Rest", "Closing QS1 Again", "Opening QS1 Again", "Closing QS2 Again", "Opening QS2 Again", "Reserved", _
                                               "Reserved", "Reserved", "Reserved", "Reserved", "Reserved", "S1 On Load", "S2 On Load", "Offload"}

    '11-20状态生成
    Public info_Text_C() As String = New String() {"通讯失败！", "读取数据失败！", "写入数据失败！", "文件类型错误！", "打开文件时出错！", "提示", "警告", "错误", "读取配置完成！", "模块配置写入完成！", _
                                    "未连接", "已连接", "此次操作将会从模块中彻底删除所" & vbNewLine & "有的事件日志，你确信这样做吗？", "字符不存在,请选用其它字符！", "误差太大,不能写入！", _
                                     " 严 重 故 障 ", " 一 般 告 警 ", " 跳 闸 报 警 ", "关于", "同样的设置已经存在输入口", "确认将配置写入模块？非专业人员请勿操作！", _
                                      "密码输入不一致！", "应用程序已打开", "你确信退出HATC60吗?", "密码错误或无权操作!", "文件保存成功", "文件保存失败", "保存", "此次操作将新建模块,你确信这样做吗?", "打印发生错误!", "打印完毕!", "读历史记录成功", "读历史记录失败", "清除历史记录失败!", "清除历史记录成功!", _
                                       "没有要保存的内容!", "保存历史记录成功!", "通讯已连接，是否读取配置?", "缺少字库文件,请与厂家联系!", "输入控制器描述", "控制器型号错误", "下位机遥调不使能,无法写入配置/校准!", "下位机遥控不使能,无法遥控!"}
    ''' <summary>
    ''' Positions match info_Text_C one for one. The exit question at index 23 names HATC60 as
    ''' literal text in every language, whichever Enum_Name model is in use.
    ''' </summary>
    Public info_Text_TW() As String = New String() {"通訊失敗！", "讀取數據失敗！", "寫入數據失敗！", "文件類型錯誤！", "打開文件時出錯！", "提示", "警告", "錯誤", "讀取配置完成！", "模塊配置寫入完成！", _
                                   "未連接", "已連接", "此次操作將會從模塊中徹底删除所" & vbNewLine & "有的事件日志，你確信這樣做嗎？", "字符不存在,請選用其它字符！", "誤差太大,不能寫入！", _
                                    " 嚴 重 故 障 ", " 一 般 告 警 ", " 跳 閘 報 警 ", "關于", "同樣的設置已經存在輸入口", "確認將配置寫入模塊？非專業人員請勿操作！", _
                                     "密碼輸入不一致！", "應用程序已打開", "你確信退出HATC60嗎?", "密碼錯誤或無權操作!", "文件保存成功", "文件保存失敗", "保存", "此次操作將新建模塊,你確信這樣做嗎?", "打印發生錯誤!", "打印完畢!", "讀歷史記錄成功", "讀歷史記錄失敗", "清除歷史記錄失敗!", "清除歷史記錄成功!", _
                                      "沒有要保存的內容!", "保存歷史記錄成功!", "通訊已連接，是否讀取配置?", "缺少字庫文件,請與廠家聯繫!", "輸入控制器描述", "控制器型號错误", "下位機遙調不使能,無法寫入配置/校準!", "下位機遙控不使能,無法遙控!"}

    ''' <summary>
    ''' The embedded vbNewLine values split long messages across lines when shown. The English set
    ''' splits the log-delete warning at index 12 into three lines, while the Chinese sets use two.
    ''' It also breaks messages 20 and 37, which are single lines in Chinese.
    ''' </summary>
    Public info_Text_E() As String = New String() {"The communication failure!", "Read data failure!", "The download data failure!", "Document type mistake!", "Open the document come amiss!", "Info", "Warn", "Error", "The data reads to complete", "The data writes in to complete", "COM Err", "COM OK", _
                                   "This time operation will from delete all " & vbNewLine & "clearance logs thoroughly in the module, " & vbNewLine & "do you make sure to do like this?", "Character does not exist, please choose other characters!", "The error is too big, can not write!", _
                                    " Critical failure ", " Warning alarm ", " ELRCTRICAL TRIP ", "About", "The options already exist.", "You make sure config to write in the module? " & vbNewLine & "The not professional personnel pleases not the operation!", _
                                     "Two input anticoincidence!", "Application is running ", "Do you make sure to exit the HATC60?", "The password err or no power to operate!", "Save completely!", "Save failure", "Save", "This operation will create new file. Are you sure to do like this?", "Print fail!", "Print completely!", "Read eventlog completely.", "Read eventlog Fail!", "Clear eventlog failed!", "Clear eventlog completely!", _
                                     "Nothing to save!", "Save eventlog completely!", "Communication has been connected." & vbNewLine & "Read the configuration or not?", "The GB document doesn't exist,please contact the manufacturer!", "Controller Description", "Please select the suitable model", "Disable COM Adjust!", "Disable COM Control!"}

End Module
