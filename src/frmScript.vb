''' <summary>
''' Script editor window. Pressing Enter starts a new line with auto-indent. Moving the caret shows
''' either a syntax tip or a pick-list for the caret's line. Editing the text recolours that line
''' through Colour_Text, and Colour_All runs Colour_Text over many lines. Line text is turned into
''' Wildman form with CLanguage before keyword matching, and the result is turned back into
''' WinScriptLang before display. The shared flags Changed and DoubleChanged let the handlers ignore
''' the selection and text events that the code raises itself while it moves the selection to colour
''' text.
''' </summary>
Public Class frmScript
    ''' <summary>
    ''' Language of this window. It is compared with ScriptLangs members and passed to CLanguage as
    ''' the source or target language.
    ''' </summary>
    Public WinScriptLang As Byte

    Private SelectionChange As Integer
    ''' <summary>
    ''' Set from the key code in KeyDown and read in TextChanged, which skips recolouring for
    ''' control codes below 32 other than 8 (Backspace).
    ''' </summary>
    Private LastCharacter As Char
    ''' <summary>
    ''' True while Colour_Text or a list insertion moves the selection, so that SelectionChanged
    ''' ignores those moves.
    ''' </summary>
    Private Changed As Boolean
    ''' <summary>
    ''' Held True for the whole of Colour_All; SelectionChanged and TextChanged both return at once
    ''' while it is set.
    ''' </summary>
    Private DoubleChanged As Boolean

    ''' <summary>
    ''' Kinds of list Add_Items can fill; only DoCommands fills anything.
    ''' </summary>
    Enum InteliItems
        DoCommands
        Tribes
    End Enum


    Private Sub txtScript_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtScript.KeyDown
        Dim LastPos As Integer
        Dim Pos As Integer
        Dim Indent As Integer
        Dim Put As String
        If e.KeyCode = Keys.Enter Then
            LastPos = txtScript.SelectionStart
            Pos = LastPos
            ' Mid is 1-based, so starting at Pos = SelectionStart reads the character just before
            ' the caret. The scan walks back to the previous CR or LF, counting every tab and "{"
            ' on the line. For example, "\t\tIF x {" with the caret at its end gives Indent 3.
            Do
                If Pos = 0 Then Exit Do
                If Mid(txtScript.Text, Pos, 1) = vbTab Then
                    Indent = Indent + 1
                ElseIf Mid(txtScript.Text, Pos, 1) = "{" Then
                    Indent = Indent + 1
                ElseIf (Mid(txtScript.Text, Pos, 1) = vbCr) Or (Mid(txtScript.Text, Pos, 1) = vbLf) Then
                    Exit Do
                End If
                Pos = Pos - 1
            Loop
            ' A line feed followed by one tab per counted level; setting SelectedText replaces any
            ' selected text with it.
            Put = LF & New String(vbTab, Indent)
            txtScript.SelectedText = Put
            ' Mono's RichTextBox repaints only the caret's line after a line break is inserted,
            ' which would leave the lines below drawn stale.
            txtScript.Invalidate()
            ' Without this the RichTextBox would also insert its own line break (under Mono
            ' Handled alone does not stop it; SuppressKeyPress sets Handled too).
            e.SuppressKeyPress = True
        End If
        ' This is the key code, not the typed character: Enter gives 13 and Backspace gives 8,
        ' which is what TextChanged tests.
        LastCharacter = Chr(e.KeyCode)
    End Sub

    Private Sub txtScript_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtScript.KeyPress

    End Sub

    Private Sub txtScript_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles txtScript.MouseWheel
        ' Under Mono RemoveAll leaves a tip shown with Show on screen, so it is hidden as well.
        SyntaxTip.RemoveAll() : SyntaxTip.Hide(txtScript)
        ' The tip and list are placed at caret pixel positions, so they are hidden once the view
        ' scrolls.
        lstItems.Visible = False
    End Sub

    Private Sub txtScript_SelectionChanged(sender As Object, e As System.EventArgs) Handles txtScript.SelectionChanged
        If DoubleChanged = True Then Exit Sub
        If Changed = True Then Exit Sub

        Dim X As Integer
        Dim Y As Integer
        Dim Point As Drawing.Point
        Try
            frmMain.ClipFade(False)
            SyntaxTip.RemoveAll() : SyntaxTip.Hide(txtScript)
            lstItems.Visible = False
            ' Pixel position of the character before the caret, or (0,0) at the very start. Adding
            ' txtScript.Top/Left makes it form-relative, and Y sits one font height plus 5 pixels
            ' below the character.
            Point = If(txtScript.SelectionStart > 0, txtScript.GetPositionFromCharIndex(txtScript.SelectionStart - 1), New Drawing.Point)
            Y = txtScript.Top + Point.Y + txtScript.Font.Height + 5
            X = txtScript.Left + Point.X
            If txtScript.SelectionStart = 0 Then Exit Sub
            Dim Pos, Caret As Integer
            ' Pos is the start of the caret's line: the index after the previous LF, or 0 when
            ' LastIndexOf returns -1. Caret then becomes the whole line's length. For "AB\nDO X"
            ' with the caret at 7, Pos is 3 and the length is 4, giving "DO X".
            Pos = txtScript.Text.LastIndexOf(vbLf, txtScript.SelectionStart - 1) + 1
            Caret = txtScript.Text.IndexOf(vbLf, Pos)
            If Caret = -1 Then Caret = txtScript.TextLength
            Caret = Caret - Pos
            Dim txt As String = txtScript.Text.Substring(Pos, Caret)
            ' Backspace, tab, LF and CR are stripped and the rest uppercased, so indentation and
            ' case do not affect the matches below.
            txt = Replace(txt, ControlChars.Back, "")
            txt = Replace(txt, vbTab, "")
            txt = Replace(txt, vbLf, "")
            txt = Replace(txt, vbCr, "")
            txt = UCase(txt)
            ' All keyword tests below are written in Wildman form, so the line is converted into
            ' it first.
            txt = CLanguage(txt, WinScriptLang, ScriptLangs.Wildman)
            If txt = vbNullString Then Exit Sub
            If txt.StartsWith("DO ") Then
                ' Only a line that is exactly "DO " after stripping opens the command list;
                ' anything typed after the space goes to the tip lookup instead.
                If txt = "DO " Then
                    Add_Items(InteliItems.DoCommands)
                    GoTo showintelliitems
                Else
                    txt = txt.Remove(0, 3)
                    ' Next do the dectection
                    Dim Loc As Integer = InStr(txt, " ")
                    txt = Mid(txt, 1, Loc)
                    txt = RTrim(txt)
                    ' NumTips is an inclusive last index here and in Add_Items.
                    For i = 0 To NumTips
                        If Tooltips(i).Find = txt Then
                            txt = CLanguage(txt, ScriptLangs.Wildman, CType(WinScriptLang, ScriptLangs))
                            txt &= Tooltips(i).Put
                            txt &= vbCr & vbCr & "  description: "
                            txt &= Tooltips(i).Description
                            GoTo showtooltip
                        End If
                    Next
                    ' No tooltip entry matched the word, so nothing is shown.
                    Exit Sub
                End If
            ElseIf txt.StartsWith("INCREMENT ") Then
                ' Each of these keywords must be followed by a space to match, and its fixed tip
                ' text replaces the line text.
                txt = "INCREMENT (Variable) (Value)"
                txt &= vbCr & vbCr & "  description: Adds an integer onto a variable."
            ElseIf txt.StartsWith("DECREMENT ") Then
                txt = "DECREMENT (Variable) (Value)"
                txt &= vbCr & vbCr & "  description: Subtracts an integer off a variable."

            ElseIf txt.StartsWith("MULTIPLY ") Then
                txt = "MULTIPLY (Variable) (Value)"
                txt &= vbCr & vbCr & "  description: Multiplys a variable by an integer."

            ElseIf txt.StartsWith("DIVIDE ") Then
                txt = "DIVIDE (Variable) (Value)"
                txt &= vbCr & vbCr & "  description: Divides a variable by an integer."

            ElseIf txt.StartsWith("EVERY ") Then
                txt = "EVERY (Value) [Value]"
                txt &= vbCr & vbCr & "  description: Executes code in the every block every time it reaches the specified time."

            ElseIf txt.StartsWith("SET ") Then
                txt = "SET (Variable) [Value]"
                txt &= vbCr & vbCr & "  description: Sets a variable to a value."

            Else : Exit Sub
            End If

