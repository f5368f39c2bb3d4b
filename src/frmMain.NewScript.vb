Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Both the toolbar button and the menu item run this handler, so the two always create the
    ''' same starter script.
    ''' </summary>
    Private Sub ShowNewForm(ByVal sender As Object, ByVal e As EventArgs) Handles NewToolStripButton.Click, NewToolStripMenuItem.Click

        Dim txt As String

        'Create a new instance of the child form.
        Dim ChildForm As New frmScript

        'Make it a child of this MDI form before showing it.
        ChildForm.MdiParent = Me
        ' The counter is raised before it is used, so the title always carries the new number.
        ' With the counter at 2, this window becomes "Script 3".
        m_ChildFormNumber += 1
        ChildForm.Text = "Script " & m_ChildFormNumber

        ' CByte throws an OverflowException if ScriptLang is outside 0 to 255, so any dialect
        ' value must fit in a byte.
        ChildForm.WinScriptLang = CByte(ScriptLang)
        ' Each line below is joined with LF and indented with TB in Wildman form. Any edit here
        ' must stay valid Wildman, or the conversion will not produce a matching script.
        txt = "START_SCRIPT"
        txt = txt & LF & "{"
        txt = txt & LF & TB & "IF = INT_GAME_TIME %0"
        txt = txt & LF & TB & "{"
        txt = txt & LF & TB & TB & "//***************** Start of initialisation code *****************************"
        txt = txt & LF & TB & TB & ""
        txt = txt & LF & TB & "}"
        txt = txt & LF & TB & "ELSE"
        txt = txt & LF & TB & "{"
        txt = txt & LF & TB & TB & "//***************** Start of main script code *******************************"
        txt = txt & LF & TB & TB & ""
        txt = txt & LF & TB & TB & "//****************** End of main script code  *******************************"
        txt = txt & LF & TB & "}"
        txt = txt & LF & TB & "ENDIF"
        txt = txt & LF & "}"
        txt = txt & LF & "ENDSCRIPT"
        ' The template is written in Wildman syntax, so it is converted from Wildman to the
        ' child's dialect. This reads ChildForm.WinScriptLang, so the language must be set first.
        txt = CLanguage(txt, ScriptLangs.Wildman, ChildForm.WinScriptLang)
        ChildForm.txtScript.Text = txt

        ChildForm.Show()
        ' This runs after the text is assigned so the colouring covers the whole converted
        ' template, and after Show, since Mono's RichTextBox drops colours set before that.
        ChildForm.Colour_All(1, 0)

        ClipFade(False)

        Status("Script Created")

    End Sub


End Class
