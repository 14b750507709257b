''' <summary>
''' Checks the configuration file round trip and the CRC helper. A value set through a page control
''' is saved by SaveFile and restored into IndataConfig by LoadConfigs. A file naming another model,
''' or one whose XML is cut off, is refused with a message box, and LoadConfigs returns False.
''' </summary>
Public Class ConfigFileTests
    Private ReadOnly FileName As String = Path.Combine(Path.GetTempPath(), "hatc60-test.hgm")

    Public Sub New()
        LanguageSoft = Language.简体中文
        ModName = "HATC60"
        Works()
    End Sub

    <Fact>
    Public Sub AValueEditedOnAPageComesBackFromTheSavedFile()
        Dim Page As New Frm_ACVolt
        Dim Host As Form = ShowPage(Page)
        Page.EditConfig_10.CValue = 380
        Assert.True(SaveFile(FileName))
        ' Overwriting the slot before loading shows that 380 comes from the file, not from the
        ' control still holding it.
        IndataConfig(7) = 220
        Assert.True(LoadConfigs(FileName))
        Assert.Equal(380, CInt(IndataConfig(7)))
        Assert.Equal(120, CInt(IndataConfig(9)))
        Host.Close()
    End Sub

    <Fact>
    Public Sub AnotherModelsFileOrABrokenFileIsRefusedWithAMessage()
        File.WriteAllText(FileName, "<Controller><Info><ConName>HAT821</ConName></Info></Controller>")
        Dim Loaded As Boolean = True
        Dim Shown = CloseMessageBox(Sub() Loaded = LoadConfigs(FileName))
        Assert.False(Loaded)
        Assert.Contains("文件类型错误", Shown)

        File.WriteAllText(FileName, "<Controller><Info><ConName>HATC60</ConName>")
        Shown = CloseMessageBox(Sub() Loaded = LoadConfigs(FileName))
        Assert.False(Loaded)
        Assert.Contains("打开文件时出错", Shown)
        Assert.Equal(220, CInt(IndataConfig(7)))
    End Sub

    <Fact>
    Public Sub ModbusCrcMatchesAKnownFrame()
        ' Both bytes start at FF, the Modbus seed. Feeding the frame 01 03 00 00 00 0A byte by
        ' byte leaves CRCL at C5 and CRCH at CD.
        CRCH = &HFF
        CRCL = &HFF
        For Each b As Byte In New Byte() {1, 3, 0, 0, 0, 10}
            Calc_CRC(b)
        Next
        Assert.Equal(&HC5, CInt(CRCL))
        Assert.Equal(&HCD, CInt(CRCH))
    End Sub
End Class
