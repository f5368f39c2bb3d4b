''' <summary>
''' Drives the editor's file handling through its menus: new scripts per dialect, compiling to a
''' .dat and reopening it, refusing a non-script file, halting a compile on an unknown command,
''' opening a text file under a chosen dialect and saving a copy, and settings that outlast a
''' restart. Source is a Wildman script with nested IF and EVERY blocks used as compile input, and
''' Words reduces text to its tokens so content that returns with other indentation or line breaks
''' still compares equal. Tests that change the shared ScriptLang or ShowTooltips set them back to
''' Wildman and True afterwards.
''' </summary>
Public Class FileTests

    Private Const Source As String = "START_SCRIPT" & vbLf & "{" & vbLf & vbTab & "IF > INT_BLOODLUST %0" & vbLf & vbTab & "{" & vbLf & vbTab & vbTab & "SET VAR_3 INT_MY_MANA" & vbLf & vbTab & vbTab & "DO STATE_DEFEND ON" & vbLf & vbTab & "}" & vbLf & vbTab & "ENDIF" & vbLf & vbTab & "EVERY %10" & vbLf & vbTab & "{" & vbLf & vbTab & "}" & vbLf & vbTab & "EVERY %100 %5" & vbLf & vbTab & "{" & vbLf & vbTab & "}" & vbLf & "}" & vbLf & "ENDSCRIPT"

    Private Function Words(ByVal Text As String) As String
        ' Splitting on spaces, tabs, CR and LF with empty entries dropped turns "IF  =" & vbCrLf &
        ' vbTab & "X" into "IF = X"; only word order and spelling are left to compare.
        Return String.Join(" ", Text.Split({" "c, vbTab, vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries))
    End Function

    <Fact>
    Public Sub NewScriptUsesTheDefaultDialect()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Dim Lines As New List(Of String)
                   For Each Lang In {Scripter.Codesetup.ScriptLangs.Wildman, Scripter.Codesetup.ScriptLangs.Alacn, Scripter.Codesetup.ScriptLangs.Simple}
                       ' The shared default dialect is set before each New, so the window must
                       ' take the dialect in force when it is created; Lines(2), the third line of
                       ' each template, holds its opening IF in that dialect's syntax.
                       Scripter.CFunctions.ScriptLang = Lang
                       Main.NewToolStripButton.PerformClick()
                       Dim Script As Scripter.frmScript = Main.ActiveMdiChild
                       Assert.Equal(CInt(Lang), CInt(Script.WinScriptLang))
                       Lines.Add(Script.txtScript.Lines(2).Trim())
                   Next
                   Assert.Equal({"IF = INT_GAME_TIME %0", "IF ( INT_GAME_TURN == 0 )", "IF INT_GAME_TURN = 0 THEN"}, Lines.ToArray())
                   Scripter.CFunctions.ScriptLang = Scripter.Codesetup.ScriptLangs.Wildman
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub CompiledScriptOpensAgainWithTheSameCommands()
        Dim Dat As String = Ui.TempFile("cpscr001.dat")
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Dim Script As Scripter.frmScript = Ui.NewScript(Main)
                   ' An empty script compiles too.
                   Script.txtScript.Text = ""
                   Dim Empty As String = Ui.TempFile("cpscr003.dat")
                   ' Tag holds the path Save writes to, so the save goes straight to that file and
                   ' each success message quotes it.
                   Script.Tag = Empty
                   Main.SaveToolStripMenuItem.PerformClick()
                   Script.txtScript.Text = Source
                   Script.Tag = Dat
                   Main.SaveToolStripMenuItem.PerformClick()
                   Assert.Equal({"'" & Empty & "' was compiled successfully!", "'" & Dat & "' was compiled successfully!"}, Ui.Messages.ToArray())
                   Ui.CloseEditor()
               End Sub)
        Dim Bytes As Byte() = File.ReadAllBytes(Dat)
        Assert.Equal(12552, Bytes.Length)
        Assert.Equal({&HC, 0, &HEB, 3, &HE8, 3, &HF4, 3}, Bytes.Take(8).Select(Function(b) CInt(b)).ToArray())
        ' The first variable, INT_BLOODLUST, is a named INT (kind 2) holding 1246.
        Assert.Equal({2, 0, 0, 0, &HDE, 4, 0, 0}, Bytes.Skip(8192).Take(8).Select(Function(b) CInt(b)).ToArray())
        Ui.Run(Sub()
                   ' Opening the .dat shows it as script text again under a title with only the
                   ' file name; indentation and line breaks may differ, so just the word sequence
                   ' must match Source.
                   Dim Main = Ui.Editor(Dat)
                   Dim Script As Scripter.frmScript = Main.ActiveMdiChild
                   Assert.Equal("Script - '" & Path.GetFileName(Dat) & "'", Script.Text)
                   Assert.Equal(Words(Source), Words(Script.txtScript.Text))
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub FileThatIsNotAScriptIsRefused()
        Dim Dat As String = Ui.TempFile("other.dat")
        ' New Byte(100) declares an upper bound, so the file has 101 zero bytes, which the editor
        ' refuses to open.
        File.WriteAllBytes(Dat, New Byte(100) {})
        Ui.Run(Sub()
                   Ui.Editor(Dat)
                   Assert.Equal("This is not a script file!", Ui.Messages.First())
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub UnknownWordStopsTheCompile()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   For Each Lang In {Scripter.Codesetup.ScriptLangs.Wildman, Scripter.Codesetup.ScriptLangs.Alacn, Scripter.Codesetup.ScriptLangs.Simple}
                       Scripter.CFunctions.ScriptLang = Lang
                       Dim Script As Scripter.frmScript = Ui.NewScript(Main)
                       ' In the template's main block, after its comment.
                       Script.txtScript.Text = Script.txtScript.Text.Replace("main script code *******************************", "main script code ******************************* STATE_NOWHERE" & vbLf & vbTab & vbTab & "DO STATE_NOWHERE ON")
                       Script.Tag = Ui.TempFile("cpscr002.dat")
                       Main.SaveToolStripMenuItem.PerformClick()
                       Assert.Equal("ERROR while compiling! Unknown command: STATE_NOWHERE", Ui.Messages.Last())
                       ' The error selects the unknown word in the DO line, not its first
                       ' appearance in the comment: IndexOf finds "DO STATE_NOWHERE" and + 3 skips
                       ' "DO ".
                       Assert.Equal(Script.txtScript.Text.IndexOf("DO STATE_NOWHERE") + 3, Script.txtScript.SelectionStart)
                       Assert.Equal("STATE_NOWHERE", Script.txtScript.SelectedText)
                   Next
                   Scripter.CFunctions.ScriptLang = Scripter.Codesetup.ScriptLangs.Wildman
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub ExitAsksOncePerScript()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Ui.NewScript(Main)
                   Ui.Replies.Enqueue(DialogResult.Cancel)
                   ' Exit asks once for the single open script; the queued Cancel keeps both that
                   ' script and the main window open.
                   Main.ExitToolStripMenuItem.PerformClick()
                   Ui.Pump()
                   Assert.Single(Ui.Messages)
                   Assert.Single(Main.MdiChildren)
                   Assert.True(Main.Visible)
                   ' The second Exit, with no Cancel queued, asks again and disposes the main
                   ' form, so two messages in all.
                   Main.ExitToolStripMenuItem.PerformClick()
                   Ui.Pump()
                   Assert.Equal(2, Ui.Messages.Count)
                   Assert.True(Main.IsDisposed)
                   ' Clearing the My.Forms default instance makes the next access build a new main
                   ' form instead of returning the disposed one.
                   Scripter.My.MyProject.Forms.frmMain = Nothing
               End Sub)
    End Sub

    <Fact>
    Public Sub TextFileOpensInTheChosenDialectAndSavesAs()
        Dim Txt As String = Ui.TempFile("script.txt")
        Dim Copy As String = Path.Combine(Path.GetDirectoryName(Txt), "copy.txt")
        File.WriteAllText(Txt, "START_SCRIPT" & vbCrLf & "{" & vbCrLf & vbTab & "IF ( INT_GAME_TURN == 0 )" & vbCrLf)
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   ' The first recent-file slot is emptied so the check below can only pass if
                   ' opening Txt recorded it there.
                   Scripter.CFunctions.RecentFile(1) = ""
                   Ui.FileNames.Enqueue(Txt)
                   Ui.OnForm = Sub(Shown)
                                   ' Only the dialect dialog is answered, choosing Alacn; every
                                   ' other form passes through untouched.
                                   Dim Ask = TryCast(Shown, Scripter.frmLanguage)
                                   If Ask Is Nothing Then Exit Sub
                                   Ask.rdbAlacn.Checked = True
                                   Ask.OK_Button.PerformClick()
                               End Sub
                   Main.OpenToolStripMenuItem.PerformClick()
                   Dim Script As Scripter.frmScript = Main.ActiveMdiChild
                   ' The window keeps the chosen Alacn, numbered 1, and the Alacn text is left as
                   ' it was written.
                   Assert.Equal(1, Script.WinScriptLang)
                   Assert.Contains("IF ( INT_GAME_TURN == 0 )", Script.txtScript.Text)
                   Assert.Equal(Txt, Scripter.CFunctions.RecentFile(1))
                   Ui.FileNames.Enqueue(Copy)
                   Main.SaveAsToolStripMenuItem.PerformClick()
                   Ui.CloseEditor()
               End Sub)
        ' The copy saved under another name holds the same words as the original.
        Assert.Equal(Words(File.ReadAllText(Txt)), Words(File.ReadAllText(Copy)))
    End Sub

    <Fact>
    Public Sub SettingsAndRecentFilesHoldAfterARestart()
        Dim Txt As String = Ui.TempFile("recent.txt")
        File.WriteAllText(Txt, "START_SCRIPT" & vbCrLf)
        ' The temp folder with a trailing separator, the form IntDir is expected to take.
        Dim Levels As String = Path.GetDirectoryName(Txt) & Path.DirectorySeparatorChar
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   ' The queued name answers the folder browse; IntDir ends up as Levels, without
                   ' the last part "Path".
                   Ui.FileNames.Enqueue(Path.Combine(Levels, "Path"))
                   Dim Asked As Boolean = False
                   Ui.OnForm = Sub(Shown)
                                   Dim Options = TryCast(Shown, Scripter.frmOptions)
                                   ' Asked keeps the handler from changing the options a second
                                   ' time if the dialog shows again.
                                   If Options Is Nothing OrElse Asked Then Exit Sub
                                   Asked = True
                                   Options.rdbSimple.Checked = True
                                   Options.chkTooltips.Checked = False
                                   ' The folder dialog is modal too, so it opens after this answer.
                                   Options.BeginInvoke(Sub()
                                                           Options.cmdBrowse.PerformClick()
                                                           Options.OK_Button.PerformClick()
                                                       End Sub)
                               End Sub
                   Main.OptionsToolStripMenuItem.PerformClick()
                   Assert.Equal(Levels, Scripter.CFunctions.IntDir)
                   Ui.OnForm = AddressOf AnswerSimple
                   Ui.FileNames.Enqueue(Txt)
                   Main.OpenToolStripMenuItem.PerformClick()
                   Ui.CloseEditor()
               End Sub)
        ' Overwriting the settings in memory between the runs means the values asserted after the
        ' restart can only come from what the first run saved.
        Scripter.CFunctions.ScriptLang = Scripter.Codesetup.ScriptLangs.Wildman
        Scripter.CFunctions.IntDir = ""
        Scripter.CFunctions.ShowTooltips = True
        Ui.Run(Sub()
                   Ui.FileNames.Clear()
                   Dim Main = Ui.Editor()
                   Assert.Equal(Scripter.Codesetup.ScriptLangs.Simple, Scripter.CFunctions.ScriptLang)
                   Assert.Equal(Levels, Scripter.CFunctions.IntDir)
                   Assert.False(Scripter.CFunctions.ShowTooltips)
                   ' The first recent entry now points at recent.txt and opens it after the
                   ' dialect prompt is answered with Simple.
                   Assert.True(Main.R1ToolStripMenuItem.Available)
                   Ui.OnForm = AddressOf AnswerSimple
                   Main.R1ToolStripMenuItem.PerformClick()
                   Assert.Equal("Script - 'recent.txt'", Main.ActiveMdiChild.Text)
                   Dim Shows As String = ""
                   Ui.OnForm = Sub(Shown)
                                   Dim Options = TryCast(Shown, Scripter.frmOptions)
                                   If Options Is Nothing Then Exit Sub
                                   ' The dialog's controls read "True False " plus the folder, so
                                   ' it shows the saved values; Cancel then leaves them as they
                                   ' are.
                                   Shows = Options.rdbSimple.Checked & " " & Options.chkTooltips.Checked & " " & Options.txtIntDir.Text
                                   Options.Cancel_Button.PerformClick()
                               End Sub
                   Main.OptionsToolStripMenuItem.PerformClick()
                   Assert.Equal("True False " & Levels, Shows)
                   Ui.CloseEditor()
               End Sub)
        Scripter.CFunctions.ScriptLang = Scripter.Codesetup.ScriptLangs.Wildman
        Scripter.CFunctions.ShowTooltips = True
        ' Removing Scripter.cfg beside the test binaries keeps the saved Simple dialect and folder
        ' from carrying into later runs.
        File.Delete(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Scripter.cfg"))
    End Sub

    ''' <summary>
    ''' Handler for forms shown during a run: it picks Simple in the dialect dialog and confirms,
    ''' leaving any other form alone.
    ''' </summary>
    Private Sub AnswerSimple(ByVal Shown As Form)
        Dim Ask = TryCast(Shown, Scripter.frmLanguage)
        If Ask Is Nothing Then Exit Sub
        Ask.rdbSimple.Checked = True
        Ask.OK_Button.PerformClick()
    End Sub

End Class
