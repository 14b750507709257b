''' <summary>
''' The cycle against the controller stand-in over a pseudo-terminal: identify, read and write the
''' configuration, and the same over the USB link.
''' </summary>
Public Class LinkTests
    ''' <summary>
    ''' These are pairs of start register and word count. The counts add up to 103, the length of
    ''' Settings.
    ''' </summary>
    Private ReadOnly Blocks() As Integer = {2000, 28, 2200, 11, 2400, 20, 2600, 23, 3000, 4, 3200, 8, 3400, 9}
    ''' <summary>
    ''' Image fills this in block order, so index i maps to a register. For example, 0–27 map to
    ''' 2000–2027, 28–38 to 2200–2210 and 94–102 to 3400–3408.
    ''' </summary>
    Private ReadOnly Settings(102) As UInt16

    ''' <summary>
    ''' A register image with module info (product code 60, software version 12), status words and
    ''' a distinct value in every settings word but the address (1), baud rate (2) and lock word.
    ''' </summary>
    Private Function Image(Optional ByVal LockWord As Integer = 0) As String
        ' Word 16 after 9900 is 60, read back as ModuleData(16), and word 5 is 12, the version.
        ' The line from register 0 fills BitData.
        Dim Text As String = "9900 1 0 24 5 10 12 0 24 6 18 1 0 24 3 1 0 60 0 0" & vbLf & "0 1280 1 2 3 4 5 6 7" & vbLf
        Dim Index As Integer = 0
        For b As Integer = 0 To Blocks.Length - 1 Step 2
            Text &= Blocks(b)
            For i As Integer = 1 To Blocks(b + 1)
                ' IndexOf gives -1 for most indices, so Choose takes its first choice. Index 7,
                ' for instance, stores 107. Indices 94 (register 3400, the address), 97 and 100
                ' (register 3406, the lock word) take 1, 2 and LockWord.
                Settings(Index) = Choose(Array.IndexOf({94, 97, 100}, Index) + 2, 100 + Index, 1, 2, LockWord)
                Text &= " " & Settings(Index)
                Index += 1
            Next
            Text &= vbLf
        Next
        Return Text
    End Function

    <Fact>
    Public Sub IdentifiesTheControllerAndGoesBackToStepOneWhenNothingAnswers()
        Using Dev As New Device(Image(LockWord:=2))
            Dev.Steps(1, 2)
            Assert.Equal("HATC60", MonitorModName)
            Assert.Equal(60, CInt(ModuleData(16)))
            Assert.Equal(12, SFVersion)
            Assert.Equal(2, CInt(comFlag))
            Assert.Equal({1280, 1, 2, 3, 4, 5, 6, 7}, BitData.Take(8).Select(Function(w) CInt(w)))
            Assert.False(ComData_Err)
            ' Writing register 9916 changes the product code. The model name then follows it: 100
            ' gives HAT821 and 77 gives HATC60.
            For Each Model In {(100, "HAT821"), (77, "HATC60")}
                Assert.True(ReadWriteData(0, 6, 9916, Model.Item1))
                Dev.Steps(2)
                Assert.Equal(Model.Item2, MonitorModName)
            Next

            ' The image answers only at address 1, so at 9 the step fails, and Main_Cycle sends
            ' the link back to step 1.
            ModAddr = 9
            Dev.Steps(2)
            Assert.True(ComData_Err)
            Main_Cycle()
            Assert.Equal(1, CInt(WorkNum))
        End Using
    End Sub

    <Fact>
    Public Sub ReadsTheSevenBlocksAndOnlyTenAtsWordsFromVersionTen()
        Using Dev As New Device(Image())
            Dev.Steps(1, 2)
            ComCmd.RConfig = True
            Dev.Steps(3)
            Assert.Equal(Settings, IndataConfig)
            Assert.Contains(Info(info_Text.读取配置完成), Dev.Messages)

            ' Raising the version word 9905 to 10 makes the read fetch 10 words from 2200 instead
            ' of 11. Word 38 (register 2210) therefore keeps the local 7.
            Assert.True(ReadWriteData(ModAddr, 6, 9905, 10))
            Dev.Steps(2)
            IndataConfig(38) = 7
            ComCmd.RConfig = True
            Dev.Steps(3)
            Assert.Equal(7, CInt(IndataConfig(38)))
            Dev.Stop()
            Assert.Contains("03 2200 10", Dev.Log)
        End Using
    End Sub

    <Fact>
    Public Sub WritesOnlyTheChangedWordsAndNothingWhenTheLockWordForbidsIt()
        Using Dev As New Device(Image())
            Dev.Steps(1, 2)
            ' Only words that differ from the image are written. Index 7 goes to register 2007 and
            ' index 30 to register 2202.
            Settings.CopyTo(IndataConfig, 0)
            IndataConfig(7) = 380
            IndataConfig(30) = 5
            OperatePower = 1
            ComCmd.WConfig = True
            Dev.Steps(4)
            Assert.Contains(Info(info_Text.模块配置写入完成), Dev.Messages)

            ' Setting the lock word at 3406 to 3 makes the next write, of index 8, be refused with
            ' a message and never sent.
            Assert.True(ReadWriteData(ModAddr, 6, 3406, 3))
            Dev.Steps(2)
            IndataConfig(8) = 0
            ComCmd.WConfig = True
            Dev.Steps(4)
            Assert.Contains(Info(info_Text.遥调不使能), Dev.Messages)
            Dev.Stop()
            Assert.Equal({"06 2007 380", "06 2202 5", "06 3406 3"}, Dev.Requests("06"))
        End Using
    End Sub

    <Fact>
    Public Sub AFailedWriteOffersRetryAndCancelGivesUp()
        Using Dev As New Device(Image())
            Dev.Steps(1, 2)
            Settings.CopyTo(IndataConfig, 0)
            Settings.CopyTo(ModConfig, 0)
            IndataConfig(7) = 380
            ' Stopping the device makes every write fail. The first failure dialog is answered OK
            ' to retry, the second Cancel, so two dialogs appear and WriteConfig returns False.
            CancelFlag = 1
            Dev.Stop()
            Dim Written As Boolean = True
            Dim Shown As String = CloseMessageBox(Sub() Written = WriteConfig(), DialogResult.OK, DialogResult.Cancel)
            Assert.False(Written)
            Assert.Equal(2, Shown.Split(CChar(vbLf)).Length)
            Assert.Contains(Info(info_Text.写入数据失败), Shown)
        End Using
    End Sub

    <Fact>
    Public Sub IdentifiesAndReadsOverTheUsbLink()
        Using Dev As New Device(Image(), Usb:=True)
            Dev.Steps(1, 2)
            Assert.Equal(60, CInt(ModuleData(16)))
            ComCmd.RConfig = True
            Dev.Steps(3)
            Assert.Equal(Settings, IndataConfig)
        End Using
    End Sub
End Class
