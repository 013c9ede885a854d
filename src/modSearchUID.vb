''' <summary>
''' Searches for UIDs by repeatedly broadcasting a seek command that carries a known byte prefix,
''' then extending that prefix with the bytes sent back. Start probes the empty prefix. Each reply
''' handed to Check is appended to the current prefix and either recorded as complete at 16 bytes or
''' pushed onto a stack for later probing. Repeat pops and probes the next prefix until the stack is
''' empty, then logs the sorted results and returns True. UIDs are held as space-separated hex
''' strings.
''' </summary>
Module modSearchUID
    Public Class SearchUID
        ''' <summary>
        ''' aSearchedAll keeps a partial prefix from being queued twice. aNow is the prefix of the
        ''' probe in flight, and SentKey tags that probe so Check can drop replies to older ones.
        ''' </summary>
        Public aSearchedAll As List(Of String)
        Public aSearchedResult As List(Of String)
        Public aList As Stack(Of String)
        Public aNow As List(Of Byte)
        Public Key As Byte
        Public SentKey As Byte
        Public Sub New()
            Key = 0
        End Sub

        Public Sub Start(wait_msec As Long)
            aList = New Stack(Of String)
            aSearchedAll = New List(Of String)
            aSearchedResult = New List(Of String)
            Key = 0
            Dim A As New List(Of Byte)
            Proc(A, wait_msec)
        End Sub
        ''' <summary>
        ''' Start must have run, since aNow and the lists are created there. A reply whose key
        ''' differs from SentKey belongs to an older probe and is ignored.
        ''' </summary>
        Public Sub Check(Key As Integer, A As List(Of Byte))
            If SentKey <> Key Then Return
            If A Is Nothing Then Return
            Dim list As New List(Of Byte)
            list.AddRange(aNow) : list.AddRange(A)
            Dim S As String = encodeUID(list)
            ' Prefix plus reply of exactly 16 bytes is a finished UID. Any other length, including
            ' more than 16, is queued as a new prefix.
            If list.Count = 16 Then
                If aSearchedResult.Contains(S) = False Then
                    aSearchedResult.Add(S)
                    add_sys_log("Searched : Key=" & Key.ToString() & " UID: " & S & " -> FOUND")
                End If
            Else
                If aSearchedAll.Contains(S) = False Then
                    aSearchedAll.Add(S)
                    aList.Push(S)
                    add_sys_log("Searched : Key=" & Key.ToString() & " UID: " & S)
                End If
            End If
        End Sub
        Public Function Repeat(wait_msec As Long) As Boolean
            Dim S As String = ""
            Try
                ' Pop on an empty stack throws InvalidOperationException. Catching it leaves S
                ' empty, which ends the search.
                S = aList.Pop()
            Catch ex As Exception

            End Try
            If S = "" Then
                add_sys_log("Searched List: Begin")
                aSearchedResult.Sort()
                For i As Integer = 0 To aSearchedResult.Count - 1
                    add_sys_log("  UID [" & aSearchedResult(i) & "]")
                Next
                add_sys_log("Searched List: End")
                Return True
            End If
            Dim A As List(Of Byte) = decodeUID(S)
            If A Is Nothing Then Return False
            Proc(A, wait_msec)
            Return False
        End Function
        Public Sub Proc(A As List(Of Byte), wait_msec As Long)
            ' Key cycles 1..63 and then 0, so SentKey runs 129..191 and then 128. The first probe
            ' after Start sends 129.
            Key += 1
            If Key > 63 Then Key = 0
            SentKey = 128 + Key
            Dim msg As CanMsgC = Get_Seek_Command_Msg(SentKey, A)
            Dim S As String = encodeUID(A)
            add_sys_log("Searching: Key=" & SentKey.ToString() & " UID: " & S & ":")
            ' Set before sending because Check prefixes every accepted reply with these bytes.
            aNow = A
            For j As Integer = 1 To g_uid_search_send_count
                Send_CAN_Message_0(msg)
            Next
            If wait_msec > 0 Then
                delay_msec_with_sync(wait_msec)
            End If
        End Sub
    End Class
    Public g_uid_search As SearchUID
    Public f_screen As Boolean = False
    Public g_uid_search_send_count As Integer = 5
    Public f_Use_Send_Wait As Boolean = True
    Public g_search_interval_msec As Long = 10

    Function encodeUID(A As List(Of Byte)) As String
        Dim S As String = ""
        If A Is Nothing Then Return S
        For i As Integer = 0 To A.Count - 1
            If i > 0 Then S &= " "
            S &= Hex2(A(i))
        Next
        Return S
    End Function
    Function encodeUID(A() As Byte) As String
        Dim S As String = ""
        If A Is Nothing Then Return S
        For i As Integer = 0 To A.Count - 1
            If i > 0 Then S &= " "
            S &= Hex2(A(i))
        Next
        Return S
    End Function
    ''' <summary>
    ''' Reads only tokens of exactly two characters, as hex through Val with an &amp;H prefix. An
    ''' empty string yields an empty list.
    ''' </summary>
    Function decodeUID(s As String) As List(Of Byte)
        Dim A As New List(Of Byte)
        Dim p() As String = Split(s, " ")
        If p.Count <= 0 Then Return A
        For i As Integer = 0 To p.Count - 1
            If p(i).Length = 2 Then
                Try
                    A.Add(Val("&H" & p(i)))
                Catch ex As Exception

                End Try
            End If
        Next
        Return A
    End Function
    Function decodeUID_A(s As String) As Byte()
        Dim A1 As List(Of Byte) = decodeUID(s)
        ' An empty list gives a zero-length array, since the upper bound is -1.
        Dim A2(A1.Count - 1) As Byte
        For i As Integer = 0 To A1.Count - 1
            A2(i) = A1(i)
        Next
        Return A2
    End Function
    Function decode_String(ByRef A() As Byte) As String
        Dim s As String = ""

        For i As Integer = 0 To A.Count - 1
            Dim c As Integer = A(i)
            ' Printable ASCII 32..126 is kept; every other byte shows as '.'.
            If c >= 32 And c < 127 Then
                s &= Chr(A(i))
            Else
                s &= "."
            End If
        Next

        Return s
    End Function

    ''' <summary>
    ''' Busy-waits by wall clock while calling g_dpc_can.Scan on frmMain.XSerialPort on each pass,
    ''' so serial input keeps being processed during the wait. msec is compared late-bound as an
    ''' Object.
    ''' </summary>
    Sub delay_msec_with_sync(msec As Object)
        Dim t As Date = Now()

        Do
            g_dpc_can.Scan(frmMain.XSerialPort, Nothing)
            Dim t2 As Date = Now()
            Dim ts As TimeSpan = t2 - t
            If ts.TotalMilliseconds >= msec Then Return
        Loop
    End Sub

End Module
