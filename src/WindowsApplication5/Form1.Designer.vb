Imports Scripter
Namespace Global.WindowsApplication5
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grp_pagename As System.Windows.Forms.GroupBox
    Friend WithEvents txt_question As System.Windows.Forms.TextBox
    Friend WithEvents tre_pages As System.Windows.Forms.TreeView
    Friend WithEvents grp_tree As System.Windows.Forms.GroupBox
    Friend WithEvents grp_question As System.Windows.Forms.GroupBox
    Friend WithEvents btn_new As System.Windows.Forms.Button
    Friend WithEvents txt_urllink As System.Windows.Forms.TextBox
    Friend WithEvents btn_delete As System.Windows.Forms.Button
    Friend WithEvents grp_extlink As System.Windows.Forms.GroupBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_open As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_save As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_generate As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_exit As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_help As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_about As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents txt_pagename As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents menu_paste As System.Windows.Forms.MenuItem
    Friend WithEvents btn_external As System.Windows.Forms.Button
    Friend WithEvents chk_last As System.Windows.Forms.CheckBox
    Friend WithEvents menu_cut As System.Windows.Forms.MenuItem
    Friend WithEvents btn_delpage As System.Windows.Forms.Button
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.tre_pages = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txt_question = New System.Windows.Forms.TextBox
        Me.grp_tree = New System.Windows.Forms.GroupBox
        Me.grp_question = New System.Windows.Forms.GroupBox
        Me.btn_new = New System.Windows.Forms.Button
        Me.grp_extlink = New System.Windows.Forms.GroupBox
        Me.txt_urllink = New System.Windows.Forms.TextBox
        Me.btn_external = New System.Windows.Forms.Button
        Me.btn_delete = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.Menu_open = New System.Windows.Forms.MenuItem
        Me.Menu_save = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.Menu_generate = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.Menu_exit = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.Menu_help = New System.Windows.Forms.MenuItem
        Me.Menu_about = New System.Windows.Forms.MenuItem
        Me.grp_pagename = New System.Windows.Forms.GroupBox
        Me.txt_pagename = New System.Windows.Forms.TextBox
        Me.chk_last = New System.Windows.Forms.CheckBox
        Me.btn_delpage = New System.Windows.Forms.Button
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.menu_cut = New System.Windows.Forms.MenuItem
        Me.menu_paste = New System.Windows.Forms.MenuItem
        Me.grp_tree.SuspendLayout()
        Me.grp_question.SuspendLayout()
        Me.grp_extlink.SuspendLayout()
        Me.grp_pagename.SuspendLayout()
        Me.SuspendLayout()
        '
        'tre_pages
        '
        Me.tre_pages.AllowDrop = True
        Me.tre_pages.HideSelection = False
        Me.tre_pages.HotTracking = True
        Me.tre_pages.ImageList = Me.ImageList1
        Me.tre_pages.Location = New System.Drawing.Point(8, 16)
        Me.tre_pages.Name = "tre_pages"
        Me.tre_pages.Size = New System.Drawing.Size(216, 384)
        Me.tre_pages.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'txt_question
        '
        Me.txt_question.Location = New System.Drawing.Point(8, 16)
        Me.txt_question.Multiline = True
        Me.txt_question.Name = "txt_question"
        Me.txt_question.Size = New System.Drawing.Size(440, 112)
        Me.txt_question.TabIndex = 3
        Me.txt_question.Text = ""
        '
        'grp_tree
        '
        Me.grp_tree.Controls.AddRange(New System.Windows.Forms.Control() {Me.tre_pages})
        Me.grp_tree.Location = New System.Drawing.Point(8, 8)
        Me.grp_tree.Name = "grp_tree"
        Me.grp_tree.Size = New System.Drawing.Size(232, 408)
        Me.grp_tree.TabIndex = 0
        Me.grp_tree.TabStop = False
        Me.grp_tree.Text = "Pages tree"
        '
        'grp_question
        '
        Me.grp_question.Controls.AddRange(New System.Windows.Forms.Control() {Me.txt_question})
        Me.grp_question.Location = New System.Drawing.Point(264, 48)
        Me.grp_question.Name = "grp_question"
        Me.grp_question.Size = New System.Drawing.Size(456, 136)
        Me.grp_question.TabIndex = 3
        Me.grp_question.TabStop = False
        Me.grp_question.Text = "Question"
        '
        'btn_new
        '
        Me.btn_new.Location = New System.Drawing.Point(584, 208)
        Me.btn_new.Name = "btn_new"
        Me.btn_new.Size = New System.Drawing.Size(104, 24)
        Me.btn_new.TabIndex = 4
        Me.btn_new.Text = "New Answer"
        '
        'grp_extlink
        '
        Me.grp_extlink.Controls.AddRange(New System.Windows.Forms.Control() {Me.txt_urllink})
        Me.grp_extlink.Location = New System.Drawing.Point(264, 232)
        Me.grp_extlink.Name = "grp_extlink"
        Me.grp_extlink.Size = New System.Drawing.Size(296, 40)
        Me.grp_extlink.TabIndex = 3
        Me.grp_extlink.TabStop = False
        Me.grp_extlink.Text = "External Link"
        '
        'txt_urllink
        '
        Me.txt_urllink.Location = New System.Drawing.Point(8, 16)
        Me.txt_urllink.Name = "txt_urllink"
        Me.txt_urllink.Size = New System.Drawing.Size(280, 20)
        Me.txt_urllink.TabIndex = 3
        Me.txt_urllink.Text = ""
        '
        'btn_external
        '
        Me.btn_external.Location = New System.Drawing.Point(584, 248)
        Me.btn_external.Name = "btn_external"
        Me.btn_external.Size = New System.Drawing.Size(104, 24)
        Me.btn_external.TabIndex = 5
        Me.btn_external.Text = "New External Link"
        '
        'btn_delete
        '
        Me.btn_delete.Location = New System.Drawing.Point(584, 352)
        Me.btn_delete.Name = "btn_delete"
        Me.btn_delete.Size = New System.Drawing.Size(104, 24)
        Me.btn_delete.TabIndex = 7
        Me.btn_delete.Text = "Delete Branch"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "scp"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.CreatePrompt = True
        Me.SaveFileDialog1.DefaultExt = "scp"
        Me.SaveFileDialog1.FileName = "doc1"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem7})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_open, Me.Menu_save, Me.MenuItem2, Me.Menu_generate, Me.MenuItem3, Me.Menu_exit})
        Me.MenuItem1.Text = "File"
        '
        'Menu_open
        '
        Me.Menu_open.Index = 0
        Me.Menu_open.Text = "Open Script"
        '
        'Menu_save
        '
        Me.Menu_save.Index = 1
        Me.Menu_save.Text = "Save Script"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'Menu_generate
        '
        Me.Menu_generate.Index = 3
        Me.Menu_generate.Text = "Generate Pages"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 4
        Me.MenuItem3.Text = "-"
        '
        'Menu_exit
        '
        Me.Menu_exit.Index = 5
        Me.Menu_exit.Shortcut = System.Windows.Forms.Shortcut.AltF4
        Me.Menu_exit.Text = "Exit"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        Me.MenuItem7.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_help, Me.Menu_about})
        Me.MenuItem7.Text = "Help"
        '
        'Menu_help
        '
        Me.Menu_help.Index = 0
        Me.Menu_help.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.Menu_help.Text = "Help"
        '
        'Menu_about
        '
        Me.Menu_about.Index = 1
        Me.Menu_about.Text = "About"
        '
        'grp_pagename
        '
        Me.grp_pagename.Controls.AddRange(New System.Windows.Forms.Control() {Me.txt_pagename})
        Me.grp_pagename.Location = New System.Drawing.Point(264, 8)
        Me.grp_pagename.Name = "grp_pagename"
        Me.grp_pagename.Size = New System.Drawing.Size(296, 40)
        Me.grp_pagename.TabIndex = 1
        Me.grp_pagename.TabStop = False
        Me.grp_pagename.Text = "Page name"
        '
        'txt_pagename
        '
        Me.txt_pagename.Location = New System.Drawing.Point(8, 16)
        Me.txt_pagename.Name = "txt_pagename"
        Me.txt_pagename.Size = New System.Drawing.Size(280, 20)
        Me.txt_pagename.TabIndex = 1
        Me.txt_pagename.Text = ""
        '
        'chk_last
        '
        Me.chk_last.Location = New System.Drawing.Point(584, 16)
        Me.chk_last.Name = "chk_last"
        Me.chk_last.Size = New System.Drawing.Size(120, 24)
        Me.chk_last.TabIndex = 2
        Me.chk_last.Text = "Last Page"
        '
        'btn_delpage
        '
        Me.btn_delpage.Location = New System.Drawing.Point(584, 312)
        Me.btn_delpage.Name = "btn_delpage"
        Me.btn_delpage.Size = New System.Drawing.Size(104, 24)
        Me.btn_delpage.TabIndex = 6
        Me.btn_delpage.Text = "Delete Page"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menu_cut, Me.menu_paste})
        '
        'menu_cut
        '
        Me.menu_cut.Index = 0
        Me.menu_cut.Text = "Cut"
        '
        'menu_paste
        '
        Me.menu_paste.Index = 1
        Me.menu_paste.Text = "Paste"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(752, 430)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btn_delpage, Me.chk_last, Me.grp_pagename, Me.grp_question, Me.grp_tree, Me.btn_delete, Me.grp_extlink, Me.btn_external, Me.btn_new})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.Text = "Scripter"
        Me.grp_tree.ResumeLayout(False)
        Me.grp_question.ResumeLayout(False)
        Me.grp_extlink.ResumeLayout(False)
        Me.grp_pagename.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
