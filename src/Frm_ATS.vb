''' <summary>
''' Edits the slice of the shared IndataConfig array at indices 28 to 38 through combo boxes, check
''' boxes and EditConfig controls. On load, captions are set for the current language, the combo
''' lists are filled and the array is copied into the controls. Closing the form copies the controls
''' back into the array. Each time the form becomes visible, ReadValueFlag decides which way the
''' copy runs.
''' </summary>
Public Class Frm_ATS

    Private Sub Frm_ATS_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
    End Sub

    Private Sub Frm_ATS_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Saves the control values back to IndataConfig when the form closes, so edits made since
        ' the last read are kept.
        WriteValue()
    End Sub


    Private Sub Frm_ATS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Linguister()
        ' Each combo box gets three item sets, one per supported language, through the shared
        ' helper.
        Common.ComboBoxAddItems(ComboBox1, Parameter.ATSType_C, Parameter.ATSType_TW, Parameter.ATSType_E)
        Common.ComboBoxAddItems(ComboBox2, Parameter.ATSZTZF_C, Parameter.ATSZTZF_TW, Parameter.ATSZTZF_E)


        Common.ComboBoxAddItems(ComboBox3, Parameter.BreakAction_C, Parameter.BreakAction_TW, Parameter.BreakAction_E)

        ' Runs after the combo boxes are filled, because setting SelectedIndex on an empty list
        ' throws.
        ReadValue()
    End Sub

    Private Sub ReadValue()
        Try


            ' Indices do not follow control order: 35 goes to ComboBox3 and 36 to ComboBox2. A
            ' stored value outside a list's range throws here, and the Catch then skips every
            ' remaining control.
            ComboBox1.SelectedIndex = IndataConfig(34)
            ComboBox3.SelectedIndex = IndataConfig(35)
            ComboBox2.SelectedIndex = IndataConfig(36)
            ' Only a stored 1 checks the box; 0 or any other value leaves it unchecked.
            CheckBox1.Checked = IIf(IndataConfig(37) = 1, True, False)
            CheckBox2.Checked = IIf(IndataConfig(38) = 1, True, False)


            EditConfig_1.CValue = IndataConfig(28)
            EditConfig_2.CValue = IndataConfig(29)
            EditConfig_3.CValue = IndataConfig(30)
            ' Index 31 belongs to EditConfig_6, so indices 32 and 33 feed EditConfig_4 and
            ' EditConfig_5.
            EditConfig_4.CValue = IndataConfig(32)
            EditConfig_5.CValue = IndataConfig(33)
            EditConfig_6.CValue = IndataConfig(31)

            ' Makes the group box 30 taller than the panel, for example 230 for a panel 200 high.
            GroupBox1.Height = FlowLayoutPanel1.Height + 30

        Catch ex As Exception
            ' Shows the form caption with the method name; values assigned before the failure stay
            ' in place.
            MsgBox(Text & " - ReadValue() Error!", MsgBoxStyle.Information, "提示")
        End Try
    End Sub


    Private Sub WriteValue()
        Try
            ' Uses the same index-to-control pairs as ReadValue, so reading and writing stay
            ' matched.
            IndataConfig(34) = ComboBox1.SelectedIndex
            IndataConfig(35) = ComboBox3.SelectedIndex
            IndataConfig(36) = ComboBox2.SelectedIndex
            ' Check states are stored as 1 or 0.
            IndataConfig(37) = IIf(CheckBox1.Checked, 1, 0)
            IndataConfig(38) = IIf(CheckBox2.Checked, 1, 0)


            IndataConfig(28) = EditConfig_1.CValue
            IndataConfig(29) = EditConfig_2.CValue
            IndataConfig(30) = EditConfig_3.CValue
            IndataConfig(32) = EditConfig_4.CValue
            IndataConfig(33) = EditConfig_5.CValue
            IndataConfig(31) = EditConfig_6.CValue


        Catch ex As Exception
            MsgBox(Text & " - WriteValue() Error!", MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub Linguister()
        ' The second check box is shown only when SFVersion is above 10. When hidden, WriteValue
        ' still stores its state.
        If SFVersion > 10 Then
            CheckBox2.Visible = True
        Else
            CheckBox2.Visible = False
        End If
        ' Simplified and Traditional Chinese get their own captions; any other language value
        ' falls through to English.
        If LanguageSoft = Language.简体中文 Then
            GroupBox2.Text = "基本设置"
            Label1.Text = "开关类型"
            Label5.Text = "自投自复设置"
            Label2.Text = "强制分断动作"
            CheckBox1.Text = "分闸输入使能"
            CheckBox2.Text = "无分闸转换使能"


            GroupBox1.Text = "阈值"
            EditConfig_1.CName = "合闸延时"
            EditConfig_2.CName = "分闸延时"
            EditConfig_3.CName = "开关转换间隔"
            EditConfig_4.CName = "再扣合闸延时"
            EditConfig_5.CName = "再扣分闸延时"
            EditConfig_6.CName = "过转换延时"

        ElseIf LanguageSoft = Language.繁体中文 Then
            GroupBox2.Text = "基本設置"
            Label1.Text = "開關類型"
            Label5.Text = "自投自復設置"
            Label2.Text = "强制分斷動作"
            CheckBox1.Text = "分閘輸入使能"
            CheckBox2.Text = "無分閘轉換使能"


            GroupBox1.Text = "閾值"
            EditConfig_1.CName = "合閘延時"
            EditConfig_2.CName = "分閘延時"
            EditConfig_3.CName = "開關轉換間隔"
            EditConfig_4.CName = "再扣合閘延時"
            EditConfig_5.CName = "再扣分閘延時"
            EditConfig_6.CName = "過轉換延時"

        Else
            GroupBox2.Text = "Basic Settings"
            Label1.Text = "Switch Type"
            Label5.Text = "Auto Trans/Restore"
            Label2.Text = "Forced Open Action"
            CheckBox1.Text = "Open Input Enable"
            CheckBox2.Text = "NoOpen Transfer Enable"


            GroupBox1.Text = "Set Value"
            EditConfig_1.CName = "Close Delay"
            EditConfig_2.CName = "Open Delay"
            EditConfig_3.CName = "Transfer Interval"
            EditConfig_4.CName = "Again Close Delay"
            EditConfig_5.CName = "Again Open Delay"
            EditConfig_6.CName = "Transfer Delay Expire"

        End If

    End Sub

    Private Sub Frm_ATS_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Hiding the form does nothing. On show, a set ReadValueFlag reloads the controls from the
        ' array; otherwise the current control values are written into it.
        If Visible Then
            If ReadValueFlag Then
                ReadValue()
            Else
                WriteValue()
            End If
        End If
    End Sub


    Private Sub FlowLayoutPanel1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlowLayoutPanel1.Resize
        ' Keeps the same 30-unit margin set in ReadValue whenever the panel changes size.
        GroupBox1.Height = FlowLayoutPanel1.Height + 30
    End Sub
End Class
