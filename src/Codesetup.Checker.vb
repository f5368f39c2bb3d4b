Option Strict Off
Option Explicit On
Partial Module Codesetup
    
    Public Structure ExpWebs
        Dim ExpCom() As String
        Dim NextExp() As String
        Dim NumExpCom As Long
        Dim GroupName As String
    End Structure
    
    Public Structure IntPairs
        Dim PairNum As String
        Dim Text As String
    End Structure
    
    Public Structure IntVars
        Dim VarNum As String
        Dim Text As String
    End Structure
    
    Public Enum ScriptLangs
        Wildman = 0
        Alacn = 1
        Simple = 2
    End Enum
    
    Public Structure SyntaxToolTips
        Dim Find As String
        Dim Put As String
        Dim Description As String
    End Structure
    
    Public Sub Check_Script()
        Dim CPlus As Integer
        Dim ExpCom As String
        Dim NewScript As String
        Dim Pass As Integer
        Dim X As Integer
        
        With CType(frmMain.ActiveMdiChild, frmScript)
            NewScript = CLanguage(.txtScript.Text, .WinScriptLang, ScriptLangs.Wildman)
            NumStarts = 0
            ' Comments are blanked to the end of their line, so they are not read as commands and
            ' the words after them keep their positions.
            X = InStr(NewScript, "//")
            Do While X > 0
                Pass = InStr(X, NewScript, vbLf)
                If Pass = 0 Then Pass = Len(NewScript) + 1
                Mid(NewScript, X, Pass - X) = Space(Pass - X)
                X = InStr(Pass, NewScript, "//")
            Loop
            NewScript = Replace(NewScript, vbCr, " ") 'Converteer enters in spaties
            NewScript = Replace(NewScript, vbLf, " ") 'Converteer enters in spaties
            NewScript = Replace(NewScript, vbTab, " ") 'Converteer tabs in spaties
            ' The last word also needs a space after it to be taken as a word.
            NewScript = NewScript & " "
            'Zet alle commands binnen '' onder elkaar
            NumCIS = 0
            ReDim CIS(100)
            ReDim CISPos(100)
            NumCISDimmed = 100
            For Pass = 1 To Len(NewScript) 'Zet nu alle commands in de CIS array
                ' Words are upper-cased, so matching ignores case.
                ExpCom = UCase(Mid(NewScript, Pass, 1))
                If ExpCom <> " " Then
                    CIS(NumCIS) = CIS(NumCIS) & ExpCom
                Else
                    If CIS(NumCIS) <> "" Then
                        If CIS(NumCIS) = "IF" Then NumStarts = NumStarts + 1 : Start(NumStarts) = "IF"
                        If CIS(NumCIS) = "START_SCRIPT" Then NumStarts = NumStarts + 1 : Start(NumStarts) = "SCRIPT"
                        If CIS(NumCIS) = "ELSE" Then NumStarts = NumStarts + 1 : Start(NumStarts) = "ELSE"
                        If CIS(NumCIS) = "EVERY" Then NumStarts = NumStarts + 1 : Start(NumStarts) = "EVERY"
                        ' This is the zero-based start of the word, used to select it on error.
                        ' Pass is the space after the word, so for "IF X" it gives 3 - 2 - 1 = 0.
                        CISPos(NumCIS) = Pass - Len(CIS(NumCIS)) - 1
                        ' A closing brace is renamed after the innermost open block, so a "}"
                        ' closing an IF becomes "}IF" and the web can demand that closer; the
                        ' block is then popped.
                        If CIS(NumCIS) = "}" Then CIS(NumCIS) = CIS(NumCIS) & Start(NumStarts) : NumStarts = NumStarts - 1
                        ' Only more closers than openers is caught here; openers left unclosed at
                        ' the end pass this check.
                        If NumStarts < 0 Then MsgBox("The amount of { is not equal to the amount of }!") : Exit Sub
                        NumCIS = NumCIS + 1
                        ' Both arrays grow before slot NumCIS is written, so the index stays
                        ' within bounds.
                        If NumCIS > NumCISDimmed Then
                            NumCISDimmed = NumCISDimmed + 100
                            ReDim Preserve CIS(NumCISDimmed)
                            ReDim Preserve CISPos(NumCISDimmed)
                        End If
                        CIS(NumCIS) = ""
                    End If
                End If
            Next Pass
            ' This drops the empty slot left after the last space. With no words at all NumCIS
            ' becomes -1 and the check passes at once.
            If CIS(NumCIS) = "" Then NumCIS = NumCIS - 1 'Als laatste leeg is dan 1 commando weg
            'Nu alles opzoeken in de expectationweb
            Expected(1) = 1 'Eerste zoeken in groep 1
            ExpNum = 1 'Er moet een start vastgesteld worden!
            For CPlus = 0 To NumCIS
                Dim ainum As Long                     'Dit in de lus plaatsen, anders fout met SPELL AI bij herhaling!
                ' The group comes from the head of the Expected queue, read before the shift below
                ' removes it.
                ainum = Expected(1)
                Dim PutScr As String
                PutScr = CIS(CPlus)
                'Omzetten van de enthaltenen Expectations array!
                For X = 1 To ExpNum
                    Expected(X) = Expected(X + 1)
                Next X
                Expected(ExpNum) = 0
                ExpNum = ExpNum - 1
                Dim ErrorTeks As String
                ErrorTeks = ""
                Dim GEFUNDEN As Boolean
                GEFUNDEN = False
                For Pass = 1 To ExpWeb(ainum).NumExpCom
                    ErrorTeks = ErrorTeks & ExpWeb(ainum).ExpCom(Pass) & " "
                    If ExpWeb(ainum).ExpCom(Pass) = "VARIABLE" Then
                        ' A VARIABLE slot accepts any word starting with INT_, % or VAR_. It is
                        ' tested before the literal compare, and the first matching candidate
                        ' wins.
                        If Mid(PutScr, 1, 4) = "INT_" Or Mid(PutScr, 1, 1) = "%" Or Mid(PutScr, 1, 4) = "VAR_" Then
                            AddExpected(ExpWeb(ainum).NextExp(Pass))
                            GEFUNDEN = True
                            GoTo Found
                        End If
                    End If
                    If ExpWeb(ainum).ExpCom(Pass) = PutScr Then
                        AddExpected(ExpWeb(ainum).NextExp(Pass))
                        GEFUNDEN = True
                        GoTo Found
                    End If
                Next Pass
Found:
                ' Only the first mismatch is reported: its word is selected and checking stops.
                If GEFUNDEN = False Then
                    MsgBox("Wrong expectation: " & LF & "In script: " & PutScr & LF & "Expected: " & ErrorTeks & LF & "Group: " & ainum)
                    .txtScript.SelectionStart = CISPos(CPlus)
                    ' A renamed closing brace such as "}SCRIPT" stands for the one "}" in the script.
                    .txtScript.SelectionLength = If(CIS(CPlus).StartsWith("}"), 1, Len(CIS(CPlus)))
                    .txtScript.Focus()
                    Exit Sub
                End If
            Next CPlus
            MsgBox("No big errors found!")
        End With
    End Sub
End Module
