Module modCRC16
    ''' <summary>
    ''' CRC-16/CCITT (polynomial 0x1021, most significant bit first, no final XOR), the transfer
    ''' CRC of the DroneCAN multi-frame scheme that the long messages follow; callers seed &amp;HFFFF.
    ''' </summary>
    Public Class Crc16
        Public Function crc16_byte(ByVal crc As UShort, ByVal b As Byte) As UShort
            Dim v As Integer = crc Xor (CInt(b) << 8)
            For i As Integer = 0 To 7
                If v And &H8000 Then
                    v = ((v << 1) Xor &H1021) And &HFFFF
                Else
                    v = (v << 1) And &HFFFF
                End If
            Next
            Return CUShort(v)
        End Function

        Public Function crc16_array(ByVal crc As UShort, ByVal data() As Byte, ByVal offset As Integer, ByVal count As Integer) As UShort
            For i As Integer = offset To offset + count - 1
                crc = crc16_byte(crc, data(i))
            Next
            Return crc
        End Function
    End Class
End Module
