''' <summary>
''' Feeds one byte into a running CRC value, shifting right bit by bit and XORing in the constant
''' whenever the bit shifted out is 1.
''' </summary>
Module modCRC32C
    Public Function crc_32c_byte(ByVal crc_val As UInt32, ByVal b As Byte) As UInt32
        crc_val = crc_val Xor b
        Dim i As Integer
        For i = 0 To 8 - 1
            If crc_val And &H1 Then
                crc_val = (crc_val >> 1) Xor &H82F63B78&
            Else
                crc_val >>= 1
            End If
        Next
        Return crc_val
    End Function
End Module
