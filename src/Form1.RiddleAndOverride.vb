' Holds an ArrayList with an answer string as a riddle, and a menu handler that stops the round
' timer, resets the buttons and clears the list rows so a riddle can be loaded next.
Imports System.Xml.Serialization
Imports System.Collections

Partial Public Class Form1
  Inherits System.Windows.Forms.Form

  Public Class RiddleClass
    Private _Riddle As ArrayList
    Private _Answer As String
    Public Sub New()
      ' Riddle starts as an empty list rather than Nothing, so items can be added right after
      ' construction.
      Riddle = New ArrayList
    End Sub
    Property Riddle As ArrayList
      Get
        Return _Riddle
      End Get
      Set(ByVal value As ArrayList)
        _Riddle = value
      End Set
    End Property
    Property Answer As String
      Get
        Return _Answer
      End Get
      Set(ByVal value As String)
        _Answer = value
      End Set
    End Property
  End Class

  Private Sub OverrideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OverrideToolStripMenuItem.Click
    ' Both delays are reread from settings on each click, so changed settings apply at the next
    ' override.
    TalkDelay = My.Settings.TalkDelay
    ESPDelay = My.Settings.ESPDelay
    DapiSpeak("* Host Overrides Round *", 5000)
    Module1.Delay(TalkDelay)
    Timer1.Stop()
    lblTime.Text = 0
    btnAskForRegisters.Enabled = True
    btnGetRegisters.Enabled = True
    btnNextRound.Enabled = True
    btnNextRound.Text = "Load Riddle"
    btnCheckSends.Enabled = False
    btnAwardPoints.Enabled = False
    btnAwardPoints.BackColor = SystemColors.Control
    btnNextRound.Focus()
    ' Empties the third subitem of each row and restores the default background; every row needs
    ' at least three subitems or indexing throws.
    For Each li As ListViewItem In ListView1.Items
      li.SubItems(2).Text = ""
      li.BackColor = SystemColors.Window
    Next
  End Sub

End Class
