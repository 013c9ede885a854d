''' <summary>
''' A settings dialog for choosing a clock (80 or 60 MHz) and one button from each of two groups: a
''' nine-button normal group and an eight-button data group. Load puts the buttons into two arrays
''' in a fixed order and labels each one from s_n_list or s_d_list. It hides any button whose entry
''' has fewer than three comma-separated fields. OK is enabled only while each group has a checked
''' button whose f_n_list or f_d_list flag is also true. OK stores the clock and the checked indices
''' in globals, while Cancel leaves the globals alone.
''' </summary>
Public Class frmPeakBaudrate
    ''' <summary>
    ''' Filled in Load, so these arrays stay Nothing until the form has loaded.
    ''' </summary>
    Dim rb_normal(8) As RadioButton
    Dim rb_data(7) As RadioButton

    Public Sub update_visible()
        For i = 0 To rb_normal.Count - 1
            ' "a,b,c" splits into 3 fields and the button shows; "a" gives 1 field and it hides.
            Dim vals() As String = Split(s_n_list(i), ",")
            rb_normal(i).Visible = (vals.Count >= 3)
        Next
        For i = 0 To rb_data.Count - 1
            Dim vals() As String = Split(s_d_list(i), ",")
            rb_data(i).Visible = (vals.Count >= 3)
        Next
    End Sub
    Public Function get_valid_can_fd_conf() As Boolean
        Dim n_ok As Boolean = False
        Dim d_ok As Boolean = False
        For i = 0 To rb_normal.Count - 1
            ' A checked button counts only if its flag is also True.
            If (f_n_list(i) And rb_normal(i).Checked) Then
                n_ok = True
                Exit For
            End If
        Next
        For i = 0 To rb_data.Count - 1
            If (f_d_list(i) And rb_data(i).Checked) Then
                d_ok = True
                Exit For
            End If
        Next
        Return (n_ok And d_ok)
    End Function
    Public Sub restore_peak_baudrate()
        ' If the stored clock is neither 80 nor 60, both clock buttons end up unchecked.
        rb_80.Checked = (g_peak_clock_MHz = 80)
        rb_60.Checked = (g_peak_clock_MHz = 60)
        For i = 0 To rb_normal.Count - 1
            ' The array index is the stored value, so index 3 checks the fourth button in the
            ' group.
            rb_normal(i).Checked = (g_peak_baudrate_normal = i)
        Next
        For i = 0 To rb_data.Count - 1
            rb_data(i).Checked = (g_peak_baudrate_data = i)
        Next
    End Sub
    Public Sub save_peak_baudrate()
        ' If no button is checked, the matching global keeps its old value.
        If (rb_80.Checked) Then
            g_peak_clock_MHz = 80
        End If
        If (rb_60.Checked) Then
            g_peak_clock_MHz = 60
        End If
        For i = 0 To rb_normal.Count - 1
            If (rb_normal(i).Checked) Then
                g_peak_baudrate_normal = i
                Exit For
            End If
        Next
        For i = 0 To rb_data.Count - 1
            If (rb_data(i).Checked) Then
                g_peak_baudrate_data = i
                Exit For
            End If
        Next
    End Sub
    Private Sub frmPeakBaudrate_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' This order fixes the meaning of the saved indices; reordering it would change which
        ' button a stored value selects.
        rb_normal(0) = rb_1000
        rb_normal(1) = rb_800
        rb_normal(2) = rb_750
        rb_normal(3) = rb_500
        rb_normal(4) = rb_400
        rb_normal(5) = rb_250
        rb_normal(6) = rb_200
        rb_normal(7) = rb_150
        rb_normal(8) = rb_125

        rb_data(0) = rb_1M
        rb_data(1) = rb_2M
        rb_data(2) = rb_3M
        rb_data(3) = rb_4M
        rb_data(4) = rb_5M
        rb_data(5) = rb_6M
        rb_data(6) = rb_7M
        rb_data(7) = rb_8M

        For i = 0 To rb_normal.Count - 1
            Dim vals() As String = Split(s_n_list(i), ",")
            ' The label is the first comma field.
            rb_normal(i).Text = vals(0)
        Next
        For i = 0 To rb_data.Count - 1
            Dim vals() As String = Split(s_d_list(i), ",")
            rb_data(i).Text = vals(0)
        Next
        For i = 0 To rb_normal.Count - 1
            ' Both groups share one handler, so any check change rechecks whether OK is allowed.
            AddHandler rb_normal(i).CheckedChanged, AddressOf rb_CheckedChanged
        Next
        For i = 0 To rb_data.Count - 1
            AddHandler rb_data(i).CheckedChanged, AddressOf rb_CheckedChanged
        Next
        ' The lists are built for the saved clock before restore and update_visible read them.
        make_baudrate_list(g_peak_clock_MHz)
        restore_peak_baudrate()
        update_visible()
    End Sub

    Private Sub rb_80_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rb_80.CheckedChanged
        If (rb_80.Checked) Then
            make_baudrate_list(80)
            update_visible()
        End If
        ' This also runs when the button is unchecked.
        btn_ok.Enabled = get_valid_can_fd_conf()
    End Sub

    Private Sub rb_60_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rb_60.CheckedChanged
        If (rb_60.Checked) Then
            make_baudrate_list(60)
            update_visible()
        End If
        btn_ok.Enabled = get_valid_can_fd_conf()
    End Sub

    Private Sub btn_cancel_Click(sender As System.Object, e As System.EventArgs) Handles btn_cancel.Click
        ' Rebuilds the lists for the saved clock, undoing any rebuild caused by toggling a clock
        ' button.
        make_baudrate_list(g_peak_clock_MHz)
        Me.Close()
    End Sub

    Private Sub btn_ok_Click(sender As System.Object, e As System.EventArgs) Handles btn_ok.Click
        save_peak_baudrate()
        ' Runs only after the globals have been updated.
        make_peak_baudrate_conf_string()
        Me.Close()
    End Sub

    Private Sub rb_CheckedChanged(sender As System.Object, e As System.EventArgs)
        btn_ok.Enabled = get_valid_can_fd_conf()
    End Sub
End Class
