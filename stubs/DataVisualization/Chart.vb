' Stand-in for the .NET Framework's System.Windows.Forms.DataVisualization charting: Mono's version
' throws NotImplementedException as soon as a ChartArea or a Series is added. Only the members
' Your IP uses are here, and each series is drawn as a filled area through its points.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        SplineArea = 14
    End Enum

    Public Class ChartArea
        Public Property Name As String = ""
    End Class

    Public Class DataPointCollection
        Friend Owner As Series
        Friend ReadOnly YValues As New List(Of Double)

        Public ReadOnly Property Count As Integer
            Get
                Return YValues.Count
            End Get
        End Property

        Public Sub Clear()
            YValues.Clear()
            Owner.Changed()
        End Sub

        ''' <summary>
        ''' Replaces the points: the Y values are numbers or their invariant text, and the points
        ''' are spread evenly, whatever the X values.
        ''' </summary>
        Public Sub DataBindXY(xValues As IEnumerable, yValues As IEnumerable)
            Me.YValues.Clear()
            For Each item As Object In yValues
                Me.YValues.Add(Convert.ToDouble(item, CultureInfo.InvariantCulture))
            Next
            Owner.Changed()
        End Sub
    End Class

    Public Class Series
        Friend Chart As Chart
        Dim _Points As New DataPointCollection With {.Owner = Me}

        Public Property Name As String = ""
        Public Property ChartArea As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.SplineArea
        Public Property Color As Color = Color.CornflowerBlue
        Public Property BorderWidth As Integer = 1
        Public Property IsValueShownAsLabel As Boolean

        Public ReadOnly Property Points As DataPointCollection
            Get
                Return _Points
            End Get
        End Property

        Friend Sub Changed()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits ObjectModel.Collection(Of Series)
        Friend Chart As Chart

        Default Public Overloads ReadOnly Property Item(name As String) As Series
            Get
                Return Me.First(Function(s) s.Name = name)
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As Series)
            MyBase.InsertItem(index, item)
            item.Chart = Chart
        End Sub
    End Class

    Public Class Chart
        Inherits Control
        Dim _ChartAreas As New ObjectModel.Collection(Of ChartArea)
        Dim _Series As New SeriesCollection With {.Chart = Me}

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property ChartAreas As ObjectModel.Collection(Of ChartArea)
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
        ''' Each series is filled from the bottom edge up to a curve through its points: Y runs from 0
        ''' to a tenth above the largest value, X is spread evenly over the width.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            Dim w As Single = ClientSize.Width - 1, h As Single = ClientSize.Height - 1
            For Each s As Series In _Series
                Dim ys As List(Of Double) = s.Points.YValues
                If ys.Count = 0 Then Continue For
                Dim maxY As Double = Math.Max(ys.Max(), 0.001) * 1.1
                ' A single point is drawn as a level line across the width.
                Dim n As Integer = Math.Max(ys.Count, 2)
                Dim pts(n - 1) As PointF
                For i As Integer = 0 To n - 1
                    pts(i) = New PointF(w * i / (n - 1), CSng(h - h * Math.Max(ys(Math.Min(i, ys.Count - 1)), 0) / maxY))
                Next
                Using top As New GraphicsPath, area As New GraphicsPath
                    top.AddCurve(pts)
                    area.AddPath(top, True)
                    area.AddLine(w, h, 0, h)
                    area.CloseFigure()
                    Using b As New SolidBrush(s.Color), p As New Pen(ControlPaint.Dark(s.Color), Math.Max(s.BorderWidth, 1))
                        e.Graphics.FillPath(b, area)
                        e.Graphics.DrawPath(p, top)
                    End Using
                End Using
            Next
        End Sub
    End Class

End Namespace
