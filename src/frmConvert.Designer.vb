<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConvert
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
        Me.txtInput = New System.Windows.Forms.TextBox
        Me.txtOutput = New System.Windows.Forms.TextBox
        Me.cmbFrom = New System.Windows.Forms.ComboBox
        Me.cmbTo = New System.Windows.Forms.ComboBox
        Me.lblFrom = New System.Windows.Forms.Label
        Me.lblTo = New System.Windows.Forms.Label
        Me.cmdConvert = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtInput
        '
        Me.txtInput.AcceptsReturn = True
        Me.txtInput.AcceptsTab = True
        Me.txtInput.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.txtInput.Location = New System.Drawing.Point(12, 12)
        Me.txtInput.Multiline = True
        Me.txtInput.Name = "txtInput"
        Me.txtInput.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtInput.Size = New System.Drawing.Size(300, 300)
        Me.txtInput.TabIndex = 0
        Me.txtInput.WordWrap = False
        '
        'txtOutput
        '
        Me.txtOutput.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.txtOutput.Location = New System.Drawing.Point(452, 12)
        Me.txtOutput.Multiline = True
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.ReadOnly = True
        Me.txtOutput.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOutput.Size = New System.Drawing.Size(300, 300)
        Me.txtOutput.TabIndex = 6
        Me.txtOutput.WordWrap = False
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(320, 12)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Text = "From:"
        Me.lblFrom.TabIndex = 1
        '
        'cmbFrom
        '
        Me.cmbFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFrom.Items.AddRange(New Object() {"Wildman", "Alacn", "Simple"})
        Me.cmbFrom.Location = New System.Drawing.Point(320, 30)
        Me.cmbFrom.Name = "cmbFrom"
        Me.cmbFrom.Size = New System.Drawing.Size(124, 21)
        Me.cmbFrom.TabIndex = 2
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(320, 60)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Text = "To:"
        Me.lblTo.TabIndex = 3
        '
        'cmbTo
        '
        Me.cmbTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTo.Items.AddRange(New Object() {"Wildman", "Alacn", "Simple"})
        Me.cmbTo.Location = New System.Drawing.Point(320, 78)
        Me.cmbTo.Name = "cmbTo"
        Me.cmbTo.Size = New System.Drawing.Size(124, 21)
        Me.cmbTo.TabIndex = 4
        '
        'cmdConvert
        '
        Me.cmdConvert.Location = New System.Drawing.Point(320, 112)
        Me.cmdConvert.Name = "cmdConvert"
        Me.cmdConvert.Size = New System.Drawing.Size(124, 23)
        Me.cmdConvert.TabIndex = 5
        Me.cmdConvert.Text = "Convert >>"
        '
        'frmConvert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(764, 324)
        Me.Controls.Add(Me.cmdConvert)
        Me.Controls.Add(Me.cmbTo)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.cmbFrom)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.txtOutput)
        Me.Controls.Add(Me.txtInput)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmConvert"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Script Converter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents cmbFrom As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTo As System.Windows.Forms.ComboBox
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents cmdConvert As System.Windows.Forms.Button

End Class
