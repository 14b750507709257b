''' <summary>
''' Drives the monitoring page from shared state and checks it against the controller link. The
''' first test sets BitData, RealTimeData, ModConfig and ModuleData by hand, shows the page with
''' ShowPage and pumps the message loop so the page's timer draws. It then checks the status, alarm,
''' version and clock labels. Setting Com_Err makes the page fall back to "---" and hide Panel3, and
''' closing it leaves ComCmd.RMonitorConfig false. The second test clicks three controls, each
''' followed by Main_Cycle, and each click becomes a function 05 coil write. Once the lock word 3406
''' is set to 1, a fourth click gives a refusal message, so only three writes are logged.
''' </summary>
Public Class WatchTests

    <Fact>
    Public Sub TheTickDrawsWhatTheControllerReportsAndFallsBackWhenIdle()
        LanguageSoft = Language.简体中文
        Works()
        ModName = "HATC60"
        MonitorModName = "HATC60"
        Com_Err = False
        ComData_Err = False
        BitData(3) = 2 Or 1 << 13
        BitData(4) = 4 Or 8
        BitData(5) = 1 << 13
        RealTimeData(34) = 2
        RealTimeData(35) = &H8005
        RealTimeData(36) = 4
        RealTimeData(37) = 90
        Array.Copy(New UInt16() {26, 12, 15, 2, 10, 30, 5}, 0, RealTimeData, 43, 7)
        ModConfig(82) = 1
        ModConfig(87) = 34
        Array.Copy(New UInt16() {12, 0, 24, 6, 18}, 0, ModuleData, 5, 5)
        Dim Page As New frmWatch
        Dim Host As Form = ShowPage(Page)
        Pump(700)
        Assert.Equal("S1电压正常 5min", Page.lbl_Status_S1.Text.Trim)
        Assert.Equal("S2电压过高 1min 30s", Page.lbl_Status_S2.Text.Trim)
        Assert.Equal("警告报警(2)", Page.Label57.Text)
        Assert.Equal({"强制分断警告报警", "电池欠压警告"}, Page.ListBox1.Items.Cast(Of String))
        Assert.Equal("故障报警(2)", Page.Label10.Text)
        Assert.Equal({"S1合闸失败", "开关脱扣报警"}, Page.ListBox2.Items.Cast(Of String))
        Assert.Equal("1 强制分断输入", Page.Label65.Text)
        Assert.Equal("34 远端控制", Page.Label74.Text)
        Assert.True(Page.Btn_11.Visible And Page.Btn_12.Visible)
        Assert.False(Page.Button1.Visible)
        Assert.True(Page.PicL2.Visible And Not Page.PicL1.Visible)
        Assert.Equal("V1.2", Page.Label66.Text)
        Assert.Equal("24-06-18", Page.Label59.Text)
        Assert.Equal("2026-12-15(2) 10:30:05", Page.Label21.Text)

        Com_Err = True
        Pump(700)
        Assert.Equal("---", Page.Label75.Text)
        Assert.False(Page.Panel3.Visible)
        Page.Close()
        Assert.False(ComCmd.RMonitorConfig)
        Host.Close()
    End Sub

    <Fact>
    Public Sub ClickedCommandsReachTheControllerAsCoilWritesUnlessTheLockWordForbidsThem()
        Using Dev As New Device(Device.Identity)
            Dev.Steps(1, 2)
            Dim Page As New frmWatch
            Dim Host As Form = ShowPage(Page)
            For Each Target As Control In {Page.Label12, Page.PictureBox69, Page.Btn_12}
                Click(Target)
                Main_Cycle()
            Next
            Assert.True(ReadWriteData(ModAddr, 6, 3406, 1))
            Dev.Steps(2)
            Click(Page.PictureBox70)
            Main_Cycle()
            Host.Close()
            Assert.Contains(Info(info_Text.遥控不使能), Dev.Messages)
            Dev.Stop()
            Assert.Equal({"05 15000 65280", "05 15004 65280", "05 15012 0"}, Dev.Requests("05"))
        End Using
    End Sub
End Class
