Public Class Form2

    ''' <summary>
    ''' A mouse click, Enter or Space on the button closes the form.
    ''' </summary>
    Private Sub btnAboutOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAboutOK.Click
        Me.Close()

    End Sub
End Class
