''' <summary>
''' These tests work the main form's player commands and its recovery from the backup file. Delete,
''' add a point and subtract a point each ask a yes/no question, which Game.Answer answers. On Yes
''' the command changes the list view, posts a host line to chat and rewrites RiddleMeThis.rbu.
''' While a round is running, all three are refused. The recovery tests exit one Game and then open
''' a second with restart:=True, so Recover in the second session reads only what the first session
''' left in the backup and settings.
''' </summary>
Public Class PlayerTests

    <Fact>
    Public Sub DeletePlayerAsksAndRewritesTheBackup()
        Using g As New Game()
            g.StartWith("Ann", "Bob")
            ' With no row selected, the delete command shows only a warning, and no confirmation
            ' question follows.
            Assert.Equal({"No player is selected to delete!"}, Game.Answer(DialogResult.OK, Sub() Game.Choose(g.Form.DeletePlayerToolStripMenuItem)))

            g.SelectRow(0)
            ' Answering No to the confirmation leaves both players listed, as the next assertion
            ' checks.
            Assert.Equal({"Are you sure you want to delete Ann?"}, Game.Answer(DialogResult.No, Sub() Game.Choose(g.Form.DeletePlayerToolStripMenuItem)))
            Assert.Equal({"Ann|0", "Bob|0"}, g.Players())

            g.SelectRow(0)
            Game.Answer(DialogResult.Yes, Sub() Game.Choose(g.Form.DeletePlayerToolStripMenuItem))
            Assert.Equal({"Bob|0"}, g.Players())
            Assert.Equal("Host: x Ann has been deleted from the game x", Game.Chat.Last())
            ' The backup is rebuilt from the rows that remain, one line per player: name and
            ' score, then two empty trailing fields.
            Assert.Equal({"Bob|0||"}, File.ReadAllLines("RiddleMeThis.rbu"))
            ' The first column header carries the player count after two spaces, so it drops from
            ' 2 to 1 here.
            Assert.Equal("Players  1", g.Form.ListView1.Columns(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub ScoresAndPlayersStayWhileARoundRuns()
        Using g As New Game()
            g.StartWith("Ann")
            g.StartRound()
            g.SelectRow(0)
            ' All three commands run inside one Answer call, so the returned texts hold one
            ' refusal per command, in order. Yes is offered, but no confirmation is ever shown.
            Dim texts = Game.Answer(DialogResult.Yes, Sub()
                                                          Game.Choose(g.Form.DeletePlayerToolStripMenuItem)
                                                          Game.Choose(g.Form.AddAPointToSelectedPlayerToolStripMenuItem)
                                                          Game.Choose(g.Form.SubtractAPointToSelectedPlayerToolStripMenuItem)
                                                      End Sub)
            Assert.Equal({"No player can be deleted until round is over!", "No player's score can be altered until round is over!",
                          "No player's score can be altered until round is over!"}, texts)
            ' Neither the add nor the subtract reached the score, so Ann stays at 0.
            Assert.Equal({"Ann|0"}, g.Players())
        End Using
    End Sub

    <Fact>
    Public Sub AddAndSubtractAPointAnnounceAndSave()
        Using g As New Game()
            g.StartWith("Ann", "Bob")
            ' Row 1 is Bob, the second name passed to StartWith.
            g.SelectRow(1)
            Assert.Equal({"Are you sure you want to add a point to Bob?"},
                         Game.Answer(DialogResult.Yes, Sub() Game.Choose(g.Form.AddAPointToSelectedPlayerToolStripMenuItem)))
            Assert.Equal({"Ann|0", "Bob|1"}, g.Players())
            Assert.Equal("Host: + A point has been added to Bob's score +", Game.Chat.Last())
            Assert.Equal({"Ann|0||", "Bob|1||"}, File.ReadAllLines("RiddleMeThis.rbu"))

            g.SelectRow(0)
            Assert.Equal({"Are you sure you want to subtract a point from Ann?"},
                         Game.Answer(DialogResult.Yes, Sub() Game.Choose(g.Form.SubtractAPointToSelectedPlayerToolStripMenuItem)))
            ' Scores can go below zero: Ann's 0 minus one point gives -1, and the backup stores
            ' the sign as written.
            Assert.Equal({"Ann|-1", "Bob|1"}, g.Players())
            Assert.Equal("Host: - A point has been subtracted from Ann's score -", Game.Chat.Last())
            Assert.Equal({"Ann|-1||", "Bob|1||"}, File.ReadAllLines("RiddleMeThis.rbu"))

            ' Answering No to an add leaves both scores as they were and writes no new values.
            Game.Answer(DialogResult.No, Sub() Game.Choose(g.Form.AddAPointToSelectedPlayerToolStripMenuItem))
            Assert.Equal({"Ann|-1", "Bob|1"}, g.Players())
        End Using
    End Sub

    <Fact>
    Public Sub RecoverRebuildsTheGameAfterARestart()
        ' The name is declared outside the first Using so the DP winner announced before the
        ' restart can be compared with the list after recovery.
        Dim winner As String
        Using g As New Game()
            g.StartWith("Ann", "Bob")
            g.StartRound()
            ' Override ends round 1, so the score change below is accepted, and the round counter
            ' recovery must restore is 1.
            Game.Choose(g.Form.OverrideToolStripMenuItem)
            g.SelectRow(1)
            Game.Answer(DialogResult.Yes, Sub() Game.Choose(g.Form.AddAPointToSelectedPlayerToolStripMenuItem))
            Game.Click(g.Form.btnDPCaller)
            ' Substring(6) drops the six characters of "Host: " from the last chat line, leaving
            ' the announced winner's name.
            winner = Game.Chat.Last().Substring(6)
            ' Exit on Yes disposes the form, so the next session's state can come only from the
            ' backup and saved settings.
            Game.Answer(DialogResult.Yes, Sub() Game.Choose(g.Form.ExitToolStripMenuItem))
            Assert.True(g.Form.IsDisposed)
        End Using

        ' The restarted form opens with an empty player list, and nothing appears until Recover is
        ' chosen.
        Using g As New Game(restart:=True)
            Assert.Equal(0, g.Form.ListView1.Items.Count)
            Game.Choose(g.Form.RecoverToolStripMenuItem)
            ' The first line after the banner text has to be the recovery notice, and the success
            ' line closes the sequence.
            Assert.Equal(Game.Host("Recovering Riddle Me This... "), Game.ChatAfter("Hoster v0.97 by").Take(1))
            Assert.Equal("Host: Recovery Successful!", Game.Chat.Last())
            Assert.Equal({"Ann|0", "Bob|1"}, g.Players())
            ' Both the round label (1) and the rounds total (15) come back, and Start Game stays
            ' off because the game was already under way.
            Assert.Equal("1", g.Form.lblRound.Text)
            Assert.Equal("15", g.Form.lblRounds.Text)
            Assert.False(g.Form.btnStartGame.Enabled)
            Game.Click(g.Form.btnDPWinners)
            Assert.Equal(Game.Host("The DP Winners are... ", winner, "** End of List **"), Game.LastLines(3))
            ' "an echo" loads next, so "a map", which was used before the restart, stays out of
            ' the recovered pool.
            Game.Click(g.Form.btnNextRound)
            Assert.Equal("an echo", g.Form.rtbAnswer.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RecoverStopsAtABackupLineWithTooFewFields()
        Using g As New Game()
            g.StartWith("Ann")
            Game.Click(g.Form.btnNextRound)
            Game.Answer(DialogResult.Yes, Sub() Game.Choose(g.Form.ExitToolStripMenuItem))
        End Using
        ' The middle line has no pipe fields, so recovery reads Ann and then fails on "Bob" before
        ' reaching Cy.
        File.WriteAllLines("RiddleMeThis.rbu", {"Ann|3||", "Bob", "Cy|1||"})

        Using g As New Game(restart:=True)
            Dim texts = Game.Answer(DialogResult.OK, Sub() Game.Choose(g.Form.RecoverToolStripMenuItem))
            ' Exactly one error box appears. Recovery stops at the bad line instead of skipping
            ' it, which is why Cy never loads.
            Assert.Single(texts)
            Assert.StartsWith("Error reading file.", texts(0))
            Assert.Equal("Ann", g.Form.ListView1.Items(0).Text)
            Assert.DoesNotContain("Cy", g.Form.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
            ' The recovery notice is the last chat line because no success message follows a
            ' failed read.
            Assert.Equal("Host: Recovering Riddle Me This... ", Game.Chat.Last())
            ' After the failure, Next Round stays disabled and Recover stays enabled, so the host
            ' can try again.
            Assert.False(g.Form.btnNextRound.Enabled)
            Assert.True(g.Form.RecoverToolStripMenuItem.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub RecoverBeforeTheFirstRiddleKeepsEveryRiddle()
        ' The session exits before any riddle is loaded, so the pool it saves is still full.
        Using g As New Game()
            g.StartWith("Ann")
            Game.Answer(DialogResult.Yes, Sub() Game.Choose(g.Form.ExitToolStripMenuItem))
        End Using

        Using g As New Game(restart:=True)
            Game.Choose(g.Form.RecoverToolStripMenuItem)
            Assert.Equal("Host: Recovery Successful!", Game.Chat.Last())
            Game.Click(g.Form.btnNextRound)
            ' "a map" is the first riddle in the pool, so a recovery made before any riddle was
            ' used starts from it again.
            Assert.Equal("a map", g.Form.rtbAnswer.Text)
        End Using
    End Sub
End Class
