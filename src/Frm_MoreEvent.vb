''' <summary>
''' Page for the larger event records, built from two linked lists. ListView1 holds the event
''' summaries from MoreEventRecord_Big. Choosing one stores its MoreEvent_SmallAddr and sets
''' ComCmd.ReadMoreEventLog_Small, and Main_Work.ReadMoreOverEvent_Small then fills ListView2 with
''' that event's samples. Read, Clear and Clear_MoreEvent use ClearLists, and all three event
''' handlers are attached on load and detached on close.
''' </summary>
Public Class Frm_MoreEvent

    Private Sub Frm_MoreEvent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Linguister()
        ' The events come from two different modules, so each pair of AddHandler and RemoveHandler
        ' must name the same module.
        AddHandler Mod_MoreEvent.ReadMoreOverEvent_Big, AddressOf ShowEvents
        AddHandler Main_Work.ReadMoreOverEvent_Small, AddressOf ShowSamples
        AddHandler Mod_MoreEvent.Clear_MoreEvent, AddressOf ClearLists
    End Sub

    Private Sub Frm_MoreEvent_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler Mod_MoreEvent.ReadMoreOverEvent_Big, AddressOf ShowEvents
        RemoveHandler Main_Work.ReadMoreOverEvent_Small, AddressOf ShowSamples
        RemoveHandler Mod_MoreEvent.Clear_MoreEvent, AddressOf ClearLists
    End Sub

    Private Sub BtnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRead.Click
        ' Both lists are emptied, because the old samples belong to events that are about to be
        ' replaced.
        ClearLists()
        ComCmd.ReadMoreEventLog_Big = True
    End Sub

    Private Sub BtnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClear.Click
        If MsgBox(Info(info_Text.清除历史记录提示), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Info(info_Text.提示)) = MsgBoxResult.Yes Then
            ComCmd.ClrMoreEventLog = True
        End If
    End Sub

    ''' <summary>
    ''' Choosing an event reads its samples.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' SelectedIndexChanged also fires when the selection is cleared, for example by
        ' ClearLists; with no selection there is nothing to read.
        If ListView1.SelectedIndices.Count = 0 Then Exit Sub
        ' ShowEvents adds rows in array order, so the row index is also the index into
        ' MoreEventRecord_Big.
        selectID = ListView1.SelectedIndices(0)
        ' The address is set before the read flag, so it is in place when the request is seen.
        MoreEventRecord_SmallAddr = MoreEventRecord_Big(selectID).MoreEvent_SmallAddr
        ComCmd.ReadMoreEventLog_Small = True
    End Sub

    Private Sub ClearLists()
        ListView1.Items.Clear()
        ListView2.Items.Clear()
    End Sub

    Private Sub ShowEvents()
        ClearLists()
        ' No records means both lists stay empty.
        If MoreEventRecord_Big Is Nothing Then Exit Sub
        For Each R As _MoreEventRecord_Big In MoreEventRecord_Big
            ListView1.Items.Add(New ListViewItem(New String() {R.EventType, R.EventDate, R.EventTime}))
        Next
    End Sub

    ''' <summary>
    ''' One row per sample, with the columns of the two-supply layout for an HATC60 and of the
    ''' three-supply layout otherwise, as ReadMoreEventlog_Small reads them.
    ''' </summary>
    Private Sub ShowSamples()
        ' Decided on every call, so the layout follows the model currently being monitored.
        Dim Two As Boolean = (MonitorModName = ContrName_HATC60)
        ListView2.Items.Clear()
        ' Columns are rebuilt each time because the two layouts differ in count: "No." plus 8
        ' columns, or "No." plus 12.
        ListView2.Columns.Clear()
        ListView2.Columns.Add("No.", 40)
        For Each Column As String In If(Two, Display_Item_821_C, Display_Item_830_C)
            ListView2.Columns.Add(Column, 80)
        Next
        ' The sample arrays must hold at least MoreEventChoiceNum entries for the chosen layout.
        For i As Integer = 0 To MoreEventChoiceNum - 1
            If Two Then
                With MoreEventRecord_Small_821(i)
                    ' Rows are numbered from 1: sample 0 shows as 1.
                    ListView2.Items.Add(New ListViewItem(New String() {i + 1, .VA1, .VB1, .VC1, .VA2, .VB2, .VC2, .频率1, .频率2}))
                End With
            Else
                With MoreEventRecord_Small_830(i)
                    ' Same as the two-supply row, with the third supply's voltages and frequency
                    ' added.
                    ListView2.Items.Add(New ListViewItem(New String() {i + 1, .VA1, .VB1, .VC1, .VA2, .VB2, .VC2, .VA3, .VB3, .VC3, .频率1, .频率2, .频率3}))
                End With
            End If
        Next
    End Sub

    Private Sub Linguister()
        Dim Columns() As String
        If LanguageSoft = Language.简体中文 Then
            GroupBox1.Text = "更多事件"
            BtnRead.Text = "读取"
            BtnClear.Text = "清除"
            Columns = New String() {"事件类型", "日期", "时间"}
        ElseIf LanguageSoft = Language.繁体中文 Then
            GroupBox1.Text = "更多事件"
            BtnRead.Text = "讀取"
            BtnClear.Text = "清除"
            Columns = New String() {"事件類型", "日期", "時間"}
        Else
            GroupBox1.Text = "More Events"
            BtnRead.Text = "Read"
            BtnClear.Text = "Clear"
            Columns = New String() {"Type", "Date", "Time"}
        End If
        ' Only ListView1 gets captions here; ShowSamples sets the ListView2 columns itself.
        ListView1.Columns.Clear()
        For Each Column As String In Columns
            ListView1.Columns.Add(Column, 80)
        Next
    End Sub
End Class
