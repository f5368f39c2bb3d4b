Public Class frmInfoS

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim myscr As frmScript
        Dim sicred As String
        'Insert script info
        sicred = LF & LF
        sicred = sicred & LF & "// ========================================="
        sicred = sicred & LF & "// ============SCRIPT INFOMATION============"
        sicred = sicred & LF & "// ========================================="
        sicred = sicred & LF & "// "
        sicred = sicred & LF & "// Script name: " & Me.txtScriptName.Text
        ' The number goes in as typed, unpadded and unchecked: "042" gives cpscr042.dat, "42"
        ' gives cpscr42.dat.
        sicred = sicred & LF & "// Script filename: cpscr" & Me.txtScriptNumber.Text & ".dat"
        sicred = sicred & LF & "// Map name: " & Me.txtMapName.Text
        sicred = sicred & LF & "// Map filename: levl2" & Me.txtMapNumber.Text & ".dat"
        sicred = sicred & LF & "// Script team colour: " & Me.cmbTeam.Text
        sicred = sicred & LF & "// "
        sicred = sicred & LF & "// Creator: " & Me.txtCreator.Text
        sicred = sicred & LF & "// Contact: " & Me.txtContact.Text
        sicred = sicred & LF & "// "
        sicred = sicred & LF & "// Comments: " & Me.txtComment.Text
        sicred = sicred & LF & "// "
        sicred = sicred & LF & "// ========================================="
        sicred = sicred & LF & "// ========================================="
        sicred = sicred & LF & "// ========================================="
        'Insert into text
        myscr = frmMain.ActiveMdiChild
        myscr.txtScript.Text = myscr.txtScript.Text & vbCr & sicred
        ' Set before Close so a ShowDialog caller receives OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmInfoS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With DropDownList style this selects the RED item, so the team line is filled by
        ' default.
        Me.cmbTeam.Text = "RED"
    End Sub

End Class
