''' <summary>
''' Checks the Help menu. The four help items must find their documents beside the program and each
''' report a failure at Process.Start. About must show the title, three-part version and
''' description. Check for Updates must react to the number in a folder handed to a helper server
''' started for the test.
''' </summary>
Public Class HelpTests

    <Fact>
    Public Sub HelpDocumentsShipBesideTheProgramAndAreHandedOn()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   ' The items are clicked in the order of Names below, which is also the order
                   ' the messages must come in.
                   For Each Item In {Main.ContentsToolStripMenuItem, Main.SyntaxHelpToolStripMenuItem, Main.AttackTutorialToolStripMenuItem, Main.ScriptTutorialToolStripMenuItem}
                       Item.PerformClick()
                   Next
                   Dim Names As String() = {"Help.chm", "Syntax.htm", "Attack.htm", "Script.htm"}
                   For Each Name In Names
                       Assert.True(File.Exists(Path.Combine(Application.StartupPath, Name)), Name)
                   Next
                   ' Mono hands no document to an opener, so each job ends at Process.Start here.
                   Assert.Equal(Names.Select(Function(n) "'" & Application.StartupPath & "\" & n & "' Cannot not be found or is corrupt!"), Ui.Messages)
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTitleVersionAndDescription()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Dim Shown As String = ""
                   ' The About form is modal, so the timer hands it to OnForm, which records its
                   ' three texts and presses OK to end it.
                   Ui.OnForm = Sub(Box)
                                   Dim About = TryCast(Box, Scripter.frmAbout)
                                   If About Is Nothing Then Exit Sub
                                   Shown = About.Text & "|" & About.LabelVersion.Text & "|" & About.LabelDescription.Text
                                   About.OKButton.PerformClick()
                               End Sub
                   Main.AboutToolStripMenuItem.PerformClick()
                   ' Under the test runner My.Application.Info describes the runner, the entry assembly.
                   With Scripter.My.MyProject.Application.Info
                       ' ToString(3) keeps major, minor and build, matching the Version line.
                       Assert.Equal("About " & .Title & "|Version " & .Version.ToString(3) & "|" & .Description, Shown)
                   End With
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub CheckForUpdatesReadsTheServedVersion()
        Dim Folder As String = Path.GetDirectoryName(Ui.TempFile("update.dat"))
        ' The helper gets the folder and 80 as arguments, and Sleep(1500) gives it time to start
        ' before the first check.
        Dim Server As Process = Process.Start(New ProcessStartInfo("python3", "update_server.py """ & Folder & """ 80") With {.UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory})
        Try
            Threading.Thread.Sleep(1500)
            Ui.Run(Sub()
                       Dim Main = Ui.Editor()
                       ' With 9 an update is reported, and opening the download page then fails as
                       ' the help documents do; with 1 no update is reported.
                       File.WriteAllText(Path.Combine(Folder, "update.dat"), "9")
                       Main.CheckForUpdatesToolStripMenuItem.PerformClick()
                       Assert.Equal({"There is an update available.", "'http://www.updates.example/populous/ai/downloads/scripter/publish.htm' Cannot not be found or is corrupt!"}, Ui.Messages)
                       Ui.Messages.Clear()
                       File.WriteAllText(Path.Combine(Folder, "update.dat"), "1")
                       Main.CheckForUpdatesToolStripMenuItem.PerformClick()
                       Assert.Equal({"There are no avaialible updates!."}, Ui.Messages)
                       Ui.Messages.Clear()
                       ' Once the server is killed and waited for, the third check can only fail.
                       Server.Kill()
                       Server.WaitForExit()
                       Main.CheckForUpdatesToolStripMenuItem.PerformClick()
                       Assert.Equal({"Failed to check for updates!"}, Ui.Messages)
                       Ui.CloseEditor()
                   End Sub)
        Finally
            ' Stops the server when an assert fails before the kill above.
            If Not Server.HasExited Then Server.Kill()
        End Try
    End Sub

End Class
