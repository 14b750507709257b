Public Class CalibrationTests

    <Fact>
    Public Sub ThePageShowsTheCoefficientsAndWritesOnlyTheNewOnesUnlessLocked()
        Using Dev As New Device(Device.Identity & "9000 1000 1001 1002 1003 1004 1005 1006 1007 1008 1009 1010 1011 1012 0")
            Dev.Steps(1, 2)
            Dim Page As New Frm_Calibration
            Dim Host As Form = ShowPage(Page)
            Dev.Steps(5)
            Pump(700)
            Assert.Equal("UBC1系数", Page.DataGridView1.Rows(1).Cells(0).Value)
            Assert.Equal("1012", CStr(Page.DataGridView1.Rows(12).Cells(1).Value))

            ' Grid row n maps to register 9000 + n, so rows 2 and 5 become requests 06 9002 and 06
            ' 9005.
            Page.DataGridView1.Rows(2).Cells(2).Value = "990"
            Page.DataGridView1.Rows(5).Cells(2).Value = "1020"
            OperatePower = 1
            Click(Page.BtnWrite)
            Dev.Steps(6)
            Dev.Steps(5)
            Pump(700)
            Assert.Equal("1020", CStr(Page.DataGridView1.Rows(5).Cells(1).Value))

            Assert.True(ReadWriteData(ModAddr, 6, 3406, 2))
            Dev.Steps(2)
            Click(Page.BtnWrite)
            Dev.Steps(6)
            Assert.Contains(Info(info_Text.遥调不使能), Dev.Messages)
            Page.Close()
            Host.Close()
            Assert.False(ComCmd.ReadJZData)
            Dev.Stop()
            Assert.Equal({"06 9002 990", "06 9005 1020", "06 3406 2"}, Dev.Requests("06"))
        End Using
    End Sub
End Class
