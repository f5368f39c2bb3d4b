Imports WindowsApplication5

Public Class GeneratorTests

    ''' <summary>A control of the form, by its designer name.</summary>
    Private Function Part(Of T As Control)(ByVal Pages As Form, ByVal Name As String) As T
        ' Searches every nested level and takes the first match; an unknown name gives an empty
        ' array, so indexing throws IndexOutOfRangeException, and a control of another type makes
        ' CType throw.
        Return CType(Pages.Controls.Find(Name, True)(0), T)
    End Function

    ''' <summary>Clicks the menu item with this text, as the user would.</summary>
    Private Sub Menu(ByVal Pages As Form, ByVal Text As String)
        ' Looks only one level down, at the items of each top-level menu, and clicks the first
        ' with exactly this text; First throws if none has it.
        Pages.Menu.MenuItems.Cast(Of MenuItem)().SelectMany(Function(m) m.MenuItems.Cast(Of MenuItem)()).First(Function(m) m.Text = Text).PerformClick()
    End Sub

    ''' <summary>Generate Pages with this template; the pages go into its folder.</summary>
    Private Sub Generate(ByVal Pages As Form, ByVal Template As String)
        ' The current directory is switched for the call and restored in Finally even if
        ' generating throws, so later tests resolve relative paths as before.
        Dim Was As String = Directory.GetCurrentDirectory()
        Directory.SetCurrentDirectory(Path.GetDirectoryName(Template))
        Try
            ' The template path is queued before the click that asks for it.
            Ui.FileNames.Enqueue(Template)
            Menu(Pages, "Generate Pages")
        Finally
            Directory.SetCurrentDirectory(Was)
        End Try
    End Sub

    Private Function Generator() As Form1
        Dim Pages As New Form1()
        ' Shown before use, so the tests act on a live window whose tree already holds the Start
        ' page.
        Pages.Show()
        Ui.Pump()
        Return Pages
    End Function

    ''' <summary>Start with the answers "Alpha" (with the answer "Beta") and a link to a web page.</summary>
    Private Sub Fill(ByVal Pages As Form)
        Dim Tree = Part(Of TreeView)(Pages, "tre_pages")
        Part(Of TextBox)(Pages, "txt_question").Text = "What next?"
        ' New pages go under the selected node; the top is selected at first, so this adds the
        ' node that becomes Alpha under Start, and selecting it before the next click puts Beta
        ' under Alpha.
        Part(Of Button)(Pages, "btn_new").PerformClick()
        Tree.SelectedNode = Tree.TopNode.Nodes(0)
        Part(Of TextBox)(Pages, "txt_pagename").Text = "Alpha"
        Part(Of TextBox)(Pages, "txt_question").Text = "Alpha's question"
        Part(Of Button)(Pages, "btn_new").PerformClick()
        Tree.SelectedNode = Tree.TopNode.Nodes(0).Nodes(0)
        Part(Of TextBox)(Pages, "txt_pagename").Text = "Beta"
        ' Marking Beta a last page gives it the tag 3~~~ with no question.
        Part(Of CheckBox)(Pages, "chk_last").Checked = True
        Tree.SelectedNode = Tree.TopNode
        ' With the top selected, btn_external adds new_link as Start's second child; its URL is
        ' set once it is selected.
        Part(Of Button)(Pages, "btn_external").PerformClick()
        Tree.SelectedNode = Tree.TopNode.Nodes(1)
        Part(Of TextBox)(Pages, "txt_urllink").Text = "http://example.org/page.htm"
        Tree.SelectedNode = Tree.TopNode
    End Sub

    <Fact>
    Public Sub PagesLinksAndLastPagesFollowTheImageRules()
        Ui.Run(Sub()
                   Dim Pages = Generator()
                   Dim Tree = Part(Of TreeView)(Pages, "tre_pages")
                   Assert.Equal("Start", Tree.TopNode.Text)
                   Fill(Pages)
                   Dim Alpha = Tree.TopNode.Nodes(0), Beta = Alpha.Nodes(0), Link = Tree.TopNode.Nodes(1)
                   ' Each tag is a kind, ~~~, then the text: 1 with the question, 3 for the last
                   ' page with none, 2 with the link's URL.
                   Assert.Equal({"1~~~Alpha's question", "3~~~", "2~~~http://example.org/page.htm"}, {Alpha.Tag, Beta.Tag, Link.Tag})
                   Assert.Equal({0, 0, 0, 0}, {Tree.TopNode.ImageIndex, Alpha.ImageIndex, Beta.ImageIndex, Link.ImageIndex})
                   Tree.SelectedNode = Beta
                   ' A last page takes no children, so New is disabled on Beta.
                   Assert.False(Part(Of Button)(Pages, "btn_new").Enabled)
                   Part(Of CheckBox)(Pages, "chk_last").Checked = False
                   Tree.SelectedNode = Link
                   ' A link enables the URL box and disables the question box.
                   Assert.True(Part(Of TextBox)(Pages, "txt_urllink").Enabled)
                   Assert.False(Part(Of TextBox)(Pages, "txt_question").Enabled)
                   Part(Of TextBox)(Pages, "txt_urllink").Text = ""
                   Tree.SelectedNode = Tree.TopNode
                   ' Beta, no longer last and with no question, and the link with its URL emptied
                   ' both switch from image 0 to 1 once another node is selected.
                   Assert.Equal({1, 1}, {Beta.ImageIndex, Link.ImageIndex})
                   Pages.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub DeletingPagesAndBranches()
        Ui.Run(Sub()
                   Dim Pages = Generator()
                   Dim Tree = Part(Of TreeView)(Pages, "tre_pages")
                   Fill(Pages)
                   Part(Of Button)(Pages, "btn_delete").PerformClick()
                   Part(Of Button)(Pages, "btn_delpage").PerformClick()
                   ' With the top selected, both delete buttons refuse with the same message.
                   Assert.Equal({"You cannot delete the top page of the tree.", "You cannot delete the top page of the tree."}, Ui.Messages)
                   Tree.SelectedNode = Tree.TopNode.Nodes(0)
                   Part(Of Button)(Pages, "btn_delpage").PerformClick()
                   ' btn_delpage removes only the page: Beta moves up into Alpha's place, ahead of
                   ' new_link, and keeps its tag; btn_delete then removes the link node itself.
                   Assert.Equal({"Beta", "new_link"}, Tree.TopNode.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                   Assert.Equal("3~~~", Tree.TopNode.Nodes(0).Tag)
                   Tree.SelectedNode = Tree.TopNode.Nodes(1)
                   Part(Of Button)(Pages, "btn_delete").PerformClick()
                   Assert.Equal(1, Tree.TopNode.Nodes.Count)
                   Pages.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub DraggingMovesCopiesAndRefusesItsOwnBranch()
        Ui.Run(Sub()
                   Dim Pages = Generator()
                   Dim Tree = Part(Of TreeView)(Pages, "tre_pages")
                   Fill(Pages)
                   Dim Drop = Sub(Dragged As TreeNode, Target As TreeNode, Keys As Integer)
                                  ' The drop point is two pixels inside the target's bounds,
                                  ' converted to screen coordinates as DragEventArgs carries them;
                                  ' the Keys argument is the key state, where 8 is the Ctrl flag.
                                  Dim At = Tree.PointToScreen(New Drawing.Point(Target.Bounds.X + 2, Target.Bounds.Y + 2))
                                  Ui.Raise(Tree, "OnDragDrop", New DragEventArgs(New DataObject(Dragged), Keys, At.X, At.Y, DragDropEffects.All, DragDropEffects.Move))
                              End Sub
                   Dim Alpha = Tree.TopNode.Nodes(0), Link = Tree.TopNode.Nodes(1)
                   ' Dropping Alpha onto its own child is refused, leaving Alpha in place.
                   Drop(Alpha, Alpha.Nodes(0), 0)
                   Assert.Same(Alpha, Tree.TopNode.Nodes(0))
                   ' With Ctrl the link is copied: Start keeps two children and Alpha gets a
                   ' new_link as well.
                   Drop(Link, Alpha, 8)
                   Assert.Equal(2, Tree.TopNode.Nodes.Count)
                   Assert.Equal("new_link", Alpha.Nodes(1).Text)
                   ' Without Ctrl the original link is moved: it leaves Start, which keeps only
                   ' Alpha, and ends under Beta.
                   Drop(Link, Alpha.Nodes(0), 0)
                   Assert.Equal(1, Tree.TopNode.Nodes.Count)
                   Assert.Equal("new_link", Alpha.Nodes(0).Nodes(0).Text)
                   ' A sibling whose name begins with the dragged page's name takes it.
                   Tree.SelectedNode = Tree.TopNode
                   Part(Of Button)(Pages, "btn_new").PerformClick()
                   Tree.TopNode.Nodes(1).Text = "Alpha page"
                   Drop(Alpha, Tree.TopNode.Nodes(1), 0)
                   ' Alpha now sits under "Alpha page", which is left as Start's only child.
                   Assert.Equal("Start\Alpha page\Alpha", Tree.TopNode.Nodes.Cast(Of TreeNode)().Single().Nodes(0).FullPath)
                   Pages.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ScriptSavesAndOpensTheSameTree()
        Dim Scp As String = Ui.TempFile("help.scp")
        Ui.Run(Sub()
                   Dim Pages = Generator()
                   ' Saving before any child page exists is refused with this message.
                   Menu(Pages, "Save Script")
                   Assert.Equal("You need to have atleast one child page.", Ui.Messages.Single())
                   Fill(Pages)
                   ' The Lf typed in the top page's question is stored in the file as the marker
                   ' (vbcrlf) and comes back as CrLf.
                   Part(Of TextBox)(Pages, "txt_question").Text = "Two" & vbLf & "lines"
                   Ui.FileNames.Enqueue(Scp)
                   Menu(Pages, "Save Script")
                   Pages.Close()
                   Pages = Generator()
                   Ui.FileNames.Enqueue(Scp)
                   Menu(Pages, "Open Script")
                   Dim Tree = Part(Of TreeView)(Pages, "tre_pages")
                   Assert.Equal("1~~~Two" & vbCrLf & "lines", Tree.TopNode.Tag)
                   ' FullPath joins names with a backslash, so these paths show the reopened tree
                   ' has the same shape.
                   Assert.Equal({"Start\Alpha", "Start\Alpha\Beta", "Start\new_link"}, {Tree.TopNode.Nodes(0).FullPath, Tree.TopNode.Nodes(0).Nodes(0).FullPath, Tree.TopNode.Nodes(1).FullPath})
                   Assert.Equal({"1~~~Alpha's question", "3~~~", "2~~~http://example.org/page.htm"}, {Tree.TopNode.Nodes(0).Tag, Tree.TopNode.Nodes(0).Nodes(0).Tag, Tree.TopNode.Nodes(1).Tag})
                   Pages.Close()
               End Sub)
        Assert.Equal("1~~~Two(vbcrlf)lines", File.ReadAllLines(Scp)(0))
    End Sub

    <Fact>
    Public Sub GeneratePagesFillsTheTemplate()
        Dim Template As String = Ui.TempFile("template.htm")
        ' The template carries the question and answer placeholders followed by 600 filler lines.
        File.WriteAllText(Template, "<h1><<scripter_question>></h1>" & vbLf & "<p><<scripter_answer>><br></p>" & vbLf & String.Concat(Enumerable.Repeat("<!-- a long template -->" & vbLf, 600)))
        Dim Folder As String = Path.GetDirectoryName(Template)
        Ui.Run(Sub()
                   Dim Pages = Generator()
                   Fill(Pages)
                   Generate(Pages, Template)
                   Assert.Equal("Finished.", Ui.Messages.Single())
                   Pages.Close()
               End Sub)
        ' The top page becomes scriptertop_ plus its name; child pages become scripter_ files
        ' whose names start with the page name, so they are found by pattern, and links use their
        ' URL as href.
        Dim Top As String = File.ReadAllText(Path.Combine(Folder, "scriptertop_Start.htm"))
        Assert.Contains("<h1>What next?</h1>", Top)
        Assert.Contains("<a href=http://example.org/page.htm>new_link</a><br>", Top)
        Dim Alpha As String = Directory.GetFiles(Folder, "scripter_Alpha*.htm").Single()
        Assert.Contains("<a href=" & Path.GetFileName(Alpha) & ">Alpha</a><br>", Top)
        Dim Beta As String = File.ReadAllText(Directory.GetFiles(Folder, "scripter_Beta*.htm").Single())
        ' A last page links back to the top page's file.
        Assert.Contains("<a href=scriptertop_Start.htm>Back to Top Page</a>", Beta)
    End Sub

    <Fact>
    Public Sub ScrolledTreeSavesOpensGeneratesAndKeepsItsTopPage()
        Dim Scp As String = Ui.TempFile("long.scp")
        Dim Template As String = Path.Combine(Path.GetDirectoryName(Scp), "template.htm")
        File.WriteAllText(Template, "<p><<scripter_answer>></p>" & vbLf)
        Ui.Run(Sub()
                   Dim Pages = Generator()
                   Dim Tree = Part(Of TreeView)(Pages, "tre_pages")
                   ' Forty pages under the top one, and a last page under each of the last two.
                   For n As Integer = 1 To 40
                       Part(Of Button)(Pages, "btn_new").PerformClick()
                   Next
                   ' Nodes(38) and Nodes(39) are the last two of the forty.
                   For Each Page In {Tree.Nodes(0).Nodes(38), Tree.Nodes(0).Nodes(39)}
                       Tree.SelectedNode = Page
                       Part(Of Button)(Pages, "btn_new").PerformClick()
                       Tree.SelectedNode = Page.Nodes(0)
                       Part(Of CheckBox)(Pages, "chk_last").Checked = True
                   Next
                   Tree.SelectedNode = Tree.Nodes(0)
                   ' Scrolling to the deepest node makes TopNode, the first visible node,
                   ' something other than the root, so the refusal below has to recognise the root
                   ' even though TopNode no longer is it.
                   Tree.Nodes(0).LastNode.LastNode.EnsureVisible()
                   Assert.NotSame(Tree.Nodes(0), Tree.TopNode)
                   Part(Of Button)(Pages, "btn_delete").PerformClick()
                   Assert.Equal("You cannot delete the top page of the tree.", Ui.Messages.Single())
                   ' The save also runs while scrolled, so the file must still start from the
                   ' root.
                   Tree.Nodes(0).LastNode.LastNode.EnsureVisible()
                   Ui.FileNames.Enqueue(Scp)
                   Menu(Pages, "Save Script")
                   Pages.Close()
                   Pages = Generator()
                   Tree = Part(Of TreeView)(Pages, "tre_pages")
                   Ui.FileNames.Enqueue(Scp)
                   Menu(Pages, "Open Script")
                   Assert.Equal(1, Tree.Nodes.Count)
                   Assert.Equal(40, Tree.Nodes(0).Nodes.Count)
                   Assert.Equal({"Start\new_page\new_page", "Start\new_page\new_page"}, {Tree.Nodes(0).Nodes(38).Nodes(0).FullPath, Tree.Nodes(0).Nodes(39).Nodes(0).FullPath})
                   Generate(Pages, Template)
                   Pages.Close()
               End Sub)
        Dim Folder As String = Path.GetDirectoryName(Scp)
        ' Three lines per page: the root, 40 pages and 2 last pages make 43 records.
        Assert.Equal(43, File.ReadAllLines(Scp).Length \ 3)
        ' Only one top file exists, and every other page gets a scripter_ file: 40 + 2 = 42.
        Assert.Equal({"scriptertop_Start.htm"}, Directory.GetFiles(Folder, "scriptertop_*.htm").Select(Function(f) Path.GetFileName(f)))
        Assert.Equal(42, Directory.GetFiles(Folder, "scripter_*.htm").Length)
        ' Each page with a Back to Top link points at that single top file.
        Assert.All(Directory.GetFiles(Folder, "scripter_*.htm").Where(Function(f) File.ReadAllText(f).Contains("Back to Top")), Sub(f) Assert.Contains("scriptertop_Start.htm", File.ReadAllText(f)))
    End Sub

    <Fact>
    Public Sub HelpAndAbout()
        Ui.Run(Sub()
                   Dim Pages = Generator()
                   Menu(Pages, "About")
                   Assert.Equal("Scripter 1.0" & vbCrLf & "Copyright 2003" & vbCrLf & "Dana Whitfield", Ui.Messages.Single())
                   ' The help file must sit beside the assembly for the first Help click to find
                   ' it.
                   Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(GetType(Form1).Assembly.Location), "scripter.chm")))
                   ' Mono's Help.ShowHelpIndex shows nothing, so the found file's job ends there.
                   Menu(Pages, "Help")
                   Dim Chm As String = Path.Combine(Path.GetDirectoryName(GetType(Form1).Assembly.Location), "scripter.chm")
                   ' Moving it aside makes Help report it missing, naming the current directory;
                   ' Finally moves it back even if Help throws.
                   File.Move(Chm, Chm & ".away")
                   Try
                       Menu(Pages, "Help")
                   Finally
                       File.Move(Chm & ".away", Chm)
                   End Try
                   Assert.Equal("Scripter.chm help file not found at " & Directory.GetCurrentDirectory(), Ui.Messages.Last())
                   Pages.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        ' Lets the windows that earlier tests closed go, so they hide none of the program's.
        Ui.Run(Sub() Ui.Pump())
        ' The program runs as its own mono process from the output folder, so its exit ends that
        ' process without ending the test run.
        Dim Program As Process = Process.Start(New ProcessStartInfo("mono", "WindowsApplication5.exe") With {.UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory})
        Try
            Dim Window As String = ""
            ' Polls up to 40 times at half-second steps, about 20 seconds, for a visible window
            ' owned by that process and titled exactly Scripter.
            For n As Integer = 1 To 40
                Threading.Thread.Sleep(500)
                Dim Search As Process = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --pid " & Program.Id & " --name ^Scripter$") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Window = Search.StandardOutput.ReadToEnd().Trim()
                If Window <> "" Then Exit For
            Next
            Assert.NotEqual("", Window)
            ' File, then Exit, clicked where the menu shows them.
            Window = Window.Split(vbLf)(0)
            ' The click points are given relative to the window, so they hold wherever it is
            ' placed.
            Process.Start(New ProcessStartInfo("xdotool", "sleep 2 windowraise " & Window & " mousemove --window " & Window & " 12 8 click 1 sleep 1 mousemove --window " & Window & " 30 100 click 1") With {.UseShellExecute = False}).WaitForExit()
            ' The program must end within 20 seconds with exit code 0; Finally kills it if it is
            ' still running.
            Assert.True(Program.WaitForExit(20000))
            Assert.Equal(0, Program.ExitCode)
        Finally
            If Not Program.HasExited Then Program.Kill()
        End Try
    End Sub

End Class
