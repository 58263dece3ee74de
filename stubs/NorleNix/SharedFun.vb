' Stand-in for the vendor library's SharedFun module: the CRC-16 of Modbus RTU and the bit and
' word helpers the program calls.
Namespace NorleNix
    Public Module SharedFun
        Public CRCH As Byte
        Public CRCL As Byte

        ''' <summary>
        ''' Feeds one byte into the CRC-16/MODBUS (polynomial A001, reflected) held as CRCH:CRCL.
        ''' </summary>
        Public Sub Calc_CRC(ByVal b As Byte)
            Dim crc As Integer = ((CInt(CRCH) << 8) Or CRCL) Xor b
            For i As Integer = 1 To 8
                If (crc And 1) <> 0 Then
                    crc = (crc >> 1) Xor &HA001
                Else
                    crc >>= 1
                End If
            Next
            CRCH = CByte(crc >> 8)
            CRCL = CByte(crc And &HFF)
        End Sub

        ''' <summary>Bit n of b, 0 being the lowest.</summary>
        Public Function BitByteN(ByVal b As Byte, ByVal n As Integer) As Boolean
            Return ((b >> n) And 1) = 1
        End Function

        Public Function Cint16(ByVal value As UInt16) As Int16
            Return BitConverter.ToInt16(BitConverter.GetBytes(value), 0)
        End Function

        Public Function Cuint16(ByVal value As Int16) As UInt16
            Return BitConverter.ToUInt16(BitConverter.GetBytes(value), 0)
        End Function
    End Module
End Namespace
