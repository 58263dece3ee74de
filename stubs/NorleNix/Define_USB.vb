' Stand-in for the vendor library's USB HID channel to the controller. No USB device can be had
' here, so the reports travel over the line named by $MGC120_PORT (the controller stand-in's end).

Namespace NorleNix
    Public Module Define_USB
        Private Line As IO.Ports.SerialPort

        Private Function OpenLine() As Boolean
            If Line Is Nothing Then
                Dim name As String = Environment.GetEnvironmentVariable("MGC120_PORT")
                If String.IsNullOrEmpty(name) Then Return False
                Line = New IO.Ports.SerialPort(name)
            End If
            If Not Line.IsOpen Then Line.Open()
            Return True
        End Function

        ''' <summary>Sends one report; returns the bytes sent, 0 on failure.</summary>
        Public Function WriteReport(ByVal buf() As Byte) As Integer
            Try
                If Not OpenLine() Then Return 0
                Line.DiscardInBuffer()
                Line.Write(buf, 0, buf.Length)
                Return buf.Length
            Catch ex As Exception
                Return 0
            End Try
        End Function

        ''' <summary>Fills buf once buf.Length bytes are waiting; otherwise returns False at once.</summary>
        Public Function ReadReport(ByVal buf() As Byte) As Boolean
            Try
                If Not OpenLine() OrElse Line.BytesToRead < buf.Length Then Return False
                Line.Read(buf, 0, buf.Length)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Module
End Namespace
