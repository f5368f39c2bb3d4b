''' <summary>
''' Checks the Tools menu on script windows opened through NewScript: conversion between the three
''' dialects, WinScriptLang 0, 1 and 2, the menu's check marks, the script checker and the separate
''' converter window. Template is a small dialect 0 script with one IF and one DO, and converting it
''' away and back must give it exactly. Failures are seen through Ui.Messages and through the text
''' each window selects to point at the faulty line or word.
''' </summary>
Public Class ToolsTests

    ''' <summary>
    ''' Template's IF compares INT_GAME_TIME with %0; the other dialects show it as INT_GAME_TURN
    ''' and 0.
    ''' </summary>
    Private Const Template As String = "START_SCRIPT" & vbLf & "{" & vbLf & vbTab & "IF = INT_GAME_TIME %0" & vbLf & vbTab & "{" & vbLf & vbTab & vbTab & "DO STATE_DEFEND ON" & vbLf & vbTab & "}" & vbLf & vbTab & "ENDIF" & vbLf & "}" & vbLf & "ENDSCRIPT"

    ''' <summary>
    ''' Opens File &gt; New and fills the new window, so each test starts from one active script.
    ''' </summary>
    Private Function NewScript(ByVal Main As Scripter.frmMain, ByVal Text As String) As Scripter.frmScript
        Dim Script = Ui.NewScript(Main)
        Script.txtScript.Text = Text
        Return Script
    End Function

    <Fact>
    Public Sub DialectItemsConvertTheScriptAndBack()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Dim Script = NewScript(Main, Template)
                   ' Converting sets WinScriptLang and rewrites the IF in that dialect's form:
                   ' parentheses and == for 1, = and THEN for 2.
                   Main.AlacnScriptingToolStripMenuItem.PerformClick()
                   Assert.Contains(vbTab & "IF ( INT_GAME_TURN == 0 )", Script.txtScript.Text)
                   Assert.Equal(1, Script.WinScriptLang)
                   Main.SimpleScriptingToolStripMenuItem.PerformClick()
                   Assert.Contains(vbTab & "IF INT_GAME_TURN = 0 THEN", Script.txtScript.Text)
                   Assert.Equal(2, Script.WinScriptLang)
                   Assert.True(Main.SimpleScriptingToolStripMenuItem.Checked)
                   Main.WildmanScriptingToolStripMenuItem.PerformClick()
                   ' Going back to dialect 0 gives Template character for character, so nothing is
                   ' lost on the round trip.
                   Assert.Equal(Template, Script.txtScript.Text)
                   Assert.Equal(0, Script.WinScriptLang)
                   Assert.True(Main.WildmanScriptingToolStripMenuItem.Checked)
                   ' Trim drops any padding around the status label's text.
                   Assert.Equal("Wildman Scripting", Main.LangToolStripStatusLabel.Text.Trim())
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub UnconvertibleIfLineIsReportedAndSelected()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   ' This IF cannot be converted: the text and WinScriptLang stay unchanged, and
                   ' the failing line is selected with its line feed.
                   Dim Broken As String = "START_SCRIPT" & vbLf & "{" & vbLf & vbTab & "IF BOTH = VAR_1" & vbLf & "}"
                   Dim Script = NewScript(Main, Broken)
                   Main.AlacnScriptingToolStripMenuItem.PerformClick()
                   Assert.Equal("IF Statment could not be converted!", Ui.Messages.First())
                   Assert.Equal(Broken, Script.txtScript.Text)
                   Assert.Equal(0, Script.WinScriptLang)
                   Assert.Equal("IF BOTH = VAR_1" & vbLf, Script.txtScript.SelectedText)
                   ' The game's IF takes two conditions, so a third is reported, not dropped.
                   For Each Line In {"IF ( $1 == 1 && $2 == 2 && $3 == 3 )", "IF $1 = 1 AND $2 = 2 AND $3 = 3 THEN"}
                       ' WinScriptLang is set by hand so each line is read in its own dialect, 1
                       ' for the parenthesised form and 2 for THEN.
                       Script.WinScriptLang = If(Line.EndsWith("THEN"), 2, 1)
                       Script.txtScript.Text = "START_SCRIPT" & vbLf & "{" & vbLf & vbTab & Line & vbLf & "}"
                       Main.WildmanScriptingToolStripMenuItem.PerformClick()
                       Assert.Equal("IF Statment could not be converted!", Ui.Messages.Last())
                       Assert.Equal(Line & vbLf, Script.txtScript.SelectedText)
                   Next
                   ' One message comes from the first attempt and one from each of the two loop
                   ' lines.
                   Assert.Equal(3, Ui.Messages.Count)
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub ToolsMenuChecksTheActiveDialect()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Dim Script = NewScript(Main, Template)
                   ' Set directly, without converting, so the check marks can only follow
                   ' WinScriptLang.
                   Script.WinScriptLang = 2
                   ' The marks are read after the menu has dropped down, been pumped and been
                   ' hidden again.
                   Main.ToolsMenu.ShowDropDown()
                   Ui.Pump()
                   Main.ToolsMenu.HideDropDown()
                   Assert.True(Main.SimpleScriptingToolStripMenuItem.Checked)
                   Assert.False(Main.WildmanScriptingToolStripMenuItem.Checked)
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub CheckerPassesAValidScriptInEachDialect()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Dim Script = NewScript(Main, Template)
                   ' Each item converts Template to its dialect before the checker runs, so the
                   ' checker sees the same script once in each dialect.
                   For Each Item In {Main.WildmanScriptingToolStripMenuItem, Main.AlacnScriptingToolStripMenuItem, Main.SimpleScriptingToolStripMenuItem}
                       Item.PerformClick()
                       Main.ScriptCheckerToolStripMenuItem.PerformClick()
                   Next
                   Assert.Equal({"No big errors found!", "No big errors found!", "No big errors found!"}, Ui.Messages.ToArray())
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub CheckerSelectsAnUnexpectedWord()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   ' MAYBE replaces ON, so the checker names it, lists ON OFF as expected and
                   ' selects it.
                   Dim Script = NewScript(Main, Template.Replace("STATE_DEFEND ON", "STATE_DEFEND MAYBE"))
                   Main.ScriptCheckerToolStripMenuItem.PerformClick()
                   Assert.StartsWith("Wrong expectation: " & vbCrLf & "In script: MAYBE" & vbCrLf & "Expected: ON OFF", Ui.Messages.First())
                   Assert.Equal("MAYBE", Script.txtScript.SelectedText)
                   ' Without its ENDIF the script's closing brace is the unexpected word.
                   Script.txtScript.Text = Template.Replace(vbTab & "ENDIF" & vbLf, "")
                   Main.ScriptCheckerToolStripMenuItem.PerformClick()
                   ' The text now ends with a brace, a line feed and ENDSCRIPT, 1 + 1 + 9 = 11
                   ' characters, so the brace starts at TextLength - 11 and one character is
                   ' selected.
                   Assert.StartsWith("Wrong expectation: " & vbCrLf & "In script: }SCRIPT" & vbCrLf & "Expected: ELSE ENDIF", Ui.Messages(1))
                   Assert.Equal({Script.txtScript.TextLength - 11, 1}, {Script.txtScript.SelectionStart, Script.txtScript.SelectionLength})
                   ' Without the script's closing brace, ENDSCRIPT, the last word, is the unexpected one.
                   Script.txtScript.Text = Template.Replace("}" & vbLf & "ENDSCRIPT", "ENDSCRIPT")
                   Main.ScriptCheckerToolStripMenuItem.PerformClick()
                   Assert.StartsWith("Wrong expectation: " & vbCrLf & "In script: ENDSCRIPT", Ui.Messages(2))
                   ' ENDSCRIPT is the last 9 characters, so it starts at TextLength - 9.
                   Assert.Equal(Script.txtScript.TextLength - 9, Script.txtScript.SelectionStart)
                   Assert.Equal("ENDSCRIPT", Script.txtScript.SelectedText)
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub CheckerCountsClosingBraces()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   ' One { against two } makes the counts unequal.
                   NewScript(Main, "START_SCRIPT" & vbLf & "{" & vbLf & "}" & vbLf & "}" & vbLf & "ENDSCRIPT")
                   Main.ScriptCheckerToolStripMenuItem.PerformClick()
                   Assert.Equal("The amount of { is not equal to the amount of }!", Ui.Messages.First())
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub ConverterWindowConvertsAndReportsFailures()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   ' The converter window opens without blocking, so after Pump its controls are
                   ' set directly.
                   Main.ScriptConveterToolStripMenuItem.PerformClick()
                   Ui.Pump()
                   Dim Converter As Scripter.frmConvert = Scripter.My.MyProject.Forms.frmConvert
                   Converter.txtInput.Text = Template
                   ' Converting from index 0 to index 2 turns the IF into the THEN form seen in
                   ' dialect 2.
                   Converter.cmbFrom.SelectedIndex = 0
                   Converter.cmbTo.SelectedIndex = 2
                   Converter.cmdConvert.PerformClick()
                   Assert.Contains(vbTab & "IF INT_GAME_TURN = 0 THEN", Converter.txtOutput.Text)
                   ' The failing line is selected in txtInput together with its line feed.
                   Converter.txtInput.Text = "{" & vbLf & vbTab & "IF BOTH = VAR_1" & vbLf
                   Converter.cmdConvert.PerformClick()
                   Assert.Equal("IF Statment could not be converted!", Ui.Messages.Single())
                   Assert.Equal("IF BOTH = VAR_1" & vbLf, Converter.txtInput.SelectedText)
                   ' The same as the last line, with no line break after it.
                   Converter.txtInput.Text = "{" & vbLf & vbTab & "IF > VAR_A"
                   Converter.cmdConvert.PerformClick()
                   Assert.Equal("IF Statment could not be converted!", Ui.Messages(1))
                   Assert.Equal("IF > VAR_A", Converter.txtInput.SelectedText)
                   Converter.Close()
                   Ui.CloseEditor()
               End Sub)
    End Sub

End Class
