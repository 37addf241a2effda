' Reads a chat log and scores a riddle round. CheckSends loads the text from DapiGetText into
' RichTextBox1 and matches the latest "ESP from" answers in the current round to the players in
' ListView1. Row colours carry the verdict: SpringGreen counts as right, Red as wrong, and Window
' as not yet judged. The host can change these colours by clicking rows, and btnAwardPoints then
' scores the round, speaks the results, resets the rows and saves them. Timer1 counts lblTime
' down, and in auto mode it calls CheckSends at set times before opening the award step itself.
Imports System.Runtime.InteropServices
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub CheckSends()

        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        If ListView1.Items.Count = 0 Then
            Const Message As String = "No players in the list!"
            Const Caption As String = "Players not found!"
            MessageBox.Show(Message, Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Else

            ' The buffer holds 32678 null characters, and its length is passed alongside it to
            ' DapiGetText.
            Dim buffer As New String(ControlChars.NullChar, 32678)
            RichTextBox1.Text = DapiGetText(buffer, Len(buffer), 5000)
            Dim parts As String()
            Dim done = New List(Of String)
            Dim player As String

            ' The lines are walked from last to first, so the first answer seen for a player is
            ' their newest one. The walk stops at the latest "* Starting Round" line, which leaves
            ' answers from earlier rounds unread.
            For line As Integer = RichTextBox1.Lines.Length - 1 To 0 Step -1
                Dim currLine As String = RichTextBox1.Lines(line)
                If currLine.Contains("* Starting Round") Then Exit For
                If currLine.StartsWith("ESP from") Then
                    parts = currLine.Split(":")
                    ' Substring(9) removes the nine characters of "ESP from ". For example, "ESP
                    ' from Bob: 42" gives the player "Bob", and parts(1) gives " 42", which trims
                    ' to "42".
                    player = parts(0).Substring(9)
                    ' A player whose newest answer has already been recorded is skipped, so any
                    ' older answers from them are ignored.
                    If done.Contains(player) Then Continue For
                    For i As Integer = 0 To ListView1.Items.Count - 1
                        If ListView1.Items.Item(i).Text.Trim() = player Then
                            Dim answer As String = parts(1).Trim
                            ' Registration lines leave the inner loop without adding the player to
                            ' done. An older real answer further up the log can therefore still be
                            ' picked up.
                            If answer = My.Settings.RegisterCharacters Then Exit For
                            If answer = "Registration received!" Then Exit For
                            ' The comparison ignores case. A row whose answer does not match goes
                            ' back to Window, so the host still has to judge it.
                            If answer.ToLower = rtbAnswer.Text.ToLower Then
                                ListView1.Items.Item(i).BackColor = Color.SpringGreen
                            Else
                                ListView1.Items.Item(i).BackColor = SystemColors.Window
                            End If
                            ListView1.Items.Item(i).SubItems(2).Text = answer
                            done.Add(player)
                        End If
                    Next
                End If
            Next

        End If

    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ' Clicks only change colours while the award step is open.
        If btnAwardPoints.Enabled = False Then Exit Sub
        For Each item As ListViewItem In ListView1.SelectedItems
            ' Each click moves a selected row from Window to SpringGreen, then to Red, then back
            ' to Window.
            If item.BackColor = SystemColors.Window Then
                item.BackColor = Color.SpringGreen
            ElseIf item.BackColor = Color.SpringGreen Then
                item.BackColor = Color.Red
            Else : item.BackColor = SystemColors.Window
            End If
        Next
        btnAwardPoints.Focus()
    End Sub

    ''' <summary>
    ''' This handler and btnWrong_MouseClick do the same thing, and neither has a Handles clause in
    ''' this file.
    ''' </summary>
    Private Sub btnRight_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        btnAwardPoints.Enabled = True
        btnAwardPoints.BackColor = Color.LightSkyBlue
        btnCheckSends.Enabled = False
    End Sub

    Private Sub btnWrong_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        btnAwardPoints.Enabled = True
        btnAwardPoints.BackColor = Color.LightSkyBlue
        btnCheckSends.Enabled = False
    End Sub

    Private Sub btnAwardPoints_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnAwardPoints.MouseClick
        ' A single Window-coloured row blocks the award, so every row must be judged green or red
        ' first.
        Dim whiteCount = 0
        For i As Integer = 0 To ListView1.Items.Count - 1
            Dim Litem As ListViewItem = ListView1.Items(i)
            If Litem.BackColor = SystemColors.Window Then
                whiteCount += 1
            End If
        Next
        If whiteCount > 0 Then
            Const Message As String = "There are still white answers to evaluate!"
            Const Caption As String = "Answers to Evaluate!"
            MessageBox.Show(Message, Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            DapiSpeak("The Correct Answer for Round " & My.Settings.currentRound & " is...", 5000)
            Delay(TalkDelay)
            DapiSpeak(rtbAnswer.Text, 5000)
            Delay(TalkDelay)
            DapiSpeak("The Following Players Answered Correctly...", 5000)
            Delay(TalkDelay)

            Dim scoreCount As Integer = 0

            For Each item As ListViewItem In ListView1.Items
                If item.BackColor = Color.SpringGreen Then
                    ' The score column is read with CInt and raised by one, and the number is
                    ' turned back into text when it is assigned.
                    item.SubItems(1).Text = CInt(item.SubItems(1).Text) + 1
                    scoreCount += 1
                    DapiSpeak(item.SubItems(0).Text, 5000)
                    Delay(TalkDelay)
                End If
            Next
            ' The loop above has only spoken names, so an empty result needs its own announcement.
            If scoreCount = 0 Then
                DapiSpeak("* No Player got the Answer this Round *", 5000)
            End If


            DapiSpeak("* End of List *", 5000)

            ' This sets the buttons back up for loading the next riddle.
            btnAskForRegisters.Enabled = True
            btnGetRegisters.Enabled = True
            btnNextRound.Enabled = True
            btnNextRound.Text = "Load Riddle"
            btnCheckSends.Enabled = False
            btnAwardPoints.Enabled = False
            btnAwardPoints.BackColor = SystemColors.Control
            btnNextRound.Focus()

            ' The answers are cleared before the file is written, so the third field of every
            ' saved line is empty.
            For Each item As ListViewItem In ListView1.Items
                item.SubItems(2).Text = ""
                item.BackColor = SystemColors.Window
            Next
            Try
                ' File.CreateText replaces the file each time, writing one line per row in the
                ' form name|score||.
                Using swScores As StreamWriter = File.CreateText(Application.StartupPath & "\RiddleMeThis.rbu")

                    Dim line As String
                    For i As Integer = 0 To ListView1.Items.Count - 1
                        Dim item As ListViewItem = ListView1.Items(i)
                        line = item.SubItems(0).Text & "|" & item.SubItems(1).Text & "|" & item.SubItems(2).Text & "|"

                        swScores.WriteLine(line)
                    Next
                End Using
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If


    End Sub

#Region "Menu Items"
    Private Sub AboutRiddleMeThisToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutRiddleMeThisToolStripMenuItem1.Click
        Form2.ShowDialog()
    End Sub

    Private Sub ExitToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem2.Click
        Me.Close()
    End Sub
#End Region

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Auto mode is on only when AutoActive is exactly the string "Yes".
        If AutoActive = "Yes" Then
            ' VB converts the label text to a number and back, so the text must always be numeric.
            lblTime.Text -= 1
            ' At 30 and 15 seconds left, CheckSends updates the list partway through the
            ' countdown.
            If lblTime.Text = 30 Then
                DapiSpeak("* Auto Countdown 30 Seconds *", 5000)
                Delay(TalkDelay)
                CheckSends()
            End If
            If lblTime.Text = 15 Then
                DapiSpeak("* Auto Countdown 15 Seconds *", 5000)
                Delay(TalkDelay)
                CheckSends()
            End If
            ' At 5 the remaining numbers are all spoken inside this single tick, with Delay(1)
            ' between them. The timer is then stopped so the tick does not run again.
            If lblTime.Text = 5 Then
                DapiSpeak("* Auto Countdown 5... *", 5000)
                Delay(1)
                DapiSpeak("* 4 *", 5000)
                Delay(1)
                DapiSpeak("* 3 *", 5000)
                Delay(1)
                DapiSpeak("* 2 *", 5000)
                Delay(1)
                DapiSpeak("* 1 *", 5000)
                Delay(1)
                Timer1.Stop()
                lblTime.Text = 0
                DapiSpeak("* Times Up! *", 5000)
                Delay(0.5)
                CheckSends()
                For Each item As ListViewItem In ListView1.Items
                    ' Rows with no captured answer are marked Red, so the white-row check in the
                    ' award step does not block.
                    If item.SubItems(2).Text = "" Then item.BackColor = Color.Red
                Next
                btnAwardPoints.Enabled = True
                btnAwardPoints.BackColor = Color.LightSkyBlue
                btnCheckSends.Enabled = False
                btnNextRound.Enabled = False
            End If
        Else

            lblTime.Text -= 1
            ' In manual mode the label wraps from -1 back to AutoCountdown, so the countdown
            ' repeats until the timer is stopped.
            If lblTime.Text = -1 Then lblTime.Text = AutoCountdown
        End If
    End Sub
End Class
