Imports System.Linq
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests' window work on one thread, as the program runs it, and answers the dialogs
''' that the program opens there: message boxes, file dialogs and its own modal forms.
''' </summary>
Friend Module Ui
    Private ReadOnly Jobs As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private Worker As Thread
    ''' <summary>The texts of the message boxes shown, in order.</summary>
    Public Messages As New List(Of String)
    ''' <summary>The answers to the next message boxes; OK once it is empty.</summary>
    Public Replies As New Queue(Of DialogResult)
    ''' <summary>The file names typed into the next file dialogs; Cancel once it is empty.</summary>
    Public FileNames As New Queue(Of String)
    ''' <summary>Handles any other modal form, such as frmLanguage; Nothing leaves it open.</summary>
    Public OnForm As Action(Of Form)

    ''' <summary>Runs Job on the window thread with fresh answers, and passes on its failure.</summary>
    Public Sub Run(ByVal Job As Action)
        SyncLock Jobs
            If Worker Is Nothing Then
                Worker = New Thread(Sub()
                                        For Each Item As Action In Jobs.GetConsumingEnumerable()
                                            Item()
                                        Next
                                    End Sub)
                Worker.IsBackground = True
                Worker.SetApartmentState(ApartmentState.STA)
                Worker.Start()
            End If
        End SyncLock
        Dim Failure As Exception = Nothing
        Dim Done As New ManualResetEvent(False)
        Jobs.Add(Sub()
                     Messages.Clear() : Replies.Clear() : FileNames.Clear() : OnForm = Nothing
                     Dim Answerer As New System.Windows.Forms.Timer With {.Interval = 150}
                     AddHandler Answerer.Tick, AddressOf Answer
                     Answerer.Start()
                     Try
                         Job()
                     Catch ex As Exception
                         Failure = ex
                     Finally
                         Answerer.Dispose()
                         Done.Set()
                     End Try
                 End Sub)
        If Not Done.WaitOne(120000) Then Throw New TimeoutException("The window thread did not finish.")
        If Failure IsNot Nothing Then Throw New Exception(Failure.ToString(), Failure)
    End Sub

    ''' <summary>Gives the pending window messages time to run, as the program's loop would.</summary>
    Public Sub Pump(Optional ByVal Times As Integer = 5)
        For n As Integer = 1 To Times
            Application.DoEvents()
            Thread.Sleep(20)
        Next
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each Shown As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not Shown.Visible OrElse Not Shown.Modal Then Continue For
            Select Case Shown.GetType().Name
                Case "MessageBoxForm"
                    Messages.Add(CStr(Shown.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Shown)))
                    Shown.DialogResult = If(Replies.Count > 0, Replies.Dequeue(), DialogResult.OK)
                Case "DialogForm"
                    Dim Buttons = Descendants(Shown).OfType(Of Button)()
                    If Not Buttons.Any(Function(b) b.Text.Contains("Open") Or b.Text.Contains("Save")) Then
                        ' Not a file dialog: a print or page setup dialog.
                        If OnForm IsNot Nothing Then OnForm(Shown)
                    ElseIf FileNames.Count = 0 Then
                        Buttons.First(Function(b) b.Text.Contains("Cancel")).PerformClick()
                    Else
                        Descendants(Shown).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = FileNames.Dequeue()
                        Buttons.First(Function(b) b.Text.Contains("Open") Or b.Text.Contains("Save")).PerformClick()
                    End If
                Case Else
                    If OnForm IsNot Nothing Then OnForm(Shown)
            End Select
        Next
    End Sub

    Public Function Descendants(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Descendants(c)))
    End Function

    ''' <summary>The editor's main window as the program reaches it, shown and loaded.</summary>
    Public Function Editor(ByVal ParamArray Arguments() As String) As Scripter.frmMain
        ' frmMain_Load opens the file named on the command line, as a start with arguments does.
        GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Scripter.My.MyProject.Application, New ObjectModel.ReadOnlyCollection(Of String)(Arguments))
        Dim Main As Scripter.frmMain = Scripter.My.MyProject.Forms.frmMain
        If Not Main.Visible Then Main.Show()
        Pump()
        Return Main
    End Function

    ''' <summary>File > New in the editor, giving the new script window.</summary>
    Public Function NewScript(ByVal Main As Scripter.frmMain) As Scripter.frmScript
        Main.NewToolStripMenuItem.PerformClick()
        Pump()
        Return Main.ActiveMdiChild
    End Function

    ''' <summary>Raises a control's event as a key press, double-click or drop of the user would.</summary>
    Public Sub Raise(ByVal Target As Control, ByVal Name As String, ByVal Args As EventArgs)
        GetType(Control).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {Args})
        Pump()
    End Sub

    ''' <summary>Closes the editor, answering OK to each script window's question.</summary>
    Public Sub CloseEditor()
        Dim Main As Scripter.frmMain = Scripter.My.MyProject.Forms.frmMain
        Main.Close()
        Pump()
        Scripter.My.MyProject.Forms.frmMain = Nothing
    End Sub

    ''' <summary>A new file in a fresh temporary folder.</summary>
    Public Function TempFile(ByVal Name As String) As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "scripter-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Path.Combine(Folder, Name)
    End Function
End Module
