''' <summary>
''' IEEE 754 binary16 conversion for the DroneCAN float16 fields.
''' </summary>
Public Class classFloat16
    ''' <summary>
    ''' The binary16 bits of a Single, rounded to nearest even; too large gives infinity, too small
    ''' a subnormal or zero.
    ''' </summary>
    Public Shared Function SingleToHalf(ByVal value As Single) As UShort
        Dim bits As Integer = BitConverter.ToInt32(BitConverter.GetBytes(value), 0)
        Dim sign As Integer = (bits >> 16) And &H8000
        Dim exp As Integer = (bits >> 23) And &HFF
        Dim mant As Integer = bits And &H7FFFFF
        If exp = &HFF Then Return CUShort(sign Or &H7C00 Or If(mant <> 0, &H200, 0))
        Dim e As Integer = exp - 127 + 15
        If e >= 31 Then Return CUShort(sign Or &H7C00)
        Dim shift As Integer = 13
        Dim half As Integer
        If e <= 0 Then
            If e < -10 Then Return CUShort(sign)
            mant = mant Or &H800000
            shift = 14 - e
            half = mant >> shift
        Else
            half = (e << 10) Or (mant >> shift)
        End If
        Dim rest As Integer = mant And ((1 << shift) - 1)
        Dim halfway As Integer = 1 << (shift - 1)
        ' A carry out of the mantissa steps into the exponent, up to infinity.
        If rest > halfway OrElse (rest = halfway AndAlso (half And 1) = 1) Then half += 1
        Return CUShort(sign Or half)
    End Function
End Class
