Imports System.Globalization
Imports System.Numerics
Imports System.Text.RegularExpressions

''' <summary>
''' The calculator engine behind the pads. It runs statements ("name = expression" or an
''' expression), keeps variables in the Variables table and draws graph() data in the graph window.
''' Values are complex numbers (imaginary part 0 means real) and strings.
''' </summary>
Public Class strFunc
    Implements IDisposable

    ' Set by formCalPAD_Load.
    Public dataGridVar As DataGridView
    Public dataTableVar As DataTable
    Public chartGraph As DataVisualization.Charting.Chart
    Public formGraph As formGraph
    Public textGraph As TextBox

    ''' <summary>CURR mode: formCalPAD shows real answers in currency format.</summary>
    Public PblnCurr As Boolean = False
    ''' <summary>Set by Help > Break: segCut stops before its next statement.</summary>
    Public PblnForceEnd As Boolean = False
    ''' <summary>The text of the last statement's value.</summary>
    Public g_CalPadAns As String = ""
    ''' <summary>What print() wrote, a line each.</summary>
    Public g_printStr As String = ""

    Private Shared ReadOnly inv As CultureInfo = CultureInfo.InvariantCulture
    Private Const NUMBER As String = "(?:[0-9]+\.?[0-9]*|\.[0-9]+)(?:[eE][+-]?[0-9]+)?"
    Private Shared ReadOnly numberRe As New Regex("\G" & NUMBER)
    Private Shared ReadOnly nameRe As New Regex("\G[A-Za-z][A-Za-z0-9_]*")
    Private Shared ReadOnly assignRe As New Regex("^\s*([A-Za-z][A-Za-z0-9_]*)\s*=(.*)$", RegexOptions.Singleline)
    ' The engine's complex form, "re + j*im" or "re - j*im".
    Private Shared ReadOnly complexRe As New Regex("^\s*(-?" & NUMBER & ")\s*([+-])\s*j\*(" & NUMBER & ")\s*$")
    ' ";" that is not inside a string literal.
    Private Shared ReadOnly statementEnd As New Regex(";(?=(?:[^""]*""[^""]*"")*[^""]*$)")

    ' A real argument takes the real function while its result is a number, else the complex one.
    Private Shared ReadOnly realFuncs As New Dictionary(Of String, Func(Of Double, Double)) From {
        {"sqrt", AddressOf Math.Sqrt}, {"exp", AddressOf Math.Exp}, {"log", AddressOf Math.Log},
        {"log10", AddressOf Math.Log10}, {"sin", AddressOf Math.Sin}, {"cos", AddressOf Math.Cos},
        {"tan", AddressOf Math.Tan}, {"asin", AddressOf Math.Asin}, {"acos", AddressOf Math.Acos},
        {"atan", AddressOf Math.Atan}, {"abs", AddressOf Math.Abs}}
    Private Shared ReadOnly complexFuncs As New Dictionary(Of String, Func(Of Complex, Complex)) From {
        {"sqrt", Function(z) If(z.Imaginary = 0, New Complex(0, Math.Sqrt(-z.Real)), Complex.Sqrt(z))}, ' a negative real: exactly imaginary
        {"exp", AddressOf Complex.Exp}, {"log", AddressOf Complex.Log}, {"log10", AddressOf Complex.Log10},
        {"sin", AddressOf Complex.Sin}, {"cos", AddressOf Complex.Cos}, {"tan", AddressOf Complex.Tan},
        {"asin", AddressOf Complex.Asin}, {"acos", AddressOf Complex.Acos}, {"atan", AddressOf Complex.Atan},
        {"abs", Function(z) Complex.Abs(z)}}

    Private graphNo As Integer      ' graph() calls so far in this run
    Private src As String           ' the expression being read
    Private pos As Integer          ' where in src

    ''' <summary>
    ''' Runs strText as statements separated by line breaks and ";". From "⇒" to the line end is an
    ''' earlier result and is skipped. setAns: the last value's text goes to g_CalPadAns. keepGraph:
    ''' graph() adds to the graphs of earlier runs instead of replacing them.
    ''' Returns False on the first error or on Break, and then g_CalPadAns is "".
    ''' </summary>
    Public Function segCut(ByVal strText As String, ByVal setAns As Boolean, ByVal keepGraph As Boolean) As Boolean
        If Not keepGraph Then graphNo = 0
        For Each line In Regex.Split(strText, "\r\n|\r|\n")
            If line.Contains("⇒") Then line = line.Substring(0, line.IndexOf("⇒"))
            For Each stmt In statementEnd.Split(line)
                If Trim(stmt) = "" Then Continue For
                Application.DoEvents()
                Dim ans As String
                Try
                    If PblnForceEnd Then Throw New OperationCanceledException("Break")
                    ans = ToText(runStatement(stmt))
                Catch ex As Exception
                    g_CalPadAns = ""
                    Return False
                End Try
                If setAns Then g_CalPadAns = ans
            Next
        Next
        Return True
    End Function

    ''' <summary>True for the engine's complex form "re ± j*im", with re and im set.</summary>
    Public Function ifComp(ByVal strText As String, ByRef re As Double, ByRef im As Double) As Boolean
        Dim m = complexRe.Match(strText)
        If Not m.Success Then Return False
        re = Double.Parse(m.Groups(1).Value, inv)
        im = Double.Parse(m.Groups(3).Value, inv) * If(m.Groups(2).Value = "-", -1, 1)
        Return True
    End Function

    ''' <summary>True for a plain real number.</summary>
    Public Function ifCurr(ByVal strText As String) As Boolean
        Dim d As Double
        Return Double.TryParse(strText, NumberStyles.Float, inv, d)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Nothing of its own to release: the grid, the table and the graph window are formCalPAD's.
    End Sub

    Private Function runStatement(ByVal stmt As String) As Object
        Dim m = assignRe.Match(stmt)
        If Not m.Success Then Return evaluate(stmt)
        Dim name = m.Groups(1).Value
        Dim key = name.ToLower()
        If key = "j" OrElse key = "pi" OrElse complexFuncs.ContainsKey(key) OrElse key = "print" OrElse key = "graph" Then
            Throw New ArgumentException(name & " cannot be assigned")
        End If
        Dim v = evaluate(m.Groups(2).Value)
        Dim row = dataTableVar.Rows.Find(name)
        If row Is Nothing Then
            ' NO is the row's place. The grid's new-row line is taken away while the row goes in:
            ' Mono's grid would show the added row in that line's place. Rows are sized from the
            ' font the cells draw with, 5 px over its height: Mono draws no text in a lower row.
            Dim userRows = dataGridVar.AllowUserToAddRows
            dataGridVar.AllowUserToAddRows = False
            dataTableVar.Rows.Add(name, ToText(v), dataTableVar.Rows.Count + 1)
            dataGridVar.AllowUserToAddRows = userRows
            For Each r As DataGridViewRow In dataGridVar.Rows
                r.Height = dataGridVar.DefaultCellStyle.Font.Height + 5
            Next
        Else
            row("Value") = ToText(v)
        End If
        Return v
    End Function

    Private Function evaluate(ByVal expression As String) As Object
        src = expression
        pos = 0
        Dim v = readSum()
        If peek() <> ChrW(0) Then Throw New FormatException("unexpected " & src.Substring(pos))
        Return v
    End Function

    ''' <summary>The next character that is not white space, ChrW(0) at the end.</summary>
    Private Function peek() As Char
        Do While pos < src.Length AndAlso Char.IsWhiteSpace(src(pos))
            pos += 1
        Loop
        Return If(pos < src.Length, src(pos), ChrW(0))
    End Function

    Private Function accept(ByVal c As Char) As Boolean
        If peek() <> c Then Return False
        pos += 1
        Return True
    End Function

    Private Function readSum() As Object
        Return readOperations("+-", AddressOf readProduct)
    End Function

    Private Function readProduct() As Object
        Return readOperations("*/", AddressOf readUnary)
    End Function

    ''' <summary>Operands joined by any of ops, from the left.</summary>
    Private Function readOperations(ByVal ops As String, ByVal readOperand As Func(Of Object)) As Object
        Dim v = readOperand()
        Do While ops.Contains(peek())
            Dim op = src(pos)
            pos += 1
            v = arith(op, v, readOperand())
        Loop
        Return v
    End Function

    ''' <summary>Unary minus, then ^ (right-associative, binding tighter than the minus).</summary>
    Private Function readUnary() As Object
        If accept("-"c) Then Return arith("-"c, Complex.Zero, readUnary())
        Dim v = readPrimary()
        If accept("^"c) Then Return arith("^"c, v, readUnary())
        Return v
    End Function

    Private Function readPrimary() As Object
        Dim c = peek()
        If accept("("c) Then
            Dim v = readSum()
            If Not accept(")"c) Then Throw New FormatException("missing )")
            Return v
        End If
        If c = """"c Then
            Dim closing = src.IndexOf(""""c, pos + 1)
            If closing < 0 Then Throw New FormatException("missing """)
            Dim s = src.Substring(pos + 1, closing - pos - 1)
            pos = closing + 1
            Return s
        End If
        Dim m = numberRe.Match(src, pos)
        If m.Success Then
            pos += m.Length
            Return New Complex(Double.Parse(m.Value, inv), 0)
        End If
        m = nameRe.Match(src, pos)
        If Not m.Success Then Throw New FormatException("unexpected " & src.Substring(pos))
        pos += m.Length
        Dim name = m.Value.ToLower()
        If accept("("c) Then
            Dim args As New List(Of Object)
            If Not accept(")"c) Then
                Do
                    args.Add(readSum())
                Loop While accept(","c)
                If Not accept(")"c) Then Throw New FormatException("missing )")
            End If
            Return callFunc(name, args)
        End If
        If name = "j" Then Return Complex.ImaginaryOne
        If name = "pi" Then Return New Complex(Math.PI, 0)
        Return readVariable(name)
    End Function

    ''' <summary>A variable's value, read from the table each time: numeric text is a number, the
    ''' complex form a complex number, anything else a string.</summary>
    Private Function readVariable(ByVal name As String) As Object
        Dim row = dataTableVar.Rows.Find(name)
        If row Is Nothing Then Throw New MissingMemberException(name & " is not defined")
        Dim text = row("Value").ToString()
        Dim re, im As Double
        If Double.TryParse(text, NumberStyles.Float, inv, re) Then Return New Complex(re, 0)
        If ifComp(text, re, im) Then Return New Complex(re, im)
        Return text
    End Function

    Private Function callFunc(ByVal name As String, ByVal args As List(Of Object)) As Object
        If name = "print" AndAlso args.Count = 1 Then
            g_printStr &= ToText(args(0)) & vbCrLf
            Return args(0)
        End If
        If name = "graph" Then Return graph(args)
        If Not complexFuncs.ContainsKey(name) OrElse args.Count <> 1 OrElse Not TypeOf args(0) Is Complex Then
            Throw New ArgumentException("wrong call of " & name)
        End If
        Dim z = DirectCast(args(0), Complex)
        Dim real = If(z.Imaginary = 0, realFuncs(name)(z.Real), Double.NaN)
        If Not Double.IsNaN(real) Then Return finite(New Complex(real, 0))
        Return finite(complexFuncs(name)(z))
    End Function

    ''' <summary>graph(x1, y1, x2, y2, ...): one line in the graph window, its points listed in the
    ''' text pane. The first graph() of a run clears the earlier ones. Its value is the point count.</summary>
    Private Function graph(ByVal args As List(Of Object)) As Object
        If args.Count Mod 2 <> 0 OrElse args.Any(Function(a) Not TypeOf a Is Complex OrElse DirectCast(a, Complex).Imaginary <> 0) Then
            Throw New ArgumentException("graph takes real x, y pairs")
        End If
        If graphNo = 0 Then
            chartGraph.Series.Clear()
            textGraph.Text = ""
        End If
        graphNo += 1
        Dim ser As New DataVisualization.Charting.Series With {
            .Name = "graph" & graphNo, .LegendText = "graph" & graphNo,
            .ChartType = DataVisualization.Charting.SeriesChartType.Line}
        Dim listing As New System.Text.StringBuilder(ser.LegendText & vbCrLf)
        For i = 0 To args.Count - 1 Step 2
            ser.Points.AddXY(DirectCast(args(i), Complex).Real, DirectCast(args(i + 1), Complex).Real)
            listing.Append(ToText(args(i)) & ", " & ToText(args(i + 1)) & vbCrLf)
        Next
        chartGraph.Series.Add(ser)
        textGraph.AppendText(listing.ToString())
        formGraph.Show()
        Return New Complex(args.Count \ 2, 0)
    End Function

    Private Shared Function arith(ByVal op As Char, ByVal a As Object, ByVal b As Object) As Object
        If Not (TypeOf a Is Complex AndAlso TypeOf b Is Complex) Then Throw New InvalidCastException("a string in arithmetic")
        Dim x = DirectCast(a, Complex)
        Dim y = DirectCast(b, Complex)
        Select Case op
            Case "+"c
                Return finite(x + y)
            Case "-"c
                Return finite(x - y)
            Case "*"c
                Return finite(x * y)
            Case "/"c
                If y = Complex.Zero Then Throw New DivideByZeroException()
                Return finite(x / y)
            Case Else
                ' Real powers stay real where they can, so 2^10 is exactly 1024.
                If x.Imaginary = 0 AndAlso y.Imaginary = 0 AndAlso (x.Real >= 0 OrElse y.Real = Math.Floor(y.Real)) Then
                    Return finite(New Complex(Math.Pow(x.Real, y.Real), 0))
                End If
                Return finite(Complex.Pow(x, y))
        End Select
    End Function

    Private Shared Function finite(ByVal z As Complex) As Complex
        If Double.IsNaN(z.Real) OrElse Double.IsInfinity(z.Real) OrElse Double.IsNaN(z.Imaginary) OrElse Double.IsInfinity(z.Imaginary) Then
            Throw New OverflowException("not a finite number")
        End If
        Return z
    End Function

    ''' <summary>A value as answer text: a real number in invariant culture, a complex number in the
    ''' form ifComp reads, a string as its characters.</summary>
    Private Shared Function ToText(ByVal v As Object) As String
        If TypeOf v Is String Then Return v
        Dim z = DirectCast(v, Complex)
        Dim text = z.Real.ToString("G15", inv)
        If z.Imaginary = 0 Then Return text
        Return text & If(z.Imaginary < 0, " - j*", " + j*") & Math.Abs(z.Imaginary).ToString("G15", inv)
    End Function

End Class
