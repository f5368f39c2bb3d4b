' A find-and-replace dialog that works on the script text box of the frmScript that is frmMain's
' active MDI child. The two text-changed handlers decide which buttons may be used. Each action
' turns the case and whole-word check boxes into RichTextBoxFinds flags and calls Find from a
' start position. It then selects the match, so the selection carries the search position from one
' click to the next. Find Next searches after the selection, Replace searches from its start, and
' Replace All starts at the top and repeats until Find fails.
Option Strict Off
Option Explicit On
Public Class Find

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Find needs only search text, while Replace and Replace All also need replacement text;
    ''' clearing the search box disables all three.
    ''' </summary>
    Private Sub txtFind_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFind.TextChanged
        If Me.txtFind.Text <> "" Then
            cmdFind.Enabled = True
            If Me.txtReplace.Text <> "" Then
                cmdReplace.Enabled = True
                cmdReplaceAll.Enabled = True
            End If
        Else
            cmdFind.Enabled = False
            cmdReplace.Enabled = False
            cmdReplaceAll.Enabled = False
        End If
    End Sub

    Private Sub txtReplace_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReplace.TextChanged
        ' Both boxes must be non-empty for the replace buttons; the Find button's state is left to
        ' txtFind_TextChanged.
        If Me.txtFind.Text <> "" And Me.txtReplace.Text <> "" Then
            cmdReplace.Enabled = True
            cmdReplaceAll.Enabled = True
        Else
            cmdReplace.Enabled = False
            cmdReplaceAll.Enabled = False
        End If
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Dim Find As Integer
        Dim frmEdit As frmScript

        ' Option Strict Off allows the active child, typed as Form, to be assigned to a frmScript
        ' variable without a cast.
        frmEdit = frmMain.ActiveMdiChild
        ' Exactly one of the four tests matches each check-box combination. The search starts just
        ' past the current selection, so a selection at 10 with length 4 makes the search begin at
        ' 14, and repeated clicks step forward through the text.
        If chkCase.Checked And chkWord.Checked = False Then Find = frmEdit.txtScript.Find(txtFind.Text, frmEdit.txtScript.SelectionStart + frmEdit.txtScript.SelectionLength, RichTextBoxFinds.MatchCase)
        If chkCase.Checked And chkWord.Checked = True Then Find = frmEdit.txtScript.Find(txtFind.Text, frmEdit.txtScript.SelectionStart + frmEdit.txtScript.SelectionLength, RichTextBoxFinds.MatchCase Or RichTextBoxFinds.WholeWord)
        If chkCase.Checked = False And chkWord.Checked = True Then Find = frmEdit.txtScript.Find(txtFind.Text, frmEdit.txtScript.SelectionStart + frmEdit.txtScript.SelectionLength, RichTextBoxFinds.WholeWord)
        If chkCase.Checked = False And chkWord.Checked = False Then Find = frmEdit.txtScript.Find(txtFind.Text, frmEdit.txtScript.SelectionStart + frmEdit.txtScript.SelectionLength, RichTextBoxFinds.None)
        ' Mono's RichTextBox.Find returns the match without selecting it, as Windows' does.
        If Find <> -1 Then frmEdit.txtScript.Select(Find, txtFind.Text.Length)
        ' On failure the previous selection is left as it was.
        If Find = -1 Then
            MsgBox("Search text not found!", MsgBoxStyle.Exclamation)
        End If
        frmEdit.txtScript.Focus()
    End Sub

    Private Sub cmdReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReplace.Click
        Dim Find As Integer
        Dim frmEdit As frmScript

        frmEdit = frmMain.ActiveMdiChild
        ' The search starts at the selection, so a match that Find Next selected is the one
        ' replaced.
        If chkCase.Checked And chkWord.Checked = False Then Find = frmEdit.txtScript.Find(txtFind.Text, frmEdit.txtScript.SelectionStart, RichTextBoxFinds.MatchCase)
        If chkCase.Checked And chkWord.Checked = True Then Find = frmEdit.txtScript.Find(txtFind.Text, frmEdit.txtScript.SelectionStart, RichTextBoxFinds.MatchCase Or RichTextBoxFinds.WholeWord)
        If chkCase.Checked = False And chkWord.Checked = True Then Find = frmEdit.txtScript.Find(txtFind.Text, frmEdit.txtScript.SelectionStart, RichTextBoxFinds.WholeWord)
        If chkCase.Checked = False And chkWord.Checked = False Then Find = frmEdit.txtScript.Find(txtFind.Text, frmEdit.txtScript.SelectionStart, RichTextBoxFinds.None)
        ' The match is selected so that setting SelectedText below overwrites exactly the found
        ' text.
        If Find <> -1 Then frmEdit.txtScript.Select(Find, txtFind.Text.Length)
        If Find = -1 Then
            MsgBox("Search text not found!", MsgBoxStyle.Exclamation)
        Else
            frmEdit.txtScript.SelectedText = txtReplace.Text
        End If
        frmEdit.txtScript.Focus()
    End Sub

    Private Sub cmdReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReplaceAll.Click
        Dim Replacements As Integer
        Dim Find As Integer
        Dim frmEdit As frmScript

        frmEdit = frmMain.ActiveMdiChild
        ' The search starts at the top, so matches before the caret are replaced too.
        frmEdit.txtScript.Select(0, 0)
        ' The loop ends only through Exit While, once Find returns -1.
        While 1 <> 0
            If chkCase.Checked And chkWord.Checked = False Then Find = frmEdit.txtScript.Find(txtFind.Text, frmEdit.txtScript.SelectionStart + frmEdit.txtScript.SelectionLength, RichTextBoxFinds.MatchCase)
            If chkCase.Checked And chkWord.Checked = True Then Find = frmEdit.txtScript.Find(txtFind.Text, frmEdit.txtScript.SelectionStart + frmEdit.txtScript.SelectionLength, RichTextBoxFinds.MatchCase Or RichTextBoxFinds.WholeWord)
            If chkCase.Checked = False And chkWord.Checked = True Then Find = frmEdit.txtScript.Find(txtFind.Text, frmEdit.txtScript.SelectionStart + frmEdit.txtScript.SelectionLength, RichTextBoxFinds.WholeWord)
            If chkCase.Checked = False And chkWord.Checked = False Then Find = frmEdit.txtScript.Find(txtFind.Text, frmEdit.txtScript.SelectionStart + frmEdit.txtScript.SelectionLength, RichTextBoxFinds.None)
            If Find <> -1 Then frmEdit.txtScript.Select(Find, txtFind.Text.Length)
            If Find = -1 Then
                ' Zero replacements means the first search already failed.
                If Replacements = 0 Then MsgBox("Search text not found!", MsgBoxStyle.Exclamation) Else MsgBox("Replace Action Complete!", MsgBoxStyle.Information)
                Exit While
            Else
                ' After the match is overwritten, the caret sits at the end of the inserted text
                ' with a zero-length selection. The next search therefore starts after the
                ' replacement, and the new text is not searched again.
                frmEdit.txtScript.SelectedText = txtReplace.Text
            End If
            ' The count only chooses between the two closing messages.
            Replacements = Replacements + 1
        End While
        frmEdit.txtScript.Focus()
    End Sub

    Private Sub Find_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

End Class
