Imports System.Text

''' <summary>The pad's jobs, through formCalPAD as the program joins it.</summary>
Module PadTests

    ''' <summary>Enter writes "⇒ result" (real, complex, string); Enter again replaces it;
    ''' an error leaves no result.</summary>
    Public Sub EnterWritesResult()
        Dim pad = OpenCalPad().txtCalPad_0
        Eq("1+2⇒ 3" & vbCrLf, EnterLine(pad, "1+2"), "real")
        ' With the caret at 3 on a line that already has a result, Enter re-evaluates only the
        ' part before ⇒. 1+3 gives 4, and the stale 3 is replaced, not appended.
        pad.Text = "1+3⇒ 3" & vbCrLf
        pad.Select(3, 0)
        Press(pad, ChrW(13))
        Eq("1+3⇒ 4" & vbCrLf, pad.Text, "Enter again replaces the result")
        pad.Text = ""
        ' A complex result is shown as real + j*imag with a space before the CRLF: (1+2j)(3-j) = 3
        ' - j + 6j - 2j² = 5 + 5j.
        Eq("(1+j*2)*(3-j)⇒ 5 + j*5 " & vbCrLf, EnterLine(pad, "(1+j*2)*(3-j)"), "complex")
        pad.Text = ""
        ' A string result is shown without its quotes.
        Eq("""abc""⇒ abc" & vbCrLf, EnterLine(pad, """abc"""), "string")
        ' 1/0 counts as an error. The old "⇒ 3" is stripped, and since the text has no line break
        ' yet, Enter adds one.
        pad.Text = "1/0⇒ 3"
        pad.Select(3, 0)
        Press(pad, ChrW(13))
        Eq("1/0" & vbCrLf, pad.Text, "an error removes the old result and writes none")
    End Sub

    ''' <summary>An Enter that evaluates nothing, and Ctrl+Enter, break the line with CRLF
    ''' and are handled, so Mono's TextBox adds no LF of its own.</summary>
    Public Sub EnterBreaksLineWithCrLf()
        Dim f = OpenCalPad()
        Dim pad = f.txtCalPad_0
        ' On an empty pad there is nothing to evaluate, so the pad gets exactly one CRLF.
        Check(Press(pad, ChrW(13)).Handled, "Enter on an empty pad handled")
        Eq(vbCrLf, pad.Text, "empty pad")
        ' KeyPressEventArgs carries only the character. Ctrl has to come from the real key state
        ' that WithCtrl holds on the X display.
        WithCtrl(f, Sub() Check(Press(pad, ChrW(13)).Handled, "Ctrl+Enter handled"))
        pad.Text = "5+5"
        pad.Select(3, 0)
        ' Even a valid expression like 5+5 gets no result under Ctrl, only the line break.
        WithCtrl(f, Sub() Press(pad, ChrW(13)))
        Eq("5+5" & vbCrLf, pad.Text, "Ctrl+Enter: a line break and no result")
    End Sub

    ''' <summary>Backspace right after a result removes the whole "⇒ result".</summary>
    Public Sub BackspaceRemovesResult()
        Dim pad = OpenCalPad().txtCalPad_0
        pad.Text = "1+2⇒ 3" & vbCrLf & "4*5⇒ 20"
        ' The caret sits right after " 20", the end of the last line's result. That is the
        ' position where Backspace removes a result.
        pad.Select(pad.TextLength, 0)
        Check(Press(pad, ChrW(8)).Handled, "handled")
        ' Only the result on the caret's line goes; the "⇒ 3" on the first line stays.
        Eq("1+2⇒ 3" & vbCrLf & "4*5", pad.Text, "result removed")
        ' With the caret now after 4*5 there is no result to remove. Handled stays False, so the
        ' TextBox deletes one character itself.
        Check(Not Press(pad, ChrW(8)).Handled, "no result before the caret: an ordinary Backspace")
    End Sub

    ''' <summary>Insert pastes the last answer in a form that can be typed back.</summary>
    Public Sub InsertPastesAnswer()
        Dim pad = OpenCalPad().txtCalPad_0
        EnterLine(pad, "(1+j*2)*(3-j)")
        ' Insert is raised as KeyDown. The answer is pasted at the caret, here at the start of the
        ' empty line that Enter left.
        KeyDown(pad, Keys.Insert)
        ' Everything after the last LF is the pasted text. The displayed result had a trailing
        ' space, but the pasted form has none.
        Eq("5 + j*5", pad.Text.Substring(pad.Text.LastIndexOf(vbLf) + 1), "complex answer")
        Press(pad, ChrW(13))
        ' Evaluating the pasted text gives the same value, which shows it can be typed back.
        Check(pad.Text.EndsWith("5 + j*5⇒ 5 + j*5 " & vbCrLf), "typed back " & pad.Text)
        EnterLine(pad, "1-j")
        KeyDown(pad, Keys.Insert)
        ' For 1-j the imaginary part -1 is written as " - j*1", with the sign outside.
        Check(pad.Text.EndsWith("1 - j*1"), "negative imaginary part " & pad.Text)
        pad.Text = ""
        EnterLine(pad, """abc""")
        KeyDown(pad, Keys.Insert)
        ' A string answer is pasted with its quotes restored, so it evaluates back to a string.
        Check(pad.Text.EndsWith(vbCrLf & """abc"""), "string answer quoted " & pad.Text)
    End Sub

    ''' <summary>Assignments fill the Variables grid; Show toggles it; Clear empties it after OK only.</summary>
    Public Sub VariablesGrid()
        Dim f = OpenCalPad()
        EnterLine(f.txtCalPad_0, "a = 3")
        Dim row = f.DataGridView1.Rows(0)
        ' The columns are a running number starting at 1, the variable's name, and its value.
        Eq("1|a|3", String.Join("|", row.Cells(0).Value, row.Cells(1).Value, row.Cells(2).Value), "NO, Variable, Value")
        Check(row.Height >= f.DataGridView1.DefaultCellStyle.Font.Height + 5, "row high enough for Mono to draw its text")
        Check(f.SplitContainer1.Panel2Collapsed AndAlso Not f.Tool_Disp.Checked, "hidden at start")
        f.Tool_Disp.PerformClick()
        Check(Not f.SplitContainer1.Panel2Collapsed AndAlso f.Tool_Disp.Checked, "Show shows the grid")
        f.Tool_Disp.PerformClick()
        Check(f.SplitContainer1.Panel2Collapsed AndAlso Not f.Tool_Disp.Checked, "Show again hides it")
        ' Clear asks in a modal box. An Answer is armed before each click, closing it first with
        ' Cancel and then with OK.
        Answer("Cancel")
        f.tool_Clear.PerformClick()
        Eq(1, f.DataSet1.Tables(0).Rows.Count, "kept after Cancel")
        Answer("OK")
        f.tool_Clear.PerformClick()
        Eq(0, f.DataSet1.Tables(0).Rows.Count, "cleared after OK")
        ' After the clear, a*2 gets no result, only a line break, since a is no longer defined.
        Check(EnterLine(f.txtCalPad_0, "a*2").EndsWith(vbCrLf & "a*2" & vbCrLf), "a cleared variable is unknown")
    End Sub

    ''' <summary>Block_RUN and Ctrl+B run the selected lines and insert the printed output
    ''' after the selection.</summary>
    Public Sub BlockRunInsertsPrintedOutput()
        Dim f = OpenCalPad()
        Dim pad = f.txtCalPad_0
        pad.Text = "x = 2" & vbCrLf & "print(x^10)" & vbCrLf & "print(sqrt(x))" & vbCrLf & "rest"
        ' The selection ends just before "rest". That line is not run, and the output is inserted
        ' in front of it.
        pad.Select(0, pad.Text.IndexOf("rest"))
        f.tool_Block.PerformClick()
        ' With x = 2, x^10 prints 1024 and sqrt(x) prints 1.4142135623731, each on its own line.
        Eq("x = 2" & vbCrLf & "print(x^10)" & vbCrLf & "print(sqrt(x))" & vbCrLf & "1024" & vbCrLf & "1.4142135623731" & vbCrLf & "rest", pad.Text, "Block_RUN")
        ' Two prints on one line separated by ";" each add a line. Because the selection has no
        ' closing CRLF, a line break is added before the output.
        pad.Text = "print(""a""); print(1+1)"
        pad.SelectAll()
        KeyDown(pad, Keys.Control Or Keys.B)
        Eq("print(""a""); print(1+1)" & vbCrLf & "a" & vbCrLf & "2" & vbCrLf, pad.Text, "Ctrl+B")
    End Sub

    ''' <summary>Ctrl+F: Find next and previous, case-insensitive, with history and the
    ''' end and start messages.</summary>
    Public Sub FindNextAndPrevious()
        Dim f = OpenCalPad()
        Dim pad = f.txtCalPad_0
        pad.Text = "abc ABC aBc"
        pad.Select(0, 0)
        ' Ctrl+F opens the main window's dlgFind dialog, bound to the pad that received the key.
        KeyDown(pad, Keys.Control Or Keys.F)
        Dim find = Field(Of formFind)(f, "dlgFind")
        Check(find.Visible AndAlso find.tgtTextBox Is pad, "find dialog opens on the pad")
        find.cmbFindString.Text = "Abc"
        ' Matching ignores case, so "Abc" finds abc, ABC and aBc at 0, 4 and 8. Each match is
        ' selected with length 3, and each search starts after the current selection.
        For Each start In {0, 4, 8}
            find.cmdFindNext.PerformClick()
            Eq(start & ",3", pad.SelectionStart & "," & pad.SelectionLength, "find next")
        Next
        ' A fourth Find next runs past the last match, and a modal message box reports reaching
        ' the end.
        Answer("OK")
        find.cmdFindNext.PerformClick()
        Eq("テキストの最後に到達しました", lastMessage, "end message")
        ' Find previous steps back from the selection at 8, to 4 and then 0, and one more step
        ' reports reaching the start.
        For Each start In {4, 0}
            find.cmdFindRev.PerformClick()
            Eq(start & ",3", pad.SelectionStart & "," & pad.SelectionLength, "find previous")
        Next
        Answer("OK")
        find.cmdFindRev.PerformClick()
        Eq("テキストの先頭に到達しました", lastMessage, "start message")
        ' "ABC" adds no second entry after "Abc", because the history ignores case. "zz" finds
        ' nothing, shows a message, and goes to the front of the history, newest first.
        find.cmbFindString.Text = "ABC"
        find.cmdFindNext.PerformClick()
        find.cmbFindString.Text = "zz"
        Answer("OK")
        find.cmdFindNext.PerformClick()
        Eq("zz,Abc", String.Join(",", find.cmbFindString.Items.Cast(Of Object)), "history, one entry per text in any case")
    End Sub

    ''' <summary>Ctrl+A selects the pad; Ctrl+E pastes clipboard CSV as one line.</summary>
    Public Sub SelectAllAndPasteCsv()
        Dim pad = OpenCalPad().txtCalPad_0
        pad.Text = "1+2" & vbCrLf & "3"
        KeyDown(pad, Keys.Control Or Keys.A)
        Eq(pad.Text, pad.SelectedText, "Ctrl+A")
        ' The CSV is given as a Shift-JIS byte stream ending in a NUL. The rows are joined with
        ' commas and the NUL is not pasted, so "1,2 / 3,4" becomes 1,2,3,4 at the caret.
        Dim csv As New DataObject(DataFormats.CommaSeparatedValue, New MemoryStream(Encoding.GetEncoding("sjis").GetBytes("1,2" & vbCrLf & "3,4" & vbCrLf & ChrW(0))))
        Clipboard.SetDataObject(csv)
        pad.Text = "graph("
        pad.Select(pad.TextLength, 0)
        KeyDown(pad, Keys.Control Or Keys.E)
        Eq("graph(1,2,3,4", pad.Text, "Ctrl+E")
        ' A single row of empty cells gives no values, so the pad text stays unchanged.
        Clipboard.SetDataObject(New DataObject(DataFormats.CommaSeparatedValue, New MemoryStream(Encoding.GetEncoding("sjis").GetBytes("," & vbCrLf))))
        KeyDown(pad, Keys.Control Or Keys.E)
        Eq("graph(1,2,3,4", pad.Text, "Ctrl+E of empty cells pastes nothing")
    End Sub

    ''' <summary>File > SAVE and LOAD keep the pad's text; a file dropped on a pad loads it.</summary>
    Public Sub SaveLoadAndDrop()
        Dim f = OpenCalPad()
        Dim pad = f.txtCalPad_0
        Dim file = Path.Combine(Path.GetTempPath(), "sCalPAD_test_" & Guid.NewGuid().ToString("N") & ".txt")
        ' The text holds a result, a blank line and quotes, so the round trip must keep ⇒, empty
        ' lines and quotes exactly.
        Dim text = "1+2⇒ 3" & vbCrLf & vbCrLf & "a = ""x""" & vbCrLf
        pad.Text = text
        ' FileName is set before the dialog opens, and Answer clicks Save in it, so the dialog
        ' returns this path.
        f.SaveFileDialog1.FileName = file
        Answer("Save")
        f.Tool_Save.PerformClick()
        pad.Text = ""
        f.OpenFileDialog1.FileName = file
        Answer("Open")
        f.tool_Load.PerformClick()
        Eq(text, pad.Text, "SAVE then LOAD")
        pad.Text = ""
        ' DragDrop is raised directly with a FileDrop holding one path, the data a dropped file
        ' carries.
        Raise(pad, "DragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {file}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Eq(text, pad.Text, "dropped file")
        IO.File.Delete(file)
    End Sub

    ''' <summary>PadClear empties the current pad after OK, not after Cancel.</summary>
    Public Sub PadClearAsks()
        Dim f = OpenCalPad()
        ' Pad 1 is made current to show that PadClear acts on the selected tab, not pad 0.
        f.Tab1.SelectedIndex = 1
        f.txtCalPad_1.Text = "1+2"
        Answer("Cancel")
        f.tool_PadClear.PerformClick()
        Eq("1+2", f.txtCalPad_1.Text, "Cancel keeps it")
        Answer("OK")
        f.tool_PadClear.PerformClick()
        Eq("", f.txtCalPad_1.Text, "OK clears it")
    End Sub

    ''' <summary>CURR toggles currency display, the button red and bold while on.</summary>
    Public Sub CurrencyMode()
        Dim f = OpenCalPad()
        f.tool_Curr.PerformClick()
        Check(Engine(f).PblnCurr AndAlso f.tool_Curr.ForeColor = Color.Red AndAlso f.tool_Curr.Font.Bold, "on: red and bold")
        ' In currency mode a result gets thousands separators and four decimals: 1234567.891234
        ' shows as 1,234,567.8912.
        Eq("1234567.891234⇒ 1,234,567.8912" & vbCrLf, EnterLine(f.txtCalPad_0, "1234567.891234"), "currency format")
        f.tool_Curr.PerformClick()
        Check(Not Engine(f).PblnCurr AndAlso f.tool_Curr.ForeColor = Color.Black AndAlso Not f.tool_Curr.Font.Bold, "off: black, regular")
        ' With the mode off, 1000.5 is shown without a separator.
        Check(EnterLine(f.txtCalPad_0, "1000.5").EndsWith("1000.5⇒ 1000.5" & vbCrLf), "plain format")
    End Sub

    ''' <summary>TOP toggles always-on-top, the button red and bold while on.</summary>
    Public Sub TopMostMode()
        Dim f = OpenCalPad()
        f.tool_TopMost.PerformClick()
        Check(f.TopMost AndAlso f.tool_TopMost.ForeColor = Color.Red AndAlso f.tool_TopMost.Font.Bold, "on")
        f.tool_TopMost.PerformClick()
        Check(Not f.TopMost AndAlso f.tool_TopMost.ForeColor = Color.Black AndAlso Not f.tool_TopMost.Font.Bold, "off")
    End Sub

    ''' <summary>Help > Break stops a running Block_RUN, and the next run is not stopped.</summary>
    Public Sub BreakStopsBlockRun()
        Dim f = OpenCalPad()
        Dim pad = f.txtCalPad_0
        ' The 1 ms timer can only fire inside PerformClick if Block_RUN lets messages through
        ' while it works. 3000 lines give it time to do so.
        pad.Text = String.Concat(Enumerable.Repeat("print(1)" & vbCrLf, 3000))
        pad.SelectAll()
        Dim breaker As New Timer With {.Interval = 1}
        AddHandler breaker.Tick, Sub()
                                     breaker.Stop()
                                     f.tool_break.PerformClick()
                                 End Sub
        breaker.Start()
        f.tool_Block.PerformClick()
        ' The 3000 source lines plus k printed lines all end in CRLF. Splitting gives 3001 + k
        ' pieces, so subtracting 3001 leaves k.
        Dim printed = pad.Text.Split({vbCrLf}, StringSplitOptions.None).Length - 3001
        Check(printed < 3000, "stopped early, printed " & printed)
        ' A fresh run must print 7 in full, so the break does not carry over to the next run.
        pad.Text = "print(7)"
        pad.SelectAll()
        f.tool_Block.PerformClick()
        Eq("print(7)" & vbCrLf & "7" & vbCrLf, pad.Text, "next run")
    End Sub

    ''' <summary>Ctrl+wheel zooms the current pad (6..30 pt) and the Variables grid with its
    ''' rows; minimizing the main window hides the graph window.</summary>
    Public Sub ZoomAndMinimize()
        Dim f = OpenCalPad()
        Dim pad = f.txtCalPad_0
        EnterLine(pad, "a = 1")
        Dim gridFont = f.DataGridView1.Font.Size
        WithCtrl(f, Sub()
                        Wheel(pad, True)
                        ' One notch up grows the pad by 1 point, from 11.25 to 12.25.
                        Eq(12.25F, pad.Font.Size, "pad zoomed in")
                        ' The font is set to 30 directly to test the cap. A notch up stays at 30,
                        ' and a notch down gives 29.
                        pad.Font = New Font(pad.Font.FontFamily, 30)
                        Wheel(pad, True)
                        Eq(30.0F, pad.Font.Size, "30 pt at most")
                        Wheel(pad, False)
                        Eq(29.0F, pad.Font.Size, "pad zoomed out")
                        Wheel(f.DataGridView1, True)
                    End Sub)
        Eq(gridFont + 1, f.DataGridView1.Font.Size, "grid zoomed in")
        Eq(f.DataGridView1.Font.Height + 3, f.DataGridView1.Rows(0).Height, "grid rows follow the grid font")
        ' Outside WithCtrl the Ctrl key is up, so the wheel leaves the size at 29.
        Wheel(pad, True)
        Eq(29.0F, pad.Font.Size, "the wheel alone does not zoom")
        EnterLine(pad, "graph(1,1,2,2)")
        Check(GraphOf(f).Visible, "graph window shown")
        ' DoEvents lets the window state change be processed before the graph window's visibility
        ' is checked.
        f.WindowState = FormWindowState.Minimized
        Application.DoEvents()
        Check(Not GraphOf(f).Visible, "graph window hidden with the main window")
    End Sub

End Module
