' Converts a tab-indented script from a short syntax into a longer one. First it rewrites each IF
' line into a parenthesised condition using == and &&, then it renames constants through a fixed
' sequence of substring replacements. SIMPLEtoALACN keeps its IF lines in the arrays IFLine,
' OldIFLine and CorrectIFLine, and its counters IFStart, LastIF, IFEnd, LCV and whatLCV; all of
' these are declared outside the function and prepared by Reset_Variables. IF lines are found and
' parsed on the unchanged script, spliced back by searching for their saved original text, and
' only then is the renaming run. On any exception it returns an error marker holding the failing
' IF line's offset and length instead of a script.
Partial Module Codesetup

#Region "Script to English"
    ''' <summary>
    ''' With no As clause the function returns Object. On success it returns the converted script
    ''' text. On failure it returns Chr(3) &amp; Chr(7) &amp; "~#~ " followed by a zero-based offset
    ''' and a length, each followed by a space, so a caller can tell the two results apart by that
    ''' prefix.
    ''' </summary>
    Public Function SIMPLEtoALACN(ByVal Script As String)
        ' The loops below grow IFLine from its current upper bound and resume searching from
        ' LastIF, so both depend on the state this call leaves them in.
        Reset_Variables()

        ' Per-line token buffers, resized to two slots for every IF line: slot 0 holds the first
        ' condition and slot 1 the condition after AND.
        Dim Variable() As String
        Dim [Operator]() As String
        Dim Number() As String
        Try
            Do
                IFStart = InStr(LastIF + 1, Script, vbTab & "IF ") + 1
                If Not IFStart = 1 Then
                    ' Starting the next search one character past this IF keeps the loop from
                    ' finding the same line again and ends it once the last IF is passed.
                    LastIF = IFStart
                    ' Grows the array by one and stores the new line in its last slot; the parsing
                    ' loop starts at slot 1, so slot 0 is never parsed there.
                    ReDim Preserve IFLine(IFLine.GetUpperBound(0) + 1)
                    ' IndexOf is 0-based, so adding 1 gives the 1-based position of the line feed,
                    ' and Mid stops just before it. An IF line with no line feed after it runs to
                    ' the end of the script. A carriage return before the line feed stays in the
                    ' stored line.
                    IFEnd = Script.IndexOf(ControlChars.Lf, IFStart) + 1
                    If IFEnd = 0 Then IFEnd = Script.Length + 1
                    IFLine(IFLine.GetUpperBound(0)) = Mid(Script, IFStart, IFEnd - IFStart)
                Else : Exit Do
                End If
            Loop

            ' Sized to match IFLine, so one index names the same IF line in all three arrays.
            ReDim OldIFLine(IFLine.GetUpperBound(0))
            ReDim CorrectIFLine(IFLine.GetUpperBound(0))
            For LCV = 1 To IFLine.GetUpperBound(0)
                ReDim [Operator](1)
                ReDim Number(1)
                ReDim Variable(1)
                OldIFLine(LCV) = IFLine(LCV) ' I backup the old line for later because I'm lazy
                ' Records which line is being parsed so the Catch block can report it if parsing
                ' throws.
                whatLCV = LCV

                ' Any " AND " in the line selects the two-condition form. The game's IF takes two
                ' conditions at most, so a third one is reported.
                IFStart = InStr(IFLine(LCV), " AND ")
                If Not IFStart = 0 Then
                    ' Searching again from the last character of the first match finds any later "
                    ' AND ". A second one raises FormatException, which the Catch below turns into
                    ' the error marker.
                    If InStr(IFStart + 4, IFLine(LCV), " AND ") <> 0 Then Throw New FormatException()
                    ' Strips the leading "IF". Each token after it is read up to its next space,
                    ' cut off, and the leftover spaces are trimmed before the next token is read.
                    IFLine(LCV) = IFLine(LCV).Remove(0, 2)
                    IFLine(LCV) = LTrim(IFLine(LCV))

                    ' Substring(0, IndexOf(" ")) needs a space after the token. If none is left,
                    ' IndexOf gives -1, Substring throws, and the Catch reports this line.
                    Variable(0) = IFLine(LCV).Substring(0, IFLine(LCV).IndexOf(" "))
                    IFLine(LCV) = IFLine(LCV).Remove(0, Variable(0).Length)
                    IFLine(LCV) = LTrim(IFLine(LCV))

                    [Operator](0) = IFLine(LCV).Substring(0, IFLine(LCV).IndexOf(" "))
                    IFLine(LCV) = IFLine(LCV).Remove(0, [Operator](0).Length)
                    IFLine(LCV) = LTrim(IFLine(LCV))

                    Number(0) = IFLine(LCV).Substring(0, IFLine(LCV).IndexOf(" "))
                    IFLine(LCV) = IFLine(LCV).Remove(0, Number(0).Length)
                    IFLine(LCV) = LTrim(IFLine(LCV))


                    ' This drops "AND" and the spaces after it.
                    IFLine(LCV) = IFLine(LCV).Remove(0, 3)
                    IFLine(LCV) = LTrim(IFLine(LCV))

                    ' Reading restarts at the first token after AND, using the same cut-and-trim
                    ' steps as for the first condition.
                    Variable(1) = IFLine(LCV).Substring(0, IFLine(LCV).IndexOf(" "))
                    IFLine(LCV) = IFLine(LCV).Remove(0, Variable(1).Length)
                    IFLine(LCV) = LTrim(IFLine(LCV))

                    [Operator](1) = IFLine(LCV).Substring(0, IFLine(LCV).IndexOf(" "))
                    IFLine(LCV) = IFLine(LCV).Remove(0, [Operator](1).Length)
                    IFLine(LCV) = LTrim(IFLine(LCV))

                    ' The second number is the last token read, so the condition must end in a
                    ' space. Anything after that space, including a carriage return, is not
                    ' carried into the rewritten line.
                    Number(1) = IFLine(LCV).Substring(0, IFLine(LCV).IndexOf(" "))

                    ' Only a lone = is rewritten; <, > and any other operator text pass through as
                    ' written.
                    If [Operator](0) = "=" Then
                        [Operator](0) = "=="
                    End If

                    If [Operator](1) = "=" Then
                        [Operator](1) = "=="
                    End If

                    ' For example, "IF A = 1 AND B > 2 " becomes "IF ( A == 1 && B > 2 )".
                    CorrectIFLine(LCV) = "IF ( " & Variable(0) & " " & [Operator](0) & " " & Number(0) & " && " & Variable(1) & " " & [Operator](1) & " " & Number(1) & " )"


                ElseIf Mid(IFLine(LCV), 1, 2) = "IF" Then
                    IFLine(LCV) = IFLine(LCV).Remove(0, 2)
                    IFLine(LCV) = LTrim(IFLine(LCV))

                    Variable(0) = IFLine(LCV).Substring(0, IFLine(LCV).IndexOf(" "))
                    IFLine(LCV) = IFLine(LCV).Remove(0, Variable(0).Length)
                    IFLine(LCV) = LTrim(IFLine(LCV))

                    [Operator](0) = IFLine(LCV).Substring(0, IFLine(LCV).IndexOf(" "))
                    IFLine(LCV) = IFLine(LCV).Remove(0, [Operator](0).Length)
                    IFLine(LCV) = LTrim(IFLine(LCV))

                    ' As in the two-condition form, the number needs a trailing space. For
                    ' example, "IF X > 5 " becomes "IF ( X > 5 )".
                    Number(0) = IFLine(LCV).Substring(0, IFLine(LCV).IndexOf(" "))


                    If [Operator](0) = "=" Then
                        [Operator](0) = "=="
                    End If

                    CorrectIFLine(LCV) = "IF ( " & Variable(0) & " " & [Operator](0) & " " & Number(0) & " )"
                End If
            Next

            ' Splices each rewritten line in place of its saved original. The stored text stops
            ' before the line feed, so line breaks stay and only the text before them changes.
            For LCV = 1 To IFLine.GetUpperBound(0)
                ' InStr finds the first occurrence, and subtracting 1 gives the number of
                ' characters before it, which is used as the prefix length. For identical IF
                ' lines, the first copy is rewritten first, so the next search lands on the
                ' following copy.
                IFStart = InStr(Script, OldIFLine(LCV)) - 1
                ' For example, with the script "\tIF A = 1 \n" and the old line "IF A = 1 " (9
                ' characters), InStr gives 2 and IFStart 1. The tail starts at 1 + 9 + 1 = 11, so
                ' the result is "\t" & "IF ( A == 1 )" & "\n".
                Script = Mid(Script, 1, IFStart) & CorrectIFLine(LCV) & Mid(Script, IFStart + OldIFLine(LCV).Length + 1)

            Next
            '***Renaming***
            ' Replace works on substrings across the whole script and is case-sensitive. Each
            ' later line sees the output of the earlier ones, so the order of these lines matters.
            ' Patterns ending in a space only match a name followed by a space. The same name
            ' followed by a line feed or another character is left as it is.
            Script = Replace(Script, "INT_M_PEOPLE", "INT_MY_NUM_PEOPLE")
            Script = Replace(Script, "INT_B_PEOPLE", "INT_BLUE_PEOPLE")
            Script = Replace(Script, "INT_R_PEOPLE", "INT_RED_PEOPLE")
            Script = Replace(Script, "INT_Y_PEOPLE", "INT_YELLOW_PEOPLE")
            Script = Replace(Script, "INT_G_PEOPLE", "INT_GREEN_PEOPLE")

            Script = Replace(Script, "INT_M_KILLED_BY_HUMAN", "INT_MY_NUM_KILLED_BY_BLUE")
            Script = Replace(Script, "INT_R_KILLED_BY_BLUE", "INT_RED_KILLED_BY_HUMAN")
            Script = Replace(Script, "INT_Y_KILLED_BY_BLUE", "INT_YELLOW_KILLED_BY_HUMAN")
            Script = Replace(Script, "INT_G_KILLED_BY_BLUE", "INT_GREEN_KILLED_BY_HUMAN")


            ' With no trailing space, this matches WILDIES anywhere, including inside a longer
            ' word.
            Script = Replace(Script, "WILDIES", "WILD_PEOPLE")

            'Costs---------------------------------------------------
            Script = Replace(Script, "BLAST_COST ", "M_SPELL_BLAST_COST ")
            Script = Replace(Script, "LIGHTNING_COST ", "M_SPELL_LIGHTNING_COST ")
            Script = Replace(Script, "TORNADO_COST ", "M_SPELL_TORNADO_COST ")
            Script = Replace(Script, "SWARM_COST ", "M_SPELL_SWARM_COST ")
            Script = Replace(Script, "INVISIBILITY_COST ", "M_SPELL_INVISIBILITY_COST ")
            Script = Replace(Script, "HYPNOTISE_COST ", "M_SPELL_HYPNOTISE_COST ")
            Script = Replace(Script, "FIRESTORM_COST ", "M_SPELL_FIRESTORM_COST ")
            Script = Replace(Script, "GHOST_COST ", "M_SPELL_GHOST_ARMY_COST ")
            Script = Replace(Script, "ERODE_COST ", "M_SPELL_EROSION_COST ")
            Script = Replace(Script, "SWAMP_COST ", "M_SPELL_SWAMP_COST ")
            ' LANDBRIDGE_COST and AOD_COST are renamed here, before the bare LANDBRIDGE and AOD
            ' replacements near the end. In the other order they would already read
            ' LAND_BRIDGE_COST and ANGEL_OF_DEATH_COST and would not get the M_SPELL_ prefix.
            Script = Replace(Script, "LANDBRIDGE_COST ", "M_SPELL_LAND_BRIDGE_COST ")
            Script = Replace(Script, "AOD_COST ", "M_SPELL_ANGEL_OF_DEATH_COST ")
            Script = Replace(Script, "EARTHQUAKE_COST ", "M_SPELL_EARTHQUAKE_COST ")
            Script = Replace(Script, "FLATTEN_COST ", "M_SPELL_FLATTEN_COST ")
            Script = Replace(Script, "VOLCANO_COST ", "M_SPELL_VOLCANO_COST ")
            Script = Replace(Script, "SHIELD_COST ", "M_SPELL_SHIELD_COST ")
            'MULTIS---------------------------------------------------
            Script = Replace(Script, "M_SMALL_HUT ", "M_BUILDING_SMALL_HUT ")
            Script = Replace(Script, "M_MEDIUM_HUT ", "M_BUILDING_MEDIUM_HUT ")
            Script = Replace(Script, "M_LARGE_HUT ", "M_BUILDING_LARGE_HUT ")
            Script = Replace(Script, "M_GUARD_TOWER ", "M_BUILDING_DRUM_TOWER ")
            Script = Replace(Script, "M_TEMPLE ", "M_BUILDING_TEMPLE ")
            Script = Replace(Script, "M_SPY_HUT ", "M_BUILDING_SPY_TRAIN ")
            Script = Replace(Script, "M_WARRIOR_HUT ", "M_BUILDING_WARRIOR_TRAIN ")
            Script = Replace(Script, "M_FIREWARRIOR_HUT ", "M_BUILDING_FIREWARRIOR_TRAIN ")
            Script = Replace(Script, "M_BOAT_HUT ", "M_BUILDING_BOAT_HUT ")
            Script = Replace(Script, "M_BALLOON_HUT ", "M_BUILDING_AIRSHIP_HUT ")

            Script = Replace(Script, "B_SMALL_HUT ", "B_BUILDING_SMALL_HUT ")
            Script = Replace(Script, "B_MEDIUM_HUT ", "B_BUILDING_MEDIUM_HUT ")
            Script = Replace(Script, "B_LARGE_HUT ", "B_BUILDING_LARGE_HUT ")
            Script = Replace(Script, "B_GUARD_TOWER ", "B_BUILDING_DRUM_TOWER ")
            Script = Replace(Script, "B_TEMPLE ", "B_BUILDING_TEMPLE ")
            Script = Replace(Script, "B_SPY_HUT ", "B_BUILDING_SPY_TRAIN ")
            Script = Replace(Script, "B_WARRIOR_HUT ", "B_BUILDING_WARRIOR_TRAIN ")
            Script = Replace(Script, "B_FIREWARRIOR_HUT ", "B_BUILDING_FIREWARRIOR_TRAIN ")
            Script = Replace(Script, "B_BOAT_HUT ", "B_BUILDING_BOAT_HUT ")
            Script = Replace(Script, "B_BALLOON_HUT ", "B_BUILDING_AIRSHIP_HUT ")

            Script = Replace(Script, "R_SMALL_HUT ", "R_BUILDING_SMALL_HUT ")
            Script = Replace(Script, "R_MEDIUM_HUT ", "R_BUILDING_MEDIUM_HUT ")
            Script = Replace(Script, "R_LARGE_HUT ", "R_BUILDING_LARGE_HUT ")
            Script = Replace(Script, "R_GUARD_TOWER ", "R_BUILDING_DRUM_TOWER ")
            Script = Replace(Script, "R_TEMPLE ", "R_BUILDING_TEMPLE ")
            Script = Replace(Script, "R_SPY_HUT ", "R_BUILDING_SPY_TRAIN ")
            Script = Replace(Script, "R_WARRIOR_HUT ", "R_BUILDING_WARRIOR_TRAIN ")
            Script = Replace(Script, "R_FIREWARRIOR_HUT ", "R_BUILDING_FIREWARRIOR_TRAIN ")
            Script = Replace(Script, "R_BOAT_HUT ", "R_BUILDING_BOAT_HUT ")
            Script = Replace(Script, "R_BALLOON_HUT ", "R_BUILDING_AIRSHIP_HUT ")

            Script = Replace(Script, "Y_SMALL_HUT ", "Y_BUILDING_SMALL_HUT ")
            Script = Replace(Script, "Y_MEDIUM_HUT ", "Y_BUILDING_MEDIUM_HUT ")
            Script = Replace(Script, "Y_LARGE_HUT ", "Y_BUILDING_LARGE_HUT ")
            Script = Replace(Script, "Y_GUARD_TOWER ", "Y_BUILDING_DRUM_TOWER ")
            Script = Replace(Script, "Y_TEMPLE ", "Y_BUILDING_TEMPLE ")
            Script = Replace(Script, "Y_SPY_HUT ", "Y_BUILDING_SPY_TRAIN ")
            Script = Replace(Script, "Y_WARRIOR_HUT ", "Y_BUILDING_WARRIOR_TRAIN ")
            Script = Replace(Script, "Y_FIREWARRIOR_HUT ", "Y_BUILDING_FIREWARRIOR_TRAIN ")
            Script = Replace(Script, "Y_BOAT_HUT ", "Y_BUILDING_BOAT_HUT ")
            Script = Replace(Script, "Y_BALLOON_HUT ", "Y_BUILDING_AIRSHIP_HUT ")

            Script = Replace(Script, "G_SMALL_HUT ", "G_BUILDING_SMALL_HUT ")
            Script = Replace(Script, "G_MEDIUM_HUT ", "G_BUILDING_MEDIUM_HUT ")
            Script = Replace(Script, "G_LARGE_HUT ", "G_BUILDING_LARGE_HUT ")
            Script = Replace(Script, "G_GUARD_TOWER ", "G_BUILDING_DRUM_TOWER ")
            Script = Replace(Script, "G_TEMPLE ", "G_BUILDING_TEMPLE ")
            Script = Replace(Script, "G_SPY_HUT ", "G_BUILDING_SPY_TRAIN ")
            Script = Replace(Script, "G_WARRIOR_HUT ", "G_BUILDING_WARRIOR_TRAIN ")
            Script = Replace(Script, "G_FIREWARRIOR_HUT ", "G_BUILDING_FIREWARRIOR_TRAIN ")
            Script = Replace(Script, "G_BOAT_HUT ", "G_BUILDING_BOAT_HUT ")
            Script = Replace(Script, "G_BALLOON_HUT ", "G_BUILDING_AIRSHIP_HUT ")
            ' The general name comes after the per-player building names, which hold it too.
            Script = Replace(Script, "GUARD_TOWER", "DRUM_TOWER")

            ' These patterns also need a following space. "M_FIREWARRIOR " does not contain
            ' "M_WARRIOR ", because the character before WARRIOR there is E, so the warrior and
            ' firewarrior lines do not interfere.
            Script = Replace(Script, "M_BRAVE ", "M_PERSON_BRAVE ")
            Script = Replace(Script, "M_WARRIOR ", "M_PERSON_WARRIOR ")
            Script = Replace(Script, "M_PREACHER ", "M_PERSON_RELIGIOUS ")
            Script = Replace(Script, "M_SPY ", "M_PERSON_SPY ")
            Script = Replace(Script, "M_FIREWARRIOR ", "M_PERSON_FIREWARRIOR ")
            Script = Replace(Script, "M_SHAMAN ", "M_PERSON_SHAMAN ")

            Script = Replace(Script, "B_BRAVE ", "B_PERSON_BRAVE ")
            Script = Replace(Script, "B_WARRIOR ", "B_PERSON_WARRIOR ")
            Script = Replace(Script, "B_PREACHER ", "B_PERSON_RELIGIOUS ")
            Script = Replace(Script, "B_SPY ", "B_PERSON_SPY ")
            Script = Replace(Script, "B_FIREWARRIOR ", "B_PERSON_FIREWARRIOR ")
            Script = Replace(Script, "B_SHAMAN ", "B_PERSON_SHAMAN ")

            Script = Replace(Script, "R_BRAVE ", "R_PERSON_BRAVE ")
            Script = Replace(Script, "R_WARRIOR ", "R_PERSON_WARRIOR ")
            Script = Replace(Script, "R_PREACHER ", "R_PERSON_RELIGIOUS ")
            Script = Replace(Script, "R_SPY ", "R_PERSON_SPY ")
            Script = Replace(Script, "R_FIREWARRIOR ", "R_PERSON_FIREWARRIOR ")
            Script = Replace(Script, "R_SHAMAN ", "R_PERSON_SHAMAN ")

            Script = Replace(Script, "Y_BRAVE ", "Y_PERSON_BRAVE ")
            Script = Replace(Script, "Y_WARRIOR ", "Y_PERSON_WARRIOR ")
            Script = Replace(Script, "Y_PREACHER ", "Y_PERSON_RELIGIOUS ")
            Script = Replace(Script, "Y_SPY ", "Y_PERSON_SPY ")
            Script = Replace(Script, "Y_FIREWARRIOR ", "Y_PERSON_FIREWARRIOR ")
            Script = Replace(Script, "Y_SHAMAN ", "Y_PERSON_SHAMAN ")

            Script = Replace(Script, "G_BRAVE ", "G_PERSON_BRAVE ")
            Script = Replace(Script, "G_WARRIOR ", "G_PERSON_WARRIOR ")
            Script = Replace(Script, "G_PREACHER ", "G_PERSON_RELIGIOUS ")
            Script = Replace(Script, "G_SPY ", "G_PERSON_SPY ")
            Script = Replace(Script, "G_FIREWARRIOR ", "G_PERSON_FIREWARRIOR ")
            Script = Replace(Script, "G_SHAMAN ", "G_PERSON_SHAMAN ")

            ' An INT_-prefixed form has already been changed by the INT_M_PEOPLE line above; for
            ' example, "INT_M_PEOPLE_KILLED_BY_BLUE " is now "INT_MY_NUM_PEOPLE_KILLED_BY_BLUE ".
            ' This line therefore only matches where M_PEOPLE has no INT_ before it.
            Script = Replace(Script, "M_PEOPLE_KILLED_BY_BLUE ", "MY_NUM_KILLED_BY_BLUE ")
            Script = Replace(Script, "M_PEOPLE_KILLED_BY_RED ", "MY_NUM_KILLED_BY_RED ")
            Script = Replace(Script, "M_PEOPLE_KILLED_BY_YELLOW ", "MY_NUM_KILLED_BY_YELLOW ")
            Script = Replace(Script, "M_PEOPLE_KILLED_BY_GREEN ", "MY_NUM_KILLED_BY_GREEN ")

            'almost all done
            Script = Replace(Script, "GHOSTARMY", "GHOST_ARMY")
            Script = Replace(Script, "LANDBRIDGE", "LAND_BRIDGE")
            ' AOD has no trailing space, so it is replaced wherever those three letters appear in
            ' sequence, inside any longer word as well.
            Script = Replace(Script, "AOD", "ANGEL_OF_DEATH")
            Script = Replace(Script, "ARMAGEDDON", "WRATH_OF_GOD")
            ' These general hut renames run after the per-player ones. Names such as M_SPY_HUT
            ' already read M_BUILDING_SPY_TRAIN by now and no longer contain "SPY_HUT ".
            Script = Replace(Script, "SPY_HUT ", "SPY_TRAIN ")
            Script = Replace(Script, "WARRIOR_HUT ", "WARRIOR_TRAIN ")
            Script = Replace(Script, "FIREWARRIOR_HUT ", "FIREWARRIOR_TRAIN ")
            Script = Replace(Script, "BALLOON_HUT ", "AIRSHIP_HUT ")

            ' The trailing space keeps longer names that start with INT_M_BOAT or INT_M_BALLOON
            ' from being rewritten.
            Script = Replace(Script, "INT_M_BOAT ", "INT_M_VEHICLE_BOAT ")
            Script = Replace(Script, "INT_M_BALLOON ", "INT_M_VEHICLE_AIRSHIP ")

            Script = Replace(Script, "INT_B_BOAT ", "INT_B_VEHICLE_BOAT ")
            Script = Replace(Script, "INT_B_BALLOON ", "INT_B_VEHICLE_AIRSHIP ")
            Script = Replace(Script, "INT_R_BOAT ", "INT_R_VEHICLE_BOAT ")
            Script = Replace(Script, "INT_R_BALLOON ", "INT_R_VEHICLE_AIRSHIP ")
            Script = Replace(Script, "INT_Y_BOAT ", "INT_Y_VEHICLE_BOAT ")
            Script = Replace(Script, "INT_Y_BALLOON ", "INT_Y_VEHICLE_AIRSHIP ")
            Script = Replace(Script, "INT_G_BOAT ", " INT_G_VEHICLE_BOAT ")
            Script = Replace(Script, "INT_G_BALLOON ", "INT_G_VEHICLE_AIRSHIP ")

            Script = Replace(Script, "CAMERA_Y ", "CAMERA_Z ")


            '***ATTRIBUTES
            'Most people will have effect only on leader (or commander). Since we don't want to annoy them by showing the full name... We give them a (*). 
            Script = Replace(Script, "ATTR_ATTACK_PERCENTAGE ", "INT_ATTR_ATTACK_PERCENTAGE ") 'ok (*)
            ' The attribute patterns end in a space, so ATTR_BOAT_HUTS is not caught by the
            ' earlier "BOAT_HUT " style patterns and reaches its own line intact.
            Script = Replace(Script, "ATTR_ATTACK_BRAVE ", "INT_ATTR_AWAY_BRAVE ") 'ok (*)
            Script = Replace(Script, "ATTR_ATTACK_FIREWARRIOR ", "INT_ATTR_AWAY_FIREWARRIOR ") 'ok
            Script = Replace(Script, "ATTR_ATTACK_PREACHER ", "INT_ATTR_AWAY_RELIGIOUS ") 'ok (*)
            Script = Replace(Script, "ATTR_ATTACK_SHAMAN ", "INT_ATTR_AWAY_SHAMAN ") 'ok (*)
            Script = Replace(Script, "ATTR_ATTACK_SPY ", "INT_ATTR_AWAY_SPY ") 'ok (*)
            Script = Replace(Script, "ATTR_ATTACK_WARRIOR ", "INT_ATTR_AWAY_WARRIOR ") 'ok (*)
            Script = Replace(Script, "ATTR_ASSAULTED_RETREAT ", "INT_ATTR_BASE_UNDER_ATTACK_RETREAT ") 'ok (*)
            Script = Replace(Script, "ATTR_BOATHOUSE_BROKE ", "INT_ATTR_BOAT_HOUSE_BROKEN ") 'ok
            Script = Replace(Script, "ATTR_COUNT_PREACHER_DAMAGE ", "INT_ATTR_COUNT_PREACH_DAMAGE ") 'ok
            Script = Replace(Script, "ATTR_DEFENCE_RAD_INCR ", "INT_ATTR_DEFENSE_RAD_INCR ") 'ok
            Script = Replace(Script, "ATTR_DONT_TRAIN_PREACHERS ", "INT_ATTR_DONT_AUTO_TRAIN_PREACHERS ") 'ok
            Script = Replace(Script, "ATTR_DONT_DELETE_USELESS_BOAT_HOUSE ", "INT_ATTR_DONT_DELETE_USELESS_BOAT_HOUSE ") 'ok
            Script = Replace(Script, "ATTR_ATTACK_DIRECTLY ", "INT_ATTR_DONT_GROUP_AT_DT ") 'ok (*)
            Script = Replace(Script, "ATTR_DONT_USE_BOATS ", "INT_ATTR_DONT_USE_BOATS ") 'ok
            Script = Replace(Script, "ATTR_EMPTY_AT_WAYPOINT ", "INT_ATTR_EMPTY_AT_WAYPOINT ") 'ok (*)
            Script = Replace(Script, "ATTR_ENEMY_SPY_MAX_STAND ", "INT_ATTR_ENEMY_SPY_MAX_STAND ") 'ok
            Script = Replace(Script, "ATTR_EXPANSION ", "INT_ATTR_EXPANSION ") 'ok
            Script = Replace(Script, "ATTR_FIGHT_STOP_DISTANCE ", "INT_ATTR_FIGHT_STOP_DISTANCE ") 'ok
            Script = Replace(Script, "ATTR_GROUP_OPTION ", "INT_ATTR_GROUP_OPTION ") 'ok
            Script = Replace(Script, "ATTR_BASE_PERCENTAGE ", "INT_ATTR_HOUSE_PERCENTAGE ") 'ok
            Script = Replace(Script, "ATTR_MAX_ATTACKS ", "INT_ATTR_MAX_ATTACKS ") 'ok (*)
            Script = Replace(Script, "ATTR_MAX_BUILDING_ON_GO ", "INT_ATTR_MAX_BUILDINGS_ON_GO ") 'ok
            Script = Replace(Script, "ATTR_MAX_DEFENSIVE_ACTIONS ", "INT_ATTR_MAX_DEFENSIVE_ACTIONS ") 'ok
            Script = Replace(Script, "ATTR_MAX_TRAIN_AT_ONCE ", "INT_ATTR_MAX_TRAIN_AT_ONCE ") 'ok (*)
            Script = Replace(Script, "ATTR_PEOPLE_PER_BALLOON ", "INT_ATTR_PEOPLE_PER_BALLOON ") 'ok
            Script = Replace(Script, "ATTR_PEOPLE_PER_BOAT ", "INT_ATTR_PEOPLE_PER_BOAT ") 'ok
            Script = Replace(Script, "ATTR_BALLOON_DRIVERS ", "INT_ATTR_PREF_BALLOON_DRIVERS ") 'ok
            Script = Replace(Script, "ATTR_BALLOON_HUTS ", "INT_ATTR_PREF_BALLOON_HUTS ") 'ok
            Script = Replace(Script, "ATTR_MAX_SPY_ATTACKS ", "INT_ATTR_MAX_SPY_ATTACKS ") 'ok
            Script = Replace(Script, "ATTR_BOAT_DRIVERS ", "INT_ATTR_PREF_BOAT_DRIVERS ") 'ok
            Script = Replace(Script, "ATTR_BOAT_HUTS ", "INT_ATTR_PREF_BOAT_HUTS ") 'ok
            Script = Replace(Script, "ATTR_FIREWARRIORS ", "INT_ATTR_PREF_FIREWARRIOR_PEOPLE ") 'ok
            Script = Replace(Script, "ATTR_FIREWARRIOR_HUTS ", "INT_ATTR_PREF_FIREWARRIOR_TRAINS ") 'ok
            Script = Replace(Script, "ATTR_PREACHERS ", "INT_ATTR_PREF_RELIGIOUS_PEOPLE ") 'ok
            Script = Replace(Script, "ATTR_TEMPLES ", "INT_ATTR_PREF_RELIGIOUS_TRAINS ") 'ok
            Script = Replace(Script, "ATTR_SPIES ", "INT_ATTR_PREF_SPY_PEOPLE ") 'ok
            Script = Replace(Script, "ATTR_SPY_HUTS ", "INT_ATTR_PREF_SPY_TRAINS ") 'ok
            Script = Replace(Script, "ATTR_WARRIORS ", "INT_ATTR_PREF_WARRIOR_PEOPLE ") 'ok
            Script = Replace(Script, "ATTR_WARRIOR_HUTS ", "INT_ATTR_PREF_WARRIOR_TRAINS ") 'ok
            Script = Replace(Script, "ATTR_RANDOM_BUILD_SIDE ", "INT_ATTR_RANDOM_BUILD_SIDE ") 'ok (*)
            Script = Replace(Script, "ATTR_RETREAT_VALUE ", "INT_ATTR_RETREAT_VALUE ") 'ok (*)
            Script = Replace(Script, "ATTR_BLAST ", "INT_ATTR_SHAMEN_BLAST ") 'ok
            Script = Replace(Script, "ATTR_SPARE ", "INT_ATTR_SPARE ") 'ok
            Script = Replace(Script, "ATTR_SPELL_DELAY ", "INT_ATTR_SPELL_DELAY ") 'ok
            Script = Replace(Script, "ATTR_SPY_CHECK_FREQUENCY ", "INT_ATTR_SPY_CHECK_FREQUENCY ") 'ok (*)
            Script = Replace(Script, "ATTR_SPY_DETECTION ", "INT_ATTR_SPY_DISCOVER_CHANCE ") 'ok
            Script = Replace(Script, "ATTR_USE_PREACHERS_FOR_DEFENCE ", "INT_ATTR_USE_PREACHER_FOR_DEFENCE ") 'ok
            ' After the attributes, so ATTR_ATTACK_PREACHER is still whole when its line runs.
            Script = Replace(Script, "PREACHER ", "RELIGIOUS ")

            ' Reached only when every IF line parsed and every replacement ran without an
            ' exception.
            Return Script
        Catch e As Exception
            ' whatLCV still holds the index of the IF line being parsed when the error occurred,
            ' or the last line's index if the error came after parsing.
            LCV = whatLCV
            ' Finds the saved original line in Script and converts InStr's 1-based result to a
            ' zero-based offset. If the failure happened while parsing, no splice has run yet, so
            ' the offset refers to the caller's unchanged script.
            IFStart = InStr(Script, OldIFLine(LCV)) - 1

            ' For example, a rejected line "IF A = 1 AND B > 2 AND C < 3 " starting at offset 10
            ' gives the marker followed by "10 29 ", since that line is 29 characters long.
            Return Chr(3) & Chr(7) & "~#~ " & IFStart & " " & OldIFLine(LCV).Length & " "
        End Try

    End Function


#End Region


End Module
