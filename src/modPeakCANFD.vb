''' <summary>
''' Keeps tables of CAN FD bit-timing settings for the nominal and data phases at one of three clock
''' frequencies. It turns a chosen pair into a configuration string and a readable description.
''' make_baudrate_list must run first: it fills both lists as comma-separated text and flags which
''' entries carry timing values. make_peak_baudrate_conf_string then reads the entries picked by the
''' two index globals and stores its results in the conf and desc globals, which are module-wide
''' state like the lists.
''' </summary>
Public Module modPeakCANFD
    ''' <summary>
    ''' Nine nominal and eight data entries (upper bounds 8 and 7). The Boolean arrays run in
    ''' parallel and are True where an entry has timing values.
    ''' </summary>
    Public s_n_list(8) As String
    Public s_d_list(7) As String
    Public f_n_list(8) As Boolean
    Public f_d_list(7) As Boolean

    ''' <summary>
    ''' Clearing first means a frequency other than 80, 60 or 24 leaves every entry empty and every
    ''' flag False.
    ''' </summary>
    Sub make_baudrate_list(MHz As Integer)
        Dim ee As Integer
        For ee = 0 To s_n_list.Count - 1
            s_n_list(ee) = ""
        Next
        For ee = 0 To s_d_list.Count - 1
            s_d_list(ee) = ""
        Next

        If MHz = 80 Then
            ' Fields are the rate shown in the description, then brp, tseg1 and tseg2 as named in
            ' the conf string, and a fifth field never read here. With the usual one-quantum sync
            ' segment, 80 MHz / 1 / (1 + 69 + 10) = 1 MHz, matching the leading 1000.
            s_n_list(0) = "1000, 1, 69, 10, 87.5"
            s_n_list(1) = "800, 1, 86, 13, 87"
            ' A rate followed only by a comma splits into two parts, so its flag stays False.
            s_n_list(2) = "750,"
            s_n_list(3) = "500, 1, 139, 20, 87.5"
            s_n_list(4) = "400, 1, 174, 25, 87.5"
            s_n_list(5) = "250, 2, 139, 20, 87.5"
            s_n_list(6) = "200, 2, 174, 25, 87.5"
            s_n_list(7) = "150,"
            s_n_list(8) = "125, 4, 139, 20, 87.5"

            s_d_list(0) = "1000, 5, 13, 2, 87.5"
            s_d_list(1) = "2000, 5, 6, 1, 87.5"
            s_d_list(2) = "3000,"
            s_d_list(3) = "4000, 1, 16, 3, 85"
            s_d_list(4) = "5000, 1, 13, 2, 87.5"
            s_d_list(5) = "6000,"
            s_d_list(6) = "7000,"
            s_d_list(7) = "8000, 1, 8, 1, 90"
        End If

        If MHz = 60 Then
            s_n_list(0) = "1000, 1, 51, 8, 86.7"
            s_n_list(1) = "800, 1, 64, 10, 86.7"
            s_n_list(2) = "750, 1, 69, 10, 87.5"
            s_n_list(3) = "500, 1, 104, 15, 87.5"
            s_n_list(4) = "400, 1, 130, 19, 87.3"
            s_n_list(5) = "250, 1, 209, 30, 87.5"
            s_n_list(6) = "200, 2, 130, 19, 87.3"
            s_n_list(7) = "150, 2, 174, 25, 87.5"
            s_n_list(8) = "125, 2, 209, 30, 87.5"

            s_d_list(0) = "1000, 2, 25, 4, 86.7"
            s_d_list(1) = "2000, 2, 12, 2, 86.7"
            s_d_list(2) = "3000, 1, 16, 3, 85"
            s_d_list(3) = "4000, 1, 12, 2, 86.7"
            s_d_list(4) = "5000, 1, 9, 2, 83.3"
            s_d_list(5) = "6000, 1, 7, 2, 80"
            s_d_list(6) = "7000,"
            s_d_list(7) = "8000,"
        End If

        If MHz = 24 Then
            s_n_list(0) = "1000, 1, 20, 3, 87.5"
            s_n_list(1) = "800, 1, 25, 4, 86.7"
            s_n_list(2) = "750, 1, 27, 4, 87.5"
            s_n_list(3) = "500, 1, 41, 6, 87.5"
            s_n_list(4) = "400, 1, 51, 8, 86.7"
            s_n_list(5) = "250, 1, 83, 12, 87.5"
            s_n_list(6) = "200, 1, 104, 15, 87.5"
            s_n_list(7) = "150, 1, 139, 20, 87.5"
            s_n_list(8) = "125, 1, 167, 24, 87.5"

            s_d_list(0) = "1000, 1, 20, 3, 87.5"
            s_d_list(1) = "2000, 2, 4, 1, 83.3"
            s_d_list(2) = "3000, 1, 6, 1, 87.5"
            s_d_list(3) = "4000, 1, 4, 1, 83.3"
            s_d_list(4) = "5000,"
            s_d_list(5) = "6000, 1, 2, 1, 75"
            s_d_list(6) = "7000,"
            s_d_list(7) = "8000, 1, 1, 1, 66.7"
        End If

        ' An entry counts as usable when it has at least three comma-separated parts. An empty
        ' string splits into one part.
        For ee = 0 To s_n_list.Count - 1
            Dim A() As String = Split(s_n_list(ee), ",")
            f_n_list(ee) = (A.Count >= 3)
        Next
        For ee = 0 To s_d_list.Count - 1
            Dim A() As String = Split(s_d_list(ee), ",")
            f_d_list(ee) = (A.Count >= 3)
        Next
    End Sub

    ''' <summary>
    ''' Selection state: clock in MHz and indexes into s_n_list and s_d_list.
    ''' </summary>
    Public g_peak_clock_MHz As Integer = 60
    Public g_peak_baudrate_normal As Integer = 0
    Public g_peak_baudrate_data As Integer = 0
    Public g_peak_baudrate_conf As String = ""
    Public g_peak_baudrate_desc As String = ""
    Sub make_peak_baudrate_conf_string()
        If g_peak_baudrate_normal >= 0 And g_peak_baudrate_data >= 0 And g_peak_clock_MHz > 0 Then
            Dim Nn() As String : Nn = Split(s_n_list(g_peak_baudrate_normal), ",")
            Dim Dn() As String : Dn = Split(s_d_list(g_peak_baudrate_data), ",")
            Dim Vn(5) As Integer
            ' An entry such as "750," has no Nn(2), so the IndexOutOfRangeException is caught and
            ' the previous conf and desc values stay unchanged.
            Try
                ' Val skips the space after each comma and reads the number; an empty field gives
                ' 0.
                Vn(0) = Val(Nn(1))
                Vn(1) = Val(Nn(2))
                Vn(2) = Val(Nn(3))
                Vn(3) = Val(Dn(1))
                Vn(4) = Val(Dn(2))
                Vn(5) = Val(Dn(3))
                Dim conf_str As String = ""
                ' After make_baudrate_list(60) with indexes 0 and 1, the result is
                ' "f_clock_mhz=60, nom_brp=1, nom_tseg1=51, nom_tseg2=8, nom_sjw=10, data_brp=2,
                ' data_tseg1=12, data_tseg2=2, data_sjw=10" and the description is "1000, 2000".
                conf_str = "f_clock_mhz=" & g_peak_clock_MHz.ToString()
                conf_str = conf_str & ", nom_brp=" & Vn(0).ToString()
                conf_str = conf_str & ", nom_tseg1=" & Vn(1).ToString()
                conf_str = conf_str & ", nom_tseg2=" & Vn(2).ToString()
                ' Both jump widths are fixed at 10 whatever the selection.
                conf_str = conf_str & ", nom_sjw=10"
                conf_str = conf_str & ", data_brp=" & Vn(3).ToString()
                conf_str = conf_str & ", data_tseg1=" & Vn(4).ToString()
                conf_str = conf_str & ", data_tseg2=" & Vn(5).ToString()
                conf_str = conf_str & ", data_sjw=10"

                Dim bd_desc As String
                bd_desc = Nn(0) & ", " & Dn(0)

                ' Both globals are assigned only after the whole string is built, so a failure
                ' part way through changes neither.
                g_peak_baudrate_desc = bd_desc
                g_peak_baudrate_conf = conf_str
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when entry i has timing values and is the current nominal selection. i
    ''' must be 0..8, and And evaluates both sides.
    ''' </summary>
    Function Init_Peak_Speed(i As Integer) As Boolean
        If f_n_list(i) And g_peak_baudrate_normal = i Then
            Return True
        Else
            Return False
        End If
    End Function
End Module
