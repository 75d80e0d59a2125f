''' <summary>
''' Shared slots for worker threads; each one holds only the thread most recently assigned to it.
''' </summary>
Public Class YourIpThread
    ''' <summary>
    ''' Each field is a single shared slot, so assigning a new thread replaces the reference to the
    ''' previous one in that slot.
    ''' </summary>
    Public Shared ThreadGetForIP As Threading.Thread
    Public Shared ThreadGetForASN As Threading.Thread

    Public Shared ThreadIP As Threading.Thread
    Public Shared ThreadASN As Threading.Thread
    Public Shared ThreadIPTimeCheck As Threading.Thread
    Public Shared ThreadComputerID As Threading.Thread
    Public Shared ThreadNetPing As Threading.Thread
    Public Shared ThreadRadius As Threading.Thread
    Public Shared ThreadFeedForm As Threading.Thread
End Class


Public Class YourIpDelegate

    ''' <summary>
    ''' DownUp is a Boolean here but an Integer in DownloadCompleteSafe, so the two signatures are
    ''' not interchangeable.
    ''' </summary>
    Public Delegate Sub ChangeTextsSafe(ByVal percent As Integer, ByVal speed As Double, ByVal DownUp As Boolean)

    Public Delegate Sub DownloadCompleteSafe(ByVal cancelled As Boolean, ByVal DownUp As Integer)

    Public Delegate Sub InvokeClear()

    Public Delegate Sub InvokeFeedUp(ByVal State As Boolean)

    Public Delegate Sub InvokeGetIP(ByVal listip As List(Of String))

    Public Delegate Sub InvokeInsertIPInfo(ByVal indata As List(Of String))

    Public Delegate Sub InvokeInsertASNInfo(ByVal indata As List(Of String))

    Public Delegate Sub InvokeInstallFont(ByVal newfontpath As List(Of String))

End Class


''' <summary>
''' Round speedometer: a 270° scale from 0 to MaxValue with a numbered major tick every
''' ScaleLinesMajorStepValue, and a needle at Value clamped to 0..MaxValue.
''' </summary>
Public Class AGauge
    Inherits Control

    ''' <summary>
    ''' GDI+ angles are in degrees, measured clockwise from +X because screen Y points down. The arc
    ''' starts at 135 (lower left) and ends at 135+270 = 405, which is 45 (lower right), leaving a
    ''' 90° gap at the bottom.
    ''' </summary>
    Private Const StartAngle As Single = 135
    Private Const SweepAngle As Single = 270

    ''' <summary>
    ''' Divisor for every angle computed in OnPaint; it defaults to 1 rather than 0.
    ''' </summary>
    Dim _MaxValue As Single = 1
    ''' <summary>
    ''' Used as the Step of the tick loop in OnPaint, so it controls how many major ticks and labels
    ''' are drawn.
    ''' </summary>
    Dim _StepValue As Single = 1
    Dim _Value As Single = 0
    Dim _NeedleType As NeedleType = NeedleType.Advance
    Dim _NeedleColor As AGaugeNeedleColor = AGaugeNeedleColor.Red

    Public Sub New()
        ' ResizeRedraw is needed because all geometry is recomputed from ClientSize on each paint;
        ' double buffering with user painting prevents flicker when Value changes often.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or
                 ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        Size = New Size(150, 150)
    End Sub

    Public Property MaxValue As Single
        Get
            Return _MaxValue
        End Get
        Set(value As Single)
            _MaxValue = value
            ' Setters store the value without validation and only queue a repaint, so the new
            ' value is drawn on the next paint.
            Invalidate()
        End Set
    End Property

    Public Property ScaleLinesMajorStepValue As Single
        Get
            Return _StepValue
        End Get
        Set(value As Single)
            _StepValue = value
            Invalidate()
        End Set
    End Property

    Public Property Value As Single
        Get
            Return _Value
        End Get
        Set(value As Single)
            _Value = value
            Invalidate()
        End Set
    End Property

    Public Property NeedleType As NeedleType
        Get
            Return _NeedleType
        End Get
        Set(value As NeedleType)
            _NeedleType = value
            Invalidate()
        End Set
    End Property

    Public Property NeedleColor As AGaugeNeedleColor
        Get
            Return _NeedleColor
        End Get
        Set(value As AGaugeNeedleColor)
            _NeedleColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>The colour named like the NeedleColor member.</summary>
    Private Function NeedleDrawColor() As Color
        ' Any value not listed, such as an out-of-range enum cast, falls back to gray.
        Select Case _NeedleColor
            Case AGaugeNeedleColor.Red : Return Color.Red
            Case AGaugeNeedleColor.Green : Return Color.Green
            Case AGaugeNeedleColor.Blue : Return Color.Blue
            Case AGaugeNeedleColor.Yellow : Return Color.Yellow
            Case AGaugeNeedleColor.Violet : Return Color.Violet
            Case AGaugeNeedleColor.Magenta : Return Color.Magenta
            Case Else : Return Color.Gray
        End Select
    End Function

    ''' <summary>Point at the given angle (degrees, clockwise from +X) and radius around c.</summary>
    Private Shared Function PolarPoint(c As PointF, radius As Single, angle As Single) As PointF
        Dim rad As Double = angle * Math.PI / 180
        Return New PointF(CSng(c.X + radius * Math.Cos(rad)), CSng(c.Y + radius * Math.Sin(rad)))
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' Half the smaller side minus a 4 px margin keeps the 2 px arc inside the control; a
        ' 150×150 client gives r = 71 and c = (75, 75).
        Dim r As Single = Math.Min(ClientSize.Width, ClientSize.Height) / 2.0F - 4
        Dim c As New PointF(ClientSize.Width / 2.0F, ClientSize.Height / 2.0F)
        Using p As New Pen(ForeColor, 2), b As New SolidBrush(ForeColor)
            g.DrawArc(p, c.X - r, c.Y - r, 2 * r, 2 * r, StartAngle, SweepAngle)
            Using fmt As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                ' The 0.0001 tolerance lets the last tick at MaxValue still be drawn when repeated
                ' float addition overshoots slightly. MaxValue 10 with step 2 draws ticks at 0, 2,
                ' 4, 6, 8 and 10.
                For v As Single = 0 To _MaxValue + 0.0001F Step _StepValue
                    ' Linear map of value to angle: with MaxValue 10, v = 5 gives 135 + 135 = 270,
                    ' which is straight up.
                    Dim a As Single = StartAngle + SweepAngle * v / _MaxValue
                    ' Tick runs inward from the rim to 0.85r; the label is centred further in at
                    ' 0.68r so it clears the tick.
                    g.DrawLine(p, PolarPoint(c, r, a), PolarPoint(c, r * 0.85F, a))
                    g.DrawString(v.ToString("0.##"), Font, b, PolarPoint(c, r * 0.68F, a), fmt)
                Next
            End Using
        End Using
        ' Clamping keeps the needle on the arc: Value 12 with MaxValue 10 sits at 405, and a
        ' negative Value sits at 135.
        Dim na As Single = StartAngle + SweepAngle * Math.Max(0, Math.Min(_Value, _MaxValue)) / _MaxValue
        Dim tip As PointF = PolarPoint(c, r * 0.8F, na)
        Using np As New Pen(NeedleDrawColor(), 2), nb As New SolidBrush(NeedleDrawColor())
            If _NeedleType = NeedleType.Simple Then
                g.DrawLine(np, c, tip)
            Else
                Dim w As Single = Math.Max(3, r * 0.05F)
                ' Kite-shaped needle: the tip is at 0.8r, two side points sit w away at ±90°, and
                ' a short tail reaches 0.15r in the opposite direction.
                g.FillPolygon(nb, {tip, PolarPoint(c, w, na + 90), PolarPoint(c, r * 0.15F, na + 180), PolarPoint(c, w, na - 90)})
            End If
            Dim hub As Single = Math.Max(4, r * 0.07F)
            ' The hub is filled after the needle so it covers the needle's base.
            g.FillEllipse(nb, c.X - hub, c.Y - hub, 2 * hub, 2 * hub)
        End Using
    End Sub
End Class
