''' <summary>
''' A settings dialog: on load it copies each stored value from My.Settings into its controls, and
''' on save it writes each control back to My.Settings, mirrors most values into shared variables,
''' updates Form1's rounds label, timer labels and topmost state, then persists and closes. Cancel
''' closes without writing anything, so unsaved edits are lost.
''' </summary>
Public Class Form3
    Private Sub btnSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSettings.Click
        My.Settings.Rounds = NumericUpDownRounds.Value
        numRounds = NumericUpDownRounds.Value
        Form1.lblRounds.Text = numRounds

        My.Settings.TalkDelay = NumericUpDownTalkDelay.Value
        TalkDelay = NumericUpDownTalkDelay.Value

        My.Settings.ESPDelay = NumericUpDownESPDelay.Value
        ESPDelay = NumericUpDownESPDelay.Value

        My.Settings.TopNumPlayers = NumericUpDownTopPlayers.Value
        TopNumPlayers = NumericUpDownTopPlayers.Value

        My.Settings.AutoCount = NumericUpDownAutoCountdown.Value
        AutoCountdown = NumericUpDownAutoCountdown.Value

        My.Settings.AutoCountEnabled = ComboBoxAutoCountdown.Text
        AutoActive = ComboBoxAutoCountdown.Text

        My.Settings.TimerEnabled = ComboBoxTimerEnabled.Text
        ' Only the exact texts "Yes" or "No" change Form1's timer labels; any other typed text is
        ' still saved above but leaves the labels as they were.
        If ComboBoxTimerEnabled.Text = "Yes" Then
            Form1.lblTimer.Enabled = True
            Form1.lblTime.Enabled = True
        ElseIf ComboBoxTimerEnabled.Text = "No" Then
            Form1.lblTimer.Enabled = False
            Form1.lblTime.Enabled = False
        End If

        My.Settings.AlwaysOnTop = ComboBoxAlwaysOnTop.Text
        My.Settings.RegisterCharacters = txtRegisterCharacters.Text
        ' An empty text box compares equal to Nothing in VB string comparison, so "$" is put into
        ' both the box and the setting before saving.
        If My.Settings.RegisterCharacters = Nothing Then
            txtRegisterCharacters.Text = "$"
            My.Settings.RegisterCharacters = txtRegisterCharacters.Text
        End If

        If ComboBoxAlwaysOnTop.Text = "Yes" Then
            Form1.TopMost = True
            Form1.AlwaysOnTopToolStripMenuItem.Checked = True
        ElseIf ComboBoxAlwaysOnTop.Text = "No" Then
            Form1.TopMost = False
            Form1.AlwaysOnTopToolStripMenuItem.Checked = False
        End If

        ' All assignments above live only in memory until this call writes them to storage.
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub btnCancelSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelSettings.Click
        Me.Close()
    End Sub

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnSaveSettings.Select()
        NumericUpDownRounds.Value = My.Settings.Rounds
        NumericUpDownTalkDelay.Value = My.Settings.TalkDelay
        NumericUpDownESPDelay.Value = My.Settings.ESPDelay
        NumericUpDownTopPlayers.Value = My.Settings.TopNumPlayers
        NumericUpDownAutoCountdown.Value = My.Settings.AutoCount
        ComboBoxAutoCountdown.Text = My.Settings.AutoCountEnabled
        ComboBoxTimerEnabled.Text = My.Settings.TimerEnabled
        ComboBoxAlwaysOnTop.Text = My.Settings.AlwaysOnTop
        txtRegisterCharacters.Text = My.Settings.RegisterCharacters
    End Sub
End Class
