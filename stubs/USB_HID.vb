' Stand-in for the controller's USB HID link, which cannot be had here. Each report travels as
' the plain frame over the serial port named by the environment variable HATC60_USB_PORT, where
' the controller stand-in (stubs/HATC60Device, started with --any-address) answers it.
Module USB_HID
    Private Port As IO.Ports.SerialPort

    ''' <summary>
    ''' Sends one report. Returns 1 when it was written, 0 when there is no port or writing fails.
    ''' </summary>
    Public Function WriteReport(ByVal Data() As Byte) As Integer
        Try
            If Port Is Nothing Then
                Dim PortName As String = Environment.GetEnvironmentVariable("HATC60_USB_PORT")
                If String.IsNullOrEmpty(PortName) Then Return 0
                Port = New IO.Ports.SerialPort(PortName)
                Port.Open()
            End If
            Port.DiscardInBuffer()
            Port.Write(Data, 0, Data.Length)
            Return 1
        Catch ex As Exception
            Port = Nothing
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns False until Data.Length bytes of the reply have arrived, then reads them into Data.
    ''' </summary>
    Public Function ReadReport(ByVal Data() As Byte) As Boolean
        If Port Is Nothing OrElse Port.BytesToRead < Data.Length Then Return False
        Dim Count As Integer = 0
        Do While Count < Data.Length
            Count += Port.Read(Data, Count, Data.Length - Count)
        Loop
        Return True
    End Function
End Module
