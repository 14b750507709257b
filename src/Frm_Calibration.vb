''' <summary>
''' Calibration page that lists one grid row per CompanyJZ member below 总数, with the item name, the
''' current value and an editable new value. On load it sets ComCmd.ReadJZData and starts Timer1,
''' which copies JZCSData into column 1 whenever JZCSFlag is raised. Write fills JZDataBuf from
''' column 2 and requests the write by putting Addr_CompanyJZ into ComCmd.WriteJZData. Closing the
''' page clears the read request.
''' </summary>
Public Class Frm_Calibration

    ''' <summary>
    ''' While the page is open the cycle reads the 14 coefficients at 9000 into JZCSData.
    ''' </summary>
    Private Sub Frm_Calibration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Linguister()
        For i As Integer = 0 To CompanyJZ.总数 - 1
            ' Row i is CompanyJZ member i, so row order, JZCSData and JZDataBuf all share the enum
            ' ordinal.
            DataGridView1.Rows.Add(CType(i, CompanyJZ).ToString, "", "")
        Next
        ComCmd.ReadJZData = True
        Timer1.Enabled = True
    End Sub

    Private Sub Frm_Calibration_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ComCmd.ReadJZData = False
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Clearing the flag means the grid is refreshed once per completed read, not on every
        ' tick.
        If Not JZCSFlag Then Exit Sub
        JZCSFlag = False
        For i As Integer = 0 To CompanyJZ.总数 - 1
            DataGridView1.Rows(i).Cells(1).Value = JZCSData(i)
        Next
    End Sub

    ''' <summary>
    ''' Entries left empty are &HFFFF, which the cycle skips; the others are written to 9000 + index.
    ''' </summary>
    Private Sub BtnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnWrite.Click
        ' EndEdit commits the cell still being edited, so its text is included.
        DataGridView1.EndEdit()
        ReDim JZDataBuf(CompanyJZ.总数 - 1)
        For i As Integer = 0 To CompanyJZ.总数 - 1
            Dim NewValue As String = Trim(DataGridView1.Rows(i).Cells(2).Value)
            ' Val reads non-numeric text as 0, so "abc" is written as 0, not skipped.
            JZDataBuf(i) = IIf(NewValue = "", &HFFFF, Val(NewValue))
        Next
        ' This field takes the start address, not a Boolean.
        ComCmd.WriteJZData = Addr_CompanyJZ
    End Sub

    Private Sub Linguister()
        If LanguageSoft = Language.简体中文 Then
            GroupBox1.Text = "校准"
            BtnWrite.Text = "写入"
            Column1.HeaderText = "校准项"
            Column2.HeaderText = "当前值"
            Column3.HeaderText = "新值"
        ElseIf LanguageSoft = Language.繁体中文 Then
            GroupBox1.Text = "校準"
            BtnWrite.Text = "寫入"
            Column1.HeaderText = "校準項"
            Column2.HeaderText = "當前值"
            Column3.HeaderText = "新值"
        Else
            GroupBox1.Text = "Calibration"
            BtnWrite.Text = "Write"
            Column1.HeaderText = "Item"
            Column2.HeaderText = "Value"
            Column3.HeaderText = "New Value"
        End If
    End Sub
End Class
