Imports System.IO.Ports
Imports System.IO
Imports System.Xml

Module Common
    Public writePicFunc As Boolean = True


    ''' <summary>
    ''' Refuses a second running copy, fills the module-address list, then loads settings from
    ''' Config.xml into ModName, ModAddr, LanguageSoft, ComPort, OperatePW, _BaudRate, _Parity and
    ''' the logging switches. SaveConfig writes the same elements back, so the element names in both
    ''' routines must match.
    ''' </summary>
    Public Sub SysInit()
        '=====================================================================================================
        ' 程序初始化
        '=====================================================================================================
        ' 以下代码先判断应用程序是否已在运行,如果是则弹出应用程序已打开的提示框
        Dim strThisProcessName As String = Process.GetCurrentProcess.ProcessName
        ' GetProcessesByName also counts this process, so a count above one means another process
        ' with the same name is already running.
        Dim iProcessInstances As Integer = Process.GetProcessesByName(strThisProcessName).Length
        ' Application is already running.
        If iProcessInstances > 1 Then
            MsgBox(Common.Info(info_Text.应用程序已打开))
            ' Closing the main form does not leave this sub, so the rest of the initialisation
            ' below still runs.
            FrmMain.Close()
        End If
        '
        strThisProcessName = Nothing
        iProcessInstances = 0

        Dim TempAddr As Short = 0

        ' Fills the address list with 1 through 254, which is 254 entries. BeginUpdate and
        ' EndUpdate stop the control from redrawing after each Add.
        Dim cmb As ToolStripComboBox = FrmMain.ModAddrToolStripComboBox
        cmb.BeginUpdate()
        TempAddr = 1
        Do
            cmb.Items.Add(TempAddr)
            TempAddr = TempAddr + 1
        Loop While TempAddr <= 254
        cmb.EndUpdate()
        cmb = Nothing

        Dim ConfigFile As String
        ' The copy in the shared application-data folder, which SaveConfig writes, is used first.
        ' The copy beside the executable is only a fallback when the shared one does not exist.
        ConfigFile = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\Config.xml"
        If File.Exists(ConfigFile) = False Then
            ConfigFile = Application.StartupPath & "\Config.xml"
        End If
        Try
            Dim xmlDoc As XmlDocument = New XmlDocument
            ' With XmlResolver set to Nothing, the loader does not fetch external DTDs or entities
            ' that the file refers to.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(ConfigFile)
            Dim Node As XmlNode
            ' Each lookup takes the first element of that name anywhere in the document. A missing
            ' element leaves Node as Nothing, and the next InnerText throws, which sends control
            ' to the Catch defaults. Values already read before that point are kept.
            Node = xmlDoc.SelectSingleNode("//ModName")
            ModName = Node.InnerText
            Node = xmlDoc.SelectSingleNode("//ModAddr")
            ' Val parses only leading numeric text, so non-numeric content gives 0.
            ModAddr = Val(Node.InnerText)
            Node = xmlDoc.SelectSingleNode("//Language")
            LanguageSoft = Val(Node.InnerText)
            Node = xmlDoc.SelectSingleNode("//ComPort")
            ComPort = Node.InnerText
            Node = xmlDoc.SelectSingleNode("//User1")
            ' OperatePW uses only the cells (0,0), (0,1) and (1,0). SaveConfig writes these same
            ' three cells back as User1, User2 and Admin.
            OperatePW(0, 0) = Node.InnerText
            Node = xmlDoc.SelectSingleNode("//User2")
            OperatePW(0, 1) = Node.InnerText
            Node = xmlDoc.SelectSingleNode("//Admin")
            OperatePW(1, 0) = Node.InnerText

            Node = xmlDoc.SelectSingleNode("//BaudRate")
            _BaudRate = Val(Node.InnerText)
            Node = xmlDoc.SelectSingleNode("//Parity")
            _Parity = Val(Node.InnerText)

            ' Log is optional, which is why Nothing is checked here. Only the text true, in any
            ' case and trimmed, sets both flags. Any other value leaves them at their declared
            ' starting values.
            Node = xmlDoc.SelectSingleNode("//Log")
            If Node Is Nothing = False Then
                If Node.InnerText.ToLower.Trim = "true" Then
                    debugFlag = True
                    debugLogFile = True
                End If
            End If

        Catch ex As Exception
            ' Fallback used when the file is absent or unreadable, or when an element is missing.
            ' _Parity and the OperatePW cells are not set here, so they keep whatever they held
            ' before, including anything read before the failure.
            ModName = "HATC60"
            ModAddr = 1
            ComPort = "COM1"
            _BaudRate = 9600
            ' The first two letters of the UI culture name, e.g. zh from zh-CN or zh-TW, select
            ' Simplified Chinese. Every other culture gets English.
            If Mid(Threading.Thread.CurrentThread.CurrentUICulture.CompareInfo.Name, 1, 2) = "zh" Then
                LanguageSoft = Language.简体中文
            Else
                LanguageSoft = Language.英文
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Module-level switches read by debugPrint. They start as True, and SysInit can only set them
    ''' to True, never to False.
    ''' </summary>
    Dim debugFlag As Boolean = True '调试模式
    Dim debugLogFile As Boolean = True '写日志文件
    Dim debugException As Boolean = True '记录异常 始终记录异常
    ''' <summary>
    ''' Always writes to the shared application-data path, which SysInit reads first, so these
    ''' settings take precedence on the next start. ModName is written as the fixed default string,
    ''' not the current value. BaudRate and Parity are taken from the live COM object, not from the
    ''' _BaudRate and _Parity values that SysInit loaded.
    ''' </summary>
    Public Sub SaveConfig()
        Dim ConfigFile As String
        ConfigFile = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\Config.xml"
        debugPrint("关闭窗口时,保存文件在" & ConfigFile)

        ' XmlWriter.Create replaces any existing file. The Using block disposes the writer, and so
        ' closes the file, even if a write throws.
        Using writer As XmlWriter = XmlWriter.Create(ConfigFile)

            writer.WriteStartElement("Config")
            writer.WriteElementString("ModName", "HATC60")
            writer.WriteElementString("ModAddr", ModAddr)
            writer.WriteElementString("Language", LanguageSoft)
            writer.WriteElementString("ComPort", ComPort)
            writer.WriteElementString("User1", OperatePW(0, 0))
            writer.WriteElementString("User2", OperatePW(0, 1))
            writer.WriteElementString("Admin", OperatePW(1, 0))

            writer.WriteElementString("BaudRate", COM.BaudRate)
            writer.WriteElementString("Parity", COM.Parity)

            ' Log is stored as True only when both switches are on. SysInit then reads True back
            ' as turning both on.
            If debugFlag And debugLogFile Then
                writer.WriteElementString("Log", "True")
            Else
                writer.WriteElementString("Log", "False")
            End If

            writer.WriteEndElement()
            writer.Flush()
        End Using
    End Sub
    ''' <summary>
    ''' Returns False without writing anything unless the name has at least five characters and ends
    ''' in .hgm in any case. For example, a.hgm and x.HGM pass, but x.hg does not.
    ''' </summary>
    Public Function SaveFile(ByVal FileName As String) As Boolean
        SaveFile = False
        If Len(FileName) < 5 Then
            Exit Function
        End If
        ' Mid from Len-3 for four characters takes the last four characters of the name.
        If LCase(Mid(FileName, Len(FileName) - 3, 4)) <> ".hgm" Then
            Exit Function
        End If

        '转到处理数据

        ReadValueFlag = False
        ' Runs before any XML is written, so the IndataConfig values saved below are whatever this
        ' call leaves in place.
        Main_Work.UI_Set_fr_From()


        Dim xmlSaveSetting As New XmlWriterSettings
        xmlSaveSetting.Indent = True

        ' The root Controller holds three children: Info with the software version and ConName,
        ' Config with seven sections of indexed values, and ConfigNames with two descriptions.
        ' LoadConfigs reads back ConName, the seven sections and both descriptions.
        Using writer As XmlWriter = XmlWriter.Create(FileName, xmlSaveSetting)
            writer.WriteStartElement("Controller")
            writer.WriteStartElement("Info")
            writer.WriteElementString("Version", Application.ProductVersion)

            writer.WriteElementString("ConName", Define.ModName)

            writer.WriteEndElement()

            writer.WriteStartElement("Config")
            ' Each section pairs an IndataConfig offset with a highest index, and LoadConfigs must
            ' use the same name, offset and index, or values land in the wrong slots. For example,
            ' Config_ACVolt with 27 writes 28 entries, N0000 to N0027.
            WriteConfig(writer, Enums.BigConfig.Config_ACVolt.ToString, PY_ACVolt, 27)
            WriteConfig(writer, Enums.BigConfig.Config_ATS.ToString, PY_ATS, 10)
            WriteConfig(writer, Enums.BigConfig.Config_Gens.ToString, PY_Gens, 19)
            WriteConfig(writer, Enums.BigConfig.Config_Timer.ToString, PY_Timer, 22)
            WriteConfig(writer, Enums.BigConfig.Config_Input.ToString, PY_Input, 3)
            WriteConfig(writer, Enums.BigConfig.Config_Output.ToString, PY_Output, 7)
            WriteConfig(writer, Enums.BigConfig.Config_Module.ToString, PY_Module, 8)

            writer.WriteEndElement()

            writer.WriteStartElement("ConfigNames")
            writer.WriteElementString("Description1", Config_string.控制器描述1)
            writer.WriteElementString("Description2", Config_string.控制器描述2)
            writer.WriteEndElement()

            writer.WriteEndElement()
            writer.Flush()
            ' SaveFile becomes True only after the whole document has been written and flushed. An
            ' exception from any write propagates to the caller, because there is no Try here.
            SaveFile = True
        End Using
    End Function
    ''' <summary>
    ''' Writes Count+1 child elements, one for each IndataConfig slot from PY to PY+Count. Each is
    ''' named N plus a four-digit index, e.g. N0000, N0001, and holds the value in a Value
    ''' attribute.
    ''' </summary>
    Private Sub WriteConfig(ByVal writer As XmlWriter, ByVal strName As String, ByVal PY As Short, ByVal Count As Integer)
        Dim i As Integer
        writer.WriteStartElement(strName)
        For i = 0 To Count
            writer.WriteStartElement("N" & Format(i, "0000"))
            writer.WriteAttributeString("Value", IndataConfig(PY + i))
            writer.WriteEndElement()

        Next
        writer.WriteEndElement()
    End Sub
    ''' <summary>
    ''' Loads a file written by SaveFile back into IndataConfig and the two descriptions. ConName
    ''' must equal ContrName_HATC60 or the current ModName; otherwise a message is shown and False
    ''' is returned with nothing loaded. Any exception shows an error and returns False, but
    ''' sections already read stay in IndataConfig.
    ''' </summary>
    Public Function LoadConfigs(ByVal FileName As String) As Boolean
        Dim xmlDoc As XmlDocument = New XmlDocument
        LoadConfigs = True
        Try
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(FileName)
            Dim Node As XmlNode
            Node = xmlDoc.SelectSingleNode("//ConName")
            Dim SoftName As String
            Dim ControlName As Boolean
            SoftName = Trim(Node.InnerText)
            ControlName = False
            If SoftName = ContrName_HATC60 Then ControlName = True

            If ControlName = False And SoftName <> ModName Then
                MsgBox(Info(info_Text.文件类型错误), MsgBoxStyle.Exclamation, Info(info_Text.提示))
                LoadConfigs = False
                Exit Function
            End If
            ' Once a file is accepted, its ConName becomes the current ModName.
            If SoftName <> ModName Then ModName = SoftName
            RConfig(xmlDoc, Enums.BigConfig.Config_ACVolt.ToString, PY_ACVolt, 27)
            RConfig(xmlDoc, Enums.BigConfig.Config_ATS.ToString, PY_ATS, 10)
            RConfig(xmlDoc, Enums.BigConfig.Config_Gens.ToString, PY_Gens, 19)

            RConfig(xmlDoc, Enums.BigConfig.Config_Timer.ToString, PY_Timer, 22)
            RConfig(xmlDoc, Enums.BigConfig.Config_Input.ToString, PY_Input, 3)
            RConfig(xmlDoc, Enums.BigConfig.Config_Output.ToString, PY_Output, 7)

            RConfig(xmlDoc, Enums.BigConfig.Config_Module.ToString, PY_Module, 8)

            Node = xmlDoc.SelectSingleNode("//Description1")
            Config_string.控制器描述1 = Node.InnerText.Trim
            Node = xmlDoc.SelectSingleNode("//Description2")
            Config_string.控制器描述2 = Node.InnerText.Trim
            ' Exit Function inside the Try still runs the Finally block.
            Exit Function

        Catch ex As Exception
            MsgBox(Info(info_Text.打开文件时出错), MsgBoxStyle.Exclamation, Info(info_Text.提示))
            LoadConfigs = False
        Finally
            xmlDoc = Nothing

        End Try
    End Function
    ''' <summary>
    ''' Matches children by position, not by their N-number names. The first child goes to PY, the
    ''' next to PY+1, and so on, stopping after Count+1 children. A section with fewer children
    ''' leaves the remaining slots unchanged. A missing section or Value attribute throws and ends
    ''' LoadConfigs through its Catch.
    ''' </summary>
    Private Sub RConfig(ByVal xmlDoc As XmlDocument, ByVal strName As String, ByVal PY As Short, ByVal Count As Integer)
        Dim Node As XmlNode
        Dim ConfigNode As XmlNode
        Dim i As Integer
        Node = xmlDoc.SelectSingleNode("//" & strName)
        i = 0
        For Each ConfigNode In Node.ChildNodes
            ' Val turns non-numeric attribute text into 0 instead of failing.
            IndataConfig(PY + i) = Val(ConfigNode.Attributes("Value").Value)
            i = i + 1
            If i > Count Then
                Exit Sub
            End If
        Next
    End Sub

#Region "I/O 通信数据函数"
    ''' <summary>
    ''' Picks the message from the table for the current LanguageSoft. Any value other than the two
    ''' Chinese settings, including one that is not recognised, falls back to the English table.
    ''' </summary>
    Public Function Info(ByVal inftxt As Parameter.info_Text) As String
        '=====================================================================================================
        ' 获取对话框内容：

        Info = ""
        Select Case LanguageSoft
            Case Language.简体中文
                Info = info_Text_C(inftxt)

            Case Language.繁体中文
                Info = info_Text_TW(inftxt)

            Case Else
                Info = info_Text_E(inftxt)
        End Select
    End Function
    ''' <summary>
    ''' Makes sure the serial port COM is open on ComPort and records the outcome in Com_Err. Any
    ''' runtime error jumps to openfault, which closes the port, shows the error text, sets Com_Err
    ''' and returns False.
    ''' </summary>
    Public Function OpenCom() As Boolean
        '=====================================================================================================
        ' 打开串口
        '=====================================================================================================

        On Error GoTo openfault
        ' The port name USB means the serial port is not used. Any open serial port is closed, and
        ' the call succeeds without opening anything.
        If ComPort = "USB" Then
            If COM.IsOpen Then COM.Close()
            Com_Err = False

            OpenCom = True
            Exit Function
        End If


        If COM.IsOpen Then

            ' The port is already open on the wanted name, so there is nothing to do.
            If COM.PortName = ComPort Then
                Com_Err = False
                OpenCom = True
                Exit Function
            Else
                COM.Close()
            End If
        Else
            ' If the last attempt on this same port failed, Com_Err is still set, and the call
            ' fails at once without trying again. A different ComPort, or Com_Err being cleared
            ' elsewhere, allows a new attempt.
            If Com_Err And COM.PortName = ComPort Then
                OpenCom = False
                Exit Function
            End If
        End If
        ' SerialPort only allows PortName to change while the port is closed, which the branches
        ' above ensure.
        COM.PortName = ComPort
        COM.Open()
        Com_Err = False
        OpenCom = True
        Exit Function

