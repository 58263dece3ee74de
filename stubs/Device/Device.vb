' Stand-in for the controller: a plain Modbus RTU slave on a serial line that
' answers the program's requests from its own state and logs each request on stdout.
' Usage: mono Device.exe LINE [SEED]
' SEED lines: "register value" sets a holding register, "status n byte" sets status byte n;
' blank lines and lines starting with # are ignored.
Module Device
    ' Holding registers (functions 3 and 6); 0-57 are the Monitor values, 1000- the configuration.
    ReadOnly Regs(65535) As UInt16
    ' Status bytes for function 1: byte n holds the flags of JianKong(n + 1).
    ReadOnly Status(9) As Byte
    ' Input registers for function 4: name in 0-9, version in 10-14.
    ReadOnly Info(15) As UInt16
    Const ModuleName As String = "MGC120"
    Const Version As String = "V1.0"

    ' Positions in the program's Monitor enum.
    Const 市电UA = 0, 市电频率 = 6, 发电UA = 7, 发电频率 = 13
    Const 传感器1转换值 = 17, 传感器1电阻值 = 18, 传感器2转换值 = 19, 传感器2电阻值 = 20, 传感器3转换值 = 21
    Const 转速 = 23, 电池电压 = 24
    Const 运行小时高位 = 42, 运行分钟 = 44, 运行秒 = 45, 开机次数高位 = 46
    ' Adjust coefficients.
    Const UA1系数 = 2000, UA2系数 = 2003, 水温电阻型系数 = 2006, 油压电阻型系数 = 2007, 电池电压系数 = 2009
    ' Status bytes and bits: JianKong6 (modes) is byte 5, JianKong9 (mains) is byte 8.
    Const JianKong6 = 5, 测试模式 = 0, 自动模式 = 1, 手动模式 = 2, 停机模式 = 3
    Const JianKong9 = 8, 市电正常 = 1
    ' Command coils of function 5 (Fun_05).
    Const 开机 = 0, 停机 = 1, 自动 = 2, 试机 = 3, 手动 = 4
    ReadOnly CoilNames() As String = {"start", "stop", "auto", "test", "manual"}

    Dim Running As Boolean
    ReadOnly RunClock As New Stopwatch
    Dim CountedSeconds As Long

    Function Main(args() As String) As Integer
        If args.Length < 1 OrElse args.Length > 2 Then
            Console.Error.WriteLine("usage: mono Device.exe LINE [SEED]")
            Return 2
        End If
        PutText(ModuleName, 0, 10)
        PutText(Version, 10, 5)
        If args.Length = 2 Then LoadSeed(args(1))
        Using port As New SerialPort(args(0), 9600, Parity.None, 8, StopBits.One)
            port.Open()
            Log("listening on " & args(0))
            Serve(port)
        End Using
        Return 0
    End Function

    Sub LoadSeed(path As String)
        For Each raw In File.ReadAllLines(path)
            Dim line = raw.Trim()
            If line = "" OrElse line.StartsWith("#") Then Continue For
            Dim f = line.Split({" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If f.Length = 3 AndAlso f(0) = "status" Then
                Status(Integer.Parse(f(1))) = Byte.Parse(f(2))
            ElseIf f.Length = 2 Then
                Regs(Integer.Parse(f(0))) = UShort.Parse(f(1))
            Else
                Throw New FormatException("bad seed line: " & raw)
            End If
        Next
    End Sub

    ' Reads requests of 8 bytes. A window whose CRC fails loses its first byte, so the next
    ' frame is found again; bytes left over from before a pause are stale and are dropped.
    Sub Serve(port As SerialPort)
        Dim buf As New List(Of Byte), chunk(255) As Byte, sinceLast As Stopwatch = Stopwatch.StartNew()
        Dim resyncing As Boolean
        Do
            Dim n = port.Read(chunk, 0, chunk.Length)
            If n = 0 Then
                Log("line closed")
                Return
            End If
            If buf.Count > 0 AndAlso sinceLast.ElapsedMilliseconds > 100 Then
                Log("dropped " & buf.Count & " stale bytes")
                buf.Clear()
                resyncing = False
            End If
            sinceLast.Restart()
            For i = 0 To n - 1
                buf.Add(chunk(i))
            Next
            While buf.Count >= 8
                Dim frame = buf.GetRange(0, 8).ToArray()
                If Crc(frame, 6) = frame(6) + frame(7) * 256 Then
                    buf.RemoveRange(0, 8)
                    resyncing = False
                    Dim reply = Answer(frame)
                    port.Write(reply, 0, reply.Length)
                Else
                    If Not resyncing Then Log("bad CRC, dropped " & BitConverter.ToString(frame).Replace("-", " "))
                    resyncing = True
                    buf.RemoveAt(0)
                End If
            End While
        Loop
    End Sub

    Function Answer(q() As Byte) As Byte()
        Dim addr = q(0), fn = q(1)
        Dim reg As Integer = q(2) * 256 + q(3), arg As Integer = q(4) * 256 + q(5)
        Refresh()
        Dim reply As New List(Of Byte) From {addr, fn}
        Select Case fn
            Case 1
                Log("fn 1 addr " & addr & " bit " & reg & " count " & arg)
                Dim bytes((arg + 7) \ 8 - 1) As Byte
                For i = 0 To arg - 1
                    Dim b = reg + i
                    If b < 80 AndAlso ((Status(b \ 8) >> (b Mod 8)) And 1) = 1 Then bytes(i \ 8) = bytes(i \ 8) Or (1 << (i Mod 8))
                Next
                reply.Add(bytes.Length And &HFF)
                reply.AddRange(bytes)
            Case 3, 4
                Log("fn " & fn & " addr " & addr & " reg " & reg & " count " & arg)
                reply.Add((arg * 2) And &HFF)
                For i = 0 To arg - 1
                    Dim r = (reg + i) And &HFFFF
                    Dim v As Integer = If(fn = 3, Regs(r), If(r < Info.Length, Info(r), 0))
                    reply.Add(v >> 8)
                    reply.Add(v And &HFF)
                Next
            Case 5
                Log("fn 5 addr " & addr & " coil " & reg & If(reg < CoilNames.Length, " (" & CoilNames(reg) & ")", "") & " value " & Hex(arg))
                If arg = &HFF00 Then Command(reg)
                Return q
            Case 6
                Log("fn 6 addr " & addr & " reg " & reg & " value " & arg)
                Regs(reg) = arg
                Return q
            Case Else
                Log("fn " & fn & " addr " & addr & " reg " & reg & " arg " & arg & ": unknown function, exception 1")
                reply(1) = fn Or &H80
                reply.Add(1)
        End Select
        Dim c = Crc(reply, reply.Count)
        reply.Add(c And &HFF)
        reply.Add(c >> 8)
        Return reply.ToArray()
    End Function

    Sub Command(coil As Integer)
        Select Case coil
            Case 开机
                If (Status(JianKong6) >> 手动模式 And 1) = 1 Then StartEngine()
            Case 停机
                SetMode(停机模式)
                Running = False
            Case 自动
                SetMode(自动模式)
            Case 试机
                SetMode(测试模式)
                StartEngine()
            Case 手动
                SetMode(手动模式)
        End Select
    End Sub

    Sub SetMode(bit As Integer)
        Status(JianKong6) = (Status(JianKong6) And &HF0) Or (1 << bit)
    End Sub

    Sub StartEngine()
        If Running Then Return
        Running = True
        RunClock.Restart()
        CountedSeconds = 0
        SetPair(开机次数高位, GetPair(开机次数高位) + 1)
    End Sub

    ' The live values, brought up to date before each reply.
    Sub Refresh()
        Regs(市电UA) = Word(228L * Regs(UA1系数) \ 1000)
        Regs(市电频率) = 500
        Regs(发电UA) = If(Running, Word(226L * Regs(UA2系数) \ 1000), 0)
        Regs(发电频率) = If(Running, 500, 0)
        Regs(转速) = If(Running, 1500, 0)
        Regs(电池电压) = Word(245L * Regs(电池电压系数) \ 1000)
        Regs(传感器1转换值) = 85
        Regs(传感器2转换值) = 350
        Regs(传感器3转换值) = 60
        Regs(传感器1电阻值) = Word(2950 + Signed(Regs(水温电阻型系数)))
        Regs(传感器2电阻值) = Word(1480 + Signed(Regs(油压电阻型系数)))
        Status(JianKong9) = Status(JianKong9) Or (1 << 市电正常)
        If Running Then
            ' Count the whole seconds run since the last refresh on from what 42-45 hold now.
            Dim total = RunClock.ElapsedMilliseconds \ 1000
            Dim n = total - CountedSeconds
            CountedSeconds = total
            If n > 0 Then
                Dim secs As Long = Regs(运行秒) + n
                Dim mins As Long = Regs(运行分钟) + secs \ 60
                Regs(运行秒) = secs Mod 60
                Regs(运行分钟) = mins Mod 60
                SetPair(运行小时高位, GetPair(运行小时高位) + mins \ 60)
            End If
        End If
    End Sub

    ' A 32-bit value held high word first in two registers.
    Function GetPair(first As Integer) As Long
        Return CLng(Regs(first)) << 16 Or Regs(first + 1)
    End Function

    Sub SetPair(first As Integer, value As Long)
        Regs(first) = Word(value >> 16)
        Regs(first + 1) = Word(value)
    End Sub

    Function Word(value As Long) As UInt16
        Return CUShort(value And &HFFFF)
    End Function

    Function Signed(value As UInt16) As Integer
        Return If(value > 32767, value - 65536, value)
    End Function

    ' Two characters a register, the first in the low byte, space padded.
    Sub PutText(text As String, first As Integer, count As Integer)
        Dim s = text.PadRight(count * 2)
        For i = 0 To count - 1
            Info(first + i) = CUShort(AscW(s(2 * i)) Or AscW(s(2 * i + 1)) << 8)
        Next
    End Sub

    ' CRC-16/MODBUS: seed FFFF, polynomial A001 (reflected); sent low byte first.
    Function Crc(data As IList(Of Byte), count As Integer) As Integer
        Dim c = &HFFFF
        For i = 0 To count - 1
            c = c Xor data(i)
            For b = 1 To 8
                c = If((c And 1) = 1, (c >> 1) Xor &HA001, c >> 1)
            Next
        Next
        Return c
    End Function

    Sub Log(line As String)
        Console.WriteLine(line)
        Console.Out.Flush()
    End Sub
End Module
