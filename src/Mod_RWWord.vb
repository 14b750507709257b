' Builds and sends the data a device needs to show custom characters: 20-byte menu strings, a
' table of the characters' UTF-16 codes, and 12-pixel glyph patterns. Each goes to its own flash
' area through ReadWriteZiKu, over a serial port or USB HID. WriteZiKu and string_Conversion_A
' collect characters at or above a code threshold into ZK.StrWord and replace each with a two-byte
' reference, &HFA00 plus its position; string_Conversion_B turns references back into text.
' WriteUcode and WriteFlashZK store StrWord's codes and glyphs, so they must run after every
' string is converted. ClrFlashZK does the unlock and erase that WriteFlashZK does not do itself.
Option Compare Text
#Const PrintDebug = True
Module Mod_RWWord
    ''' <summary>
    ''' Every member used here is Shared or Const, so ZK works as module-wide state that the
    ''' conversion and write routines read and change directly.
    ''' </summary>
    Public Structure ZK
        Public Shared WriteZiKuFlag As Boolean = True
        ''' <summary>
        ''' Hex text, two characters per byte, that WriteZiKu extends by 40 characters (20 bytes)
        ''' per entry and WriteFlashString sends in full.
        ''' </summary>
        Public Shared MenuString As String

        ''' <summary>
        ''' Selects the OtherChar_Addr branch in ClrFlashZK and WriteFlashZK, but only while
        ''' WriteNewChinese is False, because that flag is tested first.
        ''' </summary>
        Public Shared WriteOther As Boolean = False
        ''' <summary>
        ''' Hex glyph data for WriteFlashZK: the custom-character branch rebuilds it, while the
        ''' WriteOther branch sends whatever it already holds.
        ''' </summary>
        Public Shared ByteNum As String = ""

        Public Const ChineseUcodeRead_Addr As ULong = &H4E20&

        ''' <summary>
        ''' Menu strings get the 16 KB up to ChineseUcodeWrite_Addr, the code table 2 KB (1024
        ''' two-byte codes) and glyphs 8 KB up to OtherChar_Addr; erase steps address these areas in
        ''' 2048-byte pages.
        ''' </summary>
        Public Const StringPosition_Addr As ULong = &H8038000&
        Public Const ChineseUcodeWrite_Addr As ULong = &H803C000&
        Public Const ChinesePoint_Addr As ULong = &H803C800&
        Public Const OtherChar_Addr As ULong = &H803E800&

        ''' <summary>
        ''' StrWord lists the collected characters without repeats; position n is encoded as
        ''' &amp;HFA00 + n - 1, so position 300 becomes &amp;HFB2B.
        ''' </summary>
        Public Shared StrWord, StrWordUcode As String
        ''' <summary>
        ''' At 256 or more, the first 256 StrWord characters count as already having glyphs:
        ''' WriteFlashZK skips them and ClrFlashZK leaves pages 0 to 2 alone.
        ''' </summary>
        Public Shared StrDefaultNum As UInt16
        Public Shared ZK_Num_FixedHZ, ZK_Num_CountHZ As Integer
        ''' <summary>
        ''' Cleared by WriteUcode once the code table has been handled.
        ''' </summary>
        Public Shared WStrWordUcodeFlag As Boolean 'write Ucode
        ''' <summary>
        ''' Set whenever a character is appended to StrWord; it makes ClrFlashZK and WriteFlashZK
        ''' take the custom-glyph branch.
        ''' </summary>
        Public Shared WriteNewChinese As Boolean 'get pointer for config string use
        Public Shared WritingLang As Boolean
        Public Shared WritingZK As Boolean
        Public Shared LanguagePath As String
        Public Shared LanguageNameStr As String
        ''' <summary>
        ''' True from the start of WriteFlashZK until its normal end; a failed step leaves it True.
        ''' </summary>
        Public Shared NowWriteZK As Boolean

        '#####################################################################################
        Dim Reserve As Integer
    End Structure

#Region "----------------------------清字库-------------------------"
    '************清字库***************
    'ADD CLEAR ZIKU 
    Public Sub ClrFlashZK()
        ' Erases the glyph area before WriteFlashZK fills it. After the unlock step it sends the
        ' erase step for each 2 KB page at ChinesePoint_Addr, or one erase at OtherChar_Addr when
        ' only WriteOther is set. The unlock, erase and lock steps, as the debug output labels
        ' them, are ReadWriteZiKu function 9 with 0, 1 and 2 in the length argument. Nothing is
        ' sent when neither flag is set.
        Dim i As Integer

        If ZK.WriteNewChinese = True Then
#If PrintDebug Then
            debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ClrFlashZK" & "解锁", False)
#End If
            ' The unlock must succeed before any erase; on failure WorkNum is zeroed and no page
            ' is erased.
            If ReadWriteZiKu(0, 9, ZK.ChinesePoint_Addr, 0) = False Then
                WorkNum = 0
                Exit Sub
            End If

            ' Four 2 KB pages from ChinesePoint_Addr up to OtherChar_Addr hold 8192 bytes, room
            ' for 341 glyphs. With 256 or more defaults, which WriteFlashZK keeps, only page 3 is
            ' touched.
            For i = 0 To 3
                ' Example: StrDefaultNum 300 skips i = 0, 1 and 2 and erases only
                ' ChinesePoint_Addr + 6144, which is where glyph 256 starts at 24 bytes per glyph.
                If ZK.StrDefaultNum >= 256 And i < 3 Then Continue For
#If PrintDebug Then
                debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ClrFlashZK" & "擦除", False)
                debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ClrFlashZK" & "擦除&H803C800 + " & i & " 后2k ", False)
#End If
                If ReadWriteZiKu(0, 9, ZK.ChinesePoint_Addr + (2048 * i), 1, "0") = False Then
                    WorkNum = 0
                    Exit Sub
                End If
            Next
        ElseIf ZK.WriteOther = True Then
#If PrintDebug Then
            debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ClrFlashZK" & "解锁", False)
#End If
            If ReadWriteZiKu(0, 9, ZK.OtherChar_Addr, 0) = False Then
                WorkNum = 0
                Exit Sub
            End If
#If PrintDebug Then
            debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ClrFlashZK" & "擦除", False)
#End If
            ' One erase step covers the OtherChar area after its own unlock.
            If ReadWriteZiKu(0, 9, ZK.OtherChar_Addr, 1) = False Then
                WorkNum = 0
                Exit Sub
            End If
        End If
    End Sub
    '//**************清字库*************


#End Region
    '//-----------------------写字库---------------------------
    Public Sub WriteFlashZK()
        ' For custom characters it builds ByteNum from GetZiku, 48 hex characters per StrWord
        ' character, sends it in one ReadWriteZiKu call and then locks page by page. For
        ' WriteOther it writes the prepared ByteNum as it is and locks once.
        Dim i As UInt16
        ZK.NowWriteZK = True
        '********写自定义自库*************************************************

        If ZK.WriteNewChinese = True Then
            ZK.ByteNum = ""

            For i = 1 To Len(ZK.StrWord)
                ' i is 1-based, so with 256 or more defaults characters 1 to 256 are skipped and
                ' the data starts with character 257.
                If ZK.StrDefaultNum >= 256 And i <= 256 Then Continue For
                ' Glyphs follow StrWord order, so glyph n lies n × 24 bytes from ChinesePoint_Addr
                ' and matches the reference index the strings carry.
                ZK.ByteNum += GetZiku(AscW(Mid(ZK.StrWord, i, 1)))
#If PrintDebug Then
                debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff ") & "发现新字 " & Mid(ZK.StrWord, i, 1), False)
#End If
            Next
#If PrintDebug Then
            debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "WriteFlashZK" & "写汉字", False)
            If ZK.StrDefaultNum >= 256 Then
                debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ClrFlashZK" & "写入起始" & "&H803C800 + 6k ", False)
            Else
                debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ClrFlashZK" & "写入起始" & "&H803C800 ", False)
            End If
#End If
            ' &H1800 is 6144 = 256 × 24, the offset of glyph 256, which keeps that mapping.
            ' Example: 300 characters with 256 defaults give 44 glyphs, which is 1056 bytes or
            ' 2112 hex characters; the division is exact because each glyph adds 48 characters.
            If ReadWriteZiKu(0, 10, IIf(ZK.StrDefaultNum >= 256,
                                        ZK.ChinesePoint_Addr + &H1800,
                                        ZK.ChinesePoint_Addr), Len(ZK.ByteNum) / 2,
                             ZK.ByteNum) = False Then
                WorkNum = 0
                Exit Sub
            End If
#If PrintDebug Then
            debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "WriteFlashZK" & "写汉字加锁", False)
#End If
            For i = 0 To 4
                ' The test here is strictly greater than 256: with more than 256 defaults the lock
                ' goes to pages 3 and 4 only, otherwise to all five pages from ChinesePoint_Addr.
                If ZK.StrDefaultNum > 256 And i < 3 Then Continue For
#If PrintDebug Then
                debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ClrFlashZK" & "擦除", False)
#End If
                If ReadWriteZiKu(0, 9, ZK.ChinesePoint_Addr + (2048 * i), 2) = False Then
                    WorkNum = 0
                    Exit Sub
                End If
            Next
        ElseIf ZK.WriteOther = True Then
#If PrintDebug Then
            debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "WriteFlashZK" & "写字符", False)
#End If
            ' ByteNum must already hold the hex data, because this branch does not build it.
            If ReadWriteZiKu(0, 10, ZK.OtherChar_Addr, Len(ZK.ByteNum) / 2, ZK.ByteNum) = False Then
                WorkNum = 0
                Exit Sub
            End If
#If PrintDebug Then
            debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "WriteFlashZK" & "写字符加锁", False)
#End If
            If ReadWriteZiKu(0, 9, ZK.OtherChar_Addr, 2) = False Then
                WorkNum = 0
                Exit Sub
            End If
        End If


        ' Reached only when every step succeeded; earlier exits leave ByteNum and NowWriteZK as
        ' they were.
        ZK.ByteNum = ""
        ZK.NowWriteZK = False
    End Sub


    '//---------------------------字库----------------------

    Function GetZiku(ByVal StrUcode As UInt16) As String
        ' Returns one glyph as 48 hex characters (24 bytes). Codes from &H3000 up are read from
        ' hzk12f.dat beside the executable, 24 bytes per code counted from &H3000. Two lower codes
        ' have built-in patterns. Every other case gives 48 zeros: other codes below &H3000, a
        ' missing file, an offset past the end or any exception.
        Const Size As Long = 24     ' the size of pattern store
        Dim strz1 As System.Text.StringBuilder
        strz1 = New System.Text.StringBuilder()
        Dim i As Integer = 0
        Dim offset As UInt32
        Dim j As Byte
        Dim ZK12Buffer() As Byte '// 块大小  
        Try
            If StrUcode = &H2103 Then
                Return "020502F804020202040E8000000000000102020202010000"
            End If
            If StrUcode = &H2109 Then
                Return "0609090601FF212173070000000000000407040000000000"
            End If
            If StrUcode >= &H3000 Then
                ' Example: &H4E00 gives (&H4E00 - &H3000) × 24 = 7680 × 24 = 184320.
                offset = (StrUcode - &H3000) * Size

                Dim szFilename As String
                szFilename = Application.StartupPath & "\hzk12f.dat"
                If System.IO.File.Exists(szFilename) Then
                    Dim objFindFile As System.IO.FileStream
                    ' The whole file is read into memory on each call, so WriteFlashZK reads it
                    ' once per glyph.
                    objFindFile = New System.IO.FileStream(szFilename, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim lSize As Long = objFindFile.Length
                    ZK12Buffer = New Byte(lSize - 1) {}
                    objFindFile.Read(ZK12Buffer, 0, ZK12Buffer.Length)
                    objFindFile.Close()
                    ' Only the start offset is checked; if fewer than 24 bytes remain, the index
                    ' below throws and the Catch returns zeros.
                    If offset >= ZK12Buffer.Length Then Return "000000000000000000000000000000000000000000000000"
                Else
                    MsgBox(Info(info_Text.缺少字库文件_请与厂家联系))
                    Return "000000000000000000000000000000000000000000000000"
                End If
                Dim hexstr(23) As Byte
                For i = 0 To 23
                    hexstr(i) = ZK12Buffer(offset + i)
                Next

                For j = 0 To 23
                    ' Conversion.Hex of a Byte gives one or two digits, so a single digit gets a
                    ' leading zero to keep two characters per byte.
                    If Len(Conversion.Hex(hexstr(j))) = 1 Then
                        strz1.Append("0" & Conversion.Hex(hexstr(j)))
                    ElseIf Len(Conversion.Hex(hexstr(j))) = 2 Then
                        strz1.Append(Conversion.Hex(hexstr(j)))
                    End If
                Next
                Return strz1.ToString
            Else
                Return "000000000000000000000000000000000000000000000000"
            End If

        Catch ex As Exception
            Return "000000000000000000000000000000000000000000000000"
        End Try
    End Function
    '////////////////////////////////////////////////////
    Public Sub WriteUcode()
        ' Stores StrWord in the device in two parts. The character count goes to ReadWriteData at
        ' address &H4E21. Each character's UTF-16 code then goes to ChineseUcodeWrite_Addr as two
        ' little-endian bytes, using unlock, erase of enough 2 KB pages, write and lock.
        Dim _Zk_Num As Integer
        Dim temp_Ucode As String = ""
        Dim i As Integer
        '*******************写入汉字的个数**************************
#If PrintDebug Then
        debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "WriteUcode" & "写入汉字的个数", False)
#End If
        ' This runs even when StrWord is empty, sending a count of 0 and no table.
        ReadWriteData(0, 6, &H4E21, Len(ZK.StrWord), 0, -1, 100)

#If PrintDebug Then
        debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "WriteUcode" & "写Ucode码", False)
#End If
        '**********************形成数据**********************************
        ZK.StrWordUcode = ""
        For i = 1 To Len(ZK.StrWord)
            temp_Ucode = Right("0000" & Hex(AscW(Mid(ZK.StrWord, i, 1))), 4)
            ' Swaps the two bytes: &H4E2D becomes 4E2D and then 2D4E, and A (&H41) becomes 4100.
            temp_Ucode = Right(temp_Ucode, 2) & Left(temp_Ucode, 2)
            ZK.StrWordUcode += temp_Ucode
        Next
        If Len(ZK.StrWordUcode) > 0 Then
            '*******************确定扇区数量**************************
            _Zk_Num = Len(ZK.StrWordUcode) / 2 \ (2048)
            ' / binds tighter than \, so the line above is bytes \ 2048, and a remainder adds one
            ' page. Example: 1100 characters are 2200 bytes, one full page plus 152, so two pages
            ' are erased.
            If ((Len(ZK.StrWordUcode) / 2) Mod (2048)) <> 0 Then
                _Zk_Num = _Zk_Num + 1
            End If
#If PrintDebug Then
            debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "WriteUcode" & "解锁", False)
#End If
            If ReadWriteZiKu(0, 9, ZK.ChineseUcodeWrite_Addr, 0) = False Then
                WorkNum = 0
                Exit Sub
            End If
            '*******************发送擦除指令**************************
            For i = 0 To _Zk_Num - 1
#If PrintDebug Then
                debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "WriteUcode" & "擦除", False)
#End If
                ' Each erase addresses the start of one 2 KB page.
                If ReadWriteZiKu(0, 9, ZK.ChineseUcodeWrite_Addr + (i * 2048), 1) = False Then
                    WorkNum = 0
                    Exit Sub
                End If
            Next
            '*******************发送写入指令*****************************

#If PrintDebug Then
            debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "WriteUcode" & "写数据", False)
#End If
            ' Only this write failure shows a message; the other steps just zero WorkNum.
            If ReadWriteZiKu(0, 10, ZK.ChineseUcodeWrite_Addr, Len(ZK.StrWordUcode) / 2, ZK.StrWordUcode) = False Then
                MsgBox(Info(info_Text.写入数据失败))
                WorkNum = 0
                Exit Sub
            End If
#If PrintDebug Then
            debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "WriteUcode" & "加锁", False)
#End If
            '*******************发送加锁指令*****************************
            If ReadWriteZiKu(0, 9, ZK.ChineseUcodeWrite_Addr, 2) = False Then
                WorkNum = 0
                Exit Sub
            End If
        End If

        ' Reached after success or with an empty StrWord; failed steps leave WStrWordUcodeFlag set
        ' and do not request ReadUcode.
        ZK.WStrWordUcodeFlag = False
        ComCmd.ReadUcode = True
    End Sub


    Public Sub WriteFlashString()
        ' Sends MenuString to StringPosition_Addr by unlock, erase of enough 2 KB pages, write and
        ' lock, then resets the progress bar and reports completion. MenuString is hex, so half
        ' its length is the byte count.
        Dim i, a As Integer
        Dim temp_len As Integer
        '**********计算写入长度，清除指定地址的FLASH*****
        temp_len = (Len(ZK.MenuString) / 2) \ 2048

        ' Both branches erase temp_len full pages, and a partial last page adds one more erase.
        ' Example: 5000 hex characters are 2500 bytes, temp_len 1 with 452 left over, so pages 0
        ' and 1 are erased. An empty MenuString erases nothing.
        If (Len(ZK.MenuString) / 2) Mod 2048 = 0 Then
            '**********清除指定地址的FLASH****************
            '**********解锁************************************
            If ReadWriteZiKu(0, 9, ZK.StringPosition_Addr, 0) = False Then
                WorkNum = 0
                Exit Sub

            End If
            For i = 0 To temp_len - 1
                If ReadWriteZiKu(0, 9, ZK.StringPosition_Addr + (i * 2048), 1) = False Then
                    WorkNum = 0
                    Exit Sub
                End If
            Next
        Else

            If ReadWriteZiKu(0, 9, ZK.StringPosition_Addr, 0) = False Then
                WorkNum = 0
                Exit Sub
            End If
            For a = 0 To temp_len - 1
                If ReadWriteZiKu(0, 9, ZK.StringPosition_Addr + (a * 2048), 1) = False Then
                    WorkNum = 0
                    Exit Sub
                End If
            Next
            ' temp_len here indexes the page after the full ones.
            If ReadWriteZiKu(0, 9, ZK.StringPosition_Addr + ((temp_len - 0) * 2048), 1) = False Then
                WorkNum = 0
                Exit Sub
            End If
        End If

        '**************************************************

        '//以下为写入Flash程序
        If ReadWriteZiKu(0, 10, ZK.StringPosition_Addr, (Len(ZK.MenuString) / 2), ZK.MenuString) = False Then
            MsgBox(Info(info_Text.写入数据失败))
            WorkNum = 0
            Exit Sub
        End If
        If ReadWriteZiKu(0, 9, ZK.StringPosition_Addr, 2) = False Then
            WorkNum = 0
            Exit Sub
        End If
        Main_Work.SetProgressBarValue(-1)
        MsgBox(Info(info_Text.模块配置写入完成))
        ' Only ByteNum is cleared; MenuString keeps its content.
        ZK.ByteNum = ""

    End Sub
    '//-------------------------------------------------------------------------<<<<<<<<修改<<<<<<<<
    Public Sub Config_string_Conversion_A()
    End Sub
    Public Sub WriteZiKu(ByVal DataGridstr As String, Optional ByVal LabelStr As Boolean = False)
        ' Turns one entry into exactly 20 bytes of hex appended to MenuString and adds new special
        ' characters to StrWord on the way. Entries longer than 20 bytes are cut; when LabelStr is
        ' False, shorter ones are padded with spaces. With LabelStr True it only collects
        ' characters and appends nothing.
        Dim i As Integer
        Dim A As String
        Dim j As Integer
        Dim result As String = ""
        If Len(DataGridstr) > 0 Then

            ' Width is measured in the system default ANSI code page, where a Chinese character
            ' takes two bytes, the same as the reference it becomes.
            j = System.Text.Encoding.Default.GetBytes(DataGridstr).Length
            If j > 20 Then
                ' Grows a prefix from 10 characters until it reaches 20 bytes. Example: 15
                ' two-byte characters reach 20 at 10 characters. A followed by two-byte characters
                ' gives 19 bytes at 10 characters and 21 at 11, so 10 characters are kept. Each
                ' character takes at least one byte, so a 20-character prefix always reaches 20
                ' and the loop always cuts.
                For i = 10 To 20
                    j = System.Text.Encoding.Default.GetBytes(Left(DataGridstr, i)).Length
                    If j = 20 Then
                        DataGridstr = Left(DataGridstr, i)
                        Exit For
                    ElseIf j > 20 Then
                        DataGridstr = Left(DataGridstr, i - 1)
                        Exit For
                    End If
                Next
            ElseIf Not LabelStr Then
                ' Adds 20 - j spaces so the entry fills 20 bytes.
                For i = j To 19
                    DataGridstr = DataGridstr + " "
                Next
            End If
            For i = 1 To Len(DataGridstr)
                A = Mid(DataGridstr, i, 1)
                ' Taken together the two tests admit a character whose UTF-16 code is &HF7 or more
                ' and whose ANSI code is not &H80.
                If Asc(A) < 0 Or AscW(A) >= &H80 Then
                    If Not (Asc(A) = &H80 Or AscW(A) < &HF7) Then
                        ' Option Compare Text makes InStr compare as text, so a character equal to
                        ' an existing entry under that comparison, such as another letter case,
                        ' reuses that entry's index.
                        If InStr(ZK.StrWord, A) = 0 Then
                            ZK.StrWord = ZK.StrWord + A
                            ZK.WriteNewChinese = True
                        End If
                    End If
                End If
                If Not LabelStr Then
                    If InStr(ZK.StrWord, A) > 0 Then
                        ' Any character found in StrWord becomes a four-digit reference, even one
                        ' below the threshold; others give their ANSI code as two digits. Position
                        ' 1 gives FA00.
                        result = result + Hex(InStr(ZK.StrWord, A) + 64000 - 1)
                    Else
                        result = result + Right("0" + Hex(Asc(A)), 2)
                    End If
                End If
            Next
        Else
            If Not LabelStr Then
                For i = 1 To 20
                    result = result + "20"
                Next
            End If
        End If
        If Not LabelStr Then
            ' Keeps exactly 20 bytes; an empty entry already gives 40 characters from the spaces
            ' above.
            If result.Length > 40 Then result = Left(result, 40)
            debugPrint(result, False)
            ZK.MenuString += result

        End If
    End Sub


    Public Sub string_Conversion_A(ByVal inString As String, ByVal N As UShort)

        ' Encodes inString into ten 16-bit words of IndataConfig from index N, with the same
        ' references as WriteZiKu but a threshold of &HFA and no cut by width. The hex text is
        ' padded to 20 bytes, and only its first 20 bytes are packed.
        Dim i As Short
        Dim TempA As String
        Dim TempI As Integer
        Dim result As String = ""
        '/*将汉字字符串转换为整数*/
        If Len(inString) > 0 Then

            For i = 1 To Len(inString)
                TempA = Mid(inString, i, 1)
                ' A character with UTF-16 code &HFA or more, or with a negative ANSI code, becomes
                ' a reference; if it is new it is appended to StrWord and WriteNewChinese is set.
                If AscW(TempA) >= &HFA Or Asc(TempA) < 0 Then
                    TempI = InStr(ZK.StrWord, TempA)
                    If TempI > 0 Then
                        result = result & Hex(64000 + TempI - 1)
                    Else
                        ZK.StrWord = ZK.StrWord & TempA
                        TempI = InStr(ZK.StrWord, TempA)
                        result = result & Hex(64000 + TempI - 1)
                        ZK.WriteNewChinese = True
                    End If
                Else
                    result = result + Right("0" + Hex(Asc(TempA)), 2)
                End If
            Next
            ' Pads with spaces (&H20) up to 20 bytes; longer text is not cut here, but the packing
            ' below reads only its first 40 hex characters.
            If Len(result) / 2 < 20 Then
                For i = Len(result) / 2 + 1 To 20
                    result = result + "20"
                Next
            End If
            For i = 0 To 9
                ' Each word holds the first byte in its low half. Example: bytes 41, FA, 00 give
                ' the word &HFA41 and a next word with low byte 00, so a reference can straddle
                ' two words; string_Conversion_B undoes this.
                IndataConfig(N + i) = Val("&H" & Mid(result, i * 4 + 3, 2)) * 256 + Val("&H" & Mid(result, i * 4 + 1, 2))
            Next
        Else
            For i = 0 To 9
                ' An empty string becomes ten words of two spaces.
                IndataConfig(N + i) = &H2020

            Next
        End If
    End Sub
    Public Sub Config_string_Conversion_B()
    End Sub

    '/*将整数转换为汉字字符串*/
    Public Function string_Conversion_B(ByVal N As Short) As String
        ' Rebuilds text from the ten words at IndataConfig(N). Bytes are unpacked low half first;
        ' a byte of &HFA or more starts a two-byte reference to StrWord, and other bytes map
        ' through Chr. The result is trimmed of padding spaces.
        Dim TempS As String
        Dim i As Integer
        Dim TempA(0 To 19) As Byte
        Dim TempI As Integer

        ' With no collected characters it returns *** even when the stored bytes are plain ASCII.
        If ZK.StrWord = "" Then Return "***"

        '/*将整数（2字节压缩）转换为带结束符的字符串*/
        For i = 0 To 9
            TempA(i * 2) = IndataConfig(N + i) And 255
            TempA(i * 2 + 1) = IndataConfig(N + i) >> 8
        Next
        TempS = ""
        For i = 0 To 19

            If (TempA(i) >= &HFA) And i < 19 Then
                ' Inverse of the encoding: FA 05 gives 0 × 256 + 5 + 1 = 6, the sixth StrWord
                ' character, and FB 2B gives 256 + 43 + 1 = 300.
                TempI = (TempA(i) - &HFA) * 256 + TempA(i + 1) + 1
                If TempI <= Len(ZK.StrWord) Then
                    TempS = TempS + Mid(ZK.StrWord, TempI, 1)
                Else
                    ' An index past the end of StrWord shows as a space.
                    TempS = TempS & " "
                End If
                ' Skips the reference's second byte; VB allows changing the For variable inside
                ' the loop.
                i = i + 1
            ElseIf TempA(i) >= &HFA Then
                ' A reference cut off after its first byte, in the last byte, shows as a space.
                TempS = TempS & " "
            Else
                ' Chr maps the byte through the ANSI code page.
                TempS = TempS + Chr(TempA(i))
            End If
        Next
        string_Conversion_B = Trim(TempS)

    End Function


    ''' <summary>
    ''' 汉字部分
    ''' </summary>
    ''' <param name="Addr">地址</param>
    ''' <param name="FunNum">指令码</param>
    ''' <param name="StartAddr">起始地址</param>
    ''' <param name="ByteLen">数据长度</param>
    ''' <param name="ByteStr">命令内容数据</param>
    ''' <returns></returns>
    Public Function ReadWriteZiKu(ByVal Addr As Byte, ByVal FunNum As Byte, ByVal StartAddr As UInt64, ByVal ByteLen As Integer,
                                  Optional ByVal ByteStr As String = "0") As Boolean
        ' Sends one flash command and checks the reply CRC, returning True on success and setting
        ' ComData_Err to the opposite. Function 9 is a control frame whose length field carries
        ' the step code. Function 10 writes ByteLen bytes parsed from the hex in ByteStr, in
        ' chunks of 240 bytes on the serial port or 52 over USB, each at StartAddr plus the bytes
        ' already sent.
        debugPrint("#######" & "字库操作", False)
        debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ReadWriteZiKu" & "功能码" & FunNum & "起始地址" & vbTab & StartAddr & "长度" & ByteLen & "内容" & ByteStr, False)
        Dim temp_LastReceive() As Byte = New Byte(0) {}
        Dim temp_SendDataLen, temp_SendDataLen1, temp_WriteCounter As UInt16
        Dim temp_Res As Boolean
        ' Three failures are allowed for the whole call; the count is not reset between chunks, so
        ' three timeouts or bad replies in total end the transfer.
        Dim temp_TimeOutCount As Byte = 3
        Dim temp_HoldStartTime As Long
        Dim Data_offset As UInt16 = 0
        Com_Hold = True
        ' Any runtime error, such as a closed port or a bad hex pair, jumps to ZiKuEnd, which sets
        ' ComData_Err from temp_Res.
        On Error GoTo ZiKuEnd
        Do
            ' Each chunk moves the progress bar by 3 during language string writes and by 5
            ' otherwise, while it is below 95.
            If Main_Work.ProBarCurrentValue < 95 Then
                If ComCmd.WriteLangString Then
                    Main_Work.SetProgressBarValue(Main_Work.ProBarCurrentValue + 3)
                Else
                    Main_Work.SetProgressBarValue(Main_Work.ProBarCurrentValue + 5)
                End If
            End If
            temp_SendDataLen1 = 240
            '************************USB连接处理开始************************
            If USB_Com Then
                ' USB frames carry at most 52 data bytes, with the device address and YzCode
                ' forced to 0.
                temp_SendDataLen1 = 52
                Addr = 0
                YzCode = 0
            End If
            '************************USB连接处理结束************************
            If ByteLen > temp_SendDataLen1 Then
                temp_SendDataLen = temp_SendDataLen1
            Else
                temp_SendDataLen = ByteLen
            End If

            Do
                temp_Res = False
                ' A pending Com_Err ends the call as failed without sending.
                If Com_Err Then Exit Do
                If FunNum = 9 Then
                    temp_LastReceive = New Byte(9) {}
                    temp_LastReceive(0) = Addr
                    temp_LastReceive(1) = FunNum
                    ' The frame is address, function, the 32-bit start address high byte first,
                    ' and the 16-bit length field high byte first. CRC low byte and then high byte
                    ' follow, computed over those eight bytes from a seed of 255 in both halves.
                    temp_LastReceive(2) = CType(StartAddr >> 24, Byte)
                    temp_LastReceive(3) = CType((StartAddr >> 16) And 255, Byte)
                    temp_LastReceive(4) = CType((StartAddr >> 8) And 255, Byte)
                    temp_LastReceive(5) = CType(StartAddr And 255, Byte)
                    temp_LastReceive(6) = CType(temp_SendDataLen >> 8, Byte)
                    temp_LastReceive(7) = temp_SendDataLen And 255
                    CRCH = 255
                    CRCL = 255
                    For temp_WriteCounter = 0 To 7
                        Calc_CRC(temp_LastReceive(temp_WriteCounter))
                    Next
                    temp_LastReceive(8) = CRCL
                    temp_LastReceive(9) = CRCH
                ElseIf FunNum = 10 Then
                    ' A write frame has 7 header bytes with a one-byte length, then the data and
                    ' two CRC bytes, so 9 + length bytes; 240 still fits the length byte.
                    temp_LastReceive = New Byte(7 + temp_SendDataLen + 1) {}
                    temp_LastReceive(0) = Addr
                    temp_LastReceive(1) = FunNum
                    temp_LastReceive(2) = CType((StartAddr + Data_offset) >> 24, Byte)
                    temp_LastReceive(3) = CType(((StartAddr + Data_offset) >> 16) And 255, Byte)
                    temp_LastReceive(4) = CType(((StartAddr + Data_offset) >> 8) And 255, Byte)
                    temp_LastReceive(5) = CType((StartAddr + Data_offset) And 255, Byte)
                    temp_LastReceive(6) = CType(temp_SendDataLen, Byte)
                    For temp_WriteCounter = 0 To temp_SendDataLen - 1
                        ' Data_offset counts bytes, so the position in the hex text is doubled.
                        temp_LastReceive(7 + temp_WriteCounter) = CType("&h" + ByteStr.Substring(2 * temp_WriteCounter + (Data_offset * 2), 2), Byte)
                    Next
                    CRCH = 255
                    CRCL = 255
                    For temp_WriteCounter = 0 To 6 + temp_SendDataLen
                        Calc_CRC(temp_LastReceive(temp_WriteCounter))
                    Next
                    temp_LastReceive(7 + temp_SendDataLen) = CRCL
                    temp_LastReceive(8 + temp_SendDataLen) = CRCH
                End If
                debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ReadWriteZiKu" & IIf(USB_Com, "USB", "COM") & "发送数据" & vbTab & ByteArray2HexString(temp_LastReceive), False)

                '************************USB连接处理开始************************
                If USB_Com Then
                    If USB_HID.WriteReport(temp_LastReceive) = False Then
                        debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ReadWriteZiKu" & "USB发送数据失败", False)
                        ' A failed USB send ends the retries at once and the call fails.
                        Exit Do
                    End If
                Else

                    '************************USB连接处理结束************************
                    COM.WriteTimeout = 1000
                    COM.ReadTimeout = 2000
                    ' Old bytes are discarded so that BytesToRead counts only this reply.
                    COM.DiscardOutBuffer()
                    COM.DiscardInBuffer()
                    COM.Write(temp_LastReceive, 0, temp_LastReceive.Length)

                End If
                If FunNum = 9 Then
                    ' Expected replies are 10 bytes for function 9 and 9 bytes for function 10,
                    ' and the serial wait compares against this length.
                    temp_LastReceive = New Byte(9) {}
                ElseIf FunNum = 10 Then
                    temp_LastReceive = New Byte(8) {}
                End If
                temp_HoldStartTime = Now.Ticks

                '************************USB连接处理开始************************
                If USB_Com Then
                    While USB_HID.ReadReport(temp_LastReceive) = False
                        ' 20000000 ticks of 100 ns is 2 seconds. On timeout control jumps to the
                        ' CRC check with the buffer as it is, and a mismatch there counts as one
                        ' failure.
                        If Now.Ticks - temp_HoldStartTime > 20000000 Then
                            debugPrint("接收超时", False)
                            GoTo Read
                        End If
                    End While
                Else
                    '************************USB连接处理结束************************
                    While COM.BytesToRead <> temp_LastReceive.Length
                        ' The wait needs exactly the expected count; if more bytes arrive, the
                        ' count never matches and the wait ends after 2 seconds.
                        If Now.Ticks - temp_HoldStartTime > 20000000 Then
                            debugPrint("接收超时", False)
                            Exit While
                        End If
                    End While
                    If COM.BytesToRead = temp_LastReceive.Length Then
                        COM.Read(temp_LastReceive, 0, temp_LastReceive.Length)
                    Else
                        temp_TimeOutCount = temp_TimeOutCount - 1
                        debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "数据失败Com口没有回数据", False)
                        If temp_TimeOutCount <= 0 Then
                            Exit Do
                        Else
                            ' Continue Do restarts the inner loop and sends the same frame again.
                            Continue Do
                        End If
                    End If
                End If
