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
                   Ui.CloseEditor()
                   Assert.Equal({"Are you sure you want to close this script?"}, Ui.Messages.ToArray())
               End Sub)
    End Sub

End Class
