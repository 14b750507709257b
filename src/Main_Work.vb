' Drives serial communication with a controller module as a step machine. Each call of Main_Cycle
' advances WorkNum and runs one step: opening the port, reading module info, reading or writing
' the configuration, writing calibration data, sending remote commands, handling event logs, or
' writing font and text data to flash. Requests arrive as ComCmd flags, which the matching step
' acts on when its turn comes and usually clears. A failed exchange sets WorkNum to 0, so the next
' call reopens the port. Register traffic goes through ReadWriteData, whose replies in InData are
' copied into arrays such as ModConfig (the device copy) and IndataConfig (the edited copy that
' WriteConfig compares against it). Progress, messages and list refreshes leave as events handled
' by the UI_ helpers, which update FrmMain and its controls.
Option Strict Off
Option Explicit On

Imports HATC60.Define
Imports HATC60.Parameter
Imports HATC60.Common

Module Main_Work

    ''' <summary>
    ''' Last value passed to UI_ProgressBarShow, including -1 when the bar was hidden.
    ''' </summary>
    Public ProBarCurrentValue As Integer
    ''' <summary>
    ''' Button that UI_Set_Exitbutton shows or hides; it is shown while ReadModConfig runs in write
    ''' mode and hidden when a read or write ends or fails.
    ''' </summary>
    Public _Button As Button
    ''' <summary>
    ''' Label that step 3 of Main_Cycle fills with the detected model name.
    ''' </summary>
    Public _Label2 As Label
    ''' <summary>
    ''' Read from register 3406 in step 2. Values 1 or 3 block coil writes (remote control); values
    ''' 2 or 3 block register writes, configuration writes and log clearing, so 3 blocks both.
    ''' </summary>
    Public comFlag As UInt16 = 0  '操作闭锁返回信息
    ''' <summary>
    ''' Raised by step 14 after ReadMoreEventlog_Small succeeds, following the success message.
    ''' </summary>
    Public Event ReadMoreOverEvent_Small()
    ''' <summary>
    ''' Runs one step per call. WorkNum is incremented first, so a step that sets WorkNum to 0 makes
    ''' the next call run step 1 (open the port). Case Else sets WorkNum to 1, so after step 15 the
    ''' next call runs step 2 and the port is not reopened. Step 2 does its reads on every pass; the
    ''' other steps act only when their ComCmd flag is set.
    ''' </summary>
    Sub Main_Cycle()
        ' Set in step 3 when the model name read from the module differs from the one already
        ' held; it decides whether the tree view is rebuilt.
        Dim Changed As Boolean = False

        Try

            ' The timer stays off for the whole step, which can block on serial exchanges, sleeps
            ' or modal dialogs, so no new tick starts meanwhile. Finally turns it back on even
            ' after Exit Sub or an exception.
            ComTimer.Enabled = False
            WorkNum += 1
          
            ' A pending calibration write jumps straight to step 6 on this call, unless the port
            ' still has to be opened in step 1. For example, WorkNum = 9 after the increment
            ' becomes 6, and the next call continues with 7.
            If ComCmd.WriteJZData > 0 And WorkNum > 1 Then
                WorkNum = 6
            End If
            ' Port settings are compared on every call, so a changed Define._BaudRate or
            ' Define._Parity takes effect at the next step without reopening the port.
            If COM.BaudRate <> Define._BaudRate Then
                COM.BaudRate = Define._BaudRate
                debugPrint("切换了_BaudRate @@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@")
            End If
            If COM.Parity <> Define._Parity Then
                COM.Parity = Define._Parity
                debugPrint("切换了_Parity @@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@")
            End If
            Select Case WorkNum
                ' Clears the configuration, flash, calibration and remote-control requests, queues
                ' RModeConfig and ReadUcode, hides the progress bar and _Button, then opens the
                ' port. If Com_Err is set or OpenCom fails, WorkNum returns to 0 so the next call
                ' tries again.
                Case 1  '打开串口
                    ComCmd.RConfig = False
                    ComCmd.WConfig = False
                    ComCmd.WriteClearFlash = False
                    ComCmd.WriteChars = False
                    ComCmd.RModeConfig = True
                    ComCmd.ReadUcode = True
                    ComCmd.WriteJZData = 0
                    ComCmd.RemoteControl = 0
                    ComCmd.RData = 0
                    RaiseEvent Ev_ProgressBarShow(-1)
                    UI_Set_Exitbutton(False)
                    If Not Com_Err Then
                        If Not OpenCom() Then

                            WorkNum = 0
                            Exit Sub
                        End If

                    Else
                        WorkNum = 0

                    End If
                  
                Case 2   '读模块信息
                    ' A nonzero WriteModaddr requests a new module address. OperatePower 0 or 2
                    ' prompts for a password first, and only levels 1, 3, 4 and 5 may write it.
                    ' The write goes to address 0 with function 6 on register Addr_Module. On
                    ' success WorkNum is set to 0, so the port is reopened on the call after this
                    ' pass finishes.
                    If WriteModaddr > 0 Then
                        If OperatePower = 0 Or OperatePower = 2 Then
                            InPW.TopMost = True
                            InPW.ShowDialog()
                        End If
               
                        If OperatePower = 1 Or OperatePower = 3 Or OperatePower = 4 Or OperatePower = 5 Then

                            TestConnect = True
                            If ReadWriteData(0, 6, Addr_Module, WriteModaddr, 0, -1, 100) Then
                                WorkNum = 0
                                WriteModaddr = 0
                                TestConnect = False
                            End If
                            System.Threading.Thread.Sleep(50)

                        Else
                            ' A wrong password or a cancelled dialog drops the new address, so
                            ' the dialog is not shown again on every cycle.
                            WriteModaddr = 0
                            RaiseEvent Ev_MsgboxShow(Info(info_Text.密码错误或无权操作))
                        End If


                    End If
                
                    ' Reads 19 registers of module info. A failure flags TestConnect and sends the
                    ' machine back to step 1 through WorkNum = 0.
                    If Not ReadWriteData(ModAddr, 3, Addr_ModuleInfo, 19, 0, -1, 100) Then
                        TestConnect = True
                        WorkNum = 0
                    Else
                        TestConnect = False
                        InData.CopyTo(ModuleData, 0)
                        ' ModuleData(16) holds the model code. For example, 60 gives the HATC60
                        ' name and 200 the HAT780 name; any code not listed, such as 5, also falls
                        ' back to the HATC60 name.
                        If ModuleData(16) = 0 Then
                            MonitorModName = ContrName_HAT700BI
                        ElseIf ModuleData(16) = 1 Then
                            MonitorModName = ContrName_HAT700I
                        ElseIf ModuleData(16) = 2 Then
                            MonitorModName = ContrName_HAT700B
                        ElseIf ModuleData(16) = 3 Then
                            MonitorModName = ContrName_HAT700
                        ElseIf ModuleData(16) = 4 Then
                            MonitorModName = ContrName_HAT700S
                            ' 恢复其他模块（注意！）
                        ElseIf ModuleData(16) = 60 Then
                            MonitorModName = ContrName_HATC60
                        ElseIf ModuleData(16) = 100 Then
                            MonitorModName = ContrName_HAT821
                        ElseIf ModuleData(16) = 110 Then
                            MonitorModName = ContrName_HAT832
                        ElseIf ModuleData(16) = 120 Then
                            MonitorModName = ContrName_HAT833
                        ElseIf ModuleData(16) = 200 Then
                            MonitorModName = ContrName_HAT780
                        Else
                            MonitorModName = ContrName_HATC60
                        End If
                     

                        ' ModuleData(5) is kept in SFVersion; ReadModConfig reads one register
                        ' fewer from the ATS block when it equals 10.
                        SFVersion = ModuleData(5)
                      
                        ' The value stored in comFlag here is checked by steps 4, 6, 8, 9 and 15
                        ' before they write.
                        If Not ReadWriteData(ModAddr, 3, 3406, 1, 0, -1, 100) Then '----读操作闭锁
                            WorkNum = 0
                            Exit Sub
                        Else
                            comFlag = InData(0)
                        End If
                        '读取表地址的模块地址以及模块型号
                        If Not ReadWriteData(ModAddr, 3, Addr_JianKong, 8, 0, -1, 100) Then
                            WorkNum = 0
                            Exit Sub
                        Else
                            InData.CopyTo(BitData, 0)
                        End If
                        ' When RMonitorConfig is set, 76 registers from Addr_Monitor fill
                        ' RealTimeData (sized 76 by Works), and ReadMonitorConfig refreshes the AC
                        ' voltage, input and output blocks of ModConfig. The flag is not cleared
                        ' here, so this repeats on every pass while it stays set.
                        If ComCmd.RMonitorConfig Then
                            If Not ReadWriteData(ModAddr, 3, Addr_Monitor, 76, 0, -1, 100) Then
                                WorkNum = 0
                                Exit Sub
                            Else
                                InData.CopyTo(RealTimeData, 0)
                            End If
                            ReadMonitorConfig(ModConfig)
                            Exit Sub
                        End If
                    End If
                Case 3   '读配置信息
                    ' The whole configuration is read into IndataConfig and copied to ModConfig,
                    ' so both start equal and WriteConfig later writes only registers edited after
                    ' this. The request flag is cleared before reading, so a failed read is not
                    ' retried; it only resets WorkNum.
                    If ComCmd.RConfig Then
                        ComCmd.RConfig = False
                        If ReadModConfig(IndataConfig) Then
                            IndataConfig.CopyTo(ModConfig, 0)
                            Config_string_Conversion_B()
                            '不一样时
                            If ModName <> MonitorModName Then
                                Changed = True
                            End If
                            ModName = MonitorModName
                          
                                UI_SetLabelText(_Label2, ModName)
                          
                          
                            ' Shows 100 % for 450 ms before the bar is hidden. ReadValueFlag is
                            ' set before Ev_Set_fr_From is raised, and the tree view is rebuilt
                            ' only when the model changed.
                            RaiseEvent Ev_ProgressBarShow(100)
                            System.Threading.Thread.Sleep(450)
                            ReadValueFlag = True
                            RaiseEvent Ev_Set_fr_From()
                            RaiseEvent Ev_ProgressBarShow(-1)
                            If Changed Then
                                RaiseEvent Ev_ChangeTreeview()
                            End If
                            RaiseEvent Ev_MsgboxShow(Info(info_Text.读取配置完成))
                        Else
                            WorkNum = 0
                        End If

                    End If
                Case 4 '写配置信息
                    If ComCmd.WConfig Then
                        ' WriteConfig writes only while CancelFlag is 1, so the flag is armed
                        ' before anything else in this step.
                        CancelFlag = 1
                      
                   
                        ' Lock values 2 or 3 refuse the write and drop the request.
                        If comFlag = 2 Or comFlag = 3 Then
                            RaiseEvent Ev_MsgboxShow(Info(info_Text.遥调不使能))
                            ComCmd.WConfig = False
                            Exit Sub
                        End If
                        ' Here the password prompt appears for OperatePower 0 or 3, and levels 1,
                        ' 2, 4 and 5 may write. Any other level reaches the end of the step, where
                        ' the request is cleared without a message.
                        If OperatePower = 0 Or OperatePower = 3 Then
                            InPW.TopMost = True
                            InPW.ShowDialog(FrmMain)
                        End If

                    
                        If OperatePower = 1 Or OperatePower = 2 Or OperatePower = 4 Or OperatePower = 5 Then
                          
                            ZK.WriteNewChinese = False
                            Config_string_Conversion_A()
                            ' When new characters must go to the font flash, WConfig stays set and
                            ' WriteClearFlash starts steps 10 and 11. This step then runs again on
                            ' a later pass.
                            If ZK.WriteNewChinese Then
                                '发送写字符库命令,退出后在写其它信息
                                ComCmd.WriteClearFlash = True
                                Exit Sub
                            Else
                                ' Re-reads the device into ModConfig rather than IndataConfig, so
                                ' ModConfig holds the device's current values and IndataConfig the
                                ' edited ones. Progress stays in the 5–40 range so WriteConfig can
                                ' continue from 40.
                                If ReadModConfig(ModConfig, True) Then

                                    If WriteConfig() Then
                                        ' An image write, if requested, follows a successful
                                        ' configuration write; if it fails, the completion message
                                        ' is skipped.
                                        If ComCmd.WritePicture Then
                                            ComCmd.WritePicture = False
                                            If Not WritePicture() Then
                                                WorkNum = 0
                                                Exit Sub
                                            End If

                                        End If
                              
                                        RaiseEvent Ev_MsgboxShow(Info(info_Text.模块配置写入完成))
                                    Else
                                        ' A failed read or write leaves WConfig set, but WorkNum =
                                        ' 0 leads to step 1, which clears it.
                                        WorkNum = 0
                                        Exit Sub
                                    End If
                                Else
                                    WorkNum = 0
                                    Exit Sub
                                End If
                            End If
                    
                        End If
                        ComCmd.WConfig = False
                    End If
                Case 5 '读精准充电数据
                    ' Reads 14 registers of calibration data into JZCSData and sets JZCSFlag to
                    ' mark them ready. ReadJZData is not cleared here, so the block is read again
                    ' on each pass while it stays set.
                    If ComCmd.ReadJZData Then
                        '读数据块
                        If Not ReadWriteData(ModAddr, 3, Addr_CompanyJZ, 14, 0, -1, 100) Then
                            WorkNum = 0
                            Exit Sub
                        Else
                            For i As Integer = 0 To 13
                                JZCSData(i) = InData(i)
                            Next
                            JZCSFlag = True
                            Exit Sub
                        End If

                    End If
                Case 6  '写精准充电数据
                    '44，2003，49，2003，49，2003，39，2003，39，2003
                    If ComCmd.WriteJZData = &H0 Then Exit Sub
                    ' Prompts for OperatePower 0 or 2; lock values 2 or 3 refuse first, and only
                    ' levels 1, 3, 4 and 5 write.
                    If OperatePower = 0 Or OperatePower = 2 Then
                        InPW.TopMost = True
                        InPW.ShowDialog(FrmMain)
                    End If
               
                    If comFlag = 2 Or comFlag = 3 Then
                        RaiseEvent Ev_MsgboxShow(Info(info_Text.遥调不使能))
                    ElseIf OperatePower = 1 Or OperatePower = 3 Or OperatePower = 4 Or OperatePower = 5 Then
                        ' The low 16 bits of WriteJZData give the first register; entry i of
                        ' JZDataBuf goes to that register plus i, and entries equal to &HFFFF are
                        ' skipped. For example, WriteJZData = &H1000 with JZDataBuf {5, &HFFFF, 7}
                        ' writes 5 to &H1000 and 7 to &H1002.
                        For i As Integer = 0 To UBound(JZDataBuf)
                            If JZDataBuf(i) <> &HFFFF Then
                                ' Any failed write stops the remaining entries, clears the request
                                ' and sends the machine back to step 1.
                                If Not ReadWriteData(ModAddr, 6, CUInt(ComCmd.WriteJZData And &HFFFF) + i, JZDataBuf(i), 0, -1, 100) Then
                                    WorkNum = 0
                                    ComCmd.WriteJZData = 0
                                    Exit Sub
                                End If
                            End If
                        Next

                    Else
                        RaiseEvent Ev_MsgboxShow(Info(info_Text.密码错误或无权操作))
                    End If
                    ' Cleared on every path that reaches here, refusals included.
                    ComCmd.WriteJZData = 0
                  
                Case 7 '自定义事件查询
                    ' The request flag is cleared whether the read succeeds or fails, so a failure
                    ' is reported once and not retried.
                    If ComCmd.ReadEventLog Then
                        If ReadEventlogF() Then
                            ComCmd.ReadEventLog = False
                            RaiseEvent Ev_ProgressBarShow(-1)
                            RaiseEvent Ev_MsgboxShow(Info(info_Text.读历史记录成功))
                        Else
                            ComCmd.ReadEventLog = False
                            RaiseEvent Ev_ProgressBarShow(-1)
                            RaiseEvent Ev_MsgboxShow(Info(info_Text.读历史记录失败))
                        End If
                    End If
                Case 8 '自定义事件清空
                    If ComCmd.ClrEventLog Then
                        ' Only OperatePower 0 prompts; every level from 1 to 5 may clear once the
                        ' lock allows it.
                        If OperatePower = 0 Then
                            InPW.TopMost = True
                            InPW.ShowDialog(FrmMain)
                        End If
               
                        If comFlag = 2 Or comFlag = 3 Then
                            RaiseEvent Ev_MsgboxShow(Info(info_Text.遥调不使能))
                        ElseIf OperatePower = 1 Or OperatePower = 2 Or OperatePower = 3 Or OperatePower = 4 Or OperatePower = 5 Then
                            If Not ClearEvent() Then
                                RaiseEvent Ev_MsgboxShow(Info(info_Text.清除历史记录失败))
                            Else
                                RaiseEvent Ev_MsgboxShow(Info(info_Text.清除历史记录成功))
                            End If
                        End If
                        ComCmd.ClrEventLog = False
                    End If
                Case 9  '数字遥控
                    If ComCmd.RemoteControl = 0 Then
                        Exit Sub
                    End If
                    debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") + "@@@@@@@@@@@@@@@@@@发送遥控命令")
                    ' RemoteControlFlag selects the command: 0 sends a coil write with value 0, -1
                    ' writes RemoteControlValue to register RemoteControl − 1, and any other value
                    ' sends a coil write with &HFF00. For example, RemoteControl = 3 targets coil
                    ' 15002.
                    If RemoteControlFlag = 0 Then
                        ' Coil commands are refused when comFlag is 1 or 3; the register write
                        ' below is refused when it is 2 or 3.
                        If comFlag = 1 Or comFlag = 3 Then
                            RaiseEvent Ev_MsgboxShow(Info(info_Text.遥控不使能))
                        Else
                            ' Failures return to step 1, which also clears RemoteControl.
                            If Not ReadWriteData(ModAddr, 5, (Addr_Fun_05 + ComCmd.RemoteControl) - 1, 0, 0, -1, 100) Then
                                WorkNum = 0
                                Exit Sub
                            End If
                        End If

                    ElseIf RemoteControlFlag = -1 Then
                        If comFlag = 2 Or comFlag = 3 Then
                            RaiseEvent Ev_MsgboxShow(Info(info_Text.遥调不使能))
                        Else
                            If Not (ReadWriteData(ModAddr, 6, ComCmd.RemoteControl - 1, CUShort(RemoteControlValue), 0, -1, 100)) Then
                                WorkNum = 0
                                Exit Sub
                            End If
                        End If
                    Else
                        If comFlag = 1 Or comFlag = 3 Then
                            RaiseEvent Ev_MsgboxShow(Info(info_Text.遥控不使能))
                        Else
                            If Not ReadWriteData(ModAddr, 5, (Addr_Fun_05 + ComCmd.RemoteControl) - 1, &HFF00, 0, -1, 100) Then
                                WorkNum = 0
                                Exit Sub
                            End If
                        End If
                    End If

                    ' After any command is sent or refused, RemoteControlFlag goes back to 1, so
                    ' the next request defaults to the &HFF00 coil write unless it is set again.
                    RemoteControlFlag = 1
                    ComCmd.RemoteControl = 0
                ' Steps 10, 11 and 12 form a chain across successive calls. Step 10 clears the
                ' font flash and sets WriteChars, step 11 writes characters and code tables, and
                ' step 12 writes language strings only once neither earlier flag is pending.
                Case 10 '写Flash 清除
                    If ComCmd.WriteClearFlash Then
                        ClrFlashZK()
        
                        ComCmd.WriteClearFlash = False
                        ComCmd.WriteChars = True

                    End If

                Case 11 '写字符和UCode
                    If ComCmd.WriteChars Then
                  
                        WriteFlashZK()
                    
                        WriteUcode()
                        ComCmd.WriteChars = False
         
                        ZK.WriteZiKuFlag = False
                    End If

                Case 12 '写语言文字
                    If ComCmd.WriteClearFlash Then
                        Exit Sub
                    End If
                    If ComCmd.WriteChars Then
                        Exit Sub
                    End If
                    If ComCmd.WriteLangString Then

                        WriteFlashString()
                        ComCmd.WriteLangString = False
                        SetProgressBarValue(-1)
                    End If

                ' Does nothing; image writes run inside step 4.
                Case 13 '写图片

                Case 14 ' 读“更多故障信息”
                    ' Both reads can run in one call, the large log first. A failure of either
                    ' reports, clears its own flag and returns to step 1. Step 1 does not clear
                    ' ReadMoreEventLog_Small, so a still-set small read is done on a later pass.
                    If ComCmd.ReadMoreEventLog_Big = False And ComCmd.ReadMoreEventLog_Small = False Then Exit Sub
                    If ComCmd.ReadMoreEventLog_Big Then
                        If ReadMoreEventlog_Big() Then

                            SetProgressBarValue(-1)
                            ComCmd.ReadMoreEventLog_Big = False
                            RaiseEvent Ev_MsgboxShow(Info(info_Text.读历史记录成功))


                        Else
                            WorkNum = 0
                            SetProgressBarValue(-1)
                            ComCmd.ReadMoreEventLog_Big = False
                            RaiseEvent Ev_MsgboxShow(Info(info_Text.读历史记录失败))
                            Exit Sub
                        End If
                    End If

                    If ComCmd.ReadMoreEventLog_Small Then
                        If ReadMoreEventlog_Small(MoreEventRecord_SmallAddr) Then
                            SetProgressBarValue(-1)
                            ComCmd.ReadMoreEventLog_Small = False
                            RaiseEvent Ev_MsgboxShow(Info(info_Text.读历史记录成功))
                            RaiseEvent ReadMoreOverEvent_Small()
                        Else
                            WorkNum = 0
                            SetProgressBarValue(-1)
                            ComCmd.ReadMoreEventLog_Small = False
                            RaiseEvent Ev_MsgboxShow(Info(info_Text.读历史记录失败))
                            Exit Sub
                        End If
                    End If

                Case 15 '清除“更多故障信息
                    If ComCmd.ClrMoreEventLog Then
                        ' Same rules as step 8: only OperatePower 0 prompts, levels 1 to 5 may
                        ' clear, and lock values 2 or 3 refuse.
                        If OperatePower = 0 Then
                            InPW.TopMost = True
                            InPW.ShowDialog(FrmMain)
                        End If
                       
                        
                        If comFlag = 2 Or comFlag = 3 Then
                            RaiseEvent Ev_MsgboxShow(Info(info_Text.遥调不使能))
                        ElseIf OperatePower = 1 Or OperatePower = 2 Or OperatePower = 3 Or OperatePower = 4 Or OperatePower = 5 Then
                            If Not ClearMoreEvent() Then
                                RaiseEvent Ev_MsgboxShow(Info(info_Text.清除历史记录失败))
                            Else
                                RaiseEvent Ev_MsgboxShow(Info(info_Text.清除历史记录成功))
                            End If
                        End If
                        ComCmd.ClrMoreEventLog = False
       
                    End If

                Case Else
                    ' Past the last step, WorkNum becomes 1, so the increment on the next call
                    ' lands on step 2 and the port open is skipped.
                    WorkNum = 1
            End Select
       
        Finally
            ComTimer.Enabled = True
        End Try
    End Sub


    ''' <summary>
    ''' Sizes the working arrays and sets the port's framing. IndataConfig and ModConfig get 103
    ''' elements (indexes 0 to 102), which matches the seven blocks ReadModConfig reads: 28 + 11 +
    ''' 20 + 23 + 4 + 8 + 9 = 103. Both start from InitConfig, so WriteConfig sees no difference
    ''' until one of them changes.
    ''' </summary>
    Sub Works()
        ReDim IndataConfig(102), ModConfig(102), BitData(8), RealTimeData(75), JZCSData(13)
        IndataConfig_Init()
        InitConfig.CopyTo(IndataConfig, 0)
        InitConfig.CopyTo(ModConfig, 0)
        ' A baud rate not found in the BaudRate table falls back to 9600 in both the setting and
        ' the port; parity is applied later by Main_Cycle.
        If Array.IndexOf(BaudRate, Define._BaudRate) = -1 Then
            Define._BaudRate = 9600
            COM.BaudRate = 9600
        Else
            COM.BaudRate = Define._BaudRate
        End If
        COM.DataBits = 8
        COM.StopBits = IO.Ports.StopBits.One
    End Sub


    '-----------------------------------提示信息--------------------------------------
    Public Delegate Sub De_MsgboxShow(ByVal str As String)
    ''' <summary>
    ''' Raised for every user message; UI_MsgboxShow shows the text with the localized caption.
    ''' </summary>
    Public Event Ev_MsgboxShow As De_MsgboxShow
    Public Sub UI_MsgboxShow(ByVal str As String)
        MsgBox(str, MsgBoxStyle.Information, Info(info_Text.提示))
    End Sub
    '-------------------------------------------------------------------------

    '-----------------------------------进度条-----------------------


    Public Delegate Sub De_ProgressBarShow(ByVal value As Integer)
    Public Event Ev_ProgressBarShow As De_ProgressBarShow
    ''' <summary>
    ''' A negative value zeroes and hides the status-bar progress bar; any other value shows it. The
    ''' value is stored in ProBarCurrentValue either way, so -1 there means hidden. FrmMain's bar is
    ''' set directly, without Invoke.
    ''' </summary>
    Public Sub UI_ProgressBarShow(ByVal value As Integer)



        If value < 0 Then
            FrmMain.StateToolStripProgressBar.Value = 0
            FrmMain.StateToolStripProgressBar.Visible = False
        Else
            FrmMain.StateToolStripProgressBar.Visible = True
            FrmMain.StateToolStripProgressBar.Value = value
        End If
        ProBarCurrentValue = value


    End Sub
    ''' <summary>
    ''' RaiseEvent works only inside the declaring module, so code elsewhere raises
    ''' Ev_ProgressBarShow through this wrapper.
    ''' </summary>
    Public Sub SetProgressBarValue(ByVal value As Integer)
        RaiseEvent Ev_ProgressBarShow(value)
    End Sub

    '-------------------------------------------------------------------------

    '---------------------------------刷新列表-------------------------------
    Public Delegate Sub De_Set_fr_From()
    Public Event Ev_Set_fr_From As De_Set_fr_From
    ''' <summary>
    ''' Toggles fr's visibility off and on, which is how step 3 refreshes it after a read.
    ''' </summary>
    Public Sub UI_Set_fr_From()

        fr.Visible = False
        fr.Visible = True
    End Sub
    '-------------------------------------------------------------------------
    '-----------------------------------按钮-----------------------
    Public Delegate Sub De_Set_Button(ByVal isShow As Boolean)
    Public Sub Set_Button(ByVal isShow As Boolean)
        If isShow Then
            _Button.Visible = True
        Else
            _Button.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Sets _Button's visibility, using Invoke to run Set_Button on the thread that owns the button
    ''' when called from another thread.
    ''' </summary>
    Public Sub UI_Set_Exitbutton(ByVal isShow As Boolean)
        If _Button.InvokeRequired Then

            _Button.Invoke(New De_Set_Button(AddressOf Set_Button), New Object() {isShow})


        Else

            Set_Button(isShow)
        End If

    End Sub
    '-------------------------------------------------------------------------

    '-----------------------------------标签-----------------------
    Public Delegate Sub De_SetLabelText(ByVal Lb As Label, ByVal str As String)

    ''' <summary>
    ''' When called off the UI thread, the method invokes itself on the label's thread, where
    ''' InvokeRequired is False and the text is set.
    ''' </summary>
    Public Sub UI_SetLabelText(ByVal Lb As Label, ByVal str As String)
        If Lb.InvokeRequired Then

            Lb.Invoke(New De_SetLabelText(AddressOf UI_SetLabelText), New Object() {Lb, str})


        Else

            Lb.Text = str
        End If


    End Sub
    '-------------------------------------------------------------------------


    Public Delegate Sub De_ChangeTreeview()
    Public Event Ev_ChangeTreeview As De_ChangeTreeview
    ''' <summary>
    ''' Reads seven register blocks with function 3 in a fixed order (AC voltage 28, ATS 11 or 10,
    ''' generator 20, timer 23, input 4, output 8, module 9) and copies each into Data1 at its PY_
    ''' offset, logging every register address and value. The first failure hides the progress bar
    ''' and _Button and returns False, leaving Data1 updated only up to the failed block.
    ''' WriteConfigNow selects the 5–40 progress range used before WriteConfig and shows _Button;
    ''' otherwise the bar climbs from 20 to 98.
    ''' </summary>
    Function ReadModConfig(ByRef Data1() As UInt16, Optional ByVal WriteConfigNow As Boolean = False) As Boolean
        Dim dataLength As UInt16
        Dim RegValue As UInt16
        RaiseEvent Ev_ProgressBarShow(5)
        '读操作闭锁

        If WriteConfigNow Then
            UI_Set_Exitbutton(True)
        End If

        If ReadWriteData(ModAddr, 3, Addr_ACVolt, 28, 0, -1, 100) Then
            If WriteConfigNow Then
                RaiseEvent Ev_ProgressBarShow(5)
            Else
                RaiseEvent Ev_ProgressBarShow(20)
            End If
            InData.CopyTo(Data1, PY_ACVolt)
            Dim RegOffset As Integer = 0
            For Each RegValue In InData
                debugPrint(Addr_ACVolt + RegOffset & vbTab & RegValue)
                RegOffset = RegOffset + 1
            Next
        Else
            RaiseEvent Ev_ProgressBarShow(-1)
            UI_Set_Exitbutton(False)

            Return False
        End If
        dataLength = 11
        ' When SFVersion is 10, only 10 registers are read, so one element fewer of Data1 is
        ' overwritten.
        If SFVersion = 10 Then
            dataLength = 10
        End If
        If ReadWriteData(ModAddr, 3, Addr_ATS, dataLength, 0, -1, 100) Then
            If WriteConfigNow Then
                RaiseEvent Ev_ProgressBarShow(10)
            Else
                RaiseEvent Ev_ProgressBarShow(30)
            End If
            InData.CopyTo(Data1, PY_ATS)
            Dim RegOffset As Integer = 0
            For Each RegValue In InData
                debugPrint(Addr_ATS + RegOffset & vbTab & RegValue)
                RegOffset = RegOffset + 1
            Next
        Else
            RaiseEvent Ev_ProgressBarShow(-1)
            UI_Set_Exitbutton(False)
            Return False
        End If

        If ReadWriteData(ModAddr, 3, Addr_Gens, 20, 0, -1, 100) Then
            If WriteConfigNow Then
                RaiseEvent Ev_ProgressBarShow(15)
            Else
                RaiseEvent Ev_ProgressBarShow(50)
            End If
            InData.CopyTo(Data1, PY_Gens)
            Dim RegOffset As Integer = 0
            For Each RegValue In InData
                debugPrint(Addr_Gens + RegOffset & vbTab & RegValue)
                RegOffset = RegOffset + 1
            Next
        Else
            RaiseEvent Ev_ProgressBarShow(-1)
            UI_Set_Exitbutton(False)
            Return False
        End If

        If ReadWriteData(ModAddr, 3, Addr_Timer, 23, 0, -1, 100) Then
            If WriteConfigNow Then
                RaiseEvent Ev_ProgressBarShow(20)
            Else
                RaiseEvent Ev_ProgressBarShow(60)
            End If
            InData.CopyTo(Data1, PY_Timer)
            Dim RegOffset As Integer = 0
            For Each RegValue In InData
                debugPrint(Addr_Timer + RegOffset & vbTab & RegValue)
                RegOffset = RegOffset + 1
            Next
        Else
            RaiseEvent Ev_ProgressBarShow(-1)
            UI_Set_Exitbutton(False)
            Return False
        End If
        If ReadWriteData(ModAddr, 3, Addr_Input, 4, 0, -1, 100) Then
            If WriteConfigNow Then
                RaiseEvent Ev_ProgressBarShow(30)
            Else
                RaiseEvent Ev_ProgressBarShow(90)
            End If
            InData.CopyTo(Data1, PY_Input)
            Dim RegOffset As Integer = 0
            For Each RegValue In InData
                debugPrint(Addr_Input + RegOffset & vbTab & RegValue)
                RegOffset = RegOffset + 1
            Next

        Else
            RaiseEvent Ev_ProgressBarShow(-1)
            UI_Set_Exitbutton(False)
            Return False
        End If
        If ReadWriteData(ModAddr, 3, Addr_Output, 8, 0, -1, 100) Then
            If WriteConfigNow Then
                RaiseEvent Ev_ProgressBarShow(35)
            Else
                RaiseEvent Ev_ProgressBarShow(95)
            End If
            InData.CopyTo(Data1, PY_Output)
            Dim RegOffset As Integer = 0
            For Each RegValue In InData
                debugPrint(Addr_Output + RegOffset & vbTab & RegValue)
                RegOffset = RegOffset + 1
            Next
        Else
            RaiseEvent Ev_ProgressBarShow(-1)
            UI_Set_Exitbutton(False)
            Return False
        End If
        If ReadWriteData(ModAddr, 3, Addr_Module, 9, 0, -1, 100) Then
            If WriteConfigNow Then
                RaiseEvent Ev_ProgressBarShow(40)
            Else
                RaiseEvent Ev_ProgressBarShow(98)
            End If
            InData.CopyTo(Data1, PY_Module)
            Dim RegOffset As Integer = 0
            For Each RegValue In InData
                debugPrint(Addr_Module + RegOffset & vbTab & RegValue)
                RegOffset = RegOffset + 1
            Next
        Else
            RaiseEvent Ev_ProgressBarShow(-1)
            UI_Set_Exitbutton(False)
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' Refreshes only the AC voltage, input and output blocks of Data1, without progress or button
    ''' updates, and returns False at the first failed read.
    ''' </summary>
    Function ReadMonitorConfig(ByRef Data1() As UInt16) As Boolean
       

        If ReadWriteData(ModAddr, 3, Addr_ACVolt, 28, 0, -1, 100) Then
            InData.CopyTo(Data1, PY_ACVolt)
        Else
            Return False
        End If

        If ReadWriteData(ModAddr, 3, Addr_Input, 4, 0, -1, 100) Then
            InData.CopyTo(Data1, PY_Input)
        Else
            Return False
        End If
        If ReadWriteData(ModAddr, 3, Addr_Output, 8, 0, -1, 100) Then
            InData.CopyTo(Data1, PY_Output)
        Else
            Return False
        End If
       

        Return True
    End Function

    ''' <summary>
    ''' Walks every index of IndataConfig, maps it to its register address, and writes with function
    ''' 6 only the values that differ from ModConfig while CancelFlag is 1. It returns False at once
    ''' while Com_Hold is set, or when the user declines a retry.
    ''' </summary>
    Function WriteConfig() As Boolean
        Dim i As UInt16
        Dim WriteAddr As UInt16
        Dim Serror As Boolean = False

        If Com_Hold Then
      
            Return False
        End If
     
TryagainWrite:
        For i = 0 To IndataConfig.GetLongLength(0) - 1
            ' The PY_ offsets split the flat array into blocks; for example, i = PY_Gens + 3 falls
            ' in the generator block and maps to Addr_Gens + 3.
            If i < PY_ATS Then
                WriteAddr = Addr_ACVolt + i
            ElseIf i < PY_Gens Then
                WriteAddr = Addr_ATS + i - PY_ATS

            ElseIf i < PY_Timer Then
                WriteAddr = Addr_Gens + i - PY_Gens

            ElseIf i < PY_Input Then
                WriteAddr = Addr_Timer + i - PY_Timer
            ElseIf i < PY_Output Then
                WriteAddr = Addr_Input + i - PY_Input
            ElseIf i < PY_Module Then
                WriteAddr = Addr_Output + i - PY_Output

            ElseIf i < PY_Total Then
                WriteAddr = Addr_Module + i - PY_Module
            End If
            If ModConfig(i) <> IndataConfig(i) And CancelFlag = 1 Then
                If Not ReadWriteData(ModAddr, 6, WriteAddr, IndataConfig(i), 0, -1, 100) Then
                  
                    ' IndataConfig(97) is an index into the BaudRate table. If the write at index
                    ' 98 fails, the port is switched to that rate before the retry, as is done
                    ' after a successful write at index 97.
                    If i = 98 Then
                        COM.BaudRate = BaudRate(IndataConfig(97))
                        System.Threading.Thread.Sleep(100)
                    End If

                    Frm_Rewrite.TopMost = True
                    Frm_Rewrite.ShowDialog()

                    ' OK retries the same register: i is decremented so the loop's Next brings it
                    ' back. At i = 0 the loop restarts through GoTo instead, because i is unsigned
                    ' and cannot go below 0.
                    If Frm_Rewrite.DialogResult = DialogResult.OK Then
                        If i <= 0 Then
                            GoTo TryagainWrite
                        Else
                            i = i - 1
                        End If
                    Else
                      
                        RaiseEvent Ev_ProgressBarShow(-1)
                    
                        UI_Set_Exitbutton(False)
                        Return False
                    End If

                Else
                    ' CancelFlag is checked again after each write. If it has dropped to 0
                    ' meanwhile, the bar, _Button and FrmMain.BtnCancel are hidden, and later
                    ' registers fail the check above and are skipped.
                    If CancelFlag = 0 Then
                        RaiseEvent Ev_ProgressBarShow(-1)
                        UI_Set_Exitbutton(False)
                        FrmMain.BtnCancel.Visible = False
                    End If
                End If
                ' After index 97 is written, the port moves to BaudRate(IndataConfig(97)) and
                ' waits 100 ms, so later writes go out at that rate.
                If i = 97 Then
                    COM.BaudRate = BaudRate(IndataConfig(97))
                    System.Threading.Thread.Sleep(100)
                End If
            End If
            ' Progress runs from 40 to 100 over the array: with 103 elements, i = 51 gives 40 + 51
            ' * 60 / 102 = 70, and i = 102 gives 100.
            RaiseEvent Ev_ProgressBarShow(40 + i * 60 / (IndataConfig.GetLongLength(0) - 1))
        Next

        RaiseEvent Ev_ProgressBarShow(-1)
        UI_Set_Exitbutton(False)
        ' A cancelled write has skipped registers, so it does not count as written.
        Return CancelFlag = 1
    End Function
   
End Module
