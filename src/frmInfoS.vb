''' <summary>
''' Dialog that gathers script, map, team and author details, formats them as a block of "//"
''' comment lines and appends that block to the script text of the main window's active child
''' editor. OK builds and inserts the block, while Cancel closes without touching the script.
''' </summary>
Public Class frmInfoS

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim myscr As frmScript
        Dim Info As String
        'Insert script info
        Info = LF & LF
        Info = Info & LF & "// ========================================="
        Info = Info & LF & "// ============SCRIPT INFOMATION============"
        Info = Info & LF & "// ========================================="
        Info = Info & LF & "// "
        Info = Info & LF & "// Script name: " & Me.txtScriptName.Text
        ' Filenames are built from the typed numbers without checking them, e.g. number 5 gives
        ' "cpscr5.dat".
        Info = Info & LF & "// Script filename: cpscr" & Me.txtScriptNumber.Text & ".dat"
        Info = Info & LF & "// Map name: " & Me.txtMapName.Text
        Info = Info & LF & "// Map filename: levl2" & Me.txtMapNumber.Text & ".dat"
        Info = Info & LF & "// Script team colour: " & Me.cmbTeam.Text
        Info = Info & LF & "// "
        Info = Info & LF & "// Creator: " & Me.txtCreator.Text
        Info = Info & LF & "// Contact: " & Me.txtContact.Text
        Info = Info & LF & "// "
        Info = Info & LF & "// Comments: " & Me.txtComment.Text
        Info = Info & LF & "// "
        Info = Info & LF & "// ========================================="
        Info = Info & LF & "// ========================================="
        Info = Info & LF & "// ========================================="
        'Insert into text
        myscr = frmMain.ActiveMdiChild
        ' Existing text is kept, and the block is added after a vbCr.
        myscr.txtScript.Text = myscr.txtScript.Text & vbCr & Info
        ' This result tells a ShowDialog caller that the block was inserted.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmInfoS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The team colour is reset to "RED" each time the dialog loads.
        Me.cmbTeam.Text = "RED"
    End Sub

End Class
