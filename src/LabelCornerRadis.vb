' Builds closed rounded-rectangle GraphicsPath outlines from a rectangle and corner sizes. Each
' corner can have its own size, or one size can serve all four. The caller owns the returned path
' and must dispose it.
Imports System.Drawing.Drawing2D

Public Class LabelCornerRadis
    ''' <summary>
    ''' Each corner value is the width and height of that corner's arc box, so it acts as a
    ''' diameter, not a radius. Arcs are added clockwise from the top-left, and GraphicsPath joins
    ''' consecutive arcs with straight edges. The -1 on the right and bottom keeps those arcs inside
    ''' the last pixel column and row.
    ''' </summary>
    Public Shared Function GetRoundPath(ByVal Rect As RectangleF, ByVal Ltop As Integer, ByVal Rtop As Integer,
                                        ByVal Rbuttom As Integer, ByVal Lbuttom As Integer) As GraphicsPath

        Dim path As GraphicsPath = New GraphicsPath()
        path.StartFigure()
        path.AddArc(Rect.X, Rect.Y, Ltop, Ltop, 180, 90)
        path.AddArc(Rect.X + Rect.Width - Rtop - 1, Rect.Y, Rtop, Rtop, 270, 90)
        path.AddArc(Rect.X + Rect.Width - Rbuttom - 1, Rect.Y + Rect.Height - Rbuttom - 1, Rbuttom, Rbuttom, 0, 90)
        path.AddArc(Rect.X, Rect.Y + Rect.Height - Lbuttom - 1, Lbuttom, Lbuttom, 90, 90)
        path.CloseFigure()

        Return path
    End Function

    ''' <summary>
    ''' Same outline with one size for all four corners. NLabel passes 1 here for a near-square
    ''' shape and BorderRadius for its rounded one.
    ''' </summary>
    Public Shared Function GetRoundPath(ByVal Rect As RectangleF, ByVal RAll As Integer) As GraphicsPath

        Dim path As GraphicsPath = New GraphicsPath()
        path.StartFigure()
        path.AddArc(Rect.X, Rect.Y, RAll, RAll, 180, 90)
        path.AddArc(Rect.X + Rect.Width - RAll - 1, Rect.Y, RAll, RAll, 270, 90)
        path.AddArc(Rect.X + Rect.Width - RAll - 1, Rect.Y + Rect.Height - RAll - 1, RAll, RAll, 0, 90)
        path.AddArc(Rect.X, Rect.Y + Rect.Height - RAll - 1, RAll, RAll, 90, 90)
        path.CloseFigure()

        Return path
    End Function

End Class
