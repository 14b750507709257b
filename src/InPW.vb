Public Class InPW

    ''' <summary>
    ''' Admin gives OperatePower 1, User1 gives 2 and User2 gives 3. A password that matches none
    ''' leaves OperatePower as it was; Main_Cycle decides what each power may do.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        If TxtPW.Text = OperatePW(1, 0) Then
            OperatePower = 1
        ElseIf TxtPW.Text = OperatePW(0, 0) Then
            OperatePower = 2
        ElseIf TxtPW.Text = OperatePW(0, 1) Then
            OperatePower = 3
        End If
        DialogResult = DialogResult.OK
    End Sub

    Private Sub InPW_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then
            TxtPW.Text = ""
            Linguister()
            TxtPW.Focus()
        End If
    End Sub

    Private Sub Linguister()
        If LanguageSoft = Language.简体中文 Then
            Text = "输入密码"
            LblPW.Text = "密码："
            BtnOK.Text = "确定"
            BtnCancel.Text = "取消"
        ElseIf LanguageSoft = Language.繁体中文 Then
            Text = "輸入密碼"
            LblPW.Text = "密碼："
            BtnOK.Text = "確定"
            BtnCancel.Text = "取消"
        Else
            Text = "Password"
            LblPW.Text = "Password:"
            BtnOK.Text = "OK"
            BtnCancel.Text = "Cancel"
        End If
    End Sub
End Class
