Imports Scripter
Namespace Global.WindowsApplication5
Public Class Form1

    <STAThread()> Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim pagekind As Integer
    Dim helpdir As String
    Dim tnod As String

    Private Const CtrlMask As Byte = 8
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim asm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
        ' This keeps the trailing separator, so "C:\app\x.exe" gives "C:\app\".
        helpdir = Mid(asm.Location, 1, InStrRev(asm.Location, IO.Path.DirectorySeparatorChar))

        tre_pages.ImageIndex = 1
        tre_pages.SelectedImageIndex = 1
        tre_pages.Nodes.Add("Start")
        tre_pages.SelectedNode = tre_pages.TopNode
        tre_pages.SelectedNode.SelectedImageIndex = 1
        tre_pages.SelectedNode.Expand()
        pagekind = 1

        Dim ToolTip1 As New ToolTip(Me.components)
        ToolTip1.AutoPopDelay = 10000
        ToolTip1.InitialDelay = 1000
        ToolTip1.ReshowDelay = 500
        ToolTip1.ShowAlways = True
        ToolTip1.SetToolTip(tre_pages, "Help pages that will be generated into web pages.")
        ToolTip1.SetToolTip(txt_pagename, "The name of the page and the answer that is listed on the parent page. Use only valid web file name characters.")
        ToolTip1.SetToolTip(txt_question, "The question that will be displayed on the page. You can use HTML codes.")
        ToolTip1.SetToolTip(txt_urllink, "The URL address of a web page that isn't listed in this file. http://www.company.com/page.htm")
        ToolTip1.SetToolTip(chk_last, "Mark page as last in branch.")
        ToolTip1.SetToolTip(btn_new, "Add a new page.")
        ToolTip1.SetToolTip(btn_external, "Add a new page with an external link.")
        ToolTip1.SetToolTip(btn_delpage, "Deletes a page. The child pages move up to the parent page.")
        ToolTip1.SetToolTip(btn_delete, "Deletes a page and all it's child pages.")
    End Sub

    Private Sub btn_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_new.Click
        tre_pages.SelectedNode.Nodes.Add("new_page")
        tre_pages.SelectedNode.ImageIndex = 0
        tre_pages.SelectedNode.SelectedImageIndex = 0
        tre_pages.SelectedNode.Expand()
    End Sub

    Private Sub btn_external_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_external.Click
        tre_pages.SelectedNode.Nodes.Add("new_link")
        tre_pages.SelectedNode.ImageIndex = 0
        tre_pages.SelectedNode.SelectedImageIndex = 0
        tre_pages.SelectedNode.Expand()
    End Sub

    Private Sub tre_pages_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tre_pages.AfterSelect
        Dim q(3)

        ' Image 1 marks a question page with no children or a link with no URL. Image 0 marks
        ' everything else.
        tre_pages.SelectedNode.SelectedImageIndex = tre_pages.SelectedNode.ImageIndex
        tre_pages.SelectedNode.BackColor = Color.RoyalBlue
        tre_pages.SelectedNode.ForeColor = Color.WhiteSmoke
        txt_pagename.Text = tre_pages.SelectedNode.Text

        ' Tags have the form "<kind>~~~<text>". Kind 1 is a question page, 2 is an external link
        ' whose text is the URL, and 3 is a last page. Untagged nodes get a kind from the
        ' placeholder name they were created with.
        If tre_pages.SelectedNode.Tag Is Nothing Then
            If tre_pages.SelectedNode.Text = "new_link" Then
                tre_pages.SelectedNode.Tag = "2~~~"
            Else
                tre_pages.SelectedNode.Tag = "1~~~"
            End If
        End If

        q = Split(tre_pages.SelectedNode.Tag, "~~~")
        pagekind = Val(q(0))
        Select Case pagekind
            Case 1
                txt_urllink.Enabled = False
                txt_urllink.Clear()
                txt_question.Enabled = True
                chk_last.Enabled = True
                ' Setting Checked here fires chk_last_CheckedChanged, which sets pagekind back to this
                ' same kind.
                chk_last.Checked = False
                txt_question.Text = q(1)
                btn_new.Enabled = True
                btn_external.Enabled = True
                If tre_pages.SelectedNode.GetNodeCount(False) = 0 Then
                    tre_pages.SelectedNode.SelectedImageIndex = 1
                Else
                    tre_pages.SelectedNode.SelectedImageIndex = 0
                End If
            Case 2
                txt_urllink.Enabled = True
                txt_question.Enabled = False
                txt_question.Clear()
                chk_last.Enabled = False
                txt_urllink.Text = q(1)
                btn_new.Enabled = False
                btn_external.Enabled = False
                If txt_urllink.TextLength > 0 Then
                    tre_pages.SelectedNode.SelectedImageIndex = 0
                Else
                    tre_pages.SelectedNode.SelectedImageIndex = 1
                End If
            Case 3
                txt_urllink.Enabled = False
                txt_urllink.Clear()
                txt_question.Enabled = True
                chk_last.Enabled = True
                chk_last.Checked = True
                txt_question.Text = q(1)
                btn_new.Enabled = False
                btn_external.Enabled = False
                tre_pages.SelectedNode.ImageIndex = 0
        End Select
        txt_question.Refresh()
        tre_pages.SelectedNode.Expand()
    End Sub

    ''' <summary>
    ''' This writes the editor fields back into the node being left, using pagekind from the last
    ''' AfterSelect. Without it, edits are lost on the next selection.
    ''' </summary>
    Private Sub tre_pages_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tre_pages.BeforeSelect
        ' Nothing is selected yet on the very first selection.
        If tre_pages.SelectedNode Is Nothing Then Exit Sub
        tre_pages.SelectedNode.BackColor = Color.White
        tre_pages.SelectedNode.ForeColor = Color.Black
        ' A question page with no children falls back to image 1 once it is no longer selected.
        If tre_pages.SelectedNode.GetNodeCount(False) = 0 And pagekind = 1 Then
            tre_pages.SelectedNode.ImageIndex = 1
        End If
        If pagekind = 1 Or pagekind = 3 Then
            tre_pages.SelectedNode.Tag = pagekind & "~~~" & txt_question.Text
        Else
            tre_pages.SelectedNode.Tag = pagekind & "~~~" & txt_urllink.Text
            If txt_urllink.TextLength > 0 Then
                tre_pages.SelectedNode.ImageIndex = 0
            Else
                tre_pages.SelectedNode.ImageIndex = 1
            End If
        End If
    End Sub

    Private Sub txt_pagename_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_pagename.TextChanged
        ' Page names are edited in place, and file names and link text are built from them only
        ' when pages are generated.
        tre_pages.SelectedNode.Text = txt_pagename.Text
    End Sub

    Private Sub Menu_open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_open.Click
        Dim myStream As System.IO.StreamReader
        Dim Dialog1 As New System.Windows.Forms.OpenFileDialog()

        Dialog1.Filter = "script files (*.scp)|*.scp|All files (*.*)|*.*"
        Dialog1.FilterIndex = 1
        Dialog1.RestoreDirectory = False

        If Dialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            tre_pages.Nodes.Clear()
            myStream = System.IO.File.OpenText(Dialog1.FileName)
            Try
                readnode(myStream)
            Finally
                myStream.Close()
            End Try
            myStream = Nothing
        End If
    End Sub

    Private Sub readnode(ByVal myStream)
        Dim h As Long
        Dim q As String
        Dim p As String
        Dim i As String

        i = myStream.ReadLine()
        If i Is Nothing Then Exit Sub
        ' Each record is one line in the file, so line breaks in the tag were stored as "(vbcrlf)"
        ' by savenode and are turned back into real line breaks here.
        i = i.Replace("(vbcrlf)", vbCrLf) 'get and set tag record
        q = myStream.ReadLine() 'get and set text record
        p = myStream.ReadLine() 'get and set path record

        ' Depth is the number of "\" separators in the saved full path: "Start" gives 0 (top page)
        ' and "Start\A\B" gives 2. This only holds while page names contain no backslash.
        h = UBound(Split(p, "\"))
        If h = 0 Then
            tre_pages.Nodes.Add(q)
            tre_pages.TopNode.Tag = i
            tre_pages.SelectedNode = tre_pages.TopNode
        Else
            tre_pages.SelectedNode = tre_pages.Nodes(0)
            ' Records were written parent-first, so a new node's parent is always the last child
            ' at each level. For depth 2 this makes one step from the top to its last child, then
            ' adds the node there.
            For u As Long = 1 To h - 1
                tre_pages.SelectedNode = tre_pages.SelectedNode.LastNode
            Next
            tre_pages.SelectedNode.Nodes.Add(q)
            tre_pages.SelectedNode.LastNode.Tag = i
            If Mid(i, 1, 1) = "3" Then
                tre_pages.SelectedNode.LastNode.ImageIndex = 0
            End If
            ' A length over 4 means a URL follows "2~~~".
            If Mid(i, 1, 1) = "2" And Len(i) > 4 Then
                tre_pages.SelectedNode.LastNode.ImageIndex = 0
            End If
            ' The parent now has a child, so it gets image 0.
            tre_pages.SelectedNode.ImageIndex = 0
            tre_pages.SelectedNode.SelectedImageIndex = 0
        End If
        ' Recursion goes one call deeper per record, so the call depth grows with the number of
        ' pages in the file.
        readnode(myStream)

    End Sub

    Private Sub Menu_generate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_generate.Click
        Dim myStream As System.IO.StreamReader
        Dim Dialog1 As New System.Windows.Forms.OpenFileDialog()
        Dim max As Integer
        ' The array grows by one slot per line read, and the last slot holds the Nothing that ends
        ' the read loop.
        Dim text(0) As String

        ' The same selection hop as in Menu_save, so the latest edits reach the tags before pages
        ' are built.
        tre_pages.SelectedNode = tre_pages.Nodes(0).LastNode
        tre_pages.SelectedNode = tre_pages.Nodes(0)

        Dialog1.Filter = "web files (*.htm;*.html)|*.htm;*.html|All files (*.*)|*.*"
        Dialog1.FilterIndex = 1
        Dialog1.RestoreDirectory = False

        If Dialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            myStream = System.IO.File.OpenText(Dialog1.FileName)
            'read the template file into a string array
            max = 0
            text(max) = myStream.ReadLine
            Do While Not text(max) Is Nothing
                max = max + 1
                ReDim Preserve text(max)
                text(max) = myStream.ReadLine
            Loop
            ReDim Preserve text(max)
            myStream.Close()
            myStream = Nothing
            tre_pages.SelectedNode = tre_pages.Nodes(0)
            'send to the recursive calling routine
            genpages(text)
            MsgBox("Finished.")
        End If
    End Sub

    Private Sub genpages(ByVal y() As String)
        Dim stemp As String
        Dim p As System.Windows.Forms.TreeNode
        Dim answer As String

        Dim q, fname, sname, pn As String
        Dim columns As Integer
        Dim g As Integer
        Dim startpos As Integer
        Dim ztag(3)

        'get linking data
        ztag = Split(tre_pages.SelectedNode.Tag, "~~~")
        q = ztag(1)
        'get current node's name
        sname = tre_pages.SelectedNode.Handle.ToString
        'get current page file name
        pn = tre_pages.SelectedNode.Text.Replace(" ", "_") 'remove characters not allowed in file names
        pn = pn.Replace("*", "") 'remove characters not allowed in file names
        pn = pn.Replace("?", "") 'remove characters not allowed in file names
        pn = pn.Replace("/", "") 'remove characters not allowed in file names
        pn = pn.Replace("\", "") 'remove characters not allowed in file names
        pn = pn.Replace(":", "") 'remove characters not allowed in file names
        pn = pn.Replace(">", "") 'remove characters not allowed in file names
        pn = pn.Replace("<", "") 'remove characters not allowed in file names
        pn = pn.Replace("|", "") 'remove characters not allowed in file names
        pn = pn.Replace(".", "") 'remove characters not allowed in file names
        pn = pn.Replace(Chr(34), "") 'remove characters not allowed in file names

        fname = "scripter_" & pn
        ' The top page is generated first, so tnod is set before any last page needs to link back
        ' to it.
        If tre_pages.SelectedNode Is tre_pages.Nodes(0) Then
            tnod = pn
            fname = "scriptertop_" & pn
            sname = ""
        End If

        'set up file for current page
        FileOpen(1, fname & sname & ".htm", OpenMode.Output)
        For g = 0 To UBound(y)
            stemp = y(g)
            startpos = InStr(y(g), "<<scripter_answer>>") 'looking for answer area
            If startpos <> 0 Then
                'generate answer list
                columns = tre_pages.SelectedNode.GetNodeCount(False) - 1 'get list of child pages
                answer = Nothing

                'get rest of line after answer symbol
                fname = Mid(stemp, startpos + 19)

                'add back to top if last page
                If ztag(0) = "3" Then
                    answer = answer & "<a href=" & "scriptertop_" & tnod & ".htm" & ">"
                    answer = answer & "Back to Top Page" & "</a>"
                Else
                    For startpos = 0 To columns
                        pn = Mid(tre_pages.SelectedNode.Nodes.Item(startpos).Tag, 1, 1)
                        If pn = "2" Then
                            ' The URL starts after the four characters of "2~~~".
                            answer = answer & "<a href=" & Mid(tre_pages.SelectedNode.Nodes.Item(startpos).Tag, 5) & ">"
                            answer = answer & tre_pages.SelectedNode.Nodes.Item(startpos).Text & "</a>" & fname
                        Else
                            sname = tre_pages.SelectedNode.Nodes.Item(startpos).Handle.ToString
                            pn = tre_pages.SelectedNode.Nodes.Item(startpos).Text.Replace(" ", "_") 'remove characters not allowed in file names
                            pn = pn.Replace("*", "") 'remove characters not allowed in file names
                            pn = pn.Replace("?", "") 'remove characters not allowed in file names
                            pn = pn.Replace("/", "") 'remove characters not allowed in file names
                            pn = pn.Replace("\", "") 'remove characters not allowed in file names
                            pn = pn.Replace(":", "") 'remove characters not allowed in file names
                            pn = pn.Replace(">", "") 'remove characters not allowed in file names
                            pn = pn.Replace("<", "") 'remove characters not allowed in file names
                            pn = pn.Replace("|", "") 'remove characters not allowed in file names
                            pn = pn.Replace(".", "") 'remove characters not allowed in file names
                            pn = pn.Replace(Chr(34), "") 'remove characters not allowed in file names

                            answer = answer & "<a href=" & "scripter_" & pn & sname & ".htm" & ">"
                            answer = answer & tre_pages.SelectedNode.Nodes.Item(startpos).Text & "</a>" & fname
                        End If
                    Next startpos
                End If
                stemp = stemp.Replace("<<scripter_answer>>", answer) 'replace answer tag with answers
            End If

            'looking for question
            If InStr(y(g), "<<scripter_question>>") <> 0 Then
                stemp = stemp.Replace("<<scripter_question>>", q) 'replace question tag with question text
            End If

            PrintLine(1, stemp)
        Next
        FileClose(1)

        'the recursion
        For Each p In tre_pages.SelectedNode.Nodes
            tre_pages.SelectedNode = p
            genpages(y)
        Next
    End Sub

    Private Sub Menu_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_exit.Click
        End
    End Sub

    Private Sub Menu_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_save.Click
        Dim myStream As System.IO.StreamWriter
        Dim Dialog1 As New System.Windows.Forms.SaveFileDialog()
        ' Moving to another node first makes sure BeforeSelect fires even when the top page is
        ' already selected. That copies the editor fields into the current node's tag before it is
        ' written.
        tre_pages.SelectedNode = tre_pages.Nodes(0).LastNode
        tre_pages.SelectedNode = tre_pages.Nodes(0)
        ' A count of 1 means the tree holds only the top page.
        If tre_pages.GetNodeCount(True) = 1 Then
            MsgBox("You need to have atleast one child page.", , "Save script")
            Exit Sub
        End If
        Dialog1.Filter = "script files (*.scp)|*.scp|All files (*.*)|*.*"
        Dialog1.FilterIndex = 1
        Dialog1.RestoreDirectory = False

        If Dialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            tre_pages.BeginUpdate()
            myStream = System.IO.File.CreateText(Dialog1.FileName)
            savenode(myStream)
            myStream.Close()
            myStream = Nothing
            tre_pages.EndUpdate()
        End If
    End Sub

    Private Sub savenode(ByVal myStream)
        Dim q As String
        q = tre_pages.SelectedNode.Tag
        ' A multi-line TextBox under Mono gives bare line feeds, so both kinds of line break are stored.
        q = q.Replace(vbCrLf, vbLf).Replace(vbLf, "(vbcrlf)")
        myStream.WriteLine(q)
        q = tre_pages.SelectedNode.Text
        myStream.WriteLine(q)
        q = tre_pages.SelectedNode.FullPath
        myStream.WriteLine(q)
        ' Walking the tree by changing the selection fires BeforeSelect and AfterSelect for every
        ' node. BeginUpdate above only holds back the redraws.
        For Each p As TreeNode In tre_pages.SelectedNode.Nodes
            tre_pages.SelectedNode = p
            savenode(myStream)
        Next
    End Sub

    Private Sub chk_last_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_last.CheckedChanged
        If chk_last.Checked = True Then
            pagekind = 3
            btn_new.Enabled = False
            btn_external.Enabled = False
            tre_pages.SelectedNode.ImageIndex = 0
            tre_pages.SelectedNode.SelectedImageIndex = 0
        Else
            pagekind = 1
            btn_new.Enabled = True
            btn_external.Enabled = True
            If tre_pages.SelectedNode.GetNodeCount(False) = 0 Then
                tre_pages.SelectedNode.SelectedImageIndex = 1
            Else
                tre_pages.SelectedNode.SelectedImageIndex = 0
            End If
        End If
    End Sub

    Private Sub btn_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_delete.Click
        If tre_pages.SelectedNode Is tre_pages.Nodes(0) Then
            MsgBox("You cannot delete the top page of the tree.")
        Else
            tre_pages.SelectedNode.Remove()
        End If
    End Sub

    Private Sub btn_delpage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_delpage.Click
        If tre_pages.SelectedNode Is tre_pages.Nodes(0) Then
            MsgBox("You cannot delete the top page of the tree.")
        Else
            Dim aNode As TreeNode
            Dim cNode As TreeNode
            ' Each child is inserted at index 0 of the parent, so their order is reversed.
            ' Children A, B, C end up as C, B, A at the front of the parent's list.
            For Each aNode In tre_pages.SelectedNode.Nodes
                cNode = aNode.Clone
                tre_pages.SelectedNode.Parent.Nodes.Insert(0, cNode)
            Next
            tre_pages.SelectedNode.Remove()
        End If
    End Sub

    Private Sub tre_pages_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tre_pages.DragEnter
        If (e.Data.GetDataPresent("System.Windows.Forms.TreeNode")) Then
            ' Bit 8 of KeyState is the Ctrl key, which turns a drag into a copy.
            If (e.KeyState And 8) = 8 Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.Move
            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub tre_pages_DragDrop(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.DragEventArgs) Handles tre_pages.DragDrop

        ' Retrieve the dragged node.
        Dim aNode As TreeNode
        Dim loc As System.Drawing.Point

        aNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), _
            TreeNode)

        If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) _
        Then
            Exit Sub
        End If

        loc = CType(sender, TreeView).PointToClient _
        (New System.Drawing.Point(e.X, e.Y))
        Dim destinationNode As TreeNode = _
            CType(sender, TreeView).GetNodeAt(loc)
        If destinationNode Is Nothing Then
            Exit Sub
        End If
        ' Dropping a node onto itself or onto one of its descendants is refused: the target's full
        ' path starts with the dragged node's full path and a separator.
        If InStr(destinationNode.FullPath & "\", aNode.FullPath & "\") = 1 Then
            Exit Sub
        End If

        ' Clone brings the whole branch along, tags included.
        destinationNode.Nodes.Add(aNode.Clone)
        destinationNode.Expand()
        ' Remove the dragged node from its old location unless copying.
        If (e.KeyState And 8) <> 8 Then aNode.Remove()

    End Sub

    Private Sub tre_pages_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tre_pages.ItemDrag
        ' Initiate the DragDrop with the dragged node.
        If e.Button = MouseButtons.Left Then
            DoDragDrop(e.Item, DragDropEffects.Move Or DragDropEffects.Copy)
        End If
    End Sub

    Private Sub Menu_help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_help.Click
        Dim hlpfile As String
        hlpfile = helpdir & "scripter.chm"
        If System.IO.File.Exists(hlpfile) Then
            Help.ShowHelpIndex(Me, hlpfile)
        Else
            MsgBox("Scripter.chm help file not found at " & System.IO.Directory.GetCurrentDirectory, , "Help")
        End If
    End Sub

    Private Sub Menu_about_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_about.Click
        Dim z As String
        z = "Scripter 1.0" & vbCrLf & "Copyright 2003" & vbCrLf & "Dana Whitfield"
        MsgBox(z, , "Scripter About")
    End Sub
End Class
End Namespace
