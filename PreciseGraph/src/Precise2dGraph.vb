''' <summary>
''' A plain x-y line graph: gplDrawGraph takes the x values (labels) and the y values (results),
''' draws axes through the data range with the range's ends written at the corners, and joins the
''' points; gplRefresh draws it again.
''' </summary>
Public Class Precise2dGraph
    Inherits UserControl

    Private xValues() As Single = New Single() {}
    Private yValues() As Single = New Single() {}

    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public Sub gplDrawGraph(ByVal Labels() As Single, ByVal Results() As Single)
        ' n is the shorter of the two lengths, a null array counting as 0, so surplus points in
        ' the longer array are dropped; 5 labels and 3 results give 3 points.
        Dim n As Integer = Math.Min(If(Labels Is Nothing, 0, Labels.Length), If(Results Is Nothing, 0, Results.Length))
        ' Both arrays always get length n, which OnPaint relies on when it indexes yValues by
        ' xValues' positions; n = 0 gives empty arrays and only the frame is drawn.
        xValues = New Single(n - 1) {}
        yValues = New Single(n - 1) {}
        If n > 0 Then
            Array.Copy(Labels, xValues, n)
            Array.Copy(Results, yValues, n)
        End If
        Invalidate()
    End Sub

    Public Sub gplRefresh()
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        ' The plot area leaves 40 px at the left and 20 px below for the range labels; Math.Max
        ' keeps its size at least 1 on a very small control.
        Dim plot As New Rectangle(40, 8, Math.Max(1, Width - 48), Math.Max(1, Height - 28))
        g.DrawRectangle(Pens.Gray, plot)
        If xValues.Length = 0 Then Exit Sub
        Dim xMin As Single = xValues.Min, xMax As Single = xValues.Max
        Dim yMin As Single = yValues.Min, yMax As Single = yValues.Max
        ' A flat range is widened by 1 so the scaling below never divides by zero; all y equal to
        ' 5 gives 5 to 6, and the points sit on the bottom edge.
        If xMax = xMin Then xMax = xMin + 1
        If yMax = yMin Then yMax = yMin + 1
        Dim pts(xValues.Length - 1) As PointF
        For i As Integer = 0 To xValues.Length - 1
            ' The mapping is linear, with y measured up from the bottom because screen y grows
            ' downward; an x range of 0 to 10 on a 200 px plot puts x = 5 at Left + 100.
            pts(i) = New PointF(plot.Left + (xValues(i) - xMin) / (xMax - xMin) * plot.Width,
                                plot.Bottom - (yValues(i) - yMin) / (yMax - yMin) * plot.Height)
        Next
        ' DrawLines needs at least two points, so a single point is shown only by its dot.
        If pts.Length > 1 Then g.DrawLines(Pens.Blue, pts)
        For Each p As PointF In pts
            g.FillEllipse(Brushes.Blue, p.X - 2, p.Y - 2, 4, 4)
        Next
        Using f As New Font(Font.FontFamily, 7)
            g.DrawString(yMax.ToString("G4"), f, Brushes.Black, 0, plot.Top)
            g.DrawString(yMin.ToString("G4"), f, Brushes.Black, 0, plot.Bottom - 10)
            g.DrawString(xMin.ToString("G4"), f, Brushes.Black, plot.Left, plot.Bottom + 2)
            Dim xMaxText As String = xMax.ToString("G4")
            g.DrawString(xMaxText, f, Brushes.Black, plot.Right - g.MeasureString(xMaxText, f).Width, plot.Bottom + 2)
        End Using
    End Sub
End Class
