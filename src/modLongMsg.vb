''' <summary>
''' Reassembles long command messages that arrive split into fragments, and works out a command's
''' expected length from its leading bytes. cTMsg keeps fragments and arrival times in parallel
''' lists. get_msg reads each fragment's trailing control byte, returns single-fragment messages
''' directly, and groups candidate indexes for multi-fragment ones. call_msg_1 tries every
''' combination of those groups through call_msg_2, which joins fragments, checks the CRC-16 and the
''' lenCMD length, and removes what it used. CheckTime drops fragments older than a given age.
''' </summary>
Module modLongMsg

    ''' <summary>
    ''' Module-level instance, so every caller shares one fragment list.
    ''' </summary>
    Public g_T_Message As New cTMsg
    ''' <summary>
    ''' True only when A begins with the ASCII codes of s_cmd; an empty command, or a list shorter
    ''' than the command, gives False.
    ''' </summary>
    Public Function xCMD(s_cmd As String, ByRef A As List(Of Byte)) As Boolean
        If s_cmd = "" Then Return False
        If s_cmd.Length > A.Count Then Return False
        For i = 0 To s_cmd.Length - 1
            If A(i) <> Asc(s_cmd(i)) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns the total byte length a frame starting with a_cmd must have, taken from fixed sizes
    ''' or from count or length bytes inside it. -1 means an unknown prefix or too few bytes to
    ''' tell, -2 a ZMSG write-error text, and -999 a ZZTv or ZZTV frame cut short inside its items.
    ''' </summary>
    Public Function lenCMD(ByRef a_cmd As List(Of Byte)) As Integer
        If a_cmd.Count >= 4 Then
            If xCMD("ZUID", a_cmd) Then Return 26
            If xCMD("ZGFL", a_cmd) Then
                ' The length byte is the 13th byte; e.g. 5 there gives 13 + 5 = 18.
                Dim n_pos As Integer = 13
                If a_cmd.Count < n_pos Then Return -1
                Dim n_len As Integer = a_cmd(n_pos - 1)
                Return n_pos + n_len
            End If
            ' Text from byte 10 on is read as UTF-8; an exact match with a known status text makes
            ' the whole buffer the frame, so its own count is returned. Any other text falls
            ' through and ends as -1.
            If xCMD("ZMSG", a_cmd) Then
                If a_cmd.Count >= 10 Then
                    Dim i_start As Integer = 10
                    Dim i_count As Integer = a_cmd.Count - i_start
                    Dim a_msg As List(Of Byte) = a_cmd.GetRange(i_start, i_count)
                    Dim b_msg() As Byte = a_msg.ToArray
                    Dim s_msg As String = System.Text.Encoding.UTF8.GetString(b_msg)
                    If s_msg = "(0000) Update: Begin" Then Return a_cmd.Count
                    If s_msg = "(0001) App image checking" Then Return a_cmd.Count
                    If s_msg = "(0002) XHY app image checking" Then Return a_cmd.Count
                    If s_msg = "(e004) Error: app info block" Then Return a_cmd.Count
                    If s_msg = "(e005) Error: app image too small" Then Return a_cmd.Count
                    If s_msg = "(e006) Error: app image too big" Then Return a_cmd.Count
                    If s_msg = "(e007) Error: app image not align" Then Return a_cmd.Count
                    If s_msg = "(0008) App aleady updated" Then Return a_cmd.Count
                    If s_msg = "(0009) App need update" Then Return a_cmd.Count
                    If s_msg = "(0010) Valid app image" Then Return a_cmd.Count
                    If s_msg = "(e011) Error: invalid app image" Then Return a_cmd.Count
                    If s_msg = "RESET" Then Return a_cmd.Count
                    If s_msg = "(0020) Write: Begin" Then Return a_cmd.Count
                    If s_msg = "(e055) Repeat FileRead Request" Then Return a_cmd.Count
                    If s_msg = "(e066) Forever FileRead Request" Then Return a_cmd.Count
                    If s_msg = "(e088) Abort Update" Then Return a_cmd.Count
                    If s_msg = "(0999) Update: Done" Then Return a_cmd.Count
                    ' A write-error text can carry any detail after this prefix, so its length
                    ' cannot be checked; call_msg_2 accepts -2 in place of a matching length.
                    If xCMD("(e099) Write Error: ", a_msg) Then Return -2
                    If s_msg = "(e100) Retry Update" Then Return a_cmd.Count
                    If s_msg = "(e100) Update fail" Then Return a_cmd.Count
                End If
            End If
            If xCMD("ZRuu", a_cmd) Then Return 24
            If xCMD("ZRid", a_cmd) Then Return 13
            If xCMD("ZUv1", a_cmd) Then Return 24
            If xCMD("ZUv2", a_cmd) Then Return 28
            If xCMD("ZUGD", a_cmd) Then Return 9
            If xCMD("ZUVD", a_cmd) Then Return 25
            If xCMD("K", a_cmd) Then Return 6
            If xCMD("ZKV1", a_cmd) Then
                ' Here the whole byte 5 is the item count, at 3 bytes per item; e.g. 4 items give
                ' 6 + 12 = 18.
                If a_cmd.Count >= 6 Then
                    Dim n_item As Byte = a_cmd(5)
                    Dim n_data As Integer = 3 * n_item
                    Return 6 + n_data
                End If
            End If
            If xCMD("ZKV2", a_cmd) Then
                If a_cmd.Count >= 6 Then
                    Dim n_item As Byte = a_cmd(5)
                    Dim n_data As Integer = 4 * n_item
                    Return 6 + n_data
                End If
            End If
            If xCMD("ZrRL", a_cmd) Then
                If a_cmd.Count >= 10 Then
                    Dim n_data As Byte = a_cmd(9)
                    Return 10 + n_data
                End If
            End If
            If xCMD("ZrRP", a_cmd) Then Return 20
            If xCMD("ZrRC", a_cmd) Then Return 10
            If xCMD("ZPVS", a_cmd) Then
                If a_cmd.Count >= 13 Then
                    ' The item count is little-endian in bytes 11 and 12; e.g. 2 and 1 give 258
                    ' items and 13 + 1032 = 1045.
                    Dim n_item As Integer = a_cmd(11) + a_cmd(12) * 256
                    Dim n_data As Integer = 4 * n_item
                    Return 13 + n_data
                End If
            End If
            If xCMD("ZZTv", a_cmd) Or xCMD("ZZTV", a_cmd) Then
                ' "ZZTV" carries the 16-byte UID where "ZZTv" has the 5 ID bytes, so its items
                ' start at 21 instead of 10.
                Dim i_pos As Integer = If(xCMD("ZZTV", a_cmd), 21, 10)
                If a_cmd.Count >= i_pos Then
                    Dim v_info As Integer = a_cmd(i_pos - 1)
                    ' The low nibble of the byte before the items is the item count. Each item is
                    ' a 2-byte address, a 1-byte length, then that many bytes, so one item of
                    ' length 4 ends at 10 + 3 + 4 = 17.
                    Dim n_item As Integer = v_info And &HF
                    For k = 0 To n_item - 1
                        ' Gives -999 when an item's address or length byte lies past the bytes
                        ' received; the data is only checked to start inside them, so the returned
                        ' end can lie beyond the current count.
                        If Not i_pos + 1 < a_cmd.Count Then Return -999
                        Dim reg_addr As Integer = a_cmd(i_pos) + a_cmd(i_pos + 1) * 256
                        i_pos += 2
                        If Not i_pos < a_cmd.Count Then Return -999
                        Dim reg_len As Integer = a_cmd(i_pos)
                        i_pos += 1
                        If reg_len > 0 AndAlso Not i_pos < a_cmd.Count Then Return -999
                        i_pos += reg_len
                    Next
                    Return i_pos
                End If
            End If
            If xCMD("ZbVu", a_cmd) Then
                If a_cmd.Count >= 21 Then
                    ' Only the low nibble of byte 20 counts items, at 5 bytes each; e.g. 0x12
                    ' gives 2 items and 21 + 10 = 31.
                    Dim v_info As Integer = a_cmd(20)
                    Dim n_item As Integer = v_info And &HF
                    Return 21 + 5 * n_item
                End If
            End If
            If xCMD("ZbVi", a_cmd) Then
                If a_cmd.Count >= 10 Then
                    Dim v_info As Integer = a_cmd(9)
                    Dim n_item As Integer = v_info And &HF
                    Return 10 + 5 * n_item
                End If
            End If
            If xCMD("ZkV1", a_cmd) Then
                If a_cmd.Count >= 6 Then
                    ' Unlike ZKV1, only the low nibble of byte 5 counts; e.g. 0x23 gives 3 items
                    ' and 6 + 9 = 15, where ZKV1 would read 35.
                    Dim v_info As Integer = a_cmd(5)
                    Dim n_item As Integer = v_info And &HF
                    Return 6 + 3 * n_item
                End If
            End If
            If xCMD("ZkV2", a_cmd) Then
                If a_cmd.Count >= 6 Then
                    Dim v_info As Integer = a_cmd(5)
                    Dim n_item As Integer = v_info And &HF
                    Return 6 + 4 * n_item
                End If
            End If
            If xCMD("Y", a_cmd) Then Return 8
            If xCMD("y", a_cmd) Then Return 6
        End If
        Return -1
    End Function


    ''' <summary>
    ''' xList and xTime stay index-aligned because every add and removal touches both.
    ''' </summary>
    Public Class cTMsg
        Public xList As New List(Of String)
        Public xTime As New List(Of Date)
        Public Sub add_msg(ByVal s As String, ByVal T As Date)
            xList.Add(s)
            xTime.Add(T)
        End Sub
        ''' <summary>
        ''' Returns the first message that can be completed from the held fragments, scanning by
        ''' index, or an empty string; the fragments used are removed.
        ''' </summary>
        Public Function get_msg() As String

            If xList Is Nothing Then Return ""
            If xList.Count < 1 Then Return ""

            ' Get cseq
            Dim A() As Byte
            ReDim A(0 To xList.Count - 1)
            Dim t_A As New List(Of Integer)
            ' A(i) is the last decoded byte of fragment i, the control byte tested with is_first,
            ' is_last, is_toggle and get_seq.
            For i = 0 To xList.Count - 1
                Dim X() As Byte = decodeUID_A(xList(i))
                A(i) = X(X.Count - 1)
            Next

            For i = 0 To xList.Count - 1
                Dim cseq1 As Byte = A(i)
                ' A fragment that is both first and last is a whole message on its own; its
                ' control byte is stripped and it is returned without a CRC or length check.
                If is_first(cseq1) And is_last(cseq1) Then
                    Dim s_item As String = xList(i)
                    Dim A1 As New List(Of Byte)
                    A1 = decodeUID(s_item)
                    A1.RemoveRange(A1.Count - 1, 1)
                    Dim s_msg As String = encodeUID(A1)
                    xList.RemoveAt(i)
                    xTime.RemoveAt(i)
                    Return s_msg
                Else
                    ' A multi-fragment message must start with a first fragment whose toggle is
                    ' set; each later last fragment with the same sequence value is tried in turn
                    ' as its end.
                    If is_first(cseq1) And is_toggle(cseq1) Then
                        ' Find last msg in this group
                        For k = i + 1 To xList.Count - 1
                            Dim cseq2 As Byte = A(k)
                            If is_last(cseq2) Then
                                Dim seq1 As Byte = get_seq(cseq1)
                                Dim seq2 As Byte = get_seq(cseq2)
                                If seq1 = seq2 Then
                                    Dim v_toggle As Boolean = True
                                    Dim S As String = ""
                                    Dim S1 As String = ""
                                    ' Fragments of that sequence between start and end are grouped
                                    ' into runs of equal toggle: spaces join indexes within a run
                                    ' and a comma starts a new run. E.g. toggles set, set, clear,
                                    ' set at 0 to 3 give 0 1,2,3, making 0 and 1 alternatives for
                                    ' one position.
                                    For m = i To k
                                        Dim seq_m As Byte = get_seq(A(m))
                                        If seq_m = seq1 Then
                                            Dim v As Byte = A(m)
                                            Dim f_toggle As Boolean = is_toggle(v)
                                            If v_toggle <> f_toggle Then
                                                If S1 <> "" Then
                                                    If S <> "" Then S = S & ","
                                                    S = S & S1
                                                    S1 = ""
                                                End If
                                                v_toggle = Not v_toggle
                                            End If
                                            If v_toggle = f_toggle Then
                                                If S1 <> "" Then S1 = S1 & " "
                                                S1 = S1 & m.ToString
                                            End If
                                        End If
                                    Next
                                    If S1 <> "" Then
                                        If S <> "" Then S = S & ","
                                        S = S & S1
                                        S1 = ""
                                    End If
                                    If S <> "" Then
                                        ' Each group contributes at most one fragment; if no
                                        ' combination verifies, the next end candidate is tried.
                                        Dim parsed As String = call_msg_1(S, "")
                                        If parsed <> "" Then Return parsed
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            Next
            Return ""
        End Function
        ''' <summary>
        ''' Drops entries at least msec old at time T1; e.g. with 500, one received 600 ms before T1
        ''' goes and one received 499 ms before stays. Walking backwards stops RemoveAt from
        ''' shifting entries not yet visited.
        ''' </summary>
        Public Sub CheckTime(ByVal T1 As Date, ByVal msec As Integer)
            Dim n As Integer = xTime.Count
            For i = n - 1 To 0 Step -1
                If (T1 - xTime(i)).TotalMilliseconds >= msec Then
                    xTime.RemoveAt(i)
                    xList.RemoveAt(i)
                End If
            Next
        End Sub
        Public Function getCount() As Integer
            Return xList.Count
        End Function
        ''' <summary>
        ''' s is a space-separated list of fragment indexes in ascending order; fewer than two gives
        ''' an empty result.
        ''' </summary>
        Public Function call_msg_2(s As String) As String

            If xList Is Nothing Then Return ""
            If xList.Count < 1 Then Return ""

            Dim A1() As String = Split(s, " ")
            ' Exit if no items
            If A1.Count < 2 Then Return ""

            ' Get cseq
            Dim A() As Byte
            ReDim A(0 To xList.Count - 1)
            For i = 0 To xList.Count - 1
                Dim X() As Byte = decodeUID_A(xList(i))
                A(i) = X(X.Count - 1)
            Next

            Dim i_total As Integer = A1.Count
            Dim i_first As Integer = Val(A1(0))
            Dim i_last As Integer = Val(A1(i_total - 1))
            Dim cseq_first As Byte = A(i_first)
            Dim cseq_last As Byte = A(i_last)

            Dim A_parsed_item(0 To A1.Count - 1) As Integer
            For i = 0 To A1.Count - 1
                A_parsed_item(i) = Val(A1(i))
            Next

            Dim f_record_po As Boolean = True
            Dim f_expected_po As Boolean = True
            For i = 0 To A1.Count - 1
                ' The chosen fragments must alternate toggle set, clear, set and so on, starting
                ' from the first.
                If f_expected_po <> is_toggle(A(A_parsed_item(i))) Then
                    f_record_po = False
                End If
                f_expected_po = Not f_expected_po
            Next
            ' The first pick must also be a first fragment with its toggle set, and the last pick
            ' a last fragment.
            If f_record_po And is_first(cseq_first) And is_toggle(cseq_first) And is_last(cseq_last) Then
                Dim A2 As New List(Of Byte)
                For i = 0 To A1.Count - 1
                    Dim i_xx As Integer = A_parsed_item(i)
                    Dim AX() As Byte = decodeUID_A(xList(i_xx))
                    ' Each fragment's trailing control byte is left out, so A2 is the joined
                    ' payload followed by two CRC bytes.
                    For j = 0 To AX.Count() - 1 - 1
                        A2.Add(AX(j))
                    Next
                Next
                Dim crcx As Long = &HFFFF
                Dim xcrc As New modCRC16.Crc16
                ' CRC-16 starting from FFFF over everything except the final two bytes, which hold
                ' the expected value low byte first.
                For i = 0 To A2.Count - 2 - 1
                    Dim v As Byte = A2(i)
                    crcx = xcrc.crc16_byte(crcx, v)
                Next
                Dim t_crc As Long = A2(A2.Count - 2) + A2(A2.Count - 1) * 256
                If t_crc = crcx Then
                    Dim A3 As List(Of Byte) = A2.GetRange(0, A2.Count - 2)
                    Dim len_cmd As Integer = lenCMD(A3)
                    ' The payload must also be exactly the length lenCMD predicts, or be a
                    ' write-error text.
                    If (len_cmd = A3.Count And len_cmd > 0) Or len_cmd = -2 Then

                        ' Removing from the highest index down keeps the remaining indexes valid,
                        ' which relies on s being ascending.
                        For i = A1.Count - 1 To 0 Step -1
                            Dim i_xx As Integer = A_parsed_item(i)
                            xList.RemoveAt(i_xx)
                            xTime.RemoveAt(i_xx)
                        Next

                        ' remove crc 
                        A2.RemoveRange(A2.Count - 2, 2)

                        Return encodeUID(A2)
                    End If
                End If
            End If
            Return ""
        End Function
        ''' <summary>
        ''' Recursively takes from each comma group of s_call, in turn, either nothing or one index,
        ''' and appends the picks to s_parsed. Once no group remains, call_msg_2 checks the result,
        ''' and the first non-empty result wins. E.g. 0 1,2,3 gives 3 x 2 x 2 = 12 tries, the first
        ''' of which skips every group.
        ''' </summary>
        Public Function call_msg_1(s_call As String, s_parsed As String) As String
            If s_call = "" Then Return call_msg_2(s_parsed)
            Dim A() As String = Split(s_call, ",")
            ' retrieve first set
            Dim A1() As String = Split(A(0), " ")

            Dim s_remain As String = String.Join(",", A.Skip(1))
            ' i = 0 skips this group; i from 1 to its count picks A1(i - 1).
            For i = 0 To A1.Count
                Dim t_remain As String = s_remain
                Dim s_parsed_set As String = s_parsed
                If i > 0 Then
                    If s_parsed_set <> "" Then s_parsed_set = s_parsed_set & " "
                    s_parsed_set = s_parsed_set & A1(i - 1)
                End If
                Dim res As String = call_msg_1(t_remain, s_parsed_set)
                If res <> "" Then Return res
            Next
            Return ""
        End Function

    End Class
End Module
