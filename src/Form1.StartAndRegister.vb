' Starts the hosting window, loads saved settings and the riddle file, and drives the opening of a
' game: announcing it, learning the host's name from the echoed banner, and registering players
' from incoming ESP lines. Screen text is pulled through DapiGetText into RichTextBox1 and scanned
' newest line first. Players collect as rows in ListView1, whose first three columns are rewritten
' to RiddleMeThis.rbu after each registration pass and each column sort. Buttons unlock in stages:
' Load leaves only Start Game usable, and Start Game unlocks registration, the caller buttons and
' score listing. Score listing, sorting and the macro buttons work from the current ListView1 rows
' and re-read the delays from My.Settings.
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Form Events"

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Initialize our world and prepare
        Dim strProgramName As String = "ProgramName"
        Call DapiStart(strProgramName)
        ' DapiStart runs before the presence check, and nothing else in Load runs when the check
        ' fails.
        If DapiIsVZThere() = False Then
            Dim strMessage As String
            Dim strTitle As String

            strMessage = "World Client is not running!"
            strTitle = "World Client not found!"
            MessageBox.Show(strMessage, strTitle, _
                                  MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' WorldNotFound is set before Close so that Form1_FormClosing returns at once, without
            ' saving the window position or asking for confirmation.
            WorldNotFound = True
            Me.Close()
            Exit Sub
        Else
            'Set the tooltips to the quick macros
            ToolTip1.SetToolTip(btnMacro1, My.Settings.MacroOne)
            ToolTip1.SetToolTip(btnMacro2, My.Settings.MacroTwo)
            ToolTip1.SetToolTip(btnMacro3, My.Settings.MacroThree)
            ToolTip1.SetToolTip(btnMacro4, My.Settings.MacroFour)
            ToolTip1.SetToolTip(btnMacro5, My.Settings.MacroFive)
            ToolTip1.SetToolTip(btnMacro6, My.Settings.MacroSix)
            ToolTip1.SetToolTip(btnMacro7, My.Settings.MacroSeven)
            ToolTip1.SetToolTip(btnMacro8, My.Settings.MacroEight)
            ToolTip1.SetToolTip(btnMacro9, My.Settings.MacroNine)

            'Read our values from settings for use
            Form3.NumericUpDownRounds.Value = My.Settings.Rounds
            ' Each setting is copied both into the value used during play and into the matching
            ' control on Form3 or Form5, so those forms show the stored values when opened.
            numRounds = My.Settings.Rounds
            lblRounds.Text = numRounds
            Form3.NumericUpDownTalkDelay.Value = My.Settings.TalkDelay
            TalkDelay = My.Settings.TalkDelay
            Form3.NumericUpDownESPDelay.Value = My.Settings.ESPDelay
            ESPDelay = My.Settings.ESPDelay
            Form3.ComboBoxAlwaysOnTop.Text = My.Settings.AlwaysOnTop
            Form3.txtRegisterCharacters.Text = My.Settings.RegisterCharacters
            Form5.TextBoxTotalJackpotAmount.Text = My.Settings.JackpotTotal
            JackpotToolStripMenuItem.Enabled = False
            AutoCountdown = My.Settings.AutoCount
            AutoActive = My.Settings.AutoCountEnabled
            Location = My.Settings.WindowPosition
            ' Only the exact strings "Yes" and "No" change TopMost; any other stored value leaves
            ' the form's current setting unchanged.
            If My.Settings.AlwaysOnTop = "Yes" Then
                TopMost = True
                AlwaysOnTopToolStripMenuItem.Checked = True
            ElseIf My.Settings.AlwaysOnTop = "No" Then
                TopMost = False
                AlwaysOnTopToolStripMenuItem.Checked = False
            End If

            'Reset all buttons to defaults
            btnStartGame.Enabled = True
            ' Only Start Game is usable until a game begins; btnStartGame_MouseClick enables the
            ' game buttons.
            btnStartGame.Select()
            btnAskForRegisters.Enabled = False
            btnGetRegisters.Enabled = False
            btnDPCaller.Enabled = False
            btnDPWinners.Enabled = False
            btnAwardPoints.Enabled = False
            btnNextRound.Enabled = False
            btnCheckSends.Enabled = False
            btnAwardPoints.Enabled = False
            btnListScores.Enabled = False
            RecoverToolStripMenuItem.Enabled = True
            TiebreakerToolStripMenuItem.Enabled = False

            'Set some GUI information such as columns, max characters
            ListView1.Columns.Item(0).Text = "Players " & " " & ListView1.Items.Count

            'Initialise Riddles
            Using MyReader As New StreamReader(Application.StartupPath & "\Riddles.txt")
                ' The file is read in blocks. A header line contains "riddle" in any case, and its
                ' second space-separated word, minus any trailing "]", is the riddle number. The
                ' first non-blank line after it is the answer, and later non-blank lines are the
                ' riddle text. For example "[Riddle 12]" splits into "[Riddle" and "12]", giving
                ' key 12.
                Dim strLine, strAnswer As String
                Dim intRiddleNumber As Integer
                Dim bFoundRiddle As Boolean
                Dim arrRiddleLines As New ArrayList
                Dim critRiddleMeThis As RiddleClass
                strLine = ""
                strAnswer = ""
                bFoundRiddle = False
                critRiddleMeThis = New RiddleClass

                'Open the riddle file and assign to arraylist
                Do Until MyReader.EndOfStream

                    'Get line
                    strLine = MyReader.ReadLine()

                    If strLine.ToLower.Contains("riddle") Then

                        'Get a riddle
                        If arrRiddleLines.Count > 0 Then
                            ' A new header closes the previous block: the RiddleClass stored under
                            ' the previous number gets its collected lines and answer, and the
                            ' buffers are reset for the next block.
                            critRiddleMeThis = dicRiddles(intRiddleNumber)
                            critRiddleMeThis.Riddle = arrRiddleLines
                            critRiddleMeThis.Answer = strAnswer
                            arrRiddleLines = New ArrayList
                            strAnswer = ""
                            bFoundRiddle = False
                        End If
                        critRiddleMeThis = New RiddleClass

                        ' The trimmed word is converted to Integer implicitly, so a header with no
                        ' second word, or a non-numeric one, throws here.
                        intRiddleNumber = strLine.Split(" ")(1).Trim("]")
                        ' The object goes into the dictionary empty and is filled in only when the
                        ' next header or the end of the file is reached.
                        dicRiddles.Add(intRiddleNumber, critRiddleMeThis)
                    ElseIf strLine <> "" Then
                        If bFoundRiddle = False Then
                            strAnswer = strLine
                            bFoundRiddle = True
                        Else
                            arrRiddleLines.Add(strLine)
                        End If
                    End If

                Loop

                'Get final riddle, then save it to our dictionary
                If arrRiddleLines.Count > 0 Then
                    critRiddleMeThis = dicRiddles(intRiddleNumber)
                    critRiddleMeThis.Riddle = arrRiddleLines
                    critRiddleMeThis.Answer = strAnswer
                    arrRiddleLines = New ArrayList
                    strAnswer = ""
                    bFoundRiddle = False
                End If

            End Using

        End If
    End Sub
    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Close our APIs
        If WorldNotFound Then
            ' Load sets WorldNotFound before closing, so this early return skips both the save and
            ' the confirmation prompt.
            Return
        End If
        ' The position is saved before the question is asked, so it is kept even if the user then
        ' cancels the close.
        My.Settings.WindowPosition = Me.Location
        My.Settings.Save()
        Dim strMessage As String
        Dim strTitle As String

        strMessage = "Are you sure you want to exit Riddle Me This?"
        strTitle = "Exit Riddle Me This?"
        Dim oResult As DialogResult = MessageBox.Show(strMessage, strTitle, _
                                  MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If oResult = Windows.Forms.DialogResult.No Then
            e.Cancel = True
            Exit Sub
        Else
            ' Only a confirmed exit stops the Dapi session; hiding and disposing the tray icon
            ' keeps it from staying in the notification area after exit.
            DapiStop()
            NotifyIcon1.Visible = False
            NotifyIcon1.Dispose()
            Me.Dispose()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Begins a game: re-reads the delays, unlocks the game buttons, resets the stored jackpot to
    ''' zero, announces the game, and reads back the chat to find who posted the banner.
    ''' </summary>
    Private Sub btnStartGame_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnStartGame.MouseClick
        Dim strMessage As String
        Dim strLines() As String
        Dim strHost As String
        Dim intLoop As Integer
        Dim strExisting As String
        Dim strResCheck As String
        Dim intIndexLine As Integer

        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        RecoverToolStripMenuItem.Enabled = False
        TiebreakerToolStripMenuItem.Enabled = True
        btnStartGame.Enabled = False
        btnAskForRegisters.Enabled = True
        btnGetRegisters.Enabled = True
        btnDPCaller.Enabled = True
        btnDPWinners.Enabled = True
        btnListScores.Enabled = True
        btnGetRegisters.Select()
        JackpotToolStripMenuItem.Enabled = True
        ' The jackpot total is zeroed and saved at every new game, and Form5's text box is
        ' refreshed to match.
        My.Settings.JackpotTotal = 0
        My.Settings.Save()
        Form5.TextBoxTotalJackpotAmount.Text = My.Settings.JackpotTotal

        strMessage = "** Riddle Me This Hoster v0.97 by QuizKeeper **"
        Call DapiSpeak(strMessage, 5000)
        Call Delay(TalkDelay)

        strMessage = "* Welcome to Riddle Me This *"
        Call DapiSpeak(strMessage, 5000)
        Call Delay(TalkDelay)

        ' A buffer of 32678 null characters is passed with its length to DapiGetText, and the
        ' returned text replaces RichTextBox1's contents.
        strExisting = New String(ControlChars.NullChar, 32678)
        RichTextBox1.Text = DapiGetText(strExisting, Len(strExisting), 5000)
        ' Scanning from the last line backwards finds the newest echo of the banner. The text
        ' before its first colon is taken as the host, so "Quizmaster: ** Riddle Me This Hoster
        ' v0.97 ..." yields "Quizmaster", which is saved for btnAskForRegisters_MouseClick.
        For intLoop = RichTextBox1.Lines.Length - 1 To 0 Step -1
            strResCheck = RichTextBox1.Lines(intLoop)
            intIndexLine = strResCheck.IndexOf("** Riddle Me This Hoster v0.97")
            If intIndexLine <> -1 Then

                strLines = strResCheck.Split(":")
                strHost = strLines(0)
                My.Settings.RiddleMeThisHost = strHost
                My.Settings.Save()
                strMessage = "Your Host is " & strHost
                Call DapiSpeak(strMessage, 5000)
                Call Delay(TalkDelay)

                ' Only the newest banner line is used.
                Exit For

            End If
        Next intLoop
        ' The Riddles setting is cleared at the start of every game.
        My.Settings.Riddles = ""

        strMessage = "Please ESP me a " & ControlChars.Quote & My.Settings.RegisterCharacters & ControlChars.Quote & " to Register"
        Call DapiSpeak(strMessage, 5000)
    End Sub

    ''' <summary>
    ''' Repeats the welcome, the host name saved by btnStartGame_MouseClick and the registration
    ''' prompt, then moves focus back to the register button.
    ''' </summary>
    Private Sub btnAskForRegisters_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnAskForRegisters.MouseClick
        Dim strMessage As String

        'Repeat the questions if required
        strMessage = "* Welcome to Riddle Me This *"
        Call DapiSpeak(strMessage, 5000)
        Call Delay(TalkDelay)
        strMessage = "Your Host is " & My.Settings.RiddleMeThisHost
        Call DapiSpeak(strMessage, 5000)
        Call Delay(TalkDelay)

        strMessage = "Please ESP me a " & ControlChars.Quote & My.Settings.RegisterCharacters & ControlChars.Quote & " to Register"
        Call DapiSpeak(strMessage, 5000)
        btnGetRegisters.Select()
    End Sub

    ''' <summary>
    ''' Registers players: every ESP since the most recent game start that contains the register
    ''' characters adds its sender to ListView1 once, with zero points. Each new player is sent a
    ''' confirmation ESP, and the whole list is then saved to the backup file.
    ''' </summary>
    Private Sub btnGetRegisters_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnGetRegisters.MouseClick
        Dim intLoop As Integer
        Dim strExisting As String
        Dim intIndex As Integer
        Dim strResCheck As String
        Dim intIndexLine As Integer
        Dim intIndexReboot As Integer
        Dim intIndexRiddleReboot As Integer
        Dim strPlayer As String
        Dim arrResponse() As String
        Dim bIsPlayerFound As Boolean
        Dim intLoopCount As Integer
        Dim itmNewItem As ListViewItem
        Dim strUData As String
        Dim swWriter As StreamWriter
        Dim itmCurrentItem As ListViewItem

        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        btnAskForRegisters.Select()

        btnNextRound.Enabled = True
        btnNextRound.Select()

        'Get existing data written on screen, remove empty lines and see if we can find Glitches 
        'or other valid ESPs
        strExisting = New String(ControlChars.NullChar, 32678)
        RichTextBox1.Text = DapiGetText(strExisting, Len(strExisting), 5000)
        ' The scan runs newest line first and stops at the first deletion notice, "<system>: From"
        ' line or hoster banner, so lines from before the current game are not read.
        For intLoop = RichTextBox1.Lines.Length - 1 To 0 Step -1
            strResCheck = RichTextBox1.Lines(intLoop)
            ' The register characters may appear anywhere in the line, in any letter case.
            intIndex = strResCheck.IndexOf(My.Settings.RegisterCharacters, StringComparison.CurrentCultureIgnoreCase)
            intIndexLine = strResCheck.IndexOf("has been deleted from the game x")
            If intIndexLine <> -1 Then
                'My reboot detected, dump the loop entirely.
                Exit For
            End If
            intIndexReboot = strResCheck.IndexOf("<system>: From")
            If intIndexReboot <> -1 Then
                'My reboot detected, dump the loop entirely.
                Exit For
            End If
            intIndexRiddleReboot = strResCheck.IndexOf("** Riddle Me This Hoster v0.97")
            If intIndexRiddleReboot <> -1 Then
                'My reboot detected, dump the loop entirely.
                Exit For
            End If
            If intIndex <> -1 Then
                ' Lines starting "ESP to" are skipped even when they contain the characters; only
                ' "ESP from" lines register anyone.
                If strResCheck.StartsWith("ESP to") Then
                    Continue For
                End If
                If strResCheck.StartsWith("ESP from") Then
                    'The ESP is from
                    arrResponse = strResCheck.Split(":")
                    ' The sender is the text between the nine-character "ESP from " prefix and the
                    ' first colon, so "ESP from Sam: r" gives "Sam".
                    strPlayer = arrResponse(0).Substring(9)

                    'First check if the player is already registered
                    bIsPlayerFound = False
                    ' Matching on the exact name text means repeat ESPs from an already listed
                    ' sender add no second row and send no second confirmation.
                    For intLoopCount = 0 To ListView1.Items.Count - 1
                        If ListView1.Items(intLoopCount).Text = strPlayer Then
                            bIsPlayerFound = True
                            Exit For
                        End If
                    Next intLoopCount

                    'If he is not found, let's add him. Make sure to record in file
                    If bIsPlayerFound = False Then
                        ' New rows hold the name, "0" points, an empty third column and "0" in the
                        ' fourth; score listing reads points from column 1.
                        itmNewItem = New ListViewItem(strPlayer)
                        itmNewItem.SubItems.Add("0")
                        itmNewItem.SubItems.Add("")
                        itmNewItem.SubItems.Add("0")
                        ListView1.Items.Add(itmNewItem)

                        'Key in his name with a fart
                        Call DapiESP(strPlayer, "Registration received!", 5000)
                        ' ESPDelay spaces out confirmations when several players register in one
                        ' pass.
                        Call Delay(ESPDelay)
                    End If
                End If
            End If
        Next intLoop

        ' The header keeps a live player count, e.g. "Players  4".
        ListView1.Columns.Item(0).Text = "Players " & " " & ListView1.Items.Count

        Try
            ' CreateText overwrites the backup each time with one line per player holding the
            ' first three columns, e.g. "Sam|0||"; the fourth column is not written.
            swWriter = IO.File.CreateText(Application.StartupPath & "\RiddleMeThis.rbu")
            Using swWriter

                'Save the players
                For intLoopCount = 0 To ListView1.Items.Count - 1
                    itmCurrentItem = ListView1.Items(intLoopCount)
                    strUData = itmCurrentItem.SubItems.Item(0).Text & "|" & _
                                     itmCurrentItem.SubItems.Item(1).Text & "|" & _
                                     itmCurrentItem.SubItems.Item(2).Text & "|"
                    swWriter.WriteLine(strUData)
                Next
            End Using
        Catch oError As Exception
            ' A failed write is only reported; the rows already added to ListView1 stay.
            MessageBox.Show(oError.Message)
        End Try

    End Sub

#Region "ESP Functions"
    Private Sub btnListPlayers_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    ''' <summary>
    ''' Speaks every player's total in descending order of points, adding "tie" to each score that
    ''' more than one player shares. An empty list stops with a warning before anything is spoken.
    ''' </summary>
    Private Sub btnListScores_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnListScores.MouseClick
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay

        Dim strMessage As String
        Dim strTitle As String
        If ListView1.Items.Count = 0 Then
            strMessage = "No players in the list!"
            strTitle = "Players not found!"
            MessageBox.Show(strMessage, strTitle, _
                                  MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        strMessage = "Total Points... "
        Call DapiSpeak(strMessage, 5000)
        Call Delay(TalkDelay)

        Try

            Dim alPointSort As New ArrayList
            Dim lvTmp As New ListView
            ' dCounter maps each points value to the number of players holding it; the column text
            ' is converted to its Integer key.
            Dim dCounter As New Dictionary(Of Integer, Integer)
            Dim intCount, intTie, intSortCount, intLastPoints As Integer

            ' Each row is cloned into lvTmp so matched rows can be removed one by one without
            ' touching ListView1.
            For Each itmPoint As ListViewItem In ListView1.Items
                'Add points into arraylist
                alPointSort.Add(CInt(itmPoint.SubItems(1).Text))

                'Add records into a temp listview
                lvTmp.Items.Add(itmPoint.Clone())

                If dCounter.ContainsKey(itmPoint.SubItems(1).Text) Then

                    'Already exist. Add by one
                    intCount = dCounter(itmPoint.SubItems(1).Text)
                    intCount = intCount + 1
                    dCounter(itmPoint.SubItems(1).Text) = intCount
                Else

                    'Not in list, add as 1 count in total
                    dCounter.Add(itmPoint.SubItems(1).Text, 1)
                End If
            Next

            'Sort the items
            alPointSort.Sort()

            'Reverse the items so it's descending
            alPointSort.Reverse()

            intLastPoints = 0
            intTie = 0
            Dim arrAll As New List(Of String)

            'Get the players in the sorted order
            For intSortCount = 0 To alPointSort.Count - 1

                'find the player in listview with points
                Dim itmPlayer As ListViewItem
                ' Removing the returned row from lvTmp stops it from being returned again for an
                ' equal score, so each tied player is spoken once.
                itmPlayer = FindItemWithScore(lvTmp, alPointSort(intSortCount))

                lvTmp.Items.RemoveAt(itmPlayer.Index)

                If intLastPoints <> CInt(alPointSort(intSortCount)) Then
                    intLastPoints = alPointSort(intSortCount)
                    intTie = intTie + 1
                End If

                'Save the place, player name and points
                arrAll.Add(itmPlayer.SubItems(0).Text & " = " & itmPlayer.SubItems(1).Text)
            Next
            Dim intThisCount As Integer

            For Each s As String In arrAll
                'Something like Billy = 3 comes to once, we need to check the count and see if the dictionary
                'list should be checked for a tie
                Dim splitCheck() As String = s.Split("=")
                ' The points part after "=" is trimmed and looked up in dCounter. With scores 5, 3
                ' and 3, this speaks "A = 5", then "B = 3  tie" and "C = 3  tie".
                intThisCount = dCounter(splitCheck(1).Trim)

                If intThisCount > 1 Then
                    strMessage = s & "  tie"
                    Call DapiSpeak(strMessage, 5000)
                    Call Delay(TalkDelay)
                Else
                    Call DapiSpeak(s, 5000)
                    Call Delay(TalkDelay)
                End If
            Next

            strMessage = "** End of Points **"
            Call DapiSpeak(strMessage, 5000)
        Catch ex As Exception
            ' Any failure, including a points value that is not a whole number, stops the listing
            ' at that point and shows a message box.
            MessageBox.Show("Error reading file." & ex.Message)
        End Try
        
    End Sub
#End Region

    ''' <summary>
    ''' Columns with zero width stay hidden, because any attempt to resize them is cancelled.
    ''' </summary>
    Private Sub ListView1_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles ListView1.ColumnWidthChanging
        If ListView1.Columns.Item(e.ColumnIndex).Width = 0 Then
            e.Cancel = True
            e.NewWidth = ListView1.Columns.Item(e.ColumnIndex).Width
        End If
    End Sub

    ''' <summary>
    ''' Sorts ListView1 by the clicked column, but only while btnAskForRegisters is enabled.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        If btnAskForRegisters.Enabled = False Then
            Exit Sub
        End If
        ' Sorting is cleared first so the built-in order does not compete with the comparer
        ' assigned below.
        ListView1.Sorting = SortOrder.None

        Dim new_sorting_column As ColumnHeader = ListView1.Columns(e.Column)
        Dim SortOrder1 As SortOrder
        ' The header prefix records the current direction, and "> " means ascending. The first
        ' click ever sorts descending, a repeat click on the same column flips the direction, and
        ' moving to another column sorts ascending.
        If m_SortingColumn Is Nothing Then
            SortOrder1 = System.Windows.Forms.SortOrder.Descending

        Else

            If new_sorting_column.Equals(m_SortingColumn) Then

                If m_SortingColumn.Text.StartsWith("> ") Then
                    SortOrder1 = System.Windows.Forms.SortOrder.Descending
                Else
                    SortOrder1 = System.Windows.Forms.SortOrder.Ascending
                End If

            Else
                SortOrder1 = System.Windows.Forms.SortOrder.Ascending
            End If

            ' The two-character marker is stripped from the previously sorted header before the
            ' new header is marked.
            m_SortingColumn.Text = m_SortingColumn.Text.Substring(2)

        End If

        m_SortingColumn = new_sorting_column


        If SortOrder1 = SortOrder.Ascending Then
            m_SortingColumn.Text = "> " & m_SortingColumn.Text

        Else
            m_SortingColumn.Text = "< " & m_SortingColumn.Text
        End If

        ' After the new order is applied, the rows are written to the same backup file that
        ' registration uses, so the file follows the displayed order.
        ListView1.ListViewItemSorter = New clsListviewSorter(e.Column, SortOrder1)

        ListView1.Sort()

        Dim swWriter As StreamWriter
        Dim intLoop As Integer
        Dim itmCurrentItem As ListViewItem
        Dim strUData As String

        Try
            ' Same format as registration: name, points and third column, separated by "|", one
            ' line per row.
            swWriter = IO.File.CreateText(Application.StartupPath & "\RiddleMeThis.rbu")
            Using swWriter

                'Save the players
                For intLoop = 0 To ListView1.Items.Count - 1
                    itmCurrentItem = ListView1.Items(intLoop)
                    strUData = itmCurrentItem.SubItems.Item(0).Text & "|" & _
                                     itmCurrentItem.SubItems.Item(1).Text & "|" & _
                                     itmCurrentItem.SubItems.Item(2).Text & "|"
                    swWriter.WriteLine(strUData)
                Next
            End Using
        Catch oError As Exception
            MessageBox.Show(oError.Message)
        End Try
    End Sub

    Private Sub MacroSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MacroSettingsToolStripMenuItem.Click
        Form4.ShowDialog()
    End Sub

    ''' <summary>
    ''' Speaks the MacroOne text line by line, waiting TalkDelay after each line. ReadLine returns
    ''' Nothing at the end of the text, so an empty macro speaks nothing.
    ''' </summary>
    Private Sub btnMacro1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro1.MouseClick
        Dim stringLineReader As StringReader
        Dim strLine As String

        'Setup Delays 
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        stringLineReader = New StringReader(My.Settings.MacroOne)

        While True
            strLine = stringLineReader.ReadLine()
            If strLine Is Nothing Then
                Exit While
            End If
            Call DapiSpeak(strLine, 5000)
            Call Delay(TalkDelay)
        End While

    End Sub
    ''' <summary>
    ''' Works like btnMacro1_MouseClick, but reads the MacroTwo text.
    ''' </summary>
    Private Sub btnMacro2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro2.MouseClick
        Dim stringLineReader As StringReader
        Dim strLine As String

        'Setup Delays 
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        stringLineReader = New StringReader(My.Settings.MacroTwo)

        While True
            strLine = stringLineReader.ReadLine()
            If strLine Is Nothing Then
                Exit While
            End If
            Call DapiSpeak(strLine, 5000)
            Call Delay(TalkDelay)
        End While

    End Sub

    ''' <summary>
    ''' Works like btnMacro1_MouseClick, but reads the MacroThree text.
    ''' </summary>
    Private Sub btnMacro3_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro3.MouseClick
        Dim stringLineReader As StringReader
        Dim strLine As String

        'Setup Delays 
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        stringLineReader = New StringReader(My.Settings.MacroThree)

        While True
            strLine = stringLineReader.ReadLine()
            If strLine Is Nothing Then
                Exit While
            End If
            Call DapiSpeak(strLine, 5000)
            Call Delay(TalkDelay)
        End While

    End Sub

End Class
