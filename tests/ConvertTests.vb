Public Class ConvertTests

    <Fact>
    Public Sub WildmanIfLineBecomesAlacn()
        Scripter.Codesetup.Setup_Code()
        Dim Result As String = Scripter.Codesetup.CLanguage("START_SCRIPT" & vbCrLf & vbTab & "IF = INT_GAME_TIME %0" & vbCrLf & vbTab & "{", Scripter.Codesetup.ScriptLangs.Wildman, Scripter.Codesetup.ScriptLangs.Alacn)
        Assert.Equal("START_SCRIPT" & vbCrLf & vbTab & "IF ( INT_GAME_TURN == 0 )" & vbCrLf & vbTab & "{", Result)
    End Sub

End Class
