''' <summary>
''' Drives the script editor through two menu items and checks the text that each dialog leaves in
''' the script box. Each test assigns OnForm a callback that takes a form and ignores any form that
''' is not the expected dialog. For the expected dialog, the callback fills in its fields and
''' presses a button. The menu click then opens that dialog, and the assertions read txtScript
''' afterwards.
''' </summary>
Public Class AutoScriptTests

    <Fact>
    Public Sub ScriptInformationIsAppended()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Dim Box = Ui.NewScript(Main).txtScript
                   ' The script number is entered as "042", and its leading zeros are expected in
                   ' cpscr042.dat. No team colour is set, yet RED is expected.
                   Ui.OnForm = Sub(Shown)
                                   Dim Info = TryCast(Shown, Scripter.frmInfoS)
                                   If Info Is Nothing Then Exit Sub
                                   Info.txtScriptName.Text = "Defender"
                                   Info.txtScriptNumber.Text = "042"
                                   Info.txtMapNumber.Text = "7"
                                   Info.OK_Button.PerformClick()
                               End Sub
                   Main.ScriptInfomationToolStripMenuItem.PerformClick()
                   Assert.Contains("// ============SCRIPT INFOMATION============", Box.Text)
                   Assert.Contains("// Script name: Defender", Box.Text)
                   Assert.Contains("// Script filename: cpscr042.dat", Box.Text)
                   Assert.Contains("// Map filename: levl27.dat", Box.Text)
                   Assert.Contains("// Script team colour: RED", Box.Text)
                   ' The text is kept so the test can show that a cancelled second run leaves it
                   ' unchanged and adds no second block.
                   Dim Before As String = Box.Text
                   Ui.OnForm = Sub(Shown) If TypeOf Shown Is Scripter.frmInfoS Then CType(Shown, Scripter.frmInfoS).Cancel_Button.PerformClick()
                   Main.ScriptInfomationToolStripMenuItem.PerformClick()
                   Assert.Equal(Before, Box.Text)
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub InitialCodeGoesIntoTheInitialisationBlockAndPassesTheChecker()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   ' The script is created while the shared dialect is Simple. The dialect is set
                   ' back to Wildman before any menu is used.
                   Scripter.CFunctions.ScriptLang = Scripter.Codesetup.ScriptLangs.Simple
                   Dim Box = Ui.NewScript(Main).txtScript
                   Scripter.CFunctions.ScriptLang = Scripter.Codesetup.ScriptLangs.Wildman
                   Dim Listed As New List(Of String)
                   Ui.OnForm = Sub(Shown)
                                   Dim Auto = TryCast(Shown, Scripter.frmAutoS)
                                   If Auto Is Nothing Then Exit Sub
                                   Listed.AddRange(Auto.lstStates.Items.Cast(Of String)())
                                   Auto.lstStates.SetItemChecked(Auto.lstStates.Items.IndexOf("STATE_CONSTRUCT_BUILDING"), True)
                                   Auto.lstStates.SetItemChecked(Auto.lstStates.Items.IndexOf("STATE_POPULATE_DRUM_TOWER"), True)
                                   Auto.OK_Button.PerformClick()
                               End Sub
                   Main.InitialScriptCodeToolStripMenuItem.PerformClick()
                   ' STATE_SPELL_DEFENCE takes more than ON or OFF, so it is not offered.
                   Assert.DoesNotContain("STATE_SPELL_DEFENCE", Listed)
                   Assert.Contains("STATE_DEFEND", Listed)
                   ' Splitting on line feeds and trimming carriage returns lets these checks work
                   ' with either line ending. The checked states are expected on the two lines
                   ' right after the marker, each indented by two tabs.
                   Dim Lines = Box.Text.Split(vbLf)
                   Dim At As Integer = Array.FindIndex(Lines, Function(l) l.Contains("Start of initialisation code"))
                   Assert.Equal(vbTab & vbTab & "DO STATE_CONSTRUCT_BUILDING ON", Lines(At + 1).TrimEnd(vbCr))
                   Assert.Equal(vbTab & vbTab & "DO STATE_POPULATE_GUARD_TOWER ON", Lines(At + 2).TrimEnd(vbCr))
                   ' The checker must end with the no-errors text as the last entry in Messages.
                   Main.ScriptCheckerToolStripMenuItem.PerformClick()
                   Assert.Equal("No big errors found!", Ui.Messages.Last())
                   Ui.CloseEditor()
               End Sub)
    End Sub

End Class
