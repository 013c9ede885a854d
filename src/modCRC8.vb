''' <summary>
''' Folds one byte into a running CRC-8, least significant bit first, XORing 0x8C into the shifted
''' value whenever the outgoing bits differ.
''' </summary>
Module modCRC8
    Public Function crc_8(ByVal crc As Byte, ByVal s As Byte) As Byte
        Dim ii As Integer
        For ii = 0 To 7
            Dim mix As Byte

            mix = (crc Xor s) And &H1
            crc = crc >> 1
            If mix Then
                crc = crc Xor &H8C
            End If
            s = s >> 1
        Next
        Return crc
    End Function

End Module
