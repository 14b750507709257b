''' <summary>
''' The event log pages against the controller stand-in.
''' </summary>
Public Class EventTests

    <Fact>
    Public Sub TheEventLogShowsTheRecordsNewestFirstAndClearingEmptiesItAndTheController()
        ' Each line is a starting register followed by the words stored from it on. The three
        ' records sit 13 words apart, from 10002. Register 10000 holds 3, the number of rows the
        ' page then shows.
        Dim Records As String = "10000 3 0" & vbLf & "10002 0 3098 2319 1310 220 221 219 0 0 0 500 0 770" & vbLf & "10015 513 3098 2575 0 1 2 3 4 5 6 499 501 514" & vbLf & "10028 769 3098 2831"
        Using Dev As New Device(Device.Identity & Records)
            Dev.Steps(1, 2)
            Dim Page As New Frm_EventLog
            Dim Host As Form = ShowPage(Page)
            ' Clicking Read only queues the request; Dev.Steps(7) is what answers it, and the list
            ' is checked only after that.
            Click(Page.BtnRead)
            Dev.Steps(7)
            Assert.Equal(3, Page.ListView1.Items.Count)
            ' Newest first means the record at 10028 becomes row 0 and the one at 10002 becomes
            ' row 2.
            Assert.Equal({"操作事件", "******"}, {Page.ListView1.Items(0).Text, Page.ListView1.Items(0).SubItems(1).Text})
            ' The words 499 and 501 show as 49.9 and 50.1, so those two fields are tenths.
            Assert.Equal({"故障事件", "QS1分闸失败", "2026-12-15 10:00:00", "1", "2", "3", "4", "5", "6", "49.9", "50.1", "S1电压正常", "S2电压正常"},
                         Page.ListView1.Items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(c) c.Text))
            Assert.Equal("动作事件", Page.ListView1.Items(2).Text)

            ' The clear asks for confirmation, answered Yes here, and Dev.Steps(8) carries it to
            ' the controller. A second read then finds nothing, proving the controller itself was
            ' emptied.
            OperatePower = 2
            CloseMessageBox(Sub() Click(Page.BtnClear), DialogResult.Yes)
            Dev.Steps(8)
            Assert.Equal(0, Page.ListView1.Items.Count)
            Click(Page.BtnRead)
            Dev.Steps(7)
            Assert.Equal(0, Page.ListView1.Items.Count)
            Page.Close()
            Host.Close()
            Dev.Stop()
            ' Clearing writes zero to exactly the two words at 10000 and 10001, each as a
            ' single-register write.
            Assert.Equal({"06 10000 0", "06 10001 0"}, Dev.Requests("06"))
        End Using
    End Sub

    <Fact>
    Public Sub MoreEventsSplitAtThePointerShowTheChosenEventsSamplesAndClear()
        ' The first line gives 8 records with 3 as the second word. Row order 2,1,0,7,6,5,4,3
        ' follows from it: record 2 is newest and record 3 oldest.
        Dim Records As String = "30000 8 3" & vbLf
        For k As Integer = 0 To 7
            ' Records are 904 words apart, so record k starts at 30002 + 904·k. For example, k = 3
            ' starts at 32714.
            Records &= (30002 + 904 * k) & " " & (k Mod 6) & " 3098 2319 " & k & vbLf
        Next
        ' Register 32718 is four words into record 3, after its type, two time words and k. The
        ' samples start here.
        Records &= "32718 231 232 233 0 0 0 0 0 0 5001 0"
        Using Dev As New Device(Device.Identity & Records)
            Dev.Steps(1, 2)
            Dim Page As New Frm_MoreEvent
            Dim Host As Form = ShowPage(Page)
            Click(Page.BtnRead)
            Dev.Steps(14)
            Assert.Equal({2, 1, 0, 7, 6, 5, 4, 3}.Select(Function(k) MoreEvent_821_C(k Mod 6) & " 09:0" & k & ":00"),
                         Page.ListView1.Items.Cast(Of ListViewItem).Select(Function(r) r.Text & " " & r.SubItems(2).Text))
            Assert.Equal(Info(info_Text.读历史记录成功), Dev.Messages.Last)

            ' Row 7 is the oldest record, k = 3, so selecting it loads the samples at 32718.
            Page.ListView1.Items(7).Selected = True
            Dev.Steps(14)
            Assert.Equal(MoreEventChoiceNum, Page.ListView2.Items.Count)
            ' The first column is the sample number. 5001 shows as 50.01 and 0 as 0.00, which
            ' makes that field hundredths.
            Assert.Equal({"1", "231", "232", "233", "0", "0", "0", "50.01", "0.00"},
                         Page.ListView2.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(c) c.Text))

            OperatePower = 2
            CloseMessageBox(Sub() Click(Page.BtnClear), DialogResult.Yes)
            Dev.Steps(15)
            Assert.Equal(0, Page.ListView1.Items.Count + Page.ListView2.Items.Count)
            Page.Close()
            Host.Close()
            Dev.Stop()
            Assert.Equal({"06 30000 0", "06 30001 0"}, Dev.Requests("06"))
        End Using
    End Sub
End Class
