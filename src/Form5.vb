Public Class Form5
    Private Sub btnSaveJackpot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveJackpot.Click
        Dim intAmount As Integer
        ' Only a whole number is stored; anything else is refused and nothing changes.
        If Not Integer.TryParse(TextBoxTotalJackpotAmount.Text, intAmount) Then
            Dim JPmessage As String = "The jackpot amount must be a whole number!"
            Dim JPcaption As String = "Invalid Amount!"
            MessageBox.Show(JPmessage, JPcaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        My.Settings.JackpotTotal = intAmount
        My.Settings.Save()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing is stored here, so the amount typed is dropped.
    ''' </summary>
    Private Sub btnCancelJackpot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelJackpot.Click
        Me.Close()
    End Sub
End Class
