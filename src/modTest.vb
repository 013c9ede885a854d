''' <summary>
''' Holds process-wide public state, namely two Boolean flags, a Long position and four Integer
''' values, all starting at False or zero.
''' </summary>
Module modTest
    Public g_trim_and_zero_searching As Boolean = False

    Public g_trim_position_exist As Boolean = False
    Public g_trim_position As Long = 0
    Public g_trim_value_m2 As Integer = 0
    Public g_trim_value_m1 As Integer = 0
    Public g_trim_value_p1 As Integer = 0
    Public g_trim_value_p2 As Integer = 0
End Module
