' Holds shared application state and small helpers. MKL and CVL convert between an integer and a
' 4-character little-endian string, Count_Chars counts substring matches, and Status sets the main
' status bar text. ExeSettings loads or saves the public settings fields to Scripter.cfg beside
' the executable. Stabilize and DeStabilize are meant as a pair: the first stores the active
' script editor's scroll and selection in module fields and freezes its drawing, and the second
' restores them and unfreezes it.
Imports System.Runtime.InteropServices

Module CFunctions
    Private Declare Sub CopyMemoryCVL Lib "Kernel32" Alias "RtlMoveMemory" (ByRef hDest As Integer, ByVal hSource As String, ByVal iBytes As Integer)
    Private Declare Sub CopyMemoryMKL Lib "Kernel32" Alias "RtlMoveMemory" (ByVal hDest As String, ByRef hSource As Integer, ByVal iBytes As Integer)

    ''' <summary>
    ''' Emits the low byte first, so 258 becomes Chr(2) &amp; Chr(1) &amp; Chr(0) &amp; Chr(0).
    ''' </summary>
    Public Function MKL(ByRef Value As Integer) As String
        MKL = Chr(Value And 255) & Chr((Value >> 8) And 255) & Chr((Value >> 16) And 255) & Chr((Value >> 24) And 255)
    End Function
    ''' <summary>
    ''' Reverses MKL; the shifts run in Integer, so a fourth byte of 128 or more gives a negative
    ''' value, e.g. four Chr(255) decode to -1.
    ''' </summary>
    Public Function CVL(ByRef Argument As String) As Long
        ' Any length other than 4 returns the minimum Long value as a marker instead of a decoded
        ' number.
        If Len(Argument) <> 4 Then
            CVL = &H8000000000000000L
            Exit Function
        End If
        CVL = Asc(Mid(Argument, 1, 1)) Or Asc(Mid(Argument, 2, 1)) << 8 Or Asc(Mid(Argument, 3, 1)) << 16 Or Asc(Mid(Argument, 4, 1)) << 24
    End Function
    Public Function Count_Chars(ByVal Text As String, ByVal Word As String) As Integer
        Dim count As Integer
        Dim Pos As Integer = 1
        Dim Result As Integer

        Do While True
            Result = InStr(Pos, Text, Word, CompareMethod.Binary)
            If Result = 0 Then Exit Do
            ' Restarting one past the match counts overlapping hits, so "aa" in "aaa" counts 2.
            Pos = Result + 1
            count += 1
        Loop

        Return count
    End Function
    Public Sub Status(ByVal State As String)
        ' The trailing spaces pad the label text.
        frmMain.ToolStripStatusLabel.Text = State + Space(20)
    End Sub
    Public Sub ExeSettings(ByVal Read As Boolean)
        Dim Data As String
        Dim Pos(10) As Integer
        Dim Setting As String
        If Read = True Then
            ' Reads at most 800 characters of the file; the null fill is what remains past the
            ' file's end.
            Data = StrDup(800, vbNullChar)
            Try
                FileOpen(1, My.Application.Info.DirectoryPath + "\Scripter.cfg", OpenMode.Binary)
                FileGet(1, Data)
                FileClose(1)
                Pos(1) = 0
                ' Each Pos entry is the 0-based start of the next line, found by skipping a
                ' two-character terminator after each CR; e.g. "600" & vbCrLf & "800" gives
                ' Pos(2)=5.
                Pos(2) = Data.IndexOf(ControlChars.Cr, Pos(1)) + 2
                Pos(3) = Data.IndexOf(ControlChars.Cr, Pos(2)) + 2
                Pos(4) = Data.IndexOf(ControlChars.Cr, Pos(3)) + 2
                Pos(5) = Data.IndexOf(ControlChars.Cr, Pos(4)) + 2
                Pos(6) = Data.IndexOf(ControlChars.Cr, Pos(5)) + 2
                Pos(7) = Data.IndexOf(ControlChars.Cr, Pos(6)) + 2
                Pos(8) = Data.IndexOf(ControlChars.Cr, Pos(7)) + 2
                Pos(9) = Data.IndexOf(ControlChars.Cr, Pos(8)) + 2
                Pos(10) = Data.IndexOf(ControlChars.Cr, Pos(9)) + 2
                ' Mid is 1-based, hence +1, and the length drops the two terminator characters, so
                ' the example yields "600".
                Setting = Mid(Data, Pos(1) + 1, Pos(2) - Pos(1) - 2)
                frmMain.Height = CInt(Mid(Setting, 1))
                FormH = CInt(Mid(Setting, 1))
                Setting = Mid(Data, Pos(2) + 1, Pos(3) - Pos(2) - 2)
                frmMain.Width = CInt(Mid(Setting, 1))
                FormW = CInt(Mid(Setting, 1))
                Setting = Mid(Data, Pos(3) + 1, Pos(4) - Pos(3) - 2)
                ' The stored number is cast straight to the window state.
                frmMain.WindowState = CInt(Mid(Setting, 1))
                Setting = Mid(Data, Pos(4) + 1, Pos(5) - Pos(4) - 2)
                ScriptLang = CInt(Mid(Setting, 1))
                Setting = Mid(Data, Pos(5) + 1, Pos(6) - Pos(5) - 2)
                RecentFile(1) = Mid(Setting, 1)
                Setting = Mid(Data, Pos(6) + 1, Pos(7) - Pos(6) - 2)
                RecentFile(2) = Mid(Setting, 1)
                Setting = Mid(Data, Pos(7) + 1, Pos(8) - Pos(7) - 2)
                RecentFile(3) = Mid(Setting, 1)
                Setting = Mid(Data, Pos(8) + 1, Pos(9) - Pos(8) - 2)
                IntDir = Mid(Setting, 1)
                Setting = Mid(Data, Pos(9) + 1, Pos(10) - Pos(9) - 2)
                ShowTooltips = CBool(Mid(Setting, 1))
            Catch ex As Exception

            End Try
        Else
            Try
                ' Settings are written in the same nine-line order that the read branch parses.
                Data = frmMain.Height & LF & frmMain.Width & LF & frmMain.WindowState & LF & ScriptLang & LF & RecentFile(1) & LF & RecentFile(2) & LF & RecentFile(3) & LF & IntDir & LF & ShowTooltips & LF
                ' Output mode replaces the whole file on each save.
                FileOpen(1, My.Application.Info.DirectoryPath + "\Scripter.cfg", OpenMode.Output)
                Print(1, Data)
                FileClose(1)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Declare Function LockWindowUpdate Lib "user32" _
       (ByVal hWnd As IntPtr) As Integer
    Private Declare Function SendMessage Lib _
      "user32.dll" Alias "SendMessageA" (ByVal hWnd _
       As IntPtr, ByVal wMsg As Integer, ByVal wParam _
       As Integer, ByVal lParam As Integer) As Integer
    Private Declare Function GetScrollPos Lib _
      "user32.dll" (ByVal hWnd As IntPtr, ByVal nBar _
      As Integer) As Integer
    Private Declare Function SetScrollPos Lib _
      "user32.dll" (ByVal hWnd As IntPtr, ByVal nBar _
      As Integer, ByVal nPos As Integer, ByVal bRedraw _
       As Boolean) As Integer
    Private Declare Function PostMessageA Lib "user32.dll" _
        (ByVal hwnd As IntPtr, ByVal wMsg As Integer, _
         ByVal wParam As Integer, ByVal lParam As Integer) _
         As Boolean

    ''' <summary>
    ''' SBS_HORZ and SBS_VERT are passed as the bar selector to GetScrollPos and SetScrollPos.
    ''' </summary>
    Private Const SB_THUMBPOSITION As Integer = 4
    Private Const SBS_HORZ As Integer = 0
    Private Const SBS_VERT As Integer = 1
    Private Const WM_SETREDRAW As Integer = 11 ' redraw 
    Private Const WM_VSCROLL As Integer = 277 ' Vertical scroll 
    Private Const WM_HSCROLL As Integer = 276 ' Horizontal scroll 

    Dim Childform As frmScript
    ''' <summary>
    ''' Written by Stabilize and read back by DeStabilize, so a second Stabilize before DeStabilize
    ''' overwrites the saved state.
    ''' </summary>
    Dim oldStart, oldLength, scrollX, scrollY As Integer

    ''' <summary>
    ''' These public settings are filled and saved by ExeSettings.
    ''' </summary>
    Public ScriptLang As Codesetup.ScriptLangs
    Public IntDir As String
    Public FormH, FormW As Integer
    Public ShowTooltips As Boolean

    Public Sub Stabilize()
        Childform = frmMain.ActiveMdiChild
        scrollX = GetScrollPos(Childform.txtScript.Handle, SBS_HORZ)
        scrollY = GetScrollPos(Childform.txtScript.Handle, SBS_VERT)
        oldStart = Childform.txtScript.SelectionStart
        oldLength = Childform.txtScript.SelectionLength
        ' Freezes drawing of the editor so the changes that follow do not flicker.
        LockWindowUpdate(Childform.txtScript.Handle)
    End Sub
    Public Sub DeStabilize()
        Childform = frmMain.ActiveMdiChild
        ' Selection is restored before scrolling, so the scroll messages decide the final view.
        Childform.txtScript.SelectionStart = oldStart
        Childform.txtScript.SelectionLength = oldLength
        SetScrollPos(Childform.txtScript.Handle, SBS_HORZ, scrollX, True)
        ' wParam holds the scroll code in the low word and the position in the high word; scrollX
        ' 10 gives 4 + 655360 = 655364.
        PostMessageA(Childform.txtScript.Handle, WM_HSCROLL, SB_THUMBPOSITION + 65536 * scrollX, 0)
        SetScrollPos(Childform.txtScript.Handle, SBS_VERT, scrollY, True)
        PostMessageA(Childform.txtScript.Handle, WM_VSCROLL, SB_THUMBPOSITION + 65536 * scrollY, 0)
        LockWindowUpdate(Nothing)
        ' Windows redraws a window when it is unlocked. Mono's RichTextBox also needs this after
        ' an insertion with line breaks, or the lines below stay drawn stale.
        Childform.txtScript.Invalidate()
    End Sub

    ''' <summary>
    ''' Shown code uses indices 1 to 3 only.
    ''' </summary>
    Public RecentFile(3) As String
End Module
