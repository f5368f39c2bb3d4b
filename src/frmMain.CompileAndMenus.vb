' Turns the active script window's text into a fixed-size binary file, and keeps the editor's
' menus and status bar in step with the open script windows. Compile converts the text to the
' Wildman dialect and strips comments and line breaks. It then emits two bytes per token through
' WriteAway and interns INT_, VAR_ and % operands through CreateNewVar. Finally it writes the
' variable table that CreateNewVar built. VarRec, VarV, VarVID and NumVars are shared by those two
' methods, and Compile resets them before each run. Most menu handlers end by calling ClipFade,
' which recomputes which items are enabled.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compiles the active script into Filename; on failure it selects the offending word in the
    ''' editor or reports an error instead of finishing the file.
    ''' </summary>
    Public Sub Compile(ByVal Filename As String)
        CFunctions.Status("Compiling...")
        Childform = CType(ActiveMdiChild, frmScript)
        Dim U, PairText, LineText, Temp As String
        Dim LineID, TempID, ch, i, CheckID, TempID2 As Long
        Dim Num As Integer
        Dim PX As Object
        Dim PX2 As Integer
        Dim j As Integer
        Dim sw As String
        Dim i2, i3 As Long
        ' The trailing space ensures the last token is followed by a space, which the tokenizer
        ' below needs to find its end.
        If Not Childform.txtScript.Text.EndsWith(" ") Then Childform.txtScript.Text = Childform.txtScript.Text & " "
        ' The three arrays hold 512 variable slots (0 to 511), and the table written at the end
        ' always covers all of them.
        ReDim VarV(511)
        ReDim VarVID(511)
        ReDim VarRec(511)
        LineText = ""
        U = ""
        PairText = ""
        TempID = 0
        Temp = ""
        TempID2 = 0
        ch = 0
        Num = 0
        LineID = 0
        i = 0
        CheckID = 0
        Dim txt As String
        ' A block of 12552 zero characters is written first so the file has its full size before
        ' tokens and the variable table are placed into it.
        txt = New String(Chr(0), 12552)
        U = Childform.txtScript.Text
        U = CLanguage(U, Childform.WinScriptLang, ScriptLangs.Wildman)
        PX = 1
        Do
            ' Each pass removes from "//" up to, but not including, the next line feed, so the
            ' line break survives and separates tokens.
            PX = InStr(PX, U, "//")
            If PX = 0 Then Exit Do
            PX2 = InStr(PX, U, vbLf)
            ' With no line feed after the last comment, one is appended and the cut runs to the
            ' end of the text.
            If PX2 = 0 Then
                U = U & vbLf
                PX2 = U.Length
            End If
            If PX <> 0 Then
                U = U.Remove(PX - 1, PX2 - PX)
            Else : Exit Do
            End If
        Loop
        U = Replace(U, vbCr, " ")
        U = Replace(U, vbLf, " ")
        U = Replace(U, vbTab, " ")

        ' The decompiler shows each EVERY number one higher than stored, so one is taken off
        ' here. A number that loses a digit is padded with a space, e.g. "%10 " gives "%9  ".
        U = U & "  "
        Try
            PX = 1
            Do
                PX = InStr(PX, U, "EVERY %", vbBinaryCompare) + 7
                If PX = 7 Then Exit Do
                PX2 = InStr(PX, U, " ")
                ' PX starts just past "EVERY %", since InStr plus 7 skips those 7 characters; a
                ' miss gives 0 + 7 = 7, which ends the loop.
                Num = Int(Mid$(U, PX, PX2 - PX)) - 1
                Mid(U, PX, PX2 - PX) = LSet(Num, PX2 - PX)
                ' A second operand written as " %n" right after the first is lowered by one the
                ' same way.
                If Mid$(U, PX2, 2) = " %" Then
                    PX = PX2 + 2
                    PX2 = InStr(PX, U, " ")
                    Num = Int(Mid$(U, PX, PX2 - PX)) - 1
                    Mid(U, PX, PX2 - PX) = LSet(Num, PX2 - PX)
                End If
            Loop
        Catch
            ' Any non-numeric value after "EVERY %" makes Int throw and ends all EVERY adjustment,
            ' but compiling still goes on.
            MsgBox("Error with Every Commands!")
        End Try
        NumVars = 0
        Try
            ' Printing to a freshly created file empties any old content before the zero block is
            ' written; the file is then reopened for byte-level writes.
            FileOpen(1, Filename, OpenMode.Output) : Print(1, txt) : FileClose(1)
            FileOpen(1, Filename, OpenMode.Binary)
            CheckID = Childform.txtScript.TextLength
            TempID = 0
            Do
                ch = CheckID - Childform.txtScript.TextLength
                ' Tokens are split on single spaces; runs of spaces give empty tokens, which the
                ' length test below skips.
                LineID = InStr(U, " ")
                LineText = UCase(Mid$(U, 1, LineID - 1))
                If LineText.StartsWith(LF) Then LineText = Mid$(LineText, 3)
                If LineText.StartsWith(vbCr) Then LineText = Mid$(LineText, 2)
                If LineText.StartsWith(vbLf) Then LineText = Mid$(LineText, 2)
                U = Mid$(U, LineID + 1)
                If LineText.Length > 0 And LineText <> LF Then
                    Temp = ""
                    If LineText = "START_SCRIPT" Then Temp = "0C00"
                    j = 0
                    ' Pairs entries 0 to 164 are matched case-insensitively, and the first match
                    ' gives the token's 4-hex-digit code, replacing the START_SCRIPT default.
                    Do While j <= 164
                        PairText = Pairs(j).Text
                        If PairText.StartsWith(LF) Then PairText = Mid$(PairText, 3)
                        If UCase$(PairText) = UCase$(LineText) Then
                            Temp = Pairs(j).PairNum : Exit Do
                        End If
                        j = j + 1
                    Loop
                    If Temp = "" Then
                        If Mid$(LineText, 1, 4) = "INT_" Then
                            j = 0
                            ' Vars has entries 0 to 261. A named INT_ takes its value from the 5th
                            ' character of VarNum onward.
                            Do While j <= 261
                                If Vars(j).Text = LineText Then
                                    TempID = CreateNewVar(Vars(j).Text, Val(Mid(Vars(j).VarNum, 5)), 2)
                                    Temp = Hex(TempID)
                                    ' The ID is padded to two hex digits, then zeros are added on
                                    ' the right, so ID 5 gives "05" then "0500", which WriteAway
                                    ' emits as bytes 05 and 00.
                                    If Temp.Length < 2 Then Temp = "0" & Temp
                                    Do While Temp.Length < 4
                                        Temp = Temp & "0"
                                    Loop
                                    Exit Do
                                End If
                                j = j + 1
                            Loop
                            ' An INT_ word not in Vars is accepted only when the text after "INT_"
                            ' has a positive numeric value, which becomes the variable's value.
                            If Temp = "" Then
                                If Val(Mid$(LineText, 5)) > 0 Then
                                    TempID = CreateNewVar(LineText, Val(Mid(LineText, 5)), 2)
                                    Temp = Hex(TempID)
                                    If Temp.Length < 2 Then Temp = "0" & Temp
                                    Do While Temp.Length < 4
                                        Temp = Temp & "0"
                                    Loop
                                End If
                            End If
                        End If
                        If Mid$(LineText, 1, 4) = "VAR_" Then
                            ' VAR_ words are registered as type 1 and % words as type 0, with the
                            ' digits after the prefix as the value; a name with no digits gets
                            ' value 0.
                            TempID = CreateNewVar(LineText, Val(Mid(LineText, 5)), 1)
                            Temp = Hex(TempID)
                            If Temp.Length < 2 Then Temp = "0" & Temp
                            Do While Temp.Length < 4
                                Temp = Temp & "0"
                            Loop
                        End If
                        If Mid$(LineText, 1, 1) = "%" Then
                            TempID = CreateNewVar(LineText, Val(Mid(LineText, 2)), 0)
                            Temp = Hex(TempID)
                            If Temp.Length < 2 Then Temp = "0" & Temp
                            Do While Temp.Length < 4
                                Temp = Temp & "0"
                            Loop
                        End If
                    End If
                    If Temp = "" Then
                        ' A token that is not a known word but is exactly 4 characters long is
                        ' emitted as a raw hex pair.
                        If LineText.Length <> 4 Then
                            ' U has lost its comments and may come from another dialect, so the
                            ' word is found in the script: its first use outside a // comment.
                            ch = System.Text.RegularExpressions.Regex.Match(Childform.txtScript.Text, "^(?:(?!//).)*?(?<!\S)(" & System.Text.RegularExpressions.Regex.Escape(LineText) & ")(?!\S)", System.Text.RegularExpressions.RegexOptions.Multiline Or System.Text.RegularExpressions.RegexOptions.IgnoreCase).Groups(1).Index
                            Childform.txtScript.SelectionStart = ch
                            Childform.txtScript.SelectionLength = LineText.Length
                            Childform.txtScript.Focus() : Childform.txtScript.Refresh()
                            MsgBox("ERROR while compiling! Unknown command: " & LineText, MsgBoxStyle.Exclamation)
                            FileClose(1) : Exit Sub
                        Else : Temp = LineText
                        End If
                    End If
                    ' Each WriteAway call adds two bytes at the current file position, so the code
                    ' area fills from the start of the file in token order.
                    WriteAway(Temp, Filename)
                End If
                If U.Length = 0 Then Exit Do
            Loop
            ' The user may stop here; closing the file leaves the partly written output on disk.
            If NumVars > 256 Then
                If MsgBox("Warning: this script uses more than 256 variables! It will cause errors in the compiled script! Continue?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then MsgBox("Compiling cancelled", MsgBoxStyle.Information) : FileClose(1) : Exit Sub
            End If
            sw = "" : j = 0
            Do
                i2 = VarV(j) : i3 = VarVID(j)
                ' Slots at or beyond NumVars are written as zeros, so stale values from a previous
                ' compile never reach the file.
                If NumVars - 1 < j Then i2 = 0 : i3 = 0
                ' Each entry is the type followed by the value, both in the MKL form.
                sw = sw & CFunctions.MKL(i3) & CFunctions.MKL(i2)
                j = j + 1
            Loop While j <= 511
            ' FilePut positions are 1-based, so the table starts right after the first 8192 bytes.
            FilePut(1, sw, 8193)
            FileClose(1)
            MsgBox("'" & Filename & "' was compiled successfully!", MsgBoxStyle.Information)
            CFunctions.Status("File Saved")
        Catch
            ' This also catches running past the 512 variable slots, since CreateNewVar then
            ' indexes outside the arrays.
            MsgBox("Compile Failed! : Unknown Error", MsgBoxStyle.Critical) : FileClose(1) : CFunctions.Status("Compile Error!")
        End Try
    End Sub

    ''' <summary>
    ''' Takes the first four characters as two hex byte values and writes them in order at the
    ''' current position of file 1; Filename is not used.
    ''' </summary>
    Sub WriteAway(ByVal Hex2Int As String, ByVal Filename As String)
        Dim TX1, TX2 As Byte, TX_char As String = ""

        TX1 = Val("&H" & Mid$(Hex2Int, 1, 2))
        TX2 = Val("&H" & Mid$(Hex2Int, 3, 2))
        TX_char = Chr(TX1) & Chr(TX2)
        FilePut(1, TX_char)
    End Sub
    Function CreateNewVar(ByVal TXT As String, ByVal VarValue As Long, ByVal VarType As Long) As Long 'Return var's ID
        Dim i As Integer
        ' The search runs to NumVars inclusive, so it also checks the empty slot about to be
        ' filled; a match needs the same text, type and value.
        For i = 0 To NumVars
            If VarRec(i) = TXT And VarVID(i) = VarType And VarV(i) = VarValue Then CreateNewVar = i : Exit Function
        Next
        ' A new entry takes the next free slot, and its index is returned as the variable ID used
        ' in the emitted code.
        VarRec(NumVars) = TXT : VarV(NumVars) = VarValue : VarVID(NumVars) = VarType : CreateNewVar = NumVars : NumVars = NumVars + 1
    End Function

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closing the main window asks each script once and ends the program; Mono's
        ' Application.Exit asks twice and then leaves the program running without a window.
        Me.Close()
    End Sub

    ''' <summary>
    ''' FormClosing is set when called while a child is closing, because that child still appears in
    ''' MdiChildren and must not be counted.
    ''' </summary>
    Sub ClipFade(Optional ByVal FormClosing As Boolean = False)
        ' Errors are ignored, so a missing active child does not stop the remaining menu states
        ' from being set.
        On Error Resume Next
        Childform = CType(ActiveMdiChild, frmScript)
        Dim FormCount As Integer
        Dim I As Form
        For Each I In Me.MdiChildren
            FormCount = FormCount + 1
        Next
        If FormClosing = True Then FormCount = FormCount - 1

        If FormCount > 0 Then
            If Childform.txtScript.SelectionLength > 0 Then
                CutToolStripMenuItem.Enabled = True
                CopyToolStripMenuItem.Enabled = True
            Else
                CutToolStripMenuItem.Enabled = False
                CopyToolStripMenuItem.Enabled = False
            End If
        Else
            CutToolStripMenuItem.Enabled = False
            CopyToolStripMenuItem.Enabled = False
        End If
        ' Paste needs both clipboard text and an open script window.
        If My.Computer.Clipboard.ContainsText And FormCount > 0 Then
            PasteToolStripMenuItem.Enabled = True
        Else
            PasteToolStripMenuItem.Enabled = False
        End If
        If FormCount > 0 Then
            If Childform.txtScript.CanUndo Then
                UndoToolStripMenuItem.Enabled = True
            Else
                UndoToolStripMenuItem.Enabled = False
            End If
        Else
            UndoToolStripMenuItem.Enabled = False
        End If
        If FormCount > 0 Then
            If Childform.txtScript.CanRedo Then
                RedoToolStripMenuItem.Enabled = True
            Else
                RedoToolStripMenuItem.Enabled = False
            End If
        Else
            RedoToolStripMenuItem.Enabled = False
        End If

        If FormCount > 0 Then
            IntelliSenseToolStripMenuItem.Enabled = True
            SelectAllToolStripMenuItem.Enabled = True
            FindToolStripMenuItem.Enabled = True
            SaveAsToolStripMenuItem.Enabled = True
            SaveToolStripMenuItem.Enabled = True
            PrintToolStripMenuItem.Enabled = True
            PrintPreviewToolStripMenuItem.Enabled = True
            PrintSetupToolStripMenuItem.Enabled = True
            AutoScriptToolStripMenuItem.Enabled = True
            WildmanScriptingToolStripMenuItem.Enabled = True
            AlacnScriptingToolStripMenuItem.Enabled = True
            SimpleScriptingToolStripMenuItem.Enabled = True
            ScriptCheckerToolStripMenuItem.Enabled = True
            ' The status label shows the active child's dialect, padded with 20 spaces.
            If Childform.WinScriptLang = ScriptLangs.Wildman Then
                LangToolStripStatusLabel.Text = "Wildman Scripting" & Space(20)
            ElseIf Childform.WinScriptLang = ScriptLangs.Alacn Then
                LangToolStripStatusLabel.Text = "Alacn Scripting" & Space(20)
            ElseIf Childform.WinScriptLang = ScriptLangs.Simple Then
                LangToolStripStatusLabel.Text = "Simple Scripting" & Space(20)
            End If
        Else
            IntelliSenseToolStripMenuItem.Enabled = False
            SelectAllToolStripMenuItem.Enabled = False
            FindToolStripMenuItem.Enabled = False
            SaveAsToolStripMenuItem.Enabled = False
            SaveToolStripMenuItem.Enabled = False
            PrintToolStripMenuItem.Enabled = False
            PrintPreviewToolStripMenuItem.Enabled = False
            PrintSetupToolStripMenuItem.Enabled = False
            AutoScriptToolStripMenuItem.Enabled = False
            WildmanScriptingToolStripMenuItem.Enabled = False
            AlacnScriptingToolStripMenuItem.Enabled = False
            SimpleScriptingToolStripMenuItem.Enabled = False
            ScriptCheckerToolStripMenuItem.Enabled = False
            LangToolStripStatusLabel.Text = "" & Space(20)
        End If
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        Childform.txtScript.Cut()
        ClipFade()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        My.Computer.Clipboard.SetText(Childform.txtScript.SelectedText)
        ClipFade()
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        Dim Fr, S As Integer
        Fr = Childform.txtScript.SelectionStart
        ' Replacing SelectedText inserts the clipboard text at the caret, so Fr and S bracket the
        ' pasted text for recolouring.
        Childform.txtScript.SelectedText = My.Computer.Clipboard.GetText(TextDataFormat.Text)
        S = Childform.txtScript.SelectionStart

        ' Colour_All runs between Stabilize and DeStabilize, as it does after a language switch.
        Stabilize()
        Childform.Colour_All(Fr, S)
        DeStabilize()

        ClipFade()
    End Sub

    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBarToolStripMenuItem.Click
        ToolStrip.Visible = ToolBarToolStripMenuItem.Checked
    End Sub

    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusBarToolStripMenuItem.Click
        StatusStrip.Visible = StatusBarToolStripMenuItem.Checked
    End Sub

    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click
        LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub TileVerticalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileVerticalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileHorizontalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArrangeIconsToolStripMenuItem.Click
        LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllToolStripMenuItem.Click
        Dim Child As Form
        ' Each child is asked to close in turn.
        For Each Child In Me.MdiChildren
            Child.Close()
        Next
    End Sub
    Public Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click

    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Settings are passed to ExeSettings with False on closing, the counterpart of the True
        ' call made at load.
        ExeSettings(False)
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Setup_Code()
        ClipFade()
        IntDir = "C:\Program Files\Bullfrog\Populous\Levels\"

        ShowTooltips = True
        ' This runs before RecentFile is read below, so the recent-file items reflect what
        ' ExeSettings(True) set.
        ExeSettings(True)

        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) \ 2
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) \ 2

        If RecentFile(1) = "" And RecentFile(2) = "" And RecentFile(3) = "" Then
            ToolStripSeparator15.Visible = False
        Else
            ToolStripSeparator15.Visible = True
        End If
        If RecentFile(1) = "" Then
            R1ToolStripMenuItem.Visible = False
        Else
            R1ToolStripMenuItem.Visible = True
            ' Mid starting at Length - 12 for 13 characters shows the last 13 characters of the
            ' path, e.g. a 30-character path shows characters 18 to 30.
            R1ToolStripMenuItem.Text = "&1 - '" & Mid$(RecentFile(1), RecentFile(1).Length - 12, 13) & "'"
        End If
        If RecentFile(2) = "" Then
            R2ToolStripMenuItem.Visible = False
        Else
            R2ToolStripMenuItem.Visible = True
            R2ToolStripMenuItem.Text = "&2 - '" & Mid$(RecentFile(2), RecentFile(2).Length - 12, 13) & "'"
        End If
        If RecentFile(3) = "" Then
            R3ToolStripMenuItem.Visible = False
        Else
            R3ToolStripMenuItem.Visible = True
            R3ToolStripMenuItem.Text = "&3 - '" & Mid$(RecentFile(3), RecentFile(3).Length - 12, 13) & "'"
        End If
        Dim Parameter As String
        Dim Fileo As String
        Parameter = ""
        Fileo = ""
        ' Parameter is empty, so every argument matches and the last command-line argument becomes
        ' the file to open.
        For Each I As String In My.Application.CommandLineArgs
            If I.ToLower.StartsWith(Parameter) Then Fileo = I.Remove(0, Parameter.Length)
        Next
        If Not Fileo = "" Then
            CommandFilename = Fileo
            ' The name goes through CommandFilename so OpenFile can run as if the Open menu item
            ' had been clicked.
            OpenFile(OpenToolStripMenuItem, EventArgs.Empty)
        End If
    End Sub


    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        Childform.txtScript.SelectAll()
        ClipFade()
    End Sub

    Private Sub MenuStrip_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip.ItemClicked
        ClipFade()
    End Sub

    Private Sub FindToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindToolStripMenuItem.Click
        Find.Show()
    End Sub

    Private Sub AlacnScriptingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlacnScriptingToolStripMenuItem.Click
        Childform = CType(ActiveMdiChild, frmScript)
        Dim N As String = CLanguage(Childform.txtScript.Text, Childform.WinScriptLang, ScriptLangs.Alacn)
        Dim SL As Integer
        ' A Nothing result or one shorter than 5 characters skips the marker check and is applied
        ' as the converted text.
        If N = Nothing Then
        ElseIf N.Length < 5 Then
        ElseIf N.Substring(0, 5) = Chr(3) & Chr(7) & "~#~" Then
            N = N.Remove(0, 6)
            SL = N.Substring(0, N.IndexOf(" "))
            ' The number of characters removed equals the digit count of SL, so this strips the
            ' start position and leaves the length field first after trimming.
            N = N.Remove(0, SL.ToString.Length)
            N = LTrim$(N)
            Dim EL As Integer
            EL = N.Substring(0, N.IndexOf(" "))
            MsgBox("IF Statment could not be converted!", MsgBoxStyle.Exclamation)
            Childform.txtScript.SelectionStart = SL
            Childform.txtScript.SelectionLength = EL + 1
            Exit Sub
        End If
        Childform.txtScript.Text = N
        Childform.WinScriptLang = ScriptLangs.Alacn
        WildmanScriptingToolStripMenuItem.Checked = False
        AlacnScriptingToolStripMenuItem.Checked = True
        SimpleScriptingToolStripMenuItem.Checked = False
        LangToolStripStatusLabel.Text = "Alacn Scripting" & Space(20)
        ' Pending window messages are handled before recolouring the whole text.
        Application.DoEvents()
        Stabilize()
        Childform.Colour_All(1, 0)
        DeStabilize()
    End Sub
End Class
