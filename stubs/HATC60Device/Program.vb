' Stand-in for the HATC60 controller, which cannot be had here. A Modbus RTU slave with 65536
' registers loaded from a register file (lines "address v1 v2 ...", decimal, # starts a comment);
' coil writes and flash commands are echoed, not kept. It answers frames sent to its address
' (register 3400) or to 0, or every address with --any-address (the USB link), on standard
' input/output, and logs one line per request on standard error.
Module Program
    Private Registers(65535) As UShort
    Private AnyAddress As Boolean

    Function Main(ByVal args() As String) As Integer
        Dim Input As Stream = Console.OpenStandardInput()
        Dim Output As Stream = Console.OpenStandardOutput()
        For Each Arg As String In args
            If Arg = "--any-address" Then
                AnyAddress = True
            Else
                LoadRegisters(Arg)
            End If
        Next
        Dim Pending As New List(Of Byte)
        Dim Chunk(1023) As Byte
        Do
            Dim Count As Integer = Input.Read(Chunk, 0, Chunk.Length)
            If Count <= 0 Then Return 0
            Pending.AddRange(Chunk.Take(Count))
            Do
                Dim Length As Integer = FrameLength(Pending)
                If Length = 0 Then Exit Do
                If Length < 0 Then
                    Pending.Clear()
                    Exit Do
                End If
                Dim Reply() As Byte = Answer(Pending.GetRange(0, Length).ToArray())
                Pending.RemoveRange(0, Length)
                If Reply IsNot Nothing Then
                    Output.Write(Reply, 0, Reply.Length)
                    Output.Flush()
                End If
            Loop
        Loop
    End Function

    Sub LoadRegisters(ByVal FileName As String)
        For Each Line As String In File.ReadAllLines(FileName)
            Dim Words() As String = Line.Split("#"c)(0).Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            For i As Integer = 1 To Words.Length - 1
                Registers(CInt(Words(0)) + i - 1) = CUShort(Words(i))
            Next
        Next
    End Sub

    ''' <summary>
    ''' The length of the frame at the start of Data: 0 while it is incomplete, -1 for a function
    ''' this controller does not know.
    ''' </summary>
    Function FrameLength(ByVal Data As List(Of Byte)) As Integer
        If Data.Count < 2 Then Return 0
        Dim Length As Integer
        Select Case Data(1)
            Case 3, 5, 6
                Length = 8
            Case 9
                Length = 10
            Case &HA
                If Data.Count < 7 Then Return 0
                Length = 9 + Data(6)
            Case Else
                Return -1
        End Select
        Return If(Data.Count < Length, 0, Length)
    End Function

    Function Answer(ByVal Frame() As Byte) As Byte()
        Dim Last As Integer = Frame.Length - 2
        If Crc(Frame, Last) <> (Frame(Last) Or CInt(Frame(Last + 1)) << 8) Then Return Nothing
        If Not (AnyAddress OrElse Frame(0) = 0 OrElse Frame(0) = Registers(3400)) Then Return Nothing
        Dim Start As Integer = CInt(Frame(2)) << 8 Or Frame(3)
        Dim Value As Integer = CInt(Frame(4)) << 8 Or Frame(5)
        Dim FlashAddr As UInteger = CUInt(Frame(2)) << 24 Or CUInt(Frame(3)) << 16 Or CUInt(Frame(4)) << 8 Or Frame(5)
        Dim Reply As New List(Of Byte)
        Select Case Frame(1)
            Case 3
                Console.Error.WriteLine("03 {0} {1}", Start, Value)
                Reply.AddRange({Frame(0), Frame(1), CByte((Value * 2) And &HFF)})
                For i As Integer = Start To Start + Value - 1
                    Reply.Add(CByte(Registers(i And &HFFFF) >> 8))
                    Reply.Add(CByte(Registers(i And &HFFFF) And &HFF))
                Next
            Case 5, 6
                Console.Error.WriteLine("{0:X2} {1} {2}", Frame(1), Start, Value)
                If Frame(1) = 6 Then Registers(Start) = CUShort(Value)
                Reply.AddRange(Frame.Take(6))
            Case 9
                Console.Error.WriteLine("09 {0} {1}", FlashAddr, CInt(Frame(6)) << 8 Or Frame(7))
                Reply.AddRange(Frame.Take(8))
            Case &HA
                Console.Error.WriteLine("0A {0} {1}", FlashAddr, Frame(6))
                Reply.AddRange(Frame.Take(7))
        End Select
        Dim Check As Integer = Crc(Reply.ToArray(), Reply.Count)
        Reply.Add(CByte(Check And &HFF))
        Reply.Add(CByte(Check >> 8))
        Return Reply.ToArray()
    End Function

    Function Crc(ByVal Data() As Byte, ByVal Count As Integer) As Integer
        Dim Result As Integer = &HFFFF
        For i As Integer = 0 To Count - 1
            Result = Result Xor Data(i)
            For Bit As Integer = 1 To 8
                Result = If((Result And 1) = 1, (Result >> 1) Xor &HA001, Result >> 1)
            Next
        Next
        Return Result
    End Function
End Module
