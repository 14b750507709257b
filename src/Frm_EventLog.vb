''' <summary>
''' Event log page with a 13-column ListView. Read empties the list and sets ComCmd.ReadEventLog,
''' and Clear asks for confirmation and then sets ComCmd.ClrEventLog. The list is filled again only
''' through Mod_Event.ReadOverEvent, which rebuilds it from EventRecord, and Mod_Event.Clear_Event
''' empties it. Both handlers are attached on load and detached on close.
''' </summary>
Public Class Frm_EventLog

    Private Sub Frm_EventLog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Linguister()
        ' These events are raised outside the form, so the handlers stay attached until FormClosed
        ' removes them.
        AddHandler Mod_Event.ReadOverEvent, AddressOf ShowRecords
        AddHandler Mod_Event.Clear_Event, AddressOf ClearRecords
    End Sub

    Private Sub Frm_EventLog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Without this, a closed page would still be called on every later read or clear.
        RemoveHandler Mod_Event.ReadOverEvent, AddressOf ShowRecords
        RemoveHandler Mod_Event.Clear_Event, AddressOf ClearRecords
    End Sub

    ''' <summary>
    ''' The list empties first: an empty log raises no ReadOverEvent and so leaves it empty.
    ''' </summary>
    Private Sub BtnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRead.Click
        ListView1.Items.Clear()
        ComCmd.ReadEventLog = True
    End Sub

    Private Sub BtnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClear.Click
        If MsgBox(Info(info_Text.清除历史记录提示), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Info(info_Text.提示)) = MsgBoxResult.Yes Then
            ' The list is not emptied here; it waits for Clear_Event.
            ComCmd.ClrEventLog = True
        End If
    End Sub

    Private Sub ClearRecords()
        ListView1.Items.Clear()
    End Sub

    Private Sub ShowRecords()
        ' Rebuilds from scratch, so a repeated read never duplicates rows.
        ListView1.Items.Clear()
        For Each R As _EventRecord In EventRecord
            ' The field order must match the 13 captions in Linguister.
            ListView1.Items.Add(New ListViewItem(New String() {R.EventType, R.EventItem, R.EventTime, R.VA1, R.VB1, R.VC1, R.VA2, R.VB2, R.VC2, R.Frequency1, R.Frequency2, R.VoltStatus1, R.VoltStatus2}))
        Next
    End Sub

    Private Sub Linguister()
        Dim Columns() As String
        If LanguageSoft = Language.简体中文 Then
            GroupBox1.Text = "事件记录"
            BtnRead.Text = "读取"
            BtnClear.Text = "清除"
            Columns = New String() {"事件类型", "事件项", "事件时间", "VA1", "VB1", "VC1", "VA2", "VB2", "VC2", "频率1", "频率2", "S1电压情况", "S2电压情况"}
        ElseIf LanguageSoft = Language.繁体中文 Then
            GroupBox1.Text = "事件記錄"
            BtnRead.Text = "讀取"
            BtnClear.Text = "清除"
            Columns = New String() {"事件類型", "事件項", "事件時間", "VA1", "VB1", "VC1", "VA2", "VB2", "VC2", "頻率1", "頻率2", "S1電壓情況", "S2電壓情況"}
        Else
            GroupBox1.Text = "Event Log"
            BtnRead.Text = "Read"
            BtnClear.Text = "Clear"
            Columns = New String() {"Type", "Item", "Time", "VA1", "VB1", "VC1", "VA2", "VB2", "VC2", "Freq.1", "Freq.2", "S1 Status", "S2 Status"}
        End If
        ' Clearing first keeps a second call from adding a second set of columns.
        ListView1.Columns.Clear()
        For Each Column As String In Columns
            ListView1.Columns.Add(Column, 80)
        Next
    End Sub
End Class
