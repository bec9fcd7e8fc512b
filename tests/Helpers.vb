Imports System.Reflection

''' <summary>
''' What the tests share: the program's main window as the program makes it, its private parts,
''' raising its controls' events, the Ctrl key on the X display, and answering modal dialogs.
''' </summary>
Module Helpers

    ''' <summary>The text of the last dialog Answer closed (a message box's message, else its title).</summary>
    Public lastMessage As String
    ''' <summary>The last dialog Answer closed.</summary>
    Public lastDialog As Form
    Private ReadOnly answerTimers As New List(Of Timer)
    Private Const ANY_MEMBER As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance

    Sub Check(ByVal condition As Boolean, ByVal what As String)
        If Not condition Then Throw New Exception("failed: " & what)
    End Sub

    Sub Eq(ByVal expected As Object, ByVal actual As Object, ByVal what As String)
        If Not Equals(expected, actual) Then
            Throw New Exception(String.Format("{0}: expected [{1}] but was [{2}]", what, expected, actual))
        End If
    End Sub

    ''' <summary>formCalPAD as the program makes it: created, shown and loaded.</summary>
    Function OpenCalPad() As formCalPAD
        Dim f As New formCalPAD
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>A field of owner's class or of a class it derives from.</summary>
    Function Field(Of T)(ByVal owner As Object, ByVal name As String) As T
        Dim type = owner.GetType()
        Do While type.GetField(name, ANY_MEMBER) Is Nothing
            type = type.BaseType
        Loop
        Return CType(type.GetField(name, ANY_MEMBER).GetValue(owner), T)
    End Function

    Function Engine(ByVal f As formCalPAD) As strFunc
        Return Field(Of strFunc)(f, "strFunc0")
    End Function

    Function GraphOf(ByVal f As formCalPAD) As formGraph
        Return Field(Of formGraph)(f, "formGraph0")
    End Function

    ''' <summary>Raises a control's event the way Windows Forms does, through its On... method.</summary>
    Sub Raise(ByVal ctrl As Control, ByVal eventName As String, ByVal e As EventArgs)
        ctrl.GetType().GetMethod("On" & eventName, ANY_MEMBER).Invoke(ctrl, {e})
    End Sub

    Function Press(ByVal box As TextBox, ByVal key As Char) As KeyPressEventArgs
        Dim e As New KeyPressEventArgs(key)
        Raise(box, "KeyPress", e)
        Return e
    End Function

    Sub KeyDown(ByVal ctrl As Control, ByVal keyData As Keys)
        Raise(ctrl, "KeyDown", New KeyEventArgs(keyData))
    End Sub

    ''' <summary>Types line at the end of the pad and presses Enter; returns the pad's text.</summary>
    Function EnterLine(ByVal pad As TextBox, ByVal line As String) As String
        pad.Select(pad.TextLength, 0)
        pad.SelectedText = line
        Press(pad, ChrW(13))
        Return pad.Text
    End Function

    ''' <summary>One turn of the mouse wheel over ctrl, up or down.</summary>
    Sub Wheel(ByVal ctrl As Control, ByVal up As Boolean)
        Raise(ctrl, "MouseWheel", New HandledMouseEventArgs(MouseButtons.None, 0, 0, 0, If(up, 120, -120)))
    End Sub

    ''' <summary>Presses keys (xdotool's names, such as "ctrl+a") on the X display with target
    ''' focused, as a user does.</summary>
    Sub PressKeys(ByVal target As Control, ByVal keys As String)
        target.FindForm().Activate()
        target.Focus()
        Pump()
        Process.Start("xdotool", "key " & keys).WaitForExit()
        Pump()
    End Sub

    Private Sub Pump()
        For i = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>Holds Ctrl down on the X display (xdotool) while action runs, as a user does.</summary>
    Sub WithCtrl(ByVal window As Form, ByVal action As Action)
        window.Activate()
        SetCtrl(True)
        Try
            action()
        Finally
            SetCtrl(False)
        End Try
    End Sub

    Private Sub SetCtrl(ByVal down As Boolean)
        Process.Start("xdotool", If(down, "keydown ctrl", "keyup ctrl")).WaitForExit()
        Dim limit = Now.AddSeconds(5)
        Do While ((Control.ModifierKeys And Keys.Control) = Keys.Control) <> down AndAlso Now < limit
            Application.DoEvents()
        Loop
        Check(((Control.ModifierKeys And Keys.Control) = Keys.Control) = down, "Ctrl key " & If(down, "down", "up"))
    End Sub

    ''' <summary>
    ''' Answers the next modal dialog (message box, file, print or About dialog) as a user would:
    ''' once it is up, runs prepare on it, then clicks its button with that text.
    ''' </summary>
    Sub Answer(ByVal buttonText As String, Optional ByVal prepare As Action(Of Form) = Nothing)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick,
            Sub()
                Dim dlg = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.Modal)
                Dim button = If(dlg Is Nothing, Nothing, Descendants(dlg).OfType(Of Button).FirstOrDefault(Function(b) b.Text = buttonText))
                If button Is Nothing Then Return
                t.Stop()
                Dim message = dlg.GetType().GetField("msgbox_text", ANY_MEMBER)
                lastMessage = If(message Is Nothing, dlg.Text, CStr(message.GetValue(dlg)))
                lastDialog = dlg
                If prepare IsNot Nothing Then prepare(dlg)
                button.PerformClick()
            End Sub
        answerTimers.Add(t)
        t.Start()
    End Sub

    Function Descendants(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Descendants(c)))
    End Function

    ''' <summary>After each test: no dialog answer left waiting, no window left open.</summary>
    Sub CleanUp()
        For Each t In answerTimers
            t.Dispose()
        Next
        answerTimers.Clear()
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        Application.DoEvents()
    End Sub

End Module
