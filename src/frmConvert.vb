Public Class frmConvert

    Private Sub frmConvert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The items follow ScriptLangs, so the selected index is the dialect.
        If cmbFrom.SelectedIndex = -1 Then cmbFrom.SelectedIndex = ScriptLangs.Wildman
        If cmbTo.SelectedIndex = -1 Then cmbTo.SelectedIndex = ScriptLangs.Alacn
    End Sub

    Private Sub cmdConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConvert.Click
        Dim N As String = CLanguage(txtInput.Text, cmbFrom.SelectedIndex, cmbTo.SelectedIndex)
        If N.StartsWith(Chr(3) & Chr(7) & "~#~") Then
            ' The marker is followed by the failing IF line's offset and length.
            Dim Parts() As String = Split(N, " ")
            MsgBox("IF Statment could not be converted!", MsgBoxStyle.Exclamation)
            txtInput.Focus()
            txtInput.SelectionStart = CInt(Parts(1))
            txtInput.SelectionLength = CInt(Parts(2)) + 1
            Exit Sub
        End If
        txtOutput.Text = N
    End Sub

End Class
