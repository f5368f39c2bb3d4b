Imports System.Reflection

Public Class EditorTests

    ''' <summary>
    ''' Selects the first occurrence of Word and returns the selection's colour, which leaves the
    ''' caret and selection moved for the caller. A word not in the text makes IndexOf return -1,
    ''' and Select then throws for the negative start.
    ''' </summary>
    Private Function ColourAt(ByVal Box As RichTextBox, ByVal Word As String) As Drawing.Color
        Box.Select(Box.Text.IndexOf(Word), Word.Length)
        Return Box.SelectionColor
    End Function

    ''' <summary>
    ''' Reads the ToolTip's private tooltip_window field by reflection to reach the control that
    ''' draws the tip; if the field is absent GetField returns Nothing and GetValue fails. A hidden
    ''' window yields an empty string, so text left over from an earlier tip is not reported.
    ''' </summary>
    Private Function TipText(ByVal Script As Scripter.frmScript) As String
        Dim Tip As Control = GetType(ToolTip).GetField("tooltip_window", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Script.SyntaxTip)
        Return If(Tip.Visible, Tip.Text, "")
    End Function

    <Fact>
    Public Sub NewScriptOpensAndTakesTyping()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Dim Script = Ui.NewScript(Main)
                   Assert.Contains("Start of initialisation code", Script.txtScript.Text)
                   Script.txtScript.SelectionStart = 0
                   Script.txtScript.SelectedText = "DO "
                   Ui.Pump()
                   Assert.StartsWith("DO ", Script.txtScript.Text)
                   ' The queued Cancel answers the question the first Close raises, so the window
                   ' survives; the second Close has no Cancel queued and the window is disposed.
                   Ui.Replies.Enqueue(DialogResult.Cancel)
                   Script.Close()
                   Ui.Pump()
                   Assert.False(Script.IsDisposed)
                   Script.Close()
                   Ui.Pump()
                   Assert.True(Script.IsDisposed)
                   ' The same question appears twice, so it is asked on each attempt to close, not
                   ' only the first.
                   Assert.Equal({"Are you sure you want to close this script?", "Are you sure you want to close this script?"}, Ui.Messages.ToArray())
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub KeywordsVariablesAndCommentsAreColoured()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Dim Box = Ui.NewScript(Main).txtScript
                   ' The new script's template already contains START_SCRIPT, IF, INT_GAME_TIME
                   ' and a // comment, so colouring is checked without typing anything.
                   Assert.Equal(Drawing.Color.Blue, ColourAt(Box, "START_SCRIPT"))
                   Assert.Equal(Drawing.Color.Blue, ColourAt(Box, "IF"))
                   Assert.Equal(Drawing.Color.Red, ColourAt(Box, "INT_GAME_TIME"))
                   Assert.Equal(Drawing.Color.Green, ColourAt(Box, "//"))
                   ' A pasted line is coloured too.
                   My.Computer.Clipboard.SetText(vbLf & vbTab & "SET VAR_1 INT_MY_MANA")
                   ' An empty selection at the first line break makes the paste, which starts with
                   ' its own Lf, insert a new line after the first one instead of replacing text.
                   Box.Select(Box.Text.IndexOf(vbLf), 0)
                   Dim Repainted As New List(Of Drawing.Rectangle)
                   AddHandler Box.Invalidated, Sub(s, e) Repainted.Add(e.InvalidRect)
                   Main.PasteToolStripMenuItem.PerformClick()
                   ' The last character lies below the pasted line, so a repainted rectangle
                   ' containing it shows the lines pushed down by the paste were redrawn too.
                   Assert.Contains(Repainted, Function(r) r.Contains(Box.GetPositionFromCharIndex(Box.TextLength - 1)))
                   Assert.Equal(Drawing.Color.Blue, ColourAt(Box, "SET "))
                   Assert.Equal(Drawing.Color.Red, ColourAt(Box, "INT_MY_MANA"))
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub EnterKeepsTheIndentAndAddsOneAfterABrace()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Dim Box = Ui.NewScript(Main).txtScript
                   Box.Text = "START_SCRIPT" & vbLf & vbTab & "{" & vbLf & "ENDSCRIPT"
                   ' The caret sits at the end of the tab-indented brace line, just before the Lf
                   ' that precedes ENDSCRIPT.
                   Box.Select(Box.Text.IndexOf(vbLf & "ENDSCRIPT"), 0)
                   Ui.Pump()
                   Dim Repainted As New List(Of Drawing.Rectangle)
                   AddHandler Box.Invalidated, Sub(s, e) Repainted.Add(e.InvalidRect)
                   Dim Enter As New KeyEventArgs(Keys.Enter)
                   Ui.Raise(Box, "OnKeyDown", Enter)
                   ' The box must not add its own line break as well.
                   Assert.True(Enter.SuppressKeyPress)
                   ' The inserted break is CrLf although the text uses Lf, and the new line gets
                   ' the brace line's one tab plus one more for the opening brace, 1 + 1 = 2 tabs.
                   Assert.Equal("START_SCRIPT" & vbLf & vbTab & "{" & vbCrLf & vbTab & vbTab & vbLf & "ENDSCRIPT", Box.Text)
                   ' The lines below the new one are drawn again.
                   Assert.Contains(Repainted, Function(r) r.Contains(Box.GetPositionFromCharIndex(Box.TextLength - 1)))
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub SyntaxTipsAndTheCommandList()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Dim Script = Ui.NewScript(Main)
                   Dim Box = Script.txtScript
                   Box.Text = "START_SCRIPT" & vbLf & vbTab & "DO SET_BASE_MARKER 1" & vbLf & vbTab & "INCREMENT VAR_1 1" & vbLf & vbTab & "DO "
                   ' The first " 1" is the argument of SET_BASE_MARKER, so the caret sits right
                   ' after that command and its tip shows; at the start of VAR_1 the tip is
                   ' INCREMENT's, and at position 0 no tip is visible.
                   Box.Select(Box.Text.IndexOf(" 1"), 0)
                   Assert.StartsWith("SET_BASE_MARKER (Marker Index)", TipText(Script))
                   Box.Select(Box.Text.IndexOf("VAR_1"), 0)
                   Assert.StartsWith("INCREMENT (Variable) (Value)", TipText(Script))
                   Box.Select(0, 0)
                   Assert.Equal("", TipText(Script))
                   ' After the trailing "DO " the command list is shown; double-clicking an entry
                   ' appends it after DO and hides the list.
                   Box.Select(Box.TextLength, 0)
                   Assert.True(Script.lstItems.Visible)
                   Script.lstItems.SelectedItem = "STATE_TRAIN_PEOPLE"
                   Ui.Raise(Script.lstItems, "OnDoubleClick", EventArgs.Empty)
                   Assert.EndsWith("DO STATE_TRAIN_PEOPLE", Box.Text)
                   Assert.False(Script.lstItems.Visible)
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub VariableListsInsertTheChosenName()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Dim Script = Ui.NewScript(Main)
                   Dim Box = Script.txtScript
                   Box.Text = "START_SCRIPT" & vbLf & vbTab & "SET VAR_7 "
                   Box.Select(Box.TextLength, 0)
                   ' The list offers MY_MANA without the INT_ prefix, and the double-click inserts
                   ' the full INT_MY_MANA at the caret.
                   Main.ListVariablesToolStripMenuItem.PerformClick()
                   Assert.True(Script.lstItems.Visible)
                   Script.lstItems.SelectedItem = "MY_MANA"
                   Ui.Raise(Script.lstItems, "OnDoubleClick", EventArgs.Empty)
                   Assert.EndsWith("SET VAR_7 INT_MY_MANA", Box.Text)
                   Main.ListUserVariablesToolStripMenuItem.PerformClick()
                   ' The user-variable list holds only the VAR_ name written in the text, here
                   ' VAR_7.
                   Assert.Equal({"VAR_7"}, Script.lstItems.Items.Cast(Of String)().ToArray())
                   Script.lstItems.Visible = False
                   ' With the list hidden by hand, the script window's own List Variables item
                   ' must fill it with the same names, GAME_TIME among them.
                   Script.ListVariablesToolStripMenuItem.PerformClick()
                   Assert.Contains("GAME_TIME", Script.lstItems.Items.Cast(Of String)())
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub EditMenuFollowsSelectionClipboardAndUndo()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Dim Box = Ui.NewScript(Main).txtScript
                   Box.Text = "START_SCRIPT"
                   Box.Select(0, 0)
                   Main.ClipFade()
                   ' With nothing selected Copy is off; Select All then enables Cut without
                   ' another ClipFade call.
                   Assert.False(Main.CopyToolStripMenuItem.Enabled)
                   Main.SelectAllToolStripMenuItem.PerformClick()
                   Assert.True(Main.CutToolStripMenuItem.Enabled)
                   Main.CopyToolStripMenuItem.PerformClick()
                   Assert.Equal("START_SCRIPT", My.Computer.Clipboard.GetText())
                   Assert.True(Main.PasteToolStripMenuItem.Enabled)
                   Main.CutToolStripMenuItem.PerformClick()
                   Assert.Equal("", Box.Text)
                   ' One Undo brings back the whole cut text.
                   Main.UndoToolStripMenuItem.PerformClick()
                   Assert.Equal("START_SCRIPT", Box.Text)
                   Box.Select(Box.TextLength, 0)
                   Main.PasteToolStripMenuItem.PerformClick()
                   Assert.Equal("START_SCRIPTSTART_SCRIPT", Box.Text)
                   Ui.CloseEditor()
                   ' In a new editor with no script open, Paste stays disabled even though the
                   ' clipboard still holds START_SCRIPT, and Save is disabled too.
                   Main = Ui.Editor()
                   Main.ClipFade()
                   Assert.False(Main.PasteToolStripMenuItem.Enabled)
                   Assert.False(Main.SaveToolStripMenuItem.Enabled)
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub FindAndReplace()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Dim Box = Ui.NewScript(Main).txtScript
                   ' Ignoring case, "on" occurs at 3, 6, 10 (inside DONE) and 14; with Match Case
                   ' only the one at 6 matches, so the second Find finds nothing further and does
                   ' not wrap.
                   Box.Text = "DO ON on DONE ON"
                   Box.Select(0, 0)
                   Main.FindToolStripMenuItem.PerformClick()
                   Dim Finder As Scripter.Find = Scripter.My.MyProject.Forms.Find
                   ' Find needs search text, and Replace All stays off while the replacement box
                   ' is empty.
                   Assert.False(Finder.cmdFind.Enabled)
                   Finder.txtFind.Text = "on"
                   Assert.True(Finder.cmdFind.Enabled)
                   Assert.False(Finder.cmdReplaceAll.Enabled)
                   Finder.chkCase.Checked = True
                   Finder.cmdFind.PerformClick()
                   Assert.Equal(6, Box.SelectionStart)
                   Finder.cmdFind.PerformClick()
                   Assert.Equal("Search text not found!", Ui.Messages.Single())
                   Finder.chkCase.Checked = False
                   ' Whole Word without Match Case passes over the ON inside DONE, so Find Next
                   ' from 0 selects the ON at 3 and Replace puts OFF there.
                   Finder.chkWord.Checked = True
                   Finder.txtReplace.Text = "OFF"
                   Box.Select(0, 0)
                   ' Replace takes the match that Find Next selected.
                   Finder.cmdFind.PerformClick()
                   Finder.cmdReplace.PerformClick()
                   Assert.Equal("DO OFF on DONE ON", Box.Text)
                   ' Replace All also takes the matches before the caret.
                   Finder.cmdFind.PerformClick()
                   Finder.cmdReplaceAll.PerformClick()
                   Assert.Equal("DO OFF OFF DONE OFF", Box.Text)
                   Assert.Equal("Replace Action Complete!", Ui.Messages.Last())
                   Finder.Close()
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub ViewAndWindowsMenus()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Ui.NewScript(Main)
                   Ui.NewScript(Main)
                   Main.ToolBarToolStripMenuItem.PerformClick()
                   Main.StatusBarToolStripMenuItem.PerformClick()
                   ' Each item toggles its own bar: both go off, then only the tool bar comes
                   ' back.
                   Assert.False(Main.ToolStrip.Visible)
                   Assert.False(Main.StatusStrip.Visible)
                   Main.ToolBarToolStripMenuItem.PerformClick()
                   Assert.True(Main.ToolStrip.Visible)
                   Main.TileVerticalToolStripMenuItem.PerformClick()
                   ' Vertical tiling places the two scripts side by side, with equal heights and
                   ' different left edges.
                   Assert.Equal(Main.MdiChildren(0).Height, Main.MdiChildren(1).Height)
                   Assert.NotEqual(Main.MdiChildren(0).Left, Main.MdiChildren(1).Left)
                   Main.CascadeToolStripMenuItem.PerformClick()
                   Main.TileHorizontalToolStripMenuItem.PerformClick()
                   Main.ArrangeIconsToolStripMenuItem.PerformClick()
                   ' The Windows menu carries one entry per open script, counted by the "Script "
                   ' in their text.
                   Assert.Equal(2, Main.WindowsMenu.DropDownItems.OfType(Of ToolStripMenuItem)().Count(Function(m) m.Text.Contains("Script ")))
                   Main.CloseAllToolStripMenuItem.PerformClick()
                   Ui.Pump()
                   Assert.Empty(Main.MdiChildren)
                   Ui.CloseEditor()
               End Sub)
    End Sub

End Class
