' Tallies how often each distinct integer occurs: c_num keeps parallel value and count arrays in
' first-seen order, Add_Value updates them, and Print appends the tally to a TextBox.
Imports System.IO.Ports
Imports System.Threading
Imports System.Net.Sockets
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Class c_num
        Public count As Integer
        ''' <summary>
        ''' Only indices 0 to count-1 hold data; after Init one empty slot exists while count is 0.
        ''' </summary>
        Public data_value() As Integer
        Public data_count() As Integer
        Public Sub New()
            ReDim data_value(0)
            ReDim data_count(0)
            Init()
        End Sub

        Public Sub Init()
            count = 0
            ReDim data_value(0)
            ReDim data_count(0)
        End Sub

        Public Sub Add_Value(ByVal v As Integer)
            Dim index As Integer = -1
            ' A linear search, so each add takes longer as more distinct values are stored.
            For i As Integer = 0 To count - 1
                If (data_value(i) = v) Then
                    index = i
                    Exit For
                End If
            Next
            If (index >= 0) Then
                'this value exists in database, add count by 1
                data_count(index) += 1
            Else
                'this is a new value
                count += 1
                ' Both arrays grow by one together, so adding a third value gives indices 0 to 2.
                ReDim Preserve data_value(count - 1)
                ReDim Preserve data_count(count - 1)
                data_value(count - 1) = v
                data_count(count - 1) = 1
            End If
        End Sub

        Public Sub Print(ByRef txt As TextBox)
            For i As Integer = 0 To count - 1
                ' Appends one line per value with a 1-based label, such as A(1) 7 = 3.
                txt.Text &= "  A(" & (i + 1).ToString & ") " & data_value(i).ToString & " = " & data_count(i).ToString & vbCrLf
            Next
        End Sub

    End Class

End Class
