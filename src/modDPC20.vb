' Buffers serial bytes in a circular queue, finds framed packets checked with crc_8, and hands the
' payloads of packets that begin with a given key to the caller. read_serial_data drives the path:
' read_serial_to_queue drains the port, read_serial_packet pulls one verified packet per call, and
' payload bytes go through serial_parsed_queue. Both queues are module-level and shared by every
' caller.
Imports System.IO.Ports

Public Module modDPC20

    ''' <summary>
    ''' Circular byte buffer of 10241 slots. get_index works as a scan cursor, and bytes behind it
    ''' stay readable through peak until put_index wraps round and overwrites them.
    ''' </summary>
    Class ring_queue

        Dim q(10 * 1024) As Byte
        Dim put_index As Integer
        Dim get_index As Integer

        ''' <summary>
        ''' Counts bytes not yet passed by the cursor. For example, put_index 3 and get_index 10239
        ''' give 3 - 10239 + 10241 = 5.
        ''' </summary>
        Function count() As Integer
            Dim c As Integer = put_index - get_index
            Do While c < 0
                c += q.Length
            Loop
            Return c
        End Function
        Function exist() As Boolean
            If put_index = get_index Then Return False
            Return True
        End Function
        Sub putdata(ByVal d As Byte)
            q(put_index) = d
            put_index += 1
            Do While put_index >= q.Count
                put_index -= q.Count
            Loop
        End Sub
        Function getdata() As Byte
            Dim d As Byte = q(get_index)
            get_index += 1
            Do While get_index >= q.Length
                get_index -= q.Length
            Loop
            Return d
        End Function
        Sub cleardata(index_more As Integer)
            Dim i As Integer = get_index - index_more
            Do While i >= q.Count
                i -= q.Count
            Loop
            Do While i < 0
                i += q.Count
            Loop
            q(i) = 0
        End Sub
        ''' <summary>
        ''' Looks backwards: index_more counts bytes before get_index, so peak(0) is the byte at the
        ''' cursor and peak(1) is the one received just before it.
        ''' </summary>
        Function peak(index_more As Integer) As Byte
            Dim i As Integer = get_index - index_more
            Do While i >= q.Count
                i -= q.Count
            Loop
            Do While i < 0
                i += q.Count
            Loop
            Return q(i)
        End Function
        Sub next_get_index()
            get_index += 1
            Do While get_index >= q.Count
                get_index -= q.Count
            Loop
        End Sub
    End Class

    Public Const DPC_SERIAL_CMD_MORE = 7
    Public Const DPC_SERIAL_RETURN_MORE = 9
    Public Const DPC_SERIAL_REPORT_MORE = 11

    Public serial_read_queue As New ring_queue
    Public serial_parsed_queue As New ring_queue


    Public Function read_serial_to_queue(ByRef xserialport As SerialPort) As String
        Dim s As String = ""
        Dim cnt As Integer = 0
        Try
            cnt = xserialport.BytesToRead
        Catch ex As Exception
            cnt = 0
        End Try
        Dim iv As Integer
        For iv = 0 To cnt - 1
            Dim v As Byte = xserialport.ReadByte
            serial_read_queue.putdata(v)
            s &= v.ToString("X2") & " "
        Next

        Return s
    End Function
    ''' <summary>
    ''' A frame is recognised at its last byte. In arrival order it is: start byte 2+more, cnt data
    ''' bytes, checksum, cnt, end byte 3+more. With more = 7, the bytes 09 D0 D1 c 02 0A match when
    ''' the cursor is on 0A, giving peak(1) = 2, peak(2) = c and peak(5) = 09. Returns the data of
    ''' the first valid frame, or Nothing once the cursor reaches put_index.
    ''' </summary>
    Public Function read_serial_packet(ByVal more As Integer) As Byte()
        Dim ret As Boolean = False
        Dim line(0) As Byte
        Do While serial_read_queue.exist
            If serial_read_queue.peak(0) = 3 + more Then
                Dim cnt As Integer = serial_read_queue.peak(1)
                Dim crc As Integer = serial_read_queue.peak(2)
                If serial_read_queue.peak(cnt + 2 + 1) = 2 + more Then
                    Dim checksum As Byte = &HFF
                    Dim i As Integer = 0
                    For i = 0 To cnt - 1
                        ' Seeded with &HFF and fed the data bytes in arrival order, since i = 0 is
                        ' the oldest.
                        checksum = crc_8(checksum, serial_read_queue.peak(cnt + 2 - i))
                    Next
                    If checksum = crc Then
                        Dim cur_len As Integer = cnt
                        ReDim line(cur_len - 1)
                        Dim ii As Integer
                        For ii = 0 To cur_len - 1
                            line(ii) = serial_read_queue.peak(cnt + 2 - ii)
                        Next
                        ret = True
                        ' Zeroes the start byte so that a later backwards look cannot match it
                        ' again.
                        serial_read_queue.cleardata(cnt + 2 + 1)
                    End If
                End If
            End If
            ' The cursor passes every byte it checks, so a frame whose end byte has not arrived
            ' yet is matched in a later call, when the scan reaches that byte.
            serial_read_queue.next_get_index()
            If ret Then Exit Do
        Loop
        If ret Then Return line
        Return Nothing
    End Function
    ''' <summary>
    ''' For each frame that starts with the characters of s_key and has at least one more byte, the
    ''' rest is queued; for example, with "AB", the payload 41 42 05 06 queues 05 06. Up to max
    ''' bytes then move into ret, which must hold them, and any remainder waits for the next call.
    ''' </summary>
    Public Function read_serial_data(ByRef xserialport As SerialPort, ByVal s_key As String, ByVal more As Integer, ByRef max As Integer, ByRef ret() As Byte) As Integer
        Dim cnt As Integer = 0
        read_serial_to_queue(xserialport)
        Dim line() As Byte
        Do While True
            line = read_serial_packet(more)
            If line Is Nothing Then Exit Do
            If line.Length > s_key.Length Then
                Dim b As Boolean = True
                Dim cnt1 As Integer = 0
                Dim i As Integer = 0
                For i = 0 To s_key.Length - 1
                    If line(i) <> Asc(s_key.Chars(i)) Then b = False : Exit For
                    cnt1 += 1
                Next
                If cnt1 = s_key.Length And b Then
                    For i = cnt1 To line.Length - 1
                        serial_parsed_queue.putdata(line(i))
                    Next
                End If
            End If
        Loop
        cnt = serial_parsed_queue.count
        If cnt > max Then cnt = max
        Dim j As Integer = 0
        For j = 0 To cnt - 1

            ret(j) = serial_parsed_queue.getdata

        Next
        Return cnt
    End Function

  
End Module
