' Runs a live riddle game from a Windows form by speaking text through DapiSpeak and DapiESP, with
' Delay pauses between spoken lines. The text on btnNextRound drives each round: Load Riddle leads
' to Send Riddle, which leads to Repeat Riddle. While btnCheckSends is enabled a round is running,
' which blocks player deletion and allows the countdown to be paused. The player list in ListView1
' is mirrored to a RiddleMeThis.rbu file beside the program, and Recover reads that file back
' together with the winners, round counters and unused riddles kept in My.Settings. Riddles live
' in dicRiddles; each one is removed when loaded, and the rest is stored as DataContract XML text
' so recovery resumes with the unused ones.
Imports System.Xml
Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.InteropServices
Imports System.Media

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Speaks the stored macro text one line at a time, pausing TalkDelay after every line
    ''' including the last. An empty setting gives no first line, so nothing is spoken. Macros five
    ''' to nine below follow the same pattern, each reading its own setting.
    ''' </summary>
    Private Sub btnMacro4_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro4.MouseClick
        ' Delays are reread from settings on every click, so a change made in the settings dialog
        ' takes effect on the next use without a restart.
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        Dim reader As New System.IO.StringReader(My.Settings.MacroFour)
        Dim line As String
        line = reader.ReadLine()
        Do While (Not line Is Nothing)
            Call DapiSpeak(line, 5000)
            Call Delay(TalkDelay)
            line = reader.ReadLine()
        Loop
    End Sub

    ''' <summary>
    ''' Same line-by-line speaking as macro four, reading MacroFive.
    ''' </summary>
    Private Sub btnMacro5_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro5.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        Dim reader As New System.IO.StringReader(My.Settings.MacroFive)
        Dim line As String
        line = reader.ReadLine()
        Do While (Not line Is Nothing)
            Call DapiSpeak(line, 5000)
            Call Delay(TalkDelay)
            line = reader.ReadLine()
        Loop
    End Sub

    Private Sub btnMacro6_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro6.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        Dim reader As New System.IO.StringReader(My.Settings.MacroSix)
        Dim line As String
        line = reader.ReadLine()
        Do While (Not line Is Nothing)
            Call DapiSpeak(line, 5000)
            Call Delay(TalkDelay)
            line = reader.ReadLine()
        Loop
    End Sub

    Private Sub btnMacro7_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro7.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        Dim reader As New System.IO.StringReader(My.Settings.MacroSeven)
        Dim line As String
        line = reader.ReadLine()
        Do While (Not line Is Nothing)
            Call DapiSpeak(line, 5000)
            Call Delay(TalkDelay)
            line = reader.ReadLine()
        Loop
    End Sub

    Private Sub btnMacro8_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro8.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        Dim reader As New System.IO.StringReader(My.Settings.MacroEight)
        Dim line As String
        line = reader.ReadLine()
        Do While (Not line Is Nothing)
            Call DapiSpeak(line, 5000)
            Call Delay(TalkDelay)
            line = reader.ReadLine()
        Loop
    End Sub

    Private Sub btnMacro9_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro9.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        Dim reader As New System.IO.StringReader(My.Settings.MacroNine)
        Dim line As String
        line = reader.ReadLine()
        Do While (Not line Is Nothing)
            Call DapiSpeak(line, 5000)
            Call Delay(TalkDelay)
            line = reader.ReadLine()
        Loop
    End Sub

    ''' <summary>
    ''' Flips the check mark by hand and keeps TopMost and the stored "Yes"/"No" flag in step with
    ''' it. Saving at once keeps the choice across restarts.
    ''' </summary>
    Private Sub AlwaysOnTopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlwaysOnTopToolStripMenuItem.Click
        If AlwaysOnTopToolStripMenuItem.Checked = False Then
            AlwaysOnTopToolStripMenuItem.Checked = True
            Me.TopMost = True
            My.Settings.AlwaysOnTop = "Yes"
            My.Settings.Save()
        Else
            AlwaysOnTopToolStripMenuItem.Checked = False
            Me.TopMost = False
            My.Settings.AlwaysOnTop = "No"
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Draws one random player who has not yet won. Winners kept in dpWinners are left out of
    ''' names, and the drawn name is removed from names so it is not drawn again.
    ''' </summary>
    Private Sub btnDPCaller_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDPCaller.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        If ListView1.Items.Count = 0 Then
            Dim DPCMessage As String
            Dim DPCCaption As String
            DPCMessage = "No players in the list to call!"
            DPCCaption = "Players not found!"

            MessageBox.Show(DPCMessage, DPCCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            Dim intItem As Integer

            Dim li As ListViewItem
            ' Names carry a trailing "|" in both names and dpWinners, so every lookup must add the
            ' same suffix or nothing matches.
            ' names is rebuilt on every draw, so each player not yet drawn is in it once.
            names.Clear()
            For Each li In ListView1.Items
                Dim aname As String = li.SubItems(0).Text
                ' Example: with players Ann and Bob and dpWinners holding "Ann|", only "Bob|"
                ' enters names, so this click can only draw Bob.
                Dim AlreadyWon As Boolean = dpWinners.Contains(aname + "|")
                If AlreadyWon = False Then
                    names.Add(aname + "|")
                End If
            Next
            If names.Count > 0 Then
                ' The upper bound of Random.Next is exclusive, so with three names intItem is 0, 1
                ' or 2 and always indexes a real entry.
                intItem = rnd.Next(0, names.Count)
                Dim Winner = names(intItem)
                ' Splitting "Bob|" gives "Bob" and an empty string. Only the first part is spoken
                ' or sent.
                Dim winnerParts() As String = Winner.Split("|")
                Dim strWinner As String = winnerParts(0)
                If dpWinners.Count = 0 Then
                    dpWinners.Add(Winner)
                Else
                    ' A winner already recorded is not added again, so dpWinners holds each
                    ' winner once.
                    Dim WinnerFound As Boolean = dpWinners.Contains(Winner)
                    If WinnerFound = False Then
                        dpWinners.Add(Winner)
                    End If
                End If
                ' Saving right after the draw lets Recover restore the winners, so a restarted
                ' session does not call the same player twice.
                My.Settings.DPWinners = dpWinners
                My.Settings.Save()
                Call DapiSpeak("Drawing a Player at Random... ", 5000)
                Call Delay(1)
                Call DapiSpeak("The DP Winner is... ", 5000)
                Call Delay(TalkDelay)
                ' The winner is told privately through DapiESP before the name is announced to
                ' everyone.
                Call DapiESP(strWinner, "You have won a prize!", 5000)
                Call Delay(TalkDelay)
                Call DapiSpeak(strWinner, 5000)

                ' names is rebuilt at the start of the next click, so exclusion across draws rests
                ' on dpWinners and not on this removal.
                names.RemoveAt(intItem)
                'do not include dp winner in subsequent draws

            Else
                ' Reached only when every listed player is already in dpWinners.
                Dim DPCLmessage As String
                Dim DPCLcaption As String
                DPCLmessage = "All current players have been called. " & vbLf & "Do you want to reset the DP Caller?"
                DPCLcaption = "Reset DP Caller?"

                Dim DPCLresult As DialogResult = MessageBox.Show(DPCLmessage, DPCLcaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                ' Answering Yes empties dpWinners, so every player can be drawn again on the
                ' next click.
                If DPCLresult = DialogResult.Yes Then
                    dpWinners.Clear()
                End If
            End If
        End If
    End Sub

    Private Sub btnDPWinners_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDPWinners.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        ' Winners are spoken in the order they were added to dpWinners, each with its "|" suffix
        ' split off.
        If dpWinners.Count = 0 Then
            Dim DPWmessage As String
            Dim DPWcaption As String

            DPWmessage = "No players have been called!"
            DPWcaption = "Players not found!"

            MessageBox.Show(DPWmessage, DPWcaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            Call DapiSpeak("The DP Winners are... ", 5000)
            Call Delay(TalkDelay)
            Dim winner As String
            For Each winner In dpWinners
                Dim winnerParts() As String = winner.Split("|")
                Call DapiSpeak(winnerParts(0), 5000)
                Call Delay(TalkDelay)
            Next
            Call DapiSpeak("** End of List **", 5000)
        End If
    End Sub

    ''' <summary>
    ''' A round start enables btnCheckSends, and this check uses that state to keep the roster from
    ''' changing mid-round.
    ''' </summary>
    Private Sub DeletePlayerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeletePlayerToolStripMenuItem.Click
        If btnCheckSends.Enabled = True Then
            Dim DRNmessage As String
            Dim DRNcaption As String

            DRNmessage = "No player can be deleted until round is over!"
            DRNcaption = "Round Not Over!"
            MessageBox.Show(DRNmessage, DRNcaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            ' After this message the code below still runs. The loop finds nothing to delete, and
            ' the backup file is rewritten from the unchanged list.
            If ListView1.SelectedItems.Count < 1 Then
                Dim DPmessage As String
                Dim DPcaption As String


                DPmessage = "No player is selected to delete!"
                DPcaption = "No Selected Player!"
                MessageBox.Show(DPmessage, DPcaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        Dim li As ListViewItem
        For Each li In ListView1.SelectedItems
            ' Each selected player gets a separate confirmation, so answering No skips only that
            ' player.
            Dim message = "Are you sure you want to delete " & li.Text & "?"
            Dim caption As String
            caption = ("Delete Player?")

            Dim result = MessageBox.Show(message, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If result = DialogResult.Yes Then
                li.Remove()
                ' li.Text is still readable after Remove, so the spoken name is the deleted
                ' player's.
                Call DapiSpeak("x " + li.Text + " has been deleted from the game x", 5000)
                ' The column header keeps the live player count, e.g. "Players  11" after one of
                ' twelve is removed.
                ListView1.Columns(0).Text = "Players  " & ListView1.Items.Count
            End If
        Next

        Try
            ' File.CreateText replaces any existing backup, so the file matches the list as it
            ' stands after the deletions.
            Using w As StreamWriter = File.CreateText(Application.StartupPath & "\RiddleMeThis.rbu")
                Dim line As String

                For j As Integer = 0 To ListView1.Items.Count - 1
                    Dim item As ListViewItem = ListView1.Items(j)
                    ' A row Bob, 12, 3 becomes "Bob|12|3|", which Recover splits back into fields
                    ' 0 to 2. A row with fewer than two subitems throws here, and the file then
                    ' holds only the rows written before it.
                    line = item.Text & "|" & item.SubItems(1).Text & "|" & item.SubItems(2).Text & "|"
                    w.WriteLine(line)

                Next
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub RecoverToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecoverToolStripMenuItem.Click
        Call DapiSpeak("** Riddle Me This Hoster v0.97 by PuzzleKeeper **", 5000)
        Call Delay(TalkDelay)
        Call DapiSpeak("Recovering Riddle Me This... ", 5000)
        Call Delay(2)
        ' Clearing first makes recovery replace the current list instead of adding to it.
        ListView1.Items.Clear()

        Try
            Dim f As StreamReader = New StreamReader(Application.StartupPath & "\RiddleMeThis.rbu")

            Dim line As String

            Dim fields() As String

            ' Peek returns -1 at end of file, so reading stops after the last line. If the file is
            ' missing, the constructor throws and the handler exits with the list empty and no
            ' control enabled.
            While f.Peek <> -1
                line = f.ReadLine()
                Dim item As ListViewItem = New ListViewItem

                ' A line with fewer than two "|" has no fields(1) or fields(2) and throws. Earlier
                ' lines stay loaded, later ones are skipped, and the recovery stops there.
                fields = line.Split("|")
                item.Text = fields(0)

                ' The item is added before its subitems, so when fields(1) or fields(2) throws,
                ' the failing line's name already shows in the list.
                ListView1.Items.Add(item)
                item.SubItems.Add(fields(1))
                item.SubItems.Add(fields(2))

            End While
            f.Close()
        Catch ex As Exception
            MessageBox.Show("Error reading file." + ex.Message)
            Exit Sub
        End Try
        ' These settings resume a game already under way. Start Game and Recover are switched off
        ' and the next-round button offers Load Riddle, so play continues with a fresh riddle.
        btnStartGame.Enabled = False
        RecoverToolStripMenuItem.Enabled = False
        TiebreakerToolStripMenuItem.Enabled = True
        JackpotToolStripMenuItem.Enabled = True
        Form5.TextBoxTotalJackpotAmount.Text = My.Settings.JackpotTotal
        btnDPCaller.Enabled = True
        btnDPWinners.Enabled = True
        btnGetRegisters.Enabled = True
        btnAskForRegisters.Enabled = True
        btnNextRound.Enabled = True
        btnNextRound.Text = "Load Riddle"
        btnListScores.Enabled = True
        ListView1.Columns(0).Text = "Players  " & ListView1.Items.Count
        ' Restores the winners saved by each draw, so players already called stay excluded from
        ' the DP Caller.
        dpWinners = My.Settings.DPWinners
        ListView1.Sorting = SortOrder.Ascending
        ' Round labels come back from settings. The next round start adds one to lblRound, so
        ' counting carries on from the last saved round.
        lblRounds.Text = My.Settings.Rounds
        lblRound.Text = My.Settings.currentRound
        ' Holds only the riddles not yet used, because LoadRiddle removes each one before storing
        ' the rest. Start Game empties it, so until the first Load Riddle all riddles loaded at
        ' start-up stay.
        If My.Settings.Riddles <> "" Then dicRiddles = DeserializedDictionary(My.Settings.Riddles)
        Call DapiSpeak("Recovery Successful!", 5000)
    End Sub

    Private Sub AboutRiddleMeThisToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutRiddleMeThisToolStripMenuItem.Click
        Form2.ShowDialog()
    End Sub

    Private Sub GameSettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GameSettingsToolStripMenuItem.Click
        Form3.ShowDialog()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' DataContractSerializer writes the dictionary as XML into a string so it fits a string
    ''' setting. DeserializedDictionary reverses this with the same serializer type, so RiddleClass
    ''' must stay readable and writable by it.
    ''' </summary>
    Private Function SerializedDictionary(ByVal dicRiddles As Dictionary(Of Integer, RiddleClass)) As String
        '//Serializes the dictionary to a text string
        Dim dcs As New DataContractSerializer(GetType(Dictionary(Of Integer, RiddleClass)))
        Dim swtr As New System.IO.StringWriter
        Dim wrtr As New XmlTextWriter(swtr)
        dcs.WriteObject(wrtr, dicRiddles)
        Return swtr.ToString()
    End Function

    Private Function DeserializedDictionary(ByVal txt As String) As Dictionary(Of Integer, RiddleClass)
        '//Deserializes string data to a dictionary
        Dim dcs As New DataContractSerializer(GetType(Dictionary(Of Integer, RiddleClass)))
        Dim sr As New System.IO.StringReader(txt)
        Dim r As New XmlTextReader(sr)
        ' With Prohibit set, the reader throws on a DTD in the stored text instead of processing
        ' it.
        r.DtdProcessing = DtdProcessing.Prohibit
        ' ReadObject returns Object, which is converted to the dictionary type on return. Text of
        ' another shape makes this throw.
        Return dcs.ReadObject(r)
    End Function

    ''' <summary>
    ''' If no dictionary was ever loaded, this returns silently. An emptied dictionary instead
    ''' disables btnNextRound and tells the host every riddle is used.
    ''' </summary>
    Public Sub LoadRiddle()
        If dicRiddles Is Nothing Then Exit Sub
        If dicRiddles.Count <= 0 Then
            btnNextRound.Enabled = False

            Dim NRmessage As String
            Dim NRcaption As String

            NRmessage = "All riddles have been used!"
            NRcaption = "All riddles used!"
            MessageBox.Show(NRmessage, NRcaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Takes the first key in the dictionary's enumeration order, not a random or lowest one.
        ' Removal below means the next call gets the following entry, e.g. keys enumerated as 7,
        ' 2, 9 load riddle 7, then 2, then 9.
        Dim rnum As Integer = dicRiddles.Keys.ElementAt(0)
        Dim r As RiddleClass = dicRiddles(rnum)
        lblRiddle.Text = "Riddle: " & rnum.ToString
        ' Both labels show the riddle number. The answer text itself goes to rtbAnswer.
        lblAnswer.Text = "Answer: " & rnum.ToString
        rtbAnswer.Text = r.Answer
        rtbRiddle.Text = ""
        ' Each riddle line is ended with CrLf, so the round code's StringReader reads them back as
        ' one spoken line each.
        For Each item As String In r.Riddle
            rtbRiddle.Text &= item & vbCrLf
        Next
        dicRiddles.Remove(rnum)
        ' The remainder is stored in settings only in memory here. It reaches disk with the next
        ' My.Settings.Save, such as the one made when a round starts.
        My.Settings.Riddles = SerializedDictionary(dicRiddles)
    End Sub

    ''' <summary>
    ''' Treats the button text as a small state machine that takes one step per click. The checks
    ''' run in an order that stops text set by one branch from being handled by a later check in the
    ''' same click. Load Riddle is tested last, so the Send Riddle text it sets waits for the next
    ''' click.
    ''' </summary>
    Private Sub btnNextRound_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnNextRound.MouseClick
        ' Tiebreaker: Send Riddle reads the loaded riddle, Load Riddle loads the next one.
        If btnNextRound.BackColor = Color.LightSkyBlue Then
            ' Send Riddle is tested before Load Riddle for the same reason: loading sets Send
            ' Riddle, and reading it aloud waits for another click. The text stays Send Riddle
            ' after reading, so a further click reads the riddle again.
            If btnNextRound.Text = "Send Riddle" Then
                Call DapiSpeak("Riddle Me This:", 5000)
                Call Delay(TalkDelay)
                Dim reader As New System.IO.StringReader(rtbRiddle.Text)
                Dim line As String
                line = reader.ReadLine()
                Do While (Not line Is Nothing)
                    Call DapiSpeak(line, 5000)
                    Call Delay(TalkDelay)
                    line = reader.ReadLine()
                Loop
                Call DapiSpeak("***", 5000)
                Call Delay(TalkDelay)
                Call DapiSpeak("Please send answer in chat so all may see.", 5000)
                Call Delay(TalkDelay)
                Call DapiSpeak("The first correct answer breaks the tie.", 5000)
            End If

            If btnNextRound.Text = "Load Riddle" Then
                LoadRiddle()
                btnNextRound.Text = "Send Riddle"
            End If
            ' Leaving here keeps tiebreaker clicks away from the normal round steps below.
            Exit Sub
        End If
        ' Repeat the riddle of the running round.
        If btnNextRound.Text = "Repeat Riddle" Then
            ' Example: at 6 the riddle is repeated, while 5 or less is refused. This matches the
            ' pause rule in btnCheckSends.
            If CDbl(lblTime.Text) < 6 Then
                Call DapiSpeak("* Repeat Riddle Not Allowed During Last 5 Seconds *", 5000)
            Else
                Call DapiSpeak("Riddle Me This:", 5000)
                Call Delay(TalkDelay)
                Dim reader As New System.IO.StringReader(rtbRiddle.Text)
                Dim line As String
                line = reader.ReadLine()
                Do While (Not line Is Nothing)
                    Call DapiSpeak(line, 5000)
                    Call Delay(TalkDelay)
                    line = reader.ReadLine()
                Loop
            End If
            Exit Sub
        End If
        ' This path asks for confirmation and needs at least one player. The Send Riddle path
        ' below starts a round the same way without either check.
        If btnNextRound.Text = "New Round" Then
            Dim NRmessage As String
            Dim NRcaption As String

            NRmessage = "Are you sure you want to start?"
            NRcaption = "Start Game?"

            Dim NRresult As DialogResult = MessageBox.Show(NRmessage, NRcaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If NRresult = DialogResult.No Then Exit Sub
            TalkDelay = My.Settings.TalkDelay
            ESPDelay = My.Settings.ESPDelay
            If ListView1.Items.Count = 0 Then
                'no players loaded we are out of here.
                Dim npmessage As String
                Dim npcaption As String
                npmessage = "No players in the list!"
                npcaption = "Players not found!"

                MessageBox.Show(npmessage, npcaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                'All OK - Time to get this show on the road
                'need to keep track of rounds
                eachRound = CDbl(lblRound.Text) + 1
                ' lblRound must hold a number or CDbl throws. For example, 3 becomes 4, which is
                ' also saved for Recover.
                lblRound.Text = eachRound
                'store current round to settings for recovery
                My.Settings.currentRound = eachRound
                My.Settings.Save()
                numRounds = My.Settings.Rounds
                lblRounds.Text = numRounds
                'clean up the interface
                btnStartGame.Enabled = False
                btnNextRound.Enabled = True
                btnNextRound.Text = "Repeat Riddle"
                btnAskForRegisters.Enabled = False
                btnGetRegisters.Enabled = False
                btnCheckSends.Enabled = False
                btnDPCaller.Enabled = True
                btnDPWinners.Enabled = True
                btnListScores.Enabled = True
                Call DapiSpeak("* Starting Round " & eachRound & " of " & numRounds & " *", 5000)
                Call Delay(TalkDelay)
                Call DapiSpeak("Riddle Me This:", 5000)
                Call Delay(TalkDelay)
                Dim reader As New System.IO.StringReader(rtbRiddle.Text)
                Dim line As String
                line = reader.ReadLine()
                Do While (Not line Is Nothing)
                    Call DapiSpeak(line, 5000)
                    Call Delay(TalkDelay)
                    line = reader.ReadLine()
                Loop

                Call DapiSpeak("***", 5000)
                Call Delay(TalkDelay)
                Call DapiSpeak("Please send in your answer to me in ESP.", 5000)
                Call Delay(TalkDelay)
                Call DapiSpeak("Only your last answer submitted will count.", 5000)
                Call Delay(TalkDelay)

                intRound += 1
                ' Enabling btnCheckSends marks the round as running, which blocks player deletion
                ' and allows pause and resume.
                btnCheckSends.Enabled = True
                btnCheckSends.Select()

                If AutoActive = "Yes" Then
                    'Auto countdown here
                    Call DapiSpeak("* Auto Countdown is " & AutoCountdown & " Seconds *", 5000)
                End If
                ' With AutoCountdown 30 and lblTimer enabled, the label reads 29 after the
                ' one-second Delay, and Timer1 ticks it on from there. With lblTimer disabled,
                ' Timer1 stays stopped and 30 remains.
                lblTime.Text = AutoCountdown
                Call Delay(1)
                If lblTimer.Enabled = True Then
                    Timer1.Start()
                    lblTime.Text = lblTime.Text - 1
                Else
                    Timer1.Stop()
                End If
            End If
        End If
        ' Start a round with the loaded riddle.
        If btnNextRound.Text = "Send Riddle" Then
            ' Same round start as New Round, reached after Load Riddle. It sets the text to Repeat
            ' Riddle, so the Load Riddle check below does not fire in this click.
            eachRound = CDbl(lblRound.Text) + 1
            lblRound.Text = eachRound
            'store current round to settings for recovery
            My.Settings.currentRound = eachRound
            My.Settings.Save()
            numRounds = My.Settings.Rounds
            lblRounds.Text = numRounds
            'clean up the interface
            btnStartGame.Enabled = False
            btnNextRound.Enabled = True
            btnNextRound.Text = "Repeat Riddle"
            btnAskForRegisters.Enabled = False
            btnGetRegisters.Enabled = False
            btnCheckSends.Enabled = False
            btnDPCaller.Enabled = True
            btnDPWinners.Enabled = True
            btnListScores.Enabled = True
            Call DapiSpeak("* Starting Round " & eachRound & " of " & numRounds & " *", 5000)
            Call Delay(TalkDelay)
            Call DapiSpeak("Riddle Me This:", 5000)
            Call Delay(TalkDelay)
            Dim reader As New System.IO.StringReader(rtbRiddle.Text)
            Dim line As String
            line = reader.ReadLine()
            Do While (Not line Is Nothing)
                Call DapiSpeak(line, 5000)
                Call Delay(TalkDelay)
                line = reader.ReadLine()
            Loop

            Call DapiSpeak("***", 5000)
            Call Delay(TalkDelay)
            Call DapiSpeak("Please send in your answer to me in ESP.", 5000)
            Call Delay(TalkDelay)
            Call DapiSpeak("Only your last answer submitted will count.", 5000)
            Call Delay(TalkDelay)

            intRound += 1
            btnCheckSends.Enabled = True
            btnCheckSends.Select()

            If AutoActive = "Yes" Then
                'Auto countdown here
                Call DapiSpeak("* Auto Countdown is " & AutoCountdown & " Seconds *", 5000)
            End If
            lblTime.Text = AutoCountdown
            Call Delay(1)
            If lblTimer.Enabled = True Then
                Timer1.Start()
                lblTime.Text = lblTime.Text - 1
            Else
                Timer1.Stop()
            End If
        End If
        ' Load the next riddle.
        If btnNextRound.Text = "Load Riddle" Then
            LoadRiddle()
            btnNextRound.Text = "Send Riddle"
        End If
    End Sub

    ''' <summary>
    ''' Timer1.Enabled decides between stop and start, and the button text follows: Resume while
    ''' stopped, Pause while running.
    ''' </summary>
    Private Sub btnCheckSends_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCheckSends.MouseClick
        ' Example: at 6 the toggle works, while at 5 it is refused, so the last five seconds of
        ' the countdown cannot be frozen.
        If CDbl(lblTime.Text) > 5 Then
            ' AutoCountEnabled is a string setting. Any value other than "Yes" is treated as
            ' disabled and only shows the message.
            If My.Settings.AutoCountEnabled = "Yes" Then
                If Timer1.Enabled = True Then
                    Timer1.Stop()
                    Call DapiSpeak("* Auto Countdown is Paused at " & lblTime.Text & " Seconds *", 5000)
                    btnCheckSends.Text = "Resume"
                Else
                    Timer1.Start()
                    Call DapiSpeak("* Auto Countdown is Resumed at " & lblTime.Text & " Seconds *", 5000)
                    btnCheckSends.Text = "Pause"
                End If
            Else
                Dim apmessage As String
                Dim apcaption As String
                apmessage = "Auto Countdown must be enabled to pause and resume!"
                apcaption = "Auto Countdown Not Enabled!"
                MessageBox.Show(apmessage, apcaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            Call DapiSpeak("* Pause Not Allowed During Last 5 Seconds *", 5000)
        End If
    End Sub

End Class
