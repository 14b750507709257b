' Shows a live view of a connected module's state, refreshed on every Timer1 tick from the shared
' arrays BitData, RealTimeData, ModConfig and ModuleData, which this form only reads. Load starts
' the timer and sets ComCmd.RMonitorConfig to True, and FormClosed sets it back to False, so these
' two handlers raise the flag for the form's lifetime. Each tick first checks the communication
' error flags and compares MonitorModName with ModName. If that check fails, the tick puts
' indicators, captions and alarm lists into a neutral idle look and returns. Otherwise it decodes
' single bits and code words into LED images, paired visibility, status texts and two blinking
' alarm lists, using helpers such as SetLed, SetInput, SetLedOutPut, RemoteOutput, GetStr and
' GetDisplayStr. Two small handlers add hover tooltips to PicLed1 and PicLed2.
Partial Public Class frmWatch
    Inherits System.Windows.Forms.Form

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox28 As System.Windows.Forms.PictureBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents lbl_Status_S1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Status_ATS As System.Windows.Forms.Label
    Friend WithEvents lbl_Status_Gen As System.Windows.Forms.Label
    Friend WithEvents lbl_Status_S2 As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Btn_12 As System.Windows.Forms.Button
    Friend WithEvents Btn_11 As System.Windows.Forms.Button
    Friend WithEvents PicL4 As System.Windows.Forms.PictureBox
    Friend WithEvents PicL2 As System.Windows.Forms.PictureBox
    Friend WithEvents PicLed1 As System.Windows.Forms.PictureBox
    Friend WithEvents PicL3 As System.Windows.Forms.PictureBox
    Friend WithEvents PicL1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox61 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox57 As System.Windows.Forms.PictureBox
    Friend WithEvents PicLed2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox58 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox59 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox76 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox77 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox78 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox79 As System.Windows.Forms.PictureBox
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox29 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox32 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox37 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox33 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox36 As System.Windows.Forms.PictureBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The data is only decoded when both error flags are clear and MonitorModName matches
        ' ModName. In any other case the idle branch runs and the method returns before reading
        ' any of the data arrays.
        If ComData_Err Or Com_Err Or Not MonitorModName = ModName Then

            Label24.Text = ""
            ' In the idle look both PicLed images are c1 and each PicL pair shows its first
            ' member, which is the same look the live branch gives when the matching bits are
            ' clear.
            PicLed1.Image = My.Resources.c1
            PicLed2.Image = My.Resources.c1
            ' The live branch always lights exactly one of PictureBox57 and PictureBox61, but the
            ' idle look greys both.
            PictureBox57.Image = My.Resources.Gray_ULight
            PictureBox61.Image = My.Resources.Gray_ULight
            PicL1.Visible = True
            PicL2.Visible = False
            PicL3.Visible = True
            PicL4.Visible = False

            ' Label89, Panel3 and Panel4 stay hidden until valid data arrives, and the live branch
            ' shows them again.
            Label89.Visible = False
            Panel3.Visible = False
            Panel4.Visible = False
            ' Here the input captions fall back to fixed GetStr text. In the live branch the first
            ' two come from ModConfig(82) and ModConfig(84) instead.
            Label65.Text = GetStr(UseStr.可编程输入口1)
            Label64.Text = GetStr(UseStr.可编程输入口2)
            Label61.Text = GetStr(UseStr.QS1开关合闸状态)
            Label60.Text = GetStr(UseStr.QS2开关合闸状态)
            Label40.Text = GetStr(UseStr.分闸状态)

            ' This loop assumes every control inside Panel5 is a PictureBox, because any other
            ' control type would raise an InvalidCastException here. The Panel2 loop below relies
            ' on the same rule.
            For Each pic As PictureBox In Panel5.Controls
                pic.Image = My.Resources.开关_断
            Next

            Label74.Text = GetStr(UseStr.可编程输出口1)
            Label73.Text = GetStr(UseStr.可编程输出口2)
            Label72.Text = GetStr(UseStr.可编程输出口3)
            Label71.Text = GetStr(UseStr.可编程输出口4)
            Label34.Text = GetStr(UseStr.发电机组开机)
            Label35.Text = GetStr(UseStr.QS1合闸控制输出)
            Label32.Text = GetStr(UseStr.QS2合闸控制输出)
            Label83.Text = GetStr(UseStr.分闸控制输出)

            For Each pic As PictureBox In Panel2.Controls
                pic.Image = My.Resources.Gray_ULight
            Next

            ' The name, version and both date labels show placeholders until the data is valid.
            Label75.Text = "---"
            Label66.Text = "---"
            Label59.Text = "---"
            Label21.Text = "---"
            ' No alarm is current while the controller is not read.
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            ' The counts are reset to (0) and both backgrounds to White, so a blink that was
            ' running does not stay frozen on Yellow or Red.
            Label57.Text = GetStr(UseStr.警告报警) & "(0)"
            Label10.Text = GetStr(UseStr.故障报警) & "(0)"
            Label57.BackColor = Color.White
            Label10.BackColor = Color.White
            Exit Sub
        End If

        Label89.Visible = True

        ' Bits 10 and 11 of BitData(0) pick index 0 or 1 of the ACMainUse tables only when exactly
        ' one of them is set. If both are set or both are clear, the label is left empty.
        If BitState(BitData(0), 10) And Not BitState(BitData(0), 11) Then
            Label24.Text = GetDisplayStr(ACMainUse_C, ACMainUse_TW, ACMainUse_E, 0)
        ElseIf Not BitState(BitData(0), 10) And BitState(BitData(0), 11) Then
            Label24.Text = GetDisplayStr(ACMainUse_C, ACMainUse_TW, ACMainUse_E, 1)
        Else
            Label24.Text = ""
        End If

        If BitState(BitData(7), 15) Then
            Label89.Text = GetStr(UseStr.自投自复)
        Else
            Label89.Text = GetStr(UseStr.自投不自复)
        End If

        If BitState(BitData(1), 0) Then
            PicLed1.Image = My.Resources.c2
        Else
            PicLed1.Image = My.Resources.c1
        End If

        ' Each PicL pair is kept complementary, so exactly one member of the pair is visible after
        ' every tick.
        If BitState(BitData(5), 13) Then
            PicL1.Visible = False
            PicL2.Visible = True
        Else
            PicL1.Visible = True
            PicL2.Visible = False
        End If

        If BitState(BitData(2), 0) Then
            PicLed2.Image = My.Resources.c2
        Else
            PicLed2.Image = My.Resources.c1
        End If

        If BitState(BitData(5), 14) Then
            PicL3.Visible = False
            PicL4.Visible = True
        Else
            PicL3.Visible = True
            PicL4.Visible = False
        End If

        ' Bit 8 of BitData(0) lights PictureBox57 and PictureBox61 in opposition: when the bit is
        ' set, 61 is lit, and when it is clear, 57 is lit.
        If BitState(BitData(0), 8) Then
            PictureBox57.Image = My.Resources.Gray_ULight
            PictureBox61.Image = My.Resources.LED亮
        Else
            PictureBox57.Image = My.Resources.LED亮
            PictureBox61.Image = My.Resources.Gray_ULight
        End If

        ' When ModConfig(5) equals 3, Label9 and Label11 are hidden and the S1 prefix is dropped
        ' from the captions. The captions are literals chosen per language, so any LanguageSoft
        ' other than the two Chinese values gets the English pair.
        If ModConfig(5) = 3 Then
            Label9.Visible = False
            Label11.Visible = False
            If LanguageSoft = Language.简体中文 Then
                Label19.Text = "机组开机"
                Label23.Text = "机组停机"
            ElseIf LanguageSoft = Language.繁体中文 Then
                Label19.Text = "機組開機"
                Label23.Text = "機組停機"
            Else
                Label19.Text = "Genset Start"
                Label23.Text = "Genset Stop"
            End If
        Else
            Label9.Visible = True
            Label11.Visible = True
            If LanguageSoft = Language.简体中文 Then
                Label19.Text = "S1机组开机"
                Label23.Text = "S1机组停机"
            ElseIf LanguageSoft = Language.繁体中文 Then
                Label19.Text = "S1機組開機"
                Label23.Text = "S1機組停機"
            Else
                Label19.Text = "S1 Genset Start"
                Label23.Text = "S1 Genset Stop"
            End If
        End If


        ' Each status uses two RealTimeData words: the even word picks the text from the tables
        ' and the odd word adds a time. A zero odd word adds nothing. If bit 15 is set, the low 15
        ' bits go to DisplayTime_min, and otherwise the whole value goes to DisplayTime_sec. For
        ' example, &H8005 passes 5 to DisplayTime_min, while 30 passes 30 to DisplayTime_sec.
        If RealTimeData(35) = 0 Then
            lbl_Status_S1.Text = GetDisplayStr(Status_S1_C, Status_S1_TW, Status_S1_E, RealTimeData(34))
        Else
            If BitState(RealTimeData(35), 15) Then
                lbl_Status_S1.Text = GetDisplayStr(Status_S1_C, Status_S1_TW, Status_S1_E, RealTimeData(34)) & " " & DisplayTime_min(RealTimeData(35) And &H7FFF)
            Else
                lbl_Status_S1.Text = GetDisplayStr(Status_S1_C, Status_S1_TW, Status_S1_E, RealTimeData(34)) & " " & DisplayTime_sec(RealTimeData(35))
            End If
        End If

        ' Words 36 and 37 are decoded the same way for S2.
        If RealTimeData(37) = 0 Then
            lbl_Status_S2.Text = GetDisplayStr(Status_S2_C, Status_S2_TW, Status_S2_E, RealTimeData(36))
        Else
            If BitState(RealTimeData(37), 15) Then
                lbl_Status_S2.Text = GetDisplayStr(Status_S2_C, Status_S2_TW, Status_S2_E, RealTimeData(36)) & " " & DisplayTime_min(RealTimeData(37) And &H7FFF)
            Else
                lbl_Status_S2.Text = GetDisplayStr(Status_S2_C, Status_S2_TW, Status_S2_E, RealTimeData(36)) & " " & DisplayTime_sec(RealTimeData(37))
            End If
        End If

        ' Words 38 and 39 are decoded the same way for the generator status.
        If RealTimeData(39) = 0 Then
            lbl_Status_Gen.Text = GetDisplayStr(Status_Gen_C, Status_Gen_TW, Status_Gen_E, RealTimeData(38))
        Else
            If BitState(RealTimeData(39), 15) Then
                lbl_Status_Gen.Text = GetDisplayStr(Status_Gen_C, Status_Gen_TW, Status_Gen_E, RealTimeData(38)) & " " & DisplayTime_min(RealTimeData(39) And &H7FFF)
            Else
                lbl_Status_Gen.Text = GetDisplayStr(Status_Gen_C, Status_Gen_TW, Status_Gen_E, RealTimeData(38)) & " " & DisplayTime_sec(RealTimeData(39))
            End If
        End If


        ' Words 40 and 41 are decoded the same way for the ATS status.
        If RealTimeData(41) = 0 Then
            lbl_Status_ATS.Text = GetDisplayStr(Status_ATS_C, Status_ATS_TW, Status_ATS_E, RealTimeData(40))
        Else
            If BitState(RealTimeData(41), 15) Then
                lbl_Status_ATS.Text = GetDisplayStr(Status_ATS_C, Status_ATS_TW, Status_ATS_E, RealTimeData(40)) & " " & DisplayTime_min(RealTimeData(41) And &H7FFF)
            Else
                lbl_Status_ATS.Text = GetDisplayStr(Status_ATS_C, Status_ATS_TW, Status_ATS_E, RealTimeData(40)) & " " & DisplayTime_sec(RealTimeData(41))
            End If
        End If


        ' Str1 and Str2 serve only as loop variables in the two alarm-list comparisons below.
        Dim Str1 As String
        Dim Str2 As String

        Panel3.Visible = True
        Panel4.Visible = True

        ' Both banks of six LEDs use the same bit numbers, 9 to 14, with first argument 1 and 2.
        ' Bits 13 and 14 go to the third and fourth box of each bank, and bits 11 and 12 go to the
        ' last two.
        SetLed(1, 9, PictureBox1, False)
        SetLed(1, 10, PictureBox2, False)
        SetLed(1, 13, PictureBox3, False)
        SetLed(1, 14, PictureBox4, False)
        SetLed(1, 11, PictureBox5, False)
        SetLed(1, 12, PictureBox6, False)

        SetLed(2, 9, PictureBox28, False)
        SetLed(2, 10, PictureBox16, False)
        SetLed(2, 13, PictureBox15, False)
        SetLed(2, 14, PictureBox14, False)
        SetLed(2, 11, PictureBox13, False)
        SetLed(2, 12, PictureBox12, False)

        ' The warnings are collected fresh on every tick from bits 2 to 4 of BitData(4), in that
        ' fixed order.
        Dim WarnList As New List(Of String)
        If BitState(BitData(4), 2) Then
            WarnList.Add(GetStr(UseStr.强制分断警告报警))
        End If
        If BitState(BitData(4), 3) Then
            WarnList.Add(GetStr(UseStr.电池欠压警告))
        End If
        If BitState(BitData(4), 4) Then
            WarnList.Add(GetStr(UseStr.电池过压警告))
        End If
        ' ListBox1 is rebuilt only when the new list has a different count or holds a string that
        ' is not already shown. An unchanged alarm set therefore keeps its items and any selection
        ' across ticks, instead of being cleared on every tick.
        If WarnList.Count <> ListBox1.Items.Count Then
            ListBox1.Items.Clear()
            ListBox1.Items.AddRange(WarnList.ToArray)
        Else
            For Each Str1 In WarnList
                If Not ListBox1.Items.Contains(Str1) Then
                    ListBox1.Items.Clear()
                    ListBox1.Items.AddRange(WarnList.ToArray)
                    Exit For
                End If
            Next
        End If

        If ListBox1.Items.Count > 0 Then
            Label57.Text = GetStr(UseStr.警告报警) & "(" & ListBox1.Items.Count & ")"
            ' Switching between Yellow and White on each tick makes the warning caption blink at
            ' the timer's interval while any warning is listed. An empty list forces White.
            If Label57.BackColor <> Color.Yellow Then
                Label57.BackColor = Color.Yellow
            Else
                Label57.BackColor = Color.White
            End If
        Else
            Label57.Text = GetStr(UseStr.警告报警) & "(0)"
            Label57.BackColor = Color.White
        End If

        ' WarnList is reused for the faults, so it has to be cleared first, or the warning strings
        ' would also appear in ListBox2.
        WarnList.Clear()

        ' The fault entries follow the order of these checks, not bit order: bits 1, 3, 2 and 4 of
        ' BitData(3) first, then bits 10 to 13.
        If BitState(BitData(3), 1) Then
            WarnList.Add(GetStr(UseStr.S1合闸失败))
        End If
        If BitState(BitData(3), 3) Then
            WarnList.Add(GetStr(UseStr.S2合闸失败))
        End If
        If BitState(BitData(3), 2) Then
            WarnList.Add(GetStr(UseStr.S1分闸失败))
        End If
        If BitState(BitData(3), 4) Then
            WarnList.Add(GetStr(UseStr.S2分闸失败))
        End If
        If BitState(BitData(3), 10) Then
            WarnList.Add(GetStr(UseStr.强制分断故障))
        End If
        If BitState(BitData(3), 11) Then
            WarnList.Add(GetStr(UseStr.S1发电机组故障))
        End If
        If BitState(BitData(3), 12) Then
            WarnList.Add(GetStr(UseStr.S2发电机组故障))
        End If
        If BitState(BitData(3), 13) Then
            WarnList.Add(GetStr(UseStr.开关脱扣报警))
        End If
        ' The fault list follows the same rule as the warning list and is rebuilt only when its
        ' count or contents differ.
        If WarnList.Count <> ListBox2.Items.Count Then
            ListBox2.Items.Clear()
            ListBox2.Items.AddRange(WarnList.ToArray)
        Else
            For Each Str2 In WarnList
                If Not ListBox2.Items.Contains(Str2) Then
                    ListBox2.Items.Clear()
                    ListBox2.Items.AddRange(WarnList.ToArray)
                    Exit For
                End If
            Next
        End If

        If ListBox2.Items.Count > 0 Then
            Label10.Text = GetStr(UseStr.故障报警) & "(" & ListBox2.Items.Count & ")"
            ' Switching between Red and White on each tick makes the fault caption blink in the
            ' same way.
            If Label10.BackColor <> Color.Red Then
                Label10.BackColor = Color.Red
            Else
                Label10.BackColor = Color.White
            End If
        Else
            Label10.Text = GetStr(UseStr.故障报警) & "(0)"
            Label10.BackColor = Color.White
        End If

        ' The first two input captions are looked up in the Input tables by the codes in
        ' ModConfig(82) and ModConfig(84).
        Label65.Text = GetDisplayStr(Input_C, Input_TW, Input_E, ModConfig(82))
        Label64.Text = GetDisplayStr(Input_C, Input_TW, Input_E, ModConfig(84))
        Label61.Text = GetStr(UseStr.QS1开关合闸状态)
        Label60.Text = GetStr(UseStr.QS2开关合闸状态)
        Label40.Text = GetStr(UseStr.分闸状态)

        ' SetInput gets first argument 5 with bits 0, 1, 13, 14 and 15, and these calls set the
        ' pictures held in Panel5.
        SetInput(5, 0, PictureBox37)
        SetInput(5, 1, PictureBox36)
        SetInput(5, 13, PictureBox33)
        SetInput(5, 14, PictureBox32)
        SetInput(5, 15, PictureBox29)

        ' Each output caption uses an odd ModConfig index from 87 to 93, the same index that
        ' SetLedOutPut receives below, so a caption and its LED stay tied to one configuration
        ' slot.
        Label74.Text = GetDisplayStr(Output_C, Output_TW, Output_E, ModConfig(87))
        Label73.Text = GetDisplayStr(Output_C, Output_TW, Output_E, ModConfig(89))
        Label72.Text = GetDisplayStr(Output_C, Output_TW, Output_E, ModConfig(91))
        Label71.Text = GetDisplayStr(Output_C, Output_TW, Output_E, ModConfig(93))
        Label34.Text = GetStr(UseStr.发电机组开机)
        Label35.Text = GetStr(UseStr.QS1合闸控制输出)
        Label32.Text = GetStr(UseStr.QS2合闸控制输出)
        Label83.Text = GetStr(UseStr.分闸控制输出)

        ' Each SetLedOutPut call gets the output's code, the ModConfig value at the even index
        ' just before it, first argument 6 and a bit from 0 to 3.
        SetLedOutPut(ModConfig(87), ModConfig(86), 6, 0, PictureBox79, True)
        SetLedOutPut(ModConfig(89), ModConfig(88), 6, 1, PictureBox78, True)
        SetLedOutPut(ModConfig(91), ModConfig(90), 6, 2, PictureBox77, True)
        SetLedOutPut(ModConfig(93), ModConfig(92), 6, 3, PictureBox76, True)

        SetLed(0, 15, PictureBox59, True)
        SetLed(6, 12, PictureBox58, True)
        SetLed(6, 14, PictureBox11, True)
        ' This call passes a Boolean instead of a word and bit pair: PictureBox10 follows whether
        ' bit 15 or bit 13 of BitData(6) is set.
        SetLed(BitState(BitData(6), 15) Or BitState(BitData(6), 13), PictureBox10, True)

        ' Each RemoteOutput call pairs one Config_Output entry with the two buttons that belong to
        ' it.
        RemoteOutput(Config_Output.Btn1, Btn_11, Btn_12)
        RemoteOutput(Config_Output.Btn2, Button1, Button2)
        RemoteOutput(Config_Output.Btn3, Button3, Button4)
        RemoteOutput(Config_Output.Btn4, Button5, Button6)

        ' Once the check has passed, MonitorModName equals ModName, so this label keeps the name
        ' that Load wrote.
        Label75.Text = MonitorModName
        ' The version is rebuilt on every tick. ModuleData(5) is divided by 10 and shown with one
        ' decimal, so 23 shows as V2.3.
        Label66.Text = "V" & Format(ModuleData(5) / 10, "0.0")
        ' ModuleData(7) to ModuleData(9) are each zero-padded to two digits, so a value of 5 shows
        ' as 05.
        Label59.Text = Format(ModuleData(7), "00") & "-" & Format(ModuleData(8), "00") & "-" & Format(ModuleData(9), "00")
        ' The year word gets a literal 20 in front. RealTimeData(46) is shown unpadded in
        ' parentheses, while the other six words are zero-padded to two digits.
        Label21.Text = "20" & Format(RealTimeData(43), "00") & "-" & Format(RealTimeData(44), "00") & "-" & Format(RealTimeData(45), "00") & "(" & RealTimeData(46) & ")" & " " & Format(RealTimeData(47), "00") & ":" & Format(RealTimeData(48), "00") & ":" & Format(RealTimeData(49), "00")

    End Sub

    Private Sub PicLed2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicLed1.MouseEnter, PicLed2.MouseEnter
        Dim Str As String = ""
        ' sender is typed Object, so .name is resolved late-bound and needs late binding to be
        ' allowed. A sender that matches neither name gets an empty tooltip.
        Select Case sender.name
            Case PicLed1.Name
                Str = GetStr(UseStr.一路电压正常)
            Case PicLed2.Name
                Str = GetStr(UseStr.二路电压正常)
        End Select
        ' The text is assigned each time the pointer enters, and the MouseLeave handler hides it
        ' when the pointer leaves.
        ToolTip1.SetToolTip(sender, Str)
    End Sub

    Private Sub PicLed2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicLed1.MouseLeave, PicLed2.MouseLeave
        ToolTip1.Hide(sender)
    End Sub

    Private Sub frmWatch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' This sets RMonitorConfig back to False, undoing the True that Load set.
        ComCmd.RMonitorConfig = False
    End Sub

    Private Sub frmWatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A Windows Forms timer raises Tick on the UI thread, so the first tick cannot run until
        ' this handler returns and the captions below are in place.
        Timer1.Enabled = True
        ComCmd.RMonitorConfig = True
        Call Linguister()

        ' These captions are filled at once, so the form does not show blanks before the first
        ' tick. A failed check on a later tick replaces them with ---.
        Label75.Text = ModName
        Label66.Text = "V" & Format(ModuleData(5) / 10, "0.0")
        Label59.Text = Format(ModuleData(7), "00") & "-" & Format(ModuleData(8), "00") & "-" & Format(ModuleData(9), "00")

        Label87.Tag = True
        Label88.Tag = True
    End Sub

End Class
