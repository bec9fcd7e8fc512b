''' <summary>The rules of the calculator engine strFunc, as formCalPAD wires it.</summary>
Module EngineTests

    ''' <summary>Runs text through segCut; the answer text, or Nothing when segCut fails.</summary>
    Private Function Run(ByVal engine As strFunc, ByVal text As String) As String
        ' g_printStr must be reset because print() appends to it across calls. g_CalPadAns is
        ' reset so that a run of blank statements gives "" rather than an earlier answer.
        engine.g_CalPadAns = ""
        engine.g_printStr = ""
        ' Nothing marks a failed run, which keeps it apart from an answer that is the empty
        ' string.
        Return If(engine.segCut(text, True, False), engine.g_CalPadAns, Nothing)
    End Function

    Private Sub Expect(ByVal engine As strFunc, ByVal cases As String(,))
        For i = 0 To cases.GetUpperBound(0)
            ' Column 0 of each case is the input, column 1 the expected answer, and the input also
            ' serves as the failure message.
            Eq(cases(i, 1), Run(engine, cases(i, 0)), cases(i, 0))
        Next
    End Sub

    Public Sub PrecedenceAndNumbers()
        ' "-2^2" is -4 because the minus applies to 2^2, and "2^3^2" is 2^9 = 512 because ^ groups
        ' from the right. G15 text turns 0.1+0.2 into "0.3" and 1/3 into fifteen 3s.
        Expect(Engine(OpenCalPad()), {
            {"2+3*4", "14"}, {"(2+3)*4", "20"}, {"2*3^2", "18"}, {"2^3^2", "512"}, {"-2^2", "-4"},
            {"2^-1", "0.5"}, {"10-4-3", "3"}, {"12/4/3", "1"}, {"-(1+2)*-2", "6"},
            {"0.1+0.2", "0.3"}, {"2e-3*1000", "2"}, {".5+1.", "1.5"}, {"1/3", "0.333333333333333"},
            {"pi", "3.14159265358979"}, {"abs(-2.5)+log10(1000)+log(exp(2))", "7.5"}, {"SIN(0)+cos(0)", "1"}})
    End Sub

    Public Sub ComplexNumbers()
        Dim engine = Helpers.Engine(OpenCalPad())
        Expect(engine, {
            {"sqrt(-4)", "0 + j*2"}, {"(1+j*2)*(3-j)", "5 + j*5"}, {"1 - j*2", "1 - j*2"}, {"j*j", "-1"},
            {"(1+j)/(1-j)", "0 + j*1"}, {"abs(3+j*4)", "5"}, {"log(-1)", "0 + j*3.14159265358979"}, {"asin(2)+0", "1.5707963267949 + j*1.31695789692482"}})
        Dim re, im As Double
        Check(engine.ifComp("1.5 - j*2E-05", re, im) AndAlso re = 1.5 AndAlso im = -0.00002, "ifComp reads the complex form")
        Check(Not engine.ifComp("3", re, im) AndAlso Not engine.ifComp("abc", re, im) AndAlso Not IsNumeric("1 + j*2"), "only the complex form is complex")
        Check(engine.ifCurr("-1234.5") AndAlso Not engine.ifCurr("1 + j*2") AndAlso Not engine.ifCurr("abc"), "ifCurr is true for a plain real")
    End Sub

    Public Sub ErrorsGiveNoAnswer()
        Dim engine = Helpers.Engine(OpenCalPad())
        ' "log(0)" gives -Infinity and "10^400" gives Infinity, and finite rejects both. In "1;
        ' 2/0; 3" the failure in the middle statement stops the run.
        For Each bad In {"1/0", "2+", "(1+2", "1 2", "q", """a""+1", "-""a""", "sqrt(1,2)", "sqrt(""a"")", "nosuch(1)", "log(0)", "10^400", "j = 1", "sin = 2", """open", "1; 2/0; 3"}
            ' Setting "old" first shows that a failure clears g_CalPadAns even after an earlier
            ' statement had set it.
            engine.g_CalPadAns = "old"
            Check(Not engine.segCut(bad, True, False), bad & " fails")
            Eq("", engine.g_CalPadAns, bad & " leaves no answer")
        Next
    End Sub

    Public Sub StatementsAndPrint()
        Dim engine = Helpers.Engine(OpenCalPad())
        Expect(engine, {
            {"1+2; 3*4", "12"}, {"1" & vbCrLf & vbCrLf & "  " & vbLf & "2", "2"}, {"7⇒ 99 junk" & vbCrLf & "1+1⇒ 5", "2"},
            {"""a;b""", "a;b"}, {"""x⇒y""", Nothing}, {"s = ""hi""; s", "hi"}})
        Run(engine, "print(1+1); print(""t""); print(j)")
        Eq("2" & vbCrLf & "t" & vbCrLf & "0 + j*1" & vbCrLf, engine.g_printStr, "print output")
        ' print() returns its argument, so the last statement's answer is the printed value.
        Eq("0 + j*1", engine.g_CalPadAns, "print's value is the printed value")
    End Sub

    Public Sub VariablesUpdateAndReadBack()
        Dim f = OpenCalPad()
        Dim engine = Helpers.Engine(f)
        Dim table = f.DataSet1.Tables(0)
        Expect(engine, {{"a = 1", "1"}, {"A = a+1", "2"}, {"b_2 = 1+j", "1 + j*1"}, {"c = ""t""", "t"}})
        ' "A = a+1" updates the existing row "a" rather than adding a row, since Rows.Find here
        ' matches the name without regard to case.
        Eq("a:2:1,b_2:1 + j*1:2,c:t:3", String.Join(",", table.Rows.Cast(Of DataRow).Select(Function(r) r("Variable") & ":" & r("Value") & ":" & r("NO"))), "one row a name, NO its place")
        ' Edits made straight to the table show up in the next expression, because readVariable
        ' reads the row each time.
        table.Rows.Find("a")("Value") = "10"
        table.Rows.Find("b_2")("Value") = "2 - j*1"
        Expect(engine, {{"a*2", "20"}, {"b_2*j", "1 + j*2"}, {"c", "t"}})
        table.Rows.Find("a")("Value") = "ten"
        Eq("ten", Run(engine, "a"), "a value that is not a number is a string")
        f.DataSet1.Clear()
        Eq(Nothing, Run(engine, "a"), "cleared")
        ' After Clear, NO is Rows.Count + 1 = 1 again. The second "z = 1" updates the row, so the
        ' answer is "1".
        Eq("1", Run(engine, "z = 5; z = 1"), "a new table after Clear")
        Eq("1", table.Rows.Find("z")("NO").ToString, "NO starts again")
    End Sub

    Public Sub GraphPerRun()
        Dim f = OpenCalPad()
        Dim engine = Helpers.Engine(f)
        Dim chart = GraphOf(f).ChartGraph
        Eq("3", Run(engine, "graph(1,1, 2,4, 3,9)"), "point count")
        ' Each run resets graphNo, so the first graph() of this run clears the three-point graph.
        ' The answer "2" is the second graph's point count.
        Eq("2", Run(engine, "graph(0,0, 1,1); graph(-1,2, 5,6)"), "second run")
        Eq("graph1,graph2", String.Join(",", chart.Series.Cast(Of Object).Select(Function(s) CType(s, DataVisualization.Charting.Series).LegendText)), "the run replaced the earlier graph")
        Eq("graph1" & vbCrLf & "0, 0" & vbCrLf & "1, 1" & vbCrLf & "graph2" & vbCrLf & "-1, 2" & vbCrLf & "5, 6" & vbCrLf, GraphOf(f).TxtGraph.Text, "points listed")
        For Each bad In {"graph(1,2,3)", "graph(1,j)", "graph(1,""a"")"}
            Eq(Nothing, Run(engine, bad), bad)
        Next
        ' The argument check comes before the clearing step, so a rejected graph() leaves the
        ' earlier series in place.
        Eq(2, chart.Series.Count, "a failed graph() keeps the graphs")
    End Sub

End Module
