''' <summary>
''' Error dialog with Retry and Cancel buttons. Its message and title come from Info and its button
''' captions follow LanguageSoft, refreshed each time it becomes visible.
''' </summary>
Public Class Frm_Rewrite

    Private Sub Frm_Rewrite_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then Linguister()
    End Sub

    Private Sub Linguister()
        LblInfo.Text = Info(info_Text.写入数据失败)
        Text = Info(info_Text.错误)
        If LanguageSoft = Language.简体中文 Then
            BtnRetry.Text = "重试"
            BtnCancel.Text = "取消"
        ElseIf LanguageSoft = Language.繁体中文 Then
            BtnRetry.Text = "重試"
            BtnCancel.Text = "取消"
        Else
            BtnRetry.Text = "Retry"
            BtnCancel.Text = "Cancel"
        End If
    End Sub
End Class
