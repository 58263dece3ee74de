' Talks to a controller over either a serial port or a USB report channel and turns its replies
' into display text. OpenCom picks the channel from InitValue(2) and sets the USB_Com and Com_Err
' flags, which ReadWriteData reads on every call. ReadWriteData builds each request frame, waits
' for the reply, checks its CRC and leaves the words in the shared InData array (or bytes in
' RealTimeByteData). The event-log, password and module-info readers call ReadWriteData and then
' decode InData, so they rely on OpenCom having set the channel and must read InData before the
' next transfer refills it. The other helpers format marker-coded readings, durations and
' language-dependent text, and save settings.
Imports VB = Microsoft.VisualBasic
Imports NorleNix.Common
Imports NorleNix.Define_USB
Imports NorleNix.SharedFun
Imports NorleNix.LanguageHelper
Imports ParaSet
Imports NorleNix
Module Common_MGC120

    ''' <summary>
    ''' Chooses the link from InitValue(2): the text "USB" selects the USB report path (ComStyle 2)
    ''' and closes any open serial port, and anything else is used as a serial port name (ComStyle
    ''' 1). Each flag is written both to this module's copy and to NorleNix.Common's, so code
    ''' reading either sees the same state.
    ''' </summary>
    Function OpenCom() As Boolean
        Try
            If InitValue(2) = "USB" Then
                If COM.IsOpen Then
                    COM.Close()
                End If
                ComStyle = 2
                USB_Com = True
                NorleNix.Common.USB_Com = True
            Else
                ComStyle = 1
                USB_Com = False
                NorleNix.Common.USB_Com = False

                ' An open port with the same name is reused as is; an open port with another name
                ' is closed so it can be reopened under the new one.
                If COM.IsOpen Then
                    If COM.PortName <> InitValue(2) Then
                        COM.Close()
                    Else
                        Com_Err = False
                        NorleNix.Common.Com_Err = False
                        Return True
                    End If
                Else
                    ' A closed port whose last open failed under this same name is not retried.
                    ' Here only a successful path clears Com_Err, so choosing a different name is
                    ' what allows a new attempt.
                    If NorleNix.Common.Com_Err And COM.PortName = InitValue(2) Then
                        Return False
                    End If
                End If


                COM.PortName = InitValue(2)
                COM.Open()
            End If
            Com_Err = False
            NorleNix.Common.Com_Err = False
            Return True
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Exclamation)
            Com_Err = True
            NorleNix.Common.Com_Err = True
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Sends one request per chunk and collects the reply. Addr is the device address, FunNum the
    ''' function code and StartAddr the first register. DataLeng fills the two bytes after the start
    ''' address and is a count for reads. ByteNum is the expected reply length and is derived when
    ''' left at 0. Returns True only when the last reply passed its CRC check, and ComData_Err is
    ''' set to the opposite on the common exit.
    ''' </summary>
    Function ReadWriteData(ByVal Addr As Byte, ByVal FunNum As Byte, ByVal StartAddr As UInt16, _
                           ByVal DataLeng As UInt16, Optional ByVal ByteNum As UInt16 = 0) As Boolean
        '*************************************‘Connect’for MGC120 Engine Controller*************************************

        Dim DataBuf() As Byte, MaxDataLeng As UInt16, I As UInt16, SerialAddr As UInt16, _
            ReadBytes As UInt16, StartBytes As UInt16, ReadOK As Boolean = False, ErrNum As ULong = 0, BackAddr As UInt16
        ' ReadNum is set once for the whole call and never reset between chunks, so three failed
        ' attempts in total, across all chunks, end the transfer.
        Dim ReadNum As Short = 3, ChkAddr As Byte

        On Error GoTo Err_Handle


        Com_Hold = True
        Do
            If USB_Com Then
                MaxDataLeng = 93 '因为USB包含报头，实际受控器只能发送93个字节
                ' Over USB the address byte is replaced by a rolling counter: 255 wraps to 0 and
                ' is then incremented, so it runs from 1 to 255.
                If YzCode = 255 Then YzCode = 0
                YzCode += 1
                Addr = YzCode
            Else
                MaxDataLeng = 120
            End If
            ' A function 3 read longer than MaxDataLeng is split, and each pass asks for at most
            ' MaxDataLeng registers. Example: DataLeng 250 over serial gives passes of 120, 120
            ' and 10 registers.
            If DataLeng > MaxDataLeng And FunNum = 3 Then
                BackAddr = MaxDataLeng
            Else
                BackAddr = DataLeng
            End If
            While True
                ReadOK = False


                If Com_Err Then GoTo Err_Handle

                ' With no length from the caller, the reply length is derived from the function
                ' code. ChkAddr is the offset of the first data byte in the reply and ReadBytes
                ' the number of data bytes.
                If ByteNum = 0 Then '功能码为00的时候不传送读取字节需要指定
                    If FunNum = 1 Then
                        If BackAddr <= 8 Then
                            ByteNum = 6
                        ElseIf BackAddr > 8 And BackAddr <= 16 Then
                            ByteNum = 7
                        Else
                            ' Function 1 replies carry one byte per eight requested items.
                            ' BackAddr 20 gives 20 \ 8 = 2, plus 1 for the remainder, plus 5
                            ' framing bytes, so ByteNum is 8 and ReadBytes 3; the two branches
                            ' above match the same formula.
                            ByteNum = BackAddr \ 8 + IIf(BackAddr Mod 8 <> 0, 1, 0) + 5
                        End If
                        ReadBytes = ByteNum - 5
                        ChkAddr = 3
                    ElseIf FunNum = 3 Or FunNum = 4 Then
                        ' Two bytes per register plus five framing bytes: BackAddr 10 gives
                        ' ByteNum 25 and ReadBytes 20.
                        ByteNum = BackAddr * 2 + 5
                        ReadBytes = ByteNum - 5
                        ChkAddr = 3
                    ElseIf FunNum = 5 Then
                        ' Functions 5 and 6 expect an eight-byte reply whose two value bytes start
                        ' at offset 4.
                        ByteNum = 8
                        ReadBytes = ByteNum - 6
                        ChkAddr = 4
                    ElseIf FunNum = 6 Then
                        ByteNum = 8
                        ReadBytes = ByteNum - 6
                        ChkAddr = 4
                    End If
                Else
                    ' When the caller gives the length, function 12 replies have data from offset
                    ' 2 with four framing bytes, and all others have data from offset 3 with five.
                    If FunNum = 12 Then
                        ReadBytes = ByteNum - 4
                        ChkAddr = 2
                    Else
                        ReadBytes = ByteNum - 5
                        ChkAddr = 3
                    End If
                End If

                ' The request frame is the address, the function, the start register high then
                ' low, DataLeng high then low, and then the CRC with its low byte first.
                ' SerialAddr moves the start forward on each chunk.
                ReDim DataBuf(7)
                DataBuf(0) = Addr
                DataBuf(1) = FunNum
                DataBuf(2) = (StartAddr + SerialAddr) >> 8
                DataBuf(3) = (StartAddr + SerialAddr) And &HFF
                DataBuf(4) = BackAddr >> 8
                DataBuf(5) = BackAddr And &HFF

                ' CRCL and CRCH are seeded with &HFF and read back after the Calc_CRC calls, so
                ' the seed must be set again before every frame.
                CRCH = &HFF : CRCL = &HFF
                Calc_CRC(DataBuf(0))
                Calc_CRC(DataBuf(1))
                Calc_CRC(DataBuf(2))
                Calc_CRC(DataBuf(3))
                Calc_CRC(DataBuf(4))
                Calc_CRC(DataBuf(5))

                DataBuf(6) = CRCL
                DataBuf(7) = CRCH

                If USB_Com Then
                    ' A USB write that returns 0 is retried once after 5 ms; a second 0 goes to
                    ' the error exit.
                    If WriteReport(DataBuf) = 0 Then
                        System.Threading.Thread.Sleep(5)
                        If WriteReport(DataBuf) = 0 Then GoTo Err_Handle
                    End If
                Else
                    ' Each serial request sets two stop bits and 1 s timeouts and discards both
                    ' buffers, so stale bytes from an earlier reply are not taken for this one.
                    COM.StopBits = 2
                    COM.WriteTimeout = 1000
                    COM.ReadTimeout = 1000
                    COM.DiscardOutBuffer()
                    COM.DiscardInBuffer()
                    COM.Write(DataBuf, 0, 8)
                End If

                ' If ByteNum is still 0 here, the function code was not recognised and no length
                ' was given. In that case no reply is read and False is returned right after
                ' sending.
                If ByteNum = 0 Then Return ReadOK

                ' ReDim clears DataBuf to zeros, which is what a reply that never arrives leaves
                ' behind; for function 4, that zero in byte 1 triggers the early return below.
                ReDim DataBuf(ByteNum - 1)

                ' Tmr_Rxd gives a 2 s deadline. Its Elapsed handler sets Tmr_Rxd_Flag, which ends
                ' either wait loop.
                Tmr_Rxd_Flag = False
                Tmr_Rxd.Interval = 2000
                Tmr_Rxd.Enabled = True
                If Not USB_Com Then
                    Do While Not Tmr_Rxd_Flag

                        ' The serial wait ends early only when exactly ByteNum bytes are waiting.
                        ' If the count is more or fewer at the deadline, nothing is read and the
                        ' input buffer is discarded.
                        If COM.BytesToRead = ByteNum Then Exit Do

                        ' DoEvents keeps the UI responding during the busy wait, so UI handlers
                        ' can run while a transfer is in progress.
                        System.Windows.Forms.Application.DoEvents()

                    Loop
                    Tmr_Rxd.Enabled = False

                    If COM.BytesToRead = ByteNum Then '若两版以上的控制器只传送功能码对应需要的字节否则, Byte不等, Clear掉接收缓冲区sys.comm.DiscardInBuffer()
                        COM.Read(DataBuf, 0, ByteNum)
                    End If

                    COM.DiscardInBuffer()
                Else

                    Do While Not Tmr_Rxd_Flag

                        ' Over USB, ReadReport fills DataBuf, and the loop stops on the first call
                        ' that returns True.
                        If ReadReport(DataBuf) Then Exit Do
                        System.Windows.Forms.Application.DoEvents()

                    Loop
                    Tmr_Rxd.Enabled = False

                End If

                If FunNum = 4 Then
                    ErrorFunNumFlag = False
                    ' For function 4, a byte 1 of 132 (4 with the high bit set) or of 0 counts as
                    ' a rejected request. ErrorFunNumFlag is raised and False is returned at once,
                    ' with no retry and no change to ComData_Err.
                    If DataBuf(1) = 132 Or DataBuf(1) = 0 Then
                        ErrorFunNumFlag = True
                        Com_Hold = False
                        Return False
                    End If
                End If

                CRCH = &HFF : CRCL = &HFF
                ' The CRC covers every reply byte except the last two, which must hold the low and
                ' then the high CRC byte.
                For I = 0 To ByteNum - 3
                    Calc_CRC(DataBuf(I))

                    System.Windows.Forms.Application.DoEvents()
                Next

                ' InData grows to hold this chunk's words after those of earlier chunks, and
                ' Preserve keeps what was already read. Example: the second 120-register chunk has
                ' StartBytes 120, so InData grows to index 239.
                ReDim Preserve InData(ReadBytes \ 2 - 1 + StartBytes)


                If DataBuf(ByteNum - 2) = CRCL And DataBuf(ByteNum - 1) = CRCH Then

                    ' Function 1 data is copied byte for byte into RealTimeByteData. Other
                    ' functions are read as big-endian register pairs, so bytes &H01 and &H2C give
                    ' 300.
                    If FunNum = 1 Then
                        For I = 0 To ReadBytes - 1
                            RealTimeByteData(I) = DataBuf(I + ChkAddr)
                        Next
                    Else
                        For I = 0 To ReadBytes - 1 Step 2
                            InData(I \ 2 + StartBytes) = DataBuf(I + ChkAddr)
                            InData(I \ 2 + StartBytes) = (InData(I \ 2 + StartBytes) << 8) + DataBuf(I + ChkAddr + 1)
                        Next
                    End If

                    ReadOK = True
                End If


                If ReadOK Then Exit While
                ReadNum -= 1
                If ReadNum <= 0 Then GoTo Err_Handle


            End While

            ' Each further chunk advances the start register and the InData offset by MaxDataLeng.
            ' ByteNum is reset to 0 so that the next chunk's length is derived again.
            If DataLeng > MaxDataLeng And FunNum <> &H1 And FunNum <> &H5 And FunNum <> &H6 Then
                SerialAddr += MaxDataLeng
                StartBytes += MaxDataLeng
                DataLeng -= MaxDataLeng
                ByteNum = 0
            Else
                Exit Do
            End If

        Loop


' Both the normal end of the loop and any runtime error caught by On Error arrive here, so on this
' exit ComData_Err mirrors the final ReadOK.
Err_Handle:
        If ReadOK = False Then
            ComData_Err = True
            NorleNix.Common.ComData_Err = True
        Else
            ComData_Err = False
            NorleNix.Common.ComData_Err = False
        End If
        Com_Hold = False

        Return ReadOK

    End Function

    Public Event ReadOverEvent()

    Public Event Clear_Event()

    ''' <summary>
    ''' No SynchronizingObject is set here, so System.Timers.Timer raises Elapsed on a pool thread;
    ''' the handler only sets a flag that the wait loops poll.
    ''' </summary>
    Public WithEvents Tmr_Rxd As New Timers.Timer

    Public Sub Tmr_Rxd_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tmr_Rxd.Elapsed
        ' The timer disables itself, which makes each wait a single deadline rather than a
        ' repeating tick.
        Tmr_Rxd_Flag = True
        Tmr_Rxd.Enabled = False

    End Sub

    ''' <summary>
    ''' Returns the entry for inftxt from the _C, _TW or _E table according to the language. Any
    ''' language other than CHN and TW gets the _E table.
    ''' </summary>
    Public Function Info(ByVal inftxt As info_Text) As String
        If NorleNix.Common.Language = _Language.CHN Then
            Return info_Text_C(inftxt)
        ElseIf NorleNix.Common.Language = _Language.TW Then
            Return info_Text_TW(inftxt)
        Else
            Return info_Text_E(inftxt)
        End If
    End Function
    ''' <summary>Shows the table's value of each Config_1000 entry keys(i) in edits(i).</summary>
    Public Sub ShowEntries(ByVal keys() As Config_1000, ByVal edits() As UserControl.EditConfig_)
        ' keys and edits are paired by index, so edits must be at least as long as keys or the
        ' loop throws.
        For i As Integer = 0 To keys.Length - 1
            edits(i).CValue = BigConfig_1000.ConfigList(keys(i)).IndataValue
        Next
    End Sub
    ''' <summary>Takes the value of each edits(i) into the table's Config_1000 entry keys(i).</summary>
    Public Sub TakeEntries(ByVal keys() As Config_1000, ByVal edits() As UserControl.EditConfig_)
        For i As Integer = 0 To keys.Length - 1
            BigConfig_1000.ConfigList(keys(i)).IndataValue = edits(i).CValue
        Next
    End Sub
    ''' <summary>
    ''' Clears the combo before filling it, so calling it again on a language change replaces the
    ''' items rather than appending. The same CHN/TW/other fallback as Info applies.
    ''' </summary>
    Public Sub AddComboItem(ByRef Combo As System.Windows.Forms.ComboBox, ByVal Str_C() As String, ByVal Str_TW() As String, ByVal Str_E() As String)
        Combo.Items.Clear()
        If NorleNix.Common.Language = _Language.CHN Then
            Combo.Items.AddRange(Str_C)
        ElseIf NorleNix.Common.Language = _Language.TW Then
            Combo.Items.AddRange(Str_TW)
        Else
            Combo.Items.AddRange(Str_E)
        End If
    End Sub
    ''' <summary>
    ''' Formats Sec * multiple as days, hours, minutes and seconds. Whole units are truncated with
    ''' Int, while the seconds part keeps any fraction of the Decimal. Example: Sec 3725 gives 3725
    ''' Mod 3600 = 125, 125 \ 60 = 2 and 125 Mod 60 = 5, so "1h 2min 5s"; Sec 5 with multiple 0.1
    ''' gives "0.5s".
    ''' </summary>
    Public Function DisTime(ByVal Sec As UInt32, Optional ByVal multiple As Decimal = 1) As String
        Dim sec1 As Decimal
        sec1 = multiple * Sec

        If sec1 < 60 Then
            Return CStr(sec1) & "s"
        ElseIf sec1 < 3600 Then
            If sec1 Mod 60 = 0 Then
                Return CStr(CLng(Int(sec1)) \ 60) & "min "
            Else
                Return CStr(CLng(Int(sec1)) \ 60) & "min " & CStr(sec1 Mod 60) & "s"
            End If
        ElseIf sec1 < (86400) Then
            ' Below one day, a zero minutes part or a zero seconds part is left out: 7205 gives
            ' "2h 5s" and 7200 gives "2h ".
            If CLng(Int(sec1 Mod 3600)) \ 60 = 0 Then
                If (sec1 Mod 3600) Mod 60 = 0 Then
                    Return CStr(CLng(Int(sec1)) \ 3600) & "h "
                Else
                    Return CStr(CLng(Int(sec1)) \ 3600) & "h " & CStr((sec1 Mod 3600) Mod 60) & "s"
                End If
            Else
                If (sec1 Mod 3600) Mod 60 = 0 Then
                    Return CStr(CLng(Int(sec1)) \ 3600) & "h " & CStr(CLng(Int(sec1 Mod 3600)) \ 60) & "min "
                Else
                    Return CStr(CLng(Int(sec1)) \ 3600) & "h " & CStr(CLng(Int(sec1 Mod 3600)) \ 60) & "min " & CStr((sec1 Mod 3600) Mod 60) & "s"
                End If
            End If
        Else
            ' A day or longer always prints all four units, zeros included, so 86400 gives "1d 0h
            ' 0min 0s".
            Return CStr(CLng(Int(sec1)) \ 86400) & "d " & CStr(CLng(Int(sec1 Mod 86400)) \ 3600) & "h " & CStr(CLng(Int((sec1 Mod 86400) Mod 3600)) \ 60) & "min " & CStr(((sec1 Mod 86400) Mod 3600) Mod 60) & "s"
        End If
    End Function
    ''' <summary>
    ''' Result codes of ReadModulePassword: 0 when the read fails, and 1 and 2 for the two outcomes
    ''' of the password check.
    ''' </summary>
    Public Enum ReadPWResult As Integer
        通讯失败 = 0
        密码正确 = 1
        密码错误 = 2
    End Enum

    ''' <summary>
    ''' 获取当前参数设置的起始地址
    ''' </summary>
    ''' <param name="num">参数排列序号</param>
    ''' <param name="selected">参数是否属于被选择型</param>
    ''' <remarks></remarks>
    Public Function SetStartValue(ByVal num As UInt16, ByVal selected As Boolean) As Object
        ' Swaps num within fixed pairs depending on selected. When selected, 0 becomes 2, 3
        ' becomes 5 and 6 becomes 4. When not selected, 1 and 2 become 0, 4 becomes 6 and 5
        ' becomes 3. Any other num comes back unchanged. The mapped cases return a boxed Integer,
        ' but the unchanged case returns a boxed UInt16.
        If selected Then
            Select Case num
                Case 0
                    Return 2
                Case 3
                    Return 5
                Case 6
                    Return 4
                Case Else
                    Return num
            End Select
        Else
            Select Case num
                Case 1
                    Return 0
                Case 2
                    Return 0
                Case 4
                    Return 6
                Case 5
                    Return 3
                Case Else
                    Return num
            End Select
        End If
    End Function

    ''' <summary>
    ''' 读取事件记录
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadEventlog() As Boolean
        Dim Temp_eventRecord As String, type As Byte
        Dim i As Int16, j As Int16
        Dim Count As Short
        Dim pointer As Short
        Try
            ProgressBar.Value = 40
            ' EventAddr holds the entry count and the register after it the pointer. Each entry
            ' then takes 4 registers starting at EventAddr + 2.
            If Not ReadWriteData(ModAddr, 3, EventAddr, 2, 0) Then Return False
            ProgressBar.Value = 60
            Count = InData(0)
            pointer = InData(1)
            ' A count of 0 gives an empty EventRecord and success without a second read.
            If Count = 0 Then
                ReDim EventRecord(-1)
                Return True
            End If
            ReDim EventRecord(Count - 1)
            ' All entries are fetched in one call, and ReadWriteData splits it into chunks. Over
            ' serial, 30 entries (120 registers) fit in a single frame.
            If Not ReadWriteData(ModAddr, 3, EventAddr + 2, 4 * Count, 0) Then Return False
            ProgressBar.Value = 85
            j = 0
            For i = 0 To Count * 4 - 1 Step 4
                ' The first register's high byte is the event type and its low byte the text
                ' index. For type 1 the index is reduced by 1 before the lookup, so &H0105 is type
                ' 1 with index 4.
                type = InData(i) >> 8
                Select Case type
                    Case 0
                        EventRecord(j).EventType = Info(info_Text.开停机事件) '"开停机事件" 
                        Temp_eventRecord = GetLanString(InData(i) Mod &H100, StartEvent_C, StartEvent_TW, StartEvent_E)
                    Case 1
                        EventRecord(j).EventType = Info(info_Text.停机报警事件) '"停机报警事件"
                        Temp_eventRecord = GetLanString(InData(i) Mod &H100 - 1, EventShutDown_C, EventShutDown_TW, EventShutDown_E)
                    Case Else
                        EventRecord(j).EventType = Space(1)
                        Temp_eventRecord = Space(1)
                End Select
                ' An empty text ends the loop and leaves the remaining EventRecord slots at their
                ' defaults.
                If Len(Temp_eventRecord) = 0 Then Exit For
                EventRecord(j).EventItem = Temp_eventRecord

                ' The second register's two bytes and the third register's high byte form the
                ' "20xx-xx-xx" date. The third register's low byte and the fourth register's two
                ' bytes form the hh:mm:ss time. Each part is cut to two digits.
                EventRecord(j).EventDate = "20" & Microsoft.VisualBasic.Right(Format((InData(i + 1) >> 8), "00"), 2) & "-" & Microsoft.VisualBasic.Right(Format(InData(i + 1) Mod &H100, "00"), 2) _
                                           & "-" & Microsoft.VisualBasic.Right(Format((InData(i + 2) >> 8), "00"), 2)
                EventRecord(j).EventTime = Format(InData(i + 2) Mod &H100, "00") & ":" & Format((InData(i + 3) >> 8), "00") & ":" & Format(InData(i + 3) Mod &H100, "00")
                j = j + 1
            Next
            ProgressBar.Value = 95
            ' Below 99 entries the whole list is reversed, so the last one read comes first. From
            ' 99 on, a nonzero pointer splits the list into two runs that are reversed separately.
            ' Example: Count 99 with pointer 30 reverses entries 0–29 among themselves and 30–98
            ' among themselves.
            If Count < 99 Then
                Array.Reverse(EventRecord)
            Else
                If pointer = 0 Then
                    Array.Reverse(EventRecord)
                Else
                    Array.Reverse(EventRecord, 0, pointer)
                    Array.Reverse(EventRecord, pointer, Count - pointer)
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Finally raises ReadOverEvent on every exit, including the early Return False paths
            ' and exceptions.
            RaiseEvent ReadOverEvent()
        End Try
    End Function

    Public Function ClearEvent() As Boolean

        ' Writes with function 6 to EventAddr and then to the register after it; the DataLeng
        ' argument 0 is what goes into the value bytes. Clear_Event is raised only when both
        ' writes succeed.
        If Not ReadWriteData(0, 6, EventAddr, 0, 0) Then Return False
        If Not ReadWriteData(0, 6, EventAddr + 1, 0, 0) Then Return False

        RaiseEvent Clear_Event()
        Return True
    End Function
    ''' <summary>
    ''' 读取下载密码
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadModulePassword() As ReadPWResult
        ' Reads one register at Addr_Config_1000 + Config_1000.口令 and compares it with
        ' ContrPassword. A match returns 密码正确 without asking; otherwise the InPW dialog result
        ' decides between 密码正确 (OK) and 密码错误.
        If Not ReadWriteData(ModAddr, 3, Addr_Config_1000 + Config_1000.口令, 1, 0) Then Return ReadPWResult.通讯失败
        ModPassword = InData(0)
        If ModPassword <> ContrPassword Then
            Dim pw As New InPW
            If pw.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Return ReadPWResult.密码正确
            Else
                Return ReadPWResult.密码错误
            End If
        End If
        Return ReadPWResult.密码正确
    End Function
    Public Function GetMonitorValue(ByVal monitorValue As UInt16) As String
        ' Maps &H7FFF and &H8000 to &H8003 to fixed text, with &H8000 giving an empty string. Any
        ' other value is returned as its decimal digits through implicit conversion, so 1234 gives
        ' "1234".
        If monitorValue = &H7FFF Then
            Return "++++"
        ElseIf monitorValue = &H8000 Then
            Return ""
        ElseIf monitorValue = &H8001 Then
            Return "OFF"
        ElseIf monitorValue = &H8002 Then
            Return "---"
        ElseIf monitorValue = &H8003 Then
            Return "==="
        Else
            Return monitorValue
        End If
    End Function
    Public Function GetTempValue(ByVal TempValue As UInt16, Optional ByVal Flag As Byte = 0) As String
        If Flag = 1 Then
            Return GetMonitorValue(TempValue) & " °C"
        Else
            ' For a Flag other than 1, a numeric reading is shown in °C and in °F, computed as 32
            ' + 1.8 × the Cint16 result and rounded by "###" (100 gives 212). &H7FFF repeats its
            ' marker in both units, and the other markers are shown alone with no unit.
            If TempValue = &H7FFF Then
                Return GetMonitorValue(TempValue) & "°C , " & GetMonitorValue(TempValue) & "°F"
            ElseIf TempValue = &H8000 Or TempValue = &H8001 Or TempValue = &H8002 Or TempValue = &H8003 Then
                Return GetMonitorValue(TempValue)
            Else
                Return GetMonitorValue(TempValue) & "°C , " & Format(32 + Cint16(TempValue) * 1.8, "###") & "°F"
            End If
        End If
    End Function
    Public Function GetPressValue(ByVal PressValue As UInt16, Optional ByVal Flag As Byte = 0) As String
        If Flag = 1 Then
            Return GetMonitorValue(PressValue) & " kPa"
        Else
            ' Besides kPa, shows Bar as the value / 100 and Psi as the value × 0.145, so 250 gives
            ' "250kPa , 2.50 Bar , 36.25 Psi".
            If PressValue = &H7FFF Then
                Return GetMonitorValue(PressValue) & "kPa , " & GetMonitorValue(PressValue) & " Bar , " & GetMonitorValue(PressValue) & " Psi"
            ElseIf PressValue = &H8000 Or PressValue = &H8001 Or PressValue = &H8002 Or PressValue = &H8003 Then
                Return GetMonitorValue(PressValue)
            Else
                Return GetMonitorValue(PressValue) & "kPa , " & Format(PressValue / 100, "0.00") & " Bar , " & Format(PressValue * 0.145, "0.00") & " Psi"
            End If
        End If
    End Function

    Public Function GetLevelValue(ByVal LevelValue As UInt16) As String
        ' Uses the same markers as GetMonitorValue except &H7FFF, which falls through to it and
        ' shows "++++ %".
        If LevelValue = &H8000 Then
            Return ""
        ElseIf LevelValue = &H8001 Then
            Return "OFF"
        ElseIf LevelValue = &H8002 Then
            Return "---"
        ElseIf LevelValue = &H8003 Then
            Return "==="
        Else
            Return GetMonitorValue(LevelValue) & " %"
        End If
    End Function

    ''' <summary>
    ''' 读取模块信息
    ''' </summary>
    Public Function ReadModuleInfo() As Boolean
        ' Reads ModuleInfo_Fun04.总数 registers with function 4. On failure WorkNum is reset to 0,
        ' since both statements after Then belong to the single-line If.
        If Not ReadWriteData(ModAddr, 4, Addr_ModuleInfo_Fun04, ModuleInfo_Fun04.总数, 0) Then WorkNum = 0 : Return False
        If ErrorFunNumFlag Then Return False
        Dim str As String = Nothing, j As Integer, curWorkNum As UInt16
        ' Each register yields two characters, low byte first, taken from 模块名称1 through 模块名称10.
        ' Trim then removes the leading and trailing spaces.
        For j = ModuleInfo_Fun04.模块名称1 To ModuleInfo_Fun04.模块名称10
            str = str & Chr(InData(j) And &HFF)
            str = str & Chr(InData(j) >> 8)
        Next
        curWorkNum = InData(ModuleInfo_Fun04.模块型号)
        str = Trim(str)
        NorleNix.Common.CurrentDiffName = str
        If str = "MGC120" Then
            CurrentMonitorModuleName = "MGC120"
        Else
            CurrentMonitorModuleName = str
        End If

        str = ""
        ' The version string is built the same way from 版本号1 through 版本号5.
        For j = ModuleInfo_Fun04.版本号1 To ModuleInfo_Fun04.版本号5
            str = str & Chr(InData(j) And &HFF)
            str = str & Chr(InData(j) >> 8)
        Next
        CurrentMonitorModuleVer = Trim(str)
        Return True
    End Function
    ''' <summary>
    ''' save params to My.Setting
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SaveConfig()
        ' The OperatePW values are copied into InitValue(3) to InitValue(5) first, so the saved
        ' settings carry the current values. An empty InitValue(6) is stored as 0.
        InitValue(3) = OperatePW(0, 0)
        InitValue(4) = OperatePW(0, 1)
        InitValue(5) = OperatePW(1, 0)
        If InitValue(6) = "" Then
            InitValue(6) = 0
        End If
        My.Settings.ModName = InitValue(0)
        My.Settings.Languange = InitValue(1)
        My.Settings.COM = InitValue(2)
        My.Settings.Technician1 = InitValue(3)
        My.Settings.Technician2 = InitValue(4)
        My.Settings.Engineer = InitValue(5)
        My.Settings.Update = InitValue(6)
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Applies SetLanguage to frm and then to each of its MDI children. A failure on any form stops
    ''' the rest and is passed on to the caller.
    ''' </summary>
    Public Sub changeLanguage(ByVal languageName As String, ByVal frm As Form)
        Try
            SetLanguage(languageName, frm)
            Dim _form As Form
            For Each _form In frm.MdiChildren
                SetLanguage(languageName, _form)
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Module
