''' <summary>
''' Records the chosen script language on frmMain when OK is clicked, using Simple whenever neither
''' Wildman nor Alacn is checked, then closes the dialog.
''' </summary>
Public Class frmLanguage

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If rdbWildman.Checked = True Then
            My.Forms.frmMain.txtScriptLang = ScriptLangs.Wildman
        ElseIf rdbAlacn.Checked = True Then
            My.Forms.frmMain.txtScriptLang = ScriptLangs.Alacn
        Else
            My.Forms.frmMain.txtScriptLang = ScriptLangs.Simple
        End If

        ' Setting DialogResult before Close lets a ShowDialog caller read OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
