Partial Public Class frmWatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Simplified Chinese labels come straight from the UseStr member names. Enum.GetNames returns
    ''' them in value order, and the members run 0 upward without gaps, so the name at index n
    ''' belongs to the member whose value is n.
    ''' </summary>
    Dim UseStr_C() As String = [Enum].GetNames(GetType(UseStr))
    ''' <summary>
    ''' Traditional Chinese labels, indexed by UseStr value. The array holds 74 entries, one per
    ''' UseStr member and in the same order. Adding, removing or reordering an enum member without
    ''' doing the same here shifts every later label or makes GetStr index past the end.
    ''' </summary>
    Dim UseStr_TW() As String = New String() {"主用", "備用", "警告報警", "一路電壓正常", "一路合閘指示", "二路電壓正常", "二路合閘指示", "市電", "交流油機", "直流油機", "油機1運行異常", _
        "油機2運行異常", "開關轉換失敗", "開關量1嚴重故障輸入", "開關量2嚴重故障輸入", "開關量3嚴重故障輸入", "一路電壓不平衡", "一路電壓異常", _
        "二路電壓不平衡", "二路電壓異常", "油機1故障", "油機2故障", "油機1停機失敗", "油機2停機失敗", "開關量1告警輸入", "開關量2告警輸入", _
        "開關量3告警輸入", "可編程輸入口1", "可編程輸入口2", "可編程輸出口1", "可編程輸出口2", "可編程輸出口3", "可編程輸出口4", "QS1合閘控制輸出", _
        "QS1分閘控制輸出", "QS2合閘控制輸出", "QS2分閘控制輸出", "開關脫扣", "故障報警", "S1負載過流警告", "S2負載過流警告", "強制分斷警告報警", _
        "電池欠壓警告", "電池過壓警告", "同步失敗警告", "S1合閘失敗", "S1分閘失敗", "S2合閘失敗", "S2分閘失敗", "S1負載過流跳閘", "S2負載過流跳閘", _
        "強制分斷故障", "S1發電機組故障", "S2發電機組故障", "開關脫扣報警", "同步失敗故障", "QS1開關合閘狀態", "QS2開關合閘狀態", "手動", _
        "自動", "S1合閘", "S1分閘", "S1主用", "報警復位", "發電機組開機", "發電機組停機", "S2合閘", "S2分閘", "S2主用", "分閘狀態", _
        "自投自復", "自投不自復", "QS1開關脫扣故障", "分閘控制輸出"}
    ''' <summary>
    ''' English labels, indexed by UseStr value exactly like UseStr_TW, and also 74 entries long.
    ''' For example, UseStr.QS1开关合闸状态 has value 56, which selects "QS1 Closed Input" here and
    ''' "QS1開關合閘狀態" in the Traditional table.
    ''' </summary>
    Dim UseStr_E() As String = New String() {"Master", "Standby", "Warn Alarm", "S1 Normal", "S1 Closed", "S2 Normal", "S2 Closed", _
        "Mains", "AC Genset", "DC Genset", "Genset1 Abnormal", "Genset2 Abnormal", "Transition Fault", _
        "Input1 Critical Fault", "Input2 Critical Fault", "Input3 Critical Fault", "S1 Volt Unbalance", _
        "S1 unavailable", "S2 Volt Unbalance", "S2 unavailable", "Genset1 Fault", "Genset2 Fault", _
        "Genset1 Stop Fail", "Genset2 Stop Fail", "Input1 Warn", "Input2 Warn", "Input3 Warn", _
        "Digital Input 1", "Digital Input 2", "Digital Output 1", "Digital Output 2", "Digital Output 3", _
        "Digital Output 4", "QS1 Close Control", "QS1 Open Control", "QS2 Close Control", "QS2 Open Control", _
        "Breaker Trip", "Fault Alarm", "S1 Load Overcurrent Warn", "S2 Load Overcurrent Warn", _
        "Forced Open Warn", "Battery Under Volt", "Battery Over Volt", "Sync Fail Warn", "QS1 Failed to Close", _
        "QS1 Failed to Open", "QS2 Failed to Close", "QS2 Failed to Open", "S1 Load Overcurrent Trip", _
        "S2 Load Overcurrent Trip", "Forced Open Fault", "S1 Genset Fault", "S2 Genset Fault", _
        "Switch Trip Alarm", "Sync Fail Fault", "QS1 Closed Input", "QS2 Closed Input", "Manual", _
        "Auto", "QS1 Close", "QS1 Open", "S1 Master", "Alarm Reset", "Genset Start Output", _
        "Genset Stop", "QS2 Close", "QS2 Open", "S2 Master", "Opened Input", "AutoTrans./Res.", _
        "AutoTrans/NonRes", "QS1 Breaker Trip Fault", "Open Control"}

    ''' <summary>
    ''' The form's code needs these controls declared WithEvents so that Handles clauses can attach
    ''' to them. PictureBox68 to PictureBox70, Label12, Label17 and Label18 all have handlers below.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox70 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox69 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox68 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox


    ''' <summary>
    ''' Sets every caption on the monitoring form for the language in LanguageSoft. Any value other
    ''' than the two Chinese options falls through to English. Literal captions are repeated in each
    ''' branch, while captions drawn from GetStr pass the same enum value in every branch and let
    ''' GetStr pick the language table.
    ''' </summary>
    Private Sub Linguister()
        If LanguageSoft = Language.简体中文 Then
            Me.Btn_11.Text = "输出"
            Me.Button1.Text = "输出"
            Me.Button3.Text = "输出"
            Me.Button5.Text = "输出"
            Me.Btn_12.Text = "不输出"
            Me.Button2.Text = "不输出"
            Me.Button4.Text = "不输出"
            Me.Button6.Text = "不输出"

            Me.GroupBox2.Text = "第一路"
            Me.Label1.Text = "电压过高"
            Me.Label2.Text = "电压过低"
            Me.Label3.Text = "缺相"
            Me.Label4.Text = "逆相"
            Me.Label5.Text = "过频"
            Me.Label6.Text = "欠频"

            Me.GroupBox1.Text = "第二路"
            Me.Label56.Text = "电压过高"
            Me.Label55.Text = "电压过低"
            Me.Label16.Text = "缺相"
            Me.Label15.Text = "逆相"
            Me.Label14.Text = "过频"
            Me.Label13.Text = "欠频"

            Me.GroupBox10.Text = "状态"
            ' The status labels start from fixed entries of the per-language status arrays: index
            ' 2 for S1 and S2, index 8 for the genset. Those arrays therefore need at least 3 and
            ' 9 entries respectively.
            Me.lbl_Status_S1.Text = Status_S1_C(2)
            Me.lbl_Status_S2.Text = Status_S2_C(2)
            Me.lbl_Status_Gen.Text = Status_Gen_C(8)
            Me.lbl_Status_ATS.Text = "开关状态"

            Me.GroupBox3.Text = "输入口"
            Me.Label65.Text = "可编程输入口1"
            Me.Label64.Text = "可编程输入口2"
            ' GetStr is called with the same UseStr value in all three branches. Only LanguageSoft
            ' decides which table the text comes from.
            Me.Label61.Text = GetStr(UseStr.QS1开关合闸状态)
            Me.Label60.Text = GetStr(UseStr.QS2开关合闸状态)
            Me.Label40.Text = GetStr(UseStr.分闸状态)

            Me.GroupBox7.Text = "输出口"
            Me.Label74.Text = GetStr(UseStr.可编程输出口1)
            Me.Label73.Text = GetStr(UseStr.可编程输出口2)
            Me.Label72.Text = GetStr(UseStr.可编程输出口3)
            Me.Label71.Text = GetStr(UseStr.可编程输出口4)
            Me.Label34.Text = GetStr(UseStr.发电机组开机)
            Me.Label35.Text = GetStr(UseStr.QS1合闸控制输出)
            Me.Label32.Text = GetStr(UseStr.QS2合闸控制输出)
            Me.Label83.Text = GetStr(UseStr.分闸控制输出)

            ' Only the group captions for time and version are set here. The product, version and
            ' date value labels themselves are not touched by this method.
            Me.GroupBox4.Text = "控制器时间"
            Me.GroupBox9.Text = "版本信息"
            Me.Label76.Text = "产品型号："
            Me.Label77.Text = "软件版本："

            Me.Label20.Text = "软件发布日期："

            Me.GroupBox8.Text = "报警"
            Me.Label57.Text = GetStr(UseStr.警告报警)
            Me.Label10.Text = GetStr(UseStr.故障报警)
            ' Label12, Label17, Label18, Label87, Label88, Label19, Label23, Label9 and Label11
            ' act as clickable commands, each wired to a Click handler further down. Their
            ' captions therefore name an action rather than a status.
            Me.Label12.Text = "QS1合闸"
            Me.Label17.Text = "分闸"
            Me.Label18.Text = "QS2合闸"
            Me.Label87.Text = "S1切换优先"
            Me.Label88.Text = "S2切换优先"
            Me.Label19.Text = "S1机组开机"
            Me.Label23.Text = "S1机组停机"
            Me.Label9.Text = "S2机组开机"
            Me.Label11.Text = "S2机组停机"
        ElseIf (LanguageSoft = Language.繁体中文) Then
            Me.Btn_11.Text = "輸出"
            Me.Button1.Text = "輸出"
            Me.Button3.Text = "輸出"
            Me.Button5.Text = "輸出"
            Me.Btn_12.Text = "不輸出"
            Me.Button2.Text = "不輸出"
            Me.Button4.Text = "不輸出"
            Me.Button6.Text = "不輸出"

            Me.GroupBox2.Text = "第一路"
            Me.Label1.Text = "電壓過高"
            Me.Label2.Text = "電壓過低"
            Me.Label3.Text = "缺相"
            Me.Label4.Text = "逆相"
            Me.Label5.Text = "過頻"
            Me.Label6.Text = "欠頻"

            Me.GroupBox1.Text = "第二路"
            Me.Label56.Text = "電壓過高"
            Me.Label55.Text = "電壓過低"
            Me.Label16.Text = "缺相"
            Me.Label15.Text = "逆相"
            Me.Label14.Text = "過頻"
            Me.Label13.Text = "欠頻"

            Me.GroupBox10.Text = "狀態"
            ' The same indexes 2 and 8 are used as in the Simplified branch, so all three language
            ' variants of each status array must line up.
            Me.lbl_Status_S1.Text = Status_S1_TW(2)
            Me.lbl_Status_S2.Text = Status_S2_TW(2)
            Me.lbl_Status_Gen.Text = Status_Gen_TW(8)
            Me.lbl_Status_ATS.Text = "開關狀態"

            Me.GroupBox3.Text = "輸入口"
            Me.Label65.Text = "可編程輸入口1"
            Me.Label64.Text = "可編程輸入口2"

            Me.Label61.Text = GetStr(UseStr.QS1开关合闸状态)
            Me.Label60.Text = GetStr(UseStr.QS2开关合闸状态)
            Me.Label40.Text = GetStr(UseStr.分闸状态)

            Me.GroupBox7.Text = "輸出口"
            Me.Label74.Text = GetStr(UseStr.可编程输出口1)
            Me.Label73.Text = GetStr(UseStr.可编程输出口2)
            Me.Label72.Text = GetStr(UseStr.可编程输出口3)
            Me.Label71.Text = GetStr(UseStr.可编程输出口4)

            Me.Label34.Text = GetStr(UseStr.发电机组开机)
            Me.Label35.Text = GetStr(UseStr.QS1合闸控制输出)
            Me.Label32.Text = GetStr(UseStr.QS2合闸控制输出)
            Me.Label83.Text = GetStr(UseStr.分闸控制输出)
            Me.GroupBox4.Text = "控制器時間"
            Me.GroupBox9.Text = "版本信息"
            Me.Label76.Text = "産品型號："
            Me.Label77.Text = "軟件版本："
            Me.Label20.Text = "軟件發布日期："
            Me.GroupBox8.Text = "報警"
            Me.Label57.Text = GetStr(UseStr.警告报警)
            Me.Label10.Text = GetStr(UseStr.故障报警)
            Me.Label12.Text = "QS1合閘"
            Me.Label17.Text = "分閘"
            Me.Label18.Text = "QS2合閘"
            Me.Label87.Text = "S1切換優先"
            Me.Label88.Text = "S2切換優先"
            Me.Label19.Text = "S1機組開機"
            Me.Label23.Text = "S1機組停機"
            Me.Label9.Text = "S2機組開機"
            Me.Label11.Text = "S2機組停機"
        Else
            ' In English, the four output button pairs read ON/OFF. These are the same buttons
            ' that are captioned output/no output in Chinese.
            Me.Btn_11.Text = "ON"
            Me.Button1.Text = "ON"
            Me.Button3.Text = "ON"
            Me.Button5.Text = "ON"
            Me.Btn_12.Text = "OFF"
            Me.Button2.Text = "OFF"
            Me.Button4.Text = "OFF"
            Me.Button6.Text = "OFF"
            Me.GroupBox2.Text = "S1"
            Me.Label1.Text = "Over Volt"
            Me.Label2.Text = "Under Volt"
            Me.Label3.Text = "Loss of Phase"
            Me.Label4.Text = "Phase Sequence Wrong"
            Me.Label5.Text = "Over Freq"
            Me.Label6.Text = "Under Freq"

            Me.GroupBox1.Text = "S2"
            Me.Label56.Text = "Over Volt"
            Me.Label55.Text = "Under Volt"
            Me.Label16.Text = "Loss of Phase"
            Me.Label15.Text = "Phase Sequence Wrong"
            Me.Label14.Text = "Over Freq"
            Me.Label13.Text = "Under Freq"

            Me.GroupBox10.Text = "Status"
            ' The same index 2 and 8 rule applies here for the English status arrays.
            Me.lbl_Status_S1.Text = Status_S1_E(2)
            Me.lbl_Status_S2.Text = Status_S2_E(2)
            Me.lbl_Status_Gen.Text = Status_Gen_E(8)
            Me.lbl_Status_ATS.Text = "ATS Status"

            Me.GroupBox3.Text = "Inputs"
            Me.Label65.Text = "Digital Input 1"
            Me.Label64.Text = "Digital Input 2"
            Me.Label61.Text = GetStr(UseStr.QS1开关合闸状态)
            Me.Label60.Text = GetStr(UseStr.QS2开关合闸状态)
            Me.Label40.Text = GetStr(UseStr.分闸状态)

            Me.GroupBox7.Text = "Outputs"
            Me.Label74.Text = GetStr(UseStr.可编程输出口1)
            Me.Label73.Text = GetStr(UseStr.可编程输出口2)
            Me.Label72.Text = GetStr(UseStr.可编程输出口3)
            Me.Label71.Text = GetStr(UseStr.可编程输出口4)
            Me.Label34.Text = GetStr(UseStr.发电机组开机)
            Me.Label35.Text = GetStr(UseStr.QS1合闸控制输出)
            Me.Label32.Text = GetStr(UseStr.QS2合闸控制输出)
            Me.Label83.Text = GetStr(UseStr.分闸控制输出)

            Me.GroupBox4.Text = "Module Date and Time"
            Me.GroupBox9.Text = "Version Information"
            Me.Label76.Text = "Module Name:"
            Me.Label77.Text = "Software Version:"
            Me.Label20.Text = "Software Issue Date:"
            Me.GroupBox8.Text = "Alarms"
            Me.Label57.Text = GetStr(UseStr.警告报警)
            Me.Label10.Text = GetStr(UseStr.故障报警)
            Me.Label12.Text = "QS1 Close"
            Me.Label17.Text = "Open"
            Me.Label18.Text = "QS2 Close"
            Me.Label87.Text = "S1 Priority"
            Me.Label88.Text = "S2 Priority"
            Me.Label19.Text = "S1 Genset Start"
            Me.Label23.Text = "S1 Genset Stop"
            Me.Label9.Text = "S2 Genset Start"
            Me.Label11.Text = "S2 Genset Stop"


        End If
    End Sub

    ''' <summary>
    ''' Keys for the label tables. Its numeric values are the indexes into UseStr_C, UseStr_TW and
    ''' UseStr_E, so the tables must follow this exact order. The trailing comments mark some of the
    ''' values (7, 9, 10, 11, 20) as a check when counting.
    ''' </summary>
    Private Enum UseStr
        主用 = 0
        备用
        警告报警
        一路电压正常
        一路合闸指示
        二路电压正常
        二路合闸指示
        市电     '7 
        交流油机
        直流油机  '9
        油机1运行异常 '  10
        油机2运行异常 ' 11
        开关转换失败
        开关量1严重故障输入
        开关量2严重故障输入
        开关量3严重故障输入
        一路电压不平衡
        一路电压异常
        二路电压不平衡
        二路电压异常
        油机1故障    '20              
        油机2故障
        油机1停机失败
        油机2停机失败
        开关量1告警输入
        开关量2告警输入
        开关量3告警输入
        可编程输入口1
        可编程输入口2
        可编程输出口1
        可编程输出口2
        可编程输出口3
        可编程输出口4
        ''' <summary>
        ''' From here the names contain ASCII QS1/QS2/S1/S2 prefixes. They are still part of the
        ''' GetNames output and so are shown verbatim as Simplified Chinese labels.
        ''' </summary>
        QS1合闸控制输出
        QS1分闸控制输出
        QS2合闸控制输出
        QS2分闸控制输出
        开关脱扣
        故障报警
        S1负载过流警告
        S2负载过流警告
        强制分断警告报警
        电池欠压警告
        电池过压警告
        同步失败警告
        S1合闸失败
        S1分闸失败
        S2合闸失败
        S2分闸失败
        S1负载过流跳闸
        S2负载过流跳闸
        强制分断故障
        S1发电机组故障
        S2发电机组故障
        开关脱扣报警
        同步失败故障
        QS1开关合闸状态
        QS2开关合闸状态
        手动
        自动
        S1合闸
        S1分闸
        S1主用
        报警复位
        发电机组开机
        发电机组停机
        S2合闸
        S2分闸
        S2主用
        分闸状态
        自投自复
        自投不自复
        QS1开关脱扣故障
        分闸控制输出
    End Enum

    ''' <summary>
    ''' Returns the label for one UseStr key by using the enum's numeric value as an array index
    ''' into the table for the current language. For example, UseStr.分闸控制输出 has value 73 and yields
    ''' "Open Control" when the language is neither Chinese option. An out-of-range value would
    ''' throw, because no bounds check is made.
    ''' </summary>
    Private Function GetStr(ByVal _UseStr As UseStr) As String
        If LanguageSoft = Language.简体中文 Then
            Return UseStr_C(_UseStr)
        ElseIf (LanguageSoft = Language.繁体中文) Then
            Return UseStr_TW(_UseStr)
        Else
            Return UseStr_E(_UseStr)
        End If
    End Function

    ''' <summary>
    ''' The four output button pairs share one pattern. The "on" button sets RemoteControlFlag to 1
    ''' and the "off" button sets it to 0, while both send the same ComCmd.RemoteControl code: 13
    ''' for Btn_11/Btn_12, 14 for Button1/2, 15 for Button3/4, 16 for Button5/6.
    ''' </summary>
    Private Sub Btn_11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_11.Click
        RemoteControlFlag = 1
        ComCmd.RemoteControl = 13
        ' Every command handler on this form writes RemoteControlFlag and ComCmd.RemoteControl
        ' first and sets WorkNum to 8 last. New handlers should keep that order so both values are
        ' in place when WorkNum changes.
        WorkNum = 8
    End Sub

    Private Sub Btn_12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_12.Click
        RemoteControlFlag = 0
        ComCmd.RemoteControl = 13
        WorkNum = 8
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        RemoteControlFlag = 1
        ComCmd.RemoteControl = 14
        WorkNum = 8
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        RemoteControlFlag = 0
        ComCmd.RemoteControl = 14
        WorkNum = 8
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        RemoteControlFlag = 1
        ComCmd.RemoteControl = 15
        WorkNum = 8
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        RemoteControlFlag = 0
        ComCmd.RemoteControl = 15
        WorkNum = 8
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        RemoteControlFlag = 1
        ComCmd.RemoteControl = 16
        WorkNum = 8
    End Sub

    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        RemoteControlFlag = 0
        ComCmd.RemoteControl = 16
        WorkNum = 8
    End Sub


    ''' <summary>
    ''' Shows or hides an ON/OFF button pair together, depending on how the given output is
    ''' configured in ModConfig. Both buttons always end up with the same visibility.
    ''' </summary>
    Private Sub RemoteOutput(ByVal Index As Enums.Config_Output, ByVal btn1 As Button, ByVal btn2 As Button)

        ' Only the configuration value 34 exposes the pair. Any other value, including 0, hides
        ' both buttons.
        If ModConfig(Index) = 34 Then
            btn1.Visible = True
            btn2.Visible = True
        Else
            btn1.Visible = False
            btn2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Manual-mode picture. It uses command code 5 with flag 0, while the Auto picture below uses
    ''' the same code 5 with flag 1, so the flag alone selects between the two modes.
    ''' </summary>
    Private Sub PictureBox68_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox68.Click

        RemoteControlFlag = 0
        ComCmd.RemoteControl = 5
        WorkNum = 8
    End Sub

    Private Sub PictureBox69_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox69.Click
        RemoteControlFlag = 1
        ComCmd.RemoteControl = 5
        WorkNum = 8
    End Sub

    ''' <summary>
    ''' Reset picture. It sends its own command code, 8, with the flag set to 1.
    ''' </summary>
    Private Sub PictureBox70_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox70.Click
        RemoteControlFlag = 1
        ComCmd.RemoteControl = 8
        WorkNum = 8
    End Sub

    ''' <summary>
    ''' Shared hover handler for the three mode pictures. It works on the sender, so one routine
    ''' serves all three.
    ''' </summary>
    Private Sub PictureBox68_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox68.MouseEnter, PictureBox69.MouseEnter, PictureBox70.MouseEnter
        Dim sp As PictureBox

        sp = DirectCast(sender, PictureBox)

        ' A translucent tint with alpha 50 out of 255 highlights the hovered picture without
        ' hiding its image.
        sp.BackColor = Color.FromArgb(50, 172, 0, 247)
        ' Tag holds a Boolean hover marker. MouseLeave sets it back to False.
        sp.Tag = True


        Select Case sp.Name

            Case ""

        End Select

    End Sub

    ''' <summary>
    ''' Undoes MouseEnter: it clears the tint to transparent and resets the hover marker in Tag.
    ''' </summary>
    Private Sub PictureBox68_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox68.MouseLeave, PictureBox69.MouseLeave, PictureBox70.MouseLeave
        Dim sp As PictureBox

        sp = DirectCast(sender, PictureBox)
        ' Setting BackColor to Transparent assumes the control supports a transparent background,
        ' which PictureBox does.
        sp.BackColor = Color.Transparent
        sp.Tag = False

        Select Case sp.Name

            Case ""

        End Select
    End Sub

    ''' <summary>
    ''' Swaps in the pressed image for whichever picture was pressed. The tooltip is also assigned
    ''' here, so a picture shows no tooltip until it has been pressed once.
    ''' </summary>
    Private Sub PictureBox68_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox68.MouseDown, PictureBox69.MouseDown, PictureBox70.MouseDown
        Dim sp As PictureBox

        sp = DirectCast(sender, PictureBox)
        sp.Cursor = Cursors.Hand

        ' The sender is matched by control Name against the three known pictures. A sender with
        ' another name keeps its image unchanged.
        Select Case sp.Name
            Case PictureBox68.Name
                ToolTip1.SetToolTip(sp, "manual")
                sp.Image = My.Resources._man_click
            Case PictureBox69.Name
                ToolTip1.SetToolTip(sp, "Auto")
                sp.Image = My.Resources._auto_click
            Case PictureBox70.Name
                ToolTip1.SetToolTip(sp, "Reset")
                sp.Image = My.Resources._reset_click
        End Select
    End Sub

    ''' <summary>
    ''' Restores the normal image on release. Each case must mirror the MouseDown case for the same
    ''' picture, or the pressed image stays visible.
    ''' </summary>
    Private Sub PictureBox68_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox68.MouseUp, PictureBox69.MouseUp, PictureBox70.MouseUp

        Dim sp As PictureBox

        sp = DirectCast(sender, PictureBox)
        ' The cursor is set on both press and release. Nothing on this form ever sets it back to
        ' the default.
        sp.Cursor = Cursors.Hand
        Select Case sp.Name
            Case PictureBox68.Name
                sp.Image = My.Resources._man
            Case PictureBox69.Name
                sp.Image = My.Resources._auto
            Case PictureBox70.Name
                sp.Image = My.Resources._reset
        End Select
    End Sub

    ''' <summary>
    ''' Clicking the S1 priority caption sends code 6 and the S2 priority caption sends code 7. Both
    ''' use flag 1.
    ''' </summary>
    Private Sub Label87_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label87.Click
        RemoteControlFlag = 1
        ComCmd.RemoteControl = 6
        WorkNum = 8
    End Sub

    Private Sub Label88_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label88.Click
        RemoteControlFlag = 1
        ComCmd.RemoteControl = 7
        WorkNum = 8
    End Sub

    ''' <summary>
    ''' Runs on both show and hide. Focus returns False and has no effect when CheckBox1 cannot take
    ''' focus, for example while the form is hidden.
    ''' </summary>
    Private Sub frmWatch_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Me.CheckBox1.Focus()
    End Sub

    ''' <summary>
    ''' The four genset captions send consecutive codes, all with flag 1: S1 start 9, S1 stop 10, S2
    ''' start 11, S2 stop 12.
    ''' </summary>
    Private Sub Label19_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label19.Click
        RemoteControlFlag = 1
        ComCmd.RemoteControl = 9
        WorkNum = 8
    End Sub

    Private Sub Label23_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label23.Click

        RemoteControlFlag = 1
        ComCmd.RemoteControl = 10
        WorkNum = 8
    End Sub

    Private Sub Label9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label9.Click
        RemoteControlFlag = 1
        ComCmd.RemoteControl = 11
        WorkNum = 8
    End Sub

    Private Sub Label11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label11.Click
        RemoteControlFlag = 1
        ComCmd.RemoteControl = 12
        WorkNum = 8
    End Sub

    ''' <summary>
    ''' The breaker captions send codes 1 (QS1 close, Label12), 2 (open, Label17) and 3 (QS2 close,
    ''' Label18), each with flag 1.
    ''' </summary>
    Private Sub Label12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label12.Click
        RemoteControlFlag = 1
        ComCmd.RemoteControl = 1
        WorkNum = 8
    End Sub

    Private Sub Label17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label17.Click
        RemoteControlFlag = 1
        ComCmd.RemoteControl = 2
        WorkNum = 8
    End Sub

    Private Sub Label18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label18.Click
        RemoteControlFlag = 1
        ComCmd.RemoteControl = 3
        WorkNum = 8
    End Sub
End Class
