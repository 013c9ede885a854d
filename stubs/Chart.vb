' Stand-in for the chart control of System.Windows.Forms.DataVisualization, a renderer that can't
' be had here: Mono does not implement it and no package serves it. It holds the chart areas and
' series that frmShow1 sets up, and draws each series' points plainly, as dots, the X axis from
' its Minimum to its Maximum and the Y axis over the points' range. src/CANservoUI.vbproj compiles
' it in place of the framework's chart only where the build isn't on Windows.
Imports System.ComponentModel
Imports System.Drawing

Namespace Global.System.Windows.Forms.DataVisualization.Charting
    Public Enum SeriesChartType
        FastPoint
    End Enum

    Public Class Axis
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public ReadOnly Property AxisX As New Axis
    End Class

    Public Class DataPointCollection
        Public ReadOnly X As New List(Of Double)
        Public ReadOnly Y As New List(Of Double)
        Friend Owner As Chart

        Public Sub DataBindXY(xValue As IEnumerable, ParamArray yValues() As IEnumerable)
            X.Clear() : Y.Clear()
            For Each v As Object In xValue
                X.Add(CDbl(v))
            Next
            For Each v As Object In yValues(0)
                Y.Add(CDbl(v))
            Next
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartArea As String
        Public Property ChartType As SeriesChartType
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class SeriesCollection
        Inherits List(Of Series)
        Friend Owner As Chart

        Public Shadows Sub Add(s As Series)
            s.Points.Owner = Owner
            MyBase.Add(s)
        End Sub
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As New List(Of ChartArea)
        Public ReadOnly Property Series As New SeriesCollection With {.Owner = Me}

        Public Sub New()
            BackColor = Color.White
            DoubleBuffered = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawRectangle(Pens.Gray, 0, 0, Width - 1, Height - 1)
            For Each s As Series In Series
                Dim p As DataPointCollection = s.Points
                If p.X.Count = 0 Then Continue For
                Dim axis As Axis = If(ChartAreas.Count > 0, ChartAreas(0).AxisX, New Axis)
                Dim x0 As Double = If(Double.IsNaN(axis.Minimum), p.X.Min(), axis.Minimum)
                Dim x1 As Double = If(Double.IsNaN(axis.Maximum), p.X.Max(), axis.Maximum)
                Dim y0 As Double = p.Y.Min(), y1 As Double = p.Y.Max()
                For i As Integer = 0 To Math.Min(p.X.Count, p.Y.Count) - 1
                    Dim px As Double = If(x1 > x0, (p.X(i) - x0) / (x1 - x0), 0.5) * (Width - 5) + 1
                    Dim py As Double = (1 - If(y1 > y0, (p.Y(i) - y0) / (y1 - y0), 0.5)) * (Height - 5) + 1
                    e.Graphics.FillRectangle(Brushes.Blue, CSng(px), CSng(py), 3, 3)
                Next
            Next
        End Sub
    End Class
End Namespace
