' Stand-in for the .NET Framework's System.Windows.Forms.DataVisualization charting: Mono's version
' throws NotImplementedException as soon as a ChartArea or a Series is added. Only the members
' Your IP uses are here, and each series is drawn as a plain filled area.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line = 3
        Spline = 4
        Area = 13
        SplineArea = 14
    End Enum

    Public Class ChartArea
        Public Property Name As String = ""
    End Class

    Public Class DataPointCollection
        Friend Owner As Series
        Dim _YValues As New List(Of Double)

        Public ReadOnly Property Count As Integer
            Get
                Return _YValues.Count
            End Get
        End Property

        ''' <summary>Y values in order; the X values only set how many points there are.</summary>
        Friend ReadOnly Property YValues As List(Of Double)
            Get
                Return _YValues
            End Get
        End Property

        Public Sub Clear()
            _YValues.Clear()
            Owner?.Changed()
        End Sub

        ''' <summary>
        ''' Replaces the points with the Y values; text is parsed with the invariant culture and
        ''' anything unparsable is skipped.
        ''' </summary>
        Public Sub DataBindXY(xValues As IEnumerable, yValues As IEnumerable)
            _YValues.Clear()
            If yValues IsNot Nothing Then
                For Each item As Object In yValues
                    Dim d As Double
                    If item IsNot Nothing AndAlso Double.TryParse(Convert.ToString(item, CultureInfo.InvariantCulture), NumberStyles.Float, CultureInfo.InvariantCulture, d) AndAlso Not Double.IsNaN(d) AndAlso Not Double.IsInfinity(d) Then
                        _YValues.Add(d)
                    End If
                Next
            End If
            Owner?.Changed()
        End Sub
    End Class

    Public Class Series
        Friend Chart As Chart
        Dim _Points As New DataPointCollection
        Dim _Color As Color = Color.CornflowerBlue
        Dim _BorderWidth As Integer = 1

        Public Sub New()
            _Points.Owner = Me
        End Sub

        Public Property Name As String = ""
        Public Property ChartArea As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        Public Property IsValueShownAsLabel As Boolean

        Public Property Color As Color
            Get
                Return _Color
            End Get
            Set(value As Color)
                _Color = value
                Changed()
            End Set
        End Property

        Public Property BorderWidth As Integer
            Get
                Return _BorderWidth
            End Get
            Set(value As Integer)
                _BorderWidth = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property Points As DataPointCollection
            Get
                Return _Points
            End Get
        End Property

        Friend Sub Changed()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub
    End Class

    Public Class ChartAreaCollection
        Inherits ObjectModel.Collection(Of ChartArea)
    End Class

    Public Class SeriesCollection
        Inherits ObjectModel.Collection(Of Series)
        Friend Chart As Chart

        ''' <summary>The series with this name, or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(name As String) As Series
            Get
                For Each s As Series In Me
                    If s.Name = name Then Return s
                Next
                Return Nothing
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As Series)
            MyBase.InsertItem(index, item)
            If item IsNot Nothing Then item.Chart = Chart
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub
    End Class

    Public Class Chart
        Inherits Control
        Dim _ChartAreas As New ChartAreaCollection
        Dim _Series As New SeriesCollection

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            _Series.Chart = Me
        End Sub

        Public ReadOnly Property ChartAreas As ChartAreaCollection
            Get
                Return _ChartAreas
            End Get
        End Property

        Public ReadOnly Property Series As SeriesCollection
            Get
                Return _Series
            End Get
        End Property

        ''' <summary>
        ''' Each series is filled from the bottom edge up to its points: Y runs from 0 to the
        ''' largest value (plus headroom), X is spread evenly over the width.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Try
                e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
                Dim w As Single = ClientSize.Width - 1, h As Single = ClientSize.Height - 1
                If w < 2 OrElse h < 2 Then Return
                For Each s As Series In _Series
                    If s Is Nothing OrElse s.Points.Count = 0 Then Continue For
                    Dim ys As List(Of Double) = s.Points.YValues
                    ' A tenth of headroom keeps spline overshoot inside the control.
                    Dim maxY As Double = Math.Max(ys.Max(), 0) * 1.1
                    If maxY <= 0 Then maxY = 1
                    Dim n As Integer = ys.Count
                    Dim pts As New List(Of PointF)
                    For i As Integer = 0 To Math.Max(n, 2) - 1
                        Dim y As Double = Math.Max(ys(Math.Min(i, n - 1)), 0)
                        pts.Add(New PointF(CSng(w * i / (Math.Max(n, 2) - 1)), CSng(h - h * y / maxY)))
                    Next
                    Using top As New GraphicsPath, area As New GraphicsPath
                        If s.ChartType = SeriesChartType.SplineArea OrElse s.ChartType = SeriesChartType.Spline Then
                            top.AddCurve(pts.ToArray())
                        Else
                            top.AddLines(pts.ToArray())
                        End If
                        ' The area is the top line closed down to the bottom edge.
                        area.AddPath(top, True)
                        area.AddLine(w, h, 0, h)
                        area.CloseFigure()
                        Using b As New SolidBrush(s.Color), p As New Pen(ControlPaint.Dark(s.Color), Math.Max(s.BorderWidth, 1))
                            e.Graphics.FillPath(b, area)
                            e.Graphics.DrawPath(p, top)
                        End Using
                    End Using
                Next
            Catch ex As Exception
                ' A failed frame is skipped rather than crashing the form.
            End Try
        End Sub
    End Class

End Namespace