Read:
                debugPrint(Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "ReadWriteZiKu" & "收到数据" & vbTab & ByteArray2HexString(temp_LastReceive), False)
                CRCH = 255
                CRCL = 255
                ' The CRC covers all but the last two bytes and is compared low byte first, as it
                ' was sent.
                For temp_WriteCounter = 0 To temp_LastReceive.Length - 3
                    Calc_CRC(temp_LastReceive(temp_WriteCounter))
                Next
                If temp_LastReceive(temp_LastReceive.Length - 2) = CRCL And temp_LastReceive(temp_LastReceive.Length - 1) = CRCH Then
                    temp_Res = True
                    Exit Do
                Else
                    temp_TimeOutCount = temp_TimeOutCount - 1
                    If temp_TimeOutCount <= 0 Then Exit Do
                End If
            Loop

            If temp_Res = False Then Exit Do

            If ByteLen > temp_SendDataLen1 Then
                ' Example: 1056 bytes on serial go as 240, 240, 240, 240 and 96 bytes at offsets
                ' 0, 240, 480, 720 and 960. Data_offset is 16-bit, so offsets within one call stay
                ' below 65536.
                Data_offset = Data_offset + temp_SendDataLen1
                ByteLen = ByteLen - temp_SendDataLen1
            Else
                Exit Do
            End If
        Loop

ZiKuEnd:
        If temp_Res = False Then
            ComData_Err = True
        Else
            ComData_Err = False
        End If
        ' Com_Hold stays True for the whole transfer and is cleared only here, also after an error.
        Com_Hold = False
        Return temp_Res
    End Function
End Module
