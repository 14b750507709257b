' Reads a device's extra event log into shared module arrays and can also clear that log. The
' first register at MoreEventAddr holds the event count, and the second holds a split point used
' for ordering. ReadMoreEventlog_Big reads a 4-register header for each event into
' MoreEventRecord_Big and stores that event's record address. ReadMoreEventlog_Small then takes
' such an address and decodes the event's samples into the 821 or 830 array. Every read lands in
' the shared InData buffer, so each decode must run straight after its own ReadWriteData call.
' MonitorModName decides which layout is used: ContrName_HATC60 selects the 821 routines, and any
' other name selects the 830 ones.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Module Mod_MoreEvent
    ''' <summary>
    ''' One event's summary: its display text, formatted date and time, and the register address
    ''' where its record starts.
    ''' </summary>
    Public Structure _MoreEventRecord_Big
        Dim EventType As String
        Dim EventDate As String
        Dim EventTime As String
        Dim MoreEvent_SmallAddr As UInteger
    End Structure
    ''' <summary>
    ''' These are the four header registers in the order the Big readers decode them. 总数 takes the
    ''' implicit value 4, which is the header length that the sample readers skip with startAddr +
    ''' 4.
    ''' </summary>
    Public Enum enum_MoreEventRecord_Big
        事件
        年月
        日时
        分秒
        总数
    End Enum
    ''' <summary>
    ''' One decoded 821 sample. Voltages hold the raw register value, and the other fields hold
    ''' scaled, formatted text.
    ''' </summary>
    Public Structure _MoreEventRecord_Small_821
        Dim VA1 As String
        Dim VB1 As String
        Dim VC1 As String
        Dim VA2 As String
        Dim VB2 As String
        Dim VC2 As String

        Dim IA As String
        Dim IB As String
        Dim IC As String

        Dim 频率1 As String
        Dim 频率2 As String

        Dim 功率因数 As String
        Dim 功率 As String

        Dim S1电压情况 As String
        Dim S2电压情况 As String
    End Structure

    ''' <summary>
    ''' These are register offsets inside one 821 sample. Power spans two registers, low word first.
    ''' S1S2电压情况 packs both status bytes into one register. 总数 gives the sample size of 15
    ''' registers.
    ''' </summary>
    Public Enum enum_MoreEventRecord_Small_821
        VA1
        VB1
        VC1
        VA2
        VB2
        VC2

        IA
        IB
        IC

        频率1
        频率2

        功率因数
        功率_低位
        功率_高位

        S1S2电压情况
        总数= 15
    End Enum

    ''' <summary>
    ''' One decoded 830 sample, which adds a third supply's voltages, frequency and status to the
    ''' 821 set.
    ''' </summary>
    Public Structure _MoreEventRecord_Small_830
        Dim VA1 As String
        Dim VB1 As String
        Dim VC1 As String
        Dim VA2 As String
        Dim VB2 As String
        Dim VC2 As String
        Dim VA3 As String
        Dim VB3 As String
        Dim VC3 As String

        Dim IA As String
        Dim IB As String
        Dim IC As String

        Dim 频率1 As String
        Dim 频率2 As String
        Dim 频率3 As String

        Dim 功率因数 As String
        Dim 功率 As String

        Dim S1电压情况 As String
        Dim S2电压情况 As String
        Dim S3电压情况 As String
    End Structure

    ''' <summary>
    ''' Offsets 0–14 match the 821 layout, so the shared decoding lines read the same places. The
    ''' third-supply fields are appended at 15–19, and 总数 is the sample size that
    ''' ReadMoreEventlog_Small_830 reads.
    ''' </summary>
    Public Enum enum_MoreEventRecord_Small_830
        VA1 = 0
        VB1 = 1
        VC1 = 2
        VA2 = 3
        VB2 = 4
        VC2 = 5

        IA = 6
        IB = 7
        IC = 8

        频率1 = 9
        频率2 = 10

        功率因数 = 11
        功率_低位 = 12
        功率_高位 = 13

        S1S2电压情况 = 14

        VA3 = 15
        VB3 = 16
        VC3 = 17

        频率3 = 18

        S3电压情况 = 19

        总数 = 20
    End Enum

    Public selectID As Integer
    ''' <summary>
    ''' The record sizes used below fit exactly 60 samples: 904 = 4 + 15×60 and 1204 = 4 + 20×60. If
    ''' this value changes without those sizes changing, later records are read from the wrong
    ''' addresses.
    ''' </summary>
    Public MoreEventChoiceNum As Integer = 60 '每条事件的采样数
    ''' <summary>
    ''' Raised from the Finally block of both Big readers, so listeners are notified after success,
    ''' failure and the empty case alike.
    ''' </summary>
    Event ReadMoreOverEvent_Big()
    Event Clear_MoreEvent()
    Public MoreEventRecord_SmallAddr As UInteger
    ''' <summary>
    ''' Base register of the log. Offset +0 holds the event count, +1 holds the split value, and
    ''' records begin at +2.
    ''' </summary>
    Public Const MoreEventAddr As UInteger = 30000
    Public MoreEventRecord_Big() As _MoreEventRecord_Big
    Public MoreEventRecord_Small_821() As _MoreEventRecord_Small_821
    Public MoreEventRecord_Small_830() As _MoreEventRecord_Small_830

    '821
    Public MoreEvent_821_C() As String = New String() {"自动执行OOO转换", "自动执行OOI转换", "自动执行IOO转换", "自动执行IIO转换", "自动执行OII转换", "自动执行IOI转换"}
    ''' <summary>
    ''' The three language arrays go to GetDisplayStr together with the event code read from the
    ''' device, so they must keep the same order and length.
    ''' </summary>
    Public MoreEvent_821_TW() As String = New String() {"自動執行OOO轉換", "自動執行OOI轉換", "自動執行IOO轉換", "自動執行IIO轉換", "自動執行OII轉換", "自動執行IOI轉換"}
    Public MoreEvent_821_E() As String = New String() {"Auto Action OOO", "Auto Action OOI", "Auto Action IOO", "Auto Action IIO", "Auto Action OII", "Auto Action IOI"}


  
    '830
    Public MoreEvent_830_C() As String = New String() {"自动执行OOO转换", "自动执行IOO转换", "自动执行OIO转换", "自动执行OOI转换"}
    Public MoreEvent_830_TW() As String = New String() {"自動執行OOO轉換", "自動執行IOO轉換", "自動執行OIO轉換", "自動執行OOI轉換"}
    Public MoreEvent_830_E() As String = New String() {"Auto Action OOO", "Auto Action IOO", "Auto Action OIO", "Auto Action OO1"}

    Public Display_Item_821_C() As String = New String() {"UA1", "UB1", "UC1", "UA2", "UB2", "UC2", "Fre.1", "Fre.2"}
    Public Display_Item_830_C() As String = New String() {"UA1", "UB1", "UC1", "UA2", "UB2", "UC2", "UA3", "UB3", "UC3", "Fre.1", "Fre.2", "Fre.3"}

    ''' <summary>
    ''' Chooses the 821 or 830 record layout from the monitored model name and returns that reader's
    ''' result.
    ''' </summary>
    Public Function ReadMoreEventlog_Big() As Boolean
        If MonitorModName = ContrName_HATC60 Then
            Return ReadMoreEventlog_Big_821()
        Else
            Return ReadMoreEventlog_Big_830()
        End If
    End Function
    ''' <summary>
    ''' Reads the count and split value, then fetches only the 4-register header of each
    ''' 904-register record and fills MoreEventRecord_Big. It finally reorders the entries as shown
    ''' below. It returns False on any failed read or exception.
    ''' </summary>
    Public Function ReadMoreEventlog_Big_821() As Boolean
        ' Header of 4 registers plus 60 samples of 15 registers each.
        Const MoreEventRecSize As Integer = 904
        Dim Ret As Boolean, i As Short, j As Short, k As Short, tmpEventChoice As Byte
        Try
            SetProgressBarValue(20)
            ' Two registers are read: InData(0) becomes the count j and InData(1) becomes the
            ' split value i.
            Ret = ReadWriteData(ModAddr, 3, MoreEventAddr, 2, 0, , 100)
            If Ret = False Then Return False
            SetProgressBarValue(40)
            j = CShort(InData(0))
            i = CShort(InData(1))
            ' With no events, the array becomes empty and True is returned. The Finally block
            ' still raises ReadMoreOverEvent_Big.
            If j = 0 Then ReDim MoreEventRecord_Big(-1) : Return True
            ReDim MoreEventRecord_Big(j - 1)
            For k = 0 To j - 1
                ' Record k starts at 30002 + 904·k, so k = 2 reads at 31810. Above k = 39 the
                ' address exceeds 65535, CUShort throws, and the Catch returns False.
                Ret = ReadWriteData(ModAddr, 3, CUShort(MoreEventAddr + 2 + MoreEventRecSize * k), 4, 0, , 100)
                If Ret = False Then Return False
                ' Moves the bar from 40 to 90 across the records. Multiplication binds tighter
                ' than \, so with j = 4 and k = 1 this gives 40 + 100\4 = 65.
                SetProgressBarValue(40 + 50 * (k + 1) \ j)
                tmpEventChoice = CByte(InData(0))
                MoreEventRecord_Big(k).EventType = CStr(GetDisplayStr(MoreEvent_821_C, MoreEvent_821_TW, MoreEvent_821_E, tmpEventChoice))
                ' The low byte of InData(1) is the two-digit year and the high byte is the month.
                ' The low byte of InData(2) is the day. For example, InData(1) = &H0C18 gives
                ' "2024-12-". Right(…, 2) keeps only the last two digits.
                MoreEventRecord_Big(k).EventDate = "20" + VB.Right(VB.Format(InData(1) Mod 256, "00"), 2) + "-" + VB.Right(VB.Format(InData(1) >> 8, "00"), 2) + "-" + VB.Right(VB.Format(InData(2) Mod 256, "00"), 2)
                ' The high byte of InData(2) is the hour, and the two bytes of InData(3) are
                ' minute (low) and second (high).
                MoreEventRecord_Big(k).EventTime = VB.Format(InData(2) >> 8, "00") + ":" + VB.Format(InData(3) Mod 256, "00") + ":" + VB.Format(InData(3) >> 8, "00")
                ' This is the record start, including its header. ReadMoreEventlog_Small adds 4 to
                ' reach the first sample.
                MoreEventRecord_Big(k).MoreEvent_SmallAddr = CUInt(MoreEventAddr + 2 + MoreEventRecSize * k)
            Next k
            SetProgressBarValue(95)

            ' Below 5 events, or when i is 0, the whole list is reversed. Otherwise the two runs
            ' [0, i) and [i, j) are each reversed in place. For example, j = 6 and i = 2 turns
            ' records 0–5 into 1, 0, 5, 4, 3, 2. If i is greater than j, Reverse throws and False
            ' is returned.
            If j < 5 Then
                Array.Reverse(MoreEventRecord_Big)
            Else
                If i = 0 Then
                    Array.Reverse(MoreEventRecord_Big)
                Else
                    Array.Reverse(MoreEventRecord_Big, 0, i) '将MoreEventRecord_Big(0).....MoreEventRecord_Big(i-1)逆序,除去越限事件的情况
                    Array.Reverse(MoreEventRecord_Big, i, j - i) '将MoreEventRecord_Big(i).....MoreEventRecord_Big(iNoZeroItemCount-1)逆序,除去越限事件的情况
                End If
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Runs on every exit, including the early Return False paths.
            RaiseEvent ReadMoreOverEvent_Big()
        End Try
    End Function
    ''' <summary>
    ''' Same steps as ReadMoreEventlog_Big_821, but with 1204-register records and the 830 event
    ''' texts. A change to one reader usually has to be made in both.
    ''' </summary>
    Public Function ReadMoreEventlog_Big_830() As Boolean

        ' Header of 4 registers plus 60 samples of 20 registers each. Addresses fit in a UShort
        ' only up to k = 29.
        Const MoreEventRecSize As Integer = 1204
        Dim Ret As Boolean, i As Short, j As Short, k As Short, tmpEventChoice As Byte
        Try
            SetProgressBarValue(20)
            Ret = ReadWriteData(ModAddr, 3, MoreEventAddr, 2, 0, , 100)
            If Ret = False Then Return False
            SetProgressBarValue(40)
            j = CShort(InData(0))
            i = CShort(InData(1))
            If j = 0 Then ReDim MoreEventRecord_Big(-1) : Return True
            ReDim MoreEventRecord_Big(j - 1)
            For k = 0 To j - 1
                Ret = ReadWriteData(ModAddr, 3, CUShort(MoreEventAddr + 2 + MoreEventRecSize * k), 4, 0, , 100)
                If Ret = False Then Return False
                SetProgressBarValue(40 + 50 * (k + 1) \ j)
                tmpEventChoice = CByte(InData(0))
                MoreEventRecord_Big(k).EventType = CStr(GetDisplayStr(MoreEvent_830_C, MoreEvent_830_TW, MoreEvent_830_E, tmpEventChoice))
                MoreEventRecord_Big(k).EventDate = "20" + VB.Right(VB.Format(InData(1) Mod 256, "00"), 2) + "-" + VB.Right(VB.Format(InData(1) >> 8, "00"), 2) + "-" + VB.Right(VB.Format(InData(2) Mod 256, "00"), 2)
                MoreEventRecord_Big(k).EventTime = VB.Format(InData(2) >> 8, "00") + ":" + VB.Format(InData(3) Mod 256, "00") + ":" + VB.Format(InData(3) >> 8, "00")
                MoreEventRecord_Big(k).MoreEvent_SmallAddr = CUInt(MoreEventAddr + 2 + MoreEventRecSize * k)
            Next k
            SetProgressBarValue(95)

            If j < 5 Then
                Array.Reverse(MoreEventRecord_Big)
            Else
                If i = 0 Then
                    Array.Reverse(MoreEventRecord_Big)
                Else
                    Array.Reverse(MoreEventRecord_Big, 0, i) '将MoreEventRecord_Big(0).....MoreEventRecord_Big(i-1)逆序,除去越限事件的情况
                    Array.Reverse(MoreEventRecord_Big, i, j - i) '将MoreEventRecord_Big(i).....MoreEventRecord_Big(iNoZeroItemCount-1)逆序,除去越限事件的情况
                End If
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            RaiseEvent ReadMoreOverEvent_Big()
        End Try
    End Function

    ''' <summary>
    ''' Chooses the sample layout the same way as ReadMoreEventlog_Big. startAddr is expected to be
    ''' a record address taken from MoreEvent_SmallAddr.
    ''' </summary>
    Public Function ReadMoreEventlog_Small(ByVal startAddr As UInteger) As Boolean
        If MonitorModName = ContrName_HATC60 Then
            Return ReadMoreEventlog_Small_821(startAddr)
        Else
            Return ReadMoreEventlog_Small_830(startAddr)
        End If
    End Function
    ''' <summary>
    ''' Reads all samples of one event in a single bulk call and decodes each one from InData at
    ''' offset i·RecSize plus the field's enum value. It replaces MoreEventRecord_Small_821 on each
    ''' successful read.
    ''' </summary>
    Public Function ReadMoreEventlog_Small_821(ByVal startAddr As UInteger) As Boolean
        ' Each sample takes RecSize consecutive registers, and the enum values are offsets inside
        ' one sample.
        Const RecSize As Integer = enum_MoreEventRecord_Small_821.总数
        Dim i As Short
        Try

            ' Reads 15 × 60 = 900 registers, skipping the 4-register header.
            If ReadWriteData(ModAddr, 3, startAddr + 4, RecSize * MoreEventChoiceNum, 0, 0, 90) = False Then Return False
            ' The array is rebuilt only after the read succeeds. On an earlier failure the
            ' previous event's samples stay in place.
            ReDim MoreEventRecord_Small_821(MoreEventChoiceNum - 1)
            i = 0
            Do
                ' A register value of &HFFFF is treated as no reading and stored as 0. Any other
                ' value is kept unscaled.
                MoreEventRecord_Small_821(i).VA1 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_821.VA1) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_821.VA1)))
                MoreEventRecord_Small_821(i).VB1 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_821.VB1) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_821.VB1)))
                MoreEventRecord_Small_821(i).VC1 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_821.VC1) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_821.VC1)))

                MoreEventRecord_Small_821(i).VA2 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_821.VA2) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_821.VA2)))
                MoreEventRecord_Small_821(i).VB2 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_821.VB2) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_821.VB2)))
                MoreEventRecord_Small_821(i).VC2 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_821.VC2) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_821.VC2)))

                ' Current is in tenths, so a raw 123 becomes "12.3".
                MoreEventRecord_Small_821(i).IA = VB.Format(IIf(InData(i * RecSize + enum_MoreEventRecord_Small_821.IA) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_821.IA))) / 10, "0.0")
                MoreEventRecord_Small_821(i).IB = VB.Format(IIf(InData(i * RecSize + enum_MoreEventRecord_Small_821.IB) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_821.IB))) / 10, "0.0")
                MoreEventRecord_Small_821(i).IC = VB.Format(IIf(InData(i * RecSize + enum_MoreEventRecord_Small_821.IC) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_821.IC))) / 10, "0.0")

                ' Frequency is in hundredths, so a raw 5000 becomes "50.00". The power factor
                ' below uses the same scale.
                MoreEventRecord_Small_821(i).频率1 = VB.Format(IIf(InData(i * RecSize + enum_MoreEventRecord_Small_821.频率1) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_821.频率1))) / 100, "0.00")
                MoreEventRecord_Small_821(i).频率2 = VB.Format(IIf(InData(i * RecSize + enum_MoreEventRecord_Small_821.频率2) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_821.频率2))) / 100, "0.00")

                MoreEventRecord_Small_821(i).功率因数 = VB.Format(IIf(InData(i * RecSize + enum_MoreEventRecord_Small_821.功率因数) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_821.功率因数))) / 100, "0.00")
                ' Power is a 32-bit value: high × 65536 + low, then divided by 10. High = 1 and
                ' low = 0 gives 65536, shown as "6553.6". Each word that reads &HFFFF counts as 0
                ' on its own.
                MoreEventRecord_Small_821(i).功率 = VB.Format(Cint32((IIf(InData(i * RecSize + enum_MoreEventRecord_Small_821.功率_高位) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_821.功率_高位))) * 65536.0 + IIf(InData(i * RecSize + enum_MoreEventRecord_Small_821.功率_低位) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_821.功率_低位))))) / 10, "0.0")

                ' The low byte selects the S1 status text and the high byte selects the S2 text.
                ' If the whole register is &HFFFF, both are set to 0 instead of text.
                MoreEventRecord_Small_821(i).S1电压情况 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_821.S1S2电压情况) = &HFFFF, 0, GetDisplayStr(Volt_status1_C, Volt_status1_TW, Volt_status1_E, (InData(i * RecSize + enum_MoreEventRecord_Small_821.S1S2电压情况) And &HFF)))
                MoreEventRecord_Small_821(i).S2电压情况 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_821.S1S2电压情况) = &HFFFF, 0, GetDisplayStr(Volt_status2_C, Volt_status2_TW, Volt_status2_E, (InData(i * RecSize + enum_MoreEventRecord_Small_821.S1S2电压情况) And &HFF00) >> 8))

                i = i + 1
            Loop Until i > MoreEventChoiceNum - 1
            ' The bar reaches 100 only on success. The bulk read call passes 90 as its last
            ' argument.
            SetProgressBarValue(100)
            Return True
        Catch ex As Exception
            Return False
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Same as ReadMoreEventlog_Small_821, except each sample is 20 registers and the third-supply
    ''' fields come from offsets 15–19.
    ''' </summary>
    Public Function ReadMoreEventlog_Small_830(ByVal startAddr As UInteger) As Boolean
        Const RecSize As Integer = enum_MoreEventRecord_Small_830.总数
        Dim i As Short
        Try
            ' Reads 20 × 60 = 1200 registers after the header.
            If ReadWriteData(ModAddr, 3, startAddr + 4, RecSize * MoreEventChoiceNum, 0, 0, 90) = False Then Return False
            ReDim MoreEventRecord_Small_830(MoreEventChoiceNum - 1)
            i = 0
            Do
                MoreEventRecord_Small_830(i).VA1 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.VA1) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.VA1)))
                MoreEventRecord_Small_830(i).VB1 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.VB1) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.VB1)))
                MoreEventRecord_Small_830(i).VC1 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.VC1) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.VC1)))

                MoreEventRecord_Small_830(i).VA2 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.VA2) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.VA2)))
                MoreEventRecord_Small_830(i).VB2 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.VB2) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.VB2)))
                MoreEventRecord_Small_830(i).VC2 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.VC2) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.VC2)))
                MoreEventRecord_Small_830(i).VA3 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.VA3) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.VA3)))
                MoreEventRecord_Small_830(i).VB3 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.VB3) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.VB3)))
                MoreEventRecord_Small_830(i).VC3 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.VC3) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.VC3)))

                MoreEventRecord_Small_830(i).IA = VB.Format(IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.IA) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.IA))) / 10, "0.0")
                MoreEventRecord_Small_830(i).IB = VB.Format(IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.IB) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.IB))) / 10, "0.0")
                MoreEventRecord_Small_830(i).IC = VB.Format(IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.IC) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.IC))) / 10, "0.0")

                MoreEventRecord_Small_830(i).频率1 = VB.Format(IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.频率1) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.频率1))) / 100, "0.00")
                MoreEventRecord_Small_830(i).频率2 = VB.Format(IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.频率2) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.频率2))) / 100, "0.00")
                MoreEventRecord_Small_830(i).频率3 = VB.Format(IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.频率3) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.频率3))) / 100, "0.00")

                MoreEventRecord_Small_830(i).功率因数 = VB.Format(IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.功率因数) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.功率因数))) / 100, "0.00")
                MoreEventRecord_Small_830(i).功率 = VB.Format(Cint32((IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.功率_高位) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.功率_高位))) * 65536.0 + IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.功率_低位) = &HFFFF, 0, (InData(i * RecSize + enum_MoreEventRecord_Small_830.功率_低位))))) / 10, "0.0")

                MoreEventRecord_Small_830(i).S1电压情况 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.S1S2电压情况) = &HFFFF, 0, GetDisplayStr(Volt_status1_C, Volt_status1_TW, Volt_status1_E, (InData(i * RecSize + enum_MoreEventRecord_Small_830.S1S2电压情况) And &HFF)))
                MoreEventRecord_Small_830(i).S2电压情况 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.S1S2电压情况) = &HFFFF, 0, GetDisplayStr(Volt_status2_C, Volt_status2_TW, Volt_status2_E, (InData(i * RecSize + enum_MoreEventRecord_Small_830.S1S2电压情况) And &HFF00) >> 8))
                ' The S3 status has its own register, and only its low byte is used.
                MoreEventRecord_Small_830(i).S3电压情况 = IIf(InData(i * RecSize + enum_MoreEventRecord_Small_830.S3电压情况) = &HFFFF, 0, GetDisplayStr(Volt_status3_C, Volt_status3_TW, Volt_status3_E, (InData(i * RecSize + enum_MoreEventRecord_Small_830.S3电压情况) And &HFF)))

                i = i + 1
            Loop Until i > MoreEventChoiceNum - 1
            SetProgressBarValue(100)
            Return True
        Catch ex As Exception
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Writes 0 with command 6 to the count register and then the split register, targeting unit 0.
    ''' Clear_MoreEvent is raised only when both writes succeed. The module's arrays are not emptied
    ''' here.
    ''' </summary>
    Public Function ClearMoreEvent() As Boolean
        If ReadWriteData(0, 6, MoreEventAddr, 0, 0, , 100) = False Then Return False
        If ReadWriteData(0, 6, MoreEventAddr + 1, 0, 0, , 100) = False Then Return False
        RaiseEvent Clear_MoreEvent()
        Return True
    End Function

End Module
