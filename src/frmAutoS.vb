''' <summary>
''' Lists the on/off states and inserts a "DO &lt;state&gt; ON" line for each ticked one into the
''' active script. OK builds the lines in the Wildman dialect, converts them to the script's dialect
''' and inserts them as one block.
''' </summary>
Public Class frmAutoS

    Private Sub frmAutoS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The states that take only ON or OFF: group 4 entries whose follow list is "8 3".
        lstStates.Items.Clear()
        For j As Integer = 1 To ExpWeb(4).NumExpCom
            If ExpWeb(4).ExpCom(j).StartsWith("STATE_") And ExpWeb(4).NextExp(j) = "8 3" Then
                lstStates.Items.Add(ExpWeb(4).ExpCom(j))
            End If
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim myscr As frmScript = frmMain.ActiveMdiChild
        Dim Code As String = ""
        Dim Indent As String = ""
        Dim Pos As Integer = myscr.txtScript.Text.IndexOf("Start of initialisation code")
        Dim At As Integer = myscr.txtScript.SelectionStart
        ' The lines go after the template's initialisation comment, with its indent, or at the
        ' caret where that comment is missing.
        If Pos <> -1 Then
            Indent = myscr.txtScript.Text.Substring(myscr.txtScript.Text.LastIndexOf(vbLf, Pos) + 1)
            ' Keeps only the leading tabs of the comment's line, so "\t\t// Start…" gives two
            ' tabs.
            Indent = Indent.Substring(0, Indent.Length - Indent.TrimStart(vbTab).Length)
            ' At is the first character of the following line.
            At = myscr.txtScript.Text.IndexOf(vbLf, Pos) + 1
        End If
        For Each State As String In lstStates.CheckedItems
            Code = Code & Indent & "DO " & State & " ON" & LF
        Next
        myscr.txtScript.SelectionStart = At
        myscr.txtScript.SelectionLength = 0
        ' An empty selection at At means the converted block is inserted there and nothing is
        ' replaced.
        myscr.txtScript.SelectedText = CLanguage(Code, ScriptLangs.Wildman, myscr.WinScriptLang)
        myscr.Colour_All(1, 0)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
