''' <summary>
''' Drives the header viewer and the attribute save through the editor's windows on the Ui thread,
''' with file names and replies queued before each click, and checks both what the windows show and
''' the bytes written. Header builds a file whose bytes 88 to 91 fill the four number boxes and
''' whose bytes 102 and 103 are marker 1's coordinates. The first test edits and saves that file.
''' The second loads a file of the wrong size after it. The third compares the attribute file byte
''' for byte.
''' </summary>
Public Class HeaderTests

    Private Function Header() As String
        ' Bytes(615) gives 616 elements, the size the viewer accepts; every byte not set below
        ' stays zero.
        Dim Bytes(615) As Byte
        ' Byte 88 shows in tb5 and bytes 89 to 91 in tb1 to tb3, as the first assert reads them:
        ' 3, then 5, 6, 7.
        Bytes(88) = 3 : Bytes(89) = 5 : Bytes(90) = 6 : Bytes(91) = 7
        Bytes(100) = 10 : Bytes(101) = 20 : Bytes(102) = 30 : Bytes(103) = 40
        Dim Hdr As String = Ui.TempFile("levl2001.hdr")
        File.WriteAllBytes(Hdr, Bytes)
        Return Hdr
    End Function

    <Fact>
    Public Sub HeaderOpensEditsAndSaves()
        Dim Hdr As String = Header()
        Dim Saved As String = Path.Combine(Path.GetDirectoryName(Hdr), "levl2002.hdr")
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Dim Viewer As Scripter.frmHDR = Scripter.My.MyProject.Forms.frmHDR
                   Viewer.Show()
                   Ui.FileNames.Enqueue(Hdr)
                   Viewer.Button1.PerformClick()
                   Assert.Equal({"5", "6", "7", "3"}, {Viewer.tb1.Text, Viewer.tb2.Text, Viewer.tb3.Text, Viewer.tb5.Text})
                   ' Marker 1 is read from bytes 102 and 103, so its line shows (30,40).
                   Assert.Equal(256, Viewer.lstMarkers.Items.Count)
                   Assert.Equal("Marker 1 - (30,40)", Viewer.lstMarkers.Items(1))
                   Viewer.lstMarkers.SelectedIndex = 1
                   ' Editing txtX rewrites the selected marker's line at once, before any save.
                   Viewer.txtX.Text = "99"
                   Assert.Equal("Marker 1 - (99,40)", Viewer.lstMarkers.Items(1))
                   ' Each bad entry is corrected in its box and reported: 300 clamps to 255, an
                   ' empty tb1 becomes 0 and 9 in tb5 falls back to 2, which gives the three
                   ' messages in that order.
                   Viewer.tb2.Text = "300"
                   Assert.Equal("255", Viewer.tb2.Text)
                   Viewer.tb1.Text = ""
                   Assert.Equal("0", Viewer.tb1.Text)
                   Viewer.tb5.Text = "9"
                   Assert.Equal("2", Viewer.tb5.Text)
                   Assert.Equal({"Number too large!", "Please choose a script!", "Number out of range! Choose a number : 2 <= x >= 4"}, Ui.Messages.ToArray())
                   Ui.FileNames.Enqueue(Saved)
                   Viewer.Button2.PerformClick()
                   ' The first clear is answered Cancel and keeps the markers; the second gets the
                   ' default OK and empties the list.
                   Ui.Replies.Enqueue(DialogResult.Cancel)
                   Viewer.Button3.PerformClick()
                   Assert.Equal("Marker 1 - (99,40)", Viewer.lstMarkers.Items(1))
                   Viewer.Button3.PerformClick()
                   Assert.Equal(0, Viewer.lstMarkers.Items.Count)
                   ' With the list cleared, this save only reports that no file is open and leaves
                   ' the saved file as the first save wrote it.
                   Viewer.Button2.PerformClick()
                   Assert.Equal("Error! File not open!", Ui.Messages.Last())
                   Viewer.Button4.PerformClick()
                   Ui.CloseEditor()
               End Sub)
        ' 2, 0 and 255 are the corrected box values, byte 92 stays 0 and marker 1's X is now 99.
        Dim Bytes As Byte() = File.ReadAllBytes(Saved)
        Assert.Equal(616, Bytes.Length)
        Assert.Equal({2, 0, 255, 7, 0, 10, 20, 99, 40}, {Bytes(88), Bytes(89), Bytes(90), Bytes(91), Bytes(92), Bytes(100), Bytes(101), Bytes(102), Bytes(103)}.Select(Function(b) CInt(b)).ToArray())
    End Sub

    <Fact>
    Public Sub HeaderOfAnotherSizeIsRefused()
        Dim Wrong As String = Ui.TempFile("levl2003.hdr")
        File.WriteAllBytes(Wrong, New Byte(99) {})
        Dim Loaded As String = Header()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Ui.FileNames.Enqueue(Loaded)
                   Ui.FileNames.Enqueue(Wrong)
                   ' OnForm runs on every timer tick while the modal viewer is up, and the count
                   ' check stops the clicks from being queued again once both names are used.
                   ' BeginInvoke lets the tick return before the clicks open file dialogs, which
                   ' later ticks then answer.
                   Ui.OnForm = Sub(Shown)
                                   Dim Viewer = TryCast(Shown, Scripter.frmHDR)
                                   If Viewer Is Nothing OrElse Ui.FileNames.Count = 0 Then Exit Sub
                                   ' The header that was loaded before is gone, so nothing is saved.
                                   Viewer.BeginInvoke(Sub()
                                                          Viewer.Button1.PerformClick()
                                                          Viewer.Button1.PerformClick()
                                                          Viewer.Button2.PerformClick()
                                                          Viewer.Button4.PerformClick()
                                                      End Sub)
                               End Sub
                   ' The menu item shows the viewer modally, so the assert below runs only after
                   ' its modal loop has ended.
                   Main.HeaderFileToolStripMenuItem.PerformClick()
                   Assert.Equal({"Invalid File! Size mismatch!", "Error! File not open!"}, Ui.Messages.ToArray())
                   Ui.CloseEditor()
               End Sub)
    End Sub

    <Fact>
    Public Sub AttributeFileIsWritten()
        Dim Attr As String = Ui.TempFile("cpatr001.dat")
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   ' No name is queued yet, so this save dialog is cancelled and shows no message.
                   Main.AttributeFileToolStripMenuItem.PerformClick()
                   Assert.Empty(Ui.Messages)
                   Ui.FileNames.Enqueue(Attr)
                   Main.AttributeFileToolStripMenuItem.PerformClick()
                   Assert.Equal("File Saved Successfully!", Ui.Messages.Single())
                   Ui.CloseEditor()
               End Sub)
        ' Expected(143) is 144 bytes, zero except for the five values set next.
        Dim Expected(143) As Byte
        Expected(80) = 252 : Expected(81) = 255 : Expected(82) = 11 : Expected(84) = 242 : Expected(85) = 161
        Assert.Equal(Expected, File.ReadAllBytes(Attr))
    End Sub

End Class
