''' <summary>
''' Drives print preview, page setup and printing through the editor's menus and buttons. OnForm
''' answers each dialog, and a handler added to PrintDocument1.PrintPage counts or records the pages
''' the program prints. The first test shows a long script spreading over several preview pages. The
''' second sets landscape in page setup and checks that printing, previewing and printing again all
''' keep it. It then reads the two printed PDF files back with pdftotext and pdfinfo.
''' </summary>
Public Class PrintTests

    Private Function LongScript() As String
        ' 150 SET lines, one per row, make the text longer than one page.
        Dim Text As New Text.StringBuilder("START_SCRIPT" & vbLf & "{" & vbLf)
        For n As Integer = 1 To 150
            Text.Append(vbTab & "SET VAR_" & n & " %" & n & vbLf)
        Next
        Return Text.Append("}" & vbLf & "ENDSCRIPT").ToString()
    End Function

    <Fact>
    Public Sub PreviewShowsTheScriptOverItsPages()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Main.ClipFade()
                   ' With no script window open, the preview item is disabled.
                   Assert.False(Main.PrintPreviewToolStripMenuItem.Enabled)
                   Dim Script As Scripter.frmScript = Ui.NewScript(Main)
                   Script.txtScript.Text = LongScript()
                   Dim Printed As New Text.StringBuilder
                   Dim Pages As Integer = 0
                   ' Counts each page the preview renders, alongside the program's own PrintPage
                   ' handling.
                   AddHandler Main.PrintDocument1.PrintPage, Sub(s, e)
                                                                  Pages += 1
                                                              End Sub
                   Dim Ticks As Integer = 0
                   Ui.OnForm = Sub(Shown)
                                   Ticks += 1
                                   ' The preview is closed once a page has been made, or after 40
                                   ' ticks, about six seconds at 150 ms, so a preview that draws
                                   ' nothing cannot hold the test.
                                   If TypeOf Shown Is PrintPreviewDialog And (Pages > 0 Or Ticks > 40) Then Shown.Close()
                               End Sub
                   Main.PrintPreviewToolStripButton.PerformClick()
                   Assert.True(Pages >= 2, "pages: " & Pages)
                   Assert.Empty(Ui.Messages)
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintAndPreviewInAnyOrderUseThePageSetup()
        ' Printed jobs are looked for as PDF files under HOME that are newer than Before.
        Dim Output As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Dim Before As Date = Date.Now
        Dim Previews As New List(Of Integer)
        Dim Landscape As New List(Of Boolean)
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Dim Script As Scripter.frmScript = Ui.NewScript(Main)
                   Script.txtScript.Text = "START_SCRIPT" & vbLf & "{" & vbLf & vbTab & "DO STATE_PRINTED_HERE ON" & vbLf & "}" & vbLf & "ENDSCRIPT"
                   AddHandler Main.PrintDocument1.PrintPage, Sub(s, e) Landscape.Add(e.PageSettings.Landscape)
                   Ui.OnForm = Sub(Shown)
                                   If TypeOf Shown Is PrintPreviewDialog Then
                                       ' The pages the preview shows, once it has made them.
                                       Dim Pages = CType(GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Shown.Controls.OfType(Of PrintPreviewControl)().First()), Array)
                                       ' page_infos is Nothing until the preview has built its
                                       ' pages, and the dialog then stays open for a later tick.
                                       If Pages IsNot Nothing Then Previews.Add(Pages.Length) : Shown.Close()
                                       Exit Sub
                                   End If
                                   ' Any other dialog here is page setup or print: each Landscape
                                   ' radio button is checked, ignoring its mnemonic ampersand, and
                                   ' OK or Print accepts it.
                                   Dim Choices = Ui.Descendants(Shown)
                                   For Each Choice In Choices.OfType(Of RadioButton)().Where(Function(r) r.Text.Replace("&", "") = "Landscape")
                                       Choice.Checked = True
                                   Next
                                   Choices.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "OK" Or b.Text.Replace("&", "") = "Print").PerformClick()
                               End Sub
                   ' Setup comes first, so the print, preview and second print must each keep its
                   ' landscape choice.
                   Main.PrintSetupToolStripMenuItem.PerformClick()
                   Main.PrintToolStripMenuItem.PerformClick()
                   Main.PrintPreviewToolStripMenuItem.PerformClick()
                   Main.PrintToolStripButton.PerformClick()
                   Assert.Empty(Ui.Messages)
                   Ui.CloseEditor()
               End Sub)
        ' One preview of one page, and three PrintPage calls, one for each print and one for the
        ' preview, all landscape.
        Assert.Equal({1}, Previews)
        Assert.Equal({True, True, True}, Landscape)
        Dim Pdf As String() = {}
        For n As Integer = 1 To 60
            ' The files may appear late, so the folder is polled up to 60 times, 30 seconds in
            ' all; the one-second margin on Before allows for coarse file times.
            If Directory.Exists(Output) Then Pdf = Directory.GetFiles(Output, "*.pdf").Where(Function(f) File.GetLastWriteTime(f) >= Before.AddSeconds(-1)).ToArray()
            If Pdf.Length = 2 Then Exit For
            Threading.Thread.Sleep(500)
        Next
        ' A further second lets the last file finish writing before it is read.
        Threading.Thread.Sleep(1000)
        Assert.Equal(2, Pdf.Length)
        For Each Printed In Pdf
            ' With - as its output, pdftotext writes the text to standard output, which must hold
            ' the script's word.
            Dim Text As Process = Process.Start(New ProcessStartInfo("pdftotext", """" & Printed & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Assert.Contains("STATE_PRINTED_HERE", Text.StandardOutput.ReadToEnd())
            Dim Info As Process = Process.Start(New ProcessStartInfo("pdfinfo", """" & Printed & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim Size = System.Text.RegularExpressions.Regex.Match(Info.StandardOutput.ReadToEnd(), "Page size: *([\d.]+) x ([\d.]+)")
            ' Val reads each side as a number; a width above the height means landscape.
            Assert.True(Val(Size.Groups(1).Value) > Val(Size.Groups(2).Value), "landscape: " & Size.Value)
        Next
    End Sub

End Class
