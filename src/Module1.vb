''' <summary>
''' Program-wide values that Form1 and Form3 set and read, and the wait between announcements.
''' </summary>
Module Module1

    Public numRounds As Integer
    Public TalkDelay As Double
    Public ESPDelay As Double
    Public TopNumPlayers As Integer
    Public AutoCountdown As Integer
    ''' <summary>"Yes" or "No", from My.Settings.AutoCountEnabled.</summary>
    Public AutoActive As String

    ''' <summary>
    ''' Waits the given number of seconds while the window keeps handling its events, so the
    ''' countdown timer and clicks go on between announcements.
    ''' </summary>
    Public Sub Delay(ByVal seconds As Double)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do While watch.Elapsed.TotalSeconds < seconds
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' The first row of the view whose points column holds the score, or Nothing. Only that column
    ''' is compared, so a name or an answer that starts with the same digits is never taken for it.
    ''' </summary>
    Public Function FindItemWithScore(ByVal view As ListView, ByVal score As Integer) As ListViewItem
        For Each item As ListViewItem In view.Items
            If CInt(item.SubItems(1).Text) = score Then Return item
        Next
        Return Nothing
    End Function

End Module