showtooltip:
            ' The tip text is converted to the window language and is shown only when ShowTooltips
            ' is True.
            txt = CLanguage(txt, ScriptLangs.Wildman, CType(WinScriptLang, ScriptLangs))
            If ShowTooltips = True Then SyntaxTip.Show(txt, txtScript, X, Y)
            Exit Sub
showintelliitems:
            lstItems.Left = X
            lstItems.Top = Y
            ' Rows are taken as 17 pixels each, capped at 102 (six rows); an empty list gets
            ' height 0.
            If lstItems.Items.Count > 6 Then
                lstItems.Height = 102
            Else
                lstItems.Height = 17 * lstItems.Items.Count
            End If
            lstItems.Visible = True
        Finally
        End Try

    End Sub

    Private Sub txtScript_TextChanged(sender As Object, e As System.EventArgs) Handles txtScript.TextChanged
        If DoubleChanged = True Then Exit Sub
        frmMain.ClipFade(False)
        ' Control keys other than Backspace skip recolouring; Enter (13) is one of them, since
        ' KeyDown has already inserted the new line itself.
        If (Asc(LastCharacter) <> 8) And Asc(LastCharacter) < 32 Then Exit Sub
        Stabilize()
        Colour_Text()
        DeStabilize()
    End Sub

    Private Sub frmScript_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Result As MsgBoxResult
        ' Any close that raises FormClosing asks first; Cancel keeps the window open.
        Result = MsgBox("Are you sure you want to close this script?", MsgBoxStyle.OkCancel)
        If Result = MsgBoxResult.Cancel Then
            e.Cancel = True
        End If
    End Sub

    Private Sub cmsScript_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmsScript.Opening
        ' Each opening copies the enabled state of the main form's matching Edit items onto this
        ' context menu.
        If frmMain.UndoToolStripMenuItem.Enabled = True Then
            Me.UndoToolStripMenuItem.Enabled = True
        Else
            Me.UndoToolStripMenuItem.Enabled = False
        End If

        If frmMain.RedoToolStripMenuItem.Enabled = True Then
            Me.RedoToolStripMenuItem.Enabled = True
        Else
            Me.RedoToolStripMenuItem.Enabled = False
        End If

        If frmMain.CutToolStripMenuItem.Enabled = True Then
            Me.CutToolStripMenuItem.Enabled = True
        Else
            Me.CutToolStripMenuItem.Enabled = False
        End If

        If frmMain.CopyToolStripMenuItem.Enabled = True Then
            Me.CopyToolStripMenuItem.Enabled = True
        Else
            Me.CopyToolStripMenuItem.Enabled = False
        End If

        If frmMain.PasteToolStripMenuItem.Enabled = True Then
            Me.PasteToolStripMenuItem.Enabled = True
        Else
            Me.PasteToolStripMenuItem.Enabled = False
        End If

        If frmMain.SelectAllToolStripMenuItem.Enabled = True Then
            Me.SelectAllToolStripMenuItem.Enabled = True
        Else
            Me.SelectAllToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub UndoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        txtScript.Undo()
    End Sub

    Private Sub RedoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RedoToolStripMenuItem.Click
        txtScript.Redo()
    End Sub

    Private Sub CutToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CutToolStripMenuItem.Click
        My.Computer.Clipboard.SetText(txtScript.SelectedText)
        txtScript.SelectedText = ""
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        My.Computer.Clipboard.SetText(txtScript.SelectedText)
    End Sub

    Private Sub PasteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        Dim StartPoint As Integer
        Dim EndPoint As Integer
        StartPoint = txtScript.SelectionStart
        ' The caret before and after insertion brackets the pasted text.
        txtScript.SelectedText = My.Computer.Clipboard.GetText(TextDataFormat.Text)
        EndPoint = txtScript.SelectionStart

        Stabilize()
        ' StartPoint + 1 is used because Colour_All hands Start to InStr, which counts from 1.
        Colour_All(StartPoint + 1, EndPoint)
        DeStabilize()
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        txtScript.SelectAll()
    End Sub

    Private Sub frmScript_MouseHover(sender As Object, e As System.EventArgs) Handles Me.MouseHover
        If WinScriptLang = ScriptLangs.Wildman Then
            ' The language name is padded with 20 spaces in the main status label.
            frmMain.LangToolStripStatusLabel.Text = "Wildman Scripting" + Space(20)
        ElseIf WinScriptLang = ScriptLangs.Alacn Then
            frmMain.LangToolStripStatusLabel.Text = "Alacn Scripting" + Space(20)
        ElseIf WinScriptLang = ScriptLangs.Simple Then
            frmMain.LangToolStripStatusLabel.Text = "Simple Scripting" + Space(20)
        End If
    End Sub

    Private Sub lstItems_DoubleClick(sender As System.Object, e As System.EventArgs) Handles lstItems.DoubleClick
        Dim StartPoint As Integer
        Dim IntVar As Boolean
        StartPoint = txtScript.SelectionStart

        Stabilize()
        ' Keeps SelectionChanged from reopening a popup while the item is inserted.
        Changed = True
        ' Tag 1 marks a variable list, whose names had "INT_" stripped. The prefix is put back,
        ' except for Simple-language names starting with "ATTR".
        If lstItems.Tag = 1 Then
            If WinScriptLang = ScriptLangs.Simple And lstItems.Text.StartsWith("ATTR") = True Then
                txtScript.SelectedText = lstItems.Text
                IntVar = False
            Else
                txtScript.SelectedText = "INT_" & lstItems.Text
                IntVar = True
            End If
        Else
            txtScript.SelectedText = lstItems.Text
            IntVar = False
        End If
        DeStabilize()

        lstItems.Visible = False
        txtScript.Refresh()

        If IntVar = True Then
            ' 4 is the length of "INT_". For example, StartPoint 10 and item "HEALTH" insert
            ' "INT_HEALTH" and leave the caret at 20.
            txtScript.SelectionStart = StartPoint + lstItems.Text.Length + 4
        Else
            txtScript.SelectionStart = StartPoint + lstItems.Text.Length
        End If
        Changed = False
    End Sub

    ' Intelisence Commands
    Sub Add_Items(ByVal Item As InteliItems)
        ' Fills the list with every tooltip command name in the window language. Tag 0 tells
        ' DoubleClick to insert the name unchanged.
        lstItems.Items.Clear()
        If Item = InteliItems.DoCommands Then
            For i As Integer = 0 To NumTips
                lstItems.Items.Add(CLanguage(Tooltips(i).Find, ScriptLangs.Wildman, CType(WinScriptLang, ScriptLangs)))
            Next
            lstItems.Tag = 0
        End If

    End Sub

    ''' <summary>
    ''' Recolours only the caret's line. The line is set to black first, then keywords go blue, then
    ''' variables red, then a "//" comment green; later colours overwrite earlier ones. The
    ''' selection is not restored here.
    ''' </summary>
    Sub Colour_Text()
        Changed = True
        If txtScript.SelectionStart = 0 Then Changed = False : Exit Sub
        Dim Pos, Caret As Integer
        Pos = txtScript.Text.LastIndexOf(vbLf, txtScript.SelectionStart - 1) + 1
        Caret = txtScript.Text.IndexOf(vbLf, Pos)
        If Caret = -1 Then Caret = txtScript.TextLength
        Caret = Caret - Pos
        Dim txt As String = txtScript.Text.Substring(Pos, Caret)
        ' to := uppercase txt
        Dim tmp As String
        ' Matching uses this uppercased copy so keywords are found in any case.
        tmp = UCase(txt)
        txtScript.SelectionStart = Pos
        txtScript.SelectionLength = Caret
        txtScript.SelectionColor = Drawing.Color.Black

        ' This is so I can scroll though all the commands that could caues a problem;
        Dim X As Integer
        Dim Text As String
        Dim StartLoc As Integer
        ' InStr finds only the first occurrence of each keyword on the line, and a match may lie
        ' inside a longer word.
        For X = 0 To 13
            Select Case X
                Case 0 : Text = "IF "
                Case 1 : Text = "ENDIF"
                Case 2 : Text = "{"
                Case 3 : Text = "}"
                Case 4 : Text = "ELSE"
                Case 5 : Text = "EVERY"
                Case 6 : Text = "DO "
                Case 7 : Text = "SET "
                Case 8 : Text = "INCREMENT"
                Case 9 : Text = "DECREMENT"
                Case 10 : Text = "MULTIPLY"
                Case 11 : Text = "DIVIDE"
                Case 12 : Text = "START_SCRIPT"
                Case 13 : Text = "ENDSCRIPT"
                Case Else : GoTo skipcolour
            End Select
            StartLoc = InStr(tmp, Text)
            If StartLoc > 0 Then
                ' InStr is 1-based, so subtracting 1 gives the text index. For a line starting at
                ' 40 with "  IF x", StartLoc 3 gives index 42.
                txtScript.SelectionStart = Pos + StartLoc - 1
                txtScript.SelectionLength = Text.Length
                txtScript.SelectionColor = Drawing.Color.Blue
            End If
        Next
skipcolour:
        Dim i As Integer
        Dim Find As String
        ' Every recorded variable name is converted to the window language and coloured at its
        ' first occurrence on the line.
        For i = 0 To VarNumOn - 1
            Find = CLanguage(Vars(i).Text, ScriptLangs.Wildman, CType(WinScriptLang, ScriptLangs))
            StartLoc = InStr(tmp, Find)
            If StartLoc > 0 Then
                txtScript.SelectionStart = Pos + StartLoc - 1
                txtScript.SelectionLength = Find.Length
                txtScript.SelectionColor = Drawing.Color.Red
            End If
        Next
        ' Finaly do a comment check:
        StartLoc = InStr(tmp, "//")
        If StartLoc > 0 Then
            txtScript.SelectionStart = Pos + StartLoc - 1
            ' This length covers from "//" to the line's end. For a 10-character line with "//" at
            ' position 5, it colours indices 4 to 9.
            txtScript.SelectionLength = (Caret - StartLoc) + 1
            txtScript.SelectionColor = Drawing.Color.Green

        End If
        ' Lets SelectionChanged react to the caret again.
        Changed = False
    End Sub

    Sub Colour_All(Optional ByVal Start As Integer = 1, Optional ByVal Length As Integer = 0)
        ' Suppresses the selection and text handlers for the whole run, since each Colour_Text
        ' call moves the selection.
        DoubleChanged = True
        If Length = 0 Then Length = txtScript.TextLength
        Dim i As Integer = Start
        Dim OldPos As Integer = txtScript.SelectionStart
        frmMain.ToolStripProgressBar.Maximum = txtScript.TextLength
        frmMain.ToolStripProgressBar.Visible = True
        ' The loop below starts at the first line feed, so the line holding Start is coloured here.
        txtScript.SelectionStart = Start
        Colour_Text()
        Do
            ' InStr gives the 1-based position of the next LF. After i + 1, i is a 0-based index
            ' just inside the following line. For an LF at index 4, InStr returns 5, and caret 6
            ' falls in the line that starts at 5, which Colour_Text then finds with LastIndexOf.
            ' The next search also resumes past that LF.
            i = InStr(i, txtScript.Text, vbLf)
            If i > 0 And i < Start + Length Then
                i = i + 1
                txtScript.SelectionStart = i
                Colour_Text()
            Else
                Exit Do
            End If
            ' Math.Min keeps Value from exceeding Maximum.
            frmMain.ToolStripProgressBar.Value = Math.Min(i, frmMain.ToolStripProgressBar.Maximum)
        Loop
        frmMain.ToolStripProgressBar.Visible = False
        ' The caller's caret is restored with nothing selected.
        txtScript.SelectionStart = OldPos
        txtScript.SelectionLength = 0
        DoubleChanged = False
    End Sub

    Private Sub ListVariablesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ListVariablesToolStripMenuItem.Click
        Dim Y As Integer
        Dim X As Integer
        Dim Point = If(txtScript.SelectionStart > 0, txtScript.GetPositionFromCharIndex(txtScript.SelectionStart - 1), New Drawing.Point)
        Y = txtScript.Top + Point.Y + txtScript.Font.Height + 5
        X = txtScript.Left + Point.X


        lstItems.Items.Clear()
        lstItems.Tag = 1
        Dim Temp As String
        Dim i As Integer
        For i = 0 To VarNumOn - 1
            Temp = CLanguage(Vars(i).Text, ScriptLangs.Wildman, CType(WinScriptLang, ScriptLangs))
            ' "INT_" is dropped for display; DoubleClick adds it back because Tag is 1.
            If Temp.StartsWith("INT_") Then
                Temp = Temp.Remove(0, 4)
            End If
            lstItems.Items.Add(Temp)
        Next

        lstItems.Left = X
        lstItems.Top = Y
        If lstItems.Items.Count > 6 Then
            lstItems.Height = 102
        Else
            lstItems.Height = 17 * lstItems.Items.Count
        End If
        lstItems.Visible = True
    End Sub

End Class
