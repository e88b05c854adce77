''' <summary>
''' 共通関数
''' </summary>
''' <remarks></remarks>
Public Class cls_PelnotraCommonFunction

    ''' <summary>
    ''' ラベルの表示領域をラベルと同じ大きさの角丸四角形にする
    ''' </summary>
    ''' <param name="lbl"></param>
    ''' <remarks></remarks>
    Public Sub SetRegionToLabel(ByVal lbl As Label)
        ' Integer division: a 30-pixel label gives d = 15, so each corner arc is 15 pixels across
        ' and odd heights round down.
        Dim d As Integer = lbl.Height \ 2
        Dim path As New Drawing2D.GraphicsPath()

        path.AddArc(0, 0, d, d, 180, 90)
        path.AddArc(lbl.Width - d, 0, d, d, 270, 90)
        path.AddArc(lbl.Width - d, lbl.Height - d, d, d, 0, 90)
        path.AddArc(0, lbl.Height - d, d, d, 90, 90)
        path.CloseFigure()

        ' The arcs run clockwise from the top-left, and outside this shape the label neither
        ' paints nor takes clicks.
        lbl.Region = New Region(path)
    End Sub

End Class
