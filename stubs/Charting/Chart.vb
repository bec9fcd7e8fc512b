' Stand-in for the .NET Framework chart control (System.Windows.Forms.DataVisualization.Charting),
' whose Mono build is an empty shell: the Chart control. It draws what it holds, on screen and in
' SaveImage alike: the titles, a plot box, grid lines, each series as a line, and the ends of each
' axis range. It uses the first chart area only.

Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly lineColors As Color() = {Color.Blue, Color.Red, Color.Green, Color.DarkOrange, Color.Purple}

        Public ReadOnly Property ChartAreas As ChartElementCollection(Of ChartArea)
        Public ReadOnly Property Legends As ChartElementCollection(Of Legend)
        Public ReadOnly Property Titles As ChartElementCollection(Of Title)
        Public ReadOnly Property Series As ChartElementCollection(Of Series)

        Public Sub New()
            ChartAreas = New ChartElementCollection(Of ChartArea)(Me)
            Legends = New ChartElementCollection(Of Legend)(Me)
            Titles = New ChartElementCollection(Of Title)(Me)
            Series = New ChartElementCollection(Of Series)(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            BackColor = Color.White
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub SaveImage(ByVal imageStream As Stream, ByVal format As ImageFormat)
            Using bmp As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1)), g = Graphics.FromImage(bmp)
                Draw(g)
                bmp.Save(imageStream, format)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Draw(e.Graphics)
        End Sub

        Private Sub Draw(ByVal g As Graphics)
            g.Clear(BackColor)
            Dim topY As Single = 4
            Dim bottomY As Single = Height - 4
            For Each t In Titles
                Dim f = If(t.Font, Font)
                Dim sz = g.MeasureString(t.Text, f)
                Dim x = (Width - sz.Width) / 2
                If t.Alignment.ToString.EndsWith("Left") Then x = 4
                If t.Alignment.ToString.EndsWith("Right") Then x = Width - sz.Width - 4
                If t.Docking = Docking.Bottom Then
                    bottomY -= sz.Height
                    g.DrawString(t.Text, f, Brushes.Black, x, bottomY)
                Else
                    g.DrawString(t.Text, f, Brushes.Black, x, topY)
                    topY += sz.Height
                End If
            Next
            Dim lineH = g.MeasureString("0", Font).Height
            Dim box As New RectangleF(70, topY + lineH, Width - 140, bottomY - topY - 4 * lineH)
            If ChartAreas.Count = 0 OrElse box.Width <= 0 OrElse box.Height <= 0 Then Return

            Dim area = ChartAreas(0)
            ' Legends, tick marks and ChartType are kept but never drawn here, so every series
            ' becomes a line and no legend box appears. The framework's control, by contrast,
            ' draws a legend for a Legend in Legends and draws each series in its own chart type.
            Dim pts = Series.SelectMany(Function(s) s.Points).ToList()
            If pts.Count = 0 Then
                area.AxisX.Fit(0, 1)
                area.AxisY.Fit(0, 1)
            Else
                area.AxisX.Fit(pts.Min(Function(p) p.XValue), pts.Max(Function(p) p.XValue))
                area.AxisY.Fit(pts.Min(Function(p) p.YValues(0)), pts.Max(Function(p) p.YValues(0)))
            End If
            area.AxisY2.Fit(area.AxisY.drawnMinimum, area.AxisY.drawnMaximum)
            Dim ax = area.AxisX, ay = area.AxisY, ay2 = area.AxisY2
            Dim toX = Function(v As Double) CSng(box.Left + (v - ax.drawnMinimum) / (ax.drawnMaximum - ax.drawnMinimum) * box.Width)
            Dim toY = Function(v As Double) CSng(box.Bottom - (v - ay.drawnMinimum) / (ay.drawnMaximum - ay.drawnMinimum) * box.Height)

            For Each grid In {ax.MinorGrid, ax.MajorGrid}
                DrawGrid(g, grid, ax, Sub(p, v) g.DrawLine(p, toX(v), box.Top, toX(v), box.Bottom))
            Next
            For Each grid In {ay.MinorGrid, ay.MajorGrid}
                DrawGrid(g, grid, ay, Sub(p, v) g.DrawLine(p, box.Left, toY(v), box.Right, toY(v)))
            Next
            g.DrawRectangle(Pens.Black, box.X, box.Y, box.Width, box.Height)

            g.SetClip(box)
            For i = 0 To Series.Count - 1
                Dim line = Series(i).Points.Select(Function(p) New PointF(toX(p.XValue), toY(p.YValues(0)))).ToArray()
                If line.Length >= 2 Then
                    Using pen As New Pen(lineColors(i Mod lineColors.Length), 2)
                        g.DrawLines(pen, line)
                    End Using
                End If
            Next
            g.ResetClip()

            Dim right As New StringFormat With {.Alignment = StringAlignment.Far}
            g.DrawString(ax.drawnMinimum.ToString("G10"), Font, Brushes.Black, box.Left, box.Bottom + 2)
            g.DrawString(ax.drawnMaximum.ToString("G10"), Font, Brushes.Black, box.Right, box.Bottom + 2, right)
            g.DrawString(ay.drawnMinimum.ToString("G10"), Font, Brushes.Black, box.Left - 2, box.Bottom - lineH, right)
            g.DrawString(ay.drawnMaximum.ToString("G10"), Font, Brushes.Black, box.Left - 2, box.Top, right)
            g.DrawString(ay2.drawnMinimum.ToString("G10"), Font, Brushes.Black, box.Right + 2, box.Bottom - lineH)
            g.DrawString(ay2.drawnMaximum.ToString("G10"), Font, Brushes.Black, box.Right + 2, box.Top)
            g.DrawString(ax.Title, If(ax.TitleFont, Font), Brushes.Black, box.Left + box.Width / 2, box.Bottom + lineH + 2, New StringFormat With {.Alignment = StringAlignment.Center})
            DrawUpwards(g, ay.Title, If(ay.TitleFont, Font), 2, box.Top + box.Height / 2)
            DrawUpwards(g, ay2.Title, If(ay2.TitleFont, Font), Width - 2 * lineH, box.Top + box.Height / 2)
        End Sub

        ''' <summary>A Y axis title, read from the bottom up, centred on y.</summary>
        Private Shared Sub DrawUpwards(ByVal g As Graphics, ByVal text As String, ByVal f As Font, ByVal x As Single, ByVal y As Single)
            Dim state = g.Save()
            g.TranslateTransform(x, y)
            g.RotateTransform(-90)
            g.DrawString(text, f, Brushes.Black, 0, 0, New StringFormat With {.Alignment = StringAlignment.Center})
            g.Restore(state)
        End Sub

        ''' <summary>Lines at each multiple of the grid's Interval within the axis's drawn range.</summary>
        Private Shared Sub DrawGrid(ByVal g As Graphics, ByVal grid As Grid, ByVal axis As Axis, ByVal drawLine As Action(Of Pen, Double))
            Dim iv = grid.Interval
            If Not (grid.Enabled AndAlso iv > 0 AndAlso (axis.drawnMaximum - axis.drawnMinimum) / iv <= 1000) Then Return
            Using pen As New Pen(grid.LineColor)
                If grid.LineDashStyle = ChartDashStyle.Dash Then pen.DashStyle = DashStyle.Dash
                If grid.LineDashStyle = ChartDashStyle.Dot Then pen.DashStyle = DashStyle.Dot
                For k = CLng(Math.Ceiling(axis.drawnMinimum / iv)) To CLng(Math.Floor(axis.drawnMaximum / iv))
                    drawLine(pen, k * iv)
                Next
            End Using
        End Sub
    End Class

End Namespace
