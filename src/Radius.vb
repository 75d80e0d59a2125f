' Shared helpers for rounding the corners of the Form1 default instance and for drawing rounded
' outlines. Form_Radius clips the form to a GDI rounded-rectangle region sized to the form at call
' time. UpdateWindow paints a gradient outline and two steel-blue outlines onto an off-screen
' bitmap, using DrawRoundedRectangle for each. RoundedRectangle returns a path that callers can
' fill or stroke.
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D

Public Class Radius

    ''' <summary>
    ''' Delegate whose signature matches Form_Radius: one integer radius and no result.
    ''' </summary>
    Public Delegate Sub InvokeRadius(ByVal fRadius As Integer)

    Public Shared Sub Form_Radius(ByVal radius As Integer)
        Form1.FormBorderStyle = FormBorderStyle.None
        ' Region.FromHrgn copies the region, so the handle is deleted after.
        Dim hRgn As IntPtr = CreateRoundRectRgn(0, 0, Form1.Width, Form1.Height, radius, radius)
        Form1.Region = Region.FromHrgn(hRgn)
        NativeMethods.DeleteObject(hRgn)
    End Sub

    Public Shared Sub UpdateWindow()
        ' Disposed or zero-sized forms are skipped before any drawing.
        If Form1.IsDisposed OrElse Form1.Width <= 0 OrElse Form1.Height <= 0 Then Exit Sub

        Dim PenWidth As Integer = 12

        Using bmp As New Bitmap(375, 176, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.SmoothingMode = SmoothingMode.AntiAlias
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
                g.PixelOffsetMode = PixelOffsetMode.HighQuality
                g.CompositingQuality = CompositingQuality.GammaCorrected
                g.CompositingMode = CompositingMode.SourceOver

                'BACKGROUND
                Dim r As Rectangle = Form1.Bounds
                Dim cornerRadius As Integer = 20
                ' Bounds are in screen coordinates, so offsetting by the form's position moves r
                ' to start at 0,0. Inflating by -6 (half of PenWidth 12) then insets it on every
                ' side. A 375x176 form gives r = (6,6,363,164).
                r.Offset(-Form1.Left, -Form1.Top)
                r.Inflate(-PenWidth / 2, -PenWidth / 2)
                If r.Width > 0 AndAlso r.Height > 0 Then

                    Using brush As New LinearGradientBrush(r, Color.Blue, Color.Red, LinearGradientMode.ForwardDiagonal)

                        ' All three outlines share the corner size 20. First a 4-pixel gradient
                        ' stroke, then a 6-pixel SteelBlue stroke over it, then a 2-pixel
                        ' LightSteelBlue stroke inset 3 more pixels.
                        Dim glowPen As New Pen(brush, 4)
                        g.SmoothingMode = SmoothingMode.AntiAlias
                        DrawRoundedRectangle(g, r, cornerRadius, glowPen)
                        glowPen.Dispose()
                    End Using

                    Using linePen As New Pen(Color.SteelBlue, PenWidth / 2)
                        g.SmoothingMode = SmoothingMode.AntiAlias
                        DrawRoundedRectangle(g, r, cornerRadius, linePen)
                        linePen.Color = Color.LightSteelBlue
                        linePen.Width = 2
                        r.Inflate(-PenWidth / 4, -PenWidth / 4)
                        DrawRoundedRectangle(g, r, cornerRadius, linePen)
                    End Using
                End If
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' d is the corner diameter. Arcs and straight edges are drawn separately, with each edge
    ''' stretched one pixel past its arc's tangent point so the two overlap. For r = (6,6,100,50)
    ''' and d = 20, the top edge runs from x 15 to x 97. The caller's SmoothingMode is saved and
    ''' restored.
    ''' </summary>
    Public Shared Sub DrawRoundedRectangle(ByVal g As Graphics, ByVal r As Rectangle, ByVal d As Integer, ByVal p As Pen)
        Dim sm As SmoothingMode = g.SmoothingMode
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        g.DrawArc(p, r.X, r.Y, d, d, 180, 90)
        g.DrawArc(p, r.X + r.Width - d, r.Y, d, d, 270, 90)
        g.DrawArc(p, r.X + r.Width - d, r.Y + r.Height - d, d, d, 0, 90)
        g.DrawArc(p, r.X, r.Y + r.Height - d, d, d, 90, 90)

        g.DrawLine(p, CInt(r.X + d / 2) - 1, r.Y, CInt(r.X + r.Width - d / 2) + 1, r.Y)
        g.DrawLine(p, r.X, CInt(r.Y + d / 2) - 1, r.X, CInt(r.Y + r.Height - d / 2) + 1)
        g.DrawLine(p, r.X + r.Width, CInt(r.Y + d / 2) - 1, r.X + r.Width, CInt(r.Y + r.Height - d / 2) + 1)
        g.DrawLine(p, CInt(r.X + d / 2) - 1, r.Y + r.Height, CInt(r.X + r.Width - d / 2) + 1, r.Y + r.Height)

        g.SmoothingMode = sm
    End Sub

    ''' <summary>
    ''' The radius is doubled into the arc box size d. Straight edges stop d away from each corner,
    ''' while each arc starts and ends one radius from it. GraphicsPath adds a connecting segment
    ''' across each gap; radius 5 leaves a 5-pixel join between each edge and its arc.
    ''' </summary>
    Public Shared Function RoundedRectangle(ByVal r As Rectangle, ByVal radius As Integer) As GraphicsPath
        Dim path As New GraphicsPath()
        Dim d As Integer = radius * 2

        path.AddLine(r.Left + d, r.Top, r.Right - d, r.Top)
        path.AddArc(Rectangle.FromLTRB(r.Right - d, r.Top, r.Right, r.Top + d), -90, 90)
        path.AddLine(r.Right, r.Top + d, r.Right, r.Bottom - d)
        path.AddArc(Rectangle.FromLTRB(r.Right - d, r.Bottom - d, r.Right, r.Bottom), 0, 90)
        path.AddLine(r.Right - d, r.Bottom, r.Left + d, r.Bottom)
        path.AddArc(Rectangle.FromLTRB(r.Left, r.Bottom - d, r.Left + d, r.Bottom), 90, 90)
        path.AddLine(r.Left, r.Bottom - d, r.Left, r.Top + d)
        path.AddArc(Rectangle.FromLTRB(r.Left, r.Top, r.Left + d, r.Top + d), 180, 90)

        path.CloseFigure()
        Return path
    End Function

    ''' <summary>
    ''' Win32 call that returns a new region handle owned by the caller. The last two arguments are
    ''' the width and height of the corner ellipse.
    ''' </summary>
    <DllImport("Gdi32.dll", EntryPoint:="CreateRoundRectRgn")>
    Public Shared Function CreateRoundRectRgn(ByVal nLeftRect As Integer, ByVal nTopRect As Integer, ByVal nRightRect As Integer, ByVal nButtomRect As Integer, ByVal nWithEllipse As Integer, ByVal nHeightEllipse As Integer) As IntPtr
    End Function
End Class
