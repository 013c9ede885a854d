''' <summary>
''' Lists the CAN-style bit-timing settings that give standard baud rates for a given clock. It then
''' copies the chosen prescaler, Q1 and Q2 back into text boxes supplied by the caller. Make
''' searches every combination of prescaler (1–32), Q1 (1–32) and Q2 (1–16). It keeps results in
''' range with a sample point of at least 45 %, stores them without duplicates in the nested
''' c_baudrate_list, sorts them and fills the ListView. Because the rows are added in array order, a
''' selected row index also indexes the stored arrays, and btn_ok_Click relies on this. The caller
''' must assign a_pre, a_q1 and a_q2 before OK is pressed.
''' </summary>
Public Class frmBaudRateList
    ''' <summary>
    ''' Target text boxes owned by the caller; OK writes the selected prescaler, Q1 and Q2 into
    ''' them.
    ''' </summary>
    Public a_pre As TextBox
    Public a_q1 As TextBox
    Public a_q2 As TextBox
    ''' <summary>
    ''' Holds the candidate list between Make and the OK click, so the selection can be mapped back
    ''' to its values.
    ''' </summary>
    Private c As New c_baudrate_list

    Private Sub formBaudRateList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' CLK is in MHz, and baud_min and baud_max are in kHz. The bit time is tq·(1+Q1+Q2) with tq =
    ''' prescaler/clock. For example, CLK=8, pre=1, Q1=10, Q2=5 gives tq=125 ns, nq=16, bit time 2
    ''' µs, 500 kHz, and a sample point of 11/16 = 68.75 %, shown as "68.8".
    ''' </summary>
    Public Sub Make(ByVal CLK As Integer, ByVal baud_min As Integer, ByVal baud_max As Integer)
        Dim FREQ As Double
        With Me.ListBaudRate
            ' Clear removes both columns and items, so calling Make again does not duplicate the
            ' columns.
            .Clear()
            .View = View.Details
            .Columns.Add("Index", 50)
            .Columns.Add("Baudrate", 50)
            .Columns.Add("Sample Point", 100)
            .Columns.Add("Prescaler", 50)
            .Columns.Add("Q1", 50)
            .Columns.Add("Q2", 50)
            .Columns.Add("tq(nsec)", 80)
            .Columns.Add("nq", 50)
        End With
        FREQ = CLK * 1000 * 1000
        With Me.c
            .Init()
            For i_pre = 1 To 32
                For i_q1 = 1 To 32
                    For i_q2 = 1 To 16
                        Dim tick_cycle As Double : tick_cycle = 1 / FREQ
                        Dim tq As Double : tq = tick_cycle * i_pre
                        Dim tq1 As Double : tq1 = tq * i_q1
                        Dim tq2 As Double : tq2 = tq * i_q2
                        Dim T As Double : T = tq + tq1 + tq2
                        Dim baud As Double : baud = 1 / T
                        Dim s_point As Double : s_point = ((1 + i_q1) / (1 + i_q1 + i_q2)) * 100
                        ' Assigning the Double to an Integer rounds it, so rates that are close
                        ' but not exact map to the nearest whole kHz and can still match the
                        ' standard list below.
                        Dim baud_kHz As Integer : baud_kHz = baud / 1000

                        If baud_kHz >= baud_min And baud_kHz <= baud_max And _
                            s_point >= 45.0 Then
                            ' Only commonly used rates are kept, even when other rates fall inside
                            ' baud_min..baud_max.
                            If baud_kHz = 125 Or _
                                baud_kHz = 150 Or _
                                baud_kHz = 200 Or _
                                baud_kHz = 250 Or _
                                baud_kHz = 400 Or _
                                baud_kHz = 500 Or _
                                baud_kHz = 750 Or _
                                baud_kHz = 800 Or _
                                baud_kHz = 1000 Or _
                                baud_kHz = 1000 Or _
                                baud_kHz = 2000 Or _
                                baud_kHz = 3000 Or _
                                baud_kHz = 4000 Or _
                                baud_kHz = 5000 Or _
                                baud_kHz = 6000 Or _
                                baud_kHz = 7000 Or _
                                baud_kHz = 8000 Or _
                                baud_kHz = 9000 Or _
                                baud_kHz = 10000 Or _
                                baud_kHz = 11000 Or _
                                baud_kHz = 12000 Then
                                ' The sample point and tq are stored as formatted text. Add_Value
                                ' therefore compares them as strings when detecting duplicates.
                                .Add_Value(baud_kHz, s_point.ToString("0.0"), i_pre, i_q1, i_q2, (tq * 1000 * 1000 * 1000).ToString("0.0"), (1 + i_q1 + i_q2))
                            End If
                        End If
                    Next i_q2
                Next i_q1
            Next i_pre
            ' Must run before Calc, so that row order and array order are the same.
            .Sort()                                 'sort the value
            .Calc(Me.ListBaudRate)
        End With


    End Sub


    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        Dim sel_index As Integer
        sel_index = -1
        Try
            ' SelectedIndices(0) throws when no row is selected; the exception is caught and
            ' sel_index stays -1.
            sel_index = Me.ListBaudRate.SelectedIndices(0)
        Catch ex As Exception
            'null
        End Try
        If sel_index >= 0 Then
            Try
                ' sel_index is valid here because Calc added one row per array entry in the same
                ' order.
                Me.a_pre.Text = Me.c.d_prescaler(sel_index)
                Me.a_q1.Text = Me.c.d_q1(sel_index)
                Me.a_q2.Text = Me.c.d_q2(sel_index)
                ' Resets the colours of the target boxes once they hold a value chosen from the
                ' list.
                Me.a_pre.BackColor = Color.White : Me.a_pre.ForeColor = Color.Black
                Me.a_q1.BackColor = Color.White : Me.a_q1.ForeColor = Color.Black
                Me.a_q2.BackColor = Color.White : Me.a_q2.ForeColor = Color.Black
            Catch ex As Exception
                'null
            End Try
        End If
        Me.Close()

    End Sub

    Private Sub ListBaudRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBaudRate.SelectedIndexChanged
        ' OK starts usable only after the user changes the selection.
        Me.btn_ok.Enabled = True
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the candidates as parallel arrays. Entry i of every d_ array describes the same
    ''' setting, and only indices 0..count-1 are meaningful.
    ''' </summary>
    Public Class c_baudrate_list
        Public count As Integer
        ''' <summary>
        ''' Each array is created with one slot even while count is 0, so slot 0 is a placeholder
        ''' until the first Add_Value.
        ''' </summary>
        Public d_baudrate(0) As Integer
        Public d_sample_point(0) As String
        Public d_prescaler(0) As Integer
        Public d_q1(0) As Integer
        Public d_q2(0) As Integer
        Public d_tq(0) As String
        Public d_nq(0) As Integer

        ''' <summary>
        ''' Set by Calc to the ListView sub-item position of each column, from 1 for the baud rate
        ''' to 7 for nq.
        ''' </summary>
        Public index_of_baudrate As Integer = 0
        Public index_of_sample_point As Integer = 0
        Public index_of_prescaler As Integer = 0
        Public index_of_q1 As Integer = 0
        Public index_of_q2 As Integer = 0
        Public index_of_tq As Integer = 0
        Public index_of_nq As Integer = 0


        Public Sub New()
            Init()
        End Sub
        Public Sub Init()
            count = 0
            ReDim d_baudrate(0)
            ReDim d_sample_point(0)
            ReDim d_prescaler(0)
            ReDim d_q1(0)
            ReDim d_q2(0)
            ReDim d_tq(0)
            ReDim d_nq(0)
        End Sub
        ''' <summary>
        ''' Does a linear search for an entry whose seven fields are all equal. An identical tuple
        ''' is ignored; otherwise every array grows by one and the new values are written at
        ''' count-1.
        ''' </summary>
        Public Sub Add_Value(ByVal baud As Integer, ByVal s_sample_point As String, ByVal v_pre As Integer, ByVal q1 As Integer, ByVal q2 As Integer, ByVal tq As String, ByVal nq As Integer)
            Dim push As Integer : push = -1
            For i = 0 To Me.count - 1
                If Me.d_baudrate(i) = baud And _
                    Me.d_sample_point(i) = s_sample_point And _
                    Me.d_prescaler(i) = v_pre And _
                    Me.d_q1(i) = q1 And _
                    Me.d_q2(i) = q2 And _
                    Me.d_tq(i) = tq And _
                    Me.d_nq(i) = nq Then
                    push = i
                    Exit For
                End If
            Next i
            If push < 0 Then
                Me.count += 1
                ReDim Preserve Me.d_baudrate(Me.count - 1)
                ReDim Preserve Me.d_sample_point(Me.count - 1)
                ReDim Preserve Me.d_prescaler(Me.count - 1)
                ReDim Preserve Me.d_q1(Me.count - 1)
                ReDim Preserve Me.d_q2(Me.count - 1)
                ReDim Preserve Me.d_tq(Me.count - 1)
                ReDim Preserve Me.d_nq(Me.count - 1)

                Me.d_baudrate(Me.count - 1) = baud
                Me.d_sample_point(Me.count - 1) = s_sample_point
                Me.d_prescaler(Me.count - 1) = v_pre
                Me.d_q1(Me.count - 1) = q1
                Me.d_q2(Me.count - 1) = q2
                Me.d_tq(Me.count - 1) = tq
                Me.d_nq(Me.count - 1) = nq
            End If
        End Sub
        ''' <summary>
        ''' Appends one row per entry after any rows already in the list. The row text is the
        ''' 1-based position, and the same position is passed as the image index.
        ''' </summary>
        Public Sub Calc(ByRef List As ListView)
            Dim i_idx As Integer
            For i = 0 To Me.count - 1
                i_idx = List.Items.Count
                List.Items.Add((i_idx + 1).ToString, i_idx)
                Dim cnt As Integer
                cnt = 1
                List.Items(i_idx).SubItems.Add(Me.d_baudrate(i))
                index_of_baudrate = cnt : cnt += 1

                List.Items(i_idx).SubItems.Add(Me.d_sample_point(i) + " %")
                index_of_sample_point = cnt : cnt += 1

                List.Items(i_idx).SubItems.Add(Me.d_prescaler(i))
                index_of_prescaler = cnt : cnt += 1

                List.Items(i_idx).SubItems.Add(Me.d_q1(i))
                index_of_q1 = cnt : cnt += 1

                List.Items(i_idx).SubItems.Add(Me.d_q2(i))
                index_of_q2 = cnt : cnt += 1

                List.Items(i_idx).SubItems.Add(Me.d_tq(i))
                index_of_tq = cnt : cnt += 1

                List.Items(i_idx).SubItems.Add(Me.d_nq(i))
                index_of_nq = cnt : cnt += 1

            Next i
        End Sub
        ''' <summary>
        ''' Each entry is packed into one string of comma-separated fields, each padded to 10
        ''' characters. Padded numbers of equal width sort as text in numeric order. The entries are
        ''' therefore ordered by baud rate, then sample point, prescaler, Q1, Q2, nq and tq, and
        ''' then unpacked. With count 0 the array is empty and both loops are skipped.
        ''' </summary>
        Public Sub Sort()
            Dim list() As String
            ReDim list(Me.count - 1)

            Dim s As String
            For i = 0 To Me.count - 1
                s = ""
                s &= CStr(Me.d_baudrate(i).ToString.PadLeft(10)) & ","
                s &= CStr(Me.d_sample_point(i).PadLeft(10)) & ","
                s &= CStr(Me.d_prescaler(i).ToString.PadLeft(10)) & ","
                s &= CStr(Me.d_q1(i).ToString.PadLeft(10)) & ","
                s &= CStr(Me.d_q2(i).ToString.PadLeft(10)) & ","
                ' nq comes before tq here, unlike the display order, so ties are broken on nq
                ' first.
                s &= CStr(Me.d_nq(i).ToString.PadLeft(10)) & ","
                s &= CStr(Me.d_tq(i).PadLeft(10))
                list(i) = s
            Next i
            Array.Sort(list)

            Dim ss() As String
            For i = 0 To Me.count - 1
                ss = Split(list(i), ",")
                ' Val parses the padded number back, and Trim removes the padding from the string
                ' fields.
                Me.d_baudrate(i) = Val(ss(0))
                Me.d_sample_point(i) = ss(1).Trim
                Me.d_prescaler(i) = Val(ss(2))
                Me.d_q1(i) = Val(ss(3))
                Me.d_q2(i) = Val(ss(4))
                Me.d_nq(i) = Val(ss(5))
                Me.d_tq(i) = ss(6).Trim
            Next i

        End Sub
        ''' <summary>
        ''' Appends one line per entry to the text box's existing text, numbered from 1.
        ''' </summary>
        Public Sub Print(ByRef txt As TextBox)
            For i = 0 To Me.count - 1
                txt.Text += "  A(" + (i + 1).ToString + ") SP=" + Me.d_sample_point(i) + ",Pre=" + _
                    Me.d_prescaler(i).ToString + _
                    " Q1=" + Me.d_q1(i).ToString + _
                    " Q2=" + Me.d_q2(i).ToString + _
                    " tq=" + Me.d_tq(i).ToString + _
                    " nq=" + Me.d_nq(i).ToString + vbCrLf
            Next i
        End Sub

    End Class

End Class
