Public Class Form2

    ''' <summary>
    ''' Only a mouse click closes the form; keyboard presses never raise MouseClick.
    ''' </summary>
    Private Sub btnAboutOK_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnAboutOK.MouseClick
        Me.Close()

    End Sub
End Class
