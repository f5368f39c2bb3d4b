' Rewrites the IF lines of a script into a prefix form and then applies text substitutions to the
' whole script. First it collects every line that starts after a tab with "IF ". It parses each
' line's variable, operator and number tokens into a new "IF op var num" or "IF BOTH ..." line and
' splices that line back into the script. The IF search resumes after LastIF and appends to
' IFLine, so both depend on Reset_Variables having run first. If any step fails, the caller gets a
' marker string instead of the script, giving the position and length of the line being handled.
Partial Module Codesetup

    Function ALACNtoWILDMAN(ByVal Script As String) As String
        'This function scans through if statements and corrects their ORDER

        Reset_Variables()

        Dim [Operator](), Number() As String
        Dim Variable() As String

        Try
            'Precheck----------------------------------------------
            'This code simply scans the script for if statements, grouping them into a string array

            Do 'Find next IF statement
                ' InStr is 1-based and returns 0 when nothing is found, so adding 1 skips the tab
                ' and turns "not found" into 1. For example, a tab at position 5 gives IFStart 6.
                IFStart = InStr(LastIF + 1, Script, vbTab & "IF ") + 1
                If IFStart <> 1 Then 'Did we find one?
                    LastIF = IFStart
                    ' Entries are added from index 1 upward, which is why the loops below start at
                    ' 1.
                    ReDim Preserve IFLine(IFLine.GetUpperBound(0) + 1) 'Create a new entry in IFline()
                    ' IndexOf is 0-based, so searching from IFStart starts just after the "I", and
                    ' adding 1 gives the 1-based position of the line feed. The Mid length then
                    ' excludes that line feed. A result of 0 means no line feed was found, so the
                    ' line runs to the end of the script.
                    IFEnd = Script.IndexOf(ControlChars.Lf, IFStart) + 1 'Find end of IF line
                    If IFEnd = 0 Then IFEnd = Script.Length + 1
                    IFLine(IFLine.GetUpperBound(0)) = Mid$(Script, IFStart, IFEnd - IFStart)
                Else
                    Exit Do
                End If
            Loop

            ReDim OldIFLine(IFLine.GetUpperBound(0))
            ReDim CorrectIFLine(IFLine.GetUpperBound(0))

            For i = 1 To IFLine.GetUpperBound(0)
                ReDim Variable(1), [Operator](1), Number(1)
                OldIFLine(i) = IFLine(i)
                whati = i
                ' "&&" marks the two-condition form.
                IFStart = InStr(IFLine(i), "&&") 'Is this a BOTH IF statement?
                If IFStart <> 0 Then 'Found !!!
                    ' The game's IF BOTH takes two conditions, so a third one is reported.
                    If InStr(IFStart + 2, IFLine(i), "&&") <> 0 Then Throw New FormatException()
                    ' Drops the first four characters, which begin with "IF ", before reading the
                    ' tokens.
                    IFLine(i) = IFLine(i).Remove(0, 4)
                    IFLine(i) = LTrim(IFLine(i))

                    ' Each token ends at the next space, so a missing trailing space makes
                    ' Substring throw, which sends control to the Catch block.
                    Variable(0) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    IFLine(i) = IFLine(i).Remove(0, Variable(0).Length)
                    IFLine(i) = LTrim(IFLine(i))

                    [Operator](0) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    IFLine(i) = IFLine(i).Remove(0, [Operator](0).Length)
                    IFLine(i) = LTrim(IFLine(i))

                    Number(0) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    IFLine(i) = IFLine(i).Remove(0, Number(0).Length)
                    IFLine(i) = LTrim(IFLine(i))

                    ' Drops the "&&" separator between the two conditions.
                    IFLine(i) = IFLine(i).Remove(0, 2)
                    IFLine(i) = LTrim(IFLine(i))

                    Variable(1) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    IFLine(i) = IFLine(i).Remove(0, Variable(1).Length)
                    IFLine(i) = LTrim(IFLine(i))

                    [Operator](1) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    IFLine(i) = IFLine(i).Remove(0, [Operator](1).Length)
                    IFLine(i) = LTrim(IFLine(i))

                    Number(1) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    If [Operator](0) = "==" Then [Operator](0) = "="
                    If [Operator](1) = "==" Then [Operator](1) = "="
                    ' Operators come before their operands. For example, x == 5 && y > 3 becomes
                    ' "IF BOTH = x 5 > y 3".
                    CorrectIFLine(i) = "IF BOTH " & [Operator](0) & " " & Variable(0) & " " & Number(0) & " " & [Operator](1) & " " & Variable(1) & " " & Number(1)
                ElseIf Mid(IFLine(i), 1, 2) = "IF" Then
                    IFLine(i) = IFLine(i).Remove(0, 4)
                    IFLine(i) = LTrim(IFLine(i))

                    Variable(0) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    IFLine(i) = IFLine(i).Remove(0, Variable(0).Length)
                    IFLine(i) = LTrim(IFLine(i))

                    [Operator](0) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    IFLine(i) = IFLine(i).Remove(0, [Operator](0).Length)
                    IFLine(i) = LTrim(IFLine(i))

                    Number(0) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    If [Operator](0) = "==" Then [Operator](0) = "="
                    CorrectIFLine(i) = "IF " & [Operator](0) & " " & Variable(0) & " " & Number(0)
                End If
            Next

            For i = 1 To IFLine.GetUpperBound(0)
                'This part replaces the offending text strings
                IFStart = InStr(Script, OldIFLine(i)) - 1
                Script = Mid(Script, 1, IFStart) & CorrectIFLine(i) & Mid(Script, IFStart + OldIFLine(i).Length + 1)
            Next

            ' Adds % in front of any number preceded by a space anywhere in the script, not only
            ' in IF lines. Only the first digit is matched, so " 12" becomes " %12" and " -10"
            ' becomes " %-10".
            Script = Replace(Script, " -1", " %-1", , , CompareMethod.Binary)
            Script = Replace(Script, " -2", " %-2", , , CompareMethod.Binary)
            Script = Replace(Script, " -3", " %-3", , , CompareMethod.Binary)
            Script = Replace(Script, " -4", " %-4", , , CompareMethod.Binary)
            Script = Replace(Script, " -5", " %-5", , , CompareMethod.Binary)
            Script = Replace(Script, " -6", " %-6", , , CompareMethod.Binary)
            Script = Replace(Script, " -7", " %-7", , , CompareMethod.Binary)
            Script = Replace(Script, " -8", " %-8", , , CompareMethod.Binary)
            Script = Replace(Script, " -9", " %-9", , , CompareMethod.Binary)
            Script = Replace(Script, " 0", " %0", , , CompareMethod.Binary)
            Script = Replace(Script, " 1", " %1", , , CompareMethod.Binary)
            Script = Replace(Script, " 2", " %2", , , CompareMethod.Binary)
            Script = Replace(Script, " 3", " %3", , , CompareMethod.Binary)
            Script = Replace(Script, " 4", " %4", , , CompareMethod.Binary)
            Script = Replace(Script, " 5", " %5", , , CompareMethod.Binary)
            Script = Replace(Script, " 6", " %6", , , CompareMethod.Binary)
            Script = Replace(Script, " 7", " %7", , , CompareMethod.Binary)
            Script = Replace(Script, " 8", " %8", , , CompareMethod.Binary)
            Script = Replace(Script, " 9", " %9", , , CompareMethod.Binary)
            ' These replacements are case-sensitive and are applied to the whole text, including
            ' inside longer words.
            Script = Replace(Script, "$", "VAR_")
            Script = Replace(Script, "TORNADO", "WHIRLWIND")
            Script = Replace(Script, "SWARM", "INSECT_PLAGUE")
            Script = Replace(Script, "LIGHTNING", "LIGHTNING_BOLT")

            ' SMALL_HUT and LARGE_HUT both contain the text that MEDIUM_HUT maps to, but none of
            ' these lines searches for that text, so each name is renamed exactly once.
            Script = Replace(Script, "SMALL_HUT", "TEPEE")
            Script = Replace(Script, "MEDIUM_HUT", "HUT")
            Script = Replace(Script, "LARGE_HUT", "FARM")

            Script = Replace(Script, "VEHICLE_PATROL", "BOAT_PATROL")

            Script = Replace(Script, "GAME_TURN", "GAME_TIME")


            Return Script
        Catch
            ' whati holds the index of the last line parsed, so the error marker points at that
            ' line.
            i = whati
            IFStart = InStr(Script, OldIFLine(i)) - 1
            ' The marker is two control characters followed by "~#~ ", then the 0-based start
            ' offset and the length of the original line.
            Return Chr(3) & Chr(7) & "~#~ " & IFStart & " " & OldIFLine(i).Length & " "
        End Try
    End Function

End Module
