''' <summary>
''' The main window's commands: a new module address, the start-up picture and the language.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub ANewAddressReachesTheControllerWhichThenAnswersThereAndACancelledPasswordDropsIt()
        Using Dev As New Device(Device.Identity)
            Dev.Steps(1, 2)
            ' Without operating power, sending address 9 raises the password dialog. Cancelling it
            ' shows an error and leaves WriteModaddr at 0, so 9 is never sent.
            WriteModaddr = 9
            Dim Shown As String = CloseMessageBox(Sub() Dev.Steps(2), DialogResult.Cancel)
            Dim Kept As Integer = WriteModaddr
            ' With power 1 the address goes out as a write to register 3400, and WriteModaddr
            ' drops back to 0.
            WriteModaddr = 7
            OperatePower = 1
            Dev.Steps(2)
            Assert.Equal(0, CInt(WriteModaddr))
            ' Identifying again at address 7 succeeds, which shows the controller took the new
            ' address.
            ModAddr = 7
            Dev.Steps(1, 2)
            Assert.False(ComData_Err)
            Assert.Equal(60, CInt(ModuleData(16)))
            Dev.Stop()
            ' Only the address 7 write is logged; the cancelled 9 never reached the controller.
            Assert.Equal({"06 3400 7"}, Dev.Requests("06"))
            Assert.Contains(Global.HATC60.My.MyProject.Forms.InPW.Text, Shown)
            Assert.Equal({Info(info_Text.密码错误或无权操作), "0"}, {Dev.Messages.First, CStr(Kept)})
        End Using
    End Sub

    <Fact>
    Public Sub ThePictureFollowsAConfigurationWriteIntoFlash()
        Using Dev As New Device(Device.Identity)
            Dev.Steps(1, 2)
            OperatePower = 1
            ReadModConfig(IndataConfig)
            ComCmd.WritePicture = True
            ComCmd.WConfig = True
            Dev.Steps(4)
            Assert.Contains(Info(info_Text.模块配置写入完成), Dev.Messages)
            Dev.Stop()
            ' The picture transfer shows up as log lines with codes 09 and 0A, after the
            ' configuration write.
            Dim Flash = Dev.Log.Where(Function(l) l.StartsWith("09") Or l.StartsWith("0A")).ToArray()
            ' Two 09 lines at 134475776 open the transfer, and 0A lines then carry the data from
            ' the same address, the first with 240 bytes.
            Assert.Equal({"09 134475776 0", "09 134475776 1"}, Flash.Take(2))
            Assert.Equal("09 134477824 2", Flash.Last)
            Assert.Equal("0A 134475776 240", Flash(2))
            ' The 0A lengths add up to 2048. That matches the last 09 address: 134477824 −
            ' 134475776 = 2048.
            Assert.Equal(2048, Flash.Where(Function(l) l.StartsWith("0A")).Sum(Function(l) CInt(l.Split(" "c)(2))))
        End Using
    End Sub

    <Fact>
    Public Sub SwitchingTheLanguageChangesTheMainWindowAndTheOpenPageAndIsKept()
        Dim Main As FrmMain = Global.HATC60.My.MyProject.Forms.FrmMain
        ' With no answers given, any message box raised at start-up is simply closed.
        CloseMessageBox(Sub() Main.Show())
        ' Selecting node 1 opens the settings page and makes it fr, so the label checks run
        ' against the open page.
        Main.ChineseToolStripMenuItem.PerformClick()
        Main.TreeView1.SelectedNode = Main.TreeView1.Nodes(1)
        Assert.Equal("基本设置", CType(fr, Frm_ATS).GroupBox2.Text)
        Main.EnglishToolStripMenuItem.PerformClick()
        Assert.Equal("Read Configuration", Main.ReadConfigToolStripMenuItem.Text)
        Assert.Equal("AC Voltage", Main.TreeView1.Nodes(0).Text)
        Assert.Equal("Basic Settings", CType(fr, Frm_ATS).GroupBox2.Text)
        Main.Close()
        RemoveHandler Ev_MsgboxShow, AddressOf UI_MsgboxShow
        ' Setting Chinese before SysInit and then reading back English proves the language was
        ' saved and reloaded. Chinese is then stored again so later tests start in Chinese.
        LanguageSoft = Language.简体中文
        SysInit()
        Assert.Equal(Language.英文, LanguageSoft)
        LanguageSoft = Language.简体中文
        SaveConfig()
    End Sub
End Class
