''' <summary>
''' Main window that shows one page at a time, chosen in TreeView1 and docked into PanelPage, and on
''' load sets up the module address, the language, the port and a one-shot 100 ms timer that runs
''' Main_Cycle on the UI thread. Most menu actions do not talk to the module directly: they set
''' request fields such as ComCmd.RConfig, ComCmd.WConfig, ComCmd.WritePicture and WriteModaddr for
''' the cycle to pick up. Pages, Pages_C, Pages_TW and Pages_E are parallel by index, and Linguister
''' rebuilds the tree from them. Switching language therefore re-creates the nodes and reopens the
''' current page. Closing the window stops the timer, saves the settings and closes COM.
''' </summary>
Public Class FrmMain

    ''' <summary>
    ''' The pages TreeView1 offers, in tree order, with their names in the three languages.
    ''' </summary>
    Private Pages() As Type = New Type() {GetType(Frm_ACVolt), GetType(Frm_ATS), GetType(frmWatch), GetType(Frm_EventLog), GetType(Frm_MoreEvent), GetType(Frm_Calibration)}
    ''' <summary>
    ''' Parallel to Pages: entry i of each caption array names Pages(i), so all four arrays need the
    ''' same length and order.
    ''' </summary>
    Private Pages_C() As String = New String() {"交流电压", "ATS设置", "监控", "事件记录", "更多事件", "校准"}
    Private Pages_TW() As String = New String() {"交流電壓", "ATS設置", "監控", "事件記錄", "更多事件", "校準"}
    Private Pages_E() As String = New String() {"AC Voltage", "ATS", "Monitor", "Event Log", "More Events", "Calibration"}

    Private Sub FrmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SysInit and Works run before the address and language are used below, so anything they
        ' load is in place first.
        SysInit()
        Works()
        ' Assumes the combo lists addresses from 1 upward, so address 1 is index 0. Setting the
        ' index also raises SelectedIndexChanged, which writes SelectedItem back into ModAddr.
        ModAddrToolStripComboBox.SelectedIndex = ModAddr - 1
        _Button = BtnCancel
        Main_Work._Label2 = Label2
        Label2.Text = ModName
        ' Handlers for events raised outside this form are attached before the first page opens
        ' and before the timer starts.
        AddHandler Ev_MsgboxShow, AddressOf UI_MsgboxShow
        AddHandler Ev_ProgressBarShow, AddressOf ProgressBarShow
        AddHandler Ev_Set_fr_From, AddressOf UI_Set_fr_From
        AddHandler Ev_ChangeTreeview, AddressOf LoadTree
        ' Linguister ends with LoadTree, so the nodes exist before Nodes(0) is selected on the
        ' next line. That selection raises AfterSelect, which opens the first page.
        Linguister()
        TreeView1.SelectedNode = TreeView1.Nodes(0)
        WritePictureToolStripMenuItem.Visible = writePicFunc

        ' USB mode applies only when ComPort is exactly "USB".
        USB_Com = (ComPort = "USB")
        ' Com_Err is cleared before OpenCom.
        Com_Err = False
        OpenCom()
        ' The cycle opens dialogs and reaches forms through default instances, so it runs on this
        ' thread, one step at a time: Main_Cycle re-enables the timer when a step is done.
        ComTimer = New Timers.Timer(100)
        ComTimer.AutoReset = False
        ' Elapsed is marshalled through this form, which is what puts Main_Cycle on the UI thread.
        ComTimer.SynchronizingObject = Me
        AddHandler ComTimer.Elapsed, AddressOf ComTimer_Elapsed
        ComTimer.Start()
    End Sub

    Private Sub ComTimer_Elapsed(ByVal sender As Object, ByVal e As Timers.ElapsedEventArgs)
        Main_Cycle()
    End Sub

    ''' <summary>
    ''' Lets the window take a click on Cancel while a long write reports its progress.
    ''' </summary>
    Private Sub ProgressBarShow(ByVal value As Integer)
        UI_ProgressBarShow(value)
        ' DoEvents lets any pending handler run inside the write, menu clicks included, not only
        ' BtnCancel.
        Application.DoEvents()
    End Sub

    Private Sub FrmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The timer is stopped before the port closes, so no new cycle starts on a closed port.
        If ComTimer IsNot Nothing Then ComTimer.Stop()
        SaveConfig()
        COM.Close()
    End Sub

    Private Sub LoadTree()
        ' Clearing and re-adding drops the selection; callers that need a page open select a node
        ' afterwards.
        TreeView1.Nodes.Clear()
        For i As Integer = 0 To Pages.Length - 1
            ' Tag keeps the page Type, which AfterSelect instantiates and the language switch
            ' matches by reference.
            TreeView1.Nodes.Add(GetDisplayStr(Pages_C, Pages_TW, Pages_E, i)).Tag = Pages(i)
        Next
    End Sub

    ''' <summary>
    ''' Closing the open page stores its edits in IndataConfig; the chosen page then fills the
    ''' panel and becomes Define.fr.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' A node without a page type leaves the current page open.
        If e.Node.Tag Is Nothing Then Exit Sub
        ' The old page is closed before the new one is created, so its close handling runs first.
        fr.Close()
        ' CreateInstance returns Object; fr takes the new form through late binding.
        fr = Activator.CreateInstance(e.Node.Tag)
        ' The form must stop being top-level before it goes into PanelPage.Controls, because
        ' Windows Forms refuses to add a top-level control to a container.
        fr.TopLevel = False
        fr.FormBorderStyle = FormBorderStyle.None
        fr.Dock = DockStyle.Fill
        PanelPage.Controls.Add(fr)
        fr.Show()
    End Sub

    Private Sub ModAddrToolStripComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModAddrToolStripComboBox.SelectedIndexChanged
        ' Takes the item itself, not the index, so the combo items must be the addresses.
        ModAddr = ModAddrToolStripComboBox.SelectedItem
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Cancel only sets CancelFlag to 0. It can take effect during a write because
        ' ProgressBarShow pumps messages.
        CancelFlag = 0
    End Sub

    Private Sub ReadConfigToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadConfigToolStripMenuItem.Click
        ComCmd.RConfig = True
    End Sub

    ''' <summary>
    ''' Writing the start-up picture is a configuration write that sends the picture after it.
    ''' </summary>
    Private Sub WriteConfigToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteConfigToolStripMenuItem.Click, WritePictureToolStripMenuItem.Click
        ' Any answer other than Yes returns before any flag is set.
        If MsgBox(Info(info_Text.确认将配置写入模块_非专业人员请勿操作), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Info(info_Text.提示)) <> MsgBoxResult.Yes Then Exit Sub
        ' Opening a file sets ReadValueFlag to True and this write sets it to False, each just
        ' before UI_Set_fr_From. Keep the flag set before that call.
        ReadValueFlag = False
        UI_Set_fr_From()
        ' Set before WConfig, so the picture choice is already in place when the write is
        ' requested.
        ComCmd.WritePicture = (sender Is WritePictureToolStripMenuItem)
        ComCmd.WConfig = True
    End Sub

    ''' <summary>
    ''' The cycle writes the new address to register 3400 at address 0; the user then chooses it
    ''' in ModAddrToolStripComboBox.
    ''' </summary>
    Private Sub WriteModAddrToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteModAddrToolStripMenuItem.Click
        ' Val turns a cancelled box ("") or text such as "abc" into 0, which fails the range
        ' check; "12abc" gives 12. The current address is offered as the default.
        Dim NewAddr As Integer = Val(InputBox(WriteModAddrToolStripMenuItem.Text & " (1-254)", Info(info_Text.提示), ModAddr))
        ' Values outside 1 to 254 are dropped without a message.
        If NewAddr >= 1 And NewAddr <= 254 Then WriteModaddr = NewAddr
    End Sub

    ''' <summary>
    ''' Switches the language, then reloads the main window's texts, the tree and the open page.
    ''' </summary>
    Private Sub LanguageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChineseToolStripMenuItem.Click, EnglishToolStripMenuItem.Click, TraditionalToolStripMenuItem.Click
        ' The page type is captured before Linguister rebuilds the tree, because the old nodes are
        ' gone after that.
        Dim Page As Type = fr.GetType
        If sender Is ChineseToolStripMenuItem Then
            LanguageSoft = Language.简体中文
            LanguageHelper.SetLanguage("zh-CN", Me)
        ElseIf sender Is TraditionalToolStripMenuItem Then
            LanguageSoft = Language.繁体中文
            LanguageHelper.SetLanguage("zh-TW", Me)
        Else
            LanguageSoft = Language.英文
            LanguageHelper.SetLanguage("en-US", Me)
        End If
        Linguister()
        ' Selecting the matching node raises AfterSelect, which closes the page and opens it again
        ' with the new texts. If no node matches, FirstOrDefault gives Nothing and no page is
        ' reopened.
        TreeView1.SelectedNode = TreeView1.Nodes.Cast(Of TreeNode).FirstOrDefault(Function(n) n.Tag Is Page)
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        OpenFileDialog1.Filter = "*.hgm|*.hgm"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' If LoadConfigs returns False, neither the flag nor the page is touched.
        If LoadConfigs(OpenFileDialog1.FileName) Then
            ReadValueFlag = True
            UI_Set_fr_From()
        End If
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        SaveFileDialog1.Filter = "*.hgm|*.hgm"
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        If SaveFile(SaveFileDialog1.FileName) Then
            MsgBox(Info(info_Text.文件保存成功), MsgBoxStyle.Information, Info(info_Text.提示))
        Else
            MsgBox(Info(info_Text.文件保存失败), MsgBoxStyle.Exclamation, Info(info_Text.提示))
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Close raises FormClosed, so the timer stop, SaveConfig and COM.Close also run when the
        ' window is closed this way.
        Close()
    End Sub

    Private Sub Linguister()
        If LanguageSoft = Language.简体中文 Then
            FileToolStripMenuItem.Text = "文件"
            OpenToolStripMenuItem.Text = "打开..."
            SaveToolStripMenuItem.Text = "保存..."
            ExitToolStripMenuItem.Text = "退出"
            ComToolStripMenuItem.Text = "通信"
            ReadConfigToolStripMenuItem.Text = "读取配置"
            WriteConfigToolStripMenuItem.Text = "写入配置"
            WriteModAddrToolStripMenuItem.Text = "写模块地址"
            WritePictureToolStripMenuItem.Text = "写开机画面"
            LanguageToolStripMenuItem.Text = "语言"
            ModAddrToolStripLabel.Text = "模块地址"
            BtnCancel.Text = "取消"
        ElseIf LanguageSoft = Language.繁体中文 Then
            FileToolStripMenuItem.Text = "文件"
            OpenToolStripMenuItem.Text = "打開..."
            SaveToolStripMenuItem.Text = "保存..."
            ExitToolStripMenuItem.Text = "退出"
            ComToolStripMenuItem.Text = "通訊"
            ReadConfigToolStripMenuItem.Text = "讀取配置"
            WriteConfigToolStripMenuItem.Text = "寫入配置"
            WriteModAddrToolStripMenuItem.Text = "寫模塊地址"
            WritePictureToolStripMenuItem.Text = "寫開機畫面"
            LanguageToolStripMenuItem.Text = "語言"
            ModAddrToolStripLabel.Text = "模塊地址"
            BtnCancel.Text = "取消"
        Else
            FileToolStripMenuItem.Text = "File"
            OpenToolStripMenuItem.Text = "Open..."
            SaveToolStripMenuItem.Text = "Save..."
            ExitToolStripMenuItem.Text = "Exit"
            ComToolStripMenuItem.Text = "Communication"
            ReadConfigToolStripMenuItem.Text = "Read Configuration"
            WriteConfigToolStripMenuItem.Text = "Write Configuration"
            WriteModAddrToolStripMenuItem.Text = "Write Module Address"
            WritePictureToolStripMenuItem.Text = "Write Start-up Picture"
            LanguageToolStripMenuItem.Text = "Language"
            ModAddrToolStripLabel.Text = "Module Address"
            BtnCancel.Text = "Cancel"
        End If
        ' Rebuilding here keeps the tree captions in the current language.
        LoadTree()
    End Sub
End Class
