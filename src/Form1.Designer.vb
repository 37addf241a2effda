Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnMacro8 = New System.Windows.Forms.Button()
        Me.btnMacro6 = New System.Windows.Forms.Button()
        Me.btnMacro7 = New System.Windows.Forms.Button()
        Me.btnMacro5 = New System.Windows.Forms.Button()
        Me.btnMacro4 = New System.Windows.Forms.Button()
        Me.btnMacro2 = New System.Windows.Forms.Button()
        Me.btnMacro3 = New System.Windows.Forms.Button()
        Me.btnMacro1 = New System.Windows.Forms.Button()
        Me.btnListScores = New System.Windows.Forms.Button()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ListTopWinnersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListTopAndDPWinnersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ListPlayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDPWinners = New System.Windows.Forms.Button()
        Me.btnAwardPoints = New System.Windows.Forms.Button()
        Me.btnCheckSends = New System.Windows.Forms.Button()
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OverrideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnNextRound = New System.Windows.Forms.Button()
        Me.btnGetRegisters = New System.Windows.Forms.Button()
        Me.btnAskForRegisters = New System.Windows.Forms.Button()
        Me.btnDPCaller = New System.Windows.Forms.Button()
        Me.btnStartGame = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeletePlayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddAPointToSelectedPlayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubtractAPointToSelectedPlayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ListPlayersToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RecoverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlwaysOnTopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GameSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MacroSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.JackpotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TiebreakerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutRiddleMeThisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.lblRounds = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblTimer = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.lblRound = New System.Windows.Forms.Label()
        Me.btnMacro9 = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.rtbRiddle = New System.Windows.Forms.RichTextBox()
        Me.rtbAnswer = New System.Windows.Forms.RichTextBox()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AboutRiddleMeThisToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.lblRiddle = New System.Windows.Forms.Label()
        Me.lblAnswer = New System.Windows.Forms.Label()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.ContextMenuStrip4.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView2
        '
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader16, Me.ColumnHeader18})
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.Location = New System.Drawing.Point(275, 215)
        Me.ListView2.MultiSelect = False
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(196, 146)
        Me.ListView2.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListView2.TabIndex = 233
        Me.ListView2.TabStop = False
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        Me.ListView2.Visible = False
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Players"
        Me.ColumnHeader16.Width = 120
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Points"
        Me.ColumnHeader18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader18.Width = 55
        '
        'btnMacro8
        '
        Me.btnMacro8.Location = New System.Drawing.Point(210, 394)
        Me.btnMacro8.Name = "btnMacro8"
        Me.btnMacro8.Size = New System.Drawing.Size(27, 23)
        Me.btnMacro8.TabIndex = 225
        Me.btnMacro8.Text = "8"
        Me.btnMacro8.UseVisualStyleBackColor = True
        '
        'btnMacro6
        '
        Me.btnMacro6.Location = New System.Drawing.Point(152, 394)
        Me.btnMacro6.Name = "btnMacro6"
        Me.btnMacro6.Size = New System.Drawing.Size(27, 23)
        Me.btnMacro6.TabIndex = 223
        Me.btnMacro6.Text = "6"
        Me.btnMacro6.UseVisualStyleBackColor = True
        '
        'btnMacro7
        '
        Me.btnMacro7.Location = New System.Drawing.Point(181, 394)
        Me.btnMacro7.Name = "btnMacro7"
        Me.btnMacro7.Size = New System.Drawing.Size(27, 23)
        Me.btnMacro7.TabIndex = 224
        Me.btnMacro7.Text = "7"
        Me.btnMacro7.UseVisualStyleBackColor = True
        '
        'btnMacro5
        '
        Me.btnMacro5.Location = New System.Drawing.Point(123, 394)
        Me.btnMacro5.Name = "btnMacro5"
        Me.btnMacro5.Size = New System.Drawing.Size(27, 23)
        Me.btnMacro5.TabIndex = 222
        Me.btnMacro5.Text = "5"
        Me.btnMacro5.UseVisualStyleBackColor = True
        '
        'btnMacro4
        '
        Me.btnMacro4.Location = New System.Drawing.Point(94, 394)
        Me.btnMacro4.Name = "btnMacro4"
        Me.btnMacro4.Size = New System.Drawing.Size(27, 23)
        Me.btnMacro4.TabIndex = 221
        Me.btnMacro4.Text = "4"
        Me.btnMacro4.UseVisualStyleBackColor = True
        '
        'btnMacro2
        '
        Me.btnMacro2.Location = New System.Drawing.Point(36, 394)
        Me.btnMacro2.Name = "btnMacro2"
        Me.btnMacro2.Size = New System.Drawing.Size(27, 23)
        Me.btnMacro2.TabIndex = 219
        Me.btnMacro2.Text = "2"
        Me.btnMacro2.UseVisualStyleBackColor = True
        '
        'btnMacro3
        '
        Me.btnMacro3.Location = New System.Drawing.Point(65, 394)
        Me.btnMacro3.Name = "btnMacro3"
        Me.btnMacro3.Size = New System.Drawing.Size(27, 23)
        Me.btnMacro3.TabIndex = 220
        Me.btnMacro3.Text = "3"
        Me.btnMacro3.UseVisualStyleBackColor = True
        '
        'btnMacro1
        '
        Me.btnMacro1.Location = New System.Drawing.Point(7, 394)
        Me.btnMacro1.Name = "btnMacro1"
        Me.btnMacro1.Size = New System.Drawing.Size(27, 23)
        Me.btnMacro1.TabIndex = 218
        Me.btnMacro1.Text = "1"
        Me.btnMacro1.UseVisualStyleBackColor = True
        '
        'btnListScores
        '
        Me.btnListScores.ContextMenuStrip = Me.ContextMenuStrip3
        Me.btnListScores.Location = New System.Drawing.Point(183, 361)
        Me.btnListScores.Name = "btnListScores"
        Me.btnListScores.Size = New System.Drawing.Size(84, 23)
        Me.btnListScores.TabIndex = 216
        Me.btnListScores.Text = "List Scores"
        Me.btnListScores.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListTopWinnersToolStripMenuItem, Me.ListTopAndDPWinnersToolStripMenuItem, Me.ToolStripSeparator3, Me.ListPlayersToolStripMenuItem})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(204, 76)
        '
        'ListTopWinnersToolStripMenuItem
        '
        Me.ListTopWinnersToolStripMenuItem.Name = "ListTopWinnersToolStripMenuItem"
        Me.ListTopWinnersToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ListTopWinnersToolStripMenuItem.Text = "List Top Winners"
        '
        'ListTopAndDPWinnersToolStripMenuItem
        '
        Me.ListTopAndDPWinnersToolStripMenuItem.Name = "ListTopAndDPWinnersToolStripMenuItem"
        Me.ListTopAndDPWinnersToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ListTopAndDPWinnersToolStripMenuItem.Text = "List Top and DP Winners"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(200, 6)
        '
        'ListPlayersToolStripMenuItem
        '
        Me.ListPlayersToolStripMenuItem.Name = "ListPlayersToolStripMenuItem"
        Me.ListPlayersToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ListPlayersToolStripMenuItem.Text = "List Players"
        '
        'btnDPWinners
        '
        Me.btnDPWinners.Location = New System.Drawing.Point(183, 332)
        Me.btnDPWinners.Name = "btnDPWinners"
        Me.btnDPWinners.Size = New System.Drawing.Size(84, 23)
        Me.btnDPWinners.TabIndex = 215
        Me.btnDPWinners.Text = "DP Winners"
        Me.btnDPWinners.UseVisualStyleBackColor = True
        '
        'btnAwardPoints
        '
        Me.btnAwardPoints.Location = New System.Drawing.Point(95, 361)
        Me.btnAwardPoints.Name = "btnAwardPoints"
        Me.btnAwardPoints.Size = New System.Drawing.Size(84, 23)
        Me.btnAwardPoints.TabIndex = 213
        Me.btnAwardPoints.Text = "Award Points"
        Me.btnAwardPoints.UseVisualStyleBackColor = True
        '
        'btnCheckSends
        '
        Me.btnCheckSends.ContextMenuStrip = Me.ContextMenuStrip4
        Me.btnCheckSends.Location = New System.Drawing.Point(95, 332)
        Me.btnCheckSends.Name = "btnCheckSends"
        Me.btnCheckSends.Size = New System.Drawing.Size(84, 23)
        Me.btnCheckSends.TabIndex = 212
        Me.btnCheckSends.Text = "Pause"
        Me.btnCheckSends.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OverrideToolStripMenuItem})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip4"
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(120, 26)
        '
        'OverrideToolStripMenuItem
        '
        Me.OverrideToolStripMenuItem.Name = "OverrideToolStripMenuItem"
        Me.OverrideToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.OverrideToolStripMenuItem.Text = "Override"
        '
        'btnNextRound
        '
        Me.btnNextRound.Location = New System.Drawing.Point(95, 303)
        Me.btnNextRound.Name = "btnNextRound"
        Me.btnNextRound.Size = New System.Drawing.Size(84, 23)
        Me.btnNextRound.TabIndex = 211
        Me.btnNextRound.Text = "Load Riddle"
        Me.btnNextRound.UseVisualStyleBackColor = True
        '
        'btnGetRegisters
        '
        Me.btnGetRegisters.Location = New System.Drawing.Point(7, 361)
        Me.btnGetRegisters.Name = "btnGetRegisters"
        Me.btnGetRegisters.Size = New System.Drawing.Size(84, 23)
        Me.btnGetRegisters.TabIndex = 210
        Me.btnGetRegisters.Text = "Get Registers"
        Me.btnGetRegisters.UseVisualStyleBackColor = True
        '
        'btnAskForRegisters
        '
        Me.btnAskForRegisters.Location = New System.Drawing.Point(7, 332)
        Me.btnAskForRegisters.Name = "btnAskForRegisters"
        Me.btnAskForRegisters.Size = New System.Drawing.Size(84, 23)
        Me.btnAskForRegisters.TabIndex = 209
        Me.btnAskForRegisters.Text = "Ask Registers"
        Me.btnAskForRegisters.UseVisualStyleBackColor = True
        '
        'btnDPCaller
        '
        Me.btnDPCaller.Location = New System.Drawing.Point(183, 303)
        Me.btnDPCaller.Name = "btnDPCaller"
        Me.btnDPCaller.Size = New System.Drawing.Size(84, 23)
        Me.btnDPCaller.TabIndex = 214
        Me.btnDPCaller.Text = "DP Caller"
        Me.btnDPCaller.UseVisualStyleBackColor = True
        '
        'btnStartGame
        '
        Me.btnStartGame.Location = New System.Drawing.Point(7, 303)
        Me.btnStartGame.Name = "btnStartGame"
        Me.btnStartGame.Size = New System.Drawing.Size(84, 23)
        Me.btnStartGame.TabIndex = 208
        Me.btnStartGame.Text = "Start Game"
        Me.btnStartGame.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.Location = New System.Drawing.Point(0, 24)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(277, 164)
        Me.ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListView1.TabIndex = 207
        Me.ListView1.TabStop = False
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Players"
        Me.ColumnHeader1.Width = 99
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Points"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 50
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Answers"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 110
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeletePlayerToolStripMenuItem, Me.ToolStripSeparator2, Me.AddAPointToSelectedPlayerToolStripMenuItem, Me.SubtractAPointToSelectedPlayerToolStripMenuItem, Me.ToolStripSeparator4, Me.ListPlayersToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(223, 104)
        '
        'DeletePlayerToolStripMenuItem
        '
        Me.DeletePlayerToolStripMenuItem.Name = "DeletePlayerToolStripMenuItem"
        Me.DeletePlayerToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.DeletePlayerToolStripMenuItem.Text = "Delete Player"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(219, 6)
        '
        'AddAPointToSelectedPlayerToolStripMenuItem
        '
        Me.AddAPointToSelectedPlayerToolStripMenuItem.Name = "AddAPointToSelectedPlayerToolStripMenuItem"
        Me.AddAPointToSelectedPlayerToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.AddAPointToSelectedPlayerToolStripMenuItem.Text = "Add a Point to Player"
        '
        'SubtractAPointToSelectedPlayerToolStripMenuItem
        '
        Me.SubtractAPointToSelectedPlayerToolStripMenuItem.Name = "SubtractAPointToSelectedPlayerToolStripMenuItem"
        Me.SubtractAPointToSelectedPlayerToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.SubtractAPointToSelectedPlayerToolStripMenuItem.Text = "Subtract a Point from Player"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(219, 6)
        '
        'ListPlayersToolStripMenuItem1
        '
        Me.ListPlayersToolStripMenuItem1.Name = "ListPlayersToolStripMenuItem1"
        Me.ListPlayersToolStripMenuItem1.Size = New System.Drawing.Size(222, 22)
        Me.ListPlayersToolStripMenuItem1.Text = "List Players"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ViewToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(277, 24)
        Me.MenuStrip1.TabIndex = 206
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.RecoverToolStripMenuItem, Me.ToolStripSeparator, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(113, 6)
        '
        'RecoverToolStripMenuItem
        '
        Me.RecoverToolStripMenuItem.Name = "RecoverToolStripMenuItem"
        Me.RecoverToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.RecoverToolStripMenuItem.Text = "Recover"
        '
        'ToolStripSeparator
        '
        Me.ToolStripSeparator.Name = "ToolStripSeparator"
        Me.ToolStripSeparator.Size = New System.Drawing.Size(113, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlwaysOnTopToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'AlwaysOnTopToolStripMenuItem
        '
        Me.AlwaysOnTopToolStripMenuItem.Name = "AlwaysOnTopToolStripMenuItem"
        Me.AlwaysOnTopToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AlwaysOnTopToolStripMenuItem.Text = "Always on Top"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GameSettingsToolStripMenuItem, Me.MacroSettingsToolStripMenuItem, Me.ToolStripSeparator5, Me.JackpotToolStripMenuItem, Me.ToolStripSeparator6, Me.TiebreakerToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'GameSettingsToolStripMenuItem
        '
        Me.GameSettingsToolStripMenuItem.Name = "GameSettingsToolStripMenuItem"
        Me.GameSettingsToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.GameSettingsToolStripMenuItem.Text = "Game Settings..."
        '
        'MacroSettingsToolStripMenuItem
        '
        Me.MacroSettingsToolStripMenuItem.Name = "MacroSettingsToolStripMenuItem"
        Me.MacroSettingsToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.MacroSettingsToolStripMenuItem.Text = "Macro Settings..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(159, 6)
        '
        'JackpotToolStripMenuItem
        '
        Me.JackpotToolStripMenuItem.Name = "JackpotToolStripMenuItem"
        Me.JackpotToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.JackpotToolStripMenuItem.Text = "Jackpot..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(159, 6)
        '
        'TiebreakerToolStripMenuItem
        '
        Me.TiebreakerToolStripMenuItem.Name = "TiebreakerToolStripMenuItem"
        Me.TiebreakerToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.TiebreakerToolStripMenuItem.Text = "Tiebreaker"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutRiddleMeThisToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutRiddleMeThisToolStripMenuItem
        '
        Me.AboutRiddleMeThisToolStripMenuItem.Name = "AboutRiddleMeThisToolStripMenuItem"
        Me.AboutRiddleMeThisToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.AboutRiddleMeThisToolStripMenuItem.Text = "About Riddle Me This..."
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(275, 379)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(95, 52)
        Me.RichTextBox1.TabIndex = 232
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.Visible = False
        '
        'lblRounds
        '
        Me.lblRounds.BackColor = System.Drawing.SystemColors.Window
        Me.lblRounds.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRounds.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRounds.Location = New System.Drawing.Point(89, 429)
        Me.lblRounds.Name = "lblRounds"
        Me.lblRounds.Size = New System.Drawing.Size(21, 15)
        Me.lblRounds.TabIndex = 238
        Me.lblRounds.Text = "15"
        Me.lblRounds.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(74, 429)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 13)
        Me.Label5.TabIndex = 237
        Me.Label5.Text = "of"
        '
        'lblTimer
        '
        Me.lblTimer.AutoSize = True
        Me.lblTimer.Location = New System.Drawing.Point(202, 429)
        Me.lblTimer.Name = "lblTimer"
        Me.lblTimer.Size = New System.Drawing.Size(33, 13)
        Me.lblTimer.TabIndex = 235
        Me.lblTimer.Text = "Timer"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 429)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 234
        Me.Label7.Text = "Round"
        '
        'lblTime
        '
        Me.lblTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTime.BackColor = System.Drawing.SystemColors.Window
        Me.lblTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTime.Location = New System.Drawing.Point(234, 429)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(21, 15)
        Me.lblTime.TabIndex = 236
        Me.lblTime.Text = "0"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRound
        '
        Me.lblRound.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRound.BackColor = System.Drawing.SystemColors.Window
        Me.lblRound.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRound.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRound.Location = New System.Drawing.Point(52, 429)
        Me.lblRound.Name = "lblRound"
        Me.lblRound.Size = New System.Drawing.Size(21, 15)
        Me.lblRound.TabIndex = 239
        Me.lblRound.Text = "0"
        Me.lblRound.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnMacro9
        '
        Me.btnMacro9.Location = New System.Drawing.Point(239, 394)
        Me.btnMacro9.Name = "btnMacro9"
        Me.btnMacro9.Size = New System.Drawing.Size(28, 23)
        Me.btnMacro9.TabIndex = 244
        Me.btnMacro9.Text = "9"
        Me.btnMacro9.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'rtbRiddle
        '
        Me.rtbRiddle.BackColor = System.Drawing.SystemColors.Window
        Me.rtbRiddle.Location = New System.Drawing.Point(7, 206)
        Me.rtbRiddle.Name = "rtbRiddle"
        Me.rtbRiddle.ReadOnly = True
        Me.rtbRiddle.Size = New System.Drawing.Size(260, 46)
        Me.rtbRiddle.TabIndex = 245
        Me.rtbRiddle.Text = ""
        '
        'rtbAnswer
        '
        Me.rtbAnswer.BackColor = System.Drawing.SystemColors.Window
        Me.rtbAnswer.Location = New System.Drawing.Point(7, 270)
        Me.rtbAnswer.Name = "rtbAnswer"
        Me.rtbAnswer.ReadOnly = True
        Me.rtbAnswer.Size = New System.Drawing.Size(260, 22)
        Me.rtbAnswer.TabIndex = 246
        Me.rtbAnswer.Text = ""
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutRiddleMeThisToolStripMenuItem1, Me.ExitToolStripMenuItem1, Me.ExitToolStripMenuItem2})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(198, 54)
        '
        'AboutRiddleMeThisToolStripMenuItem1
        '
        Me.AboutRiddleMeThisToolStripMenuItem1.Name = "AboutRiddleMeThisToolStripMenuItem1"
        Me.AboutRiddleMeThisToolStripMenuItem1.Size = New System.Drawing.Size(197, 22)
        Me.AboutRiddleMeThisToolStripMenuItem1.Text = "About Riddle Me This..."
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(194, 6)
        '
        'ExitToolStripMenuItem2
        '
        Me.ExitToolStripMenuItem2.Name = "ExitToolStripMenuItem2"
        Me.ExitToolStripMenuItem2.Size = New System.Drawing.Size(197, 22)
        Me.ExitToolStripMenuItem2.Text = "Exit"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip2
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Riddle Me This"
        Me.NotifyIcon1.Visible = True
        '
        'lblRiddle
        '
        Me.lblRiddle.AutoSize = True
        Me.lblRiddle.Location = New System.Drawing.Point(5, 192)
        Me.lblRiddle.Name = "lblRiddle"
        Me.lblRiddle.Size = New System.Drawing.Size(40, 13)
        Me.lblRiddle.TabIndex = 247
        Me.lblRiddle.Text = "Riddle:"
        '
        'lblAnswer
        '
        Me.lblAnswer.AutoSize = True
        Me.lblAnswer.Location = New System.Drawing.Point(5, 256)
        Me.lblAnswer.Name = "lblAnswer"
        Me.lblAnswer.Size = New System.Drawing.Size(45, 13)
        Me.lblAnswer.TabIndex = 248
        Me.lblAnswer.Text = "Answer:"
        '
        'Form1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(277, 453)
        Me.Controls.Add(Me.lblAnswer)
        Me.Controls.Add(Me.lblRiddle)
        Me.Controls.Add(Me.rtbAnswer)
        Me.Controls.Add(Me.rtbRiddle)
        Me.Controls.Add(Me.btnMacro9)
        Me.Controls.Add(Me.lblRounds)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblTimer)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.lblRound)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.btnMacro8)
        Me.Controls.Add(Me.btnMacro6)
        Me.Controls.Add(Me.btnMacro7)
        Me.Controls.Add(Me.btnMacro5)
        Me.Controls.Add(Me.btnMacro4)
        Me.Controls.Add(Me.btnMacro2)
        Me.Controls.Add(Me.btnMacro3)
        Me.Controls.Add(Me.btnMacro1)
        Me.Controls.Add(Me.btnListScores)
        Me.Controls.Add(Me.btnDPWinners)
        Me.Controls.Add(Me.btnAwardPoints)
        Me.Controls.Add(Me.btnCheckSends)
        Me.Controls.Add(Me.btnNextRound)
        Me.Controls.Add(Me.btnGetRegisters)
        Me.Controls.Add(Me.btnAskForRegisters)
        Me.Controls.Add(Me.btnDPCaller)
        Me.Controls.Add(Me.btnStartGame)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "Riddle Me This  v0.97"
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.ContextMenuStrip4.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
