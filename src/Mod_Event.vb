''' <summary>
''' Reads the device's event log and decodes it into the shared EventRecord array, and can also
''' clear that log. ReadEventlogF first reads a two-register header at EventAddr holding the event
''' count and a buffer pointer. It then fetches all records in one request and takes the values from
''' InData. Each 13-register record is decoded using the Event_Index offsets and the per-language
''' text tables, the array is reordered, and ReadOverEvent is raised. ClearEvent writes zero to both
''' header registers and raises Clear_Event. Each function returns False as soon as a ReadWriteData
''' call fails, and then raises no event.
''' </summary>
Friend Module Mod_Event
#Region "事件记录"
    ''' <summary>
    ''' Register offsets within one record. The 13 entries, 0 through 12, match iRecCount in
    ''' ReadEventlogF.
    ''' </summary>
    Public Enum Event_Index
        事件 = 0
        年月
        日时
        分秒
        VA1
        VB1
        VC1
        VA2
        VB2
        VC2
        频率1
        频率2
        S1S2电压情况

    End Enum

    ''' <summary>
    ''' One decoded event, with every value already formatted as display text.
    ''' </summary>
    Public Structure _EventRecord
        Public EventType As String      '事件类型
        Public EventItem As String      '事件项 
        Public EventTime As String      '事件时间

        Public VA1 As String
        Public VB1 As String
        Public VC1 As String     '默认主线
        Public VA2 As String
        Public VB2 As String
        Public VC2 As String

        Public Frequency1 As String      '默认主线
        Public Frequency2 As String
        Public VoltStatus1 As String     'S1
        Public VoltStatus2 As String     'S2

    End Structure
    ''' <summary>
    ''' Indexed by the high byte of a record's first register. Each group of _C, _TW and _E tables
    ''' is passed together to GetDisplayStr.
    ''' </summary>
    Public Event_Type_C As String() = {"动作事件", "警告事件", "故障事件", "操作事件"}
    Public Event_Type_TW As String() = {"動作事件", "警告事件", "故障事件", "操作事件"}
    Public Event_Type_E As String() = {"Action Event", "Warn Event", "Fault Event", "Operation Event"}

    ''' <summary>
    ''' Item names for type 0. The warning and fault tables below serve types 1 and 2, indexed by
    ''' the low byte of the first register.
    ''' </summary>
    Public 动作_Info_C As String() = {"QS1合闸输出", "QS2合闸输出", "分闸输出", "发电机组开机", "S1发电机组开机", "S2发电机组开机", "发电机组停机", "S1发电机组停机", "S2发电机组停机", "自动模式", "手动模式"}
    Public 动作_Info_TW As String() = {"QS1合閘輸出", "QS2合閘輸出", "分閘輸出", "發電機組開機", "S1發電機組開機", "S2發電機組開機", "發電機組停機", "S1發電機組停機", "S2發電機組停機", "自動模式", "手動模式"}
    Public 动作_Info_E As String() = {"Closing QS1", "Closing QS2", "Opening", "Genset Start", "S1 Genset Start", "S2 Genset Start", "Genset Stop", "S1 Genset Stop", "S2 Genset Stop", "Auto Mode", "Manual Mode"}
    Public 警告_Info_C As String() = {"强制分断警告", "电池欠压警告", "电池过压警告"}
    Public 警告_Info_TW As String() = {"強制分斷警告", "電池欠壓警告", "電池過壓警告"}
    Public 警告_Info_E As String() = {"Forced Open Warn", "Battery Under Volt", "Battery Over Volt"}
    Public 故障_Info_C As String() = {"QS1合闸失败", "QS1分闸失败", "QS2合闸失败", "QS2分闸失败", "强制分断故障报警", "S1发电机组故障", "S2发电机组故障", "开关脱扣报警"}
    Public 故障_Info_TW As String() = {"QS1合閘失敗", "QS1分閘失敗", "QS2合閘失敗", "QS2分閘失敗", "強制分斷故障報警", "S1發電機組故障", "S2發電機組故障", "開關脫扣報警"}
    Public 故障_Info_E As String() = {"QS1 Failed to Close ", "QS1 Failed to Open ", "QS2 Failed to Close ", "QS2 Failed to Open ", "Forced Open Fault", "S1 Genset Fault", "S2 Genset Fault", "Switch Trip Alarm"}

    ''' <summary>
    ''' Indexed by the low byte (S1) or high byte (S2) of the record's S1S2电压情况 register.
    ''' </summary>
    Public Volt_status1_C As String() = {"S1正常鉴别", "S1异常鉴别", "S1电压正常", "S1电压无", "S1电压过高", "S1电压过低", "S1频率过高", "S1频率过低", "S1缺相", "S1逆相序"}
    Public Volt_status1_TW As String() = {"S1正常鑒別", "S1异常鑒別", "S1電壓正常", "S1電壓無", "S1電壓過高", "S1電壓過低", "S1頻率過高", "S1頻率過低", "S1缺相", "S1逆相序"}
    Public Volt_status1_E As String() = {"S1 Normal Delay", "S1 Abnormal Delay", "S1 Normal", "S1 Blackout", "S1 Over Volt", "S1 Under Volt", "S1 Over Freq ", "S1 Under Freq", "S1 Loss Of Phase", "S1 Phase Seq Wrong"}
    Public Volt_status2_C As String() = {"S2正常鉴别", "S2异常鉴别", "S2电压正常", "S2电压无", "S2电压过高", "S2电压过低", "S2频率过高", "S2频率过低", "S2缺相", "S2逆相序"}
    Public Volt_status2_TW As String() = {"S2正常鑒別", "S2异常鑒別", "S2電壓正常", "S2電壓無", "S2電壓過高", "S2電壓過低", "S2頻率過高", "S2頻率過低", "S2缺相", "S2逆相序"}
    Public Volt_status2_E As String() = {"S2 Normal Delay", "S2 Abnormal Delay", "S2 Normal", "S2 Blackout", "S2 Over Volt", "S2 Under Volt", "S2 Over Freq ", "S2 Under Freq", "S2 Loss Of Phase", "S2 Phase Seq Wrong"}
    Public Volt_status3_C As String() = {"S3正常鉴别", "S3异常鉴别", "S3电压正常", "S3电压无", "S3电压过高", "S3电压过低", "S3频率过高", "S3频率过低", "S3缺相", "S3逆相序"}
    Public Volt_status3_TW As String() = {"S3正常鑒別", "S3异常鑒別", "S3電壓正常", "S3電壓無", "S3電壓過高", "S3電壓過低", "S3頻率過高", "S3頻率過低", "S3缺相", "S3逆相序"}
    Public Volt_status3_E As String() = {"S3 Normal Delay", "S3 Abnormal Delay", "S3 Normal", "S3 Blackout", "S3 Over Volt", "S3 Under Volt", "S3 Over Freq ", "S3 Under Freq", "S3 Loss Of Phase", "S3 Phase Seq Wrong"}


    Public EventRecord() As _EventRecord        '记录变量
    ''' <summary>
    ''' Base register. The count is at +0, the pointer at +1, and records start at +2.
    ''' </summary>
    Public Const EventAddr As UInt32 = 10000
    Public Event ReadOverEvent()
    Public Event Clear_Event()

    ''' <summary>
    ''' 读取从机的事件记录
    ''' </summary>
    Public Function ReadEventlogF() As Boolean

        Dim iRecCount As Int16, j As Int16, i As Int16, u As Int16
        Dim iRecPoint As Int16      '缓冲区指针
        iRecCount = 13        '单事件记录寄存器数

        ' Reads the two header registers. InData(0) and InData(1) hold the results afterwards.
        If ReadWriteData(ModAddr, 3, EventAddr, 2, 0, -1, 100) = False Then
            Return False
        End If
        u = InData(0)       '事件数
        iRecPoint = InData(1)      '指针
        If u = 0 Then
            ' An empty log still leaves a one-element array of blank records. This path returns
            ' True without raising ReadOverEvent.
            ReDim EventRecord(0)
            Return True
        End If
        ' If the next read fails, EventRecord has already been resized to u blank records.
        ReDim EventRecord(u - 1)
        ' Requests all u records at once. For example, u = 5 asks for 65 registers.
        If ReadWriteData(ModAddr, 3, EventAddr + 2, CUShort(iRecCount * u), 0, 10, 90) = False Then
            Return False
        End If

        i = 0
        ' j advances by whole records while i counts them, so record i starts at InData(i * 13).
        For j = 0 To (u * iRecCount) - 1 Step iRecCount
            '事件序号
            EventRecord(i).EventType = GetDisplayStr(Event_Type_C, Event_Type_TW, Event_Type_E, InData(j) >> 8)

            Select Case InData(j) >> 8
                Case 0
                    EventRecord(i).EventItem = GetDisplayStr(动作_Info_C, 动作_Info_TW, 动作_Info_E, InData(j) And 255)
                Case 1
                    EventRecord(i).EventItem = GetDisplayStr(警告_Info_C, 警告_Info_TW, 警告_Info_E, InData(j) And 255)
                Case 2
                    EventRecord(i).EventItem = GetDisplayStr(故障_Info_C, 故障_Info_TW, 故障_Info_E, InData(j) And 255)
                ' An operation event (type 3), or any other type, has no item table, so its item
                ' shows as "******", as an unknown item does.
                Case Else
                    EventRecord(i).EventItem = "******"
            End Select

            '年月

            EventRecord(i).EventTime = "20" & Strings.Right(Strings.Format(InData(j + Event_Index.年月) And 255, "00"), 2) & "-" & Strings.Right(Strings.Format(InData(j + Event_Index.年月) >> 8, "00"), 2) & "-" & Strings.Right(Strings.Format(InData(j + Event_Index.日时) And 255, "00"), 2) _
                                             & " " & Strings.Right(Strings.Format(InData(j + Event_Index.日时) >> 8, "00"), 2) & ":" & Strings.Right(Strings.Format(InData(j + Event_Index.分秒) And 255, "00"), 2) & ":" & Strings.Right(Strings.Format(InData(j + Event_Index.分秒) >> 8, "00"), 2)


            ' Voltages are kept as the raw register values.
            EventRecord(i).VA1 = CStr(InData(j + Event_Index.VA1))
            EventRecord(i).VB1 = CStr(InData(j + Event_Index.VB1))
            EventRecord(i).VC1 = CStr(InData(j + Event_Index.VC1))
            EventRecord(i).VA2 = CStr(InData(j + Event_Index.VA2))
            EventRecord(i).VB2 = CStr(InData(j + Event_Index.VB2))
            EventRecord(i).VC2 = CStr(InData(j + Event_Index.VC2))

            ' The register holds tenths, so 500 becomes "50.0".
            EventRecord(i).Frequency1 = Strings.Format(InData(j + Event_Index.频率1) / 10, "0.0")
            EventRecord(i).Frequency2 = Strings.Format(InData(j + Event_Index.频率2) / 10, "0.0")

            EventRecord(i).VoltStatus1 = GetDisplayStr(Volt_status1_C, Volt_status1_TW, Volt_status1_E, InData(j + Event_Index.S1S2电压情况) And 255)
            EventRecord(i).VoltStatus2 = GetDisplayStr(Volt_status2_C, Volt_status2_TW, Volt_status2_E, InData(j + Event_Index.S1S2电压情况) >> 8)

            i += 1
        Next

        ' Below 199 events the whole array is reversed, so the last record read comes first.
        If u < 199 Then
            Array.Reverse(EventRecord)
        Else
            If iRecPoint = 0 Then
                '完整
                Array.Reverse(EventRecord)
            Else
                ' When the buffer is full and the pointer is nonzero, the two segments on either
                ' side of the pointer are reversed separately. For example, with u = 200 and
                ' iRecPoint = 3, the order becomes 2, 1, 0, 199, …, 3.
                Array.Reverse(EventRecord, 0, iRecPoint)
                Array.Reverse(EventRecord, iRecPoint, u - iRecPoint)
            End If
        End If


        ' Raised only after a non-empty log has been fully decoded and ordered.
        RaiseEvent ReadOverEvent()
        Return True
    End Function
    ''' <summary>
    '''  清除事件记录
    ''' </summary>
    Public Function ClearEvent() As Boolean
        ' Writes zero to the count register, using address 0 rather than ModAddr, and then to the
        ' pointer register. If the first write fails, the pointer is left untouched.
        If ReadWriteData(0, 6, EventAddr, 0, 0, -1, 100) = False Then
            Return False
        End If
        If ReadWriteData(0, 6, EventAddr + 1, 0, 0, -1, 100) = False Then
            Return False
        End If
        ' Raised only when both writes succeed.
        RaiseEvent Clear_Event()
        Return True
    End Function

#End Region

End Module
