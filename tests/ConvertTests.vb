Public Class ConvertTests

    <Fact>
    Public Sub WildmanIfLineBecomesAlacn()
        Scripter.Codesetup.Setup_Code()
        Dim Result As String = Scripter.Codesetup.CLanguage("START_SCRIPT" & vbCrLf & vbTab & "IF = INT_GAME_TIME %0" & vbCrLf & vbTab & "{", Scripter.Codesetup.ScriptLangs.Wildman, Scripter.Codesetup.ScriptLangs.Alacn)
        Assert.Equal("START_SCRIPT" & vbCrLf & vbTab & "IF ( INT_GAME_TURN == 0 )" & vbCrLf & vbTab & "{", Result)
    End Sub

    <Fact>
    Public Sub SimpleIfLinesBecomeAlacn()
        Scripter.Codesetup.Setup_Code()
        Dim Result As String = Scripter.Codesetup.CLanguage("START_SCRIPT" & vbLf & vbTab & "IF $A = 1 AND INT_M_PEOPLE > 5 THEN" & vbLf & vbTab & "IF INT_GAME_TURN = 0 THEN" & vbLf, Scripter.Codesetup.ScriptLangs.Simple, Scripter.Codesetup.ScriptLangs.Alacn)
        Assert.Equal("START_SCRIPT" & vbLf & vbTab & "IF ( $A == 1 && INT_MY_NUM_PEOPLE > 5 )" & vbLf & vbTab & "IF ( INT_GAME_TURN == 0 )" & vbLf, Result)
    End Sub

End Class
