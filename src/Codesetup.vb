' Fills shared lookup tables once at startup and offers helpers to extend them. Setup_Code runs
' the fill steps in a fixed order: Vars, then Pairs, then expectations, then tooltips. Vars and
' Pairs are flat arrays filled by Add_Var and Add_Pair, which write at a running counter and then
' advance it. Expected is a flat list of numbers parsed from space-separated text, and ExpWeb is a
' table indexed by number, each entry holding parallel lists of a command text and a
' next-expectation string. AddStates reads the Pairs table, so it only finds entries once Pairs
' has been filled.
Partial Module Codesetup
    ''' <summary>
    ''' Index of the next free slot in Vars. Add_Var writes there and then increments it, so after
    ''' Setup_Vars it equals the number of entries stored. Setup_Vars adds 262 entries, so it ends
    ''' at 262 and the entries sit in slots 0 to 261.
    ''' </summary>
    Public VarNumOn As Integer
    ''' <summary>
    ''' Index of the next free slot in Pairs, advanced by Add_Pair after each write. AddStates uses
    ''' it as the upper bound of its scan.
    ''' </summary>
    Private PairNumOn As Integer
    ''' <summary>
    ''' Bounds 0 to 270 give 271 slots. Adding past slot 270 through Add_Var throws an
    ''' index-out-of-range exception, because nothing here grows the array.
    ''' </summary>
    Public Vars(270) As IntVars
    ''' <summary>
    ''' Same fixed 271-slot capacity as Vars, filled through Add_Pair.
    ''' </summary>
    Public Pairs(270) As IntPairs
    ''' <summary>
    ''' Filled by AddExpected starting at index 1, because ExpNum is incremented before each store.
    ''' Slot 0 is left untouched by that method, and a 101st parsed value would overflow the array.
    ''' </summary>
    Public Expected(100) As Long
    Public Start(100) As String
    Public Tooltips(101) As SyntaxToolTips
    Public LF As String = vbCrLf
    Public TB As String = vbTab
    Public CIS() As String
    Public NumCIS As Long
    Public NumCISDimmed As Long
    Public CISPos() As Long
    Public ExpNum As Long
    ''' <summary>
    ''' Grown on demand by AddExpect with ReDim Preserve, so existing entries survive each resize.
    ''' Each element keeps its own count NumExpCom and two parallel arrays, ExpCom and NextExp, that
    ''' share an index.
    ''' </summary>
    Public ExpWeb() As ExpWebs
    ''' <summary>
    ''' Highest index ExpWeb has been sized to. AddExpect compares against it to decide whether a
    ''' resize is needed.
    ''' </summary>
    Public NumEW As Long
    Public NumStarts As Long
    Public NumTips As Integer
    Private IFStart As Integer
    Private IFEnd As Integer = 0
    Private IFLine(0) As String
    Private CorrectIFLine(0) As String
    Private OldIFLine(0) As String
    Private LastIF As Integer = 1
    Private i As Integer, whati As Integer
    Private LCV As Integer, whatLCV As Integer
    Private HowManyOnes As Byte = 0
    ''' <summary>
    ''' Appends numbers to Expected. ExpNum is module-wide and is not reset here, so repeated calls
    ''' keep adding after the previous values. Each token is converted with Val, so a token such as
    ''' "x" stores 0 and "12abc" stores 12.
    ''' </summary>
    Sub AddExpected(ByVal ExpLst As String)
        Dim Token As String = ""
        ' The appended space ends the last token so it gets stored too. For example, "6 6 8 3"
        ' yields four entries: 6, 6, 8 and 3. Runs of spaces add nothing, because an empty Token
        ' is skipped.
        ExpLst = ExpLst & " "
        For Mover As Integer = 1 To Len(ExpLst)
            ' Any character other than a space, including a tab, becomes part of the current
            ' token.
            If Mid(ExpLst, Mover, 1) <> " " Then
                Token = Token & Mid(ExpLst, Mover, 1)
            Else
                If Token <> "" Then
                    ' Incrementing before storing puts the first value of a fresh list at
                    ' Expected(1).
                    ExpNum = ExpNum + 1
                    Expected(ExpNum) = Val(Token)
                    Token = ""
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Inside this method, ExpNum names the parameter and not the module field of the same name.
    ''' The module counter is therefore neither read nor changed here.
    ''' </summary>
    Sub AddExpect(ByVal ExpNum As Long, ByVal ExpCom As String, ByVal NextExp As String)
        ' Resizes only when the requested index is beyond the current top. For example, a first
        ' call with 4 sizes ExpWeb to 0..4 and sets NumEW to 4. A later call with 2 leaves the
        ' array as it is.
        If NumEW < ExpNum Then ReDim Preserve ExpWeb(ExpNum) : NumEW = ExpNum
        ' The count goes up first, and both arrays are then resized to that count. Entries
        ' therefore live at 1..NumExpCom and slot 0 of each list stays empty.
        ExpWeb(ExpNum).NumExpCom = ExpWeb(ExpNum).NumExpCom + 1
        ReDim Preserve ExpWeb(ExpNum).ExpCom(ExpWeb(ExpNum).NumExpCom)
        ReDim Preserve ExpWeb(ExpNum).NextExp(ExpWeb(ExpNum).NumExpCom)
        ' The command and its next-expectation string are written at the same index, so the two
        ' arrays stay aligned one-to-one.
        ExpWeb(ExpNum).ExpCom(ExpWeb(ExpNum).NumExpCom) = ExpCom
        ExpWeb(ExpNum).NextExp(ExpWeb(ExpNum).NumExpCom) = NextExp
    End Sub
    ''' <summary>
    ''' Registers every Pairs text that begins with "STATE_" as an accepted command under ExpWeb
    ''' index 4. It must run after Pairs is filled, or it finds nothing to add.
    ''' </summary>
    Sub AddStates()
        For j As Integer = 1 To PairNumOn
            ' A text shorter than six characters gives a shorter substring, which fails the
            ' comparison and is skipped.
            If Mid(Pairs(j).Text, 1, 6) = "STATE_" Then
                Select Case Pairs(j).Text
                    ' This one state gets its own next-expectation list, "6 6 8 3". Every other
                    ' STATE_ text falls to the Else branch and gets "8 3".
                    Case "STATE_SPELL_DEFENCE" : AddExpect(4, "STATE_SPELL_DEFENCE", "6 6 8 3")
                    Case Else
                        ' Named arguments send the ExpNum parameter to AddExpect, which writes to
                        ' ExpWeb(4) and does not change the module-wide ExpNum.
                        AddExpect(ExpNum:=4, ExpCom:=Pairs(j).Text, NextExp:="8 3")
                End Select
            End If
        Next
    End Sub
    ''' <summary>
    ''' Writes one entry at slot VarNumOn and then advances it. The number code is stored with an
    ''' "INT_" prefix and no conversion. For example, Add_Var("1048", "INT_MY_MANA") stores VarNum
    ''' "INT_1048" with Text "INT_MY_MANA".
    ''' </summary>
    Sub Add_Var(ByVal Hex As String, ByVal text As String)

        Vars(VarNumOn).VarNum = "INT_" & Hex
        Vars(VarNumOn).Text = text
        VarNumOn += 1
    End Sub
    ''' <summary>
    ''' Same write-then-advance pattern as Add_Var, but the code is stored exactly as passed, with
    ''' no prefix.
    ''' </summary>
    Sub Add_Pair(ByVal Hex As String, ByVal text As String)
        Pairs(PairNumOn).PairNum = Hex
        Pairs(PairNumOn).Text = text
        PairNumOn += 1
    End Sub
    ''' <summary>
    ''' The order matters. Pairs is filled before the expectation step, so any code in the later
    ''' steps that reads Pairs sees it populated.
    ''' </summary>
    Sub Setup_Code()
        Setup_Vars()
        Setup_Pairs()
        Setup_Expects()
        Setup_Tooltips()
    End Sub
    Sub Setup_Vars()
        ' Resetting the counter makes a second call overwrite slots from 0 instead of appending
        ' past the 262 existing entries, which would overflow the 271-slot array.
        VarNumOn = 0
        ' The first block uses codes 0 to 14, one per call, so these 15 entries fill slots 0 to
        ' 14.
        Add_Var("0", "INT_GAME_TIME")
        Add_Var("1", "INT_MY_NUM_PEOPLE")
        Add_Var("2", "INT_BLUE_PEOPLE")
        Add_Var("3", "INT_RED_PEOPLE")
        Add_Var("4", "INT_YELLOW_PEOPLE")
        Add_Var("5", "INT_GREEN_PEOPLE")
        Add_Var("6", "INT_MY_NUM_KILLED_BY_HUMAN")
        Add_Var("7", "INT_RED_NUM_KILLED_BY_HUMAN")
        Add_Var("8", "INT_YELLOW_NUM_KILLED_BY_HUMAN")
        Add_Var("9", "INT_GREEN_NUM_KILLED_BY_HUMAN")
        Add_Var("10", "INT_WILD_PEOPLE")
        Add_Var("11", "INT_BLUE_MANA")
        Add_Var("12", "INT_RED_MANA")
        Add_Var("13", "INT_YELLOW_MANA")
        Add_Var("14", "INT_GREEN_MANA")
        ' The second block starts at code 1000 and continues without gaps through 1246. That gives
        ' 247 entries, from slot 15 onward.
        Add_Var("1000", "INT_ATTR_EXPANSION")
        Add_Var("1001", "INT_ATTR_PREF_SPY_TRAINS")
        Add_Var("1002", "INT_ATTR_PREF_RELIGIOUS_TRAINS")
        Add_Var("1003", "INT_ATTR_PREF_WARRIOR_TRAINS")
        Add_Var("1004", "INT_ATTR_PREF_FIREWARRIOR_TRAINS")
        Add_Var("1005", "INT_ATTR_PREF_SPY_PEOPLE")
        Add_Var("1006", "INT_ATTR_PREF_RELIGIOUS_PEOPLE")
        Add_Var("1007", "INT_ATTR_PREF_WARRIOR_PEOPLE")
        Add_Var("1008", "INT_ATTR_PREF_FIREWARRIOR_PEOPLE")
        Add_Var("1009", "INT_ATTR_MAX_BUILDINGS_ON_GO")
        Add_Var("1010", "INT_ATTR_HOUSE_PERCENTAGE")
        Add_Var("1011", "INT_ATTR_AWAY_BRAVE")
        Add_Var("1012", "INT_ATTR_AWAY_WARRIOR")
        Add_Var("1013", "INT_ATTR_AWAY_RELIGIOUS")
        Add_Var("1014", "INT_ATTR_DEFENSE_RAD_INCR")
        Add_Var("1015", "INT_ATTR_MAX_DEFENSIVE_ACTIONS")
        Add_Var("1016", "INT_ATTR_AWAY_SPY")
        Add_Var("1017", "INT_ATTR_AWAY_FIREWARRIOR")
        Add_Var("1018", "INT_ATTR_ATTACK_PERCENTAGE")
        Add_Var("1019", "INT_ATTR_AWAY_SHAMAN")
        Add_Var("1020", "INT_ATTR_PEOPLE_PER_BOAT")
        Add_Var("1021", "INT_ATTR_PEOPLE_PER_BALLOON")
        Add_Var("1022", "INT_ATTR_DONT_USE_BOATS")
        Add_Var("1023", "INT_ATTR_MAX_SPY_ATTACKS")
        Add_Var("1024", "INT_ATTR_ENEMY_SPY_MAX_STAND")
        Add_Var("1025", "INT_ATTR_MAX_ATTACKS")
        Add_Var("1026", "INT_ATTR_EMPTY_AT_WAYPOINT")
        Add_Var("1027", "INT_ATTR_SPY_CHECK_FREQUENCY")
        Add_Var("1028", "INT_ATTR_RETREAT_VALUE")
        Add_Var("1029", "INT_ATTR_BASE_UNDER_ATTACK_RETREAT")
        Add_Var("1030", "INT_ATTR_RANDOM_BUILD_SIDE")
        Add_Var("1031", "INT_ATTR_USE_PREACHER_FOR_DEFENCE")
        Add_Var("1032", "INT_ATTR_SHAMEN_BLAST")
        Add_Var("1033", "INT_ATTR_MAX_TRAIN_AT_ONCE")
        Add_Var("1034", "INT_ATTR_GROUP_OPTION")
        Add_Var("1035", "INT_ATTR_PREF_BOAT_HUTS")
        Add_Var("1036", "INT_ATTR_PREF_BALLOON_HUTS")
        Add_Var("1037", "INT_ATTR_PREF_BOAT_DRIVERS")
        Add_Var("1038", "INT_ATTR_PREF_BALLOON_DRIVERS")
        Add_Var("1039", "INT_ATTR_FIGHT_STOP_DISTANCE")
        Add_Var("1040", "INT_ATTR_SPY_DISCOVER_CHANCE")
        Add_Var("1041", "INT_ATTR_COUNT_PREACH_DAMAGE")
        Add_Var("1042", "INT_ATTR_DONT_GROUP_AT_DT")
        Add_Var("1043", "INT_ATTR_SPELL_DELAY")
        Add_Var("1044", "INT_ATTR_DONT_DELETE_USELESS_BOAT_HOUSE")
        Add_Var("1045", "INT_ATTR_BOAT_HOUSE_BROKEN")
        Add_Var("1046", "INT_ATTR_DONT_AUTO_TRAIN_PREACHERS")
        Add_Var("1047", "INT_ATTR_SPARE_6")

        ' Numbering continues straight on from the previous entry, with no gap at the blank line.
        Add_Var("1048", "INT_MY_MANA")
        Add_Var("1049", "INT_M_SPELL_BURN_COST")
        Add_Var("1050", "INT_M_SPELL_BLAST_COST")
        Add_Var("1051", "INT_M_SPELL_LIGHTNING_BOLT_COST")
        Add_Var("1052", "INT_M_SPELL_WHIRLWIND_COST")
        Add_Var("1053", "INT_M_SPELL_INSECT_PLAGUE_COST")
        Add_Var("1054", "INT_M_SPELL_INVISIBILITY_COST")
        Add_Var("1055", "INT_M_SPELL_HYPNOTISM_COST")
        Add_Var("1056", "INT_M_SPELL_FIRESTORM_COST")
        Add_Var("1057", "INT_M_SPELL_GHOST_ARMY_COST")
        Add_Var("1058", "INT_M_SPELL_EROSION_COST")
        Add_Var("1059", "INT_M_SPELL_SWAMP_COST")
        Add_Var("1060", "INT_M_SPELL_LAND_BRIDGE_COST")
        Add_Var("1061", "INT_M_SPELL_ANGEL_OF_DEATH_COST")
        Add_Var("1062", "INT_M_SPELL_EARTHQUAKE_COST")
        Add_Var("1063", "INT_M_SPELL_FLATTEN_COST")
        Add_Var("1064", "INT_M_SPELL_VOLCANO_COST")
        Add_Var("1065", "INT_M_SPELL_WRATH_OF_GOD_COST")
        Add_Var("1066", "INT_M_BUILDING_TEPEE")
        Add_Var("1067", "INT_M_BUILDING_HUT")
        Add_Var("1068", "INT_M_BUILDING_FARM")
        Add_Var("1069", "INT_M_BUILDING_DRUM_TOWER")
        Add_Var("1070", "INT_M_BUILDING_TEMPLE")
        Add_Var("1071", "INT_M_BUILDING_SPY_TRAIN")
        Add_Var("1072", "INT_M_BUILDING_WARRIOR_TRAIN")
        Add_Var("1073", "INT_M_BUILDING_FIREWARRIOR_TRAIN")
        Add_Var("1074", "INT_M_BUILDING_RECONVERSION")
        Add_Var("1075", "INT_M_BUILDING_WALL_PIECE")
        Add_Var("1076", "INT_M_BUILDING_GATE")
        Add_Var("1077", "INT_M_BUILDING_CURR_OE_SLOT")
        Add_Var("1078", "INT_M_BUILDING_BOAT_HUT_1")
        Add_Var("1079", "INT_M_BUILDING_BOAT_HUT_2")
        Add_Var("1080", "INT_M_BUILDING_AIRSHIP_HUT_1")
        Add_Var("1081", "INT_M_BUILDING_AIRSHIP_HUT_2")
        Add_Var("1082", "INT_B_BUILDING_TEPEE")
        Add_Var("1083", "INT_B_BUILDING_HUT")
        Add_Var("1084", "INT_B_BUILDING_FARM")
        Add_Var("1085", "INT_B_BUILDING_DRUM_TOWER")
        Add_Var("1086", "INT_B_BUILDING_TEMPLE")
        Add_Var("1087", "INT_B_BUILDING_SPY_TRAIN")
        Add_Var("1088", "INT_B_BUILDING_WARRIOR_TRAIN")
        Add_Var("1089", "INT_B_BUILDING_FIREWARRIOR_TRAIN")
        Add_Var("1090", "INT_B_BUILDING_RECONVERSION")
        Add_Var("1091", "INT_B_BUILDING_WALL_PIECE")
        Add_Var("1092", "INT_B_BUILDING_GATE")
        Add_Var("1093", "INT_B_BUILDING_CURR_OE_SLOT")
        Add_Var("1094", "INT_B_BUILDING_BOAT_HUT_1")
        Add_Var("1095", "INT_B_BUILDING_BOAT_HUT_2")
        Add_Var("1096", "INT_B_BUILDING_AIRSHIP_HUT_1")
        Add_Var("1097", "INT_B_BUILDING_AIRSHIP_HUT_2")
        Add_Var("1098", "INT_R_BUILDING_TEPEE")
        Add_Var("1099", "INT_R_BUILDING_HUT")
        Add_Var("1100", "INT_R_BUILDING_FARM")
        Add_Var("1101", "INT_R_BUILDING_DRUM_TOWER")
        Add_Var("1102", "INT_R_BUILDING_TEMPLE")
        Add_Var("1103", "INT_R_BUILDING_SPY_TRAIN")
        Add_Var("1104", "INT_R_BUILDING_WARRIOR_TRAIN")
        Add_Var("1105", "INT_R_BUILDING_FIREWARRIOR_TRAIN")
        Add_Var("1106", "INT_R_BUILDING_RECONVERSION")
        Add_Var("1107", "INT_R_BUILDING_WALL_PIECE")
        Add_Var("1108", "INT_R_BUILDING_GATE")
        Add_Var("1109", "INT_R_BUILDING_CURR_OE_SLOT")
        Add_Var("1110", "INT_R_BUILDING_BOAT_HUT_1")
        Add_Var("1111", "INT_R_BUILDING_BOAT_HUT_2")
        Add_Var("1112", "INT_R_BUILDING_AIRSHIP_HUT_1")
        Add_Var("1113", "INT_R_BUILDING_AIRSHIP_HUT_2")
        Add_Var("1114", "INT_Y_BUILDING_TEPEE")
        Add_Var("1115", "INT_Y_BUILDING_HUT")
        Add_Var("1116", "INT_Y_BUILDING_FARM")
        Add_Var("1117", "INT_Y_BUILDING_DRUM_TOWER")
        Add_Var("1118", "INT_Y_BUILDING_TEMPLE")
        Add_Var("1119", "INT_Y_BUILDING_SPY_TRAIN")
        Add_Var("1120", "INT_Y_BUILDING_WARRIOR_TRAIN")
        Add_Var("1121", "INT_Y_BUILDING_FIREWARRIOR_TRAIN")
        Add_Var("1122", "INT_Y_BUILDING_RECONVERSION")
        Add_Var("1123", "INT_Y_BUILDING_WALL_PIECE")
        Add_Var("1124", "INT_Y_BUILDING_GATE")
        Add_Var("1125", "INT_Y_BUILDING_CURR_OE_SLOT")
        Add_Var("1126", "INT_Y_BUILDING_BOAT_HUT_1")
        Add_Var("1127", "INT_Y_BUILDING_BOAT_HUT_2")
        Add_Var("1128", "INT_Y_BUILDING_AIRSHIP_HUT_1")
        Add_Var("1129", "INT_Y_BUILDING_AIRSHIP_HUT_2")
        Add_Var("1130", "INT_G_BUILDING_TEPEE")
        Add_Var("1131", "INT_G_BUILDING_HUT")
        Add_Var("1132", "INT_G_BUILDING_FARM")
        Add_Var("1133", "INT_G_BUILDING_DRUM_TOWER")
        Add_Var("1134", "INT_G_BUILDING_TEMPLE")
        Add_Var("1135", "INT_G_BUILDING_SPY_TRAIN")
        Add_Var("1136", "INT_G_BUILDING_WARRIOR_TRAIN")
        Add_Var("1137", "INT_G_BUILDING_FIREWARRIOR_TRAIN")
        Add_Var("1138", "INT_G_BUILDING_RECONVERSION")
        Add_Var("1139", "INT_G_BUILDING_WALL_PIECE")
        Add_Var("1140", "INT_G_BUILDING_GATE")
        Add_Var("1141", "INT_G_BUILDING_CURR_OE_SLOT")
        Add_Var("1142", "INT_G_BUILDING_BOAT_HUT_1")
        Add_Var("1143", "INT_G_BUILDING_BOAT_HUT_2")
        Add_Var("1144", "INT_G_BUILDING_AIRSHIP_HUT_1")
        Add_Var("1145", "INT_G_BUILDING_AIRSHIP_HUT_2")
        Add_Var("1146", "INT_M_PERSON_BRAVE")
        Add_Var("1147", "INT_M_PERSON_WARRIOR")
        Add_Var("1148", "INT_M_PERSON_RELIGIOUS")
        Add_Var("1149", "INT_M_PERSON_SPY")
        Add_Var("1150", "INT_M_PERSON_FIREWARRIOR")
        Add_Var("1151", "INT_M_PERSON_SHAMAN")
        Add_Var("1152", "INT_B_PERSON_BRAVE")
        Add_Var("1153", "INT_B_PERSON_WARRIOR")
        Add_Var("1154", "INT_B_PERSON_RELIGIOUS")
        Add_Var("1155", "INT_B_PERSON_SPY")
        Add_Var("1156", "INT_B_PERSON_FIREWARRIOR")
        Add_Var("1157", "INT_B_PERSON_SHAMAN")
        Add_Var("1158", "INT_R_PERSON_BRAVE")
        Add_Var("1159", "INT_R_PERSON_WARRIOR")
        Add_Var("1160", "INT_R_PERSON_RELIGIOUS")
        Add_Var("1161", "INT_R_PERSON_SPY")
        Add_Var("1162", "INT_R_PERSON_FIREWARRIOR")
        Add_Var("1163", "INT_R_PERSON_SHAMAN")
        Add_Var("1164", "INT_Y_PERSON_BRAVE")
        Add_Var("1165", "INT_Y_PERSON_WARRIOR")
        Add_Var("1166", "INT_Y_PERSON_RELIGIOUS")
        Add_Var("1167", "INT_Y_PERSON_SPY")
        Add_Var("1168", "INT_Y_PERSON_FIREWARRIOR")
        Add_Var("1169", "INT_Y_PERSON_SHAMAN")
        Add_Var("1170", "INT_G_PERSON_BRAVE")
        Add_Var("1171", "INT_G_PERSON_WARRIOR")
        Add_Var("1172", "INT_G_PERSON_RELIGIOUS")
        Add_Var("1173", "INT_G_PERSON_SPY")
        Add_Var("1174", "INT_G_PERSON_FIREWARRIOR")
        Add_Var("1175", "INT_G_PERSON_SHAMAN")
        Add_Var("1176", "INT_BLUE_KILLED_BY_ME")
        Add_Var("1177", "INT_RED_KILLED_BY_ME")
        Add_Var("1178", "INT_YELLOW_KILLED_BY_ME")
        Add_Var("1179", "INT_GREEN_KILLED_BY_ME")
        Add_Var("1180", "INT_MY_NUM_KILLED_BY_BLUE")
        Add_Var("1181", "INT_MY_NUM_KILLED_BY_RED")
        Add_Var("1182", "INT_MY_NUM_KILLED_BY_YELLOW")
        Add_Var("1183", "INT_MY_NUM_KILLED_BY_GREEN")
        Add_Var("1184", "INT_BURN")
        Add_Var("1185", "INT_BLAST")
        Add_Var("1186", "INT_LIGHTNING_BOLT")
        Add_Var("1187", "INT_WHIRLWIND")
        Add_Var("1188", "INT_INSECT_PLAGUE")
        Add_Var("1189", "INT_INVISIBILITY")
        Add_Var("1190", "INT_HYPNOTISM")
        Add_Var("1191", "INT_FIRESTORM")
        Add_Var("1192", "INT_GHOST_ARMY")
        Add_Var("1193", "INT_EROSION")
        Add_Var("1194", "INT_SWAMP")
        Add_Var("1195", "INT_LAND_BRIDGE")
        Add_Var("1196", "INT_ANGEL_OF_DEATH")
        Add_Var("1197", "INT_EARTHQUAKE")
        Add_Var("1198", "INT_FLATTEN")
        Add_Var("1199", "INT_VOLCANO")
        Add_Var("1200", "INT_WRATH_OF_GOD")
        Add_Var("1201", "INT_BRAVE")
        Add_Var("1202", "INT_WARRIOR")
        Add_Var("1203", "INT_RELIGIOUS")
        Add_Var("1204", "INT_SPY")
        Add_Var("1205", "INT_FIRE_WARRIOR")
        Add_Var("1206", "INT_SHAMAN")
        Add_Var("1207", "INT_TEPEE")
        Add_Var("1208", "INT_HUT")
        Add_Var("1209", "INT_FARM")
        Add_Var("1210", "INT_DRUM_TOWER")
        Add_Var("1211", "INT_TEMPLE")
        Add_Var("1212", "INT_SPY_TRAIN")
        Add_Var("1213", "INT_WARRIOR_TRAIN")
        Add_Var("1214", "INT_FIREWARRIOR_TRAIN")
        Add_Var("1215", "INT_RECONVERSION")
        Add_Var("1216", "INT_WALL_PIECE")
        Add_Var("1217", "INT_GATE")
        Add_Var("1218", "INT_BOAT_HUT_1")
        Add_Var("1219", "INT_BOAT_HUT_2")
        Add_Var("1220", "INT_AIRSHIP_HUT_1")
        Add_Var("1221", "INT_AIRSHIP_HUT_2")
        Add_Var("1222", "INT_NO_SPECIFIC_PERSON")
        Add_Var("1223", "INT_NO_SPECIFIC_BUILDING")
        Add_Var("1224", "INT_NO_SPECIFIC_SPELL")
        Add_Var("1225", "INT_TARGET_SHAMAN")
        Add_Var("1226", "INT_M_VEHICLE_BOAT_1")
        Add_Var("1227", "INT_M_VEHICLE_AIRSHIP_1")
        Add_Var("1228", "INT_B_VEHICLE_BOAT_1")
        Add_Var("1229", "INT_B_VEHICLE_AIRSHIP_1")
        Add_Var("1230", "INT_R_VEHICLE_BOAT_1")
        Add_Var("1231", "INT_R_VEHICLE_AIRSHIP_1")
        Add_Var("1232", "INT_Y_VEHICLE_BOAT_1")
        Add_Var("1233", "INT_Y_VEHICLE_AIRSHIP_1")
        Add_Var("1234", "INT_G_VEHICLE_BOAT_1")
        Add_Var("1235", "INT_G_VEHICLE_AIRSHIP_1")
        Add_Var("1236", "INT_CP_FREE_ENTRIES")
        Add_Var("1237", "INT_RANDOM_100")
        Add_Var("1238", "INT_NUM_SHAMEN_DEFENDERS")
        Add_Var("1239", "INT_CAMERA_ANGLE")
        Add_Var("1240", "INT_CAMERA_X")
        Add_Var("1241", "INT_CAMERA_Z")
        Add_Var("1242", "INT_M_SPELL_SHIELD_COST")
        Add_Var("1243", "INT_SHIELD")
        Add_Var("1244", "INT_CONVERT")
        Add_Var("1245", "INT_TELEPORT")
        ' Final entry, written to slot 261. VarNumOn is left at 262, which leaves nine spare slots
        ' before the array bound.
        Add_Var("1246", "INT_BLOODLUST")

    End Sub
End Module
