Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>The graph window's jobs, through formGraph and formGraphSetting as formCalPAD
''' joins them, with the data put in by the engine's graph() from a pad.</summary>
Module GraphTests

    ''' <summary>The main window after "graph(1,1, 2,4, 3,9)" Enter in pad 0, its graph window painted.</summary>
    Private Function GraphFromPad() As formCalPAD
        Dim f = OpenCalPad()
        EnterLine(f.txtCalPad_0, "graph(1,1, 2,4, 3,9)")
        ' Refresh paints the chart now, and DoEvents processes queued messages. The axis ranges
        ' the chart works out while drawing are then in place before a test reads them.
        GraphOf(f).Refresh()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' All X axis checks in this module read the first chart area. No other chart area is used
    ''' here.
    ''' </summary>
    Private Function AxisX(ByVal f As formCalPAD) As Axis
        Return GraphOf(f).ChartGraph.ChartAreas(0).AxisX
    End Function

    Public Sub GraphShowsLineAndPoints()
        Dim f = GraphFromPad()
        Dim g = GraphOf(f)
        ' The pad answers graph() with the number of x,y pairs it was given: six arguments make 3
        ' points.
        Eq("graph(1,1, 2,4, 3,9)⇒ 3" & vbCrLf, f.txtCalPad_0.Text, "graph() answers its point count")
        Check(g.Visible, "graph window shown")
        Dim points = g.ChartGraph.Series(0).Points
        ' Each point is written as X:Y from its first Y value, so the pairs must come back in the
        ' order typed.
        Eq("1:1 2:4 3:9", String.Join(" ", points.Select(Function(p) p.XValue & ":" & p.YValues(0))), "the line's points")
        ' The text pane starts with the series name graph1, then has one "x, y" line per point,
        ' each ended by CRLF.
        Eq("graph1" & vbCrLf & "1, 1" & vbCrLf & "2, 4" & vbCrLf & "3, 9" & vbCrLf, g.TxtGraph.Text, "points as text")
        ' Close must hide rather than dispose. GraphOf keeps returning the same formGraph0, and
        ' the next graph() call has to show that same window again.
        g.Close()
        Check(Not g.Visible AndAlso Not g.IsDisposed, "closing only hides it")
        EnterLine(f.txtCalPad_0, "graph(0,0, 1,1)")
        Check(g.Visible, "the next graph() shows it again")
    End Sub

    Public Sub CopyPutsChartOnClipboard()
        Dim g = GraphOf(GraphFromPad())
        ' Clearing first means ContainsImage can only pass if the Copy button put the image there.
        Clipboard.Clear()
        g.tool_Copy.PerformClick()
        Check(Clipboard.ContainsImage(), "an image on the clipboard")
    End Sub

    Public Sub GraphSettingEditsAxes()
        Dim f = GraphFromPad()
        GraphOf(f).tool_Setting.PerformClick()
        ' The main window's formGraphSetting1 is the dialog the Setting button opens, so its boxes
        ' can be read directly.
        Dim s = f.formGraphSetting1
        Check(s.Visible, "GraphSetting opens")
        ' With automatic axes the boxes are filled from what was drawn: X from 1 to 3 and Y from 1
        ' to 9 for the three points.
        Eq("1 3 1 9", String.Join(" ", s.txtXmin.Text, s.txtXmax.Text, s.txtYmin.Text, s.txtYmax.Text), "boxes hold the drawn ranges")
        s.cmdCancel.PerformClick()
        EnterLine(f.txtCalPad_0, "graph(0,0, 10,100)")
        GraphOf(f).Refresh()
        Application.DoEvents()
        ' Reopening must refill the boxes from the current chart, 0..10 and 0..100, not keep the
        ' values from the first opening.
        GraphOf(f).tool_Setting.PerformClick()
        Eq("0 10 0 100", String.Join(" ", s.txtXmin.Text, s.txtXmax.Text, s.txtYmin.Text, s.txtYmax.Text), "opened again: the new graph's ranges")
        s.txtXmin.Text = "0"
        s.txtXmax.Text = "4"
        s.txtXgrid.Text = "1"
        ' Only the X boxes and the X grid are changed. The Y boxes keep 0 and 100 from the
        ' reopening.
        s.cmdOK.PerformClick()
        Check(Not s.Visible, "OK closes it")
        Eq("0 4 1", AxisX(f).Minimum & " " & AxisX(f).Maximum & " " & AxisX(f).MajorGrid.Interval, "X range and grid applied")
    End Sub

    Public Sub GraphSettingRules()
        Dim f = GraphFromPad()
        Dim s = f.formGraphSetting1
        GraphOf(f).tool_Setting.PerformClick()
        Dim area = GraphOf(f).ChartGraph.ChartAreas(0)
        s.txtXmin.Text = "0"
        ' An empty Xmax leaves that end automatic. After the Refresh below, the chart takes it
        ' from the data, whose largest X is 3.
        s.txtXmax.Text = ""
        ' Y2, the Y grid and the Y subgrid go in the same OK, so each box must reach its own axis
        ' property.
        s.txtY2min.Text = "-5"
        s.txtY2max.Text = "5"
        s.txtYgrid.Text = "2"
        s.txtYgridSub.Text = "0.5"
        s.cmdOK.PerformClick()
        GraphOf(f).Refresh()
        Eq("0 3", AxisX(f).Minimum & " " & AxisX(f).Maximum, "one end set, the other from the data")
        Eq("-5 5", area.AxisY2.Minimum & " " & area.AxisY2.Maximum, "Y2 range")
        Eq("2 0.5", area.AxisY.MajorGrid.Interval & " " & area.AxisY.MinorGrid.Interval, "Y grid and subgrid")
        ' The dialog is reopened with Show, not the Setting button. The check below still expects
        ' the X minimum 0 from the previous OK.
        s.Show()
        s.txtXmin.Text = "5"
        s.txtXmax.Text = "1"
        ' The error message box is modal and would block PerformClick. Answer's timer closes it
        ' with OK and leaves its text in lastMessage.
        Answer("OK")
        s.cmdOK.PerformClick()
        Eq("X軸の最小値と最大値の設定が不正です", lastMessage, "min >= max")
        ' A minimum not below the maximum (5 and 1) is refused before anything is applied. AxisX
        ' keeps 0 and the dialog stays open.
        Check(s.Visible AndAlso AxisX(f).Minimum = 0, "a bad range changes nothing and keeps the dialog")
        s.txtXmin.Text = "0"
        s.txtXmax.Text = "4"
        ' A grid of 4 over the range 0 to 4 is not smaller than the range, so it is refused. The
        ' range is still applied (Maximum 4), and the grid returns to automatic, which the axis
        ' reports as NaN.
        s.txtXgrid.Text = "4"
        Answer("OK")
        s.cmdOK.PerformClick()
        Eq("X軸の最大値とグリッドの設定が不正です", lastMessage, "grid >= range")
        Check(Double.IsNaN(AxisX(f).MajorGrid.Interval) AndAlso AxisX(f).Maximum = 4, "a bad grid goes back to automatic")
        s.txtXgrid.Text = "-1"
        ' lastMessage is cleared so the next Eq cannot pass on the message left by the previous
        ' case.
        lastMessage = Nothing
        Answer("OK")
        s.cmdOK.PerformClick()
        Eq("X軸の最大値とグリッドの設定が不正です", lastMessage, "a negative grid")
        s.txtXgrid.Text = "1"
        ' No Answer is armed here, because a negative subgrid must fall back to automatic without
        ' any message box. A modal box would block this click.
        s.txtXgridSub.Text = "-0.5"
        s.cmdOK.PerformClick()
        Check(Double.IsNaN(AxisX(f).MinorGrid.Interval) AndAlso AxisX(f).MajorGrid.Interval = 1, "a negative subgrid goes back to automatic")
        s.Show()
        ' A Y subgrid of 3 is above the Y grid of 2 set earlier, so the Y minor grid goes back to
        ' automatic.
        s.txtYgridSub.Text = "3"
        s.txtXgrid.Text = ""
        s.cmdOK.PerformClick()
        Check(Double.IsNaN(area.AxisY.MinorGrid.Interval), "a subgrid above the grid goes back to automatic")
        s.Show()
        s.cmdCancel.PerformClick()
        Check(Not s.Visible, "CANCEL hides it")
    End Sub

    Public Sub DataToCsvWritesPoints()
        Dim g = GraphOf(GraphFromPad())
        ' A GUID in the name keeps runs from sharing a file. The file is deleted right after it is
        ' read.
        Dim csv = Path.Combine(Path.GetTempPath(), "sCalPAD_test_" & Guid.NewGuid().ToString("N") & ".csv")
        ' prepare runs on the open save dialog before Save is clicked. It writes the path into the
        ' dialog's fileNameComboBox, so the export goes to this temp file.
        Answer("Save", Sub(dlg) Field(Of ComboBox)(g.SaveFileDialog1, "fileNameComboBox").Text = csv)
        g.tool_dataToCsv.PerformClick()
        Dim lines = File.ReadAllLines(csv)
        File.Delete(csv)
        ' Only the prefix of the first line is checked. The remaining lines are joined with
        ' commas, so blank lines and trailing separators show up as empty fields in the expected
        ' string.
        Check(lines(0).StartsWith("'"), "date line " & lines(0))
        Eq(",graph1_X,graph1_Y,,1,1,,2,4,,3,9,", String.Join(",", lines.Skip(1)), "header, legend and one row a point")
    End Sub

    Public Sub PrintWritesPdf()
        Dim g = GraphOf(GraphFromPad())
        Dim pdfDir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' A second is taken off the start time so a file whose timestamp is coarser than the click
        ' still counts as new.
        Dim started = Date.Now.AddSeconds(-1)
        Answer("OK")
        g.tool_Print.PerformClick()
        Dim limit = Date.Now.AddSeconds(30)
        ' The PDF may appear only after PerformClick returns, so this polls every 200 ms for up to
        ' 30 seconds. The Check below repeats the condition, so a timeout fails the test.
        Do Until Date.Now > limit OrElse (Directory.Exists(pdfDir) AndAlso Directory.GetFiles(pdfDir, "*.pdf").Any(Function(p) File.GetLastWriteTime(p) > started))
            Threading.Thread.Sleep(200)
        Loop
        Check(Directory.Exists(pdfDir) AndAlso Directory.GetFiles(pdfDir, "*.pdf").Any(Function(p) File.GetLastWriteTime(p) > started), "a PDF printed to " & pdfDir)
    End Sub

    Public Sub TextPaneSelectAndZoom()
        Dim g = GraphOf(GraphFromPad())
        ' Ctrl+A is sent as real key presses through xdotool rather than Raise, so the text box's
        ' own handling of the shortcut is what gets tested.
        PressKeys(g.TxtGraph, "ctrl+a")
        Eq(g.TxtGraph.Text, g.TxtGraph.SelectedText, "Ctrl+A")
        Dim size = g.TxtGraph.Font.Size
        ' Ctrl is held on the X display while the wheel event is raised, so Control.ModifierKeys
        ' reports it. One notch of 120 grows the font by 1 point.
        WithCtrl(g, Sub() Wheel(g.TxtGraph, True))
        Eq(size + 1, g.TxtGraph.Font.Size, "Ctrl+wheel")
    End Sub

End Module
