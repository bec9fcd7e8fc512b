Imports System.Data
Imports System.Windows.Forms

''' <summary>
''' Searches the text box in tgtTextBox, which the caller must assign before the dialog is used or
''' closed.
''' </summary>
Public Class formFind

    ''' <summary>
    ''' Holds the last search text, which is shown again in the combo box each time the dialog is
    ''' activated.
    ''' </summary>
    Public strFind As String = ""
    Public findStartPos As Integer = 0
    Public tgtTextBox As TextBox

    Dim findPos As Integer

    ''' <summary>
    ''' Closing only hides the dialog, so its search history survives. Turning HideSelection off
    ''' keeps the found text highlighted after focus moves away.
    ''' </summary>
    Private Sub formFind_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        tgtTextBox.HideSelection = False
        Me.Hide()
        e.Cancel = True
    End Sub

    Private Sub cmdFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindNext.Click
        strFind = cmbFindString.Text
        Call cmbItemCheck()
        ' The search starts after the current selection, so a repeated click moves past the
        ' current match.
        findStartPos = tgtTextBox.SelectionStart + tgtTextBox.SelectionLength
        If findStartPos >= tgtTextBox.TextLength Then
            MsgBox("テキストの最後に到達しました")
            Exit Sub
        End If
        findPos = tgtTextBox.Text.IndexOf(strFind, findStartPos, StringComparison.CurrentCultureIgnoreCase)
        If findPos >= 0 Then
            tgtTextBox.Select(findPos, strFind.Length)
            tgtTextBox.ScrollToCaret()
            tgtTextBox.Focus()
        Else
            MsgBox("テキストの最後に到達しました")
            ' Parks the caret at the end so the next forward click reports the end immediately.
            tgtTextBox.Select(tgtTextBox.TextLength, 0)
        End If
    End Sub

    Private Sub cmdFindRev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindRev.Click
        strFind = cmbFindString.Text
        Call cmbItemCheck()
        ' LastIndexOf accepts only matches lying wholly at or before this index. A match ending
        ' just before the selection is still found, but the current match is not.
        findStartPos = tgtTextBox.SelectionStart - 1
        If findStartPos < 0 Then
            MsgBox("テキストの先頭に到達しました")
            Exit Sub
        End If
        findPos = tgtTextBox.Text.LastIndexOf(strFind, findStartPos, StringComparison.CurrentCultureIgnoreCase)
        If findPos >= 0 Then
            tgtTextBox.Select(findPos, strFind.Length)
            tgtTextBox.ScrollToCaret()
            tgtTextBox.Focus()
        Else
            MsgBox("テキストの先頭に到達しました")
            tgtTextBox.Select(0, 0)
        End If

    End Sub

    ''' <summary>
    ''' Inserts the search text at the top of the history unless an entry already equals it ignoring
    ''' case.
    ''' </summary>
    Private Sub cmbItemCheck()
        Dim cmbCnt As Integer = Me.cmbFindString.Items.Count
        Dim i As Integer
        For i = 0 To cmbCnt - 1
            If Me.cmbFindString.Items.Item(i).ToString.Equals(Me.strFind, StringComparison.OrdinalIgnoreCase) Then
                Exit Sub
            End If
        Next
        Me.cmbFindString.Items.Insert(0, Me.strFind)
    End Sub


    Private Sub formFind_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        cmbFindString.Text = strFind
    End Sub

    Private Sub formFind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmbFindString_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFindString.SelectedIndexChanged

    End Sub
End Class
