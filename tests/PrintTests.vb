Public Class PrintTests

    Private Function LongScript() As String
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
                   Assert.False(Main.PrintPreviewToolStripMenuItem.Enabled)
                   Dim Script As Scripter.frmScript = Ui.NewScript(Main)
                   Script.txtScript.Text = LongScript()
                   Dim Printed As New Text.StringBuilder
                   Dim Pages As Integer = 0
                   AddHandler Main.PrintDocument1.PrintPage, Sub(s, e)
                                                                  Pages += 1
                                                              End Sub
                   Dim Ticks As Integer = 0
                   Ui.OnForm = Sub(Shown)
                                   Ticks += 1
                                   If TypeOf Shown Is PrintPreviewDialog And (Pages > 0 Or Ticks > 40) Then Shown.Close()
                               End Sub
                   Main.PrintPreviewToolStripButton.PerformClick()
                   Assert.True(Pages >= 2, "pages: " & Pages)
                   Assert.Empty(Ui.Messages)
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintWritesTheScriptToThePrinter()
        Dim Output As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Dim Before As Date = Date.Now
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Dim Script As Scripter.frmScript = Ui.NewScript(Main)
                   Script.txtScript.Text = "START_SCRIPT" & vbLf & "{" & vbLf & vbTab & "DO STATE_PRINTED_HERE ON" & vbLf & "}" & vbLf & "ENDSCRIPT"
                   Ui.OnForm = Sub(Shown)
                                   Dim Buttons = Shown.Controls.OfType(Of Button)().Concat(Shown.Controls.Cast(Of Control)().SelectMany(Function(c) c.Controls.OfType(Of Button)()))
                                   Buttons.First(Function(b) b.Text.Replace("&", "") = "OK" Or b.Text.Replace("&", "") = "Print").PerformClick()
                               End Sub
                   Main.PrintSetupToolStripMenuItem.PerformClick()
                   Main.PrintToolStripMenuItem.PerformClick()
                   Assert.Empty(Ui.Messages)
                   Ui.CloseEditor()
               End Sub)
        Dim Pdf As String = Nothing
        For n As Integer = 1 To 60
            If Directory.Exists(Output) Then Pdf = Directory.GetFiles(Output, "*.pdf").Where(Function(f) File.GetLastWriteTime(f) >= Before.AddSeconds(-1)).FirstOrDefault()
            If Pdf IsNot Nothing Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.NotNull(Pdf)
        Threading.Thread.Sleep(1000)
        Dim Text As Process = Process.Start(New ProcessStartInfo("pdftotext", """" & Pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Assert.Contains("STATE_PRINTED_HERE", Text.StandardOutput.ReadToEnd())
    End Sub

End Class
