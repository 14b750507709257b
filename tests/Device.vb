''' <summary>
''' Starts the controller stand-in on a pseudo-terminal with the given register lines and joins
''' the program's port to it, as FrmMain does; Stop ends it and completes Log, the stand-in's
''' one line per request.
''' </summary>
Friend Class Device
    Implements IDisposable
    ''' <summary>
    ''' The least a register image needs to be identified: address 1 and product code 60.
    ''' </summary>
    Public Const Identity As String = "3400 1" & vbLf & "9916 60" & vbLf
    Public ReadOnly Log As New List(Of String)
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Socat As Process

    Public Sub New(ByVal Registers As String, Optional ByVal Usb As Boolean = False)
        Dim Root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../.."))
        Dim RegisterFile As String = Path.GetTempFileName()
        File.WriteAllText(RegisterFile, Registers)
        Dim Link As String = RegisterFile & ".tty"
        Dim Exe As String = Path.Combine(Root, "stubs/HATC60Device/bin/Debug/net48/HATC60Device.exe")
        Socat = New Process With {.StartInfo = New ProcessStartInfo("socat", String.Format("PTY,link={0},raw,echo=0 ""EXEC:mono {1} {2}{3}""", Link, Exe, If(Usb, "--any-address ", ""), RegisterFile)) With {.UseShellExecute = False, .RedirectStandardError = True}}
        AddHandler Socat.ErrorDataReceived, Sub(s, e)
                                                 If e.Data IsNot Nothing Then SyncLock Log : Log.Add(e.Data) : End SyncLock
                                             End Sub
        Socat.Start()
        Socat.BeginErrorReadLine()
        Do Until File.Exists(Link)
            Threading.Thread.Sleep(50)
        Loop
        LanguageSoft = Language.简体中文
        Works()
        ComTimer = New Timers.Timer
        _Button = New Button
        Main_Work._Label2 = New Label
        AddHandler Ev_MsgboxShow, AddressOf Messages.Add
        AddHandler Ev_ProgressBarShow, AddressOf UI_ProgressBarShow
        Environment.SetEnvironmentVariable("HATC60_USB_PORT", Link)
        ComPort = If(Usb, "USB", Link)
        USB_Com = Usb
        ModAddr = 1
        _BaudRate = 9600
        OperatePower = 0
        COM.Close()
        Com_Err = False
        OpenCom()
    End Sub

    ''' <summary>
    ''' Runs the cycle's steps as the timer does, from the step after WorkNum.
    ''' </summary>
    Public Sub Steps(ByVal From As Integer, Optional ByVal Count As Integer = 1)
        WorkNum = From - 1
        For i As Integer = 1 To Count
            Main_Cycle()
        Next
    End Sub

    Public Function Requests(ByVal Code As String) As String()
        Return Log.Where(Function(l) l.StartsWith(Code)).ToArray()
    End Function

    Public Sub [Stop]() Implements IDisposable.Dispose
        If Socat.HasExited Then Exit Sub
        RemoveHandler Ev_MsgboxShow, AddressOf Messages.Add
        RemoveHandler Ev_ProgressBarShow, AddressOf UI_ProgressBarShow
        COM.Close()
        Socat.Kill()
        Socat.WaitForExit()
    End Sub
End Class
