' Handles the main window's Tools, Help and printing commands, acting on the script in the active
' MDI child's txtScript. The dialect commands run the text through CLanguage. On failure they
' highlight the span that could not be converted; on success they store the new text and dialect,
' set the menu checks and status bar, and recolour. Several handlers store the active child in the
' shared Childform field, which Undo and Redo use as it stands. Print and preview share the
' StringToPrint field: the click handlers fill it, PrintDocument1_PrintPage consumes it page by
' page and refills it after the last page. Help and update commands open files or pages through
' StartProcess, and the two list commands fill lstItems and place it under the caret.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Script Menu Events "


    ''' <summary>
    ''' Converts the active child's script to Wildman; despite its name the handler is wired to
    ''' WildmanScriptingToolStripMenuItem. On a conversion failure the text and dialect stay
    ''' unchanged and only the offending span is selected.
    ''' </summary>
    Private Sub TalbetecScriptingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WildmanScriptingToolStripMenuItem.Click
        Childform = ActiveMdiChild()
        Dim RS As String = CLanguage(Childform.txtScript.Text, Childform.WinScriptLang, ScriptLangs.Wildman)
        ' A string equals Nothing in Visual Basic also when it is empty, so an empty conversion
        ' result ends the handler with nothing changed.
        If RS = Nothing Then Exit Sub
        ' Results shorter than the five-character failure marker cannot carry it, and Substring(0,
        ' 5) would throw on them, so they go straight to storing the text.
        If RS.Length < 5 Then GoTo Finish
        ' A failure result is the marker, one more character, then the start index and length of
        ' the unconvertible span separated by spaces. For the marker followed by " 12 7 …",
        ' removing six characters leaves "12 7 …", giving SL = 12 and EL = 7, so characters 12 to
        ' 19 (length 8) get selected.
        If RS.Substring(0, 5) = Chr(3) & Chr(7) & "~#~" Then
            RS = RS.Remove(0, 6)
            Dim SL As Integer = RS.Substring(0, RS.IndexOf(" "))
            ' Only as many characters as SL has decimal digits are removed, then leading spaces
            ' are trimmed so the length number starts the string.
            RS = RS.Remove(0, SL.ToString.Length) : RS = LTrim(RS)
            Dim EL As Integer = RS.Substring(0, RS.IndexOf(" "))
            MsgBox("IF Statment could not be converted!", MsgBoxStyle.Exclamation)
            ' Exiting here skips the text, dialect and menu updates below, so the child keeps its
            ' old script and dialect.
            Childform.txtScript.SelectionStart = SL : Childform.txtScript.SelectionLength = EL + 1 : Exit Sub
        End If
Finish:
        ' Reached only for successful conversions: the text is replaced before the dialect is
        ' recorded and the colouring redone.
        Childform.txtScript.Text = RS
        ' The dialect codes are 0 for Wildman, 1 for Alacn and 2 for Simple, matching the
        ' checked menu items.
        Childform.WinScriptLang = ScriptLangs.Wildman
        WildmanScriptingToolStripMenuItem.Checked = True
        AlacnScriptingToolStripMenuItem.Checked = False
        SimpleScriptingToolStripMenuItem.Checked = False
        LangToolStripStatusLabel.Text = "Wildman Scripting" + Space(20)
        ' DoEvents lets pending window messages be processed before the recolouring, which runs
        ' bracketed by Stabilize and DeStabilize.
        Application.DoEvents()
        Stabilize()
        Childform.Colour_All(1, 0)
        DeStabilize()
    End Sub

    ''' <summary>
    ''' Same flow as the Wildman handler with Simple as the target dialect, including the
    ''' failure-marker parsing and span selection.
    ''' </summary>
    Private Sub SimpleScriptingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleScriptingToolStripMenuItem.Click
        Childform = ActiveMdiChild()
        Dim RS As String = CLanguage(Childform.txtScript.Text, Childform.WinScriptLang, ScriptLangs.Simple)
        If RS = Nothing Then Exit Sub
        If RS.Length < 5 Then GoTo Finish
        If RS.Substring(0, 5) = Chr(3) & Chr(7) & "~#~" Then
            RS = RS.Remove(0, 6)
            Dim SL As Integer = RS.Substring(0, RS.IndexOf(" "))
            RS = RS.Remove(0, SL.ToString.Length) : RS = LTrim(RS)
            Dim EL As Integer = RS.Substring(0, RS.IndexOf(" "))
            MsgBox("IF Statment could not be converted!", MsgBoxStyle.Exclamation)
            Childform.txtScript.SelectionStart = SL : Childform.txtScript.SelectionLength = EL + 1 : Exit Sub
        End If
Finish:
        Childform.txtScript.Text = RS
        Childform.WinScriptLang = ScriptLangs.Simple
        WildmanScriptingToolStripMenuItem.Checked = False
        AlacnScriptingToolStripMenuItem.Checked = False
        SimpleScriptingToolStripMenuItem.Checked = True
        LangToolStripStatusLabel.Text = "Simple Scripting" + Space(20)
        Application.DoEvents()
        Stabilize()
        Childform.Colour_All(1, 0)
        DeStabilize()
    End Sub

#End Region

    ''' <summary>
    ''' Runs each time the Tools menu opens, so the checked dialect item follows whichever child is
    ''' active at that moment rather than the last one converted.
    ''' </summary>
    Private Sub ToolsMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolsMenu.DropDownOpening

        Childform = ActiveMdiChild()
        WildmanScriptingToolStripMenuItem.Checked = False
        AlacnScriptingToolStripMenuItem.Checked = False
        SimpleScriptingToolStripMenuItem.Checked = False
        ' Placed after all three items are unchecked; if reading WinScriptLang fails, for example
        ' with no active child, the error is ignored and the handler does not raise.
        On Error Resume Next

        Select Case Childform.WinScriptLang

            Case ScriptLangs.Wildman
                WildmanScriptingToolStripMenuItem.Checked = True

            Case ScriptLangs.Alacn
                AlacnScriptingToolStripMenuItem.Checked = True

            Case ScriptLangs.Simple
                SimpleScriptingToolStripMenuItem.Checked = True

        End Select

    End Sub

    Private Sub HeaderFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HeaderFileToolStripMenuItem.Click
        frmHDR.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds a 144-character buffer of zero characters with five positions set below. Mid counts
    ''' from 1, so these land at offsets 80, 81, 82, 84 and 85.
    ''' </summary>
    Private Sub AttributeFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AttributeFileToolStripMenuItem.Click
        Dim Temp As String = New String(Chr(0), 144)
        Mid(Temp, 81, 1) = Chr(252)
        Mid(Temp, 82, 1) = Chr(255)
        Mid(Temp, 83, 1) = Chr(11)
        Mid(Temp, 85, 1) = Chr(242)
        Mid(Temp, 86, 1) = Chr(161)
        Dim ProperChoice As New SaveFileDialog
        ProperChoice.Title = "Save a new attribute file"
        ProperChoice.DefaultExt = ".dat"
        ProperChoice.Filter = "Attribute Files (cpatr***.dat)|cpatr***.dat|Attribute Files (*.dat)|*.dat"
        ProperChoice.InitialDirectory = "C:\Program Files\Bullfrog\Populous\levels"
        Dim Ans As DialogResult = ProperChoice.ShowDialog
        ' Cancelling writes nothing; otherwise the buffer goes to the chosen file.
        If Ans = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' File number 2 is distinct from number 1, which the update check uses.
        FileOpen(2, ProperChoice.FileName, OpenMode.Binary)
        FilePut(2, Temp)
        FileClose(2)
        MsgBox("File Saved Successfully!")
    End Sub

    Private Sub ScriptConveterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScriptConveterToolStripMenuItem.Click
        frmConvert.Show()
    End Sub

    Private Sub ScriptCheckerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScriptCheckerToolStripMenuItem.Click
        Check_Script()
    End Sub

    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        StartProcess("Help.chm")
    End Sub

    ''' <summary>
    ''' Relative names are resolved against the program's start-up folder unless Nodir is True,
    ''' which passes Filename unchanged, as the update check does for its web page. PD.Close
    ''' releases the Process object without ending the started program; any failure to start shows
    ''' one critical message naming the full path.
    ''' </summary>
    Public Sub StartProcess(ByVal Filename As String, Optional ByVal Nodir As Boolean = False)
        If Nodir = False Then Filename = Application.StartupPath & "\" & Filename
        Try
            Dim PD As New Process
            PD.StartInfo.FileName = Filename
            PD.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            PD.Start() : PD.Close()
        Catch
            MsgBox("'" & Filename & "' Cannot not be found or is corrupt!", MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub SyntaxHelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SyntaxHelpToolStripMenuItem.Click
        StartProcess("Syntax.htm")
    End Sub

    Private Sub AttackTutorialToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AttackTutorialToolStripMenuItem.Click
        StartProcess("Attack.htm")
    End Sub

    Private Sub ScriptTutorialToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScriptTutorialToolStripMenuItem.Click
        StartProcess("Script.htm")
    End Sub

    ''' <summary>
    ''' Undo and Redo act on Childform as last assigned by another handler; it is not re-read from
    ''' ActiveMdiChild here.
    ''' </summary>
    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        Childform.txtScript.Undo()
    End Sub

    Private Sub RedoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedoToolStripMenuItem.Click
        Childform.txtScript.Redo()
    End Sub

    ''' <summary>
    ''' Nothing happens when no network is available. Any local update.dat is deleted first, so the
    ''' byte read below comes from this download.
    ''' </summary>
    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        Dim FP As String
        Dim LV As Byte
        Try
            If My.Computer.Network.IsAvailable = True Then
                LV = Nothing : FP = My.Application.Info.DirectoryPath & "\update.dat"
                If My.Computer.FileSystem.FileExists(FP) = True Then
                    My.Computer.FileSystem.DeleteFile(FP)
                End If

                Me.Cursor = Cursors.WaitCursor

                Status("Checking for Updates...") : Me.Refresh()
                ' A failed download throws to the outer Catch, which restores the arrow cursor and
                ' reports the failure.
                My.Computer.Network.DownloadFile("http://www.updates.example/populous/ai/downloads/scripter/update.dat", FP)

                Me.Cursor = Cursors.Arrow

                Try
                    FileOpen(1, FP, OpenMode.Binary)
                    FileGet(1, LV)
                    ' The first byte is read as a character and converted to a number, so it must
                    ' be one digit: the character 5 gives 5, which with major version 4 offers an
                    ' update, while major version 5 or more reports none. A non-digit makes CInt
                    ' throw and the inner Catch ends the handler silently.
                    If CInt(CStr(Chr(LV))) <= My.Application.Info.Version.Major Then
                        MsgBox("There are no avaialible updates!.", MsgBoxStyle.Information, "Update") : Exit Sub
                    End If
                    MsgBox("There is an update available.", MsgBoxStyle.Information, "Update")
                    StartProcess("http://www.updates.example/populous/ai/downloads/scripter/publish.htm", True)
                Catch ex As Exception
                    Exit Sub
                Finally
                    ' Finally runs also after the Exit Sub calls above, so file 1 is closed and
                    ' the status bar updated on each path through the inner Try.
                    FileClose(1)
                    Status("Finish checking for updates!")
                End Try
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MsgBox("Failed to check for updates!", MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        frmOptions.ShowDialog()
    End Sub


#Region " Printing "

    ''' <summary>
    ''' Shared by the toolbar button and the menu item; the button obeys the menu item's Enabled
    ''' state through the check below.
    ''' </summary>
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click, PrintToolStripMenuItem.Click
        If PrintToolStripMenuItem.Enabled = False Then Exit Sub
        Try
            Dim Ans As DialogResult
            PrintDocument1.DefaultPageSettings = Me.PrintPageSettings
            ' StringToPrint is the working copy PrintPage consumes; tabs become six spaces so each
            ' takes a fixed width on paper.
            StringToPrint = ActiveMdiChild.Controls.Item("txtScript").Text & " " 'Needed for some reason!
            StringToPrint = Replace(StringToPrint, vbTab, Space(6))
            PrintDialog1.Document = PrintDocument1
            ' Mono's print and preview dialogs wrap the document's PrintController and leave it
            ' so, which would send the next preview to the printer or the next print into a
            ' preview. Each job gets the controller back as it found it.
            Dim Controller As System.Drawing.Printing.PrintController = PrintDocument1.PrintController
            Ans = PrintDialog1.ShowDialog
            If Ans = System.Windows.Forms.DialogResult.OK Then
                ' Print raises PrintPage once per page until HasMorePages is False.
                PrintDocument1.Print()
            End If
            PrintDocument1.PrintController = Controller
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prints one page per call from the front of StringToPrint. Example: 5000 characters with 3000
    ''' fitting on page 1 leaves 2000 and sets HasMorePages; if those all fit, page 2 ends the job.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            Dim st As String = ""
            Dim Af As System.Drawing.StringFormat = New System.Drawing.StringFormat()
            Dim layoutRectangle As System.Drawing.RectangleF = New RectangleF(e.MarginBounds.Left, e.MarginBounds.Top, _
                                                                            e.MarginBounds.Width, e.MarginBounds.Height)
            ' One line of PrintFont is subtracted, so the measured block ends a line short of the
            ' full margin rectangle used for drawing.
            Dim rectSize As New SizeF(e.MarginBounds.Width, e.MarginBounds.Height - PrintFont.GetHeight(e.Graphics))
            Dim CharactersOnPage As Integer
            Dim LinesPerPage As Integer

            ' Word trimming makes the fitted-character count stop at a word boundary, so pages
            ' break between words.
            Af.Trimming = StringTrimming.Word
            e.Graphics.MeasureString(StringToPrint, PrintFont, rectSize, Af, CharactersOnPage, LinesPerPage)

            st = StringToPrint.Substring(0, CharactersOnPage)
            e.Graphics.DrawString(st, PrintFont, System.Drawing.Brushes.Black, layoutRectangle, Af)

            If (CharactersOnPage < StringToPrint.Length) Then
                StringToPrint = StringToPrint.Substring(CharactersOnPage)
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                ' Rebuilding from the active child lets the document be rendered again from the
                ' first character, as when printing from the preview dialog, instead of from the
                ' last page's leftover.
                StringToPrint = ActiveMdiChild.Controls.Item("txtScript").Text & " " 'Needed for some reason!
                StringToPrint = Replace(StringToPrint, vbTab, Space(6))
            End If
        Finally

        End Try
    End Sub

    Private Sub PrintSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintSetupToolStripMenuItem.Click
        Try
            ' Page setup works on PrintPageSettings, the settings print and preview assign to
            ' PrintDocument1 before each job.
            Me.PageSetupDialog1.PageSettings = Me.PrintPageSettings
            Me.PageSetupDialog1.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares StringToPrint the same way as printing, then saves and restores the controller
    ''' around the modal preview.
    ''' </summary>
    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click, PrintPreviewToolStripMenuItem.Click
        If PrintPreviewToolStripMenuItem.Enabled = False Then Exit Sub
        Try
            PrintDocument1.DefaultPageSettings = Me.PrintPageSettings
            StringToPrint = ActiveMdiChild.Controls.Item("txtScript").Text & " " 'Needed for some reason!
            StringToPrint = Replace(StringToPrint, vbTab, Space(6))
            PrintPreviewDialog1.Document = PrintDocument1
            Dim Controller As System.Drawing.Printing.PrintController = PrintDocument1.PrintController
            PrintPreviewDialog1.ShowDialog()
            PrintDocument1.PrintController = Controller
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Shows each entry of Vars, converted from Wildman into the child's dialect with any INT_
    ''' prefix removed, in lstItems below the caret. Tag 1 marks this list, against 0 for the
    ''' user-variable list.
    ''' </summary>
    Private Sub ListVariablesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListVariablesToolStripMenuItem.Click
        Childform = ActiveMdiChild()
        Dim aPoint As New Point
        Dim X As Integer
        Dim Y As Integer
        Dim i As Integer
        Dim R As String
        ' The point of the character before the caret is used, or (0, 0) with the caret at the
        ' start. Y adds one font height plus 5 pixels, so with Top 30, a caret line at 40 and font
        ' height 13 the list appears at 88.
        aPoint = If(Childform.txtScript.SelectionStart > 0, Childform.txtScript.GetPositionFromCharIndex(Childform.txtScript.SelectionStart - 1), New Point)
        Y = Childform.txtScript.Top + aPoint.Y + Childform.txtScript.Font.Height + 5
        X = Childform.txtScript.Left + aPoint.X
        Childform.lstItems.Items.Clear()
        Childform.lstItems.Tag = 1
        For i = 0 To VarNumOn - 1
            R = CLanguage(Vars(i).Text, ScriptLangs.Wildman, Childform.WinScriptLang)
            If R.StartsWith("INT_") = True Then R = R.Remove(0, 4)
            Childform.lstItems.Items.Add(R)
        Next
        Childform.lstItems.Left = X
        Childform.lstItems.Top = Y
        ' Rows are taken as 17 pixels high and the box shows at most six, so seven or more entries
        ' give a height of 102 and scroll.
        If Childform.lstItems.Items.Count > 6 Then
            Childform.lstItems.Height = (17 * (6))
        Else
            Childform.lstItems.Height = (17 * (Childform.lstItems.Items.Count))
        End If
        Childform.lstItems.Visible = True
    End Sub

    ''' <summary>
    ''' Lists the numbered user variables present in the script, named with VAR_ in Wildman and $ in
    ''' the other dialects.
    ''' </summary>
    Private Sub ListUserVariablesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListUserVariablesToolStripMenuItem.Click
        Childform = ActiveMdiChild()
        Dim aPoint As New Point
        Dim X As Integer
        Dim Y As Integer
        Dim VarPrefix As String
        Dim i As Integer
        aPoint = If(Childform.txtScript.SelectionStart > 0, Childform.txtScript.GetPositionFromCharIndex(Childform.txtScript.SelectionStart - 1), New Point)
        Y = Childform.txtScript.Top + aPoint.Y + Childform.txtScript.Font.Height + 5
        X = Childform.txtScript.Left + aPoint.X
        Childform.lstItems.Items.Clear() : Childform.lstItems.Tag = 0
        If Childform.WinScriptLang = ScriptLangs.Wildman Then VarPrefix = "VAR_" Else VarPrefix = "$"
        ' Only numbers 0 to 255 are searched, each one not followed by another digit.
        For i = 0 To 255
            ' Regex.Escape is needed because $ is a regular-expression anchor. If the text holds
            ' only $12, the test for 1 fails because a 2 follows, and the test for 12 matches, so
            ' only $12 is listed.
            If System.Text.RegularExpressions.Regex.IsMatch(Childform.txtScript.Text, System.Text.RegularExpressions.Regex.Escape(VarPrefix & i) & "(?!\d)") Then
                Childform.lstItems.Items.Add(VarPrefix & i)
            End If
        Next
        ' With no matches the handler returns with the list cleared but its position and
        ' visibility unchanged.
        If Childform.lstItems.Items.Count = 0 Then Exit Sub
        Childform.lstItems.Left = X
        Childform.lstItems.Top = Y
        If Childform.lstItems.Items.Count > 6 Then
            Childform.lstItems.Height = (17 * (6))
        Else
            ' Unlike the capped case and the other list command, short lists get one extra
            ' 17-pixel row: three entries give 68.
            Childform.lstItems.Height = (17 * (Childform.lstItems.Items.Count))
            Childform.lstItems.Height = Childform.lstItems.Height + 17
        End If
        Childform.lstItems.Visible = True
    End Sub

    Private Sub InitialScriptCodeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitialScriptCodeToolStripMenuItem.Click
        frmAutoS.ShowDialog()
    End Sub

    Private Sub ScriptInfomationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScriptInfomationToolStripMenuItem.Click
        frmInfoS.ShowDialog()
    End Sub

#Region " Windows Designer Generated Code "

    Friend WithEvents TalbetecScriptingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BelredexScriptingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
#End Region

End Class
