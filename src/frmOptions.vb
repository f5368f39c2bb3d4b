' Options dialog that copies the shared IntDir, ShowTooltips and ScriptLang values into its
' controls on load and writes the edited values back only when OK is pressed. Cancel closes
' without storing anything. Browse picks a folder by letting the user choose a file name there.
#Region "Imports"

Imports System.Drawing.Printing

#End Region

Public Class frmOptions


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        IntDir = txtIntDir.Text
        ShowTooltips = chkTooltips.Checked

        ' If neither Wildman nor Alacn is checked, Simple is stored, so Simple is the fallback
        ' choice.
        If rdbWildman.Checked Then
            ScriptLang = Codesetup.ScriptLangs.Wildman
        ElseIf rdbAlacn.Checked Then
            ScriptLang = Codesetup.ScriptLangs.Alacn
        Else
            ScriptLang = Codesetup.ScriptLangs.Simple
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim SFD As New SaveFileDialog
        SFD.InitialDirectory = IntDir
        ' No overwrite prompt is needed because only the folder part of the chosen name is used.
        SFD.OverwritePrompt = False
        SFD.Filter = " |*.Path"
        SFD.FileName = "Path"
        If SFD.ShowDialog(Me) = DialogResult.OK Then
            Dim FN As String = SFD.FileName
            ' Keeps the path through its last separator, so "C:\Scripts\Path" gives "C:\Scripts\".
            ' With no separator the index is -1 and the text ends up empty.
            txtIntDir.Text = FN.Substring(0, FN.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
        End If
    End Sub

    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtIntDir.Text = IntDir
        chkTooltips.Checked = ShowTooltips

        ' A ScriptLang value matching none of these branches leaves every radio button as the
        ' designer set it.
        If ScriptLang = Codesetup.ScriptLangs.Wildman Then
            rdbWildman.Checked = True
        ElseIf ScriptLang = Codesetup.ScriptLangs.Alacn Then
            rdbAlacn.Checked = True
        ElseIf ScriptLang = Codesetup.ScriptLangs.Simple Then
            rdbSimple.Checked = True
        End If
    End Sub
End Class
