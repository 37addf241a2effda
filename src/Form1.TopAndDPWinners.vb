' Handles two menu commands on the main form, both working on the player rows in ListView1, where
' column 0 is the name and column 1 is an integer score held as text. The first command reads
' results aloud through DapiSpeak. It speaks the top players for the TopNumPlayers setting (1 to
' 5), adding "tie" wherever a score is shared, and then speaks each entry in dpWinners. The second
' command adds one point to each confirmed selected player, but only when btnCheckSends is
' disabled. It then rewrites the RiddleMeThis.rbu backup from every row in ListView1.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form



    'Sub for Reading Top Player(s) to User
    Private Sub ListTopAndDPWinnersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ListTopAndDPWinnersToolStripMenuItem.Click
        ' Copies the settings into form-level fields. The ranking blocks below still test
        ' My.Settings.TopNumPlayers directly, and only TalkDelay is used for the pauses in this
        ' handler.
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        TopNumPlayers = My.Settings.TopNumPlayers

        ' An empty player list ends the handler here, so the DP winners are not read either, even
        ' if dpWinners has entries.
        If (ListView1.Items.Count = 0) Then
            Dim msg As String
            msg = "No players in the list!"
            Dim title As String
            title = "Players not found!"
            Dim style As MessageBoxButtons
            style = MessageBoxButtons.OK
            MessageBox.Show(msg, title, style, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Only one of the five blocks below can match. Any other TopNumPlayers value, such as 0 or
        ' 6, speaks no top list and goes straight to the DP winners.
        If My.Settings.TopNumPlayers = 3 Then
            Dim readText As String
            readText = "The Top " & My.Settings.TopNumPlayers & " Winners are... "
            DapiSpeak(readText, 5000)
            Module1.Delay(TalkDelay)
            ' CInt on a score column that is not numeric throws inside this Try. The intro line
            ' has already been spoken, and the Catch then shows the message instead of the list.
            Try
                ' Holds three views of the same rows: the raw scores to sort, a copy of the rows
                ' to match against, and a count of how many players have each score.
                Dim _scores As New ArrayList
                Dim LeaderboardListView As New ListView
                Dim ScoresByPlayerCount As New Dictionary(Of Integer, Integer)

                For Each _item As ListViewItem In ListView1.Items
                    _scores.Add(CInt(_item.SubItems(1).Text))
                    ' The item is cloned because a ListViewItem can belong to only one ListView,
                    ' and adding the original to the copy would throw. The copy can then lose rows
                    ' without touching ListView1.
                    LeaderboardListView.Items.Add(_item.Clone)

                    ' Builds a count of rows per score. For example, scores 10, 10 and 8 give {10:
                    ' 2, 8: 1}, and the reading loop later uses this map to decide on "tie".
                    If ScoresByPlayerCount.ContainsKey(CInt(_item.SubItems(1).Text)) Then
                        Dim newCount As Integer

                        newCount = ScoresByPlayerCount(CInt(_item.SubItems(1).Text))
                        newCount += 1

                        ScoresByPlayerCount(CInt(_item.SubItems(1).Text)) = newCount
                    Else
                        ScoresByPlayerCount.Add(CInt(_item.SubItems(1).Text), 1)
                    End If
                Next

                ' Sorting ascending and then reversing gives highest-first order, for example 7,
                ' 10, 8, 10 becoming 10, 10, 8, 7.
                _scores.Sort()
                _scores.Reverse()

                ' rank is a dense rank. It rises only when the score changes, so tied players
                ' share a rank and the next lower score takes the very next number.
                Dim prevScore As Integer = 0
                Dim rank As Integer = 0
                Dim winningList As New List(Of String)

                For index As Integer = 0 To _scores.Count - 1
                    Dim _item As ListViewItem

                    ' Looks up a row with the current score in the copy, then removes it from the
                    ' copy. A later lookup for the same score cannot return this row again, so
                    ' each tied player is listed once.
                    _item = FindItemWithScore(LeaderboardListView, _scores.Item(index))
                    LeaderboardListView.Items.RemoveAt(_item.Index)

                    ' Traces as follows for 10, 10, 8, 7: index 0 sets rank 1, the second 10 keeps
                    ' rank 1, 8 makes rank 2, and 7 makes rank 3.
                    If index = 0 Or prevScore <> CInt(_scores(index)) Then
                        prevScore = CInt(_scores(index))

                        rank += 1
                    End If

                    ' Rows whose rank is past 3 are skipped, but the loop still walks every score.
                    ' With dense ranks, more than three names can be read out when players tie.
                    If rank = 1 Then
                        winningList.Add(_item.SubItems(0).Text & " = " & _item.SubItems(1).Text)
                    End If

                    If rank = 2 Then
                        winningList.Add(_item.SubItems(0).Text & " = " & _item.SubItems(1).Text)
                    End If

                    If rank = 3 Then
                        winningList.Add(_item.SubItems(0).Text & " = " & _item.SubItems(1).Text)
                    End If

                Next

                ' Speaks the entries in the order they were collected, which is highest score
                ' first, with a TalkDelay pause after each one.
                For Each s As String In winningList
                    Dim parts As String()

                    ' Each entry was built as "name = score", so the second element is the score
                    ' with a leading space.
                    parts = s.Split("=")

                    Dim count As Integer

                    ' The trimmed score text is converted to the Integer key of
                    ' ScoresByPlayerCount. A score shared by players outside the top ranks still
                    ' counts, so the entry is spoken with "tie".
                    count = ScoresByPlayerCount.Item(parts(1).Trim)

                    If count > 1 Then
                        readText = s & "  tie"
                        DapiSpeak(readText, 5000)
                        Module1.Delay(TalkDelay)
                    Else
                        DapiSpeak(s, 5000)
                        Module1.Delay(TalkDelay)
                    End If
                Next

                ' Marks the end of the top list before the DP winners section begins.
                readText = "** End of List **"
                DapiSpeak(readText, 5000)
                Module1.Delay(1)

            Catch ex As System.Exception
                ' Reports any failure in the ranking or speaking steps. Control then continues to
                ' the DP winners section instead of leaving the handler.
                MessageBox.Show("Error reading file." & ex.Message)
            End Try
        End If

        ' Works the same way as the top-3 block, with rank 4 also accepted.
        If My.Settings.TopNumPlayers = 4 Then
            Dim readText As String
            readText = "The Top " & My.Settings.TopNumPlayers & " Winners are... "
            DapiSpeak(readText, 5000)
            Module1.Delay(TalkDelay)
            Try
                Dim _scores As New ArrayList
                Dim LeaderboardListView As New ListView
                Dim ScoresByPlayerCount As New Dictionary(Of Integer, Integer)

                For Each _item As ListViewItem In ListView1.Items
                    _scores.Add(CInt(_item.SubItems(1).Text))
                    LeaderboardListView.Items.Add(_item.Clone)

                    If ScoresByPlayerCount.ContainsKey(CInt(_item.SubItems(1).Text)) Then
                        Dim newCount As Integer

                        newCount = ScoresByPlayerCount(CInt(_item.SubItems(1).Text))
                        newCount += 1

                        ScoresByPlayerCount(CInt(_item.SubItems(1).Text)) = newCount
                    Else
                        ScoresByPlayerCount.Add(CInt(_item.SubItems(1).Text), 1)
                    End If
                Next

                _scores.Sort()
                _scores.Reverse()

                Dim prevScore As Integer = 0
                Dim rank As Integer = 0
                Dim winningList As New List(Of String)

                For index As Integer = 0 To _scores.Count - 1
                    Dim _item As ListViewItem

                    _item = FindItemWithScore(LeaderboardListView, _scores.Item(index))
                    LeaderboardListView.Items.RemoveAt(_item.Index)

                    If index = 0 Or prevScore <> CInt(_scores(index)) Then
                        prevScore = CInt(_scores(index))

                        rank += 1
                    End If

                    If rank = 1 Then
                        winningList.Add(_item.SubItems(0).Text & " = " & _item.SubItems(1).Text)
                    End If

                    If rank = 2 Then
                        winningList.Add(_item.SubItems(0).Text & " = " & _item.SubItems(1).Text)
                    End If

                    If rank = 3 Then
                        winningList.Add(_item.SubItems(0).Text & " = " & _item.SubItems(1).Text)
                    End If

                    ' The fourth distinct score level joins the list. Rows at this level can also
                    ' be marked "tie" if another player shares the score.
                    If rank = 4 Then
                        winningList.Add(_item.SubItems(0).Text & " = " & _item.SubItems(1).Text)
                    End If

                Next

                For Each s As String In winningList
                    Dim parts As String()

                    parts = s.Split("=")

                    Dim count As Integer

                    count = ScoresByPlayerCount.Item(parts(1).Trim)

                    If count > 1 Then
                        readText = s & "  tie"
                        DapiSpeak(readText, 5000)
                        Module1.Delay(TalkDelay)
                    Else
                        DapiSpeak(s, 5000)
                        Module1.Delay(TalkDelay)
                    End If
                Next

                readText = "** End of List **"
                DapiSpeak(readText, 5000)
                Module1.Delay(1)

            Catch ex As System.Exception
                MessageBox.Show("Error reading file." & ex.Message)
            End Try
        End If

        ' Works the same way as the earlier blocks, accepting ranks 1 to 5.
        If My.Settings.TopNumPlayers = 5 Then
            Dim readText As String
            readText = "The Top " & My.Settings.TopNumPlayers & " Winners are... "
            DapiSpeak(readText, 5000)
            Module1.Delay(TalkDelay)
            Try
                Dim _scores As New ArrayList
                Dim LeaderboardListView As New ListView
                Dim ScoresByPlayerCount As New Dictionary(Of Integer, Integer)

                For Each _item As ListViewItem In ListView1.Items
                    _scores.Add(CInt(_item.SubItems(1).Text))
                    LeaderboardListView.Items.Add(_item.Clone)

                    If ScoresByPlayerCount.ContainsKey(CInt(_item.SubItems(1).Text)) Then
                        Dim newCount As Integer

                        newCount = ScoresByPlayerCount(CInt(_item.SubItems(1).Text))
                        newCount += 1

                        ScoresByPlayerCount(CInt(_item.SubItems(1).Text)) = newCount
                    Else
                        ScoresByPlayerCount.Add(CInt(_item.SubItems(1).Text), 1)
                    End If
                Next

                _scores.Sort()
                _scores.Reverse()

                Dim prevScore As Integer = 0
                Dim rank As Integer = 0
                Dim winningList As New List(Of String)

                ' Every score is still visited even after rank 5 is passed, so each iteration
                ' removes one row from the copy.
                For index As Integer = 0 To _scores.Count - 1
                    Dim _item As ListViewItem

                    _item = FindItemWithScore(LeaderboardListView, _scores.Item(index))
                    LeaderboardListView.Items.RemoveAt(_item.Index)

                    If index = 0 Or prevScore <> CInt(_scores(index)) Then
                        prevScore = CInt(_scores(index))

                        rank += 1
                    End If

                    If rank = 1 Then
                        winningList.Add(_item.SubItems(0).Text & " = " & _item.SubItems(1).Text)
                    End If

                    If rank = 2 Then
                        winningList.Add(_item.SubItems(0).Text & " = " & _item.SubItems(1).Text)
                    End If

                    If rank = 3 Then
                        winningList.Add(_item.SubItems(0).Text & " = " & _item.SubItems(1).Text)
                    End If

                    If rank = 4 Then
                        winningList.Add(_item.SubItems(0).Text & " = " & _item.SubItems(1).Text)
                    End If

                    ' This is the last accepted level. A player whose score is the sixth distinct
                    ' value or lower is never added.
                    If rank = 5 Then
                        winningList.Add(_item.SubItems(0).Text & " = " & _item.SubItems(1).Text)
                    End If
                Next

                For Each s As String In winningList
                    Dim parts As String()

                    parts = s.Split("=")

                    Dim count As Integer

                    count = ScoresByPlayerCount.Item(parts(1).Trim)

                    If count > 1 Then
                        readText = s & "  tie"
                        DapiSpeak(readText, 5000)
                        Module1.Delay(TalkDelay)
                    Else
                        DapiSpeak(s, 5000)
                        Module1.Delay(TalkDelay)
                    End If
                Next

                readText = "** End of List **"
                DapiSpeak(readText, 5000)
                Module1.Delay(1)

            Catch ex As System.Exception
                MessageBox.Show("Error reading file." & ex.Message)
            End Try
        End If

        ' Works the same way, accepting only ranks 1 and 2. For scores 9, 9, 6, 4 it reads both 9s
        ' with "tie" and then the 6.
        If My.Settings.TopNumPlayers = 2 Then
            Dim readText As String
            readText = "The Top " & My.Settings.TopNumPlayers & " Winners are... "
            DapiSpeak(readText, 5000)
            Module1.Delay(TalkDelay)
            Try
                Dim _scores As New ArrayList
                Dim LeaderboardListView As New ListView
                Dim ScoresByPlayerCount As New Dictionary(Of Integer, Integer)

                For Each _item As ListViewItem In ListView1.Items
                    _scores.Add(CInt(_item.SubItems(1).Text))
                    LeaderboardListView.Items.Add(_item.Clone)

                    If ScoresByPlayerCount.ContainsKey(CInt(_item.SubItems(1).Text)) Then
                        Dim newCount As Integer

                        newCount = ScoresByPlayerCount(CInt(_item.SubItems(1).Text))
                        newCount += 1

                        ScoresByPlayerCount(CInt(_item.SubItems(1).Text)) = newCount
                    Else
                        ScoresByPlayerCount.Add(CInt(_item.SubItems(1).Text), 1)
                    End If
                Next

                _scores.Sort()
                _scores.Reverse()

                Dim prevScore As Integer = 0
                Dim rank As Integer = 0
                Dim winningList As New List(Of String)

                For index As Integer = 0 To _scores.Count - 1
                    Dim _item As ListViewItem

                    _item = FindItemWithScore(LeaderboardListView, _scores.Item(index))
                    LeaderboardListView.Items.RemoveAt(_item.Index)

                    If index = 0 Or prevScore <> CInt(_scores(index)) Then
                        prevScore = CInt(_scores(index))

                        rank += 1
                    End If

                    If rank = 1 Then
                        winningList.Add(_item.SubItems(0).Text & " = " & _item.SubItems(1).Text)
                    End If

                    ' The second distinct score level is the cut-off for this setting.
                    If rank = 2 Then
                        winningList.Add(_item.SubItems(0).Text & " = " & _item.SubItems(1).Text)
                    End If

                Next

                For Each s As String In winningList
                    Dim parts As String()

                    parts = s.Split("=")

                    Dim count As Integer

                    count = ScoresByPlayerCount.Item(parts(1).Trim)

                    If count > 1 Then
                        readText = s & "  tie"
                        DapiSpeak(readText, 5000)
                        Module1.Delay(TalkDelay)
                    Else
                        DapiSpeak(s, 5000)
                        Module1.Delay(TalkDelay)
                    End If
                Next

                readText = "** End of List **"
                DapiSpeak(readText, 5000)
                Module1.Delay(1)

            Catch ex As System.Exception
                MessageBox.Show("Error reading file." & ex.Message)
            End Try
        End If

        ' The singular intro "Winner is" is used here, yet several players can still be read when
        ' they tie for the highest score.
        If My.Settings.TopNumPlayers = 1 Then
            Dim readText As String
            readText = "The Top " & My.Settings.TopNumPlayers & " Winner is... "
            DapiSpeak(readText, 5000)
            Module1.Delay(TalkDelay)
            Try
                Dim _scores As New ArrayList
                Dim LeaderboardListView As New ListView
                Dim ScoresByPlayerCount As New Dictionary(Of Integer, Integer)

                For Each _item As ListViewItem In ListView1.Items
                    _scores.Add(CInt(_item.SubItems(1).Text))
                    LeaderboardListView.Items.Add(_item.Clone)

                    If ScoresByPlayerCount.ContainsKey(CInt(_item.SubItems(1).Text)) Then
                        Dim newCount As Integer

                        newCount = ScoresByPlayerCount(CInt(_item.SubItems(1).Text))
                        newCount += 1

                        ScoresByPlayerCount(CInt(_item.SubItems(1).Text)) = newCount
                    Else
                        ScoresByPlayerCount.Add(CInt(_item.SubItems(1).Text), 1)
                    End If
                Next

                _scores.Sort()
                _scores.Reverse()

                Dim prevScore As Integer = 0
                Dim rank As Integer = 0
                Dim winningList As New List(Of String)

                For index As Integer = 0 To _scores.Count - 1
                    Dim _item As ListViewItem

                    _item = FindItemWithScore(LeaderboardListView, _scores.Item(index))
                    LeaderboardListView.Items.RemoveAt(_item.Index)

                    If index = 0 Or prevScore <> CInt(_scores(index)) Then
                        prevScore = CInt(_scores(index))

                        rank += 1
                    End If

                    ' Only the highest score qualifies. Two players on 12 are both read, each
                    ' followed by "tie".
                    If rank = 1 Then
                        winningList.Add(_item.SubItems(0).Text & " = " & _item.SubItems(1).Text)
                    End If

                Next

                For Each s As String In winningList
                    Dim parts As String()

                    parts = s.Split("=")

                    Dim count As Integer

                    count = ScoresByPlayerCount.Item(parts(1).Trim)

                    If count > 1 Then
                        readText = s & "  tie"
                        DapiSpeak(readText, 5000)
                        Module1.Delay(TalkDelay)
                    Else
                        DapiSpeak(s, 5000)
                        Module1.Delay(TalkDelay)
                    End If
                Next

                readText = "** End of List **"
                DapiSpeak(readText, 5000)
                Module1.Delay(1)

            Catch ex As System.Exception
                MessageBox.Show("Error reading file." & ex.Message)
            End Try
        End If

        ' Each entry in dpWinners is a "|"-separated string, and only the part before the first
        ' "|" is spoken.
        If (dpWinners.Count = 0) Then
            ' The warning appears after any top list has already been spoken, because the two
            ' sections are independent.
            Dim msg As String
            msg = "No players have been called!"
            Dim title As String
            title = "Players not found!"
            Dim style As MessageBoxButtons
            style = MessageBoxButtons.OK
            MessageBox.Show(msg, title, style, MessageBoxIcon.Warning)
        Else
            ' The DP list is read only when dpWinners has at least one entry.
            Dim readText As String
            readText = "The DP Winners are... "
            DapiSpeak(readText, 5000)
            Module1.Delay(TalkDelay)
            ' Names are read in the order they were added to dpWinners, with no sorting.
            For Each s As String In dpWinners
                Dim strAry() As String

                ' An entry with no "|" is spoken whole, because Split then returns the full string
                ' as its only element.
                strAry = s.Split("|")

                DapiSpeak(strAry(0), 5000)
                Module1.Delay(TalkDelay)
            Next

            readText = "** End of List **"
            ' Unlike the top-list sections, no Delay follows this final line.
            DapiSpeak(readText, 5000)
        End If
    End Sub

    'Sub for adding one (1) point to user's selected player in teh listbox
    Private Sub AddAPointToSelectedPlayerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddAPointToSelectedPlayerToolStripMenuItem.Click
        ' An enabled btnCheckSends is treated as a round in progress. Scores stay locked until it
        ' is disabled.
        If (btnCheckSends.Enabled = True) Then
            Dim style As MessageBoxButtons
            style = MessageBoxButtons.OK
            Dim msg As String
            msg = "No player's score can be altered until round is over!"
            Dim title As String
            title = "Round Not Over!"
            MessageBox.Show(msg, title, style, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' This warning does not exit the handler. With no selection the loop below does nothing,
        ' but the backup file is still rewritten.
        If ListView1.SelectedItems.Count < 1 Then
            Dim style As MessageBoxButtons
            style = MessageBoxButtons.OK
            Dim msg As String
            msg = "No player is selected to add a point!"
            Dim title As String
            title = "No Selected Player!"
            MessageBox.Show(msg, title, style, MessageBoxIcon.Warning)
        End If

        ' Every selected row is confirmed separately, so choosing No for one player does not
        ' affect the others.
        For Each item As ListViewItem In ListView1.SelectedItems
            Dim style As MessageBoxButtons
            Dim msg, title As String
            style = MessageBoxButtons.YesNo
            Dim result As DialogResult
            msg = "Are you sure you want to add a point to " & item.Text & "?"
            title = "Add a Point?"
            ' The Yes/No answer decides whether this row's score changes. No other state is
            ' touched before the answer.
            result = MessageBox.Show(msg, title, style, MessageBoxIcon.Question)

            If (result = DialogResult.Yes) Then
                Dim currentScore As Integer
                ' Relies on implicit conversion of the score text to Integer. The column must hold
                ' integer text, and this line sits outside the Try below.
                currentScore = item.SubItems(1).Text
                currentScore += 1
                ' Writes the new score back as text so that the ranking command's CInt can read
                ' it, for example 4 becoming "5".
                item.SubItems(1).Text = currentScore
                ' Announces each added point right away, before the file is saved.
                DapiSpeak("+ A point has been added to " & item.Text & "'s score +", 5000)
            End If
        Next
        ' The Try covers only the file write. Any score changes made above remain in ListView1
        ' even if saving fails.
        Try
            Dim RiddleMeThisFile As StreamWriter
            ' CreateText replaces any existing file of this name. It is the backup in the program's
            ' folder, which Recover and List Players read, and every row is written again even when
            ' no point was added.
            RiddleMeThisFile = File.CreateText(Application.StartupPath & "\RiddleMeThis.rbu")
            ' Using disposes the writer at the end of the block, which flushes and closes the file
            ' before the handler returns.
            Using RiddleMeThisFile
                Dim fileInputString As String
                For i = 0 To ListView1.Items.Count - 1
                    Dim item As ListViewItem = ListView1.Items(i)
                    ' Each line holds columns 0, 1 and 2, each followed by "|". For example, a row
                    ' Ann, 5, x is written as "Ann|5|x|". Every row needs at least three columns,
                    ' or the SubItems index throws.
                    fileInputString = item.SubItems(0).Text & "|" & item.SubItems(1).Text & "|" & item.SubItems(2).Text & "|"
                    RiddleMeThisFile.WriteLine(fileInputString)
                Next
            End Using
        Catch ex As Exception
            ' Shows the exception text, for example when the program's folder cannot be written
            ' to. The updated scores are then on screen but not in the backup.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
