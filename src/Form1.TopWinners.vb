Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Collections.Generic

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ListTopWinnersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListTopWinnersToolStripMenuItem.Click
        ' The delays are read from My.Settings on every click, so a changed setting applies to the
        ' next reading without restarting.
        TalkDelay = My.Settings.TalkDelay
        ESPDelay = My.Settings.ESPDelay
        'declare these so you know it was actually saved.. might not need this each on is writteing to setting.
        TopNumPlayers = My.Settings.TopNumPlayers
        ' Catches a listing without players signed in.
        If ListView1.Items.Count = 0 Then
            Dim message, title As String
            ' Initialize variables.
            message = "No players in the list!"
            title = "Players not found!"
            ' Display message.
            System.Windows.Forms.MessageBox.Show(message, title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The branches for 1 to 5 differ only in how many score levels are read and in the
        ' wording. Any other setting matches no branch, and nothing is spoken or shown.
        If My.Settings.TopNumPlayers = 3 Then
            ' The intro is spoken before the Try, so it has already been heard if building the
            ' list fails.
            DapiSpeak("The Top " & My.Settings.TopNumPlayers & " Winners are... ", 5000)
            Module1.Delay(TalkDelay)
            Dim playerItem As ListViewItem
            Dim z As Integer

            Try

                ' Holds Integer scores so the sort below is numeric; sorted as text, "9" would
                ' come above "10".
                Dim templist As New ArrayList
                ' tempview holds copies of the rows. Each matched item is removed from it, so a
                ' second search for a tied score finds the next player instead of the first one
                ' again, and ListView1 stays untouched.
                Dim tempview As New ListView
                ' Keyed by score as an Integer, with the value being how many players hold that
                ' score. The SubItem text is converted to Integer on each access, so scores 10,
                ' 10, 8 give {10: 2, 8: 1}.
                Dim dictobj As New Dictionary(Of Integer, Integer)
                For Each item As ListViewItem In ListView1.Items
                    templist.Add(CInt(item.SubItems(1).Text))
                    ' Clone is needed because an item already in ListView1 cannot be added to a
                    ' second ListView; Windows Forms throws an ArgumentException.
                    tempview.Items.Add(item.Clone)
                    If dictobj.ContainsKey(item.SubItems(1).Text) Then
                        'increment key value
                        Dim dictvalue As Integer
                        dictvalue = dictobj(item.SubItems(1).Text)
                        dictvalue += 1
                        dictobj(item.SubItems(1).Text) = dictvalue
                    Else
                        dictobj.Add(item.SubItems(1).Text, 1)
                    End If
                Next

                ' sort and loop templist 
                templist.Sort()
                ' Sort is ascending, so Reverse puts the highest score first: 7, 10, 8 becomes 10,
                ' 8, 7.
                templist.Reverse()

                ' prevscore and scoreiteration turn the descending scores into rank levels. The
                ' counter rises only when the score changes, so tied players share a level. With
                ' scores 10, 10, 8, 7 and three places, the levels are 1, 1, 2, 3 and all four
                ' players are read.
                Dim prevscore As Integer = 0
                Dim scoreiteration As Integer = 0
                ' list to hold strings of final output.
                Dim mylist As New List(Of String)

                ' loop the arraylist of scores in my newly sorted order
                For z = 0 To templist.Count - 1
                    ' get tempview listview item
                    playerItem = FindItemWithScore(tempview, templist(z))
                    ' remove it from list, not needed anymore
                    tempview.Items.RemoveAt(playerItem.Index)
                    ' keep track of the iterations in the ordered score list
                    If z = 0 Or prevscore <> CInt(templist(z)) Then
                        prevscore = templist(z)
                        scoreiteration += 1
                    End If
                    ' Only levels 1 to 3 add lines here. The loop still visits every score, so
                    ' every item is still matched and removed, but nothing is added past the third
                    ' level.
                    If scoreiteration = 1 Then
                        mylist.Add(playerItem.SubItems(0).Text & " = " & playerItem.SubItems(1).Text)
                    End If
                    If scoreiteration = 2 Then
                        mylist.Add(playerItem.SubItems(0).Text & " = " & playerItem.SubItems(1).Text)
                    End If
                    If scoreiteration = 3 Then
                        mylist.Add(playerItem.SubItems(0).Text & " = " & playerItem.SubItems(1).Text)
                    End If
                Next
                ' loop my final list and read. 
                ' detect if single score is in more than one winner
                For Each str As String In mylist
                    ' Each entry is "name = score", so the trimmed part after "=" is the score
                    ' text, converted back to the Integer key when looked up.
                    Dim mystring() As String = str.Split("=")
                    ' get val of int
                    Dim myint As Integer = dictobj.Item(mystring(1).Trim)
                    ' A count above 1 means another player anywhere in the list has the same
                    ' score, so "tie" is added. Every player sharing that score gets it.
                    If myint > 1 Then
                        'read the line
                        DapiSpeak(str & "  tie", 5000)
                        Module1.Delay(TalkDelay)
                    Else
                        DapiSpeak(str, 5000)
                        Module1.Delay(TalkDelay)
                    End If
                Next

                ' output end
                DapiSpeak("** End of List **", 5000)

            Catch ex As Exception
                ' Reached, for example, when a score cannot be converted by CInt. That happens
                ' while the lists are built, before any player line is spoken, so only the intro
                ' has been heard.
                MessageBox.Show("Error reading file." & ex.Message)
            End Try

        End If

        ' Same steps as the three-place branch, reading four score levels.
        If My.Settings.TopNumPlayers = 4 Then
            DapiSpeak("The Top " & My.Settings.TopNumPlayers & " Winners are... ", 5000)
            Module1.Delay(TalkDelay)
            Dim playerItem As ListViewItem
            Dim z As Integer

            Try

                Dim templist As New ArrayList
                Dim tempview As New ListView
                Dim dictobj As New Dictionary(Of Integer, Integer)
                For Each item As ListViewItem In ListView1.Items
                    templist.Add(CInt(item.SubItems(1).Text))
                    tempview.Items.Add(item.Clone)
                    If dictobj.ContainsKey(item.SubItems(1).Text) Then
                        'increment key value
                        Dim dictvalue As Integer
                        dictvalue = dictobj(item.SubItems(1).Text)
                        dictvalue += 1
                        dictobj(item.SubItems(1).Text) = dictvalue
                    Else
                        dictobj.Add(item.SubItems(1).Text, 1)
                    End If
                Next

                ' sort and loop templist 
                templist.Sort()
                templist.Reverse()

                Dim prevscore As Integer = 0
                Dim scoreiteration As Integer = 0
                ' list to hold strings of final output.
                Dim mylist As New List(Of String)

                ' loop the arraylist of scores in my newly sorted order
                For z = 0 To templist.Count - 1
                    ' get tempview listview item
                    playerItem = FindItemWithScore(tempview, templist(z))
                    ' remove it from list, not needed anymore
                    tempview.Items.RemoveAt(playerItem.Index)
                    ' keep track of the iterations in the ordered score list
                    If z = 0 Or prevscore <> CInt(templist(z)) Then
                        prevscore = templist(z)
                        scoreiteration += 1
                    End If
                    If scoreiteration = 1 Then
                        mylist.Add(playerItem.SubItems(0).Text & " = " & playerItem.SubItems(1).Text)
                    End If
                    If scoreiteration = 2 Then
                        mylist.Add(playerItem.SubItems(0).Text & " = " & playerItem.SubItems(1).Text)
                    End If
                    If scoreiteration = 3 Then
                        mylist.Add(playerItem.SubItems(0).Text & " = " & playerItem.SubItems(1).Text)
                    End If
                    If scoreiteration = 4 Then
                        mylist.Add(playerItem.SubItems(0).Text & " = " & playerItem.SubItems(1).Text)
                    End If
                Next
                ' loop my final list and read. 
                ' detect if single score is in more than one winner
                For Each str As String In mylist
                    Dim mystring() As String = str.Split("=")
                    ' get val of int
                    Dim myint As Integer = dictobj.Item(mystring(1).Trim)
                    If myint > 1 Then
                        'read the line
                        DapiSpeak(str & "  tie", 5000)
                        Module1.Delay(TalkDelay)
                    Else
                        DapiSpeak(str, 5000)
                        Module1.Delay(TalkDelay)
                    End If
                Next

                ' output end
                DapiSpeak("** End of List **", 5000)

            Catch ex As Exception
                MessageBox.Show("Error reading file." & ex.Message)
            End Try

        End If

        ' Same steps as the three-place branch, reading five score levels.
        If My.Settings.TopNumPlayers = 5 Then
            DapiSpeak("The Top " & My.Settings.TopNumPlayers & " Winners are... ", 5000)
            Module1.Delay(TalkDelay)
            Dim playerItem As ListViewItem
            Dim z As Integer

            Try

                Dim templist As New ArrayList
                Dim tempview As New ListView
                Dim dictobj As New Dictionary(Of Integer, Integer)
                For Each item As ListViewItem In ListView1.Items
                    templist.Add(CInt(item.SubItems(1).Text))
                    tempview.Items.Add(item.Clone)
                    If dictobj.ContainsKey(item.SubItems(1).Text) Then
                        'increment key value
                        Dim dictvalue As Integer
                        dictvalue = dictobj(item.SubItems(1).Text)
                        dictvalue += 1
                        dictobj(item.SubItems(1).Text) = dictvalue
                    Else
                        dictobj.Add(item.SubItems(1).Text, 1)
                    End If
                Next

                ' sort and loop templist 
                templist.Sort()
                templist.Reverse()

                Dim prevscore As Integer = 0
                Dim scoreiteration As Integer = 0
                ' list to hold strings of final output.
                Dim mylist As New List(Of String)

                ' loop the arraylist of scores in my newly sorted order
                For z = 0 To templist.Count - 1
                    ' get tempview listview item
                    playerItem = FindItemWithScore(tempview, templist(z))
                    ' remove it from list, not needed anymore
                    tempview.Items.RemoveAt(playerItem.Index)
                    ' keep track of the iterations in the ordered score list
                    If z = 0 Or prevscore <> CInt(templist(z)) Then
                        prevscore = templist(z)
                        scoreiteration += 1
                    End If
                    If scoreiteration = 1 Then
                        mylist.Add(playerItem.SubItems(0).Text & " = " & playerItem.SubItems(1).Text)
                    End If
                    If scoreiteration = 2 Then
                        mylist.Add(playerItem.SubItems(0).Text & " = " & playerItem.SubItems(1).Text)
                    End If
                    If scoreiteration = 3 Then
                        mylist.Add(playerItem.SubItems(0).Text & " = " & playerItem.SubItems(1).Text)
                    End If
                    If scoreiteration = 4 Then
                        mylist.Add(playerItem.SubItems(0).Text & " = " & playerItem.SubItems(1).Text)
                    End If
                    If scoreiteration = 5 Then
                        mylist.Add(playerItem.SubItems(0).Text & " = " & playerItem.SubItems(1).Text)
                    End If
                Next
                ' loop my final list and read. 
                ' detect if single score is in more than one winner
                For Each str As String In mylist
                    Dim mystring() As String = str.Split("=")
                    ' get val of int
                    Dim myint As Integer = dictobj.Item(mystring(1).Trim)
                    If myint > 1 Then
                        'read the line
                        DapiSpeak(str & "  tie", 5000)
                        Module1.Delay(TalkDelay)
                    Else
                        DapiSpeak(str, 5000)
                        Module1.Delay(TalkDelay)
                    End If
                Next

                ' output end
                DapiSpeak("** End of List **", 5000)

            Catch ex As Exception
                MessageBox.Show("Error reading file." & ex.Message)
            End Try

        End If

        ' Same steps as the three-place branch, reading two score levels.
        If My.Settings.TopNumPlayers = 2 Then

            DapiSpeak("The Top " & My.Settings.TopNumPlayers & " Winners are... ", 5000)
            Module1.Delay(TalkDelay)
            Dim playerItem As ListViewItem
            Dim z As Integer

            Try
                Dim templist As New ArrayList
                Dim tempview As New ListView
                Dim dictobj As New Dictionary(Of Integer, Integer)
                For Each item As ListViewItem In ListView1.Items
                    templist.Add(CInt(item.SubItems(1).Text))
                    tempview.Items.Add(item.Clone)
                    If dictobj.ContainsKey(item.SubItems(1).Text) Then
                        'increment key value
                        Dim dictvalue As Integer
                        dictvalue = dictobj(item.SubItems(1).Text)
                        dictvalue += 1
                        dictobj(item.SubItems(1).Text) = dictvalue
                    Else
                        dictobj.Add(item.SubItems(1).Text, 1)
                    End If
                Next

                ' sort and loop templist 
                templist.Sort()
                templist.Reverse()

                Dim prevscore As Integer = 0
                Dim scoreiteration As Integer = 0
                ' list to hold strings of final output.
                Dim mylist As New List(Of String)

                ' loop the arraylist of scores in my newly sorted order
                For z = 0 To templist.Count - 1
                    ' get tempview listview item
                    playerItem = FindItemWithScore(tempview, templist(z))
                    ' remove it from list, not needed anymore
                    tempview.Items.RemoveAt(playerItem.Index)
                    ' keep track of the iterations in the ordered score list
                    If z = 0 Or prevscore <> CInt(templist(z)) Then
                        prevscore = templist(z)
                        scoreiteration += 1
                    End If
                    If scoreiteration = 1 Then
                        mylist.Add(playerItem.SubItems(0).Text & " = " & playerItem.SubItems(1).Text)
                    End If
                    If scoreiteration = 2 Then
                        mylist.Add(playerItem.SubItems(0).Text & " = " & playerItem.SubItems(1).Text)
                    End If
                Next
                ' loop my final list and read. 
                ' detect if single score is in more than one winner
                For Each str As String In mylist
                    Dim mystring() As String = str.Split("=")
                    ' get val of int
                    Dim myint As Integer = dictobj.Item(mystring(1).Trim)
                    If myint > 1 Then
                        'read the line
                        DapiSpeak(str & "  tie", 5000)
                        Module1.Delay(TalkDelay)
                    Else
                        DapiSpeak(str, 5000)
                        Module1.Delay(TalkDelay)
                    End If
                Next

                ' output end
                DapiSpeak("** End of List **", 5000)

            Catch ex As Exception
                MessageBox.Show("Error reading file." & ex.Message)
            End Try

        End If

        ' Reads only the highest score level, so every player tied for first is read, each with
        ' "tie".
        If My.Settings.TopNumPlayers = 1 Then
            ' Singular wording, unlike the other branches.
            DapiSpeak("The Top " & My.Settings.TopNumPlayers & " Winner is... ", 5000)
            Module1.Delay(TalkDelay)
            Dim playerItem As ListViewItem
            Dim z As Integer

            Try
                Dim templist As New ArrayList
                Dim tempview As New ListView
                Dim dictobj As New Dictionary(Of Integer, Integer)
                For Each item As ListViewItem In ListView1.Items
                    templist.Add(CInt(item.SubItems(1).Text))
                    tempview.Items.Add(item.Clone)
                    If dictobj.ContainsKey(item.SubItems(1).Text) Then
                        'increment key value
                        Dim dictvalue As Integer
                        dictvalue = dictobj(item.SubItems(1).Text)
                        dictvalue += 1
                        dictobj(item.SubItems(1).Text) = dictvalue
                    Else
                        dictobj.Add(item.SubItems(1).Text, 1)
                    End If
                Next

                ' sort and loop templist 
                templist.Sort()
                templist.Reverse()

                Dim prevscore As Integer = 0
                Dim scoreiteration As Integer = 0
                ' list to hold strings of final output.
                Dim mylist As New List(Of String)

                ' loop the arraylist of scores in my newly sorted order
                For z = 0 To templist.Count - 1
                    ' get tempview listview item
                    playerItem = FindItemWithScore(tempview, templist(z))
                    ' remove it from list, not needed anymore
                    tempview.Items.RemoveAt(playerItem.Index)
                    ' keep track of the iterations in the ordered score list
                    If z = 0 Or prevscore <> CInt(templist(z)) Then
                        prevscore = templist(z)
                        scoreiteration += 1
                    End If
                    If scoreiteration = 1 Then
                        mylist.Add(playerItem.SubItems(0).Text & " = " & playerItem.SubItems(1).Text)
                    End If
                Next
                ' loop my final list and read. 
                ' detect if single score is in more than one winner
                For Each str As String In mylist
                    Dim mystring() As String = str.Split("=")
                    ' get val of int
                    Dim myint As Integer = dictobj.Item(mystring(1).Trim)
                    If myint > 1 Then
                        'read the line
                        DapiSpeak(str & "  tie", 5000)
                        Module1.Delay(TalkDelay)
                    Else
                        DapiSpeak(str, 5000)
                        Module1.Delay(TalkDelay)
                    End If
                Next

                ' output end
                DapiSpeak("** End of List **", 5000)

            Catch ex As Exception
                MessageBox.Show("Error reading file." & ex.Message)
            End Try

        End If
    End Sub

End Class
