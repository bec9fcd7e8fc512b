' Drives a calculator notepad with five pages of free-form text. Pressing Enter on a line sends
' the text before any ⇒ marker to strFunc0.segCut, then writes the answer (g_CalPadAns) and any
' printed output (g_printStr) after a ⇒ on the same line. strFunc0 is given the variable grid, its
' DataTable and the graph form at load, so one evaluator and one variable table serve every page.
' TabNum follows the selected tab, and the pad handlers find their TextBox by the name
' "txtCalPad_" plus that number. When the assembly name is sCalPAD, load reads an INI file and
' five last-data files and closing writes them back in the same formats.
Imports System.IO

Friend Class formCalPAD
	Inherits System.Windows.Forms.Form

#Region "固有データ"
    Const trialDays As Integer = 14 ' トライアル期間
    ''' <summary>
    ''' Separates an expression from its answer on a line. Enter evaluates only the text before the
    ''' first marker on the caret's line, and Backspace after an answer deletes from the marker to
    ''' the caret.
    ''' </summary>
    Private Const EQ_CHAR As String = "⇒"
    ' "topmost" mode
    Private topMostMode As Boolean = False

    ''' <summary>
    ''' Index of the selected page, kept equal to Tab1.SelectedIndex by Tab1_SelectedIndexChanged.
    ''' Key, wheel, drag-drop, load, save and clear handlers act on the pad with this number, not on
    ''' the sender.
    ''' </summary>
    Private TabNum As Int16 = 0
    ''' <summary>
    ''' Five pads, txtCalPad_0 to txtCalPad_4; loops over the pads run 0 To TabMax.
    ''' </summary>
    Const TabMax As Int16 = 4
    Private helpFilePath As String
    Public passWord2 As New clsPassWord2

    ''' <summary>
    ''' The one graph window, handed to strFunc0 at load; minimizing the main form hides it.
    ''' </summary>
    Private formGraph0 As New formGraph
    Public formGraphSetting1 As New formGraphSetting

    Dim strFunc0 As New strFunc

    Dim dlgFind As New formFind
