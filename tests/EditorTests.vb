Public Class EditorTests

    <Fact>
    Public Sub NewScriptOpensAndTakesTyping()
        Ui.Run(Sub()
                   Dim Main = Ui.Editor()
                   Main.NewToolStripMenuItem.PerformClick()
                   Ui.Pump()
                   Dim Script As Scripter.frmScript = Main.ActiveMdiChild
                   Assert.Contains("Start of initialisation code", Script.txtScript.Text)
                   Script.txtScript.SelectionStart = 0
                   Script.txtScript.SelectedText = "DO "
                   Ui.Pump()
                   Assert.StartsWith("DO ", Script.txtScript.Text)
                   Ui.Replies.Enqueue(DialogResult.Cancel)
                   Script.Close()
                   Ui.Pump()
                   Assert.False(Script.IsDisposed)
                   Script.Close()
                   Ui.Pump()
                   Assert.True(Script.IsDisposed)
                   Assert.Equal({"Are you sure you want to close this script?", "Are you sure you want to close this script?"}, Ui.Messages.ToArray())
                   Ui.CloseEditor()
               End Sub)
    End Sub

End Class
