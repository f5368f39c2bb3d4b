' Holds the command tooltip table and the converter between the Wildman, Alacn and Simple script
' formats. Setup_Tooltips fills the module-level Tooltips array and sets NumTips. CLanguage picks
' a converter for each pair of formats, and it goes through Alacn when no direct converter exists.
' WILDMANtoALACN works on module-level state (IFLine, OldIFLine, CorrectIFLine, IFStart, IFEnd,
' LastIF, i, whati), so it calls Reset_Variables first. It rewrites prefix IF conditions into
' bracketed infix form and renames tokens. On any exception it returns an error string that starts
' with Chr(3) & Chr(7), which CLanguage tests for.
Partial Module Codesetup

    ''' <summary>
    ''' Fills Tooltips slots 0 to 101, each with a command keyword (Find), a parameter template
    ''' (Put) and, for most entries, a Description. Entries that set no Description leave that field
    ''' as it already was. The Tooltips array must already have an upper bound of at least 101, or
    ''' the first assignment past its end throws.
    ''' </summary>
    Public Sub Setup_Tooltips()
        ' Most Put values begin with a space and list the parameters in brackets, in the order the
        ' command takes them. An empty Put marks a command that takes no parameters.
        Tooltips(0).Find = "SET_ATTACK_VARIABLE" : Tooltips(0).Put = " (Variable)" : Tooltips(0).Description = "AI uses this during attacks, method unknown"
        Tooltips(1).Find = "SET_DRUM_TOWER_POS" : Tooltips(1).Put = " (X Coordinate) (Y Coordinate)" : Tooltips(1).Description = "Sets the main guard tower position"
        Tooltips(2).Find = "DELAY_MAIN_DRUM_TOWER" : Tooltips(2).Put = "" : Tooltips(2).Description = "Delays the construction of the main guard tower."
        Tooltips(3).Find = "GIVE_MANA_TO_PLAYER" : Tooltips(3).Put = " (Team) (Mana)" : Tooltips(3).Description = "Adds an amount of mana to a player."
        Tooltips(4).Find = "SET_DEFENCE_RADIUS" : Tooltips(4).Put = " (Constant)" : Tooltips(4).Description = "Sets defence radius around the player's buildings with which to defend"
        Tooltips(5).Find = "SET_SPELL_ENTRY" : Tooltips(5).Put = " (Entry) (Spell) (Mana) (Frequency) (People) (Base)" : Tooltips(5).Description = "Sets a spell property of when, where and how to use a spell anywhere in the game."
        Tooltips(6).Find = "SET_BUCKET_USAGE" : Tooltips(6).Put = " (State)"
        Tooltips(7).Find = "SET_BUCKET_COUNT_FOR_SPELL" : Tooltips(7).Put = " (Spell) (Constant)"
        Tooltips(8).Find = "PRAY_AT_HEAD" : Tooltips(8).Put = " (Value) (Marker)" : Tooltips(8).Description = "Commands a number of followers to pray at a head. Use the outgoing follower variables to set which follower types pray."
        Tooltips(9).Find = "IS_BUILDING_NEAR" : Tooltips(9).Put = " (Building) (X Coordinate) (Y Coordinate) (Team) (Radius) (Variable)" : Tooltips(9).Description = "Checks whether the building of the specified type is nearby the coordinates specified"
        Tooltips(10).Find = "ATTACK" : Tooltips(10).Put = " (Team) (Value) (Target Type) (Target) (Constant: Value) (Spell) (Spell) (Spell) (Attack Type) (Bring Back Vehicles) (Marker) (Marker) (Marker)" : Tooltips(10).Description = "Tells the computer to perform an attack"
        Tooltips(11).Find = "GET_HEIGHT_AT_POS" : Tooltips(11).Put = " (X Coordinate) (Y Coordinate) (Variable)" : Tooltips(11).Description = "Returns the height of the land at a specified coordinate. Usefull to see if a landbridge has been casted."
        Tooltips(12).Find = "COUNT_PEOPLE_IN_MARKER" : Tooltips(12).Put = " (Team) (Marker) (Radius) (Variable)" : Tooltips(12).Description = "Returns the amount of followers on one selected team of specified place."
        Tooltips(13).Find = "BUILD_DRUM_TOWER" : Tooltips(13).Put = " (X Coordinate) (Y Coordinate)" : Tooltips(13).Description = "Builds an ordinary guard tower at the specified coordinates."
        Tooltips(14).Find = "BUILD_MAIN_DRUM_TOWER" : Tooltips(14).Put = "" : Tooltips(14).Description = "Commands the braves to build the main guard tower."
        Tooltips(15).Find = "GIVE_UP_AND_SULK" : Tooltips(15).Put = " (State)" : Tooltips(15).Description = "Commands everyone on the tribe to attack the blue shaman."
        Tooltips(16).Find = "CONVERT_AT_MARKER" : Tooltips(16).Put = " (Marker)" : Tooltips(16).Description = "Commands the shaman to convert wildmen near the marker selected."
        Tooltips(17).Find = "PUT_PERSON_IN_DT " : Tooltips(17).Put = " (Follower Type) (X Coordinate) (Y Coordinate)" : Tooltips(17).Description = "Commands a follower to enter a guard tower."
        Tooltips(18).Find = "TARGET_BLUE_SHAMAN" : Tooltips(18).Put = "" : Tooltips(18).Description = "Commands the shaman to do Lightning or Blast on the blue shaman during battle."
        Tooltips(19).Find = "TARGET_BLUE_DRUM_TOWERS " : Tooltips(19).Put = "" : Tooltips(19).Description = "Commands the shaman to do spells on any blue guard tower during an attack."
        Tooltips(20).Find = "SET_MARKER_ENTRY" : Tooltips(20).Put = " (Entry No.) (Marker 1) (Marker 2) (Constant: No.Of Braves) (Constant: No.Of Warriors) (Constant: No.Of Firewarriors) (Constant: No.Of Preachers)" : Tooltips(20).Description = "Sets a patrol group up, with which the computer can then use DO MARKER_ENTRIES to activate"
        ' The "[-1 = Ignore Entry]" note is part of the template text itself. This entry's
        ' Description is set on the next line rather than after a colon, with the same effect.
        Tooltips(21).Find = "MARKER_ENTRIES" : Tooltips(21).Put = " (Entry 1) (Entry 2) (Entry 3) (Entry 4) [-1 = Ignore Entry] "
        Tooltips(21).Description = "Activate the specified marker entries, place -1 to ignore that entry"
        Tooltips(22).Find = "GIVE_ONE_SHOT" : Tooltips(22).Put = " (Spell) (Team)" : Tooltips(22).Description = "Adds a shot to the specified spell. If this does not work then use the GIVE_MANA_TO_PLAYER command."
        Tooltips(23).Find = "SPELL_ATTACK" : Tooltips(23).Put = " (Spell) (Marker Index) (Direction)" : Tooltips(23).Description = "Casts a single spell on the point specified."
        Tooltips(24).Find = "NAV_CHECK" : Tooltips(24).Put = " (Team) (Target Type) (Specific Target) (Constant) (Variable)" : Tooltips(24).Description = "Checks whether the path required to perform an attack is traversable"
        Tooltips(25).Find = "GET_SPELLS_CAST" : Tooltips(25).Put = " (Team) (Spell) (Variable)" : Tooltips(25).Description = "Returns the number of spells of the given type that have been cast"
        Tooltips(26).Find = "GET_NUM_ONE_OFF_SPELLS" : Tooltips(26).Put = " (Team) (Spell) (Variable)" : Tooltips(26).Description = "Returns the number of fully charged of the specified spell"
        Tooltips(27).Find = "GET_HEAD_TRIGGER_COUNT" : Tooltips(27).Put = " (X Coordinate) (Y Coordinate) (Variable)" : Tooltips(27).Description = "Gets the number of triggers\shots left at the specified stonehead"
        Tooltips(28).Find = "I_HAVE_ONE_SHOT" : Tooltips(28).Put = " (Type) (Spell) (Variable)"
        Tooltips(29).Find = "SET_BASE_MARKER" : Tooltips(29).Put = " (Marker Index)" : Tooltips(29).Description = "Overrides the Reincarnation Site as the base's centre, and uses the marker specified instead"
        Tooltips(30).Find = "CREATE_MSG_NARRATIVE" : Tooltips(30).Put = " (Message IDX)"
        Tooltips(31).Find = "SET_MSG_AUTO_OPEN_DLG" : Tooltips(31).Put = ""
        Tooltips(32).Find = "FLYBY_CREATE_NEW" : Tooltips(32).Put = ""
        Tooltips(33).Find = "FLYBY_ALLOW_INTERRUPT" : Tooltips(33).Put = " (State)" : Tooltips(33).Description = "Allows the player to skip the flyby"
        Tooltips(34).Find = "FLYBY_SET_EVENT_POS" : Tooltips(34).Put = " (X Coordinate) (Y Coordinate) (Constant: Angle) (Constant: Duration)"
        Tooltips(35).Find = "FLYBY_SET_EVENT_ANGLE" : Tooltips(35).Put = " (Constant: Angle) (Constant: Angle) (Constant: Duration)"
        Tooltips(36).Find = "FLYBY_SET_EVENT_ZOOM" : Tooltips(36).Put = " (Constant: Zoom) (Constant: Angle) (Constant: Duration)"
        Tooltips(37).Find = "FLYBY_SET_END_TARGET" : Tooltips(37).Put = " (X Coordinate) (Y Coordinate) (Constant: Angle) (Constant: Zoom)"
        Tooltips(38).Find = "FLYBY_START" : Tooltips(38).Put = "" : Tooltips(38).Description = "Initiates flyby"
        Tooltips(39).Find = "TRIGGER_THING" : Tooltips(39).Put = " (Marker Index)" : Tooltips(39).Description = "Triggers an event at the marker specified which is placed on a level"
        Tooltips(40).Find = "TRIGGER_LEVEL_LOST" : Tooltips(40).Put = "" : Tooltips(40).Description = "Fails the level. Use this for special levels."
        Tooltips(41).Find = "TRIGGER_LEVEL_WON" : Tooltips(41).Put = "" : Tooltips(41).Description = "Completes the level. Use this for special levels."
        Tooltips(42).Find = "IS_SHAMAN_IN_AREA" : Tooltips(42).Put = " (Team) (Marker) (Radius)" : Tooltips(42).Description = "Returns wheather the specified shaman is in range of a selected marker."
        Tooltips(43).Find = "PARTIAL_BUILDING_COUNT" : Tooltips(43).Put = "" : Tooltips(43).Description = "Updates all Internal Game Variables (of building count) with the number of damaged/incomplete constructed buildings"
        Tooltips(44).Find = "TRAIN_PEOPLE_NOW" : Tooltips(44).Put = " (Constant: No.Of People) (Follower)" : Tooltips(44).Description = "Force the AI to train people"
        Tooltips(45).Find = "REMOVE_HEAD_AT_POS" : Tooltips(45).Put = " (X Coordinate) (Y Coordinate)" : Tooltips(45).Description = "Removes the stone head from the specified coordinate."
        Tooltips(46).Find = "CREATE_MSG_INFORMATION" : Tooltips(46).Put = " (Message IDX)"
        Tooltips(47).Find = "SET_MSG_DELETE_ON_OK" : Tooltips(47).Put = ""
        Tooltips(48).Find = "DEFEND_SHAMEN" : Tooltips(48).Put = " (State)" : Tooltips(48).Description = "Guard the shaman with troops"
        Tooltips(49).Find = "SEND_SHAMEN_DEFENDERS_HOME" : Tooltips(49).Put = "" : Tooltips(49).Description = "Send the shaman's guards away"
        Tooltips(50).Find = "VEHICLE_PATROL" : Tooltips(50).Put = " (No.Of People) (Marker 1) (Marker 2) (Marker 3) (Marker 4) (Vehicle Type)" : Tooltips(50).Description = "Commands the AI to patrol with the specified vehicle between the specified markers"
        Tooltips(51).Find = "SET_BASE_RADIUS" : Tooltips(51).Put = " (Constant)" : Tooltips(51).Description = "The area around the centre of the base (marker/reincarnation site) which is considered the AI's territory, and their shaman will march around here to convert"
        Tooltips(52).Find = "PREACH_AT_MARKER" : Tooltips(52).Put = " (Marker Index)" : Tooltips(52).Description = "Sends a preacher to guard a marker (idle)"
        Tooltips(53).Find = "SEND_ALL_PEOPLE_TO_MARKER" : Tooltips(53).Put = " (Marker Index)" : Tooltips(53).Description = "Sends all the followers to a specified marker."
        Tooltips(54).Find = "IS_SHAMAN_AVAILABLE_FOR_ATTACK" : Tooltips(54).Put = " (Variable)" : Tooltips(54).Description = "Returns weather the shaman is available for an attack or not."
        Tooltips(55).Find = "SET_REINCARNATION" : Tooltips(55).Put = " (State)" : Tooltips(55).Description = "Sets whether there is a reincarnation site or not."
        Tooltips(56).Find = "SET_NO_BLUE_REINC" : Tooltips(56).Put = "" : Tooltips(56).Description = "Stops blue from creating a reincarnation site at the start of the level. Use this for special levels."
        Tooltips(57).Find = "SET_TIMER_GOING" : Tooltips(57).Put = " (Time in milliseconds)" : Tooltips(57).Description = "Sets a timer counting from the specified time. Use this for special levels."
        Tooltips(58).Find = "HAS_TIMER_REACHED_ZERO" : Tooltips(58).Put = " (Variable)" : Tooltips(58).Description = "Returns weather the timer has counted down to zero. Use this for special levels."
        Tooltips(59).Find = "SET_MSG_TIMEOUT" : Tooltips(59).Put = " (Time)"
        Tooltips(60).Find = "TARGET_S_WARRIORS" : Tooltips(60).Put = " (Unknown)"
        Tooltips(61).Find = "CLEAR_GUARDING_FROM" : Tooltips(61).Put = " (Entry 1) (Entry 2) (Entry 3) (Entry 4) [-1 = Ignore]" : Tooltips(61).Description = "Clears the activated marker entries, so the patrols halt"
        Tooltips(62).Find = "DISABLE_USER_INPUTS" : Tooltips(62).Put = "" : Tooltips(62).Description = "Disables the the human player to not be able to do anything. Useful for when you don't want a flyby to end prematurely."
        Tooltips(63).Find = "KILL_TEAM_IN_AREA" : Tooltips(63).Put = " (X Coordinate) (Y Coordinate) (Radius)"
        Tooltips(64).Find = "ENABLE_USER_INPUTS" : Tooltips(64).Put = "" : Tooltips(64).Description = "Allows the human player to play the game again."
        Tooltips(65).Find = "ONLY_STAND_AT_MARKERS" : Tooltips(65).Put = "" : Tooltips(65).Description = "Disallows DO GUARD_AT_MARKER and DO GUARD_BETWEEN_MARKERS"
        Tooltips(66).Find = "SET_BUILDING_DIRECTION" : Tooltips(66).Put = " (Constant)"
        Tooltips(67).Find = "GUARD_BETWEEN_MARKERS" : Tooltips(67).Put = " (Marker 1) (Marker 2) (Constant: No.Of Braves) (Constant: No.Of Warriors) (Constant: No.Of Firewarriors) (Constant: No.Of Preachers)" : Tooltips(67).Description = "Initiate a one-off patrol"
        Tooltips(68).Find = "FLYBY_SET_EVENT_TOOLTIP" : Tooltips(68).Put = "(X Coordinate) (Y Coordinate) (Code) (Start) (Duration)"
        Tooltips(69).Find = "CREATE_MSG_INFORMATION_ZOOM" : Tooltips(69).Put = " (Message IDX) (X Coordinate) (Y Coordinate) (Constant: Angle)"
        Tooltips(70).Find = "MARVELLOUS_HOUSE_DEATH" : Tooltips(70).Put = "" : Tooltips(70).Description = "A total mystery, what this does; if you discover the truth please contact us!"
        Tooltips(71).Find = "GET_NUM_PEOPLE_BEING_PREACHED" : Tooltips(71).Put = " (Team) (Variable)"
        Tooltips(72).Find = "DELETE_SMOKE_STUFF" : Tooltips(72).Put = " (X Coordinate) (Y Coordinate) (Radius)"
        Tooltips(73).Find = "SET_AUTO_BUILD" : Tooltips(73).Put = " (State)"
        Tooltips(74).Find = "SET_AUTO_HOUSE" : Tooltips(74).Put = " (State)"
        Tooltips(75).Find = "CLEAR_ALL_MSG" : Tooltips(75).Put = ""
        Tooltips(76).Find = "DESELECT_ALL_BLUE_PEOPLE" : Tooltips(76).Put = ""
        Tooltips(77).Find = "REMOVE_PLAYER_THING" : Tooltips(77).Put = " (Team) (Spell)"
        Tooltips(78).Find = "TURN_PANEL_ON" : Tooltips(78).Put = " (Panel IDX)"
        Tooltips(79).Find = "GIVE_PLAYER_SPELL" : Tooltips(79).Put = " (Team) (Spell)"
        Tooltips(80).Find = "FLASH_BUTTON" : Tooltips(80).Put = " (Button IDX) (State)"
        Tooltips(81).Find = "COUNT_BLUE_IN_HOUSES" : Tooltips(81).Put = " (Variable)"
        Tooltips(82).Find = "COUNT_BLUE_WITH_BUILD_COMMAND" : Tooltips(82).Put = " (Variable)"
        Tooltips(83).Find = "COUNT_BLUE_SHAPES" : Tooltips(83).Put = " (Variable)"
        Tooltips(84).Find = "MOVE_SHAMAN_TO_MARKER" : Tooltips(84).Put = " (Marker Index)" : Tooltips(84).Description = "Hacks blue player and overrides control of where the shaman is going, and makes her head for the specified marker"
        Tooltips(85).Find = "IS_PLAYER_IN_WORLD_VIEW" : Tooltips(85).Put = " (Variable)" : Tooltips(85).Description = "Returns 1 in variable if true"
        Tooltips(86).Find = "COUNT_ANGELS" : Tooltips(86).Put = " (Team) (Variable)" : Tooltips(86).Description = "Returns the number of Angels of Death a player/team has into the variable"
        Tooltips(87).Find = "REMOVE_TIMER" : Tooltips(87).Put = " (Team) (Variable)" : Tooltips(87).Description = "Removes the countdown timer. Use this for special levels."
        Tooltips(88).Find = "AUTO_MESSAGES" : Tooltips(88).Put = " (State)" : Tooltips(88).Description = "Automatically Open message box"
        Tooltips(89).Find = "CALL_TO_ARMS" : Tooltips(89).Put = "" : Tooltips(89).Description = "Tells AI to trigger Call To Arms command (B)"
        Tooltips(90).Find = "IS_PRISON_ON_LEVEL" : Tooltips(90).Put = " (Variable)" : Tooltips(90).Description = "Returns whether there is a prison on the level."
        Tooltips(91).Find = "SET_WOOD_COLLECTION_RADII" : Tooltips(91).Put = " (Constant) (Constant) (X Coordinate) (Y Coordinate)"
        Tooltips(92).Find = "STATE_BRING_NEW_PEOPLE_BACK" : Tooltips(92).Put = " (State)"
        Tooltips(93).Find = "STATE_SHAMAN_WILDS" : Tooltips(93).Put = " (State)" : Tooltips(93).Description = "AI Shaman will convert wildmen in the Base Radius (DO SET_BASE_RADIUS) automatically"
        Tooltips(94).Find = "STATE_CONSTRUCT_BUILDING" : Tooltips(94).Put = " (State)" : Tooltips(94).Description = "AI will attempt to construct a settlement (based off of internal attribute variables) when set to true"
        Tooltips(95).Find = "STATE_POPULATE_DRUM_TOWER" : Tooltips(95).Put = " (State)" : Tooltips(95).Description = "AI Will arm towers when set to true"
        Tooltips(96).Find = "STATE_HOUSE_A_PERSON" : Tooltips(96).Put = " (State)"
        Tooltips(97).Find = "STATE_FETCH_FAR_VEHICLE" : Tooltips(97).Put = " (State)"
        Tooltips(98).Find = "STATE_BUILD_VEHICLE" : Tooltips(98).Put = " (State)"
        Tooltips(99).Find = "STATE_FIREWARRIOR_DEFEND" : Tooltips(99).Put = " (State)"
        Tooltips(100).Find = "STATE_SEND_GHOSTS" : Tooltips(100).Put = " (State)"
        Tooltips(101).Find = "STATE_TRAIN_PEOPLE" : Tooltips(101).Put = " (State)" : Tooltips(101).Description = "AI Will automatically train the necessary troops (based off of internal attribute variables) when set to true"
        ' NumTips holds the last index filled, not the count of 102 entries, so a loop from 0 To
        ' NumTips covers every tip.
        NumTips = 101
    End Sub

   

    'Makes Script in one script format into another
    Public Function CLanguage(ByVal Script As String, ByVal From As ScriptLangs, ByVal Too As ScriptLangs) As String
        ' Each ordered pair of the three formats has its own branch, and equal formats return the
        ' input untouched.
        If From = Too Then 'Script are Same
            Return Script
        ElseIf From = ScriptLangs.Wildman And Too = ScriptLangs.Alacn Then  'Script needs to go from Wildman to Alacn
            Return WILDMANtoALACN(Script)
        ElseIf From = ScriptLangs.Alacn And Too = ScriptLangs.Wildman Then 'Script needs to go from Alacn to Wildman
            Return ALACNtoWILDMAN(Script)
        ElseIf From = ScriptLangs.Wildman And Too = ScriptLangs.Simple Then  'Script needs to go from Wildman to Simple
            ' There is no direct Wildman-to-Simple converter, so the script passes through Alacn
            ' first and the Alacn text is handed to ALACNtoSIMPLE.
            Return ALACNtoSIMPLE(WILDMANtoALACN(Script))
        ElseIf From = ScriptLangs.Simple And Too = ScriptLangs.Wildman Then 'Script needs to go from Simple to Wildman
            ' An error marker from the first pass goes back as it is; the second would put % before its numbers.
            Dim Alacn As String = SIMPLEtoALACN(Script)
            ' These are the same two leading characters that open the error string built in
            ' WILDMANtoALACN's Catch. A script would have to begin with those two control
            ' characters to be taken for an error.
            If Mid(Alacn, 1, 2) = Chr(3) & Chr(7) Then Return Alacn
            Return ALACNtoWILDMAN(Alacn)
        ElseIf From = ScriptLangs.Simple And Too = ScriptLangs.Alacn Then 'Script needs to go from Simple to Alacn
            Return SIMPLEtoALACN(Script)
        ElseIf From = ScriptLangs.Alacn And Too = ScriptLangs.Simple Then 'Script needs to go from Alacn to Simple
            Return ALACNtoSIMPLE(Script)
        Else
            ' Any pair not listed above, such as an enum value outside the three formats, returns
            ' the script unchanged.
            Return Script
        End If
    End Function

    ''' <summary>
    ''' Puts WILDMANtoALACN's shared state back to its start values. IFLine shrinks to one slot, and
    ''' slot 0 is never filled, so found IF lines collect from index 1. Without this call, a second
    ''' conversion would append to the previous run's lines and start its search after the previous
    ''' script's last IF.
    ''' </summary>
    Public Sub Reset_Variables()
        ReDim IFLine(0)
        IFStart = Nothing
        IFEnd = Nothing
        ' The first search starts at LastIF + 1, the first character.
        LastIF = 0
        HowManyOnes = 0
        i = 0
        whati = 0
    End Sub

    ''' <summary>
    ''' Works in four passes. It finds every IF line that directly follows a tab, builds an infix
    ''' replacement for each one, splices the replacements into Script, then renames tokens across
    ''' the whole text. An "IF " with no tab right before it, such as one at the very start of an
    ''' unindented line, is not collected or rewritten.
    ''' </summary>
    Function WILDMANtoALACN(ByVal Script As String) As String
        Reset_Variables() 'Restore variables to defaults, in case of re-scripting

        Try
            While True

                ' InStr gives the 1-based position of the tab, or 0 when none is left. Adding 1
                ' moves to the "I" of IF, so a miss yields 1 and any hit yields at least 2, which
                ' is what the next test relies on.
                IFStart = InStr(LastIF + 1, Script, vbTab & "IF ") + 1
                If IFStart <> 1 Then
                    ' The next search starts one past this "I", so the same IF is never collected
                    ' twice, and the loop ends only when InStr finds no more.
                    LastIF = IFStart
                    ' Grows the array by one slot while keeping earlier lines, so IFLine(n) is the
                    ' nth IF found in the text.
                    ReDim Preserve IFLine(IFLine.GetUpperBound(0) + 1)
                    ' IndexOf is 0-based, so adding 1 turns the line feed's index into its 1-based
                    ' position, and Mid then takes everything from "IF" up to but not including
                    ' the line feed. A last IF line with no line feed runs to the end of the script.
                    IFEnd = Script.IndexOf(ControlChars.Lf, IFStart) + 1
                    If IFEnd = 0 Then IFEnd = Script.Length + 1
                    ' Example: with "X", a tab, "IF = VAR_A 1" and CrLf, the tab is at 2, so
                    ' IFStart is 3. The LF is at 0-based 15, so IFEnd is 16, and Mid takes 13
                    ' characters: the condition plus its CR.
                    IFLine(IFLine.GetUpperBound(0)) = Mid(Script, IFStart, IFEnd - IFStart)
                    ' Dropping a trailing CR makes CRLF and LF scripts give the same line text.
                    ' The CR itself stays in Script, outside the span that is later replaced.
                    If IFLine(IFLine.GetUpperBound(0)).EndsWith(vbCr) = True Then
                        IFLine(IFLine.GetUpperBound(0)) = IFLine(IFLine.GetUpperBound(0)).Remove(IFLine(IFLine.GetUpperBound(0)).Length - 1, 1)
                    End If
                Else
                    Exit While
                End If
            End While
            ' Both arrays share IFLine's bounds, so index i names the same IF line in all three,
            ' and slot 0 stays unused.
            ReDim OldIFLine(IFLine.GetUpperBound(0))
            ReDim CorrectIFLine(IFLine.GetUpperBound(0))

            For i = 1 To IFLine.GetUpperBound(0)
                Dim Variable() As String
                Dim [Operator]() As String
                Dim Number() As String

                ReDim Variable(1)
                ReDim [Operator](1)
                ReDim Number(1)

                ' The untouched text is saved before IFLine(i) is consumed token by token, because
                ' the splice pass and the Catch both search Script for this exact text.
                OldIFLine(i) = IFLine(i)

                ' The Catch copies whati back into i to name the line that failed.
                whati = i

                ' Wildman conditions are prefix: operator, then variable, then value. IF BOTH
                ' carries two such triples, which are joined with && in the output.
                If Mid(IFLine(i), 1, 7) = "IF BOTH" Then
                    'OPERATOR VARIABLE NUMBER OPERATOR VARIABLE NUMBER

                    IFLine(i) = IFLine(i).Remove(0, 7)
                    IFLine(i) = LTrim(IFLine(i))
                    ' Each token runs up to the next space, and then the token and any blanks
                    ' after it are removed. If a needed space is missing, IndexOf gives -1 and
                    ' Substring throws, which ends in the Catch and its error string. For example,
                    ' "IF BOTH = VAR_A" has no second value, so it fails this way.
                    [Operator](0) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    IFLine(i) = IFLine(i).Remove(0, [Operator](0).Length)
                    IFLine(i) = LTrim(IFLine(i))
                    Variable(0) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    IFLine(i) = IFLine(i).Remove(0, Variable(0).Length)
                    IFLine(i) = LTrim(IFLine(i))
                    Number(0) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    IFLine(i) = IFLine(i).Remove(0, Number(0).Length)
                    IFLine(i) = LTrim(IFLine(i))
                    [Operator](1) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    IFLine(i) = IFLine(i).Remove(0, [Operator](1).Length)
                    IFLine(i) = LTrim(IFLine(i))
                    Variable(1) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    IFLine(i) = IFLine(i).Remove(0, Variable(1).Length)
                    IFLine(i) = LTrim(IFLine(i))
                    ' The last value takes everything left on the line, so any further words stay
                    ' inside Number(1). Only trailing blanks are trimmed off.
                    Number(1) = IFLine(i).Substring(0)

                    Number(0) = RTrim(Number(0))
                    Number(1) = RTrim(Number(1))

                    ' A single "=" becomes "==" for the Alacn form. Every other operator is copied
                    ' as written.
                    If [Operator](0) = "=" Then [Operator](0) = "=="
                    If [Operator](1) = "=" Then [Operator](1) = "=="
                    ' Example: "IF BOTH = VAR_A 1 > VAR_B 2" becomes "IF ( VAR_A == 1 && VAR_B > 2
                    ' )", and the later VAR_ swap turns it into "IF ( $A == 1 && $B > 2 )".
                    CorrectIFLine(i) = "IF ( " & Variable(0) & " " & [Operator](0) & " " & Number(0) & " && " & Variable(1) & " " & [Operator](1) & " " & Number(1) & " )"
                ElseIf Mid(IFLine(i), 1, 2) = "IF" Then
                    ' Single condition. For example, "IF < VAR_X 5" becomes "IF ( VAR_X < 5 )". A
                    ' line with fewer than two spaces after IF throws here and reaches the Catch.
                    IFLine(i) = IFLine(i).Remove(0, 2)
                    IFLine(i) = LTrim(IFLine(i))

                    [Operator](0) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    IFLine(i) = IFLine(i).Remove(0, [Operator](0).Length)
                    IFLine(i) = LTrim(IFLine(i))

                    Variable(0) = IFLine(i).Substring(0, IFLine(i).IndexOf(" "))
                    IFLine(i) = IFLine(i).Remove(0, Variable(0).Length)
                    IFLine(i) = LTrim(IFLine(i))

                    Number(0) = IFLine(i).Substring(0)
                    ' The CR was already stripped when the line was collected, so this test and
                    ' the RTrim below only tidy what is left.
                    If Number(0).EndsWith(vbCr) = True Then Number(0) = Number(0).Remove(Number(0).Length - 1, 1)

                    Number(0) = RTrim(Number(0))

                    If [Operator](0) = "=" Then [Operator](0) = "=="
                    CorrectIFLine(i) = "IF ( " & Variable(0) & " " & [Operator](0) & " " & Number(0) & " )"
                End If
            Next

            For i = 1 To IFLine.GetUpperBound(0)
                ' InStr finds the first copy of the original text. Lines are replaced in the order
                ' they were found, so earlier identical lines are already rewritten and the next
                ' copy is the one hit. Subtracting 1 gives the number of characters before the
                ' line: a line starting at position 3 gives 2.
                IFStart = InStr(Script, OldIFLine(i)) - 1
                ' This keeps the IFStart characters before the line, inserts the new text, and
                ' resumes right after the old text. The line break that followed the condition is
                ' therefore kept.
                Script = Mid(Script, 1, IFStart) & CorrectIFLine(i) & Mid(Script, IFStart + OldIFLine(i).Length + 1)
            Next

            ' These Replace calls are plain, case-sensitive substring swaps over the whole script,
            ' so they also change matches inside longer words. Removing % first and then turning
            ' VAR_ into $ makes a token such as %VAR_A end as $A.
            Script = Replace(Script, "%", "")
            Script = Replace(Script, "VAR_", "$")
            ' None of the new names contains a search text used by a later swap, so the order of
            ' these lines does not change the result.
            Script = Replace(Script, "WHIRLWIND", "TORNADO")
            Script = Replace(Script, "INSECT_PLAGUE", "SWARM")
            Script = Replace(Script, "LIGHTNING_BOLT", "LIGHTNING")
            Script = Replace(Script, "G_HUT", "G_MEDIUM_HUT")
            Script = Replace(Script, "INT_HUT", "INT_MEDIUM_HUT")
            Script = Replace(Script, "TEPEE", "SMALL_HUT")
            Script = Replace(Script, "FARM", "LARGE_HUT")
            Script = Replace(Script, "BOAT_PATROL", "VEHICLE_PATROL")
            Script = Replace(Script, "GAME_TIME", "GAME_TURN")

            Return Script

        Catch
            ' If the failure came while parsing, Script has not been spliced yet, so the offset
            ' found below points into the input text.
            i = whati
            IFStart = InStr(Script, OldIFLine(i)) - 1
            ' The error string is Chr(3), Chr(7), "~#~", then the zero-based offset of the failing
            ' line's text in Script and its length, each followed by a space. For example, a
            ' 12-character line at offset 40 gives the marker followed by " 40 12 ".
            Return Chr(3) & Chr(7) & Chr(126) & Chr(35) & Chr(126) & " " & IFStart & " " & OldIFLine(i).Length & " "
        End Try
        
    End Function

End Module