#End Region

    ''' <summary>
    ''' Order matters here. strFunc0 is wired to its grid, table and graph targets before the INI
    ''' and pad files are read, and topMostModeSet runs after iniFile_load so that a stored TOP
    ''' value takes effect.
    ''' </summary>
    Private Sub formCalPAD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Tab_no As Int16
        ' パスワードの設定
        passWord2.KeyString = "sCalPAD"
        '
        ' 初期化
        Tab1.SelectedIndex = 0
        ' If the index was already 0, setting SelectedIndex raises no change event, so TabNum is
        ' also set here directly.
        TabNum = 0
        '
        strFunc0.dataGridVar = Me.DataGridView1
        strFunc0.dataTableVar = Me.DataSet1.Tables(0)
        strFunc0.chartGraph = formGraph0.ChartGraph
        strFunc0.formGraph = formGraph0
        strFunc0.textGraph = formGraph0.TxtGraph

        formGraph0.formGraphSetting0 = formGraphSetting1

        ' The help file is expected beside the executable; tool_Help_Click opens the namespace set
        ' on HelpProvider1.
        helpFilePath = My.Application.Info.DirectoryPath & "\sCalPAD.chm"
        HelpProvider1.HelpNamespace = My.Application.Info.DirectoryPath & "\sCalPAD.chm"

        ' version information
        Me.Text = Me.Text + " Ver " + CStr(My.Application.Info.Version.Major) + "." + CStr(My.Application.Info.Version.Minor) + "." + CStr(My.Application.Info.Version.Revision)

        ' Files are read and written only when the assembly name is sCalPAD in any letter case;
        ' FormClosing uses the same test before saving.
        If StrConv(My.Application.Info.AssemblyName, VbStrConv.Uppercase) = "SCALPAD" Then
            iniFile_load(My.Application.Info.DirectoryPath & "\sCalPAD.ini")
            '
            For Tab_no = 0 To TabMax
                ' With errDisp False, a missing last-data file (as on a first run) raises no
                ' message and leaves that pad empty.
                fileLoadSub(My.Application.Info.DirectoryPath & "\sCalPad_LastData" & CStr(Tab_no) & ".txt", Tab_no, False)
            Next
        Else
        End If
        ' set "topmost" mode
        topMostModeSet(topMostMode)

        ' The variable panel starts collapsed on every run; its state is not stored in the INI.
        varDispModeSet(False)

    End Sub

    ''' <summary>
    ''' Writes the INI first, then the five pad files. A minimized window is restored first so that
    ''' Width and Height record the normal size.
    ''' </summary>
    Private Sub formCalPAD_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Tab_no As Int16
        Dim fnum As Int16
        Dim i As Short
        Dim txtBChr As String = ""
        Dim txtB As TextBox

        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
        If StrConv(My.Application.Info.AssemblyName, VbStrConv.Uppercase) = "SCALPAD" Then
            ' iniファイル処理
            Try
                fnum = FreeFile()
                FileOpen(fnum, My.Application.Info.DirectoryPath & "\sCalPAD.ini", OpenMode.Output)
                ' 空行をいれないとiniファイルのロード処理に失敗する(上辺データの処理が空行になる為）
                PrintLine(fnum)
                ' Concatenation writes the Booleans as True or False, which iniFile_load reads
                ' back with CBool.
                PrintLine(fnum, "TOP = " & topMostMode)
                PrintLine(fnum, "CURR = " & strFunc0.PblnCurr)
                For i = 0 To TabMax
                    txtB = Me.Controls.Find("txtCalPad_" & CStr(i), True)(0)
                    ' Builds text such as "12 , 10.5 , 9 , 9 , 9 , " with one invariant-culture
                    ' size per pad and a trailing separator; iniFile_load splits on commas and
                    ' reads only fields 1 to 5.
                    txtBChr = txtBChr & txtB.Font.SizeInPoints.ToString(Globalization.CultureInfo.InvariantCulture) & " , "
                Next
                PrintLine(fnum, "FontSize = " & txtBChr)
                PrintLine(fnum, "CurrentTAB = " & TabNum)
                ' Written as, for example, "WindowSize = 800,600", which the parser splits into
                ' fields 1 and 2.
                PrintLine(fnum, "WindowSize = " & Me.Width & "," & Me.Height)
            Catch ex As Exception
                MsgBox("INI_FILE_SAVE_ERROR")
            Finally
                FileClose(fnum)
            End Try
            '
            For Tab_no = 0 To TabMax
                ' Each pad has its own Try, so a failure on one file does not stop the others from
                ' being saved.
                Try
                    fnum = FreeFile()
                    FileOpen(fnum, My.Application.Info.DirectoryPath & "\sCalPad_LastData" & CStr(Tab_no) & ".txt", OpenMode.Output)
                    txtB = Me.Controls.Find("txtCalPad_" & CStr(Tab_no), True)(0)
                    ' PrintLine adds a trailing line break, and fileLoadSub drops it when the file
                    ' is read back.
                    PrintLine(fnum, txtB.Text)
                Catch ex As Exception
                    MsgBox("INI_FILE_SAVE_ERROR")
                Finally
                    FileClose(fnum)
                End Try
            Next
        Else
        End If
    End Sub

    Private Sub Tab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Tab1.SelectedIndexChanged
        TabNum = CShort(Tab1.SelectedIndex)
    End Sub

    Private Sub txtCalPad_0_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtCalPad_0.DragDrop, txtCalPad_1.DragDrop, txtCalPad_2.DragDrop, txtCalPad_3.DragDrop, txtCalPad_4.DragDrop
        ' Only the first dropped file is loaded. It goes into the selected pad, not into the pad
        ' it was dropped on, and Dir returns an empty string when nothing matches the path.
        Dim filesArray() As String = e.Data.GetData(DataFormats.FileDrop, False)
        If Dir(filesArray(0)) <> "" Then
            fileLoadSub(filesArray(0), TabNum, True)
        End If
    End Sub

    Private Sub txtCalPad_0_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtCalPad_0.DragEnter, txtCalPad_1.DragEnter, txtCalPad_2.DragEnter, txtCalPad_3.DragEnter, txtCalPad_4.DragEnter
        ' Only file drops are accepted; setting the Copy effect is what allows DragDrop to be
        ' raised.
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Handles Insert and the Ctrl shortcuts; Enter and Backspace are handled in the KeyPress
    ''' handler.
    ''' </summary>
    Private Sub txtCalPad_0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCalPad_0.KeyDown, txtCalPad_1.KeyDown, txtCalPad_2.KeyDown, txtCalPad_3.KeyDown, txtCalPad_4.KeyDown
        Dim txtB As TextBox = Me.Controls.Find("txtCalPad_" & CStr(TabNum), True)(0)
        Dim re As Double
        Dim im As Double

        If e.KeyCode = Keys.Insert Then
            ' Insert pastes the last answer at the caret. Numbers go in as they are, complex
            ' values are spelled out (re=3, im=-2 gives "3 - j*2"), and other strings are wrapped
            ' in double quotes.
            If IsNumeric(strFunc0.g_CalPadAns) Then
                txtB.SelectedText = strFunc0.g_CalPadAns
            Else
                If strFunc0.ifComp(strFunc0.g_CalPadAns, re, im) Then  ' 計算可能な場合
                    If im > 0 Then
                        txtB.SelectedText = CStr(re) + " + j*" + CStr(im)
                    ElseIf im = 0 Then
                        txtB.SelectedText = CStr(re)
                    Else
                        txtB.SelectedText = CStr(re) + " - j*" + CStr(-im)
                    End If
                Else
                    txtB.SelectedText = """" & strFunc0.g_CalPadAns & """"
                End If
            End If
        ElseIf e.Control And e.KeyCode = Keys.A Then ' Ctrl+AでAll Select
            txtB.SelectAll()
        ElseIf e.Control And e.KeyCode = Keys.F Then ' Ctrl+Fで検索ダイアログ実行
            ' Before retargeting, the previous pad gets HideSelection True again. The new pad gets
            ' False, so the text the dialog finds stays highlighted while focus is in the dialog.
            If dlgFind.tgtTextBox Is Nothing Then
            Else
                dlgFind.tgtTextBox.HideSelection = True
            End If
            dlgFind.tgtTextBox = txtB
            ' A current selection becomes the search string; with no selection, the dialog keeps
            ' its previous string.
            If Not (dlgFind.tgtTextBox.SelectedText = "") Then
                dlgFind.strFind = dlgFind.tgtTextBox.SelectedText
            End If
            dlgFind.Show()
            dlgFind.cmbFindString.Focus()
            txtB.HideSelection = False
        ElseIf e.Control And e.KeyCode = Keys.E Then
            Dim str1 As String
            If Clipboard.ContainsData(DataFormats.CommaSeparatedValue) Then
                Dim d As DataObject = CType(Clipboard.GetDataObject(), DataObject)
                Dim data As Object = d.GetData(DataFormats.CommaSeparatedValue)
                If TypeOf (data) Is MemoryStream Then
                    Dim ms As MemoryStream = CType(data, MemoryStream)
                    str1 = System.Text.Encoding.GetEncoding("sjis").GetString(ms.ToArray())
                    str1 = Replace(str1, vbCr & vbLf, ",")

                    ' Clipboard CSV rows are joined with commas, and trailing commas and NUL
                    ' characters are trimmed. For example, "1,2\r\n3,4\r\n" becomes "1,2,3,4", and
                    ' ",\r\n" (empty cells only) becomes "".
                    Do While Len(str1) > 0 AndAlso ((Mid(str1, Len(str1), 1) = ",") Or ((Asc(Mid(str1, Len(str1), 1)) = 0)))
                        str1 = Mid(str1, 1, Len(str1) - 1)
                    Loop
                    txtB.SelectedText = str1
                End If
            End If
        ElseIf e.Control And e.KeyCode = Keys.B Then
            ' Ctrl+B evaluates the whole selection as one block and inserts only the printed
            ' output after it, as ToolBlock_Click does.
            Dim fn As String
            Dim spos As Int32
            If txtB.SelectionLength = 0 Then
                Exit Sub
            End If
            fn = txtB.SelectedText
            ' Output is inserted right after the selection, not at the caret. Its end is counted
            ' from the selected text: Mono's SelectionLength counts each CRLF in it as four.
            spos = txtB.SelectionStart + Len(fn)
            ' Both results are cleared first, so a failed or empty run cannot leave the previous
            ' answer in place.
            strFunc0.g_CalPadAns = ""
            strFunc0.g_printStr = ""
            Try
                If Not strFunc0.segCut(fn, True, False) Then
                    strFunc0.g_CalPadAns = ""
                End If
                txtB.SelectionStart = spos
                txtB.SelectionLength = 0
                ' If the text up to the end of the selection already ends in CRLF, the output
                ' starts there; otherwise a CRLF is added first. For example, a selection
                ' "a=1\r\nb=2" gets "\r\n" and then the output.
                If Strings.Right(Strings.Left(txtB.Text, spos), 2) = vbCrLf Then
                    txtB.SelectedText = strFunc0.g_printStr
                Else
                    txtB.SelectedText = vbCrLf & strFunc0.g_printStr
                End If
            Catch
                strFunc0.g_CalPadAns = ""
            End Try
            ' The break flag set by tool_break_Click is cleared after every run, so it does not
            ' carry over to the next evaluation.
            strFunc0.PblnForceEnd = False
        End If
    End Sub

    ''' <summary>
    ''' Plain Enter evaluates the caret's line, Ctrl+Enter only breaks the line, and Backspace just
    ''' after an answer removes the whole answer.
    ''' </summary>
    Private Sub _txtCalPad_0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCalPad_0.KeyPress, txtCalPad_1.KeyPress, txtCalPad_2.KeyPress, txtCalPad_3.KeyPress, txtCalPad_4.KeyPress
        Dim txtB As TextBox = Me.Controls.Find("txtCalPad_" & CStr(TabNum), True)(0)
        Dim re As Double
        Dim im As Double
        Dim fn As String
        Dim start As Int32
        Dim ilp As Int32
        Dim spos As Integer
        Dim lineTop As Integer
        Dim lineEnd As Integer

        If e.KeyChar = Chr(13) And Not My.Computer.Keyboard.CtrlKeyDown Then ' Enter
            ' SelectionStart values are 0-based, while InStr, InStrRev and Mid are 1-based.
            ' lineTop ends as the 0-based start of the caret's line, and lineEnd as the 0-based
            ' index of its CR (or the text length). For "a\r\nx=5 ⇒ 4" with the caret at 6:
            ' lineTop=3, lineEnd=10, start=7, fn="x=5 ", and the old "⇒ 4" is selected for
            ' replacement.
            spos = txtB.SelectionStart
            ' Enter at the very start of the text, like Enter at the start of any line below, only
            ' breaks the line and evaluates nothing.
            If spos <= 0 Then
                lineBreak(txtB, e)
                Exit Sub
            End If
            lineTop = InStrRev(txtB.Text, vbCrLf, spos)
            If lineTop < 1 Then
                lineTop = 0
            Else
                lineTop = lineTop + 1
            End If

            If spos = lineTop Then
                lineBreak(txtB, e)
                Exit Sub
            End If

            lineEnd = InStr(spos, txtB.Text, vbCrLf)
            If lineEnd < 1 Then
                lineEnd = Len(txtB.Text)
            Else
                lineEnd = lineEnd - 1
            End If

            ' Only a marker on this line counts. A marker found past lineEnd, or none at all,
            ' makes the whole line the expression, and the answer is appended at its end.
            start = InStr(lineTop + 1, txtB.Text, EQ_CHAR)
            If start < 1 Then
                start = lineEnd
            ElseIf lineEnd < start Then
                start = lineEnd
            Else
                start = start - 1
            End If

            txtB.SelectionStart = start
            txtB.SelectionLength = lineEnd - start
            fn = Mid(txtB.Text, lineTop + 1, start - lineTop)

            ' An expression that is blank, such as a line of spaces or a line that starts with ⇒,
            ' only gets a line break.
            If Trim(fn) = "" Then
                lineBreak(txtB, e)
                Exit Sub
            End If

            txtB.SelectionStart = start
            txtB.SelectionLength = lineEnd - start

            strFunc0.g_CalPadAns = ""
            strFunc0.g_printStr = ""

            Try

                If Not strFunc0.segCut(fn, True, False) Then
                    strFunc0.g_CalPadAns = ""
                ElseIf IsNumeric(strFunc0.g_CalPadAns) Then
                ElseIf strFunc0.ifComp(strFunc0.g_CalPadAns, re, im) Then
                ElseIf strFunc0.g_CalPadAns <> "" Then   '文字列の場合
                End If

                ' An empty answer erases the old result. Values that ifComp accepts are written as
                ' complex; for example, re=1.5 and im=0 give "⇒ 1.5 " and then the printed output.
                ' Other non-numeric strings are written raw, and the remaining numbers are grouped
                ' with #,##0.#### in currency mode (1234567.891 becomes 1,234,567.891 with the
                ' current culture's separators).
                If strFunc0.g_CalPadAns = "" Then
                    txtB.SelectedText = ""
                ElseIf strFunc0.ifComp(strFunc0.g_CalPadAns, re, im) Then  ' 計算可能な場合
                    If im > 0 Then
                        txtB.SelectedText = "⇒ " + CStr(re) + " + j*" + CStr(im) + " " & strFunc0.g_printStr
                    ElseIf im = 0 Then
                        txtB.SelectedText = "⇒ " + CStr(re) & " " & strFunc0.g_printStr
                    Else
                        txtB.SelectedText = "⇒ " + CStr(re) + " - j*" + CStr(Math.Abs(im)) & " " & strFunc0.g_printStr
                    End If
                ElseIf Not IsNumeric(strFunc0.g_CalPadAns) Then  ' String
                    txtB.SelectedText = "⇒ " & strFunc0.g_CalPadAns & strFunc0.g_printStr
                ElseIf strFunc0.PblnCurr And strFunc0.ifCurr(strFunc0.g_CalPadAns) Then ' 通貨モード
                    txtB.SelectedText = "⇒ " & Val(strFunc0.g_CalPadAns).ToString("#,##0.####") & strFunc0.g_printStr
                ElseIf strFunc0.PblnCurr Then
                    txtB.SelectedText = "⇒ " & Val(strFunc0.g_CalPadAns).ToString("#,##0.####") & strFunc0.g_printStr
                Else
                    txtB.SelectedText = "⇒ " & strFunc0.g_CalPadAns & strFunc0.g_printStr
                End If
                ' Steps over the CR after the inserted answer; the step below then moves over the
                ' LF onto the following line.
                txtB.SelectionStart = txtB.SelectionStart + 1

                ' At the end of the text a new line is appended. Otherwise the caret moves past LF
                ' onto the existing next line, and Handled stops an extra line break.
                If txtB.SelectionStart >= Len(txtB.Text) Then
                    lineBreak(txtB, e)
                Else
                    '改行を飛ばす
                    txtB.SelectionStart = txtB.SelectionStart + 1
                    e.Handled = True
                End If
            Catch
                strFunc0.g_CalPadAns = ""
            End Try
            strFunc0.PblnForceEnd = False
        ElseIf e.KeyChar = Chr(8) And txtB.SelectionStart > 3 Then
            spos = txtB.SelectionStart
            ilp = spos - 2
            Do While (Not (ilp <= 0))
                If Mid(txtB.Text, ilp, 2) = vbCrLf Then
                    Exit Do
                ElseIf Mid(txtB.Text, ilp, 1) = EQ_CHAR Then
                    txtB.SelectionStart = ilp - 1
                    txtB.SelectionLength = spos - ilp + 1
                    txtB.SelectedText = ""
                    e.Handled = True
                    Exit Do
                End If
                ilp = ilp - 1
            Loop
        ElseIf e.KeyChar = Chr(13) Then ' Ctrl+Enter
            lineBreak(txtB, e)
        End If

    End Sub

    ''' <summary>
    ''' An Enter that evaluates nothing breaks the line with vbCrLf itself, as the TextBox does on
    ''' Windows; Mono's TextBox would break it with LF alone, which the line logic above misses.
    ''' </summary>
    Private Sub lineBreak(ByVal txtB As TextBox, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        txtB.SelectedText = vbCrLf
        ' Setting Handled stops the TextBox from adding its own break after this one.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Replaces the pad's text with the file's text and puts the caret at the end. An error before
    ''' the text is assigned leaves the pad unchanged, and a message is shown only when errDisp is
    ''' True. An empty file leaves fileAllBuff as Nothing, which empties the pad.
    ''' </summary>
    Private Sub fileLoadSub(ByVal file_path As String, Optional ByVal tabNumber As Integer = 0, Optional ByVal errDisp As Boolean = True)
        Dim fnum As Int16
        Dim wkBuff As String = ""
        Dim fileAllBuff As String = Nothing
        ' The search covers child controls because the pads sit inside tab pages. tabNumber must
        ' be 0 to TabMax; otherwise indexing the empty result throws outside the Try.
        Dim txtB As TextBox = Me.Controls.Find("txtCalPad_" & CStr(tabNumber), True)(0)

        Try
            fnum = FreeFile()
            FileOpen(fnum, file_path, OpenMode.Input)
            Do While Not EOF(fnum)
                wkBuff = LineInput(fnum)
                ' Lines are joined with vbCrLf and no break is added after the last one. This
                ' drops the trailing break that PrintLine adds when saving, so save and load keep
                ' the text unchanged. fileAllBuff is Nothing until the first line is read, so a blank
                ' first line is kept.
                If fileAllBuff Is Nothing Then
                    fileAllBuff = wkBuff
                Else
                    fileAllBuff = fileAllBuff & vbCrLf & wkBuff
                End If
            Loop
            txtB.Text = fileAllBuff
            txtB.SelectionStart = txtB.TextLength
        Catch ex As Exception
            If errDisp Then
                MsgBox("ファイルロードでエラー発生")
            End If
        Finally
            FileClose(fnum)
        End Try
    End Sub

    ''' <summary>
    ''' Used by the Save menu; FormClosing writes the last-data files with the same PrintLine
    ''' format.
    ''' </summary>
    Private Sub fileSaveSub(ByVal file_path As String, ByVal tabNumber As Int16)
        Dim fnum As Int16
        Dim txtB As TextBox = Me.Controls.Find("txtCalPad_" & CStr(tabNumber), True)(0)

        Try
            fnum = FreeFile()
            FileOpen(fnum, file_path, OpenMode.Output)
            PrintLine(fnum, txtB.Text)
        Catch ex As Exception
            MsgBox("ファイル保存でエラー発生")
        Finally
            FileClose(fnum)
        End Try
    End Sub

    ''' <summary>
    ''' Splits each line on both "=" and "," into trimmed fields, so "WindowSize = 800,600" becomes
    ''' WindowSize, 800 and 600. Lines in [brackets] set groupName, lines without a separator are
    ''' skipped, and unknown keys are ignored. Any exception, including a line with more than ten
    ''' separators, ends parsing without a message, and settings read before that line stay applied.
    ''' </summary>
    Private Sub iniFile_load(ByVal file_path As String)
        Dim fnum As Int16
        Dim wkAry(10) As String
        Dim i As Int16
        Dim ii As Int16
        Dim key As String
        Dim readLine As String
        Dim groupName As String = ""
        Dim txtB As TextBox
        Dim FS As Single

        Try
            fnum = FreeFile()

            FileOpen(fnum, file_path, OpenMode.Input)
            Do While Not EOF(fnum)
                readLine = LineInput(fnum)
                ii = 0
                wkAry(ii) = ""
                For i = 1 To Len(readLine)
                    key = Mid(readLine, i, 1)
                    If key = "=" Or key = "," Then
                        ii = ii + 1
                        wkAry(ii) = ""
                    Else
                        wkAry(ii) = wkAry(ii) + key
                    End If
                Next
                For i = 0 To ii
                    wkAry(i) = Trim(wkAry(i))
                Next
                If Strings.Left(wkAry(0), 1) = "[" And Strings.Right(wkAry(0), 1) = "]" Then
                    groupName = Mid(wkAry(0), 2, Len(wkAry(0)) - 1)
                ElseIf ii >= 1 Then
                    Select Case wkAry(0)
                        Case "TOP"
                            ' CBool accepts the True/False text written at closing; other text
                            ' throws and ends parsing.
                            If CBool(wkAry(1)) Then
                                topMostMode = True
                            Else
                                topMostMode = False
                            End If
                        Case "CURR"
                            If CBool(wkAry(1)) Then
                                ' CURR goes through currModeSet so the tool_Curr styling matches
                                ' the loaded mode. TOP only sets the field, and Load applies it
                                ' afterwards.
                                currModeSet(True)
                            Else
                                currModeSet(False)
                            End If
                        Case "FontSize"
                            For i = 0 To TabMax
                                txtB = Me.Controls.Find("txtCalPad_" & CStr(i), True)(0)
                                ' Sizes are written and read with the invariant culture, so a
                                ' decimal comma does not split them into extra fields.
                                FS = Single.Parse(wkAry(i + 1), Globalization.CultureInfo.InvariantCulture)
                                ' Only the size is stored: the font family is kept and the style
                                ' becomes regular.
                                txtB.Font = New Font(txtB.Font.FontFamily.Name, FS)
                            Next
                        Case "CurrentTAB"
                            ' Changing SelectedIndex raises SelectedIndexChanged, which updates
                            ' TabNum.
                            Tab1.SelectedIndex = Val(wkAry(1))
                        Case "WindowSize"
                            Me.Width = Val(wkAry(1))
                            Me.Height = Val(wkAry(2))
                    End Select
                End If
            Loop

        Catch ex As Exception
        Finally
            FileClose(fnum)
        End Try
    End Sub

    Private Sub formCalPAD_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            ' The graph window is hidden when the main form is minimized; nothing shown here shows
            ' it again on restore.
            formGraph0.Hide()
        End If
    End Sub

    Private Sub formCalPAD_ResizeEnd(sender As Object, e As EventArgs) Handles MyBase.ResizeEnd
    End Sub

    ''' <summary>
    ''' Fits every pad to the client area of its tab page.
    ''' </summary>
    Private Sub txtBoxFit()
        Dim ilp As Int16
        Dim txtb As TextBox
        ' textBoxのサイズ変更
        For ilp = 0 To TabMax
            txtb = Me.Controls.Find("txtCalPad_" & CStr(ilp), True)(0)
            txtb.Top = Tab1.ClientRectangle.Top
            txtb.Left = Tab1.ClientRectangle.Left
            txtb.Width = Tab1.TabPages(ilp).ClientSize.Width
            txtb.Height = Tab1.TabPages(ilp).ClientSize.Height
        Next ilp

    End Sub

    Private Sub Tool_Version_Click(sender As Object, e As EventArgs) Handles Tool_Version.Click
        Dim AboutSCalPAD1 As New AboutSCalPAD
        Dim oldTopMost As Boolean
        ' TopMost is turned off while the modal About box is open, so the box can appear above
        ' this form, and is restored afterwards.
        oldTopMost = Me.TopMost
        Me.TopMost = False
        AboutSCalPAD1.ShowDialog()
        Me.TopMost = oldTopMost
    End Sub

    Private Sub Tool_Disp_Click(sender As Object, e As EventArgs) Handles Tool_Disp.Click

        If SplitContainer1.Panel2Collapsed Then
            varDispModeSet(True)
        Else
            varDispModeSet(False)
        End If
    End Sub
    ''' <summary>
    ''' Keeps Panel2 and the Tool_Disp check mark in step; True shows the panel.
    ''' </summary>
    Private Sub varDispModeSet(ByVal varDispMode As Boolean)
        SplitContainer1.Panel2Collapsed = Not varDispMode
        Tool_Disp.Checked = varDispMode
    End Sub

    Private Sub tool_Clear_Click(sender As Object, e As EventArgs) Handles tool_Clear.Click
        If MsgBox("変数をクリアしますか？", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            ' Empties DataSet1, whose first table is the one handed to strFunc0 as dataTableVar at
            ' load.
            DataSet1.Clear()
        End If
    End Sub

    Private Sub ToolStripDropDownButton2_Click(sender As Object, e As EventArgs) Handles ToolStripDropDownButton2.Click

    End Sub

    Private Sub tool_Load_Click(sender As Object, e As EventArgs) Handles tool_Load.Click
        ' Performing the "Open" dialog box 
        OpenFileDialog1.Filter = "(*.txt)|*.txt|(*.*)|*.*"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim fileName As String = OpenFileDialog1.FileName()

            If fileName <> "" Then
                ' The file is loaded into the selected page, with error messages on.
                fileLoadSub(fileName, TabNum, True)
            End If
        End If

    End Sub

    Private Sub Tool_Save_Click(sender As Object, e As EventArgs) Handles Tool_Save.Click
        ' Performing the "Save" dialog box 
        SaveFileDialog1.Filter = "(*.txt)|*.txt|(*.*)|*.*"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim fileName As String = SaveFileDialog1.FileName()

            If fileName <> "" Then
                fileSaveSub(fileName, TabNum)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Changes currency mode by setting strFunc0.PblnCurr, which the KeyPress formatting and the
    ''' INI save read. tool_Curr is shown red and bold while the mode is on.
    ''' </summary>
    Private Sub currModeSet(ByVal currMode As Boolean)
        strFunc0.PblnCurr = currMode

        If currMode Then  ' 通貨モード切り替え
            tool_Curr.ForeColor = System.Drawing.Color.Red
            tool_Curr.Font = New Font(tool_Curr.Font.FontFamily.Name, tool_Curr.Font.Size, System.Drawing.FontStyle.Bold)
        Else
            tool_Curr.ForeColor = System.Drawing.Color.Black
            tool_Curr.Font = New Font(tool_Curr.Font.FontFamily.Name, tool_Curr.Font.Size, System.Drawing.FontStyle.Regular)
        End If
    End Sub
    ''' <summary>
    ''' topMostMode is the value saved to the INI. This keeps the field, the form's TopMost and the
    ''' button style together, building the button font from tool_Curr's family and size.
    ''' </summary>
    Private Sub topMostModeSet(ByVal topMode As Boolean)
        topMostMode = topMode
        If topMode Then
            Me.TopMost = True
            tool_TopMost.ForeColor = System.Drawing.Color.Red
            tool_TopMost.Font = New Font(tool_Curr.Font.FontFamily.Name, tool_Curr.Font.Size, System.Drawing.FontStyle.Bold)
        Else
            Me.TopMost = False
            tool_TopMost.ForeColor = System.Drawing.Color.Black
            tool_TopMost.Font = New Font(tool_Curr.Font.FontFamily.Name, tool_Curr.Font.Size, System.Drawing.FontStyle.Regular)
        End If
    End Sub

    Private Sub tool_TopMost_Click(sender As Object, e As EventArgs) Handles tool_TopMost.Click
        If topMostMode Then
            topMostModeSet(False)
        Else
            topMostModeSet(True)
        End If
    End Sub

    Private Sub tool_PadClear_Click(sender As Object, e As EventArgs) Handles tool_PadClear.Click
        Dim txtB As TextBox = Me.Controls.Find("txtCalPad_" & CStr(TabNum), True)(0)
        If MsgBox("現在のページをクリアしますか？", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            txtB.Text = ""
        End If
    End Sub

    Private Sub tool_Curr_Click(sender As Object, e As EventArgs) Handles tool_Curr.Click
        If strFunc0.PblnCurr Then
            currModeSet(False)
        Else
            currModeSet(True)
        End If
    End Sub

    Private Sub txtCalPad_0_MouseWheel(sender As Object, e As MouseEventArgs) Handles txtCalPad_0.MouseWheel, txtCalPad_1.MouseWheel, txtCalPad_2.MouseWheel, txtCalPad_3.MouseWheel, txtCalPad_4.MouseWheel
        ' Mono raises MouseWheel with a plain MouseEventArgs, Windows with HandledMouseEventArgs.
        Dim ee As System.Windows.Forms.HandledMouseEventArgs = TryCast(e, HandledMouseEventArgs)
        Dim txtB As TextBox = Me.Controls.Find("txtCalPad_" & CStr(TabNum), True)(0)
        ' Ctrl+wheel changes the selected pad's font by one point: it stops growing once the size
        ' reaches 30 and stops shrinking at 6. The sizes are saved per pad at closing. Without
        ' Ctrl, Handled is set False on Windows so that normal scrolling goes on.
        If My.Computer.Keyboard.CtrlKeyDown And e.Delta > 0 And txtB.Font.Size < 30 Then
            txtB.Font = New Font(txtB.Font.FontFamily.Name, txtB.Font.Size + 1)
        ElseIf My.Computer.Keyboard.CtrlKeyDown And e.Delta < 0 And txtB.Font.Size > 6 Then
            txtB.Font = New Font(txtB.Font.FontFamily.Name, txtB.Font.Size - 1)
        ElseIf ee IsNot Nothing Then
            ee.Handled = False
        End If
    End Sub

    Private Sub DataGridView1_MouseWheel(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseWheel
        Dim ee As System.Windows.Forms.HandledMouseEventArgs = TryCast(e, HandledMouseEventArgs)
        Dim i As Int32
        If My.Computer.Keyboard.CtrlKeyDown And e.Delta > 0 And DataGridView1.Font.Size < 30 Then
            DataGridView1.Font = New Font(DataGridView1.DefaultCellStyle.Font.FontFamily.Name, DataGridView1.Font.Size + 1, System.Drawing.FontStyle.Regular)
            For i = 0 To DataGridView1.Rows.Count - 1
                ' Existing rows are set to the font height plus 3 pixels to fit the new size; the
                ' grid's font size is not saved to the INI.
                DataGridView1.Rows(i).Height = DataGridView1.Font.Height + 3
            Next
        ElseIf My.Computer.Keyboard.CtrlKeyDown And e.Delta < 0 And DataGridView1.Font.Size > 6 Then
            DataGridView1.Font = New Font(DataGridView1.DefaultCellStyle.Font.FontFamily.Name, DataGridView1.Font.Size - 1, System.Drawing.FontStyle.Regular)
            For i = 0 To DataGridView1.Rows.Count - 1
                DataGridView1.Rows(i).Height = DataGridView1.Font.Height + 3
            Next
        ElseIf ee IsNot Nothing Then
            ee.Handled = False
        End If
    End Sub

    Private Sub tool_Help_Click(sender As Object, e As EventArgs) Handles tool_Help.Click
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpNavigator.Topic)
    End Sub

    Private Sub txtCalPad_0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCalPad_0.TextChanged

    End Sub

    Private Sub tool_Graph_Click(sender As Object, e As EventArgs)
        formGraph0.Show()
    End Sub

    Private Sub tool_break_Click(sender As Object, e As EventArgs) Handles tool_break.Click
        ' Raises the flag that each evaluation path resets to False when its run ends.
        strFunc0.PblnForceEnd = True
    End Sub

    Private Sub ToolStripDropDownButton1_Click(sender As Object, e As EventArgs) Handles ToolStripDropDownButton1.Click

    End Sub

    Private Sub tool_License_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub

    Private Sub txtCalPad_1_TextChanged(sender As Object, e As EventArgs) Handles txtCalPad_1.TextChanged

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' Runs after Load has restored the pad text and CurrentTAB, so the caret lands at the end of
    ''' the restored page.
    ''' </summary>
    Private Sub formCalPAD_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim iSelectedIndex As Integer                       ' カレントタブのインデックス
        Dim txtboxC As TextBox                     ' カレントテキストボックス

        iSelectedIndex = Tab1.SelectedIndex                                       ' カレントタブのインデックスを取得

        txtboxC = Me.Controls.Find("txtCalPad_" & CStr(iSelectedIndex), True)(0)       ' カレントテキストボックスを取得
        txtboxC.Select(txtboxC.TextLength, 0)                                           ' 末尾にキャレットを合わせる
        txtboxC.ScrollToCaret()
        txtboxC.Focus()
    End Sub

    Public Sub lineNumUpdate(ByVal delta As Integer)

    End Sub

    ''' <summary>
    ''' Menu version of Ctrl+B: evaluates the selection and inserts g_printStr after it, never the
    ''' answer. The end position is counted from the selected text, as in the KeyDown handler.
    ''' </summary>
    Private Sub ToolBlock_Click(sender As Object, e As EventArgs) Handles tool_Block.Click
        Dim txtB As TextBox = Me.Controls.Find("txtCalPad_" & CStr(TabNum), True)(0)
        Dim fn As String
        Dim spos As Int32

        If txtB.SelectionLength = 0 Then
            Exit Sub
        End If
        fn = txtB.SelectedText
        spos = txtB.SelectionStart + Len(fn)
        strFunc0.g_CalPadAns = ""
        strFunc0.g_printStr = ""


        Try

            If Not strFunc0.segCut(fn, True, False) Then
                strFunc0.g_CalPadAns = ""
            End If

            txtB.SelectionStart = spos
            txtB.SelectionLength = 0
            If Strings.Right(Strings.Left(txtB.Text, spos), 2) = vbCrLf Then
                txtB.SelectedText = strFunc0.g_printStr
            Else
                txtB.SelectedText = vbCrLf & strFunc0.g_printStr
            End If
        Catch
            strFunc0.g_CalPadAns = ""
        End Try
        strFunc0.PblnForceEnd = False
    End Sub
End Class
