''' <summary>
''' Shows a chart with a text box and toolbar actions: copy the chart to the clipboard, print a
''' snapshot of the window, export every series to CSV, and open a settings form that receives this
''' chart when the form loads. The caller must assign formGraphSetting0 before the form first loads.
''' Closing is cancelled and the form is only hidden, so it and its data stay alive for reuse.
''' Printing is split across two handlers that share myImage: the click handler captures the
''' snapshot and the PrintPage handler draws it.
''' </summary>
Public Class formGraph

    Public blnXLog As Boolean = False '当該グラフのX軸は対数表示
    Public blnYLog As Boolean = False '当該グラフのY軸は対数表示
    Private myImage As Image

    Public formGraphSetting0 As formGraphSetting

    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub

    '--------------------------------------------------------------------
    Private Sub ChartGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartGraph.Click
    End Sub

    Private Sub formGraph_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        myImage.Dispose()
    End Sub
    '--------------------------------------------------------------------

    Private Sub formGraph_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Hide()
        e.Cancel = True
    End Sub

    Private Sub formGraph_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The settings form gets a direct reference to this chart. If formGraphSetting0 is still
        ' Nothing here, loading throws.
        formGraphSetting0.chartGraph = Me.ChartGraph
    End Sub

    Private Sub tool_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tool_Copy.Click
        'グラフ部分を画像にする
        Using ms As New System.IO.MemoryStream()
            ' SaveImage renders only the chart control, not the toolbar or text box, into the
            ' stream as BMP.
            Me.ChartGraph.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)
            ' A Bitmap read from a stream needs that stream all its life, so the clipboard gets a
            ' copy that does not.
            Using streamImage As New Bitmap(ms)
                ' SetImage rather than SetDataObject: Mono's clipboard stores nothing for a bare Bitmap.
                Clipboard.SetImage(New Bitmap(streamImage))
            End Using
        End Using
    End Sub

    Private Sub tool_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tool_Print.Click


        ' The snapshot is taken before the print dialog opens, so the dialog is not in it;
        ' CopyFromScreen copies whatever is on screen over the window's area. The last print's
        ' snapshot is released first.
        If myImage IsNot Nothing Then myImage.Dispose()
        ' The bitmap matches the window's outer size, so it includes the border and title bar as
        ' they appear on screen.
        myImage = New Bitmap(Me.Width, Me.Height)
        Dim g As Graphics = Graphics.FromImage(myImage)
        g.CopyFromScreen(Me.Left, Me.Top, 0, 0, Me.Size)
        g.Dispose()

        ' Nothing is printed unless the dialog returns OK. The snapshot is kept until the next
        ' print replaces it.
        Dim ddResult As DialogResult = Me.PrintDialog1.ShowDialog

        If ddResult = Windows.Forms.DialogResult.OK Then
            Me.PrintDocument1.Print()
        End If

    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Draws one page with the snapshot at its own size, offset 100 units from the page corner.
        ' HasMorePages is left false, so a larger image is clipped rather than split over pages.
        e.Graphics.DrawImage(myImage, 100, 100)
    End Sub

    Public Sub tool_Setting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tool_Setting.Click
        ' Shows the same settings instance each time, so its state carries over between openings.
        formGraphSetting0.Show()
    End Sub

    Private Sub fileSaveSub(ByVal file_path As String, ByVal sourceTxt As TextBox)
        Dim DFN As Short
        Try
            DFN = FreeFile()
            FileOpen(DFN, file_path, OpenMode.Output)
            ' The whole text goes out as one PrintLine call, so its line breaks are kept. Any
            ' failure only shows a message box, and the file is closed in every case.
            PrintLine(DFN, sourceTxt.Text)
        Catch ex As Exception
            MsgBox("ファイル保存でエラー発生")
        Finally
            FileClose(DFN)
        End Try
    End Sub

    Private Sub tool_dataToCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tool_dataToCsv.Click

        Dim myFilePath As String '保存先ファイル名

        SaveFileDialog1.Filter = "(*.csv)|*.csv|(*.*)|*.*"
        SaveFileDialog1.FileName = ""
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            myFilePath = SaveFileDialog1.FileName

            Me.graphDataToCsv(myFilePath)
        End If
    End Sub

    '＜機能＞　　グラフの数値データをCSVファイルに書き出す
    '＜引数＞　　FilePath:書き込み先ファイル、headerTxt:CSV最上部に書かれるコメント
    '＜戻り値＞　成否　
    Public Function graphDataToCsv(ByVal myFilePath As String, Optional ByVal headerTxt As String = "",
                                   Optional ByVal sepa As String = ",") As Boolean

        Dim ind As Integer
        Dim i As Integer
        Dim tmpStr As String
        Dim DFN As Short

        graphDataToCsv = True

        ' An empty path returns False without opening anything or showing a message.
        If Not myFilePath = "" Then
            Try
                DFN = FreeFile()
                FileOpen(DFN, myFilePath, OpenMode.Output)
                tmpStr = "'" & Now()  ''日付
                PrintLine(DFN, tmpStr)

                PrintLine(DFN, headerTxt) ''アノテーション
                tmpStr = ""
                ' Writes the column-name row with two columns per series, LegendText_X and
                ' LegendText_Y. Each name is followed by a separator, so the row ends with a
                ' trailing separator.
                For i = 0 To Me.ChartGraph.Series.Count - 1   ''凡例
                    tmpStr = tmpStr &
                        Me.ChartGraph.Series(i).LegendText & "_X" & sepa &
                        Me.ChartGraph.Series(i).LegendText & "_Y" & sepa
                Next
                PrintLine(DFN, tmpStr)

                ind = 0
                Do
                    tmpStr = ""
                    Dim breakFlag As Boolean = False
                    ' Row ind holds point ind of each series, using only its first Y value, and
                    ' two empty fields for a series that has fewer points. For example, with
                    ' series A holding 3 points and B holding 1, the rows are A0,B0 then A1,empty
                    ' then A2,empty. At ind 3 no series has a point, so the loop stops. With no
                    ' series at all, no data rows are written.
                    For i = 0 To Me.ChartGraph.Series.Count - 1
                        If ind < Me.ChartGraph.Series(i).Points.Count Then
                            tmpStr = tmpStr &
                                Me.ChartGraph.Series(i).Points(ind).XValue & sepa &
                                Me.ChartGraph.Series(i).Points(ind).YValues(0) & sepa
                            breakFlag = True
                        Else
                            tmpStr = tmpStr & sepa & sepa
                        End If
                    Next
                    If Not breakFlag Then Exit Do

                    PrintLine(DFN, tmpStr)
                    ind = ind + 1
                Loop

            Catch ex As Exception
                ' On a failure the function returns False, but the lines written before the error
                ' remain in the file.
                graphDataToCsv = False
                MsgBox("ファイル保存でエラー発生")
            Finally
                FileClose(DFN)
            End Try
        Else
            graphDataToCsv = False '異常終了
        End If

    End Function

    Private Sub TxtGraph_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtGraph.KeyDown
        ''コントロール＋A（全選択）
        If e.Control And e.KeyCode = Keys.A Then
            TxtGraph.SelectAll()
        End If
    End Sub

    Private Sub TxtGraph_TextChanged(sender As Object, e As EventArgs) Handles TxtGraph.TextChanged
    End Sub

    Private Sub TxtGraph_MouseWheel(sender As Object, e As MouseEventArgs) Handles TxtGraph.MouseWheel

        ' Mono raises MouseWheel with a plain MouseEventArgs, Windows with HandledMouseEventArgs.
        Dim Ev As HandledMouseEventArgs = TryCast(e, HandledMouseEventArgs)
        Dim txt As TextBox = DirectCast(sender, TextBox)
        ' Ctrl with the wheel changes the size by one point, growing only while it is below 30 and
        ' shrinking only while it is above 6. The new Font is built from the family name and size
        ' alone, so any bold or italic style is dropped.
        If My.Computer.Keyboard.CtrlKeyDown And e.Delta > 0 And txt.Font.Size < 30 Then
            txt.Font = New Font(txt.Font.FontFamily.Name, txt.Font.Size + 1)
        ElseIf My.Computer.Keyboard.CtrlKeyDown And e.Delta < 0 And txt.Font.Size > 6 Then
            txt.Font = New Font(txt.Font.FontFamily.Name, txt.Font.Size - 1)
        ElseIf Ev IsNot Nothing Then
            ' Without Ctrl, or at a size limit, the event is marked unhandled so the box scrolls
            ' normally. On Mono, Ev is Nothing and this step is skipped.
            Ev.Handled = False
        End If
    End Sub
End Class
