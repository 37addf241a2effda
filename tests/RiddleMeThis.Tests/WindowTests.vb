''' <summary>
''' These tests drive the menu items and the settings, macro, jackpot and About dialogs. WithModal
''' works each modal dialog that a menu choice opens. Calling Settings.Reload before an assertion
''' rereads the stored settings, so a value that survives the reload was saved, not just held in
''' memory. Exit asks first and, on Yes, stores the window position. The jackpot test spans two
''' sessions, so the stored total can be seen feeding the next start.
''' </summary>
Public Class WindowTests

    <Fact>
    Public Sub AlwaysOnTopTogglesAndIsKept()
        Using g As New Game()
            Game.Choose(g.Form.AlwaysOnTopToolStripMenuItem)
            Assert.True(g.Form.TopMost)
            Assert.True(g.Form.AlwaysOnTopToolStripMenuItem.Checked)
            ' Reload drops the in-memory values and rereads the saved ones, so "Yes" proves the
            ' toggle was saved at once.
            Riddle_Me_This.My.Settings.Reload()
            Assert.Equal("Yes", Riddle_Me_This.My.Settings.AlwaysOnTop)
            Game.Choose(g.Form.AlwaysOnTopToolStripMenuItem)
            Assert.False(g.Form.TopMost)
            Assert.Equal("No", Riddle_Me_This.My.Settings.AlwaysOnTop)
        End Using
    End Sub

    <Fact>
    Public Sub GameSettingsSavesOrCancels()
        Using g As New Game()
            Dim shown As Decimal
            ' The first lambda fills in the dialog opened by the menu choice in the second,
            ' reading the shown rounds before changing them.
            Game.WithModal(Sub(f)
                               Dim s = DirectCast(f, Form3)
                               shown = s.NumericUpDownRounds.Value
                               s.NumericUpDownRounds.Value = 5
                               s.ComboBoxAlwaysOnTop.Text = "Yes"
                               ' An empty register field is saved as "$", as the assertion below
                               ' shows.
                               s.txtRegisterCharacters.Text = ""
                               s.btnSaveSettings.PerformClick()
                           End Sub, Sub() Game.Choose(g.Form.GameSettingsToolStripMenuItem))
            Assert.Equal(15D, shown)
            Assert.Equal(5, Riddle_Me_This.My.Settings.Rounds)
            Assert.Equal("5", g.Form.lblRounds.Text)
            Assert.True(g.Form.TopMost)
            Assert.Equal("$", Riddle_Me_This.My.Settings.RegisterCharacters)

            Game.WithModal(Sub(f)
                               Dim s = DirectCast(f, Form3)
                               ' Cancel discards the 9, so Rounds keeps the 5 saved earlier.
                               s.NumericUpDownRounds.Value = 9
                               s.btnCancelSettings.PerformClick()
                           End Sub, Sub() Game.Choose(g.Form.GameSettingsToolStripMenuItem))
            Assert.Equal(5, Riddle_Me_This.My.Settings.Rounds)
        End Using
    End Sub

    <Fact>
    Public Sub AMacroWrittenInItsDialogIsSpokenLineByLine()
        Using g As New Game()
            Game.WithModal(Sub(f)
                               Dim m = DirectCast(f, Form4)
                               ' The macro holds two lines joined by vbCrLf. The tooltip shows the
                               ' whole text, while clicking the button posts each line as its own
                               ' host message.
                               m.txtMacro2.Text = "Welcome all!" & vbCrLf & "Good luck."
                               m.btnSaveMacros.PerformClick()
                           End Sub, Sub() Game.Choose(g.Form.MacroSettingsToolStripMenuItem))
            Assert.Equal("Welcome all!" & vbCrLf & "Good luck.", g.Form.ToolTip1.GetToolTip(g.Form.btnMacro2))
            Game.Click(g.Form.btnMacro2)
            Assert.Equal(Game.Host("Welcome all!", "Good luck."), Game.Chat)

            ' Reloading first means the reopened dialog shows the saved macro. Cancel then leaves
            ' "Changed" unsaved.
            Riddle_Me_This.My.Settings.Reload()
            Dim shown As String = Nothing
            Game.WithModal(Sub(f)
                               Dim m = DirectCast(f, Form4)
                               shown = m.txtMacro2.Text
                               m.txtMacro2.Text = "Changed"
                               m.btnCancelMacros.PerformClick()
                           End Sub, Sub() Game.Choose(g.Form.MacroSettingsToolStripMenuItem))
            Assert.Equal("Welcome all!" & vbCrLf & "Good luck.", shown)
            Assert.Equal("Welcome all!" & vbCrLf & "Good luck.", Riddle_Me_This.My.Settings.MacroTwo)
        End Using
    End Sub

    <Fact>
    Public Sub TheJackpotIsSetInItsDialogAndResetByStartGame()
        Using g As New Game()
            Game.Click(g.Form.btnStartGame)
            Game.Choose(g.Form.JackpotToolStripMenuItem)
            ' The jackpot dialog is used through its default instance. The menu choice returns
            ' without blocking, so the test can drive the dialog directly.
            Dim jackpot = Riddle_Me_This.My.MyProject.Forms.Form5
            Assert.Equal("0", jackpot.TextBoxTotalJackpotAmount.Text)
            ' Text that is not a whole number is refused and the stored total stays 0.
            jackpot.TextBoxTotalJackpotAmount.Text = "abc"
            Assert.Equal({"The jackpot amount must be a whole number!"}, Game.Answer(DialogResult.OK, Sub() jackpot.btnSaveJackpot.PerformClick()))
            Assert.Equal(0, Riddle_Me_This.My.Settings.JackpotTotal)
            jackpot.TextBoxTotalJackpotAmount.Text = "250"
            jackpot.btnSaveJackpot.PerformClick()
            Assert.False(jackpot.Visible)
            Riddle_Me_This.My.Settings.Reload()
            Assert.Equal(250, Riddle_Me_This.My.Settings.JackpotTotal)
            ' Disposing the form ends the session without Exit, and the 250 total has already been
            ' saved.
            g.Form.Dispose()
        End Using

        Using g As New Game(restart:=True)
            ' The new session's dialog shows the stored 250 until Start Game resets it to 0.
            Assert.Equal("250", Riddle_Me_This.My.MyProject.Forms.Form5.TextBoxTotalJackpotAmount.Text)
            Game.Click(g.Form.btnStartGame)
            Assert.Equal("0", Riddle_Me_This.My.MyProject.Forms.Form5.TextBoxTotalJackpotAmount.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AboutOpensFromTheHelpAndTrayMenus()
        Using g As New Game()
            Dim shown As New List(Of String)
            Dim closeAbout = Sub(f As Form)
                                 shown.Add(f.Text)
                                 DirectCast(f, Form2).btnAboutOK.PerformClick()
                             End Sub
            ' Both About menu entries open the same dialog, whose title is "About".
            Game.WithModal(closeAbout, Sub() Game.Choose(g.Form.AboutRiddleMeThisToolStripMenuItem))
            Game.WithModal(closeAbout, Sub() Game.Choose(g.Form.AboutRiddleMeThisToolStripMenuItem1))
            Assert.Equal({"About", "About"}, shown)
        End Using
    End Sub

    <Fact>
    Public Sub ExitAsksAndSavesTheWindowPosition()
        Using g As New Game()
            g.Form.Location = New Point(40, 50)
            ' Answering No to the exit question keeps the form open.
            Assert.Equal({"Are you sure you want to exit Riddle Me This?"}, Game.Answer(DialogResult.No, Sub() Game.Choose(g.Form.ExitToolStripMenuItem)))
            Assert.True(g.Form.Visible)
            ' A second Exit entry behaves the same way and, on Yes, disposes the form.
            Game.Answer(DialogResult.Yes, Sub() Game.Choose(g.Form.ExitToolStripMenuItem2))
            Assert.True(g.Form.IsDisposed)
            Riddle_Me_This.My.Settings.Reload()
            ' The location set before exiting is stored as WindowPosition and read back after a
            ' reload.
            Assert.Equal(New Point(40, 50), Riddle_Me_This.My.Settings.WindowPosition)
            Assert.Equal("$", Riddle_Me_This.My.Settings.RegisterCharacters)
        End Using
    End Sub
End Class
