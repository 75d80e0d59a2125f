' A Button subclass that draws its own rounded fill, a one-pixel border and its text over the
' parent's background. Mouse handlers switch BackColor between rest, hover and pressed shades.
' Enabled and ForeColor changes reapply a fixed enabled or disabled color pair. Resize picks the
' corner size, and GetRoundPath turns it into the outline that OnPaint fills and strokes.
Imports System.ComponentModel, System.Drawing.Drawing2D

Public Class NButton
    Inherits Button
    Sub New()
        ForeColor = Color.FromArgb(238, 244, 237)
        BackColor = Color.FromArgb(15, 74, 108)
    End Sub
    Dim bRadius As Integer = 10
    Dim bColor As Color = Color.FromArgb(11, 37, 69)
    <DefaultValue(10)>
    Public Property ButtonRadius As Integer
        Get
            Return bRadius
        End Get
        Set(value As Integer)
            ' Refresh repaints at once, whereas the BorderColor setter below does not, so a new
            ' border color shows only on the next repaint.
            bRadius = value
            Refresh()
        End Set
    End Property
    Public Property BorderColor As Color
        Get
            Return bColor
        End Get
        Set(value As Color)
            bColor = value
        End Set
    End Property
    Protected Overrides Sub OnPaint(pevent As PaintEventArgs)
        MyBase.OnPaint(pevent)
        ' Drawing the parent's background over the base button's drawing makes the area outside
        ' the rounded path show the parent rather than the standard face.
        ButtonRenderer.DrawParentBackground(pevent.Graphics, ClientRectangle, Me)
        Using Path As GraphicsPath = GetRoundPath(ClientRectangle, bRadius)
            If BackColor <> Color.Transparent Then
                Using b As New SolidBrush(BackColor)
                    pevent.Graphics.FillPath(b, Path)
                End Using
            End If
            ' Set after the fill, so only the border is antialiased.
            pevent.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            Using p As New Pen(bColor, 1)
                p.Alignment = PenAlignment.Outset
                pevent.Graphics.DrawPath(p, Path)
            End Using
            TextRenderer.DrawText(pevent.Graphics, Text, Font, ClientRectangle, ForeColor)
        End Using
    End Sub
    Private Sub NButton_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The first true case wins. For example, 75x23 gets 10, 100x20 gets 5 because of its
        ' height, and 60x40 gets 15. A 40x40 size matches no case and keeps the previous radius,
        ' including one set through ButtonRadius.
        Select Case True
            Case ClientSize.Width = 75 OrElse ClientSize.Height = 23
                bRadius = 10
            Case ClientSize.Width <= 23 OrElse ClientSize.Height <= 23
                bRadius = 5
            Case ClientSize.Width >= 52 OrElse ClientSize.Height >= 52
                bRadius = 15
        End Select
    End Sub
    ''' <summary>
    ''' radius is the width and height of each corner arc's box, so the curve itself has half that
    ''' radius. The minus one keeps the right and bottom arcs inside the last pixel: with width 75
    ''' and radius 10, the top-right box spans x 64 to 74.
    ''' </summary>
    Public Function GetRoundPath(Rect As RectangleF, radius As Integer) As GraphicsPath
        Dim r As New GraphicsPath()
        r.StartFigure()
        r.AddArc(Rect.X, Rect.Y, radius, radius, 180, 90)
        r.AddArc(Rect.X + Rect.Width - radius - 1, Rect.Y, radius, radius, 270, 90)
        r.AddArc(Rect.X + Rect.Width - radius - 1, Rect.Y + Rect.Height - radius - 1, radius, radius, 0, 90)
        r.AddArc(Rect.X, Rect.Y + Rect.Height - radius - 1, radius, radius, 90, 90)
        r.CloseFigure()
        Return r
    End Function
    Private Sub NButton_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
        Select Case Enabled
            Case True
                ForeColor = Color.FromArgb(238, 244, 237)
                BackColor = Color.FromArgb(15, 74, 108)
                Refresh()
            Case False
                ForeColor = Color.DimGray
                BackColor = Color.FromArgb(19, 49, 92)
                Refresh()
        End Select
    End Sub

    Private Sub NButton_MouseHover(sender As Object, e As EventArgs) Handles Me.MouseHover
        BackColor = Color.FromArgb(17, 86, 126)
    End Sub
    Private Sub NButton_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        BackColor = Color.FromArgb(15, 74, 108)
    End Sub
    ''' <summary>
    ''' Moving with the left button held keeps the pressed shade, and any other movement shows the
    ''' hover shade.
    ''' </summary>
    Private Sub NButton_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        If e.Button = MouseButtons.Left Then
            BackColor = Color.FromArgb(12, 61, 90)
        Else
            BackColor = Color.FromArgb(17, 86, 126)
        End If
    End Sub
    Private Sub NButton_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        BackColor = Color.FromArgb(15, 74, 108)
    End Sub
    Private Sub NButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        BackColor = Color.FromArgb(12, 61, 90)
    End Sub

    ''' <summary>
    ''' Whatever ForeColor a caller assigns is replaced here. The nested assignment raises this
    ''' event once more, and that second pass assigns the same value, which ends the chain.
    ''' </summary>
    Private Sub NButton_ForeColorChanged(sender As Object, e As EventArgs) Handles Me.ForeColorChanged
        Select Case Enabled
            Case True
                ForeColor = Color.FromArgb(238, 244, 237)
                BackColor = Color.FromArgb(15, 74, 108)
                Refresh()
            Case False
                ForeColor = Color.DimGray
                BackColor = Color.FromArgb(19, 49, 92)
                Refresh()
        End Select
    End Sub
End Class