openfault:
        COM.Close()
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
        Com_Err = True
        OpenCom = False
    End Function
    ''' <summary>
    ''' Sends one 8-byte request for each chunk and reads its reply, over USB_HID when USB_Com is
    ''' set and over COM otherwise. Received 16-bit values are stored in InData at the chunk's
    ''' offset. Com_Hold is True during the exchange, and ComData_Err ends up as the opposite of the
    ''' return value. A non-zero ByteNum overrides the expected reply length. BarValueStart and
    ''' BarValueEnd scale the progress bar.
    ''' </summary>
    Public Function ReadWriteData(ByVal Addr As Byte, ByVal FunNum As Byte, ByVal StartAddr As UShort, ByVal DataLeng As UShort, Optional ByVal ByteNum As UShort = 0, Optional ByVal BarValueStart As Integer = -1, Optional ByVal BarValueEnd As Integer = 100) As Boolean
        Dim TmpLong As Long

        debugPrint("#############")


        debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ReadWriteData功能码" & FunNum & "起始地址" & vbTab & StartAddr & "长度" & DataLeng)

        Dim Data() As Byte
        Dim DeviceData As UShort
        Dim Sum As UShort
        Dim DataStartIndex As UShort
        Dim i As UShort
        Dim Sure As UShort

        Dim ReTryNum As Short

        Dim DataCount As Byte
        Dim BarValue As Integer
        Dim TotalDL As UShort

        Sum = 0
        DataStartIndex = 0
        DataCount = 3
        TotalDL = DataLeng
        On Error GoTo ErrHandle


        Com_Hold = True
        ' TestConnect allows a single attempt per request; otherwise each request gets three.
        If TestConnect = True Then
            ReTryNum = 1
        Else
            ReTryNum = 3
        End If

        Do
            ' Over USB, the address byte is replaced by YzCode, which counts 1 to 255 and then
            ' wraps to 1, and a chunk holds at most 93 values. Over the serial port, the caller's
            ' Addr is kept and a chunk holds up to 120 values.
            If USB_Com Then
                DeviceData = 93
                If YzCode = 255 Then YzCode = 0
                YzCode += 1
                Addr = YzCode
            Else
                DeviceData = 120
            End If
            ' Only function codes 3 and 4 are split. For example, DataLeng 250 over serial gives
            ' chunks of 120, 120 and 10, starting at StartAddr, StartAddr+120 and StartAddr+240.
            If DataLeng > DeviceData And (FunNum = 3 Or FunNum = 4) Then
                Sure = DeviceData
            Else
                Sure = DataLeng
            End If
            ' During an event-log read, the total length is ignored. BarValue starts at 0 in each
            ' call, grows by 7 per chunk until it reaches 90 or more, and is then held at 96.
            If ComCmd.ReadEventLog Then
                If BarValue < 90 Then
                    BarValue += 7
                Else
                    BarValue = 96
                End If
                Main_Work.SetProgressBarValue(BarValue)
            Else


                If BarValueStart >= 0 And BarValueEnd <= 100 Then
                    ' Example: start 0, end 100, TotalDL 250 and Sum 120 give 48 before the second
                    ' chunk. The default negative start skips progress updates.
                    BarValue = (BarValueEnd - BarValueStart) * Sum / TotalDL + BarValueStart
                    Main_Work.SetProgressBarValue(BarValue)
                End If
            End If
            Do
                If ReTryNum < 3 Then debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ReadWriteData的ReTryNum值是" & ReTryNum)
                ' Each attempt waits 100 ms before sending.
                Threading.Thread.Sleep(100)

                ReadWriteData = False
                ' A port failure already recorded by OpenCom ends the call at once with False.
                If Com_Err Then
                    GoTo ErrHandle
                End If

                ' Function 6 always uses the computed reply size, so any ByteNum passed with it is
                ' ignored.
                If FunNum = 6 Then ByteNum = 0
                If ByteNum = 0 Then

                    ' Coil-style reply length is five framing bytes plus one byte per eight
                    ' values. For example, Sure 20 gives 20\8=2, plus 1 for the remainder, plus 5,
                    ' which is 8 bytes with DataStartIndex 3. Up to 8 values gives 6 bytes, and 9
                    ' to 16 values give 7.
                    If FunNum = 1 Then ' 0x01
                        If Sure <= 8 Then
                            ByteNum = 6  ' 5+1
                        ElseIf Sure > 8 And Sure <= 16 Then
                            ByteNum = 7  ' 5+2
                        Else
                            ByteNum = Sure \ 8 + IIf(Sure Mod 8 <> 0, 1, 0) + 5
                        End If
                        ' 接收是有效数据长度
                        DataStartIndex = ByteNum - 5
                        DataCount = 3
                    ElseIf FunNum = 3 Or FunNum = 4 Then ' 0x03, 0x04
                        ' Two bytes per register plus five; e.g. Sure 10 gives 25 bytes.
                        ' DataStartIndex 20 is the payload length, and DataCount 3 is where the
                        ' payload starts, after the address, function and byte-count bytes.
                        ByteNum = Sure * 2 + 5
                        DataStartIndex = ByteNum - 5
                        DataCount = 3
                    ElseIf FunNum = 5 Then ' 0x05
                        ' Functions 5 and 6 expect an 8-byte reply. DataStartIndex 2 and DataCount
                        ' 4 take one 16-bit value from reply bytes 4 and 5.
                        ByteNum = 8
                        DataStartIndex = ByteNum - 6
                        DataCount = 4
                    ElseIf FunNum = 6 Then ' 0x06
                        ByteNum = 8
                        DataStartIndex = ByteNum - 6
                        DataCount = 4
                    End If
                Else
                    ' When the caller gives ByteNum, the payload for function &HC starts at byte 2
                    ' and is ByteNum minus four bytes long. For other functions it starts at byte
                    ' 3 and is ByteNum minus five bytes long.
                    If FunNum = &HC Then ' 0x0C
                        DataStartIndex = ByteNum - 4
                        DataCount = 2
                    Else
                        DataStartIndex = ByteNum - 5
                        DataCount = 3
                    End If
                End If
                ' The request layout is: address, function, register address (big-endian, advanced
                ' by Sum for later chunks), count Sure (big-endian), then the CRC.
                ReDim Data(7) ' 发送8字节
                Data(0) = Addr
                Data(1) = FunNum
                Data(2) = (StartAddr + Sum) >> 8
                Data(3) = (StartAddr + Sum) And &HFF
                Data(4) = Sure >> 8
                Data(5) = Sure And &HFF
                ' Both CRC halves start at &HFF, and the CRC is sent low byte first.
                CRCH = &HFF
                CRCL = &HFF
                Calc_CRC(Data(0))
                Calc_CRC(Data(1))
                Calc_CRC(Data(2))
                Calc_CRC(Data(3))
                Calc_CRC(Data(4))
                Calc_CRC(Data(5))
                Data(6) = CRCL
                Data(7) = CRCH

                debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ReadWriteData" & IIf(Define.USB_Com, "USB", "COM") & "发送数据" & vbTab & ByteArray2HexString(Data))

                If Define.USB_Com Then
                    If USB_HID.WriteReport(Data) = 0 Then
                        debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ReadWriteDataUSB发送数据失败")
                        GoTo ErrHandle
                    End If

                Else
                    COM.WriteTimeout = 1000
                    COM.ReadTimeout = 2000
                    ' Both buffers are cleared so that stale bytes from an earlier exchange cannot
                    ' be counted as this reply.
                    COM.DiscardOutBuffer()
                    COM.DiscardInBuffer()
                    COM.Write(Data, 0, 8)
                End If
                ' ByteNum is still zero only when the function code is not 1, 3, 4, 5 or 6 and no
                ' ByteNum was given. In that case the frame is sent and False is returned without
                ' reading a reply.
                If ByteNum = 0 Then
                    ReadWriteData = False
                    Exit Function
                End If
                ' The reply buffer is sized to exactly the expected length.
                ReDim Data(ByteNum - 1) '重新开辟内存，可能更改
                TmpLong = Now.Ticks
                ' 串口接收和USB接收不同

                If Define.USB_Com Then
                    ' Over USB, reading starts only after 110 ms (1,100,000 ticks of 100 ns).
                    ' After 1 s with no report, control goes to ReadOK, and the buffer as it
                    ' stands is CRC-checked as if a reply had arrived.
                    Do
                        If Now.Ticks - TmpLong > 1100000 Then
                            If USB_HID.ReadReport(Data) = True Then Exit Do

                        End If
                        If Now.Ticks - TmpLong > 10000000 Then
                            debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "数据失败Usb超时接收")
                            GoTo ReadOK
                        End If

                    Loop
                Else
                    ' Over serial, the loop polls until exactly ByteNum bytes are waiting or 2 s
                    ' pass. More or fewer bytes than expected count as no reply and cost one
                    ' attempt, and the same frame is then sent again.
                    Do While True

                        If Now.Ticks - TmpLong > 20000000 Then Exit Do
                        If COM.BytesToRead = ByteNum Then Exit Do
                    Loop
                    If COM.BytesToRead = ByteNum Then
                        COM.Read(Data, 0, ByteNum)
                    Else
                        ReTryNum = ReTryNum - 1
                        debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "数据失败Com口没有回数据")
                        If ReTryNum <= 0 Then GoTo ErrHandle

                        ' NextTime skips the CRC check and goes back to resend.
                        GoTo NextTime
                    End If
                End If
ReadOK:
                debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ReadWriteData收到数据" &
                    vbTab & ByteArray2HexString(Data))
                If ReTryNum < 3 Then
                    debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ReadWriteData的ReTryNum值是" & ReTryNum)
                End If

                CRCH = &HFF
                CRCL = &HFF
                ' The CRC is recomputed over every byte except the last two, which must match it,
                ' low byte first.
                For i = 0 To ByteNum - 3 '检查校验码
                    Calc_CRC(Data(i))
                Next
                If DataStartIndex > 1 Then
                    ' ReDim Preserve grows InData to cover this chunk and keeps earlier chunks.
                    ' For example, a second chunk of 120 values with Sum 120 needs indices up to
                    ' 239.
                    ReDim Preserve InData(DataStartIndex / 2 - 1 + Sum)
                    If Data(ByteNum - 2) = CRCL And Data(ByteNum - 1) = CRCH Then
                        For i = 0 To DataStartIndex - 1 Step 2
                            ' Each pair of reply bytes from offset DataCount is joined big-endian
                            ' into one value, stored at Sum plus the pair number.
                            InData(i / 2 + Sum) = Data(i + DataCount)
                            InData(i / 2 + Sum) = (InData(i / 2 + Sum) << 8) + Data(i + DataCount + 1)
                        Next
                        ReadWriteData = True
                    End If
                Else
                    ' A one-byte payload, from a coil read of up to 8 values, is stored unchanged
                    ' in InData(0).
                    If DataStartIndex = 1 Then
                        ReDim Preserve InData(0)
                        If Data(ByteNum - 2) = CRCL And Data(ByteNum - 1) = CRCH Then
                            InData(0) = Data(DataCount)
                            ReadWriteData = True
                        End If
                    End If
                End If
                If ReadWriteData Then
                    debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "校验成功")
                Else
                    debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "校验失败#######################################################################################################################")
                End If
                ' A good CRC ends the attempts for this chunk; a bad one uses up one attempt.
                If ReadWriteData = True Then Exit Do
                ReTryNum = ReTryNum - 1
                If ReTryNum <= 0 Then GoTo ErrHandle

NextTime:
            Loop
            ' Functions 1, 5 and 6 never split, and every function stops once the remaining length
            ' fits in one chunk.
            If DataLeng <= DeviceData Or FunNum = 1 Or FunNum = 5 Or FunNum = 6 Then Exit Do
            Sum = Sum + DeviceData
            DataLeng = DataLeng - DeviceData
            ' Clearing ByteNum makes the next chunk recompute its reply length from its own Sure.
            ByteNum = 0 ' 如果是多次接受，只有框架发送地址改变，其他不变
        Loop

' Reached after the last chunk, or directly on a runtime error, a send failure or used-up
' attempts.
ErrHandle:
        If ReadWriteData = False Then
            ComData_Err = True
        Else
            ComData_Err = False
        End If

        Com_Hold = False

    End Function
    ''' <summary>
    ''' Folds one byte into the running CRC held in CRCH:CRCL. The byte is XORed into the low half;
    ''' then, eight times, the 16-bit value is shifted right and XORed with &amp;HA001 whenever the
    ''' bit shifted out was 1. This is the Modbus RTU CRC-16, and callers must set both halves to
    ''' &amp;HFF first.
    ''' </summary>
    Sub Calc_CRC(ByVal Va As Byte) '计算CRC校验码
        Dim i As Integer
        CRCL = CRCL Xor Va
        For i = 0 To 7 '循环八次
            If CRCL And &H1 Then
                ShiftR(CRCH, CRCL)
                CRCH = CRCH Xor &HA0
                CRCL = CRCL Xor &H1
            Else
                ShiftR(CRCH, CRCL)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Shifts the 16-bit value VH:VL right by one bit, carrying the low bit of VH into the top bit
    ''' of VL.
    ''' </summary>
    Sub ShiftR(ByRef VH As Byte, ByRef VL As Byte)
        VL = VL \ 2
        If VH And 1 Then VL = VL Or &H80
        VH = VH \ 2
    End Sub

    ''' <summary>
    ''' Each Elapsed event sets Tmr_Rxd_Flag and disables the timer, so every enable produces at
    ''' most one flag setting.
    ''' </summary>
    Public WithEvents Tmr_Rxd As New System.Timers.Timer
    Public Sub Tmr_Rxd_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Tmr_Rxd.Elapsed

        Tmr_Rxd_Flag = True
        Tmr_Rxd.Enabled = False
    End Sub
    ''' <summary>
    ''' Reinterprets the 32 bits as signed; e.g. 4294967295 gives -1, and 2147483648 gives
    ''' -2147483648.
    ''' </summary>
    Public Function Cint32(ByVal Data As UInteger) As Integer
        If Data >= 2147483648.0 Then
            Cint32 = CInt(Data - 4294967296.0)
        Else
            Cint32 = CInt(Data)
        End If
    End Function
    ''' <summary>
    ''' Two's-complement view of 16 bits; e.g. &amp;HFFFF gives -1, and &amp;H8000 gives -32768.
    ''' </summary>
    Public Function Cint16(ByVal Data As UShort) As Short
        If Data >= &H8000 Then
            Cint16 = CShort(Data - &H10000I)
        Else
            Cint16 = CShort(Data)
        End If
    End Function
    ''' <summary>
    ''' The reverse of Cint16: -1 gives 65535, and -2 gives 65534.
    ''' </summary>
    Public Function Cuint16(ByVal Data As Short) As UShort
        If Data < 0 Then
            Cuint16 = CUShort(&H10000 + Data)
        Else
            Cuint16 = CUShort(Data)
        End If
    End Function
#End Region

#Region "各种工具函数"
    ''' <summary>
    ''' The top bit selects the scale. Below &amp;H8000 the value is in hundredths, e.g. 1234 gives
    ''' 12.34. With the top bit set, the lower 15 bits are in tenths, e.g. &amp;H8000+123 gives
    ''' 12.3.
    ''' </summary>
    Public Function Calc_Current(ByVal Data As UInt16) As String
        If Data < &H8000 Then
            Calc_Current = Format(Data / 100, "0.00")
        Else
            Calc_Current = Format((Data And &H7FFF) / 10, "0.0")
        End If
    End Function
    ''' <summary>
    ''' Only the low four bits of D count, so D 18 tests bit 2. For example, Data 5 with D 2 gives
    ''' True.
    ''' </summary>
    Public Function BitState(ByVal Data As UInt16, ByVal D As UInt16) As Boolean
        Return IIf(((Data >> (D Mod 16)) And 1) = 1, True, False)
    End Function
    ''' <summary>
    ''' A set bit N1 in BitData(N) shows the lit LED. A clear bit shows the grey image when IsShow
    ''' is True, and hides the picture otherwise. The grey branch does not set Visible, so a picture
    ''' hidden earlier stays hidden.
    ''' </summary>
    Public Sub SetLed(ByVal N As UInt16, ByVal N1 As UInt16, ByRef Pic As PictureBox, Optional ByVal IsShow As Boolean = False)
        If BitState(BitData(N), N1) Then
            Pic.Visible = True
            Pic.Image = My.Resources.LED亮
        ElseIf IsShow Then
            Pic.Image = My.Resources.Gray_ULight
        Else
            Pic.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Same display rule as the other overload, driven by Flag directly. Every call is also logged
    ''' through debugPrint.
    ''' </summary>
    Public Sub SetLed(ByVal Flag As Boolean, ByRef Pic As PictureBox, Optional ByVal IsShow As Boolean = False)
        debugPrint("@@@@@@@@@@@SetLed :" & Flag)
        If Flag Then
            Pic.Visible = True
            Pic.Image = My.Resources.LED亮
        ElseIf IsShow Then
            Pic.Image = My.Resources.Gray_ULight
        Else
            Pic.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' Shows the closed or open switch image according to the bit, and never changes Visible.
    ''' </summary>
    Public Sub SetInput(ByVal N As UInt16, ByVal N1 As UInt16, ByRef Pic As PictureBox)
        If BitState(BitData(N), N1) Then
            Pic.Image = My.Resources.开关_合
        Else
            Pic.Image = My.Resources.开关_断
        End If


    End Sub
    Public Sub SetLedOutPut(ByVal OptionValue As UInt16, ByVal OutPutType As UInt16, ByVal N As UInt16, ByVal N1 As UInt16, ByRef Pic As PictureBox, Optional ByVal IsShow As Boolean = False)
        ' For OutPutType 1 with OptionValue 16, 28 or 29, the bit's meaning is inverted, so a
        ' clear bit lights the LED. Every other combination follows the SetLed rule.
        If OutPutType = 1 And (OptionValue = 16 Or OptionValue = 28 Or OptionValue = 29) Then ' 这里互斥
            If Not BitState(BitData(N), N1) Then
                Pic.Visible = True
                Pic.Image = My.Resources.LED亮
            ElseIf IsShow Then
                Pic.Image = My.Resources.Gray_ULight
            Else
                Pic.Visible = False
            End If
        Else
            If BitState(BitData(N), N1) Then
                Pic.Visible = True
                Pic.Image = My.Resources.LED亮
            ElseIf IsShow Then
                Pic.Image = My.Resources.Gray_ULight
            Else
                Pic.Visible = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' Takes a value in hundredths and shows fewer decimals as it grows: 999 gives 9.99, 1234 gives
    ''' 12.3, and 12345 gives 123 through integer division.
    ''' </summary>
    Public Function Calc_Point(ByVal Data As UInt16) As String
        If Data <= 999 Then
            Calc_Point = Format(Data / 100, "0.00")
        ElseIf Data <= 9999 Then
            Calc_Point = Format(Data / 100, "0.0")
        ElseIf Data <= 99999 Then
            Calc_Point = CStr(Data \ 100)
        Else
            Calc_Point = "--"
        End If
    End Function


    ''' <summary>
    ''' Only ever widens: it starts from the current DropDownWidth and takes the widest trimmed item
    ''' text in the combo's font. It adds the scroll-bar width when there are more items than
    ''' MaxDropDownItems. A non-String item throws on the For Each cast, and the Catch keeps the
    ''' widest width found so far.
    ''' </summary>
    Public Sub SetCombobox_DroplistWidth(ByVal Com As ComboBox)
        Dim iWidth As Short
        Dim MaxDL As Short
        Dim vernier As Integer
        iWidth = 0
        MaxDL = 0
        With Com
            MaxDL = .DropDownWidth
            iWidth = 0
            Dim textFont As System.Drawing.Font = .Font
            ' The Graphics object is disposed after the Try, because the Catch lets control reach
            ' that point.
            Dim g As System.Drawing.Graphics = .CreateGraphics()

            vernier = IIf(.Items.Count > .MaxDropDownItems, SystemInformation.VerticalScrollBarWidth, 0)

            Try
                For Each s As String In Com.Items
                    If s Is Nothing Then Continue For
                    iWidth = CShort(g.MeasureString(s.ToString().Trim, textFont).Width + vernier)
                    If MaxDL < iWidth Then
                        MaxDL = iWidth
                    End If
                Next
                .DropDownWidth = MaxDL
            Catch ex As Exception
                .DropDownWidth = MaxDL
            End Try
            g.Dispose()

        End With

    End Sub
    ''' <summary>
    ''' Splits minutes into days, hours and minutes and leaves out the zero parts. For example, 1500
    ''' gives 1d 1h with a trailing space, 0 gives 0min, and a negative value gives an empty string.
    ''' </summary>
    Public Function DisplayTime_min(ByVal mins As Integer) As String

        Dim minutes As Integer
        Dim Hours As Integer
        Dim Days As Integer

        If mins = 0 Then
            Return "0min"
        End If
        minutes = mins Mod 60
        Hours = (mins \ 60) Mod 24
        Days = mins \ (60 * 24)
        DisplayTime_min = ""
        ' 天
        If Days > 0 Then
            DisplayTime_min = CStr(Days) & "d "
        End If

        ' 时
        If Hours > 0 Then
            DisplayTime_min = DisplayTime_min & CStr(Hours) & "h "
        End If

        ' 分钟
        If minutes > 0 Then
            DisplayTime_min = DisplayTime_min & CStr(minutes) & "min "
        End If

    End Function
    ''' <summary>
    ''' Same layout in seconds: 3725 gives 1h 2min 5s, 86400 gives 1d, and 0 gives 0s, each non-zero
    ''' result ending in a space.
    ''' </summary>
    Public Function DisplayTime_sec(ByVal secs As Integer) As String

        Dim seconds As Integer
        Dim minutes As Integer
        Dim Hours As Integer
        Dim Days As Integer

        If secs = 0 Then
            Return "0s"
        End If

        seconds = secs Mod 60
        minutes = (secs \ 60) Mod 60
        Hours = (secs \ 3600) Mod 24
        Days = secs \ 86400
        DisplayTime_sec = ""
        ' 天
        If Days > 0 Then
            DisplayTime_sec = CStr(Days) & "d "
        End If

        ' 时
        If Hours > 0 Then
            DisplayTime_sec = DisplayTime_sec & CStr(Hours) & "h "
        End If

        ' 分钟
        If minutes > 0 Then
            DisplayTime_sec = DisplayTime_sec & CStr(minutes) & "min "
        End If
        ' 秒钟
        If seconds > 0 Then DisplayTime_sec = DisplayTime_sec & CStr(seconds) & "s "

    End Function

    ''' <summary>
    ''' Index is checked only against the Simplified Chinese array, so the other two arrays must be
    ''' at least as long. Every &amp; is doubled so WinForms text shows it literally instead of
    ''' treating it as a mnemonic marker.
    ''' </summary>
    Public Function GetDisplayStr(ByVal Str_C() As String, ByVal Str_TW() As String, ByVal Str_E() As String, ByVal Index As Integer) As Object
        Dim StrTemp As String = ""
        If Index > Str_C.Length - 1 Then
            Return "******"
        End If

        If LanguageSoft = Language.简体中文 Then
            StrTemp = Str_C(Index)

        ElseIf LanguageSoft = Language.繁体中文 Then
            StrTemp = Str_TW(Index)
        Else
            StrTemp = Str_E(Index)
        End If
        StrTemp = StrTemp.Replace("&", "&&")
        Return StrTemp
    End Function

    ''' <summary>
    ''' Each byte becomes two uppercase hex digits with a space before it; e.g. {1, &amp;HAB} gives
    ''' " 01 AB". An empty array gives an empty string.
    ''' </summary>
    Public Function ByteArray2HexString(ByVal data() As Byte) As String
        Dim strDataS As String = ""
        Dim strData As String = ""
        Dim Item As Byte
        If data IsNot Nothing And 0 < data.Length Then
            For Each Item In data
                strData = Hex(Item)
                If strData.Length = 1 Then
                    strData = "0" + strData
                End If
                strDataS = strDataS + " " + strData
            Next
        End If
        Return strDataS
    End Function

#End Region

#Region "显示屏幕专有"

    ''' <summary>
    ''' Sends picture commands in packets and checks the CRC of each reply. Function 9 sends a
    ''' 10-byte frame with a 4-byte StartAddr and a 2-byte length. Function 10 sends up to one
    ''' packet of bytes parsed from ByteStr, two hex digits per byte, at StartAddr plus the bytes
    ''' already sent. Com_Hold and ComData_Err are handled as in ReadWriteData.
    ''' </summary>
    Public Function ReadWritePic(ByVal Addr As Byte, ByVal FunNum As Byte, ByVal StartAddr As ULong, ByVal ByteLen As Integer, Optional ByVal ByteStr As String = "0", Optional ByVal BarValueStart As Integer = -1, Optional ByVal BarValueEnd As Integer = 100) As Boolean
        Dim Data() As Byte
        Dim LastDL As UShort
        Dim i As UShort
        Dim DataStartIndex As UShort
        Dim Sum As UShort
        Dim LenS As Integer
        Dim ReTryNum As Byte
        Dim ByteNum As Byte
        Dim TmpLong As Long
        Dim BarValue As UShort
        Dim DeviceData As UShort

        Dim TotalDL As UShort
        Dim TotalPcent As Integer

        debugPrint("#######开机界面操作")

        debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ReadWritePic功能码" & FunNum & "起始地址" & vbTab & StartAddr & "长度" & ByteLen & "内容" & ByteStr)

        ReDim Data(0)
        LastDL = 0
        ReTryNum = 3

        ByteNum = 3

        DataStartIndex = 0

        DeviceData = &H34   ' 每包数据,52字节

        Sum = 0

        LenS = ByteLen
        TotalPcent = 0
        TotalDL = ByteLen


        Com_Hold = True
        On Error GoTo ErrHandle

        Do

            DeviceData = 240 ' 默认为续传
            If USB_Com Then
                DeviceData = 52
                ' Over USB, packets are limited to 52 bytes, and both the address byte and YzCode
                ' are set to zero.
                Addr = 0
                YzCode = 0
            End If

            ' For example, ByteLen 500 over serial gives packets of 240, 240 and 20.
            If ByteLen > DeviceData Then
                LastDL = DeviceData
            Else
                LastDL = ByteLen
            End If
            If BarValueStart >= 0 And BarValueEnd <= 100 Then
                BarValue = (BarValueEnd - BarValueStart) * Sum / TotalDL + BarValueStart
                Main_Work.SetProgressBarValue(BarValue)
            End If

            Do

                ComCmd.WritePicture = False
                ' Each packet starts as failed, so a later packet that fails is not reported as
                ' written because an earlier one was.
                ReadWritePic = False
                If Com_Err Then
                    GoTo ErrHandle
                End If

                ' Layout: address, function, StartAddr in four big-endian bytes, LastDL in two
                ' bytes, then the CRC low byte first. StartAddr is not advanced by Sum for this
                ' function.
                If FunNum = &H9 Then ' ----------> 写图片准备

                    ReDim Data(9)
                    Data(0) = Addr
                    Data(1) = FunNum
                    Data(2) = StartAddr >> 24
                    Data(3) = (StartAddr >> 16) And &HFF
                    Data(4) = (StartAddr >> 8) And &HFF
                    Data(5) = StartAddr And &HFF
                    Data(6) = LastDL >> 8
                    Data(7) = LastDL And &HFF

                    CRCH = &HFF
                    CRCL = &HFF
                    For i = 0 To 7
                        Calc_CRC(Data(i))
                    Next
                    Data(8) = CRCL
                    Data(9) = CRCH
                ElseIf FunNum = &HA Then                                ' ----------> 写入图片

                    ' The frame is LastDL + 9 bytes long: seven header bytes with a one-byte
                    ' length, the data, then the CRC. The data for a packet starting at Sum comes
                    ' from ByteStr character 2*Sum onward, so a second 240-byte packet starts
                    ' reading at character 480.
                    ReDim Data(7 + LastDL + 1)
                    Data(0) = Addr
                    Data(1) = FunNum
                    Data(2) = (StartAddr + Sum) >> 24
                    Data(3) = ((StartAddr + Sum) >> 16) And &HFF
                    Data(4) = ((StartAddr + Sum) >> 8) And &HFF
                    Data(5) = (StartAddr + Sum) And &HFF
                    Data(6) = LastDL
                    If LastDL = 0 Then
                        Data(7) = CByte("&h" & ByteStr.Substring(2 * Sum, 2))
                    ElseIf LastDL >= 1 Then
                        For i = 0 To LastDL - 1
                            Data(7 + i) = CByte("&h" & ByteStr.Substring(2 * i + Sum * 2, 2))
                        Next


                    End If
                    CRCH = &HFF
                    CRCL = &HFF
                    For i = 0 To 6 + LastDL
                        Calc_CRC(Data(i))
                    Next
                    Data(7 + LastDL) = CRCL
                    Data(8 + LastDL) = CRCH
                End If

                ' After the first packet, the bar shows the share already sent. For example, 500
                ' in total with 260 left gives 100 - 52 = 48.
                If LenS <> 0 And (LenS <> ByteLen) Then
                    TotalPcent = 100 - ByteLen * 100 / LenS
                    Main_Work.SetProgressBarValue(TotalPcent)
                    debugPrint("ByteLen数值" & ByteLen)
                    debugPrint("TotalDL数值" & LenS)
                End If

                debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ReadWritePic发送数据" & vbTab & ByteArray2HexString(Data))

                If USB_Com Then
                    If USB_HID.WriteReport(Data) Then
                        ' 发送成功
                    Else
                        GoTo ErrHandle
                    End If
                Else

                    COM.WriteTimeout = 1000
                    COM.ReadTimeout = 2000
                    COM.DiscardOutBuffer()
                    COM.DiscardInBuffer()
                    COM.Write(Data, 0, Data.Length)
                End If

                ' The reply buffer is 10 bytes for function 9 and 9 bytes for function 10. Any
                ' other function keeps the request buffer's length.
                If FunNum = 9 Then ReDim Data(9)
                If FunNum = 10 Then ReDim Data(8)


                TmpLong = Now().Ticks

                If USB_Com Then
                    Do While True

                        ' A USB report whose bytes 1 to 6 are all zero is read again once after
                        ' 200 ms, and the second read is used whatever it holds. After 2 s with no
                        ' report, the current buffer goes on to the CRC check.
                        If USB_HID.ReadReport(Data) Then
                            If Data(1) = 0 And Data(2) = 0 And Data(3) = 0 And Data(4) = 0 And Data(5) = 0 And Data(6) = 0 Then
                                System.Threading.Thread.Sleep(200)
                                debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ReadWritePic 收到全0数据, 则等待200ms再接收一次")
                                USB_HID.ReadReport(Data)
                            End If
                            GoTo ReadOK
                        End If
                        If Now.Ticks - TmpLong > 20000000 Then
                            debugPrint("接收超时")
                            GoTo ReadOK
                        End If
                    Loop
                Else

                    ' Over serial, the loop waits up to 2 s for exactly the reply length.
                    ' Otherwise one attempt is used, and the same packet is rebuilt and sent
                    ' again.
                    Do While True

                        If Now.Ticks - TmpLong > 20000000 Then
                            debugPrint("接收超时")
                            Exit Do
                        End If
                        If COM.BytesToRead = Data.Length Then Exit Do

                    Loop
                    If COM.BytesToRead = Data.Length Then
                        COM.Read(Data, 0, Data.Length)
                    Else
                        ReTryNum = ReTryNum - 1
                        If ReTryNum <= 0 Then GoTo ErrHandle
                        Continue Do
                    End If
                End If
ReadOK:
                debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ReadWritePic收到数据" & vbTab & ByteArray2HexString(Data))

                CRCH = &HFF
                CRCL = &HFF

                For i = 0 To Data.Length - 3 '检查校验码
                    Calc_CRC(Data(i))
                Next

                ' A good CRC finishes this packet. A bad one costs one of the three attempts,
                ' which are shared by every packet in the call because ReTryNum is never reset.
                If Data(Data.Length - 2) = CRCL And Data(Data.Length - 1) = CRCH Then
                    ReadWritePic = True
                    Exit Do
                Else

                    ReTryNum = ReTryNum - 1
                    If ReTryNum <= 0 Then
                        GoTo ErrHandle
                    End If
                    Continue Do

                End If


            Loop
            ' Stops after the packet that carried the remainder; otherwise Sum moves on by one
            ' full packet.
            If ByteLen <= DeviceData Then Exit Do

            Sum = Sum + DeviceData
            ByteLen = ByteLen - DeviceData


        Loop
ErrHandle:
        If ReadWritePic = False Then
            ComData_Err = True
        Else
            ComData_Err = False
        End If

        Com_Hold = False

    End Function

    ''' <summary>
    ''' Turns PicDefine.PicData into a hex string row by row, two digits per byte. It then runs four
    ''' ReadWritePic steps in order, 100 ms apart: function 9 with length 0, function 9 with length
    ''' 1, function 10 with the data, and function 9 at the second address with length 2. The first
    ''' failing step returns False, and the progress bar is set to -1 only on success.
    ''' </summary>
    Public Function WritePicture() As Boolean
        Dim i As Integer
        Dim n As Integer
        Dim s As String
        Dim temps As String
        Main_Work.SetProgressBarValue(0)
        s = ""

        For i = 0 To PicDefine.PicData.GetLength(0) - 1
            For n = 0 To PicDefine.PicData.GetLength(1) - 1
                ' Right("0" & Hex(b), 2) pads each byte to two digits; e.g. 10 gives 0A.
                s = s & Right("0" & Hex(PicDefine.PicData(i, n)), 2)
            Next
        Next


        If ReadWritePic(0, 9, &H803F000, 0, "0") Then
        Else
            WritePicture = False
            Exit Function
        End If
        System.Threading.Thread.Sleep(100)

        If ReadWritePic(0, 9, &H803F000, 1) Then
        Else
            WritePicture = False
            Exit Function
        End If
        System.Threading.Thread.Sleep(100)
        ' At most 4096 hex characters, so at most 2048 bytes, are sent. Len(temps)/2 is passed as
        ' the byte count.
        temps = Left(s, 4096)
        If ReadWritePic(0, 10, &H803F000, Len(temps) / 2, temps) Then
        Else

            WritePicture = False
            Exit Function
        End If
        System.Threading.Thread.Sleep(100)


        If ReadWritePic(0, 9, &H803F800, 2) Then
        Else

            WritePicture = False

            Exit Function
        End If
        Main_Work.SetProgressBarValue(-1)

        WritePicture = True
    End Function
#End Region

#Region "ComboBox 个人修正"
    ''' <summary>
    ''' Adds the array that matches LanguageSoft, using English for any language other than the two
    ''' Chinese ones. Existing items are kept.
    ''' </summary>
    Public Sub ComboBoxAddItems(ByRef Combo As ComboBox, ByRef ArrayCN() As String, ByRef ArrayTW() As String, ByRef ArrayEN() As String)
        '=====================================================================================================
        ' 增加 语言

        If LanguageSoft = Language.简体中文 Then
            Combo.Items.AddRange(ArrayCN)
        ElseIf LanguageSoft = Language.繁体中文 Then
            Combo.Items.AddRange(ArrayTW)
        Else
            Combo.Items.AddRange(ArrayEN)
        End If


    End Sub
#End Region


    ''' <summary>
    ''' Messages flagged as exceptions go to Error.txt while debugException is on, and to Log.txt
    ''' only if that file already exists. Other messages need both debugFlag and debugLogFile and
    ''' are written only when Log.txt already exists, so creating that file turns the log on. Both
    ''' files live in the shared application-data folder, and any I/O error is swallowed.
    ''' </summary>
    Public Sub debugPrint(ByVal msg As String, Optional ByVal exceptionFlag As Boolean = False)
        Dim LogFile As String = ""
        Dim ErrFile As String = ""
        If exceptionFlag Or debugLogFile Then
            LogFile = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\Log.txt"
            ErrFile = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\Error.txt"
        End If
        If exceptionFlag And debugException Then
            Try
                ' A file over 512 KB is copied to its own name plus a yyyyMMddHHmmss stamp and
                ' .txt, then emptied before the new line is appended.
                If File.Exists(ErrFile) AndAlso FileLen(ErrFile) > 512 * 1024 Then '文件大于512K时 备份文件
                    FileCopy(ErrFile, ErrFile & Format(Now, "yyyyMMddHHmmss") & ".txt")
                    File.Create(ErrFile).Close()
                End If
                File.AppendAllText(ErrFile, msg & vbNewLine)
                If File.Exists(LogFile) Then
                    If FileLen(LogFile) > 512 * 1024 Then '文件大于512K时 备份文件
                        FileCopy(LogFile, LogFile & Format(Now, "yyyyMMddHHmmss") & ".txt")
                        File.Create(LogFile).Close()
                    End If
                    File.AppendAllText(LogFile, msg & vbNewLine)

                End If
            Catch ex As Exception

            End Try
        Else
            ' A normal message writes nothing unless both switches are on. In that case LogFile
            ' was built above, because debugLogFile is True.
            If Not debugFlag Then Exit Sub
            If Not debugLogFile Then Exit Sub
            Try
                If File.Exists(LogFile) Then '调试时才记录Log
                    If FileLen(LogFile) > 512 * 1024 Then '文件大于512K时 备份文件
                        FileCopy(LogFile, LogFile & Format(Now, "yyyyMMddHHmmss") & ".txt")
                        File.Create(LogFile).Close()
                    End If
                    File.AppendAllText(LogFile, msg & vbNewLine)

                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
End Module
