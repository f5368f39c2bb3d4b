Public Class frmHDR
    ''' <summary>
    ''' Map receives up to 192137 characters from the .dat file that shares the opened header's path
    ''' apart from its extension.
    ''' </summary>
    Dim Map As String
    ''' <summary>
    ''' Marker holds 256 pairs of bytes. Column 0 is the X value and column 1 the Y value. They are
    ''' read from header positions 101 to 612 and written back there on save.
    ''' </summary>
    Dim Marker(0 To 255, 0 To 1) As Byte
    ''' <summary>
    ''' i is a form-level loop counter shared by the load, save and list-rebuilding loops.
    ''' </summary>
    Dim i As Integer
    ''' <summary>
    ''' While NoChange is True, the txtX and txtY TextChanged handlers neither update Marker nor
    ''' rebuild the list.
    ''' </summary>
    Dim NoChange As Boolean
    ''' <summary>
    ''' hfile is the 616-character header buffer, one character per file byte, so each Mid position
    ''' is the 1-based byte position in the file.
    ''' </summary>
    Dim hfile As String
    ''' <summary>
    ''' HeaderLoaded becomes True only after a header has been read, and it decides whether saving
    ''' is allowed and whether closing asks first.
    ''' </summary>
    Dim HeaderLoaded As Boolean = False
    Private Sub tb1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tb1.KeyPress
        ' Only characters that Char.IsNumber accepts get through; marking the key handled discards
        ' everything else.
        If Char.IsNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub tb2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tb2.KeyPress
        If Char.IsNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub tb3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tb3.KeyPress
        If Char.IsNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' With a header loaded, the user must confirm before the boxes are reset and the form
        ' closes; otherwise it closes at once.
        If HeaderLoaded = True Then
            Dim result As DialogResult
            result = MessageBox.Show("Are you sure you wish to close?", "Question", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
            If result <> DialogResult.Cancel Then
                tb1.Text = 0
                tb2.Text = 0
                tb3.Text = 0
                Text = "Header Viewer"
                HeaderLoaded = False
                Me.Close()
            End If
        ElseIf HeaderLoaded <> True Then
            Me.Close()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim x As String = ""
        Dim result As DialogResult
        result = OpenFileDlg.ShowDialog()
        If result = DialogResult.OK Then
            x = OpenFileDlg.FileName
            Dim HeaderInfo As System.IO.FileInfo = New System.IO.FileInfo(x)
            Dim HeaderLength As Long = HeaderInfo.Length()

            ' The buffer length of 616 makes FileGet read exactly the 616 bytes a valid header
            ' has.
            hfile = New String(Chr(0), 616)

            FileOpen(2, x, OpenMode.Binary)
            ' Only files of exactly 616 bytes are accepted; a 617-byte file, for example, is
            ' closed and rejected before anything is read.
            If HeaderLength <> 616 Then
                FileClose(2)
                MsgBox("Invalid File! Size mismatch!", MsgBoxStyle.Critical)
                Me.Text = "Header Viewer"
                ' The buffer was cleared above, so no header is loaded any more.
                HeaderLoaded = False
                Exit Sub
            Else
                ' If opening or reading the .dat file raises an error, control jumps to
                ' ReadHeader, so the header still loads without Map being filled.
                On Error GoTo ReadHeader
                Dim sFileName As String
                ' Dropping the last three characters and appending "dat" turns, for example,
                ' "map.abc" into "map.dat".
                sFileName = x.Remove(x.Length - 3, 3)

                FileOpen(3, sFileName & "dat", OpenMode.Binary)
                Map = New String(Chr(0), 192137)

                FileGet(3, Map)
                FileClose(3)
            End If
' File 3 is closed here as well because the error path reaches this label without passing the
' earlier FileClose.
ReadHeader: FileClose(3)
            ' Reading starts at the beginning of file 2, since nothing has been read from it since
            ' it was opened.
            FileGet(2, hfile)

            ' Asc turns each header character back into its 0-255 number. Bytes 90 to 92 go to tb1
            ' to tb3, and byte 89 goes to tb5.
            tb1.Text = Asc(Mid(hfile, 90, 1))
            tb2.Text = Asc(Mid(hfile, 91, 1))
            tb3.Text = Asc(Mid(hfile, 92, 1))
            tb5.Text = Asc(Mid(hfile, 89, 1))

            ' The 512 bytes from position 101 alternate X and Y. For i = 5, the byte at position
            ' 106 becomes Marker(2, 1).
            For i = 0 To 511
                If i Mod 2 = 0 Then
                    Marker(i \ 2, 0) = Asc(Mid(hfile, 101 + i, 1))
                Else
                    Marker(i \ 2, 1) = Asc(Mid(hfile, 101 + i, 1))
                End If
            Next
            FileClose(2)

            HeaderLoaded = True
            Me.Text = "Header Viewer: " + x


            'add all markers to listbox
            lstMarkers.Items.Clear()
            ' Each entry reads like "Marker 3 - (10,20)". List index equals marker index, which
            ' the selection and TextChanged handlers rely on.
            For i = 0 To 255
                lstMarkers.Items.Add("Marker " & i & " - (" & Marker(i, 0) & "," & Marker(i, 1) & ")")
            Next
            ' Selecting index 0 raises lstMarkers_SelectedIndexChanged, which fills txtX and txtY
            ' with marker 0 under NoChange.
            GroupBox3.Enabled = True
            lstMarkers.SelectedIndex = 0
            txtX.Text = Marker(0, 0)
            txtY.Text = Marker(0, 1)
        ElseIf result = DialogResult.Cancel Then
            'do NOT open file
            Exit Sub
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'save
        If HeaderLoaded <> True Then
            MessageBox.Show("Error! File not open!", "Alert!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim result As DialogResult
        Dim SaveFile As New SaveFileDialog
        ' The save dialog reuses the open dialog's filter and starts in the folder of the last
        ' opened file.
        SaveFile.Filter = OpenFileDlg.Filter
        SaveFile.InitialDirectory = IO.Path.GetDirectoryName(OpenFileDlg.FileName)
        result = SaveFile.ShowDialog()
        If result = DialogResult.OK Then
            FileOpen(2, SaveFile.FileName, OpenMode.Binary)
            ' The text boxes are held to 0-255 (tb5 to 2-4) by their TextChanged handlers, so each
            ' Chr yields a single character in byte range.
            Mid(hfile, 90, 1) = Chr(CInt(tb1.Text))
            Mid(hfile, 91, 1) = Chr(CInt(tb2.Text))
            Mid(hfile, 92, 1) = Chr(CInt(tb3.Text))
            Mid(hfile, 89, 1) = Chr(CInt(tb5.Text))
            ' The markers go back in the order they were read, X then Y from position 101.
            For i = 0 To 511
                ' i Mod 2 picks the column, so even i writes an X value and odd i writes a Y
                ' value.
                Mid(hfile, 101 + i, 1) = Chr(Marker(i \ 2, i Mod 2))
            Next
            ' The whole 616-character buffer is written from position 1.
            FilePut(2, hfile, 1)

            FileClose(2)
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If HeaderLoaded = True Then
            Dim result As DialogResult
            result = MessageBox.Show("Are you sure you wish to close?", "Question", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
            If result <> DialogResult.Cancel Then
                tb1.Text = 0
                tb2.Text = 0
                tb3.Text = 0
                ' NoChange is raised so that emptying txtX and txtY does not write into Marker.
                ' Clearing the list leaves SelectedIndex at -1, which the selection handler skips.
                GroupBox3.Enabled = False
                NoChange = True
                lstMarkers.Items.Clear()
                txtX.Text = ""
                txtY.Text = ""
                NoChange = False
                Text = "Header Viewer"
                HeaderLoaded = False
            End If
        End If
    End Sub

    Private Sub tb1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb1.TextChanged
        ' An empty box is reset to 0 and a value above 255 to 255. Assigning Text raises this
        ' handler again, which then accepts the new value.
        If tb1.Text = "" Then
            MsgBox("Please choose a script!")
            tb1.Text = 0
        ElseIf CInt(tb1.Text) > 255 Then
            MsgBox("Number too large!", MsgBoxStyle.Exclamation)
            tb1.Text = 255
        End If
    End Sub

    Private Sub tb2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb2.TextChanged
        If tb2.Text = "" Then
            MsgBox("Please choose a script!")
            tb2.Text = 0
        ElseIf CInt(tb2.Text) > 255 Then
            MsgBox("Number too large!", MsgBoxStyle.Exclamation)
            tb2.Text = 255
        End If
    End Sub

    Private Sub tb3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb3.TextChanged
        If tb3.Text = "" Then
            MsgBox("Please choose a script!")
            tb3.Text = 0
        ElseIf CInt(tb3.Text) > 255 Then
            MsgBox("Number too large!", MsgBoxStyle.Exclamation)
            tb3.Text = 255
        End If
    End Sub

    Private Sub frmHDR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The open dialog starts in the directory held by CFunctions.IntDir.
        OpenFileDlg.InitialDirectory = CFunctions.IntDir
    End Sub

    Private Sub lstMarkers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstMarkers.SelectedIndexChanged
        ' NoChange stops the txtX and txtY TextChanged handlers from writing back to Marker and
        ' rebuilding the list while the boxes are filled. Clearing the list leaves no marker.
        If lstMarkers.SelectedIndex = -1 Then Exit Sub
        NoChange = True
        txtX.Text = Marker(lstMarkers.SelectedIndex, 0)
        txtY.Text = Marker(lstMarkers.SelectedIndex, 1)
        NoChange = False
    End Sub

    Private Sub txtX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtX.KeyPress
        'keypresses
        If e.KeyChar = ControlChars.Back Or e.KeyChar = Chr(127) Then Exit Sub
        If Not IsNumeric(e.KeyChar) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txtX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtX.TextChanged
        'textx changed
        If NoChange = False Then
            ' The index is taken before the list is cleared, because clearing resets SelectedIndex
            ' and the same marker must be reselected afterwards.
            Dim MarkerIndex As Byte = lstMarkers.SelectedIndex
            If txtX.Text = "" Then
                txtX.Text = "0"
            End If
            ' Values above 255 are clamped, for example 300 becomes 255, so CByte only ever
            ' receives 0 to 255.
            If CDbl(txtX.Text) > 255 Then
                txtX.Text = 255
            End If

            Marker(MarkerIndex, 0) = CByte(txtX.Text)

            'add all markers to listbox
            lstMarkers.Items.Clear()
            ' The list is rebuilt so the edited pair shows. Reselecting MarkerIndex raises
            ' SelectedIndexChanged, which refills both boxes under NoChange.
            For i = 0 To 255
                lstMarkers.Items.Add("Marker " & i & " - (" & Marker(i, 0) & "," & Marker(i, 1) & ")")
            Next
            lstMarkers.SelectedIndex = MarkerIndex
        End If
    End Sub

    Private Sub txtY_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtY.KeyPress
        'keypresses
        If e.KeyChar = ControlChars.Back Or e.KeyChar = Chr(127) Then Exit Sub
        If Not IsNumeric(e.KeyChar) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txtY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtY.TextChanged
        'texty changed
        If NoChange = False Then
            ' The Y handler mirrors the X handler, writing column 1 of Marker instead of column 0.
            Dim MarkerIndex As Byte = lstMarkers.SelectedIndex
            If txtY.Text = "" Then
                txtY.Text = "0"
            End If
            If CDbl(txtY.Text) > 255 Then
                txtY.Text = 255
            End If

            Marker(MarkerIndex, 1) = CByte(txtY.Text)

            'add all markers to listbox
            lstMarkers.Items.Clear()
            For i = 0 To 255
                lstMarkers.Items.Add("Marker " & i & " - (" & Marker(i, 0) & "," & Marker(i, 1) & ")")
            Next
            lstMarkers.SelectedIndex = MarkerIndex
        End If
    End Sub

    Private Sub tb5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb5.TextChanged
        ' tb5 accepts only 2 to 4. Empty or out-of-range input, for example 5, shows a message and
        ' is reset to "2".
        If tb5.Text.Length = 0 Then
            MsgBox("Please input a number!")
            tb5.Text = "2"
        End If
        If CInt(tb5.Text) > 4 Or CInt(tb5.Text) < 2 Then
            MsgBox("Number out of range! Choose a number : 2 <= x >= 4")
            tb5.Text = "2"
        End If
    End Sub

    Private Sub tb5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tb5.KeyPress
        'keypresses
        If e.KeyChar = ControlChars.Back Or e.KeyChar = Chr(127) Then Exit Sub
        If Not IsNumeric(e.KeyChar) Then
            e.KeyChar = Chr(0)
        End If
    End Sub
End Class
