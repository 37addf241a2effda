''' <summary>
''' These tests check start-up. With the world client running, the form shows the 15 rounds setting,
''' only Start Game is ready, and the first riddle comes from the stored pool. Without the world
''' client, a warning appears and the form closes.
''' </summary>
Public Class StartupTests

    <Fact>
    Public Sub StartupReadsTheRiddlesAndSettings()
        Using g As New Game()
            Assert.True(g.Form.Visible)
            Assert.Equal("15", g.Form.lblRounds.Text)
            Assert.True(g.Form.btnStartGame.Enabled)
            Assert.False(g.Form.btnNextRound.Enabled)
            g.StartWith("Ann")
            Game.Click(g.Form.btnNextRound)
            Assert.Equal("a map", g.Form.rtbAnswer.Text)
            Assert.Equal("I have cities but no houses, forests but no trees," & vbCrLf & "and water but no fish. What am I?", g.Form.rtbRiddle.Text.TrimEnd())
        End Using
    End Sub

    <Fact>
    Public Sub WithoutTheWorldClientStartupWarnsAndCloses()
        Dim texts As List(Of String) = Nothing
        Dim g As Game = Nothing
        ' The Game is built inside Answer because the warning appears while the form is starting
        ' up.
        texts = Game.Answer(DialogResult.OK, Sub() g = New Game(world:=False))
        Using g
            Assert.Equal({"World Client is not running!"}, texts)
            ' DoEvents lets the queued close run before the form's visibility is checked.
            Application.DoEvents()
            Assert.False(g.Form.Visible)
        End Using
    End Sub
End Class
