''' <summary>
''' These tests follow a round through the Next Round button, which moves from Load Riddle to Send
''' Riddle to Repeat Riddle. Loading takes the next riddle out of the Riddles setting. Sending
''' announces the riddle and starts Timer1, which counts down from AutoCountdown. When time runs
''' out, each player's last ESP answer goes into column 2 and is coloured, and the host can then
''' cycle a row's colour by clicking it. Award Points scores the green rows, posts the results and
''' saves the backup. Override ends a round early, and Tiebreaker lists tied players and switches to
''' public-answer riddles.
''' </summary>
Public Class RoundTests

    <Fact>
    Public Sub LoadRiddleMovesTheNextRiddleOutOfThePool()
        Using g As New Game()
            g.StartWith("Ann")
            ' The first click only loads riddle 1 into the boxes and relabels the button. Nothing
            ' is posted to chat.
            Game.Click(g.Form.btnNextRound)
            Assert.Equal("Riddle: 1", g.Form.lblRiddle.Text)
            Assert.Equal("Answer: 1", g.Form.lblAnswer.Text)
            Assert.Equal("a map", g.Form.rtbAnswer.Text)
            Assert.Equal("Send Riddle", g.Form.btnNextRound.Text)
            ' The pool is a single settings string in which each answer appears between ">" and
            ' "<". Loading removes the used entry, so "a map" is gone while "an echo" remains.
            Assert.DoesNotContain(">a map<", Riddle_Me_This.My.Settings.Riddles)
            Assert.Contains(">an echo<", Riddle_Me_This.My.Settings.Riddles)

            Dim texts = Game.Answer(DialogResult.OK, Sub()
                                                         ' The loop makes loads 2 to 7. The pool holds six
                                                         ' riddles, so the labels stop at "Riddle: 6" and the
                                                         ' seventh load gives the only warning and disables
                                                         ' the button.
                                                         For i As Integer = 2 To 7
                                                             ' Loading relabels the button "Send Riddle", so the
                                                             ' text is forced back each time, or the click would
                                                             ' send instead of load.
                                                             g.Form.btnNextRound.Text = "Load Riddle"
                                                             Game.Click(g.Form.btnNextRound)
                                                         Next
                                                     End Sub)
            Assert.Equal({"All riddles have been used!"}, texts)
            Assert.Equal("Riddle: 6", g.Form.lblRiddle.Text)
            Assert.False(g.Form.btnNextRound.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SendRiddleStartsTheRoundAndItsCountdown()
        Using g As New Game()
            g.StartWith("Ann")
            g.StartRound()
            ' The lines after the registration reply are the round header, the riddle, the answer
            ' rules and the countdown announcement.
            Assert.Equal(Game.Host("* Starting Round 1 of 15 *", "Riddle Me This:",
                                   "I have cities but no houses, forests but no trees,", "and water but no fish. What am I?",
                                   "***", "Please send in your answer to me in ESP.", "Only your last answer submitted will count.",
                                   "* Auto Countdown is 45 Seconds *"), Game.ChatAfter("Registration received!"))
            Assert.Equal("1", g.Form.lblRound.Text)
            Assert.Equal(1, Riddle_Me_This.My.Settings.currentRound)
            Assert.True(g.Form.Timer1.Enabled)
            ' The label already reads 44, one below the announced 45 seconds.
            Assert.Equal("44", g.Form.lblTime.Text)
            Assert.Equal("Repeat Riddle", g.Form.btnNextRound.Text)
            Assert.True(g.Form.btnCheckSends.Enabled)
            ' Registration is closed while a round runs and reopens when the round ends, as the
            ' override test shows.
            Assert.False(g.Form.btnGetRegisters.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub RepeatRiddleIsRefusedInTheLastFiveSeconds()
        Using g As New Game()
            g.StartWith("Ann")
            g.StartRound()
            ' The button is now Repeat Riddle, and a repeat posts only the riddle lines, with no
            ' header or countdown notice.
            Game.Click(g.Form.btnNextRound)
            Assert.Equal(Game.Host("Riddle Me This:", "I have cities but no houses, forests but no trees,", "and water but no fish. What am I?"),
                         Game.ChatAfter("* Auto Countdown is"))

            ' The timer is stopped first so no tick changes the forced value. At 5 seconds left
            ' the repeat is refused.
            g.Form.Timer1.Stop()
            g.Form.lblTime.Text = "5"
            Game.Click(g.Form.btnNextRound)
            Assert.Equal(Game.Host("* Repeat Riddle Not Allowed During Last 5 Seconds *"), Game.ChatAfter("What am I?"))
        End Using
    End Sub

    <Fact>
    Public Sub TheCountdownReadsTheRoundsAnswersAndEndsIt()
        Using g As New Game()
            g.StartWith("Ann", "Bob", "Cy")
            ' Cy answers before the round starts, so that answer doesn't count, and Cy's cell ends
            ' empty and red.
            Game.Say("ESP from Cy: a map")
            ' A 17-second countdown keeps the wait short and still passes the 15-second notice and
            ' the 5-to-1 count before Times Up.
            Riddle_Me_This.Module1.AutoCountdown = 17
            g.StartRound()
            ' Only Ann's last answer counts. "A Map" matches "a map" regardless of case and turns
            ' green, Bob's wrong answer stays white for the host to judge, and Cy's empty answer
            ' turns red.
            Game.Say("ESP from Ann: no idea", "ESP from Ann: A Map", "ESP from Bob: a globe")

            ' The condition is polled with a limit of 40 until Award Points is enabled at the end
            ' of the countdown.
            Game.WaitFor(Function() g.Form.btnAwardPoints.Enabled, 40)
            Assert.Equal(Game.Host("* Auto Countdown 15 Seconds *", "* Auto Countdown 5... *", "* 4 *", "* 3 *", "* 2 *", "* 1 *", "* Times Up! *"),
                         Game.ChatAfter("ESP from Bob: a globe"))
            Assert.Equal({"A Map", "a globe", ""}, g.Form.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text))
            Assert.Equal({Color.SpringGreen, SystemColors.Window, Color.Red}, g.Form.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.BackColor))
            Assert.Equal("0", g.Form.lblTime.Text)
            Assert.False(g.Form.Timer1.Enabled)
            Assert.False(g.Form.btnNextRound.Enabled)
            Assert.False(g.Form.btnCheckSends.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub PauseStopsTheCountdownAndResumeGoesOn()
        Using g As New Game()
            g.StartWith("Ann")
            g.StartRound()
            ' btnCheckSends serves as Pause/Resume while a round runs, and the seconds shown when
            ' it is pressed appear in both notices.
            Game.Click(g.Form.btnCheckSends)
            Dim paused = g.Form.lblTime.Text
            Assert.False(g.Form.Timer1.Enabled)
            Assert.Equal("Resume", g.Form.btnCheckSends.Text)
            ' The condition never holds, so this just waits out the limit of 2, during which the
            ' paused label must not change.
            Game.WaitFor(Function() False, 2)
            Assert.Equal(paused, g.Form.lblTime.Text)

            Game.Click(g.Form.btnCheckSends)
            Assert.True(g.Form.Timer1.Enabled)
            Assert.Equal("Pause", g.Form.btnCheckSends.Text)
            Assert.Equal(Game.Host("* Auto Countdown is Paused at " & paused & " Seconds *", "* Auto Countdown is Resumed at " & paused & " Seconds *"),
                         Game.ChatAfter("* Auto Countdown is 45"))

            ' With the label forced to 5, a pause is refused just as a repeat is.
            g.Form.Timer1.Stop()
            g.Form.lblTime.Text = "5"
            Game.Click(g.Form.btnCheckSends)
            Assert.Equal(Game.Host("* Pause Not Allowed During Last 5 Seconds *"), Game.ChatAfter("Resumed"))
        End Using
    End Sub

    <Fact>
    Public Sub OverrideEndsTheRound()
        Using g As New Game()
            g.StartWith("Ann")
            g.StartRound()
            ' An answer and a green colour are planted so the override's clearing of both can be
            ' seen.
            g.Form.ListView1.Items(0).SubItems(2).Text = "a map"
            g.Form.ListView1.Items(0).BackColor = Color.SpringGreen
            Game.Choose(g.Form.OverrideToolStripMenuItem)
            Assert.Equal(Game.Host("* Host Overrides Round *"), Game.ChatAfter("* Auto Countdown is 45"))
            Assert.False(g.Form.Timer1.Enabled)
            Assert.Equal("0", g.Form.lblTime.Text)
            Assert.Equal("", g.Form.ListView1.Items(0).SubItems(2).Text)
            Assert.Equal(SystemColors.Window, g.Form.ListView1.Items(0).BackColor)
            ' Override zeroes the time, returns the button to Load Riddle, reopens registration
            ' and disables Pause.
            Assert.Equal("Load Riddle", g.Form.btnNextRound.Text)
            Assert.True(g.Form.btnGetRegisters.Enabled)
            Assert.False(g.Form.btnCheckSends.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub RowClicksJudgeAnswersOnlyWhileAwarding()
        Using g As New Game()
            g.StartWith("Ann")
            ' A row click outside the awarding step leaves the colour unchanged.
            g.ClickRow(0)
            Assert.Equal(SystemColors.Window, g.Form.ListView1.Items(0).BackColor)

            ' Enabling Award Points by hand is enough for clicks to judge: white, then green, then
            ' red, then white again.
            g.Form.btnAwardPoints.Enabled = True
            Dim colours As New List(Of Color)
            For i As Integer = 1 To 3
                g.ClickRow(0)
                colours.Add(g.Form.ListView1.Items(0).BackColor)
            Next
            Assert.Equal({Color.SpringGreen, Color.Red, SystemColors.Window}, colours)
        End Using
    End Sub

    <Fact>
    Public Sub AwardPointsScoresTheGreenPlayers()
        Using g As New Game()
            g.StartWith("Ann", "Bob")
            g.StartRound()
            Game.Choose(g.Form.OverrideToolStripMenuItem)
            g.Form.btnAwardPoints.Enabled = True
            ' One click turns Bob green while Ann stays white, so awarding is refused.
            g.ClickRow(1)
            Dim before = Game.Chat.Length
            Assert.Equal({"There are still white answers to evaluate!"}, Game.Answer(DialogResult.OK, Sub() Game.Click(g.Form.btnAwardPoints)))
            ' The refusal adds nothing to chat.
            Assert.Equal(before, Game.Chat.Length)

            ' Ann goes from white to green and Bob from green to red, leaving no white rows.
            g.ClickRow(0)
            g.ClickRow(1)
            Game.Click(g.Form.btnAwardPoints)
            Assert.Equal(Game.Host("The Correct Answer for Round 1 is...", "a map", "The Following Players Answered Correctly...", "Ann", "* End of List *"),
                         Game.ChatAfter("* Host Overrides Round *"))
            Assert.Equal({"Ann|1", "Bob|0"}, g.Players())
            Assert.Equal({"Ann|1||", "Bob|0||"}, File.ReadAllLines("RiddleMeThis.rbu"))
            ' Awarding resets every row to white and disables itself until the next round.
            Assert.Equal({SystemColors.Window, SystemColors.Window}, g.Form.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.BackColor))
            Assert.False(g.Form.btnAwardPoints.Enabled)
            Assert.Equal("Load Riddle", g.Form.btnNextRound.Text)

            ' Two clicks take each row from white through green to red, so nobody answered
            ' correctly.
            g.Form.btnAwardPoints.Enabled = True
            g.ClickRow(0)
            g.ClickRow(0)
            g.ClickRow(1)
            g.ClickRow(1)
            Game.Click(g.Form.btnAwardPoints)
            Assert.Equal(Game.Host("* No Player got the Answer this Round *", "* End of List *"), Game.ChatAfter("The Following Players"))
        End Using
    End Sub

    <Fact>
    Public Sub TiebreakerReadsTheTiedPlayersAndSendsTiebreakerRiddles()
        Using g As New Game()
            g.StartWith("Ann", "Bob", "Cy")
            ' A tiebreaker is refused until the configured number of rounds has been played.
            Assert.Equal({"All rounds have not been played!"}, Game.Answer(DialogResult.OK, Sub() Game.Choose(g.Form.TiebreakerToolStripMenuItem)))

            ' With one round configured, finishing round 1 completes the game.
            Riddle_Me_This.My.Settings.Rounds = 1
            g.StartRound()
            Game.Choose(g.Form.OverrideToolStripMenuItem)
            ' Ann and Bob tie on 2 and Cy's 1 leaves Cy out, so only the two tied players are
            ' listed.
            g.Score(2, 2, 1)
            Game.Choose(g.Form.TiebreakerToolStripMenuItem)
            Assert.Equal(Game.Host("** Tiebreaker **", "The Following Players are Eligible for Tiebreaker... ", "Ann = 2  tie", "Bob = 2  tie", "** End of List **"),
                         Game.ChatAfter("* Host Overrides Round *"))
            ' Tiebreaker mode marks the Next Round button with a colour and sets it back to Load
            ' Riddle.
            Assert.Equal(Color.LightSkyBlue, g.Form.btnNextRound.BackColor)
            Assert.Equal("Load Riddle", g.Form.btnNextRound.Text)

            Game.Click(g.Form.btnNextRound)
            Assert.Equal("an echo", g.Form.rtbAnswer.Text)
            Assert.Equal("Send Riddle", g.Form.btnNextRound.Text)
            Game.Click(g.Form.btnNextRound)
            ' A tiebreaker riddle asks for answers in open chat and gives the tie to the first
            ' correct answer. No round header or countdown is posted.
            Assert.Equal(Game.Host("Riddle Me This:", "I speak without a mouth and hear without ears.", "I have no body, but I come alive with the wind.",
                                   "***", "Please send answer in chat so all may see.", "The first correct answer breaks the tie."),
                         Game.ChatAfter("** End of List **"))
        End Using
    End Sub
End Class
