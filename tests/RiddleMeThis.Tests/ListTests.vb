''' <summary>
''' xUnit tests that drive the main window's list buttons and menu entries through the Game harness.
''' Each test starts a fresh Game, which clears the chat, backup and settings. It registers players
''' through the chat file, sets scores straight into the list, then triggers a control. It then
''' checks the host's chat lines, message-box texts, the DPWinners setting or the backup file.
''' </summary>
Public Class ListTests

    <Fact>
    Public Sub DPCallerDrawsEachPlayerOnceUntilReset()
        Using g As New Game()
            Game.Click(g.Form.btnStartGame)
            ' With no players, both buttons only show a message box.
            Assert.Equal({"No players in the list to call!"}, Game.Answer(DialogResult.OK, Sub() Game.Click(g.Form.btnDPCaller)))
            Assert.Equal({"No players have been called!"}, Game.Answer(DialogResult.OK, Sub() Game.Click(g.Form.btnDPWinners)))

            g.Register("Ann", "Bob")
            Game.Click(g.Form.btnDPCaller)
            ' Substring(6) drops "Host: ", leaving the drawn name.
            Dim first = Game.Chat.Last().Substring(6)
            Assert.Equal(Game.Host("Drawing a Player at Random... ", "The DP Winner is... ").Concat({"ESP to " & first & ": You have won a prize!", "Host: " & first}),
                         Game.ChatAfter("Registration received!"))
            Game.Click(g.Form.btnDPCaller)
            Dim second = Game.Chat.Last().Substring(6)
            ' Sorting the two draws shows that both players were picked and neither twice,
            ' whatever order the random draw gave.
            Assert.Equal({"Ann", "Bob"}, {first, second}.OrderBy(Function(n) n))
            ' Each drawn name is stored in the DPWinners setting followed by a pipe.
            Assert.Equal({first & "|", second & "|"}, Riddle_Me_This.My.Settings.DPWinners.Cast(Of String))

            Dim before = Game.Chat.Length
            ' Once everyone has been called, a draw only asks to reset. Answering No must leave
            ' the chat unchanged.
            Assert.Equal({"All current players have been called. " & vbLf & "Do you want to reset the DP Caller?"},
                         Game.Answer(DialogResult.No, Sub() Game.Click(g.Form.btnDPCaller)))
            Assert.Equal(before, Game.Chat.Length)
            Game.Click(g.Form.btnDPWinners)
            ' The winners are read in draw order.
            Assert.Equal(Game.Host("The DP Winners are... ", first, second, "** End of List **"), Game.LastLines(4))

            Game.Answer(DialogResult.Yes, Sub() Game.Click(g.Form.btnDPCaller))
            Game.Click(g.Form.btnDPCaller)
            ' After Yes resets the caller, a draw is announced again, third from the end before
            ' the ESP and the name.
            Assert.Equal("Host: The DP Winner is... ", Game.LastLines(3)(0))
        End Using
    End Sub

    <Fact>
    Public Sub ListScoresReadsEveryoneHighestFirstWithTies()
        Using g As New Game()
            Game.Click(g.Form.btnStartGame)
            Assert.Equal({"No players in the list!"}, Game.Answer(DialogResult.OK, Sub() Game.Click(g.Form.btnListScores)))
            ' A name that starts with a score's digits is not taken for that score.
            g.Register("Ann", "5Bo", "Cy")
            ' The expected lines show that the list holds 5Bo, Ann, Cy, so these scores give 5Bo
            ' 0, Ann 5, Cy 0.
            g.Score(0, 5, 0)
            Game.Click(g.Form.btnListScores)
            ' The highest score comes first, and each player sharing a score gets "  tie".
            Assert.Equal(Game.Host("Total Points... ", "Ann = 5", "5Bo = 0  tie", "Cy = 0  tie", "** End of Points **"),
                         Game.ChatAfter("Registration received!"))
        End Using
    End Sub

    <Fact>
    Public Sub ListTopWinnersReadsTheTopScoreLevels()
        Using g As New Game()
            g.StartWith("Ann", "Bob", "Cy", "Dee", "4Eve")
            ' This list order gives 4Eve 0, Ann 9, Bob 4, Cy 4, Dee 3.
            g.Score(0, 9, 4, 4, 3)
            Game.Choose(g.Form.ListTopWinnersToolStripMenuItem)
            ' The top 3 counts score levels, not players. The levels 9, 4 and 3 give four names,
            ' and 4Eve's 0 is left out.
            Assert.Equal(Game.Host("The Top 3 Winners are... ", "Ann = 9", "Bob = 4  tie", "Cy = 4  tie", "Dee = 3", "** End of List **"),
                         Game.ChatAfter("Registration received!"))

            ' With one level, the heading becomes singular.
            Riddle_Me_This.My.Settings.TopNumPlayers = 1
            Game.Choose(g.Form.ListTopWinnersToolStripMenuItem)
            Assert.Equal(Game.Host("The Top 1 Winner is... ", "Ann = 9", "** End of List **"), Game.LastLines(3))
        End Using
    End Sub

    <Fact>
    Public Sub ListTopAndDPWinnersReadsBoth()
        Using g As New Game()
            g.StartWith("Ann", "2Bob")
            ' Here Ann gets 2 and 2Bob gets 0, so a name starting with the score's digit must not
            ' be read as that score.
            g.Score(0, 2)
            Riddle_Me_This.My.Settings.TopNumPlayers = 2
            Game.Click(g.Form.btnDPCaller)
            Dim winner = Game.Chat.Last().Substring(6)
            Game.Choose(g.Form.ListTopAndDPWinnersToolStripMenuItem)
            Assert.Equal(Game.Host("The Top 2 Winners are... ", "Ann = 2", "2Bob = 0", "** End of List **", "The DP Winners are... ", winner, "** End of List **"),
                         Game.ChatAfter("The DP Winner is... ").Skip(2))
        End Using
    End Sub

    <Fact>
    Public Sub ListPlayersReadsTheBackupFromBothMenus()
        Using g As New Game()
            g.StartWith("Ann", "Bob")
            Game.Choose(g.Form.ListPlayersToolStripMenuItem)
            ' Both menu entries must produce the same five lines.
            Dim expected = Game.Host("Players on the List... ", "Ann", "Bob", "** End of List **", "Number of Players is 2")
            Assert.Equal(expected, Game.ChatAfter("Registration received!"))
            Game.Choose(g.Form.ListPlayersToolStripMenuItem1)
            Assert.Equal(expected, Game.LastLines(5))
        End Using
    End Sub

    <Fact>
    Public Sub StartedFromAnotherFolderTheBackupReadIsTheOneSaved()
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "rmt-elsewhere")).FullName
        Using g As New Game(folder:=folder)
            g.StartWith("Dot", "Eli")
            g.SelectRow(0)
            Game.Answer(DialogResult.Yes, Sub() Game.Choose(g.Form.SubtractAPointToSelectedPlayerToolStripMenuItem))
            ' The backup goes to the program's folder, not the current one, with Dot at -1.
            Assert.Equal({"Dot|-1||", "Eli|0||"}, File.ReadAllLines(Path.Combine(Application.StartupPath, "RiddleMeThis.rbu")))
            Game.Choose(g.Form.ListPlayersToolStripMenuItem)
            ' Listing then reads that same file.
            Assert.Equal(Game.Host("Players on the List... ", "Dot", "Eli", "** End of List **", "Number of Players is 2"), Game.LastLines(5))
        End Using
    End Sub

    <Fact>
    Public Sub AColumnClickSortsThePlayersAndTheBackup()
        Using g As New Game()
            g.Form.ListView1.Items.Add(New ListViewItem({"Zed", "5", ""}))
            g.Form.ListView1.Items.Add(New ListViewItem({"Amy", "1", ""}))
            ' Before a game is started, a click sorts ascending, leaves the header alone and
            ' writes no backup.
            Game.Raise(g.Form.ListView1, "OnColumnClick", New ColumnClickEventArgs(1))
            Assert.Equal({"Amy|1", "Zed|5"}, g.Players())
            Assert.Equal("Points", g.Form.ListView1.Columns(1).Text)
            Assert.False(File.Exists("RiddleMeThis.rbu"))
            g.Form.ListView1.Items.Clear()

            g.StartWith("Ann", "bob", "Cy")
            g.Score(2, 10, 9)
            Game.Raise(g.Form.ListView1, "OnColumnClick", New ColumnClickEventArgs(1))
            ' In a game, the first click sorts descending. Numbers compare as numbers, so 10 beats
            ' 9.
            Assert.Equal({"bob|10", "Cy|9", "Ann|2"}, g.Players())
            Assert.Equal("< Points", g.Form.ListView1.Columns(1).Text)
            Game.Raise(g.Form.ListView1, "OnColumnClick", New ColumnClickEventArgs(1))
            Assert.Equal({"Ann|2", "Cy|9", "bob|10"}, g.Players())
            Assert.Equal("> Points", g.Form.ListView1.Columns(1).Text)
            ' Sorting by name ignores case, and the points header loses its marker.
            Game.Raise(g.Form.ListView1, "OnColumnClick", New ColumnClickEventArgs(0))
            Assert.Equal({"Ann|2", "bob|10", "Cy|9"}, g.Players())
            Assert.Equal("Points", g.Form.ListView1.Columns(1).Text)
            ' The backup follows the new row order, compared with each line's last character cut
            ' off.
            Assert.Equal({"Ann|2|", "bob|10|", "Cy|9|"}, File.ReadAllLines("RiddleMeThis.rbu").Select(Function(l) l.Substring(0, l.Length - 1)))
        End Using
    End Sub
End Class
