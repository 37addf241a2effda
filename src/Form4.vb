''' <summary>
''' Edits the nine macro texts. On load each box is filled from its setting. Save writes all nine
''' back, persists them, refreshes the matching button tooltips on Form1's default instance and
''' closes. Cancel only closes. My.Settings is the state this form shares with Form1.
''' </summary>
Public Class Form4
    Private Sub btnSaveMacros_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveMacros.Click
        ' Each macro goes to its setting and to its button's tooltip on Form1, so it applies at
        ' once.
        My.Settings.MacroOne = txtMacro1.Text
        My.Settings.MacroTwo = txtMacro2.Text
        My.Settings.MacroThree = txtMacro3.Text
        My.Settings.MacroFour = txtMacro4.Text
        My.Settings.MacroFive = txtMacro5.Text
        My.Settings.MacroSix = txtMacro6.Text
        My.Settings.MacroSeven = txtMacro7.Text
        My.Settings.MacroEight = txtMacro8.Text
        My.Settings.MacroNine = txtMacro9.Text
        ' Persisting before the tooltips are set matters, because the tooltips read their text
        ' back from My.Settings rather than from the boxes.
        My.Settings.Save()

        Form1.ToolTip1.SetToolTip(Form1.btnMacro1, My.Settings.MacroOne)
        Form1.ToolTip1.SetToolTip(Form1.btnMacro2, My.Settings.MacroTwo)
        Form1.ToolTip1.SetToolTip(Form1.btnMacro3, My.Settings.MacroThree)
        Form1.ToolTip1.SetToolTip(Form1.btnMacro4, My.Settings.MacroFour)
        Form1.ToolTip1.SetToolTip(Form1.btnMacro5, My.Settings.MacroFive)
        Form1.ToolTip1.SetToolTip(Form1.btnMacro6, My.Settings.MacroSix)
        Form1.ToolTip1.SetToolTip(Form1.btnMacro7, My.Settings.MacroSeven)
        Form1.ToolTip1.SetToolTip(Form1.btnMacro8, My.Settings.MacroEight)
        Form1.ToolTip1.SetToolTip(Form1.btnMacro9, My.Settings.MacroNine)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing is written here, so edits are dropped.
    ''' </summary>
    Private Sub btnCancelMacros_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelMacros.Click
        Me.Close()
    End Sub

    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Focus starts on the Save button rather than in a macro box.
        btnSaveMacros.Select()
        ' Each box shows the stored setting, so the form opens on what was last saved.
        txtMacro1.Text = My.Settings.MacroOne
        txtMacro2.Text = My.Settings.MacroTwo
        txtMacro3.Text = My.Settings.MacroThree
        txtMacro4.Text = My.Settings.MacroFour
        txtMacro5.Text = My.Settings.MacroFive
        txtMacro6.Text = My.Settings.MacroSix
        txtMacro7.Text = My.Settings.MacroSeven
        txtMacro8.Text = My.Settings.MacroEight
        txtMacro9.Text = My.Settings.MacroNine
    End Sub
End Class
