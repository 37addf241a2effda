''' <summary>
''' These tests cover opening registration and collecting it from chat. Start Game resets the
''' jackpot, posts the welcome banner and enables the register and DP buttons. Get Registers then
''' reads the chat lines fed in by Game.Say back to the newest marker. It adds each sender who sent
''' the register character by ESP, once only, answers that sender by ESP and writes the backup.
''' </summary>
Public Class RegisterTests

    <Fact>
    Public Sub StartGameAnnouncesTheHostAndResetsTheJackpot()
        Using g As New Game()
            ' The jackpot is set to a nonzero value first so the reset to 0 by Start Game can be
            ' seen.
            Riddle_Me_This.My.Settings.JackpotTotal = 250
            Game.Click(g.Form.btnStartGame)
            Assert.Equal(Game.Host("** Riddle Me This Hoster v0.97 by QuizKeeper **", "* Welcome to Riddle Me This *",
                                   "Your Host is Host", "Please ESP me a ""$"" to Register"), Game.Chat)
            Assert.Equal("Host", Riddle_Me_This.My.Settings.RiddleMeThisHost)
            Assert.Equal(0, Riddle_Me_This.My.Settings.JackpotTotal)
            Assert.True(g.Form.btnAskForRegisters.Enabled And g.Form.btnGetRegisters.Enabled And g.Form.btnDPCaller.Enabled _
                        And g.Form.btnDPWinners.Enabled And g.Form.btnListScores.Enabled)
            Assert.False(g.Form.btnStartGame.Enabled)

            Game.Click(g.Form.btnAskForRegisters)
            ' Skip(4) passes the four banner lines from Start Game. Ask For Registers repeats the
            ' last three, without the header line.
            Assert.Equal(Game.Host("* Welcome to Riddle Me This *", "Your Host is Host", "Please ESP me a ""$"" to Register"),
                         Game.Chat.Skip(4))
        End Using
    End Sub

    <Fact>
    Public Sub GetRegistersListsEachPlayerOnceSinceTheBanner()
        Using g As New Game()
            ' This registration comes before the banner, and the scan stops at the banner, so
            ' Early is never added.
            Game.Say("ESP from Early: $")
            Game.Click(g.Form.btnStartGame)
            ' Ann's "hello" is not the register character and is ignored, and Billy's second "$"
            ' is a duplicate. The replies go to Billy first, then Ann, while the list shows Ann
            ' first.
            Game.Say("ESP from Billy: $", "ESP from Ann: hello", "ESP from Ann: $", "ESP from Billy: $")
            Game.Click(g.Form.btnGetRegisters)

            Assert.Equal({"Ann|0", "Billy|0"}, g.Players())
            Assert.Equal({"ESP to Billy: Registration received!", "ESP to Ann: Registration received!"},
                         Game.Chat.Where(Function(l) l.StartsWith("ESP to")))
            Assert.Equal({"Ann|0||", "Billy|0||"}, File.ReadAllLines("RiddleMeThis.rbu"))
            Assert.Equal("Players  2", g.Form.ListView1.Columns(0).Text)
            Assert.True(g.Form.btnNextRound.Enabled)

            ' Asked again, nobody is added twice and nobody is answered again.
            Game.Click(g.Form.btnGetRegisters)
            Assert.Equal(2, g.Form.ListView1.Items.Count)
            ' The reply count is still 2, so the second scan sent no new ESPs.
            Assert.Equal(2, Game.Chat.Count(Function(l) l.StartsWith("ESP to")))
        End Using
    End Sub

    ''' <summary>
    ''' Each marker (a deletion notice, a world system line or the host banner) ends the scan, so
    ''' the "$" from Old, written before it, is ignored.
    ''' </summary>
    <Theory>
    <InlineData("Host: x Gone has been deleted from the game x")>
    <InlineData("<system>: From the world: restarting")>
    <InlineData("Host: ** Riddle Me This Hoster v0.97 by QuizKeeper **")>
    Public Sub TheRegisterScanStopsAtTheNewestMarker(marker As String)
        Using g As New Game()
            Game.Click(g.Form.btnStartGame)
            Game.Say("ESP from Old: $", marker, "ESP from Ann: $")
            Game.Click(g.Form.btnGetRegisters)
            Assert.Equal({"Ann|0"}, g.Players())
        End Using
    End Sub

    <Fact>
    Public Sub TheHostsOwnESPsAreNotRegistrations()
        Using g As New Game()
            Game.Click(g.Form.btnStartGame)
            ' A line starting "ESP to" is the host's own outgoing message even though it contains
            ' "$", so only Ann registers.
            Game.Say("ESP to Zed: pay $5", "ESP from Ann: $")
            Game.Click(g.Form.btnGetRegisters)
            Assert.Equal({"Ann|0"}, g.Players())
        End Using
    End Sub
End Class
