' Opens scripts into new child editor windows and saves them back. Opening takes a path from
' CommandFilename, from a recent-file slot or from a file dialog. Plain text is read as it is,
' while a .dat file is decoded from its variable table and a stream of two-byte command codes into
' text, built up through AddLog in the shared txtX, Pre, NumCommd and FirstComm fields. The
' decoded text is converted from the Wildman dialect to ScriptLang before it is shown, and the
' path is kept in the window's Tag and pushed into the three recent-file slots. Saving writes text
' files directly and hands .dat paths to Compile.
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub OpenFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click, OpenToolStripButton.Click, R1ToolStripMenuItem.Click, R2ToolStripMenuItem.Click, R3ToolStripMenuItem.Click
        ' 255 marks that no dialect has been chosen; if nothing changes txtScriptLang during the
        ' open, the new window gets ScriptLang instead (see the end of this method).
        txtScriptLang = 255

        ' A path passed in through CommandFilename skips both the recent list and the dialog; it
        ' is cleared once used, so later opens ask again.
        Dim OpenFile As String = CommandFilename

        If (OpenFile = "") Then
            If sender.Equals(R1ToolStripMenuItem) Then
                OpenFile = RecentFile(1)
            ElseIf sender.Equals(R2ToolStripMenuItem) Then
                OpenFile = RecentFile(2)
            ElseIf sender.Equals(R3ToolStripMenuItem) Then
                OpenFile = RecentFile(3)
            Else
                Dim OpenScriptFile As New OpenFileDialog()

                OpenScriptFile.InitialDirectory = IntDir
                OpenScriptFile.Filter = "Script Files (cpscr*.dat)|cpscr*.dat|Script Files (*.dat)|*.dat|Text Files (*.txt)|*.txt"

                If OpenScriptFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    OpenFile = OpenScriptFile.FileName
                Else
                    Exit Sub
                End If

            End If
        End If

        CommandFilename = ""
        Status("Opening File...")

        ' The file type is decided only by the end of the path, case-sensitively, so "A.TXT" falls
        ' to the unknown-type branch.
        If OpenFile.EndsWith("txt") Then
            Dim text As String = ""
            Dim line As String

            Try
                ' Lines are joined again with vbCrLf, and the Finally block closes handle 1 even
                ' when the Catch exits the method.
                FileOpen(1, OpenFile, OpenMode.Input)
                Do Until EOF(1) = True
                    line = LineInput(1)
                    text = text & line & vbCrLf
                Loop

                frmLanguage.ShowDialog()

                txtX = text
            Catch ex As Exception
                MsgBox("Error opening text file.", vbCritical)
                Exit Sub
            Finally
                FileClose(1)
            End Try

        ElseIf OpenFile.EndsWith("dat") Then
            Dim WinScriptLang As Byte
            Dim Located As Long
            Dim FileData As String
            Dim bin1 As String
            Dim bin2 As String
            Dim matchtext As String
            Dim a As String
            Dim VarValue As Long
            Dim RefValue As Long
            Dim PairKey As String
            Dim VarNumber As Long

            Try
                Dim VarType As Long
                Dim X As Long
                Dim strLocation As String

                FileOpen(1, OpenFile, OpenMode.Binary)
                ' Only the first byte is read here; a script file must start with 12.
                FileGet(1, WinScriptLang)
                FileClose(1)

                If WinScriptLang <> 12 Then MsgBox("This is not a script file!", vbCritical) : Exit Sub

                FileData = ""
                Located = 0
                X = 0
                bin1 = ""
                bin2 = ""
                matchtext = ""
                VarValue = 0
                VarType = 0
                strLocation = ""
                RefValue = 0
                VarNumber = 0
                ReDim VarV(0 To 511)
                ReDim VarVID(0 To 511)
                ReDim VarRec(0 To 511)

                Pre = ""

                txtX = ""
                NumCommd = 0
                FirstComm = 0

                FileOpen(1, OpenFile, OpenMode.Binary)
                FileData = New String(Chr(0), 10000)
                ' FileGet positions are one-based, so &H2001 reads from byte offset &H2000; the
                ' table there holds 512 entries of 8 bytes (4096 bytes), well inside the
                ' 10000-character buffer.
                FileGet(1, FileData, &H2001)
                FileClose(1)
                For X = 0 To 511
                    ' Entry X keeps its type in bytes 1-4 and its value in bytes 5-8, so entry 3
                    ' is read from characters 25-28 and 29-32.
                    a = Mid$(FileData, (X * 8) + 1, 4)
                    VarType = CVL(a)
                    a = Mid$(FileData, (X * 8) + 5, 4)
                    VarValue = CVL(a)
                    VarV(X) = VarValue
                    VarVID(X) = VarType

                    ' Values of 1000 or more are looked up as "INT_" names in the first 262 Vars
                    ' entries, and the "INT_n" text stays if none matches; smaller values become
                    ' decimal text, with Mid dropping the space that Str puts before a positive
                    ' number.
                    If VarValue >= &H3E8 Then
                        matchtext = "INT_" & VarValue
                        For Located = 0 To 261
                            If Codesetup.Vars(Located).VarNum = matchtext Then
                                matchtext = Codesetup.Vars(Located).Text
                                Exit For
                            End If
                        Next
                    Else
                        matchtext = Mid(Str(VarValue), 2)
                    End If
                    strLocation = strLocation & "Var_" & X & " = " & matchtext
                    matchtext = Mid(Str(VarType), 2)
                    strLocation = strLocation & " , " & matchtext & LF
                Next 'X

                Dim fi As FileInfo

                fi = My.Computer.FileSystem.GetFileInfo(OpenFile)

                FileOpen(1, OpenFile, OpenMode.Binary)
                ' The whole file is read again as one string, sized from FileInfo.Length.
                FileData = New String(Chr(0), fi.Length)
                FileGet(1, FileData)
                FileClose(1)

                ' "START_SCRIPT" has no leading LF, so AddLog counts it as an argument, which
                ' brings NumCommd from -1 to 0.
                NumCommd = -1
                AddLog("START_SCRIPT")
                PairKey = ""
                Dim timesthrough As Integer

                timesthrough = 1

                ' timesthrough is raised before each read, so the first code comes from characters
                ' 3 and 4 and the first two bytes are never decoded; the bound keeps timesthrough
                ' + 1 within the file length.
                For X = 1 To (fi.Length \ 2) - 1

                    timesthrough = timesthrough + 2
                    ' Each byte becomes two hex digits, so bytes 0x0A and 0x1F give the key
                    ' "0A1F".
                    bin1 = Hex(Asc(Mid$(FileData, timesthrough, 1)))
                    Do Until Len(bin1) >= 2
                        bin1 = "0" & bin1
                    Loop

                    bin2 = Hex(Asc(Mid$(FileData, timesthrough + 1, 1)))
                    Do Until Len(bin2) >= 2
                        bin2 = "0" & bin2
                    Loop


                    matchtext = bin1 & bin2
                    PairKey = matchtext
                    For Located = 0 To 264
                        If Codesetup.Pairs(Located).PairNum = matchtext Then
                            matchtext = Codesetup.Pairs(Located).Text
                            Exit For
                        End If
                    Next
                    ' If no Pairs entry matched, matchtext still equals the key; keys ending in
                    ' "00" are exempt because they are variable references, handled next.
                    If PairKey = matchtext And Not matchtext.EndsWith("00") Then MsgBox("Found unkown command: " & matchtext & Codesetup.LF & "Not fatal, recompiling won't be a problem!", MsgBoxStyle.Exclamation)

                    If matchtext.EndsWith("00") Then
                        ' A second byte of 00 makes the first byte a variable index: "0500" reads
                        ' entry 5, whose type gives an INT_ name lookup (2), "VAR_n" (1) or "%n"
                        ' (0); any other type leaves the key as the text.
                        VarNumber = Val("&H" & matchtext.Substring(0, 2))
                        RefValue = VarV(VarNumber)

                        If VarVID(VarNumber) = 2 Then
                            matchtext = "INT_" & RefValue
                            For Located = 0 To 261
                                If Codesetup.Vars(Located).VarNum = matchtext Then
                                    matchtext = Codesetup.Vars(Located).Text
                                    Exit For
                                End If
                            Next
                        ElseIf VarVID(VarNumber) = 1 Then
                            matchtext = "VAR_" & RefValue
                        ElseIf VarVID(VarNumber) = 0 Then
                            matchtext = ("%" & RefValue)
                        End If
                    End If

                    ' A closing brace drops one tab before it is logged, so it lines up with its
                    ' opening line; an opening brace adds the tab after logging, so only the lines
                    ' inside are indented.
                    If matchtext = LF & "}" Then Pre = Mid(Pre, 2)
                    AddLog(matchtext)
                    If matchtext = LF & "{" Then Pre = Pre & vbTab
                    ' Decoding stops at ENDSCRIPT, and any bytes after it are ignored.
                    If matchtext = LF & "ENDSCRIPT" Then Exit For
                Next

            Catch ex As Exception
                FileClose(1)
                MsgBox("Error opening script!", vbCritical)
                Exit Sub
            End Try

            ' The two trailing spaces make sure the space search after the last number of an EVERY
            ' command finds a match.
            txtX = txtX & "  "

            Try
                Dim StartApos As Object, Apos, Astr As Integer

                StartApos = 1

                Do
                    ' InStr gives 0 when nothing is found, which makes StartApos 7 and ends the
                    ' loop; each number after "EVERY %" is raised by one, as is a directly
                    ' following " %" number, so "EVERY %4 %9 " becomes "EVERY %5 %10 ".
                    StartApos = InStr(StartApos, txtX, "EVERY %") + 7
                    If StartApos = 7 Then Exit Do
                    Apos = InStr(StartApos, txtX, " ")
                    Astr = Int(Mid(txtX, StartApos, Apos - StartApos)) + 1
                    txtX = Mid(txtX, 1, StartApos - 1) & Astr & Mid(txtX, Apos)
                    Apos = StartApos + Len(CStr(Astr))
                    If Mid(txtX, Apos, 2) = " %" Then
                        StartApos = Apos + 2
                        Apos = InStr(StartApos, txtX, " ")
                        Astr = Int(Mid(txtX, StartApos, Apos - StartApos)) + 1
                        txtX = Mid(txtX, 1, StartApos - 1) & Astr & Mid(txtX, Apos)
                    End If
                Loop
            Catch
                MsgBox("Error with Every Commands!")
            End Try
            Dim LanguageString As String

            ' A result starting with the marker means the conversion failed, and the unconverted
            ' Wildman text is kept.
            LanguageString = CLanguage(txtX, ScriptLangs.Wildman, ScriptLang)

            If LanguageString.Substring(0, 5) = Chr(3) & Chr(7) & "~#~" Then
                MsgBox("Unable to convert scripting language!", vbExclamation)
            Else
                txtX = LanguageString
            End If

        Else
            MsgBox("Unknown File Type!", vbCritical)
            Exit Sub

        End If

        Dim ScriptForm As New frmScript
        ScriptForm.MdiParent = Me

        ' The counter gives a numbered title, which is replaced by the file name once the window
        ' is shown.
        m_ChildFormNumber = m_ChildFormNumber + 1
        ScriptForm.Text = "Script " & m_ChildFormNumber

        ScriptForm.txtScript.Text = txtX

        ScriptForm.Show()

        ' LastIndexOf gives -1 when there is no separator, so the title becomes the whole path.
        ScriptForm.Text = "Script - '" & OpenFile.Substring(OpenFile.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1) & "'"

        ' Save writes back to this path without asking.
        ScriptForm.Tag = OpenFile

        If txtScriptLang = 255 Then
            ScriptForm.WinScriptLang = ScriptLang
        Else
            ScriptForm.WinScriptLang = txtScriptLang
        End If
        ' Colouring needs the shown window (Mono drops colours set before it) and its dialect.
        ScriptForm.Colour_All(1, 0)

        ScriptForm.WindowState = System.Windows.Forms.FormWindowState.Maximized

        ClipFade(False)

        ' The three slots are kept most-recent-first: a new path goes into slot 1 and the old slot
        ' 3 drops out. With slots A,B,C, opening B gives B,A,C, opening C gives C,B,A and opening
        ' A changes nothing. After an insert, slot 2 holds the old slot 1, so the later blocks do
        ' not fire.
        If RecentFile(1) <> OpenFile And RecentFile(2) <> OpenFile And RecentFile(3) <> OpenFile Then
            RecentFile(3) = RecentFile(2)
            RecentFile(2) = RecentFile(1)
            RecentFile(1) = OpenFile
        End If

        If RecentFile(2) = OpenFile Then
            RecentFile(3) = RecentFile(3)
            RecentFile(2) = RecentFile(1)
            RecentFile(1) = OpenFile
        End If

        If RecentFile(3) = OpenFile Then
            RecentFile(3) = RecentFile(1)
            RecentFile(2) = RecentFile(2)
            RecentFile(1) = OpenFile
        End If

        Status("File Opened")


    End Sub

    ''' <summary>
    ''' Text whose first two characters equal LF starts a new line: they are stripped, the rest is
    ''' written after the Pre indent, becomes FirstComm and resets NumCommd. Any other text is
    ''' appended to the same line as an argument and counted.
    ''' </summary>
    Public Sub AddLog(ByVal Text1 As String)
        If Mid(Text1, 1, 2) = LF Then
            txtX = txtX & LF & Pre & Mid$(Text1, 3) & " "
            FirstComm = Mid$(Text1, 3)
            NumCommd = 0
        Else
            txtX = txtX & Text1 & " "
            NumCommd = NumCommd + 1
            ' A "BOTH" argument relabels the line's first command as "IFBOTH".
            If Text1 = "BOTH" Then FirstComm = "IFBOTH"
        End If
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click, SaveToolStripMenuItem.Click, SaveToolStripButton.Click
        Childform = ActiveMdiChild

        Dim saveFileDialog1 As New SaveFileDialog()
        Dim SaveFile As String = ""

        If sender.Equals(SaveAsToolStripMenuItem) Then

        ElseIf sender.Equals(SaveToolStripButton) Then
            ' The toolbar Save button does nothing when no child windows are open.
            Childform = ActiveMdiChild

            Dim count As Integer = 0

            For Each OpenChild As Form In Me.MdiChildren
                count = count + 1
            Next

            If count = 0 Then Exit Sub
        End If

        ' Save with a known path writes straight to Tag; Save As, or a window without a path, goes
        ' through the dialog, which suggests the current path.
        If sender.Equals(SaveToolStripMenuItem) Or sender.Equals(SaveToolStripButton) Then
            If Childform.Tag = "" Then
                GoTo No
            End If
        Else
            GoTo No
        End If

        GoTo Yes
No:
        saveFileDialog1.InitialDirectory = IntDir
        saveFileDialog1.FileName = Childform.Tag
        saveFileDialog1.Filter = "Script Files (*.dat)|*.dat|Text Files (*.txt)|*.txt"

        If (saveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then

            SaveFile = saveFileDialog1.FileName
            GoTo SaveIt

        Else
            Exit Sub
        End If
Yes:
        SaveFile = Childform.Tag
SaveIt:

        ' The same case-sensitive ending test is used as when opening: .txt is written as it is,
        ' .dat goes to Compile, and any other ending saves nothing.
        If SaveFile.EndsWith("txt") Then
            Try
                FileOpen(1, SaveFile, OpenMode.Output)
                PrintLine(1, Childform.txtScript.Text)

            Catch ex As Exception
                MsgBox("Error saving text file.", vbCritical)
                Exit Sub
            Finally
                FileClose(1)
            End Try
        ElseIf SaveFile.EndsWith("dat") Then

            Compile(SaveFile)

        End If

    End Sub


End Class
