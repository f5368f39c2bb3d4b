''' <summary>
''' Checks the dialect converter by passing literal script text to CLanguage with a source and a
''' target dialect and comparing the exact string returned, so spacing, tabs and line endings all
''' count. Every test calls Setup_Code before converting, so none depends on another having run
''' first. The cases rewrite Wildman and Simple IF lines into Alacn's parenthesised form with == and
''' &amp;&amp;, rename constants between Alacn and Simple in both directions, and require the round
''' trip to give back the original text.
''' </summary>
Public Class ConvertTests

    <Fact>
    Public Sub WildmanIfLineBecomesAlacn()
        Scripter.Codesetup.Setup_Code()
        ' In the Wildman line the = before both operands becomes a == between them, %0 loses its
        ' percent sign and INT_GAME_TIME is renamed INT_GAME_TURN; the CrLf breaks pass through
        ' unchanged.
        Dim Result As String = Scripter.Codesetup.CLanguage("START_SCRIPT" & vbCrLf & vbTab & "IF = INT_GAME_TIME %0" & vbCrLf & vbTab & "{", Scripter.Codesetup.ScriptLangs.Wildman, Scripter.Codesetup.ScriptLangs.Alacn)
        Assert.Equal("START_SCRIPT" & vbCrLf & vbTab & "IF ( INT_GAME_TURN == 0 )" & vbCrLf & vbTab & "{", Result)
    End Sub

    <Fact>
    Public Sub SimpleIfLinesBecomeAlacn()
        Scripter.Codesetup.Setup_Code()
        Dim Result As String = Scripter.Codesetup.CLanguage("START_SCRIPT" & vbLf & vbTab & "IF $A = 1 AND INT_M_PEOPLE > 5 THEN" & vbLf & vbTab & "IF INT_GAME_TURN = 0 THEN" & vbLf, Scripter.Codesetup.ScriptLangs.Simple, Scripter.Codesetup.ScriptLangs.Alacn)
        Assert.Equal("START_SCRIPT" & vbLf & vbTab & "IF ( $A == 1 && INT_MY_NUM_PEOPLE > 5 )" & vbLf & vbTab & "IF ( INT_GAME_TURN == 0 )" & vbLf, Result)
    End Sub

    <Fact>
    Public Sub AlacnNamesGoToSimpleAndBack()
        Scripter.Codesetup.Setup_Code()
        Dim Alacn As String = "START_SCRIPT" & vbLf & vbTab & "SET $1 INT_M_BUILDING_DRUM_TOWER INT_M_SPELL_TORNADO_COST INT_LAND_BRIDGE " & vbLf & vbTab & "SET $2 INT_ATTR_AWAY_RELIGIOUS INT_ATTR_PREF_SPY_TRAINS INT_ATTR_PREF_RELIGIOUS_PEOPLE " & vbLf
        Dim Simple As String = Scripter.Codesetup.CLanguage(Alacn, Scripter.Codesetup.ScriptLangs.Alacn, Scripter.Codesetup.ScriptLangs.Simple)
        Assert.Equal("START_SCRIPT" & vbLf & vbTab & "SET $1 INT_M_GUARD_TOWER INT_TORNADO_COST INT_LANDBRIDGE " & vbLf & vbTab & "SET $2 ATTR_ATTACK_PREACHER ATTR_SPY_HUTS ATTR_PREACHERS " & vbLf, Simple)
        Assert.Equal(Alacn, Scripter.Codesetup.CLanguage(Simple, Scripter.Codesetup.ScriptLangs.Simple, Scripter.Codesetup.ScriptLangs.Alacn))
        ' Another player's balloons are airships, as in the other direction.
        Assert.Equal("SET $3 INT_R_VEHICLE_AIRSHIP ", Scripter.Codesetup.CLanguage("SET $3 INT_R_BALLOON ", Scripter.Codesetup.ScriptLangs.Simple, Scripter.Codesetup.ScriptLangs.Alacn))
    End Sub

End Class
