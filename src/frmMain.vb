' Main window of the script editor. It declares the menu items, separators, status-strip parts and
' printing dialogs as WithEvents fields, so Handles clauses in the class can bind to their events.
' Private fields hold script-processing state, the active child script window and print settings.
' The constructor must build the controls before the form is used, and Dispose releases the
' component container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets other types in the same assembly reach these controls. Because the fields are
    ''' WithEvents, assigning a new object to one moves any Handles bindings onto that new object.
    ''' </summary>
    Friend WithEvents ToolsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FindToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SyntaxHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoScriptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScriptConveterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AttackTutorialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents WildmanScriptingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlacnScriptingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SimpleScriptingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HeaderFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AttributeFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScriptTutorialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents R1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents R2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents R3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LangToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ScriptCheckerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    ''' <summary>
    ''' Declared WithEvents, so a Handles clause can respond to each PrintPage event that the
    ''' document raises while printing or previewing.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents IntelliSenseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListVariablesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListUserVariablesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScriptInfomationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InitialScriptCodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Public, so other types can read or set it. As a Byte, it only holds values from 0 to 255.
    ''' </summary>
    Public txtScriptLang As Byte
    Private Pre As String
    Private txtX As String
    ''' <summary>
    ''' Long is 64-bit in VB.NET, while tempvar below is a 32-bit Integer.
    ''' </summary>
    Private NumCommd As Long
    Private FirstComm As String
    Private NumVars As Long
    ''' <summary>
    ''' These arrays are declared without bounds, so they stay Nothing until a ReDim sizes them.
    ''' Indexing them before that throws NullReferenceException.
    ''' </summary>
    Private VarV() As Long
    Private VarVID() As Long
    Private VarRec() As String
    Private Kleur As Long
    Private stCom() As String
    Private NumComm As Long
    Private CommandFilename As String
    Private tempvar As Integer
    'To track which child is currently selected
    Private Childform As frmScript

    'To increment count of new forms
    Private m_ChildFormNumber As Integer = 0
    'For printing purposes, the default page settings
    Private PrintPageSettings As New System.Drawing.Printing.PageSettings
    'Place Holder
    Private StringToPrint As String = ""
    'For printing purposes, default font 
    Private PrintFont As New Font("Courier New", 10)

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field stays Nothing
    ''' until it is assigned there.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is True only on an explicit Dispose call, so managed components are
        ' released only then. The components container can be Nothing when no designer component
        ' needed one, so the null check avoids a NullReferenceException.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Form is always disposed, whatever the value of disposing, so the window handle
        ' and base resources are released on both paths.
        MyBase.Dispose(disposing)
    End Sub

End Class
