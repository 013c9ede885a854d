''' <summary>
''' Wraps a payload in an ASCII frame. The 32 variant frames it with a colon, then a CRC-32C of the
''' payload as hex, then an asterisk. The x variant uses a colon and a dollar sign with no checksum.
''' </summary>
Public Module modLCDP
    Public LCDP_Data(0 To 63) As Byte

    Public Function get_lcd32_message(d() As Byte) As Byte()
        ' Fixed 512-byte work buffer: one start byte, the payload and nine footer bytes must fit,
        ' so the payload can be at most 502 bytes.
        Dim X(0 To 511) As Byte
        Dim i As Integer = 0

        ' Section: Fmt
        X(i) = 58 : i += 1 ' :

        ' Section: Data
        Dim crc32c As UInt32 = &HFFFFFFFFUI
        For k As Integer = 0 To d.Count - 1
            Dim d1 As Byte = d(k)
            X(i) = d1 : i += 1
            ' The running CRC starts at all ones, covers only the payload and not the colon, and
            ' is inverted after the last byte.
            crc32c = modCRC32C.crc_32c_byte(crc32c, d1)
        Next

        ' Section: Footer
        crc32c = Not crc32c
        ' Eight uppercase hex digits follow, from B32 index 3 down to 0, high nibble before low
        ' within each.
        X(i) = Asc(Hex$((B32(crc32c, 3) >> 4) And &HF)) : i += 1
        X(i) = Asc(Hex$((B32(crc32c, 3) >> 0) And &HF)) : i += 1
        X(i) = Asc(Hex$((B32(crc32c, 2) >> 4) And &HF)) : i += 1
        X(i) = Asc(Hex$((B32(crc32c, 2) >> 0) And &HF)) : i += 1
        X(i) = Asc(Hex$((B32(crc32c, 1) >> 4) And &HF)) : i += 1
        X(i) = Asc(Hex$((B32(crc32c, 1) >> 0) And &HF)) : i += 1
        X(i) = Asc(Hex$((B32(crc32c, 0) >> 4) And &HF)) : i += 1
        X(i) = Asc(Hex$((B32(crc32c, 0) >> 0) And &HF)) : i += 1
        ' With the closing asterisk, a 3-byte payload comes out as 1 + 3 + 8 + 1 = 13 bytes once
        ' the array is trimmed.
        X(i) = 42 : i += 1 ' *

        ' Return
        ReDim Preserve X(0 To i - 1)
        Return X
    End Function

    Public Function get_lcdx_message(d() As Byte) As Byte()
        Dim X(0 To d.Length + 2 - 1) As Byte
        Dim i = 0
        X(0) = 58 : i += 1
        For k = 0 To d.Length - 1
            X(i) = d(k) : i += 1
        Next
        X(i) = 36 : i += 1
        Return X
    End Function
End Module
