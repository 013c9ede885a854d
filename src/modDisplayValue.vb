''' <summary>
''' Moves a value between a variable and a form control. With fDisplay True the variable is shown in
''' the NumericUpDown or CheckBox; otherwise the control's value is copied back into the variable.
''' The overloads cover Integer, Single, Double and Boolean, and any exception is swallowed, leaving
''' the target unchanged.
''' </summary>
Module modDisplayValue

    Public Sub Display_Value(ByVal fDisplay As Boolean, ByRef num As NumericUpDown, ByRef v As Integer)
        If fDisplay Then
            Try
                ' A value outside the control's Minimum..Maximum makes the Value setter throw, so
                ' the control keeps its old value.
                num.Value = CType(v, Decimal)
            Catch ex As Exception
            End Try
        Else
            Try
                ' The Decimal is converted implicitly, so an Integer target receives it rounded to
                ' a whole number.
                v = num.Value
            Catch ex As Exception
            End Try
        End If
    End Sub
    Public Sub Display_Value(ByVal fDisplay As Boolean, ByRef num As NumericUpDown, ByRef v As Single)
        If fDisplay Then
            Try
                num.Value = CType(v, Decimal)
            Catch ex As Exception
            End Try
        Else
            Try
                v = num.Value
            Catch ex As Exception
            End Try
        End If
    End Sub
    Public Sub Display_Value(ByVal fDisplay As Boolean, ByRef num As NumericUpDown, ByRef v As Double)
        If fDisplay Then
            Try
                num.Value = CType(v, Decimal)
            Catch ex As Exception
            End Try
        Else
            Try
                v = num.Value
            Catch ex As Exception
            End Try
        End If
    End Sub
    Public Sub Display_Value(ByVal fDisplay As Boolean, ByRef chk As CheckBox, ByRef v As Boolean)
        If fDisplay Then
            Try
                chk.Checked = v
            Catch ex As Exception
            End Try
        Else
            Try
                v = chk.Checked
            Catch ex As Exception
            End Try
        End If
    End Sub
End Module
