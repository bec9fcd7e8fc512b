' Lets the user view and edit the axis ranges and grid steps of the first chart area of the chart
' passed in through chartGraph. Each time the form becomes visible, the boxes are filled from the
' chart. OK then writes the boxes back in a fixed order (X range, Y range, Y2 range, X grid, Y
' grid) and hides the form. A blank or non-numeric box sets the matching value to Double.NaN,
' which the chart treats as automatic. A validation failure shows a message and stops partway, so
' steps already applied stay on the chart and the form stays open.
Option Explicit On

Imports sCalPAD.C_MATH
Imports sCalPAD.MASSLIB

Public Class formGraphSetting
    ''' <summary>
    ''' The caller must assign this before the form is shown, because both the visibility handler
    ''' and OK dereference it. Only ChartAreas(0) is read or written.
    ''' </summary>
    Public chartGraph As DataVisualization.Charting.Chart


    Private Sub formGraphSetting_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Fills the boxes each time the form is shown (Shown comes only the first time), so
    ''' chartGraph must be set by then. The Y2 axis has range boxes only, with no grid boxes.
    ''' </summary>
    Private Sub formGraphSetting_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Hiding the form also raises VisibleChanged, so the refresh runs only when the form
        ' becomes visible.
        If Not Me.Visible Then Exit Sub
        Me.txtXmin.Text = chartGraph.ChartAreas(0).AxisX.Minimum.ToString
        Me.txtXmax.Text = chartGraph.ChartAreas(0).AxisX.Maximum.ToString
        Me.txtYmin.Text = chartGraph.ChartAreas(0).AxisY.Minimum.ToString
        Me.txtYmax.Text = chartGraph.ChartAreas(0).AxisY.Maximum.ToString
        Me.txtY2min.Text = chartGraph.ChartAreas(0).AxisY2.Minimum.ToString
        Me.txtY2max.Text = chartGraph.ChartAreas(0).AxisY2.Maximum.ToString
        Me.txtXgrid.Text = chartGraph.ChartAreas(0).AxisX.MajorGrid.Interval.ToString
        Me.txtYgrid.Text = chartGraph.ChartAreas(0).AxisY.MajorGrid.Interval.ToString
        Me.txtXgridSub.Text = chartGraph.ChartAreas(0).AxisX.MinorGrid.Interval.ToString
        Me.txtYgridSub.Text = chartGraph.ChartAreas(0).AxisY.MinorGrid.Interval.ToString

    End Sub

    Public Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click

        ' Both bounds are set only when both boxes are numeric and min is strictly less than max.
        ' For example, 0 and 10 are applied, while 10 and 10 fall to the error branch.
        If IsNumeric(Me.txtXmin.Text) AndAlso IsNumeric(Me.txtXmax.Text) AndAlso CDbl(Me.txtXmin.Text) < CDbl(txtXmax.Text) Then
            chartGraph.ChartAreas(0).AxisX.Minimum = CDbl(Me.txtXmin.Text)
            chartGraph.ChartAreas(0).AxisX.Maximum = CDbl(Me.txtXmax.Text)
        Else
            ' With both boxes numeric, this is reached only when min ≥ max, and OK stops before
            ' touching Y, Y2 or the grids. Otherwise the numeric box, if any, is applied and the
            ' other bound goes to NaN, so a min of 5 with an empty max gives a fixed minimum and
            ' an automatic maximum.
            If IsNumeric(Me.txtXmin.Text) AndAlso IsNumeric(Me.txtXmax.Text) Then
                MsgBox("X軸の最小値と最大値の設定が不正です")
                Exit Sub
            ElseIf IsNumeric(Me.txtXmin.Text) Then
                chartGraph.ChartAreas(0).AxisX.Minimum = CDbl(Me.txtXmin.Text)
                chartGraph.ChartAreas(0).AxisX.Maximum = Double.NaN
            ElseIf IsNumeric(Me.txtXmax.Text) Then
                chartGraph.ChartAreas(0).AxisX.Minimum = Double.NaN
                chartGraph.ChartAreas(0).AxisX.Maximum = CDbl(Me.txtXmax.Text)
            Else
                chartGraph.ChartAreas(0).AxisX.Minimum = Double.NaN
                chartGraph.ChartAreas(0).AxisX.Maximum = Double.NaN
            End If
        End If

        ' Same rules as X. By this point the X range has already been written to the chart, even
        ' if Y fails.
        If IsNumeric(Me.txtYmin.Text) AndAlso IsNumeric(Me.txtYmax.Text) AndAlso CDbl(Me.txtYmin.Text) < CDbl(txtYmax.Text) Then
            chartGraph.ChartAreas(0).AxisY.Minimum = CDbl(Me.txtYmin.Text)
            chartGraph.ChartAreas(0).AxisY.Maximum = CDbl(Me.txtYmax.Text)
        Else
            If IsNumeric(Me.txtYmin.Text) AndAlso IsNumeric(Me.txtYmax.Text) Then
                MsgBox("Y軸の最小値と最大値の設定が不正です")
                Exit Sub
            ElseIf IsNumeric(Me.txtYmin.Text) Then
                chartGraph.ChartAreas(0).AxisY.Minimum = CDbl(Me.txtYmin.Text)
                chartGraph.ChartAreas(0).AxisY.Maximum = Double.NaN
            ElseIf IsNumeric(Me.txtYmax.Text) Then
                chartGraph.ChartAreas(0).AxisY.Minimum = Double.NaN
                chartGraph.ChartAreas(0).AxisY.Maximum = CDbl(Me.txtYmax.Text)
            Else
                chartGraph.ChartAreas(0).AxisY.Minimum = Double.NaN
                chartGraph.ChartAreas(0).AxisY.Maximum = Double.NaN
            End If
        End If

        ' Y2 follows the same range rules but has no grid step handling below, so its interval is
        ' left as it is.
        If IsNumeric(Me.txtY2min.Text) AndAlso IsNumeric(Me.txtY2max.Text) AndAlso CDbl(Me.txtY2min.Text) < CDbl(txtY2max.Text) Then
            chartGraph.ChartAreas(0).AxisY2.Minimum = CDbl(Me.txtY2min.Text)
            chartGraph.ChartAreas(0).AxisY2.Maximum = CDbl(Me.txtY2max.Text)
        Else
            If IsNumeric(Me.txtY2min.Text) AndAlso IsNumeric(Me.txtY2max.Text) Then
                MsgBox("Y2軸の最小値と最大値の設定が不正です")
                Exit Sub
            ElseIf IsNumeric(Me.txtY2min.Text) Then
                chartGraph.ChartAreas(0).AxisY2.Minimum = CDbl(Me.txtY2min.Text)
                chartGraph.ChartAreas(0).AxisY2.Maximum = Double.NaN
            ElseIf IsNumeric(Me.txtY2max.Text) Then
                chartGraph.ChartAreas(0).AxisY2.Minimum = Double.NaN
                chartGraph.ChartAreas(0).AxisY2.Maximum = CDbl(Me.txtY2max.Text)
            Else
                chartGraph.ChartAreas(0).AxisY2.Minimum = Double.NaN
                chartGraph.ChartAreas(0).AxisY2.Maximum = Double.NaN
            End If
        End If

        ' The grid is accepted only when it is not negative and strictly less than max − min,
        ' measured on the boxes. With min 0 and max 10, a grid of 10 or -1 is rejected and a grid
        ' of 5 is accepted. If either range box is not numeric, the grid is reset to automatic even
        ' when a grid value is given.
        If IsNumeric(Me.txtXgrid.Text) AndAlso IsNumeric(Me.txtXmin.Text) AndAlso IsNumeric(Me.txtXmax.Text) AndAlso CDbl(Me.txtXgrid.Text) >= 0 AndAlso CDbl(Me.txtXgrid.Text) < CDbl(txtXmax.Text) - CDbl(txtXmin.Text) Then
            ' The axis interval, major grid and major tick marks all take the same step, so
            ' labels, grid lines and ticks coincide.
            chartGraph.ChartAreas(0).AxisX.Interval = CDbl(Me.txtXgrid.Text)
            chartGraph.ChartAreas(0).AxisX.MajorGrid.Interval = CDbl(Me.txtXgrid.Text)
            chartGraph.ChartAreas(0).AxisX.MajorTickMark.Interval = CDbl(Me.txtXgrid.Text)
            ' The minor grid may equal the major grid but not exceed it, nor be negative. Otherwise
            ' it goes back to automatic.
            If IsNumeric(Me.txtXgridSub.Text) AndAlso CDbl(Me.txtXgridSub.Text) >= 0 AndAlso CDbl(Me.txtXgridSub.Text) <= CDbl(txtXgrid.Text) Then
                chartGraph.ChartAreas(0).AxisX.MinorGrid.Interval = CDbl(Me.txtXgridSub.Text)
            Else
                chartGraph.ChartAreas(0).AxisX.MinorGrid.Interval = Double.NaN

            End If
        Else
            ' With all three boxes numeric, this is reached only when the grid is negative or too
            ' large. All X steps are reset to automatic before exiting, so the Y grid is left
            ' untouched.
            If IsNumeric(Me.txtXgrid.Text) AndAlso IsNumeric(Me.txtXmin.Text) AndAlso IsNumeric(Me.txtXmax.Text) Then
                MsgBox("X軸の最大値とグリッドの設定が不正です")
                chartGraph.ChartAreas(0).AxisX.Interval = Double.NaN
                chartGraph.ChartAreas(0).AxisX.MajorGrid.Interval = Double.NaN
                chartGraph.ChartAreas(0).AxisX.MajorTickMark.Interval = Double.NaN
                chartGraph.ChartAreas(0).AxisX.MinorGrid.Interval = Double.NaN
                Exit Sub
            Else
                ' Here the grid box or a range box is blank or non-numeric, so every X step goes
                ' back to automatic without a message.
                chartGraph.ChartAreas(0).AxisX.Interval = Double.NaN
                chartGraph.ChartAreas(0).AxisX.MajorGrid.Interval = Double.NaN
                chartGraph.ChartAreas(0).AxisX.MajorTickMark.Interval = Double.NaN
                chartGraph.ChartAreas(0).AxisX.MinorGrid.Interval = Double.NaN
            End If
        End If

        ' Checks the Y boxes in the same way as the X grid. For example, with min -1 and max 1 the
        ' step must be at least 0 and below 2.
        If IsNumeric(Me.txtYgrid.Text) AndAlso IsNumeric(Me.txtYmin.Text) AndAlso IsNumeric(Me.txtYmax.Text) AndAlso CDbl(Me.txtYgrid.Text) >= 0 AndAlso CDbl(Me.txtYgrid.Text) < CDbl(txtYmax.Text) - CDbl(txtYmin.Text) Then
            chartGraph.ChartAreas(0).AxisY.Interval = CDbl(Me.txtYgrid.Text)
            chartGraph.ChartAreas(0).AxisY.MajorGrid.Interval = CDbl(Me.txtYgrid.Text)
            chartGraph.ChartAreas(0).AxisY.MajorTickMark.Interval = CDbl(Me.txtYgrid.Text)
            ' The minor step is compared with the major step box, so 0.5 under a major step of 1
            ' is kept and 2 is reset to automatic.
            If IsNumeric(Me.txtYgridSub.Text) AndAlso CDbl(Me.txtYgridSub.Text) >= 0 AndAlso CDbl(Me.txtYgridSub.Text) <= CDbl(txtYgrid.Text) Then
                chartGraph.ChartAreas(0).AxisY.MinorGrid.Interval = CDbl(Me.txtYgridSub.Text)
            Else
                chartGraph.ChartAreas(0).AxisY.MinorGrid.Interval = Double.NaN
            End If
        Else
            If IsNumeric(Me.txtYgrid.Text) AndAlso IsNumeric(Me.txtYmin.Text) AndAlso IsNumeric(Me.txtYmax.Text) Then
                MsgBox("Y軸の最大値とグリッドの設定が不正です")
                chartGraph.ChartAreas(0).AxisY.Interval = Double.NaN
                chartGraph.ChartAreas(0).AxisY.MajorGrid.Interval = Double.NaN
                chartGraph.ChartAreas(0).AxisY.MajorTickMark.Interval = Double.NaN
                chartGraph.ChartAreas(0).AxisY.MinorGrid.Interval = Double.NaN
                Exit Sub
            Else
                chartGraph.ChartAreas(0).AxisY.Interval = Double.NaN
                chartGraph.ChartAreas(0).AxisY.MajorGrid.Interval = Double.NaN
                chartGraph.ChartAreas(0).AxisY.MajorTickMark.Interval = Double.NaN
                chartGraph.ChartAreas(0).AxisY.MinorGrid.Interval = Double.NaN
            End If
        End If

        ' Hiding rather than closing keeps this instance, so it can be shown again with the same
        ' chartGraph and refilled by VisibleChanged.
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Nothing is written to the chart. The edited boxes are overwritten the next time the form
        ' becomes visible.
        Me.Hide()
    End Sub

End Class
