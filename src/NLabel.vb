' A Label that paints its own rounded background, border and text in place of the standard look.
' Painting has two corner modes: a single BorderRadius, used when it is above 4, and a four-value
' BorderRadiusAll string, used otherwise. Setting BorderRadius resets the corner string to its
' default. An accepted corner string forces the radius to 4, so the property set last decides
' which branch OnPaint takes. Every setter calls Refresh so the change repaints at once.
Imports System.ComponentModel

Public Class NLabel
    Inherits Label

    Public Sub New()
        MyBase.New
        AutoSize = False
        ' The starting radius is three less than the height at construction. OnPaint therefore
        ' uses the single-radius branch by default whenever that height is above 7.
        _Radius = Me.Height - 3
        _RadiusAll = "3,3,3,3"
        _BorderWidth = 1
        _Color = Color.FromArgb(11, 37, 69)
        Me.ForeColor = Color.FromArgb(238, 244, 237)
        Me.BackColor = Color.FromArgb(15, 74, 108)
    End Sub

    <Category("Appearance"), Description("The Radius All Corner associated with the control")>
    Public Property BorderRadiusAll As String
        Get
            Return _RadiusAll
        End Get
        Set(value As String)
            Dim Rejected As Boolean = False
            ' Exactly four comma-separated entries are required; any other count restores the
            ' default string.
            If value.Split(",").Length < 4 Or value.Split(",").Length > 4 Then
                _RadiusAll = "3,3,3,3"
            Else
                ' Every entry must read as a number above 3 through Val, which takes leading
                ' digits and yields 0 for text. So "10,8,5,6" is kept, but "10,3,5,6" and
                ' "10,x,5,6" both fall back to "3,3,3,3".
                For lx As Integer = 0 To 3
                    If Not Val(value.Split(",")(lx)) > 3 Then
                        Rejected = True
                        Exit For
                    End If
                Next
                If Rejected = False Then
                    ' A radius of 4 fails the BorderRadius > 4 test in OnPaint. That switches
                    ' painting to the per-corner path built from this string.
                    _Radius = 4
                    _RadiusAll = value
                Else
                    _RadiusAll = "3,3,3,3"
                End If
            End If
            Refresh()
        End Set
    End Property

    <Category("Appearance"), Description("The Border Width associated with the control to Maximum With Equal 3")>
    Public Property BorderWidth As Integer
        Get
            Return _BorderWidth
        End Get
        Set(value As Integer)
            ' Only the upper bound is clamped; zero or negative values pass straight through to
            ' the pen width.
            If value > 3 Then ' Maximum border width for radius all 3
                _BorderWidth = 3
            Else
                _BorderWidth = value
            End If
            Refresh()
        End Set
    End Property

    <Category("Appearance"), Description("The Border OutColor associated with the control")>
    Public Property BorderOutColor As Color
        Get
            Return _OutColor
        End Get
        Set(value As Color)
            _OutColor = value
            Refresh()
        End Set
    End Property

    <Category("Appearance"), Description("The Border Radius associated with the control")>
    Public Property BorderRadius As Integer
        Get
            Return _Radius
        End Get
        Set(value As Integer)
            ' Choosing a single radius discards any custom per-corner string.
            _RadiusAll = "3,3,3,3"
            ' The radius is capped at the control height; for example, 50 on a 30-pixel-high label
            ' stores 30.
            If value > Me.Height Then
                _Radius = Me.Height
            Else
                _Radius = value
            End If
            Refresh()
        End Set
    End Property

    <Category("Appearance"), Description("The Border Color associated with the control")>
    Public Property BorderColor As Color
        Get
            Return _Color
        End Get
        Set(value As Color)
            _Color = value
            Refresh()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' The parent background is painted first so corners outside the rounded path show what
        ' lies behind the label. This also covers the text MyBase.OnPaint drew, which is why each
        ' branch below draws the text again last.
        ButtonRenderer.DrawParentBackground(e.Graphics, ClientRectangle, Me)
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        ' First pass: a near-square path outlined in BorderOutColor, with a pen width that grows
        ' with the radius. Because / is floating division, BorderRadius 20 gives 20/4+2 = 7 and 10
        ' gives 4.5.
        Using pathRounded As Drawing2D.GraphicsPath = LabelCornerRadis.GetRoundPath(ClientRectangle, 1)
            If Me.BackColor <> Color.Transparent Then
                Using brush = New SolidBrush(Me.BackColor)
                    e.Graphics.FillPath(brush, pathRounded)
                End Using
            End If
            Using borderPen As Pen = New Pen(BorderOutColor, BorderRadius / 4 + 2)
                borderPen.Alignment = Drawing2D.PenAlignment.Outset
                e.Graphics.DrawPath(borderPen, pathRounded)
            End Using
        End Using

        ' Second pass draws the main fill and the BorderColor outline, using either the single
        ' radius or the four corner values.
        If BorderRadius > 4 Then
            Using pathRounded As Drawing2D.GraphicsPath = LabelCornerRadis.GetRoundPath(ClientRectangle, BorderRadius)
                If Me.BackColor <> Color.Transparent Then
                    Using brush = New SolidBrush(Me.BackColor)
                        e.Graphics.FillPath(brush, pathRounded)
                    End Using
                End If
                e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                Using borderPen As Pen = New Pen(_Color, BorderWidth)
                    borderPen.Alignment = Drawing2D.PenAlignment.Outset
                    e.Graphics.DrawPath(borderPen, pathRounded)
                End Using
                TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor)
            End Using
        Else
            ' Each stored corner value has 3 subtracted before it becomes an arc size, so
            ' "10,10,5,5" yields corner boxes of 7,7,2,2.
            Dim vals() As String = BorderRadiusAll.Split(",")
            Using pathRounded As Drawing2D.GraphicsPath = LabelCornerRadis.GetRoundPath(ClientRectangle, CInt(vals(0)) - 3, CInt(vals(1)) - 3, CInt(vals(2)) - 3, CInt(vals(3)) - 3)
                If Me.BackColor <> Color.Transparent Then
                    Using brush = New SolidBrush(Me.BackColor)
                        e.Graphics.FillPath(brush, pathRounded)
                    End Using
                End If
                Using borderPen As Pen = New Pen(_Color, BorderWidth)
                    borderPen.Alignment = Drawing2D.PenAlignment.Outset
                    e.Graphics.DrawPath(borderPen, pathRounded)
                End Using
                TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' After a shrink, this keeps the stored radius below the new height. Unlike the BorderRadius
    ''' setter, it stores Height - 1 and does not call Refresh.
    ''' </summary>
    Private Sub NLabel_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If _Radius > Me.Height Then
            _Radius = Me.Height - 1
        End If
    End Sub

    Private _Radius As Integer
    ''' <summary>
    ''' Defaults for BorderColor and BorderOutColor; the constructor assigns _Color the same value
    ''' again.
    ''' </summary>
    Private _Color As Color = Color.FromArgb(11, 37, 69)
    Private _OutColor As Color = Color.FromArgb(19, 64, 116)
    Private _BorderWidth As Integer
    Private _RadiusAll As String
End Class
