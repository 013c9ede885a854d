Module modCANprotocolV1_2

    Public Function encode_Y2_address(addr1 As Integer, addr2 As Integer) As Integer
        'Y2 command allows a block write or read of consecutive parameters
        'It is addressed to a start address and a data length.
        'The address range is 1-1023 and data length is 1-64 so
        'the Y2 address is stored in a 16-bit command as the start address in the lower 10 bits,
        'and the data length in the remaining 6 bits
        Dim y2addr, a1, a2, r As Integer

        encode_Y2_address = -1

        a1 = addr1 And &H3FF&
        a2 = addr2 And &H3FF&

        'swap addresses if given highest first
        If a1 > a2 Then
            r = a1
            a1 = a2
            a2 = r
        End If

        'compute length
        r = a2 - a1
        ' Equal addresses give -1 and a span over 64 gives -2, so callers must treat any negative
        ' result as an error.
        If r = 0 Then
            'can't have a block size of one
            Return -1
        ElseIf r > 64 Then
            'can't be more than maximum block size
            Return -2
        End If
        ' Example: 10 to 20 gives r=10, stored as 10 Or (9 << 10) = 9226.
        y2addr = a1
        y2addr = y2addr Or SHL(r - 1, 10)  'length is stored with 0=1 parameters to 63 = 64 parameters

        Return y2addr
    End Function

    Public Sub decode_Y2_address(ByRef a1 As Integer, ByRef a2 As Integer, y2addr As Integer)
        Dim l As Integer
        ' This is the inverse of encode: 9226 gives a1=10 and a2=20.
        l = SHR(y2addr, 10)
        a1 = y2addr And &H3FF&
        a2 = a1 + l + 1 'length is stored with 0=1 parameters to 63 = 64 parameters
    End Sub

End Module
