''' <summary>
''' Reassembles an information block sent in numbered chunks over CAN and reports when it is
''' complete. c_parse_info1 collects one node's chunks into a_info after parse_on has been called.
''' c_parse_info holds two such collectors and routes each received frame to the one whose CAN_ID
''' matches. getOK is true when every configured collector holds a complete block.
''' </summary>
Public Module mod_info
    ' ========================================
    ' ==========  parse board INFO, ==========
    ' ==========   format?? ANSI??  ==========
    ' ========================================
    Public Class c_parse_info1

        ''' <summary>
        ''' -1 marks the slot as unused; c_parse_info only feeds frames to a collector whose CAN_ID
        ''' is non-negative and equal to the frame's id.
        ''' </summary>
        Public CAN_ID As Int64 = -1

        Public a_info(10 * 1024) As Int32

        Public f_parse As Boolean = False

        Public c_info As Int32 = 0

        Public f_info As Boolean = False


        Public Sub New()

            Clear()

        End Sub

        Public Sub Clear()

            CAN_ID = -1
            c_info = 0
            f_info = False

            f_parse = False

            Dim i As Int32
            For i = 0 To a_info.Count - 1
                a_info(i) = 0
            Next

        End Sub

        Public Sub parse_off()
            f_parse = False
        End Sub

        Public Sub parse_on()
            f_parse = True
        End Sub

        Public Sub parse_info(ByRef D() As Byte, len As Byte)

            If (f_parse = False) Then Return

            ' ========== check frame id ==========
            If (D(0) <> &H71) Then Return
            ' ========== not INFO ==========
            If (D(1) < &HC0) Then Return


            ' D(1) values &HC0 to &HFE number data chunks 0 to 62, and &HFF ends the block. Chunk
            ' 0 starts a new block and sets every slot to -1, so unfilled slots can be detected at
            ' the end.
            Dim v_index As Byte = D(1) - &HC0

            If (v_index = 0) Then
                c_info = 0
                f_info = False

                For i = 0 To a_info.Count - 1
                    a_info(i) = -1
                Next
            End If


            If (D(1) = &HFF) Then

                Dim v_len As Int64 = 0
                v_len = SHL(D(2), 0)
                v_len += SHL(D(3), 8)

                ' The block is complete when the announced length equals c_info and none of the
                ' first c_info slots is still -1.
                If (c_info = v_len) Then
                    Dim v_tmp As Boolean = True

                    For i = 0 To c_info - 1
                        If (a_info(i) < 0) Then
                            v_tmp = False
                            Exit For
                        End If
                    Next i

                    If (v_tmp = True) Then f_info = True

                End If


            Else

                ' Each chunk carries up to 6 bytes after the two header bytes, stored from 6 *
                ' index. c_info becomes the end of the last chunk seen: for example, D(1) = &HC2
                ' with len 8 fills a_info(12..17) and sets c_info to 18.
                For i = 0 To len - 2 - 1
                    a_info(6 * v_index + i) = D(2 + i)
                Next i

                c_info = v_index * 6 + len - 2

            End If

        End Sub

        ''' <summary>
        ''' Formats the first c_info bytes as a hex dump in s1 (" XX" per byte) and as text in s2,
        ''' where any value outside 32 to 126 is shown as '.'.
        ''' </summary>
        Public Sub get_string(ByRef s1 As String, ByRef s2 As String)

            s1 = ""
            s2 = ""

            For i = 0 To c_info - 1

                Dim c As Int32 = a_info(i)

                s1 = s1 + " " + c.ToString("X2")
                s2 = s2 + (If(c >= 32 And c < 127, Chr(c), "."))

            Next

        End Sub


    End Class

    Public Class c_parse_info
        Public info(1) As c_parse_info1

        Public Sub New()
            Init()
        End Sub

        Public Sub Init()
            info(0) = New c_parse_info1()
            info(1) = New c_parse_info1()
        End Sub

        Public Sub Clear()
            info(0).Clear()
            info(1).Clear()
        End Sub

        Public Sub parse_off()
            info(0).parse_off()
            info(1).parse_off()
        End Sub

        Public Sub parse_on()
            info(0).parse_on()
            info(1).parse_on()
        End Sub

        Public Sub parse_info(c_id As Int64, fB As Boolean, ByRef D() As Byte, len As Byte)

            For i = 0 To 1
                ' Frames with fB set are ignored.
                If (fB = False And info(i).CAN_ID >= 0 And info(i).CAN_ID = c_id) Then
                    info(i).parse_info(D, len)
                End If
            Next
        End Sub

        Public Function getOK() As Boolean
            Dim c_total As Int32 = 0
            Dim c_ok As Int32 = 0

            For i = 0 To 1
                If (info(i).CAN_ID >= 0) Then
                    c_total += 1
                    If (info(i).f_info = True) Then
                        c_ok += 1
                    End If
                End If
            Next

            ' Returns False when no collector has a CAN_ID, so an unconfigured pair never reports
            ' success.
            Return (c_total > 0 And c_total = c_ok)
        End Function


    End Class


End Module
