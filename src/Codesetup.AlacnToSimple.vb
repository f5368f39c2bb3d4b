' Rewrites a script from one command dialect into another and returns either the converted text or
' a short error marker. ALACNtoSIMPLE works in passes over arrays declared outside the function.
' First it collects each tab-preceded "IF " line into IFLine. Then it parses each of those lines
' into CorrectIFLine and keeps the untouched text in OldIFLine. Next it splices each rewrite back
' over the first remaining copy of its original. Finally a long, ordered run of ordinal substring
' replacements renames constants, and any exception inside the Try turns the result into the
' marker built in the Catch.
Partial Module Codesetup
    ''' <summary>
    ''' Returns an untyped value, either the rewritten script or the error marker, and reassigns the
    ''' Script parameter as each pass changes it.
    ''' </summary>
    Function ALACNtoSIMPLE(ByVal Script As String)

        'Converts if statements into corresponding SIMPLE if statements, joining an && (and) into AND
        'IE: "IF ( a == 1 && b == 2 )" becomes
        '"IF a = 1 AND b = 2 THEN"

        Reset_Variables()

        ' Most parsing steps below peel tokens with IndexOf(" "). A token with no space after it
        ' makes IndexOf return -1, and Substring(0, -1) then throws, so a malformed IF line lands
        ' in the single Catch at the end.
        Try
            Do
                ' InStr finds the tab and returns its 1-based position, and the +1 moves to the
                ' "I". Example: a tab at 5 gives IFStart = 6. With no match InStr gives 0, so
                ' IFStart becomes 1, which the next line reads as "no more IF lines". Only an IF
                ' preceded by a tab is collected.
                IFStart = InStr(LastIF + 1, Script, vbTab + "IF ") + 1
                If IFStart <> 1 Then
                    ' The next search starts at LastIF + 1, one character past this match's "I",
                    ' so each IF is taken once.
                    LastIF = IFStart
                    ' The array grows by one slot per IF found, and the new line goes into the top
                    ' slot. The loops below run from 1, so slot 0 takes no part in them.
                    ReDim Preserve IFLine(IFLine.GetUpperBound(0) + 1)
                    ' String.IndexOf is 0-based, so searching from IFStart begins one character
                    ' past the "I", and the +1 turns the hit back into a 1-based position.
                    ' Example: tab at 1 and "IF a == 1" at 2-10 with a line feed at 11 give
                    ' IFStart = 2 and IFEnd = 11, a 9-character slice without the line feed. With
                    ' no line feed after the last IF, the slice runs to the end of the script.
                    IFEnd = Script.IndexOf(ControlChars.Lf, IFStart) + 1
                    If IFEnd = 0 Then IFEnd = Script.Length + 1
                    IFLine(IFLine.GetUpperBound(0)) = Mid(Script, IFStart, IFEnd - IFStart)
                Else
                    Exit Do
                End If
            Loop

            ' OldIFLine and CorrectIFLine are sized to match IFLine, so all three arrays are
            ' indexed by the same i.
            ReDim OldIFLine(IFLine.GetUpperBound(0)), CorrectIFLine(IFLine.GetUpperBound(0))
            For i = 1 To IFLine.GetUpperBound(0)
                ' Slot 0 holds the first condition and slot 1 the second; a one-condition line
                ' uses only slot 0.
                Dim Variable(1), [Operator](1), Number(1) As String

                ' IFLine(i) is consumed token by token below, so the original text is kept here;
                ' the splice loop and the Catch both search Script for it.
                OldIFLine(i) = IFLine(i)
                ' Records which line is being parsed, so the Catch can report it.
                whati = i

                ' A 1-based position of the first "&&", or 0 when the line has only one condition.
                IFStart = InStr(IFLine(i), "&&", CompareMethod.Binary)
                If IFStart <> 0 Then
                    ' The game's IF takes two conditions at most, so a third one is reported.
                    If InStr(IFStart + 2, IFLine(i), "&&") <> 0 Then Throw New FormatException()
                    ' Drops the first four characters, which in the expected layout are "IF", a
                    ' space and the opening parenthesis, leaving for example " a == 1 && b == 2
                    ' )".
                    IFLine(i) = IFLine(i).Remove(0, 4)
                    IFLine(i) = LTrim(IFLine(i))

                    ' Each token is taken up to the next space, then removed with Remove(0, token
                    ' length) and LTrim, so the string always starts at the next token. Traced
                    ' from "a == 1 && b == 2 )": "a", then "==", then "1".
                    Variable(0) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))

                    IFLine(i) = IFLine(i).Remove(0, Variable(0).Length)
                    IFLine(i) = LTrim(IFLine(i))
                    [Operator](0) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))

                    IFLine(i) = IFLine(i).Remove(0, [Operator](0).Length)
                    IFLine(i) = LTrim(IFLine(i))
                    Number(0) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))

                    IFLine(i) = IFLine(i).Remove(0, Number(0).Length)
                    IFLine(i) = LTrim(IFLine(i))
                    ' After the first value the line reads "&& b == 2 )"; removing two characters
                    ' drops the "&&" itself.
                    IFLine(i) = IFLine(i).Remove(0, 2)
                    IFLine(i) = LTrim(IFLine(i))

                    Variable(1) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))

                    IFLine(i) = IFLine(i).Remove(0, Variable(1).Length)
                    IFLine(i) = LTrim(IFLine(i))

                    [Operator](1) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    IFLine(i) = IFLine(i).Remove(0, [Operator](1).Length)
                    IFLine(i) = LTrim(IFLine(i))
                    ' Anything after the second value is not carried into the new line.
                    Number(1) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    ' Only "==" is rewritten; any other operator, such as ">" or "<", is copied
                    ' unchanged.
                    If [Operator](0) = "==" Then [Operator](0) = "="
                    If [Operator](1) = "==" Then [Operator](1) = "="

                    CorrectIFLine(i) = "IF " + Variable(0) + " " + [Operator](0) + " " + Number(0) + " AND " + Variable(1) + " " + [Operator](1) + " " + Number(1) + " THEN"
                Else
                    ' Single-condition lines follow the same token peeling as above, but take only
                    ' one variable, operator and value.
                    If Mid(IFLine(i), 1, 2) = "IF" Then
                        IFLine(i) = IFLine(i).Remove(0, 4)
                        IFLine(i) = LTrim(IFLine(i))

                        ' With "IF ( a == 1 )" this yields "a", then "==", then "1", and the
                        ' closing ")" is left behind.
                        Variable(0) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))

                        IFLine(i) = IFLine(i).Remove(0, Variable(0).Length)
                        IFLine(i) = LTrim(IFLine(i))
                        [Operator](0) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))

                        IFLine(i) = IFLine(i).Remove(0, [Operator](0).Length)
                        IFLine(i) = LTrim(IFLine(i))
                        Number(0) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))

                        If [Operator](0) = "==" Then [Operator](0) = "="

                        ' Gives "IF a = 1 THEN" for the example above.
                        CorrectIFLine(i) = "IF " + Variable(0) + " " + [Operator](0) + " " + Number(0) + " THEN"
                    End If
                End If
            Next

            For i = 1 To IFLine.GetUpperBound(0)
                ' InStr returns the 1-based start of the first remaining copy of the original
                ' text, and the -1 turns it into the number of characters before it. Example: a
                ' tab and then "IF ( a == 1 )" (13 characters) followed by a line feed gives
                ' IFStart = 1.
                IFStart = InStr(Script, OldIFLine(i), CompareMethod.Binary) - 1
                ' Keeps the prefix, inserts the rewrite, and resumes after the old text:
                ' Mid(Script, 1 + 13 + 1) in the example, which is the line feed. Each rewrite
                ' drops the "(", so identical IF lines are replaced one per pass, in order.
                Script = Mid(Script, 1, IFStart) + CorrectIFLine(i) + Mid(Script, IFStart + OldIFLine(i).Length + 1)
            Next

            ' Replace is ordinal and swaps every occurrence, including occurrences inside longer
            ' names, so the order of the calls from here on decides the final text.
            Script = Replace(Script, "MY_NUM_PEOPLE", "M_PEOPLE")
            Script = Replace(Script, "BLUE_PEOPLE", "B_PEOPLE")
            Script = Replace(Script, "RED_PEOPLE", "R_PEOPLE")
            Script = Replace(Script, "YELLOW_PEOPLE", "Y_PEOPLE")
            Script = Replace(Script, "GREEN_PEOPLE", "G_PEOPLE")
            ' This runs before the MY_NUM_KILLED_BY_* renames further down. Its result,
            ' M_KILLED_BY_BLUE, no longer starts with MY_NUM_, so those later renames touch only
            ' names first written as MY_NUM_KILLED_BY_BLUE and the like.
            Script = Replace(Script, "MY_NUM_KILLED_BY_HUMAN", "M_KILLED_BY_BLUE")
            Script = Replace(Script, "RED_KILLED_BY_HUMAN", "R_KILLED_BY_BLUE")
            Script = Replace(Script, "YELLOW_KILLED_BY_HUMAN", "Y_KILLED_BY_BLUE")
            Script = Replace(Script, "GREEN_KILLED_BY_HUMAN", "G_KILLED_BY_BLUE")
            Script = Replace(Script, "WILD_PEOPLE", "WILDIES")

            'All Spell Replaces
            Script = Replace(Script, "M_SPELL_BLAST_COST", "BLAST_COST")
            Script = Replace(Script, "M_SPELL_LIGHTNING_COST", "LIGHTNING_COST")
            Script = Replace(Script, "M_SPELL_TORNADO_COST", "TORNADO_COST")
            Script = Replace(Script, "M_SPELL_SWARM_COST", "SWARM_COST")
            Script = Replace(Script, "M_SPELL_INVISIBILITY_COST", "INVISIBILITY_COST")
            Script = Replace(Script, "M_SPELL_HYPNOTISE_COST", "HYPNOTISE_COST")
            Script = Replace(Script, "M_SPELL_FIRESTORM_COST", "FIRESTORM_COST")
            ' The spell costs are renamed before GHOST_ARMY, LAND_BRIDGE and ANGEL_OF_DEATH are
            ' shortened. Otherwise M_SPELL_GHOST_ARMY_COST would first become
            ' M_SPELL_GHOSTARMY_COST and then match none of these patterns.
            Script = Replace(Script, "M_SPELL_GHOST_ARMY_COST", "GHOST_COST")
            Script = Replace(Script, "M_SPELL_EROSION_COST", "ERODE_COST")
            Script = Replace(Script, "M_SPELL_SWAMP_COST", "SWAMP_COST")
            Script = Replace(Script, "M_SPELL_LAND_BRIDGE_COST", "LANDBRIDGE_COST")
            Script = Replace(Script, "M_SPELL_ANGEL_OF_DEATH_COST", "AOD_COST")
            Script = Replace(Script, "M_SPELL_EARTHQUAKE_COST", "EARTHQUAKE_COST")
            Script = Replace(Script, "M_SPELL_FLATTEN_COST", "FLATTEN_COST")
            Script = Replace(Script, "M_SPELL_VOLCANO_COST", "VOLCANO_COST")
            Script = Replace(Script, "M_SPELL_SHIELD_COST", "SHIELD_COST")

            'All Building Replaces
            Script = Replace(Script, "M_BUILDING_SMALL_HUT", "M_SMALL_HUT")
            Script = Replace(Script, "M_BUILDING_MEDIUM_HUT", "M_MEDIUM_HUT")
            Script = Replace(Script, "M_BUILDING_LARGE_HUT", "M_LARGE_HUT")
            Script = Replace(Script, "M_BUILDING_DRUM_TOWER", "M_GUARD_TOWER")
            Script = Replace(Script, "M_BUILDING_TEMPLE", "M_TEMPLE")
            Script = Replace(Script, "M_BUILDING_SPY_TRAIN", "M_SPY_HUT")
            Script = Replace(Script, "M_BUILDING_WARRIOR_TRAIN", "M_WARRIOR_HUT")
            Script = Replace(Script, "M_BUILDING_FIREWARRIOR_TRAIN", "M_FIREWARRIOR_HUT")
            Script = Replace(Script, "M_BUILDING_BOAT_HUT", "M_BOAT_HUT")
            Script = Replace(Script, "M_BUILDING_AIRSHIP_HUT", "M_BALLOON_HUT")

            Script = Replace(Script, "B_BUILDING_SMALL_HUT", "B_SMALL_HUT")
            Script = Replace(Script, "B_BUILDING_MEDIUM_HUT", "B_MEDIUM_HUT")
            Script = Replace(Script, "B_BUILDING_LARGE_HUT", "B_LARGE_HUT")
            Script = Replace(Script, "B_BUILDING_DRUM_TOWER", "B_GUARD_TOWER")
            Script = Replace(Script, "B_BUILDING_TEMPLE", "B_TEMPLE")
            Script = Replace(Script, "B_BUILDING_SPY_TRAIN", "B_SPY_HUT")
            Script = Replace(Script, "B_BUILDING_WARRIOR_TRAIN", "B_WARRIOR_HUT")
            Script = Replace(Script, "B_BUILDING_FIREWARRIOR_TRAIN", "B_FIREWARRIOR_HUT")
            Script = Replace(Script, "B_BUILDING_BOAT_HUT", "B_BOAT_HUT")
            Script = Replace(Script, "B_BUILDING_AIRSHIP_HUT", "B_BALLOON_HUT")

            Script = Replace(Script, "R_BUILDING_SMALL_HUT", "R_SMALL_HUT")
            Script = Replace(Script, "R_BUILDING_MEDIUM_HUT", "R_MEDIUM_HUT")
            Script = Replace(Script, "R_BUILDING_LARGE_HUT", "R_LARGE_HUT")
            Script = Replace(Script, "R_BUILDING_DRUM_TOWER", "R_GUARD_TOWER")
            Script = Replace(Script, "R_BUILDING_TEMPLE", "R_TEMPLE")
            Script = Replace(Script, "R_BUILDING_SPY_TRAIN", "R_SPY_HUT")
            Script = Replace(Script, "R_BUILDING_WARRIOR_TRAIN", "R_WARRIOR_HUT")
            Script = Replace(Script, "R_BUILDING_FIREWARRIOR_TRAIN", "R_FIREWARRIOR_HUT")
            Script = Replace(Script, "R_BUILDING_BOAT_HUT", "R_BOAT_HUT")
            Script = Replace(Script, "R_BUILDING_AIRSHIP_HUT", "R_BALLOON_HUT")

            Script = Replace(Script, "Y_BUILDING_SMALL_HUT", "Y_SMALL_HUT")
            Script = Replace(Script, "Y_BUILDING_MEDIUM_HUT", "Y_MEDIUM_HUT")
            Script = Replace(Script, "Y_BUILDING_LARGE_HUT", "Y_LARGE_HUT")
            Script = Replace(Script, "Y_BUILDING_DRUM_TOWER", "Y_GUARD_TOWER")
            Script = Replace(Script, "Y_BUILDING_TEMPLE", "Y_TEMPLE")
            Script = Replace(Script, "Y_BUILDING_SPY_TRAIN", "Y_SPY_HUT")
            Script = Replace(Script, "Y_BUILDING_WARRIOR_TRAIN", "Y_WARRIOR_HUT")
            Script = Replace(Script, "Y_BUILDING_FIREWARRIOR_TRAIN", "Y_FIREWARRIOR_HUT")
            Script = Replace(Script, "Y_BUILDING_BOAT_HUT", "Y_BOAT_HUT")
            Script = Replace(Script, "Y_BUILDING_AIRSHIP_HUT", "Y_BALLOON_HUT")

            Script = Replace(Script, "G_BUILDING_SMALL_HUT", "G_SMALL_HUT")
            Script = Replace(Script, "G_BUILDING_MEDIUM_HUT", "G_MEDIUM_HUT")
            Script = Replace(Script, "G_BUILDING_LARGE_HUT", "G_LARGE_HUT")
            Script = Replace(Script, "G_BUILDING_DRUM_TOWER", "G_GUARD_TOWER")
            Script = Replace(Script, "G_BUILDING_TEMPLE", "G_TEMPLE")
            Script = Replace(Script, "G_BUILDING_SPY_TRAIN", "G_SPY_HUT")
            Script = Replace(Script, "G_BUILDING_WARRIOR_TRAIN", "G_WARRIOR_HUT")
            Script = Replace(Script, "G_BUILDING_FIREWARRIOR_TRAIN", "G_FIREWARRIOR_HUT")
            Script = Replace(Script, "G_BUILDING_BOAT_HUT", "G_BOAT_HUT")
            Script = Replace(Script, "G_BUILDING_AIRSHIP_HUT", "G_BALLOON_HUT")
            ' The general name comes after the per-player building names, which hold it too.
            Script = Replace(Script, "DRUM_TOWER", "GUARD_TOWER")

            'All Person Replaces
            Script = Replace(Script, "M_PERSON_BRAVE", "M_BRAVE")
            Script = Replace(Script, "M_PERSON_WARRIOR", "M_WARRIOR")
            ' The per-player RELIGIOUS names run before the general RELIGIOUS rename further down.
            ' Had that rename run first, M_PERSON_RELIGIOUS would have become M_PERSON_PREACHER
            ' and missed this pattern.
            Script = Replace(Script, "M_PERSON_RELIGIOUS", "M_PREACHER")
            Script = Replace(Script, "M_PERSON_SPY", "M_SPY")
            Script = Replace(Script, "M_PERSON_FIREWARRIOR", "M_FIREWARRIOR")
            Script = Replace(Script, "M_PERSON_SHAMAN", "M_SHAMAN")

            Script = Replace(Script, "B_PERSON_BRAVE", "B_BRAVE")
            Script = Replace(Script, "B_PERSON_WARRIOR", "B_WARRIOR")
            Script = Replace(Script, "B_PERSON_RELIGIOUS", "B_PREACHER")
            Script = Replace(Script, "B_PERSON_SPY", "B_SPY")
            Script = Replace(Script, "B_PERSON_FIREWARRIOR", "B_FIREWARRIOR")
            Script = Replace(Script, "B_PERSON_SHAMAN", "B_SHAMAN")

            Script = Replace(Script, "R_PERSON_BRAVE", "R_BRAVE")
            Script = Replace(Script, "R_PERSON_WARRIOR", "R_WARRIOR")
            Script = Replace(Script, "R_PERSON_RELIGIOUS", "R_PREACHER")
            Script = Replace(Script, "R_PERSON_SPY", "R_SPY")
            Script = Replace(Script, "R_PERSON_FIREWARRIOR", "R_FIREWARRIOR")
            Script = Replace(Script, "R_PERSON_SHAMAN", "R_SHAMAN")

            Script = Replace(Script, "Y_PERSON_BRAVE", "Y_BRAVE")
            Script = Replace(Script, "Y_PERSON_WARRIOR", "Y_WARRIOR")
            Script = Replace(Script, "Y_PERSON_RELIGIOUS", "Y_PREACHER")
            Script = Replace(Script, "Y_PERSON_SPY", "Y_SPY")
            Script = Replace(Script, "Y_PERSON_FIREWARRIOR", "Y_FIREWARRIOR")
            Script = Replace(Script, "Y_PERSON_SHAMAN", "Y_SHAMAN")

            Script = Replace(Script, "G_PERSON_BRAVE", "G_BRAVE")
            Script = Replace(Script, "G_PERSON_WARRIOR", "G_WARRIOR")
            Script = Replace(Script, "G_PERSON_RELIGIOUS", "G_PREACHER")
            Script = Replace(Script, "G_PERSON_SPY", "G_SPY")
            Script = Replace(Script, "G_PERSON_FIREWARRIOR", "G_FIREWARRIOR")
            Script = Replace(Script, "G_PERSON_SHAMAN", "G_SHAMAN")

            ' The MY_NUM_KILLED_BY_<colour> names become M_PEOPLE_KILLED_BY_<colour>, a different
            ' form from the HUMAN renames above.
            Script = Replace(Script, "MY_NUM_KILLED_BY_BLUE", "M_PEOPLE_KILLED_BY_BLUE")
            Script = Replace(Script, "MY_NUM_KILLED_BY_RED", "M_PEOPLE_KILLED_BY_RED")
            Script = Replace(Script, "MY_NUM_KILLED_BY_YELLOW", "M_PEOPLE_KILLED_BY_YELLOW")
            Script = Replace(Script, "MY_NUM_KILLED_BY_GREEN", "M_PEOPLE_KILLED_BY_GREEN")

            'All the vehicle stuff
            Script = Replace(Script, "GHOST_ARMY", "GHOSTARMY")
            Script = Replace(Script, "LAND_BRIDGE", "LANDBRIDGE")
            Script = Replace(Script, "ANGEL_OF_DEATH", "AOD")
            Script = Replace(Script, "WRATH_OF_GOD", "ARMAGEDDON")

            Script = Replace(Script, "M_VEHICLE_BOAT", "M_BOAT")
            Script = Replace(Script, "M_VEHICLE_AIRSHIP", "M_BALLOON")

            Script = Replace(Script, "B_VEHICLE_BOAT", "B_BOAT")
            Script = Replace(Script, "B_VEHICLE_AIRSHIP", "B_BALLOON")

            Script = Replace(Script, "R_VEHICLE_BOAT", "R_BOAT")
            Script = Replace(Script, "R_VEHICLE_AIRSHIP", "R_BALLOON")

            Script = Replace(Script, "Y_VEHICLE_BOAT", "Y_BOAT")
            Script = Replace(Script, "Y_VEHICLE_AIRSHIP", "Y_BALLOON")

            Script = Replace(Script, "G_VEHICLE_BOAT", "G_BOAT")
            Script = Replace(Script, "G_VEHICLE_AIRSHIP", "G_BALLOON")

            'Camera Z to Camera Y
            Script = Replace(Script, "CAMERA_Z", "CAMERA_Y")

            'All Attributes
            Script = Replace(Script, "INT_ATTR_ATTACK_PERCENTAGE", "ATTR_ATTACK_PERCENTAGE")
            ' The INT_ATTR_AWAY_* names map to ATTR_ATTACK_*, so the word changes as well as the
            ' prefix.
            Script = Replace(Script, "INT_ATTR_AWAY_BRAVE", "ATTR_ATTACK_BRAVE")
            Script = Replace(Script, "INT_ATTR_AWAY_FIREWARRIOR", "ATTR_ATTACK_FIREWARRIOR")
            ' This must run before the general RELIGIOUS rename, or the name would become
            ' INT_ATTR_AWAY_PREACHER and match nothing here.
            Script = Replace(Script, "INT_ATTR_AWAY_RELIGIOUS", "ATTR_ATTACK_PREACHER")
            Script = Replace(Script, "INT_ATTR_AWAY_SHAMAN", "ATTR_ATTACK_SHAMAN")
            Script = Replace(Script, "INT_ATTR_AWAY_SPY", "ATTR_ATTACK_SPY")
            Script = Replace(Script, "INT_ATTR_AWAY_WARRIOR", "ATTR_ATTACK_WARRIOR")
            Script = Replace(Script, "INT_ATTR_BASE_UNDER_ATTACK_RETREAT", "ATTR_ASSAULTED_RETREAT")
            Script = Replace(Script, "INT_ATTR_BOAT_HOUSE_BROKEN", "ATTR_BOATHOUSE_BROKE")
            Script = Replace(Script, "INT_ATTR_COUNT_PREACH_DAMAGE", "ATTR_COUNT_PREACHER_DAMAGE")
            Script = Replace(Script, "INT_ATTR_DEFENSE_RAD_INCR", "ATTR_DEFENCE_RAD_INCR")
            Script = Replace(Script, "INT_ATTR_DONT_AUTO_TRAIN_PREACHERS", "ATTR_DONT_TRAIN_PREACHERS")
            Script = Replace(Script, "INT_ATTR_DONT_DELETE_USELESS_BOAT_HOUSE", "ATTR_DONT_DELETE_USELESS_BOAT_HOUSE")
            Script = Replace(Script, "INT_ATTR_DONT_GROUP_AT_DT", "ATTR_ATTACK_DIRECTLY")
            Script = Replace(Script, "INT_ATTR_DONT_USE_BOATS", "ATTR_DONT_USE_BOATS")
            Script = Replace(Script, "INT_ATTR_EMPTY_AT_WAYPOINT", "ATTR_EMPTY_AT_WAYPOINT")
            Script = Replace(Script, "INT_ATTR_ENEMY_SPY_MAX_STAND", "ATTR_ENEMY_SPY_MAX_STAND")
            Script = Replace(Script, "INT_ATTR_EXPANSION", "ATTR_EXPANSION")
            Script = Replace(Script, "INT_ATTR_FIGHT_STOP_DISTANCE", "ATTR_FIGHT_STOP_DISTANCE")
            Script = Replace(Script, "INT_ATTR_GROUP_OPTION", "ATTR_GROUP_OPTION")
            Script = Replace(Script, "INT_ATTR_HOUSE_PERCENTAGE", "ATTR_BASE_PERCENTAGE")
            Script = Replace(Script, "INT_ATTR_MAX_ATTACKS", "ATTR_MAX_ATTACKS")
            Script = Replace(Script, "INT_ATTR_MAX_BUILDINGS_ON_GO", "ATTR_MAX_BUILDING_ON_GO")
            Script = Replace(Script, "INT_ATTR_MAX_DEFENSIVE_ACTIONS", "ATTR_MAX_DEFENSIVE_ACTIONS")
            Script = Replace(Script, "INT_ATTR_MAX_TRAIN_AT_ONCE", "ATTR_MAX_TRAIN_AT_ONCE")
            Script = Replace(Script, "INT_ATTR_PEOPLE_PER_BALLOON", "ATTR_PEOPLE_PER_BALLOON")
            Script = Replace(Script, "INT_ATTR_PEOPLE_PER_BOAT", "ATTR_PEOPLE_PER_BOAT")
            Script = Replace(Script, "INT_ATTR_PREF_BALLOON_DRIVERS", "ATTR_BALLOON_DRIVERS")
            Script = Replace(Script, "INT_ATTR_PREF_BALLOON_HUTS", "ATTR_BALLOON_HUTS")
            Script = Replace(Script, "INT_ATTR_MAX_SPY_ATTACKS", "ATTR_MAX_SPY_ATTACKS")
            Script = Replace(Script, "INT_ATTR_PREF_BOAT_DRIVERS", "ATTR_BOAT_DRIVERS")
            Script = Replace(Script, "INT_ATTR_PREF_BOAT_HUTS", "ATTR_BOAT_HUTS")
            Script = Replace(Script, "INT_ATTR_PREF_FIREWARRIOR_PEOPLE", "ATTR_FIREWARRIORS")
            Script = Replace(Script, "INT_ATTR_PREF_FIREWARRIOR_TRAINS", "ATTR_FIREWARRIOR_HUTS")
            Script = Replace(Script, "INT_ATTR_PREF_RELIGIOUS_PEOPLE", "ATTR_PREACHERS")
            ' For example, INT_ATTR_PREF_RELIGIOUS_TRAINS becomes ATTR_TEMPLES, which no longer
            ' contains RELIGIOUS or _TRAIN for the general renames below.
            Script = Replace(Script, "INT_ATTR_PREF_RELIGIOUS_TRAINS", "ATTR_TEMPLES")
            Script = Replace(Script, "INT_ATTR_PREF_SPY_PEOPLE", "ATTR_SPIES")
            Script = Replace(Script, "INT_ATTR_PREF_SPY_TRAINS", "ATTR_SPY_HUTS")
            Script = Replace(Script, "INT_ATTR_PREF_WARRIOR_PEOPLE", "ATTR_WARRIORS")
            Script = Replace(Script, "INT_ATTR_PREF_WARRIOR_TRAINS", "ATTR_WARRIOR_HUTS")
            Script = Replace(Script, "INT_ATTR_RANDOM_BUILD_SIDE", "ATTR_RANDOM_BUILD_SIDE")
            Script = Replace(Script, "INT_ATTR_RETREAT_VALUE", "ATTR_RETREAT_VALUE")
            Script = Replace(Script, "INT_ATTR_SHAMEN_BLAST", "ATTR_BLAST")
            Script = Replace(Script, "INT_ATTR_SPARE", "ATTR_SPARE")
            Script = Replace(Script, "INT_ATTR_SPELL_DELAY", "ATTR_SPELL_DELAY")
            Script = Replace(Script, "INT_ATTR_SPY_CHECK_FREQUENCY", "ATTR_SPY_CHECK_FREQUENCY")
            Script = Replace(Script, "INT_ATTR_SPY_DISCOVER_CHANCE", "ATTR_SPY_DETECTION")
            Script = Replace(Script, "INT_ATTR_USE_PREACHER_FOR_DEFENCE", "ATTR_USE_PREACHERS_FOR_DEFENCE")

            'All Upgrades
            Script = Replace(Script, "RELIGIOUS", "PREACHER")
            ' The general _TRAIN and _HUT names come after the per-player building names and the
            ' attributes, so those are already in their final form.
            Script = Replace(Script, "SPY_TRAIN", "SPY_HUT")
            ' "WARRIOR_TRAIN" also matches inside "FIREWARRIOR_TRAIN", so that name already
            ' becomes "FIREWARRIOR_HUT" here, and the next line finds only what this one left.
            Script = Replace(Script, "WARRIOR_TRAIN", "WARRIOR_HUT")
            Script = Replace(Script, "FIREWARRIOR_TRAIN", "FIREWARRIOR_HUT")
            Script = Replace(Script, "AIRSHIP_HUT", "BALLOON_HUT")

            ' Assigning to the function name sets the return value; only a run with no exception
            ' reaches this line.
            ALACNtoSIMPLE = Script
        Catch
            ' i is set back to the index recorded while parsing, so the report names the IF line
            ' that was last being parsed.
            i = whati
            ' This is the same 0-based offset calculation as in the splice loop, but it runs
            ' against Script as it stands when the exception occurred.
            IFStart = InStr(Script, OldIFLine(i), CompareMethod.Binary) - 1
            ' Instead of a script, the caller gets control characters 3 and 7, then "~#~ ", then
            ' the offset and the length of the original IF line, each followed by a space.
            ' Example: offset 1 and a 13-character line give that prefix followed by "~#~ 1 13 ".
            ALACNtoSIMPLE = Chr(3) + Chr(7) + "~#~ " + CStr(IFStart) + " " + CStr(OldIFLine(i).Length) + " "
        End Try

    End Function

End Module
