''' <summary>
''' Keeps the program's shared state as Public module-level members, so the whole project uses one
''' copy of each. This state includes serial-link objects and flags, the pending-command flags in
''' ComCmd, the flat configuration arrays that Initvalue fills and the PY_ offsets index, and
''' fixed-size buffers for live values, status words and module details.
''' </summary>
Module Define

    Public Enum Language
        简体中文 = 0
        英文 = 1
        繁体中文 = 2
    End Enum

    Public RunTimeH As UInt16
    Public RunTimeM As UInt16

    Public Structure _Config_string
        Dim 控制器描述1 As String
        Dim 控制器描述2 As String
    End Structure

    Public Structure Cmd
        Dim RConfig As Boolean
        Dim WConfig As Boolean
        Dim RemoteControl As UInt16
        Dim RData As Byte
        Dim RModeConfig As Boolean
        Dim RLCDDisPlay As Boolean
        Dim ClrEventLog As Boolean
        Dim ReadEventLog As Boolean
        Dim ReadJZData As Boolean
        Dim WriteJZData As UInt32
        Dim RMonitorConfig As Boolean
        Dim ReadModuleInfo As Boolean
        Dim WriteClearFlash As Boolean
        Dim WriteChars As Boolean     '写可编程字符
        Dim WriteLangString As Boolean '写语言串
        Dim ReadUcode As Boolean  '读取Ucode
        Dim WritePicture As Boolean '写图片
        Dim ReadMoreEventLog_Big As Boolean '读多条事件（起始）
        Dim ReadMoreEventLog_Small As Boolean '读多条事件（连续）
        Dim ClrMoreEventLog As Boolean '清空事件
    End Structure

    ''' <summary>
    ''' These are start indexes of each settings group inside the flat configuration arrays. Each
    ''' equals the previous start plus the previous Config_ enum's 总数, e.g. PY_ATS = 0 + 28 and
    ''' PY_Gens = 28 + 11. PY_Total = 94 + 9 = 103 is the full length.
    ''' </summary>
    Public Const PY_ACVolt As Integer = 0
    Public Const PY_ATS As Integer = 28
    Public Const PY_Gens As Integer = 39
    Public Const PY_Timer As Integer = 59
    Public Const PY_Input As Integer = 82
    Public Const PY_Output As Integer = 86
    Public Const PY_Module As Integer = 94
    Public Const PY_Total As Integer = 103

    Public ComTimer As Timers.Timer
    Public ModAddr As Byte  '存储模块地址1-100
    Public ModName As String    '存储型号
    Public MonitorModName As String ' 存储监控通道型号
    Public LanguageSoft As Language
    Public ComPort As String '存储串口号
    Public Config_string As _Config_string
    Public OperatePW(1, 1) As String
    Public OperatePower As Byte
    Public _BaudRate As Integer
    Public _Parity As Integer
    Public SFVersion As Integer    '软件版本

    ''' <summary>
    ''' It is declared without bounds, so it stays Nothing until IndataConfig_Init ReDims it to
    ''' PY_Total entries.
    ''' </summary>
    Public InitConfig() As UInt16 '初始配置

    Public IndataConfig() As UInt16   '设置前临时配置，有些功能不能更改
    Public ModConfig() As UInt16    '当前机型的的某些默认值(比临时配置小超集))

    ''' <summary>
    ''' The upper bound 76 gives 77 slots, enough for Monitor positions 0 through 75.
    ''' </summary>
    Public RealTimeData(76) As UInt16
    ''' <summary>
    ''' Eight words, indexes 0 to 7, one per JianKong value; each JianKong0 to JianKong7 enum
    ''' numbers 16 positions, the bit width of a UInt16.
    ''' </summary>
    Public BitData(7) As UInt16
    Public GetName() As String

    Public Tmr_Rxd_Flag As Boolean  '串口接收完毕标记
    Public Com_Hold As Boolean  '重发计数 
    ''' <summary>
    ''' Both error flags start True, unlike the other Booleans here, which default to False.
    ''' </summary>
    Public Com_Err As Boolean = True    '接收字节错误信号标记
    Public ComData_Err As Boolean = True   '接收数据错误信号标记用于返回报警
    ''' <summary>
    ''' WithEvents is what lets Fr_Click attach to this form's Click event through its Handles
    ''' clause.
    ''' </summary>
    Public WithEvents fr As New Form   '控制光标不闪烁
    Public COM As IO.Ports.SerialPort = New IO.Ports.SerialPort

    Public CRCL As Byte   '用于存储高低CRC码
    Public CRCH As Byte

    Public USB_Com As Boolean   ''用于判断是usb发送指令的flag
    Public YzCode As Byte   '用于寄存器个数计数

    Public InData() As UInt16  '存入获取的数据

    Public ComCmd As Cmd    '通信指令枚举变量

    Public ReadValueFlag As Boolean   '表示左边获取数据

    Public WorkNum As Byte
    Public CancelFlag As Byte = 1


    Public JZCSData() As UInt16  '校准数据
    Public JZSJData() As UInt16
    Public JZDataBuf() As UInt16  '校准缓冲
    Public JZCSFlag As Boolean = False
    ''' <summary>
    ''' The upper bound 18 gives 19 slots, one per ModuleInfo position 0 to 18.
    ''' </summary>
    Public ModuleData(18) As UInt16
    Public FirstConnect As Boolean
    Public RemoteControlFlag As Int16 = 1
    Public RemoteControlValue As Int16 = 1
    Public TestConnect As Boolean = False
    Public WriteModaddr As Byte = 0

    ''' <summary>
    ''' A click on fr moves keyboard focus to TreeView1 on the default FrmMain instance.
    ''' </summary>
    Public Sub Fr_Click(ByVal sender As Object, ByVal e As EventArgs) Handles fr.Click
        My.Forms.FrmMain.TreeView1.Focus()
    End Sub
End Module
