' Menu handlers for the player list, working on the rows of ListView1, where column 0 holds the
' name and column 1 the score. Once a round is over, one handler subtracts a point from each
' selected player and rewrites the whole list to RiddleMeThis.rbu in the startup folder. Two
' identical announcers read the names back from that file and speak them. So they speak the names
' as last saved, not as currently shown. The tiebreaker ranks cloned rows by score into distinct
' score levels, how many taken from My.Settings.TopNumPlayers, and speaks only the players who
' share a score within those levels. Speech goes through DapiSpeak, with Delay(TalkDelay) between
' lines.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Lowers the score of every selected row by one, asking for confirmation per player, then
    ''' saves every row of ListView1 to disk. Scores can change only while btnCheckSends is
    ''' disabled.
    ''' </summary>
    Private Sub SubtractAPointToSelectedPlayerToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SubtractAPointToSelectedPlayerToolStripMenuItem.Click
        If btnCheckSends.Enabled = True Then 'Shows an error if sub point clicked before the round is over
            Dim NotOverMessage As String = "No player's score can be altered until round is over!"
            Dim NotOverCaption As String = "Round Not Over!"
            Dim NotOverButtons As MessageBoxButtons = MessageBoxButtons.OK


            ' Displays the MessageBox.
            MessageBox.Show(NotOverMessage, NotOverCaption, NotOverButtons, MessageBoxIcon.Exclamation)
        Else 'if round is over then go to here
            ' The check uses SelectedItems.Count, so any selection of one or more rows passes, and
            ' each selected row is handled on its own below.
            If ListView1.SelectedItems.Count < 1 Then 'counts what is selected - if nothing selected then go to select a player message
                Dim NoneSelectedMessage As String = "No player is selected to subtract a point!"
                Dim NoneSelectedCaption As String = "No Selected Player!"
                Dim NoneSelectedButtons As MessageBoxButtons = MessageBoxButtons.OK


                ' Displays the MessageBox.
                MessageBox.Show(NoneSelectedMessage, NoneSelectedCaption, NoneSelectedButtons, MessageBoxIcon.Exclamation)
            End If



            ' Rows are visited in selection order. Each one gets its own Yes/No prompt, so
            ' answering No skips that player only and the loop moves on to the next.
            Dim iItem As ListViewItem 'SELECTED ITEM(S)
            For Each iItem In ListView1.SelectedItems 'selecting multiple players subtracts a point for each of them
                Dim SubPointMessage As String = "Are you sure you want to subtract a point from " & iItem.Text & "?"
                Dim SubPointCaption As String = "Subtract a Point?"
                Dim SubPointButtons As MessageBoxButtons = MessageBoxButtons.YesNo
                Dim SubPointResult As DialogResult


                ' Displays the MessageBox.
                SubPointResult = MessageBox.Show(SubPointMessage, SubPointCaption, SubPointButtons, MessageBoxIcon.Question)

                If SubPointResult = Windows.Forms.DialogResult.Yes Then
                    ' The score cell is read with CInt, reduced and written back as text, so "7"
                    ' becomes "6" and "0" becomes "-1" because there is no lower bound. A
                    ' non-numeric cell makes CInt throw here, outside the Try that guards the file
                    ' write.
                    iItem.SubItems(1).Text = CInt(iItem.SubItems(1).Text) - 1
                    ' The spoken notice follows the change only when Yes was chosen, so a declined
                    ' player gets no announcement.
                    DapiSpeak("- A point has been subtracted from " & iItem.Text & "'s score -", 5000)
                End If

            Next

            ' The file is rewritten whether or not any point was subtracted, so it always mirrors
            ' the current ListView1 after this handler runs.
            Dim sw As StreamWriter



            Try
                ' The player-list announcers open Application.StartupPath\RiddleMeThis.rbu, so the
                ' scores are saved to that same file for the spoken list to match them.
                sw = File.CreateText(Application.StartupPath & "\RiddleMeThis.rbu")
                ' The Using block disposes the writer when it ends, flushing and closing the file
                ' even if WriteLine throws partway through.
                Using sw
                    Dim str As String

                    Dim item As ListViewItem
                    ' All rows are written in display order, not only the selected ones, because
                    ' the announcers rebuild the whole player list from this file.
                    For i As Integer = 0 To ListView1.Items.Count - 1
                        item = ListView1.Items(i)
                        ' Each field is followed by a pipe, so a row named Ann with score 4 and
                        ' third column x becomes "Ann|4|x|". Splitting that line on the pipe gives
                        ' four fields, the last one empty.
                        str = item.SubItems(0).Text & "|" & item.SubItems(1).Text & "|" & item.SubItems(2).Text & "|"
                        sw.WriteLine(str)
                    Next i
                End Using
            Catch ex As Exception
                ' Any failure to create or write the file is shown as a plain message box. The
                ' score changes already made in ListView1 stay in place.
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Speaks an opening line, each player name read from RiddleMeThis.rbu, an end marker and then
    ''' the player count, pausing with Delay(TalkDelay) after most lines.
    ''' </summary>
    Private Sub ListPlayersToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ListPlayersToolStripMenuItem.Click 'sub to announce all of the players in the playlist
        ' Both delays are reloaded from My.Settings on every click, so changed settings take
        ' effect on the next announcement without a restart.
        TalkDelay = My.Settings.TalkDelay 'sets the talk and esp delay from saved my.settings
        ESPDelay = My.Settings.ESPDelay


        ' The empty check looks at ListView1, not the file. An empty list stops here even if an
        ' older file still exists.
        If ListView1.Items.Count = 0 Then 'displays an error if there are not players in the list
            Dim PlyCntMessage As String = "No players in the list!"
            Dim PlyCntCaption As String = "Players not found!"
            Dim PlyCntButtons As MessageBoxButtons = MessageBoxButtons.OK


            ' Displays the MessageBox.
            MessageBox.Show(PlyCntMessage, PlyCntCaption, PlyCntButtons, MessageBoxIcon.Exclamation)
        Else

            Dim StartMsg As String = "Players on the List... " 'announces the start of the list
            ' DapiSpeak is called with the text and 5000, and Delay(TalkDelay) then spaces it from
            ' the next line.
            DapiSpeak(StartMsg, 5000)
            Delay(TalkDelay)
            ' Declared here but assigned only after the file has been read, from
            ' ListView1.Items.Count.
            Dim PlayerCount As Integer 'counts the number of items in the list for announcement at end of list

            Dim iReader As StreamReader
            Dim oneline As String
            Dim fields As String()
            Dim player As String

            Try


                ' The path matches the one the subtract handler writes, so the names spoken are
                ' those of the last save, in saved row order.
                iReader = New StreamReader(Application.StartupPath & "\RiddleMeThis.rbu")

                ' Peek returns -1 at end of stream, so the loop reads line by line until the file
                ' is exhausted. An empty file speaks no names at all.
                While iReader.Peek <> -1
                    oneline = iReader.ReadLine

                    ' The pipe is the field separator when the file is written. Field 0 is the
                    ' player name.
                    fields = oneline.Split("|")
                    ' Only the first field is used. A line with no pipe still splits into one
                    ' field, so the whole line is spoken as the name.
                    player = fields(0)

                    ' Each name is spoken and followed by the same TalkDelay pause as the header,
                    ' so the names are evenly spaced.
                    DapiSpeak(player, 5000)
                    Delay(TalkDelay)

                End While

                iReader.Close()
            Catch ex As Exception
                ' A missing or unreadable file lands here. Whatever names were spoken before the
                ' failure stay spoken, and the closing lines below still run.
                MessageBox.Show("Error reading file." & ex.Message)
            End Try
            ' The end marker and count are spoken after the Try, so they follow even when reading
            ' the file failed.
            StartMsg = "** End of List **"
            DapiSpeak(StartMsg, 5000)
            Delay(TalkDelay)
            ' The count comes from ListView1 while the names come from the file, so the two agree
            ' only when the file was last written from the current list.
            PlayerCount = ListView1.Items.Count
            StartMsg = "Number of Players is " & PlayerCount

            DapiSpeak(StartMsg, 5000)
        End If
    End Sub

    ''' <summary>
    ''' Repeats the sequence of ListPlayersToolStripMenuItem_Click for a second menu item: the same
    ''' empty guard, the same file read and the same closing count.
    ''' </summary>
    Private Sub ListPlayersToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ListPlayersToolStripMenuItem1.Click


        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        ' The same ListView1 emptiness check as the first announcer, so an empty list only shows
        ' the message and speaks nothing.
        If ListView1.Items.Count = 0 Then

            Dim PlyCntMessage As String = "No players in the list!"
            Dim PlyCntCaption As String = "Players not found!"
            Dim PlyCntButtons As MessageBoxButtons = MessageBoxButtons.OK


            ' Displays the MessageBox.
            MessageBox.Show(PlyCntMessage, PlyCntCaption, PlyCntButtons, MessageBoxIcon.Exclamation)
        Else
            Dim StartMsg As String = "Players on the List... "


            DapiSpeak(StartMsg, 5000)
            Delay(TalkDelay)
            Dim PlayerCount As Integer

            Dim iReader As StreamReader
            Dim oneline As String
            Dim fields As String()
            Dim player As String

            Try


                ' Reads the same file the subtract handler writes, so these names also reflect the
                ' last save.
                iReader = New StreamReader(Application.StartupPath & "\RiddleMeThis.rbu")

                While iReader.Peek <> -1
                    oneline = iReader.ReadLine

                    ' The pipe splits each saved line, and field 0 holds the name, as in the first
                    ' announcer.
                    fields = oneline.Split("|")
                    player = fields(0)

                    DapiSpeak(player, 5000)
                    Delay(TalkDelay)

                End While

                iReader.Close()
            Catch ex As Exception
                MessageBox.Show("Error reading file." & ex.Message)
            End Try
            StartMsg = "** End of List **"
            DapiSpeak(StartMsg, 5000)
            Delay(TalkDelay)
            ' As in the first announcer, the spoken count is taken from ListView1 rather than from
            ' the number of lines read.
            PlayerCount = ListView1.Items.Count


            StartMsg = "Number of Players is " & PlayerCount

            DapiSpeak(StartMsg, 5000)
        End If
    End Sub

    ''' <summary>
    ''' Once the final round is reached, announces the players who share a score within the top
    ''' score levels. The number of levels is set by My.Settings.TopNumPlayers and is handled by one
    ''' block for each value from 1 to 5.
    ''' </summary>
    Private Sub TiebreakerToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TiebreakerToolStripMenuItem.Click
        ' The label texts are compared as strings, so the tiebreaker runs only when both labels
        ' show exactly the same text.
        If lblRound.Text = lblRounds.Text Then
            TalkDelay = My.Settings.TalkDelay
            ESPDelay = My.Settings.ESPDelay
            TopNumPlayers = My.Settings.TopNumPlayers
            ' The next-round button is relabelled "Load Riddle" and both register buttons are
            ' disabled before anything is spoken.
            btnNextRound.BackColor = Color.LightSkyBlue
            btnNextRound.Text = "Load Riddle"
            btnAskForRegisters.Enabled = False
            btnGetRegisters.Enabled = False
            ' The title and the eligibility line are spoken before the empty-list check, so they
            ' play even when ListView1 has no rows.
            Dim StartMsgTitle As String = "** Tiebreaker **"

            DapiSpeak(StartMsgTitle, 5000)
            Delay(TalkDelay)
            Dim StartMsg As String = "The Following Players are Eligible for Tiebreaker... "

            DapiSpeak(StartMsg, 5000)
            Delay(TalkDelay)
            If ListView1.Items.Count = 0 Then

                Dim PlayerCountMessage As String = "No players in the list!"
                Dim PlayerCountCaption As String = "Players not found!"
                Dim PlayerCountButtons As MessageBoxButtons = MessageBoxButtons.OK


                ' Displays the MessageBox.
                MessageBox.Show(PlayerCountMessage, PlayerCountCaption, PlayerCountButtons, MessageBoxIcon.Exclamation)
            Else

                ' Each block below reads My.Settings.TopNumPlayers directly. A value outside 1 to
                ' 5 matches no block, so only the two opening lines are spoken.
                If My.Settings.TopNumPlayers = 3 Then
                    Try

                        ' listOfScoreKeeper gathers every score, scoreSorter is an unshown
                        ' ListView holding copies of the rows, and scoreDictionary maps each score
                        ' to how many players hold it.
                        Dim listOfScoreKeeper As ArrayList
                        Dim scoreSorter As ListView
                        Dim scoreDictionary As Dictionary(Of Integer, Integer)
                        listOfScoreKeeper = New ArrayList
                        scoreSorter = New ListView
                        scoreDictionary = New Dictionary(Of Integer, Integer)

                        Dim listItem As ListViewItem
                        Dim listCount As Integer
                        For Each listItem In ListView1.Items

                            listOfScoreKeeper.Add(CInt(listItem.SubItems(1).Text))
                            ' A ListViewItem can belong to only one ListView, so a clone is added.
                            ' Removing it later from scoreSorter leaves ListView1 untouched.
                            scoreSorter.Items.Add(listItem.Clone)

                            ' Counts players per score. Scores 5, 5 and 3 give the entries 5→2 and
                            ' 3→1.
                            If scoreDictionary.ContainsKey(CInt(listItem.SubItems(1).Text)) Then
                                listCount = scoreDictionary.Item(CInt(listItem.SubItems(1).Text))
                                listCount += 1
                                scoreDictionary(CInt(listItem.SubItems(1).Text)) = listCount
                            Else
                                scoreDictionary.Add(CInt(listItem.SubItems(1).Text), 1)
                            End If
                        Next
                        ' Sort orders the boxed Integers ascending and Reverse flips the list to
                        ' descending, so scores 2, 5, 1 become 1, 2, 5 and then 5, 2, 1.
                        listOfScoreKeeper.Sort()
                        listOfScoreKeeper.Reverse()


                        Dim parts As String()


                        ' ii holds the score of the current level, and uniqueScoreCounter counts
                        ' how many distinct scores have been seen so far in descending order.
                        Dim ii As Integer = 0
                        Dim uniqueScoreCounter As Integer = 0
                        Dim iList As New List(Of String)


                        For i As Integer = 0 To listOfScoreKeeper.Count - 1
                            ' The item is looked up by its score. If nothing matches, thisitem is
                            ' Nothing and the next line throws into the Catch.
                            Dim thisitem As ListViewItem = FindItemWithScore(scoreSorter, listOfScoreKeeper(i))
                            ' Removing the found copy makes the next lookup for an equal score
                            ' find a different player, so two players on 5 each appear once.
                            scoreSorter.Items.RemoveAt(thisitem.Index)

                            ' The first score always opens level 1, even when it is 0; after
                            ' that a new level opens only when the score changes.
                            If i = 0 Or ii <> CInt(listOfScoreKeeper(i)) Then
                                ii = CInt(listOfScoreKeeper(i))
                                uniqueScoreCounter += 1
                            End If

                            ' Players in levels 1 to 3 are recorded as "name = score". The loop
                            ' keeps running past level 3 but adds nothing more.
                            If uniqueScoreCounter = 1 Then
                                iList.Add(thisitem.SubItems(0).Text & " = " & thisitem.SubItems(1).Text)
                            End If
                            If uniqueScoreCounter = 2 Then
                                iList.Add(thisitem.SubItems(0).Text & " = " & thisitem.SubItems(1).Text)
                            End If

                            If uniqueScoreCounter = 3 Then
                                iList.Add(thisitem.SubItems(0).Text & " = " & thisitem.SubItems(1).Text)

                            End If

                        Next
                        ' Scores 5, 5, 3, 2, 2, 1 give levels 1, 1, 2, 3, 3, 4, so iList holds
                        ' five lines, and only the pairs on 5 and on 2 count as ties.
                        For Each line As String In iList
                            ' A name containing the "=" that joins name and score above would put
                            ' part of the name in parts(1), and CInt would throw.
                            parts = line.Split("=")
                            ' t is the number of players holding this line's score, taken from the
                            ' counts built in the first loop.
                            Dim t As Integer = scoreDictionary(CInt(parts(1).Trim))
                            ' A player alone at a level is not announced, so a unique leader is
                            ' skipped while the tied players below are spoken with "tie" appended.
                            If t > 1 Then
                                StartMsg = line & "  tie"
                                DapiSpeak(StartMsg, 5000)
                                Delay(TalkDelay)
                            End If
                        Next

                        ' The end marker is spoken even when no tie was found, so the list may be
                        ' just its title, the eligibility line and this marker.
                        StartMsg = "** End of List **"
                        DapiSpeak(StartMsg, 5000)

                    Catch ex As Exception
                        ' Any exception inside the block, including a non-numeric score or a
                        ' failed lookup, stops the announcement at that point and shows this
                        ' message.
                        MessageBox.Show("Error reading file." & ex.Message)
                    End Try
                End If

                ' The same steps as the three-level block, keeping the players from the top four
                ' distinct score levels.
                If My.Settings.TopNumPlayers = 4 Then
                    Try

                        Dim listOfScoreKeeper As ArrayList
                        Dim scoreSorter As ListView
                        Dim scoreDictionary As Dictionary(Of Integer, Integer)
                        listOfScoreKeeper = New ArrayList
                        scoreSorter = New ListView
                        scoreDictionary = New Dictionary(Of Integer, Integer)

                        Dim listItem As ListViewItem
                        Dim listCount As Integer
                        For Each listItem In ListView1.Items

                            ' Each score is collected, the row cloned and the per-score count
                            ' updated, exactly as in the first block.
                            listOfScoreKeeper.Add(CInt(listItem.SubItems(1).Text))
                            scoreSorter.Items.Add(listItem.Clone)

                            If scoreDictionary.ContainsKey(CInt(listItem.SubItems(1).Text)) Then
                                listCount = scoreDictionary.Item(CInt(listItem.SubItems(1).Text))
                                listCount += 1
                                scoreDictionary(CInt(listItem.SubItems(1).Text)) = listCount
                            Else
                                scoreDictionary.Add(CInt(listItem.SubItems(1).Text), 1)
                            End If
                        Next
                        listOfScoreKeeper.Sort()
                        listOfScoreKeeper.Reverse()


                        Dim parts As String()


                        Dim ii As Integer = 0
                        Dim uniqueScoreCounter As Integer = 0
                        Dim iList As New List(Of String)


                        For i As Integer = 0 To listOfScoreKeeper.Count - 1
                            Dim thisitem As ListViewItem = FindItemWithScore(scoreSorter, listOfScoreKeeper(i))
                            ' Removal again makes sure that players with equal scores are each
                            ' taken once.
                            scoreSorter.Items.RemoveAt(thisitem.Index)

                            If i = 0 Or ii <> CInt(listOfScoreKeeper(i)) Then
                                ii = CInt(listOfScoreKeeper(i))
                                uniqueScoreCounter += 1
                            End If

                            If uniqueScoreCounter = 1 Then
                                iList.Add(thisitem.SubItems(0).Text & " = " & thisitem.SubItems(1).Text)
                            End If
                            If uniqueScoreCounter = 2 Then
                                iList.Add(thisitem.SubItems(0).Text & " = " & thisitem.SubItems(1).Text)
                            End If

                            If uniqueScoreCounter = 3 Then
                                iList.Add(thisitem.SubItems(0).Text & " = " & thisitem.SubItems(1).Text)

                            End If

                            ' The fourth level is accepted here, so with scores 9, 7, 7, 6, 4, 4
                            ' both pairs on 7 and on 4 are announced.
                            If uniqueScoreCounter = 4 Then
                                iList.Add(thisitem.SubItems(0).Text & " = " & thisitem.SubItems(1).Text)
                            End If
                        Next
                        For Each line As String In iList
                            parts = line.Split("=")
                            ' Only scores held by more than one player are spoken.
                            Dim t As Integer = scoreDictionary(CInt(parts(1).Trim))
                            If t > 1 Then
                                StartMsg = line & "  tie"
                                DapiSpeak(StartMsg, 5000)
                                Delay(TalkDelay)
                            End If
                        Next

                        StartMsg = "** End of List **"
                        DapiSpeak(StartMsg, 5000)

                    Catch ex As Exception
                        MessageBox.Show("Error reading file." & ex.Message)
                    End Try
                End If
                ' The same steps again, keeping the players from the top five distinct score
                ' levels.
                If My.Settings.TopNumPlayers = 5 Then
                    Try

                        Dim listOfScoreKeeper As ArrayList
                        Dim scoreSorter As ListView
                        Dim scoreDictionary As Dictionary(Of Integer, Integer)
                        listOfScoreKeeper = New ArrayList
                        scoreSorter = New ListView
                        scoreDictionary = New Dictionary(Of Integer, Integer)

                        Dim listItem As ListViewItem
                        Dim listCount As Integer
                        For Each listItem In ListView1.Items

                            listOfScoreKeeper.Add(CInt(listItem.SubItems(1).Text))
                            scoreSorter.Items.Add(listItem.Clone)

                            If scoreDictionary.ContainsKey(CInt(listItem.SubItems(1).Text)) Then
                                listCount = scoreDictionary.Item(CInt(listItem.SubItems(1).Text))
                                listCount += 1
                                scoreDictionary(CInt(listItem.SubItems(1).Text)) = listCount
                            Else
                                scoreDictionary.Add(CInt(listItem.SubItems(1).Text), 1)
                            End If
                        Next
                        listOfScoreKeeper.Sort()
                        listOfScoreKeeper.Reverse()


                        Dim parts As String()


                        Dim ii As Integer = 0
                        Dim uniqueScoreCounter As Integer = 0
                        Dim iList As New List(Of String)


                        For i As Integer = 0 To listOfScoreKeeper.Count - 1
                            Dim thisitem As ListViewItem = FindItemWithScore(scoreSorter, listOfScoreKeeper(i))
                            scoreSorter.Items.RemoveAt(thisitem.Index)

                            If i = 0 Or ii <> CInt(listOfScoreKeeper(i)) Then
                                ii = CInt(listOfScoreKeeper(i))
                                uniqueScoreCounter += 1
                            End If

                            If uniqueScoreCounter = 1 Then
                                iList.Add(thisitem.SubItems(0).Text & " = " & thisitem.SubItems(1).Text)
                            End If
                            If uniqueScoreCounter = 2 Then
                                iList.Add(thisitem.SubItems(0).Text & " = " & thisitem.SubItems(1).Text)
                            End If

                            If uniqueScoreCounter = 3 Then
                                iList.Add(thisitem.SubItems(0).Text & " = " & thisitem.SubItems(1).Text)

                            End If

                            If uniqueScoreCounter = 4 Then
                                iList.Add(thisitem.SubItems(0).Text & " = " & thisitem.SubItems(1).Text)
                            End If

                            ' The fifth level is the deepest any block keeps.
                            If uniqueScoreCounter = 5 Then
                                iList.Add(thisitem.SubItems(0).Text & " = " & thisitem.SubItems(1).Text)
                            End If
                        Next
                        For Each line As String In iList
                            parts = line.Split("=")
                            Dim t As Integer = scoreDictionary(CInt(parts(1).Trim))
                            If t > 1 Then
                                StartMsg = line & "  tie"
                                DapiSpeak(StartMsg, 5000)
                                Delay(TalkDelay)
                            End If
                        Next

                        StartMsg = "** End of List **"
                        DapiSpeak(StartMsg, 5000)

                    Catch ex As Exception
                        MessageBox.Show("Error reading file." & ex.Message)
                    End Try
                End If
                ' The same steps, keeping the players from the top two distinct score levels.
                If My.Settings.TopNumPlayers = 2 Then
                    Try

                        Dim listOfScoreKeeper As ArrayList
                        Dim scoreSorter As ListView
                        Dim scoreDictionary As Dictionary(Of Integer, Integer)
                        listOfScoreKeeper = New ArrayList
                        scoreSorter = New ListView
                        scoreDictionary = New Dictionary(Of Integer, Integer)

                        Dim listItem As ListViewItem
                        Dim listCount As Integer
                        For Each listItem In ListView1.Items

                            listOfScoreKeeper.Add(CInt(listItem.SubItems(1).Text))
                            scoreSorter.Items.Add(listItem.Clone)

                            If scoreDictionary.ContainsKey(CInt(listItem.SubItems(1).Text)) Then
                                listCount = scoreDictionary.Item(CInt(listItem.SubItems(1).Text))
                                listCount += 1
                                scoreDictionary(CInt(listItem.SubItems(1).Text)) = listCount
                            Else
                                scoreDictionary.Add(CInt(listItem.SubItems(1).Text), 1)
                            End If
                        Next
                        listOfScoreKeeper.Sort()
                        listOfScoreKeeper.Reverse()


                        Dim parts As String()


                        Dim ii As Integer = 0
                        Dim uniqueScoreCounter As Integer = 0
                        Dim iList As New List(Of String)


                        For i As Integer = 0 To listOfScoreKeeper.Count - 1
                            Dim thisitem As ListViewItem = FindItemWithScore(scoreSorter, listOfScoreKeeper(i))
                            scoreSorter.Items.RemoveAt(thisitem.Index)

                            If i = 0 Or ii <> CInt(listOfScoreKeeper(i)) Then
                                ii = CInt(listOfScoreKeeper(i))
                                uniqueScoreCounter += 1
                            End If

                            If uniqueScoreCounter = 1 Then
                                iList.Add(thisitem.SubItems(0).Text & " = " & thisitem.SubItems(1).Text)
                            End If
                            ' With scores 8, 6, 6, 3 the levels are 1, 2, 2, 3, so only the two
                            ' players on 6 are spoken as a tie.
                            If uniqueScoreCounter = 2 Then
                                iList.Add(thisitem.SubItems(0).Text & " = " & thisitem.SubItems(1).Text)
                            End If


                        Next
                        For Each line As String In iList
                            parts = line.Split("=")
                            Dim t As Integer = scoreDictionary(CInt(parts(1).Trim))
                            If t > 1 Then
                                StartMsg = line & "  tie"
                                DapiSpeak(StartMsg, 5000)
                                Delay(TalkDelay)
                            End If
                        Next

                        StartMsg = "** End of List **"
                        DapiSpeak(StartMsg, 5000)

                    Catch ex As Exception
                        MessageBox.Show("Error reading file." & ex.Message)
                    End Try
                End If
                ' Keeps only the top score level, so just players tied for the highest score are
                ' announced. Scores 8, 8, 6 speak both players on 8, and scores 8, 6 speak only
                ' the end marker.
                If My.Settings.TopNumPlayers = 1 Then
                    Try

                        Dim listOfScoreKeeper As ArrayList
                        Dim scoreSorter As ListView
                        Dim scoreDictionary As Dictionary(Of Integer, Integer)
                        listOfScoreKeeper = New ArrayList
                        scoreSorter = New ListView
                        scoreDictionary = New Dictionary(Of Integer, Integer)

                        Dim listItem As ListViewItem
                        Dim listCount As Integer
                        For Each listItem In ListView1.Items

                            listOfScoreKeeper.Add(CInt(listItem.SubItems(1).Text))
                            scoreSorter.Items.Add(listItem.Clone)

                            If scoreDictionary.ContainsKey(CInt(listItem.SubItems(1).Text)) Then
                                listCount = scoreDictionary.Item(CInt(listItem.SubItems(1).Text))
                                listCount += 1
                                scoreDictionary(CInt(listItem.SubItems(1).Text)) = listCount
                            Else
                                scoreDictionary.Add(CInt(listItem.SubItems(1).Text), 1)
                            End If
                        Next
                        listOfScoreKeeper.Sort()
                        listOfScoreKeeper.Reverse()


                        Dim parts As String()


                        Dim ii As Integer = 0
                        Dim uniqueScoreCounter As Integer = 0
                        Dim iList As New List(Of String)


                        For i As Integer = 0 To listOfScoreKeeper.Count - 1
                            Dim thisitem As ListViewItem = FindItemWithScore(scoreSorter, listOfScoreKeeper(i))
                            scoreSorter.Items.RemoveAt(thisitem.Index)

                            If i = 0 Or ii <> CInt(listOfScoreKeeper(i)) Then
                                ii = CInt(listOfScoreKeeper(i))
                                uniqueScoreCounter += 1
                            End If

                            ' Every later score has a counter above 1 and is ignored.
                            If uniqueScoreCounter = 1 Then
                                iList.Add(thisitem.SubItems(0).Text & " = " & thisitem.SubItems(1).Text)
                            End If


                        Next
                        For Each line As String In iList
                            parts = line.Split("=")
                            Dim t As Integer = scoreDictionary(CInt(parts(1).Trim))
                            If t > 1 Then
                                StartMsg = line & "  tie"
                                DapiSpeak(StartMsg, 5000)
                                Delay(TalkDelay)
                            End If
                        Next

                        StartMsg = "** End of List **"
                        DapiSpeak(StartMsg, 5000)

                    Catch ex As Exception
                        MessageBox.Show("Error reading file." & ex.Message)
                    End Try
                End If
            End If

        Else
            ' Shown whenever the round label differs from the total rounds label. None of the
            ' settings or buttons above are changed in that case.
            Dim AllRoundsMessage As String = "All rounds have not been played!"
            Dim AllRoundsCaption As String = "Rounds Not Played!"
            Dim AllRoundsButtons As MessageBoxButtons = MessageBoxButtons.OK


            ' Displays the MessageBox.
            MessageBox.Show(AllRoundsMessage, AllRoundsCaption, AllRoundsButtons, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Shows Form5 through its default instance, then fills its total box from
    ''' My.Settings.JackpotTotal, so the box shows the saved value each time the window is opened
    ''' from this menu.
    ''' </summary>
    Private Sub JackpotToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles JackpotToolStripMenuItem.Click
        Form5.Show()
        Form5.TextBoxTotalJackpotAmount.Text = My.Settings.JackpotTotal
    End Sub

End Class
