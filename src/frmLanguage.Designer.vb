<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLanguage
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rdbWildman = New System.Windows.Forms.RadioButton
        Me.rdbAlacn = New System.Windows.Forms.RadioButton
        Me.rdbSimple = New System.Windows.Forms.RadioButton
        Me.OK_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'rdbWildman
        '
        Me.rdbWildman.AutoSize = True
        Me.rdbWildman.Checked = True
        Me.rdbWildman.Location = New System.Drawing.Point(12, 12)
        Me.rdbWildman.Name = "rdbWildman"
        Me.rdbWildman.Size = New System.Drawing.Size(110, 17)
        Me.rdbWildman.TabIndex = 1
        Me.rdbWildman.TabStop = True
        Me.rdbWildman.Text = "Wildman Scripting"
        Me.rdbWildman.UseVisualStyleBackColor = True
        '
        'rdbAlacn
        '
        Me.rdbAlacn.AutoSize = True
        Me.rdbAlacn.Location = New System.Drawing.Point(12, 35)
        Me.rdbAlacn.Name = "rdbAlacn"
        Me.rdbAlacn.Size = New System.Drawing.Size(96, 17)
        Me.rdbAlacn.TabIndex = 2
        Me.rdbAlacn.Text = "Alacn Scripting"
        Me.rdbAlacn.UseVisualStyleBackColor = True
        '
        'rdbSimple
        '
        Me.rdbSimple.AutoSize = True
        Me.rdbSimple.Location = New System.Drawing.Point(12, 58)
        Me.rdbSimple.Name = "rdbSimple"
        Me.rdbSimple.Size = New System.Drawing.Size(100, 17)
        Me.rdbSimple.TabIndex = 3
        Me.rdbSimple.Text = "Simple Scripting"
        Me.rdbSimple.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(12, 81)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(112, 23)
        Me.OK_Button.TabIndex = 4
        Me.OK_Button.Text = "OK"
        '
        'frmLanguage
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(136, 113)
        Me.ControlBox = False
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.rdbSimple)
        Me.Controls.Add(Me.rdbAlacn)
        Me.Controls.Add(Me.rdbWildman)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLanguage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Scripting"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rdbWildman As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAlacn As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSimple As System.Windows.Forms.RadioButton
    Friend WithEvents OK_Button As System.Windows.Forms.Button

End Class
