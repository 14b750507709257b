''' <summary>
''' Shows and edits the AC voltage settings held in the shared IndataConfig array: a rated voltage,
''' plus an over-voltage and an under-voltage block, each with an enable check box, a set value and
''' a return value. Values are loaded from the array when the form loads or becomes visible, and
''' written back when it closes, or on becoming visible while ReadValueFlag is False. Each
''' percentage field's display is rebuilt from its own value and the rated voltage, so changing the
''' rated voltage refreshes all four displays.
''' </summary>
Public Class Frm_ACVolt

    Private Sub Frm_ACVolt_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged

    End Sub

    Private Sub Frm_ACVolt_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        WriteValue()
    End Sub

    Private Sub Frm_ACVolt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Captions are set before values are loaded, so the labels are in place when the fields
        ' are first filled.
        Linguister()
        ReadValue()
    End Sub

    Private Sub ReadValue()
        Try
            ' The rated voltage is read first so that, if setting CValue raises CValueChange, the
            ' percentage displays filled next are computed from the loaded rating rather than the
            ' previous one.
            EditConfig_10.CValue = IndataConfig(7)
            ' Only a stored 1 checks the box; any other number leaves it unchecked. WriteValue
            ' stores 1 or 0 back into the same slot. Index 11 is not read or written by this form.
            CheckBox1.Checked = IIf(IndataConfig(8) = 1, True, False)
            EditConfig_1.CValue = IndataConfig(9)
            EditConfig_2.CValue = IndataConfig(10)
            CheckBox2.Checked = IIf(IndataConfig(12) = 1, True, False)
            EditConfig_4.CValue = IndataConfig(13)
            EditConfig_5.CValue = IndataConfig(14)
        Catch ex As Exception
            ' Any failure here, such as the array being too short, is reported and the remaining
            ' fields keep their current values.
            MsgBox(Me.Text + " - ReadValue() Error!", MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub WriteValue()
        Try
            IndataConfig(7) = EditConfig_10.CValue
            IndataConfig(8) = IIf(CheckBox1.Checked, 1, 0)
            IndataConfig(9) = EditConfig_1.CValue
            IndataConfig(10) = EditConfig_2.CValue
            IndataConfig(12) = IIf(CheckBox2.Checked, 1, 0)
            IndataConfig(13) = EditConfig_4.CValue
            IndataConfig(14) = EditConfig_5.CValue
        Catch ex As Exception
            MsgBox(Me.Text + " - WriteValue() Error!", MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' The over-voltage fields are editable only while their check box is ticked; the
        ' under-voltage pair below works the same way.
        Panel3.Enabled = CheckBox1.Checked
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        Panel4.Enabled = CheckBox2.Checked
    End Sub

    Private Sub EditConfig_1_CValueChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditConfig_1.CValueChange
        ' The display shows the percentage and its voltage using integer division, so the
        ' remainder is dropped: 110 at a rating of 220 gives 110*220\100 = 242, shown as
        ' "110%(242V)".
        EditConfig_1.CView = EditConfig_1.CValue & "%" & "(" & EditConfig_1.CValue * EditConfig_10.CValue \ 100 & "V)"
    End Sub

    Private Sub EditConfig_2_CValueChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditConfig_2.CValueChange, EditConfig_5.CValueChange
        EditConfig_2.CView = EditConfig_2.CValue & "%" & "(" & EditConfig_2.CValue * EditConfig_10.CValue \ 100 & "V)"
    End Sub

    Private Sub EditConfig_4_CValueChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditConfig_4.CValueChange
        EditConfig_4.CView = EditConfig_4.CValue & "%" & "(" & EditConfig_4.CValue * EditConfig_10.CValue \ 100 & "V)"
    End Sub

    Private Sub EditConfig_5_CValueChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditConfig_5.CValueChange
        EditConfig_5.CView = EditConfig_5.CValue & "%" & "(" & EditConfig_5.CValue * EditConfig_10.CValue \ 100 & "V)"
    End Sub

    Private Sub EditConfig_10_CValueChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditConfig_10.CValueChange
        ' All four displays depend on the rated voltage, so each one is rebuilt here with the same
        ' formula used in its own handler.
        EditConfig_1.CView = EditConfig_1.CValue & "%" & "(" & EditConfig_1.CValue * EditConfig_10.CValue \ 100 & "V)"
        EditConfig_2.CView = EditConfig_2.CValue & "%" & "(" & EditConfig_2.CValue * EditConfig_10.CValue \ 100 & "V)"
        EditConfig_4.CView = EditConfig_4.CValue & "%" & "(" & EditConfig_4.CValue * EditConfig_10.CValue \ 100 & "V)"
        EditConfig_5.CView = EditConfig_5.CValue & "%" & "(" & EditConfig_5.CValue * EditConfig_10.CValue \ 100 & "V)"
    End Sub

    Private Sub Linguister()
        If LanguageSoft = Language.简体中文 Then
            GroupBox1.Text = "交流电压"
            EditConfig_10.CName = "额定电压"
            CheckBox1.Text = "电压过高设置"
            EditConfig_1.CName = "设置值"
            EditConfig_2.CName = "返回值"
            CheckBox2.Text = "电压过低设置"
            EditConfig_4.CName = "设置值"
            EditConfig_5.CName = "返回值"
        ElseIf LanguageSoft = Language.繁体中文 Then
            GroupBox1.Text = "交流電壓"
            EditConfig_10.CName = "額定電壓"
            CheckBox1.Text = "電壓過高設置"
            EditConfig_1.CName = "設置值"
            EditConfig_2.CName = "返回值"
            CheckBox2.Text = "電壓過低設置"
            EditConfig_4.CName = "設置值"
            EditConfig_5.CName = "返回值"
        Else
            GroupBox1.Text = "AC Generator Supply Voltage"
            EditConfig_10.CName = "Rated Voltage"
            CheckBox1.Text = "Over Volt Set"
            EditConfig_1.CName = "Set Value"
            EditConfig_2.CName = "Return"
            CheckBox2.Text = "Under Volt Set"
            EditConfig_4.CName = "Set Value"
            EditConfig_5.CName = "Return"
        End If
    End Sub

    Private Sub Frm_ACVolt_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ' ReadValueFlag, set outside this form, chooses whether showing the form reloads the
            ' fields from IndataConfig or pushes the current field values into it. Hiding the form
            ' does neither.
            If ReadValueFlag Then
                ReadValue()
            Else
                WriteValue()
            End If
        End If

    End Sub
End Class
