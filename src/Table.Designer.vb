Partial Class Table
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Table))
        Me.CmdNextTrick = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.PlayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewGameToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TheHelpFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeNamesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnterYourNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnterWestNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnterNorthNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnterEastNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GameStatisticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NumberWonLostToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteStatisticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeSpeedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FastToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MediumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SlowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoSoundToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FullSoundToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblWname = New System.Windows.Forms.Label()
        Me.LblEName = New System.Windows.Forms.Label()
        Me.LblSname = New System.Windows.Forms.Label()
        Me.LbNName = New System.Windows.Forms.Label()
        Me.StatusArea = New System.Windows.Forms.RichTextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LblLowHigh = New System.Windows.Forms.Label()
        Me.LblWinLose = New System.Windows.Forms.Label()
        Me.LblWUnits = New System.Windows.Forms.Label()
        Me.LblSUnits = New System.Windows.Forms.Label()
        Me.LblTarget = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.LblTheirTricks = New System.Windows.Forms.Label()
        Me.LblYourTricks = New System.Windows.Forms.Label()
        Me.LblDummy = New System.Windows.Forms.Label()
        Me.EastPlayed = New System.Windows.Forms.Label()
        Me.SouthPlayed = New System.Windows.Forms.Label()
        Me.WestPlayed = New System.Windows.Forms.Label()
        Me.NorthPlayed = New System.Windows.Forms.Label()
        Me.DealerWest = New System.Windows.Forms.Label()
        Me.DealerEast = New System.Windows.Forms.Label()
        Me.DealerNorth = New System.Windows.Forms.Label()
        Me.DealerSouth = New System.Windows.Forms.Label()
        Me.LblInfo = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout
        Me.GroupBox1.SuspendLayout
        Me.GroupBox2.SuspendLayout
        Me.SuspendLayout
        '
        'CmdNextTrick
        '
        Me.CmdNextTrick.BackColor = System.Drawing.Color.Orange
        Me.CmdNextTrick.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CmdNextTrick.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.CmdNextTrick.ForeColor = System.Drawing.Color.Black
        Me.CmdNextTrick.Location = New System.Drawing.Point(242, 257)
        Me.CmdNextTrick.Name = "CmdNextTrick"
        Me.CmdNextTrick.Size = New System.Drawing.Size(101, 27)
        Me.CmdNextTrick.TabIndex = 245
        Me.CmdNextTrick.Text = "Ca&rry On"
        Me.CmdNextTrick.UseVisualStyleBackColor = false
        Me.CmdNextTrick.Visible = false
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.Orange
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlayToolStripMenuItem, Me.HelpToolStripMenuItem, Me.ChangeNamesToolStripMenuItem, Me.AboutToolStripMenuItem1, Me.GameStatisticsToolStripMenuItem, Me.OptionsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(734, 24)
        Me.MenuStrip1.TabIndex = 246
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'PlayToolStripMenuItem
        '
        Me.PlayToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewGameToolStripMenuItem1, Me.ExitToolStripMenuItem1})
        Me.PlayToolStripMenuItem.Name = "PlayToolStripMenuItem"
        Me.PlayToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.PlayToolStripMenuItem.Text = "Play"
        '
        'NewGameToolStripMenuItem1
        '
        Me.NewGameToolStripMenuItem1.Name = "NewGameToolStripMenuItem1"
        Me.NewGameToolStripMenuItem1.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.NewGameToolStripMenuItem1.Size = New System.Drawing.Size(151, 22)
        Me.NewGameToolStripMenuItem1.Text = "New Game"
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X),System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(151, 22)
        Me.ExitToolStripMenuItem1.Text = "Exit"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TheHelpFileToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.HelpToolStripMenuItem.Text = "Help-F1"
        '
        'TheHelpFileToolStripMenuItem
        '
        Me.TheHelpFileToolStripMenuItem.Name = "TheHelpFileToolStripMenuItem"
        Me.TheHelpFileToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.TheHelpFileToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.TheHelpFileToolStripMenuItem.Text = "The Help File"
        '
        'ChangeNamesToolStripMenuItem
        '
        Me.ChangeNamesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.EnterYourNameToolStripMenuItem, Me.EnterWestNameToolStripMenuItem, Me.EnterNorthNameToolStripMenuItem, Me.EnterEastNameToolStripMenuItem})
        Me.ChangeNamesToolStripMenuItem.Name = "ChangeNamesToolStripMenuItem"
        Me.ChangeNamesToolStripMenuItem.Size = New System.Drawing.Size(100, 20)
        Me.ChangeNamesToolStripMenuItem.Text = "Change Names"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(170, 22)
        '
        'EnterYourNameToolStripMenuItem
        '
        Me.EnterYourNameToolStripMenuItem.Name = "EnterYourNameToolStripMenuItem"
        Me.EnterYourNameToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.EnterYourNameToolStripMenuItem.Text = "Enter your name"
        '
        'EnterWestNameToolStripMenuItem
        '
        Me.EnterWestNameToolStripMenuItem.Name = "EnterWestNameToolStripMenuItem"
        Me.EnterWestNameToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.EnterWestNameToolStripMenuItem.Text = "Enter West Name"
        '
        'EnterNorthNameToolStripMenuItem
        '
        Me.EnterNorthNameToolStripMenuItem.Name = "EnterNorthNameToolStripMenuItem"
        Me.EnterNorthNameToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.EnterNorthNameToolStripMenuItem.Text = "Enter North Name"
        '
        'EnterEastNameToolStripMenuItem
        '
        Me.EnterEastNameToolStripMenuItem.Name = "EnterEastNameToolStripMenuItem"
        Me.EnterEastNameToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.EnterEastNameToolStripMenuItem.Text = "Enter East Name"
        '
        'AboutToolStripMenuItem1
        '
        Me.AboutToolStripMenuItem1.Name = "AboutToolStripMenuItem1"
        Me.AboutToolStripMenuItem1.Size = New System.Drawing.Size(52, 20)
        Me.AboutToolStripMenuItem1.Text = "About"
        '
        'GameStatisticsToolStripMenuItem
        '
        Me.GameStatisticsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NumberWonLostToolStripMenuItem, Me.DeleteStatisticsToolStripMenuItem})
        Me.GameStatisticsToolStripMenuItem.Name = "GameStatisticsToolStripMenuItem"
        Me.GameStatisticsToolStripMenuItem.ShortcutKeyDisplayString = "F4"
        Me.GameStatisticsToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.GameStatisticsToolStripMenuItem.Size = New System.Drawing.Size(99, 20)
        Me.GameStatisticsToolStripMenuItem.Text = "Game Statistics"
        '
        'NumberWonLostToolStripMenuItem
        '
        Me.NumberWonLostToolStripMenuItem.Name = "NumberWonLostToolStripMenuItem"
        Me.NumberWonLostToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.NumberWonLostToolStripMenuItem.Text = "Number Games Won Lost"
        '
        'DeleteStatisticsToolStripMenuItem
        '
        Me.DeleteStatisticsToolStripMenuItem.Name = "DeleteStatisticsToolStripMenuItem"
        Me.DeleteStatisticsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.DeleteStatisticsToolStripMenuItem.Text = "Delete Statistics"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChangeSpeedToolStripMenuItem, Me.NoSoundToolStripMenuItem, Me.FullSoundToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'ChangeSpeedToolStripMenuItem
        '
        Me.ChangeSpeedToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FastToolStripMenuItem, Me.MediumToolStripMenuItem, Me.SlowToolStripMenuItem})
        Me.ChangeSpeedToolStripMenuItem.Name = "ChangeSpeedToolStripMenuItem"
        Me.ChangeSpeedToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ChangeSpeedToolStripMenuItem.Text = "Change Speed"
        '
        'FastToolStripMenuItem
        '
        Me.FastToolStripMenuItem.Name = "FastToolStripMenuItem"
        Me.FastToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.FastToolStripMenuItem.Text = "Fast"
        '
        'MediumToolStripMenuItem
        '
        Me.MediumToolStripMenuItem.Name = "MediumToolStripMenuItem"
        Me.MediumToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.MediumToolStripMenuItem.Text = "Medium"
        '
        'SlowToolStripMenuItem
        '
        Me.SlowToolStripMenuItem.Name = "SlowToolStripMenuItem"
        Me.SlowToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.SlowToolStripMenuItem.Text = "Slow"
        '
        'NoSoundToolStripMenuItem
        '
        Me.NoSoundToolStripMenuItem.Name = "NoSoundToolStripMenuItem"
        Me.NoSoundToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.NoSoundToolStripMenuItem.Text = "No Sound"
        '
        'FullSoundToolStripMenuItem
        '
        Me.FullSoundToolStripMenuItem.Name = "FullSoundToolStripMenuItem"
        Me.FullSoundToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.FullSoundToolStripMenuItem.Text = "Full Sound"
        '
        'lblWname
        '
        Me.lblWname.AutoSize = true
        Me.lblWname.BackColor = System.Drawing.Color.GreenYellow
        Me.lblWname.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWname.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblWname.ForeColor = System.Drawing.Color.Black
        Me.lblWname.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblWname.Location = New System.Drawing.Point(0, 137)
        Me.lblWname.Name = "lblWname"
        Me.lblWname.Size = New System.Drawing.Size(113, 18)
        Me.lblWname.TabIndex = 247
        Me.lblWname.Text = "Left Opponent"
        Me.lblWname.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblEName
        '
        Me.LblEName.AutoSize = true
        Me.LblEName.BackColor = System.Drawing.Color.GreenYellow
        Me.LblEName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblEName.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LblEName.ForeColor = System.Drawing.Color.Black
        Me.LblEName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblEName.Location = New System.Drawing.Point(423, 137)
        Me.LblEName.Name = "LblEName"
        Me.LblEName.Size = New System.Drawing.Size(42, 18)
        Me.LblEName.TabIndex = 250
        Me.LblEName.Text = "East"
        Me.LblEName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblSname
        '
        Me.LblSname.AutoSize = true
        Me.LblSname.BackColor = System.Drawing.Color.Gold
        Me.LblSname.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSname.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LblSname.ForeColor = System.Drawing.Color.Black
        Me.LblSname.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblSname.Location = New System.Drawing.Point(0, 492)
        Me.LblSname.Name = "LblSname"
        Me.LblSname.Size = New System.Drawing.Size(56, 18)
        Me.LblSname.TabIndex = 251
        Me.LblSname.Text = "Player"
        Me.LblSname.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LbNName
        '
        Me.LbNName.AutoSize = true
        Me.LbNName.BackColor = System.Drawing.Color.Gold
        Me.LbNName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LbNName.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LbNName.ForeColor = System.Drawing.Color.Black
        Me.LbNName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LbNName.Location = New System.Drawing.Point(226, 24)
        Me.LbNName.Name = "LbNName"
        Me.LbNName.Size = New System.Drawing.Size(126, 18)
        Me.LbNName.TabIndex = 252
        Me.LbNName.Text = "Player's Partner"
        Me.LbNName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'StatusArea
        '
        Me.StatusArea.BackColor = System.Drawing.Color.Tan
        Me.StatusArea.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.StatusArea.CausesValidation = false
        Me.StatusArea.DetectUrls = false
        Me.StatusArea.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.StatusArea.ForeColor = System.Drawing.Color.Black
        Me.StatusArea.Location = New System.Drawing.Point(543, 27)
        Me.StatusArea.Name = "StatusArea"
        Me.StatusArea.ReadOnly = true
        Me.StatusArea.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.StatusArea.Size = New System.Drawing.Size(191, 421)
        Me.StatusArea.TabIndex = 253
        Me.StatusArea.Text = "Cards Played"
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = true
        Me.GroupBox1.BackColor = System.Drawing.Color.Gray
        Me.GroupBox1.Controls.Add(Me.LblLowHigh)
        Me.GroupBox1.Controls.Add(Me.LblWinLose)
        Me.GroupBox1.Controls.Add(Me.LblWUnits)
        Me.GroupBox1.Controls.Add(Me.LblSUnits)
        Me.GroupBox1.Controls.Add(Me.LblTarget)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Yellow
        Me.GroupBox1.Location = New System.Drawing.Point(562, 454)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(172, 132)
        Me.GroupBox1.TabIndex = 254
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "Game Points"
        '
        'LblLowHigh
        '
        Me.LblLowHigh.AutoSize = true
        Me.LblLowHigh.Font = New System.Drawing.Font("Verdana", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LblLowHigh.ForeColor = System.Drawing.Color.Yellow
        Me.LblLowHigh.Location = New System.Drawing.Point(11, 97)
        Me.LblLowHigh.Name = "LblLowHigh"
        Me.LblLowHigh.Size = New System.Drawing.Size(135, 16)
        Me.LblLowHigh.TabIndex = 3
        Me.LblLowHigh.Text = "Playing Win/Lose"
        '
        'LblWinLose
        '
        Me.LblWinLose.AutoSize = true
        Me.LblWinLose.Font = New System.Drawing.Font("Verdana", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LblWinLose.ForeColor = System.Drawing.Color.MediumSpringGreen
        Me.LblWinLose.Location = New System.Drawing.Point(11, 97)
        Me.LblWinLose.Name = "LblWinLose"
        Me.LblWinLose.Size = New System.Drawing.Size(0, 16)
        Me.LblWinLose.TabIndex = 2
        '
        'LblWUnits
        '
        Me.LblWUnits.AutoSize = true
        Me.LblWUnits.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LblWUnits.ForeColor = System.Drawing.Color.GreenYellow
        Me.LblWUnits.Location = New System.Drawing.Point(11, 43)
        Me.LblWUnits.Name = "LblWUnits"
        Me.LblWUnits.Size = New System.Drawing.Size(98, 16)
        Me.LblWUnits.TabIndex = 0
        Me.LblWUnits.Text = "Their Points:"
        '
        'LblSUnits
        '
        Me.LblSUnits.AutoSize = true
        Me.LblSUnits.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LblSUnits.ForeColor = System.Drawing.Color.Gold
        Me.LblSUnits.Location = New System.Drawing.Point(11, 19)
        Me.LblSUnits.Name = "LblSUnits"
        Me.LblSUnits.Size = New System.Drawing.Size(96, 16)
        Me.LblSUnits.TabIndex = 0
        Me.LblSUnits.Text = "Your Points:"
        '
        'LblTarget
        '
        Me.LblTarget.AutoSize = true
        Me.LblTarget.Font = New System.Drawing.Font("Verdana", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LblTarget.ForeColor = System.Drawing.Color.Yellow
        Me.LblTarget.Location = New System.Drawing.Point(11, 68)
        Me.LblTarget.Name = "LblTarget"
        Me.LblTarget.Size = New System.Drawing.Size(126, 16)
        Me.LblTarget.TabIndex = 1
        Me.LblTarget.Text = "Target 13 Points"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Gray
        Me.GroupBox2.Controls.Add(Me.LblTheirTricks)
        Me.GroupBox2.Controls.Add(Me.LblYourTricks)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Yellow
        Me.GroupBox2.Location = New System.Drawing.Point(0, 27)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(129, 67)
        Me.GroupBox2.TabIndex = 262
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "Tricks Hand"
        '
        'LblTheirTricks
        '
        Me.LblTheirTricks.AutoSize = true
        Me.LblTheirTricks.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LblTheirTricks.ForeColor = System.Drawing.Color.GreenYellow
        Me.LblTheirTricks.Location = New System.Drawing.Point(11, 45)
        Me.LblTheirTricks.Name = "LblTheirTricks"
        Me.LblTheirTricks.Size = New System.Drawing.Size(90, 16)
        Me.LblTheirTricks.TabIndex = 0
        Me.LblTheirTricks.Text = "Their Tricks"
        '
        'LblYourTricks
        '
        Me.LblYourTricks.AutoSize = true
        Me.LblYourTricks.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LblYourTricks.ForeColor = System.Drawing.Color.Gold
        Me.LblYourTricks.Location = New System.Drawing.Point(11, 19)
        Me.LblYourTricks.Name = "LblYourTricks"
        Me.LblYourTricks.Size = New System.Drawing.Size(93, 16)
        Me.LblYourTricks.TabIndex = 0
        Me.LblYourTricks.Text = "Your Tricks:"
        '
        'LblDummy
        '
        Me.LblDummy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblDummy.Image = My.Resources.Resources.CardBack
        Me.LblDummy.Location = New System.Drawing.Point(88, 244)
        Me.LblDummy.Name = "LblDummy"
        Me.LblDummy.Size = New System.Drawing.Size(54, 73)
        Me.LblDummy.TabIndex = 263
        Me.LblDummy.Visible = false
        '
        'EastPlayed
        '
        Me.EastPlayed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EastPlayed.Image = My.Resources.Resources.CardBack
        Me.EastPlayed.Location = New System.Drawing.Point(349, 244)
        Me.EastPlayed.Name = "EastPlayed"
        Me.EastPlayed.Size = New System.Drawing.Size(54, 73)
        Me.EastPlayed.TabIndex = 264
        Me.EastPlayed.Visible = false
        '
        'SouthPlayed
        '
        Me.SouthPlayed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SouthPlayed.Image = My.Resources.Resources.CardBack
        Me.SouthPlayed.Location = New System.Drawing.Point(274, 299)
        Me.SouthPlayed.Name = "SouthPlayed"
        Me.SouthPlayed.Size = New System.Drawing.Size(54, 73)
        Me.SouthPlayed.TabIndex = 265
        Me.SouthPlayed.Visible = false
        '
        'WestPlayed
        '
        Me.WestPlayed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.WestPlayed.Image = My.Resources.Resources.CardBack
        Me.WestPlayed.Location = New System.Drawing.Point(182, 244)
        Me.WestPlayed.Name = "WestPlayed"
        Me.WestPlayed.Size = New System.Drawing.Size(54, 73)
        Me.WestPlayed.TabIndex = 266
        Me.WestPlayed.Visible = false
        '
        'NorthPlayed
        '
        Me.NorthPlayed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NorthPlayed.Image = My.Resources.Resources.CardBack
        Me.NorthPlayed.Location = New System.Drawing.Point(274, 171)
        Me.NorthPlayed.Name = "NorthPlayed"
        Me.NorthPlayed.Size = New System.Drawing.Size(54, 73)
        Me.NorthPlayed.TabIndex = 267
        Me.NorthPlayed.Visible = false
        '
        'DealerWest
        '
        Me.DealerWest.AutoSize = true
        Me.DealerWest.BackColor = System.Drawing.Color.GreenYellow
        Me.DealerWest.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DealerWest.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold)
        Me.DealerWest.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DealerWest.Location = New System.Drawing.Point(2, 118)
        Me.DealerWest.Name = "DealerWest"
        Me.DealerWest.Size = New System.Drawing.Size(54, 19)
        Me.DealerWest.TabIndex = 268
        Me.DealerWest.Text = "Dealer"
        Me.DealerWest.Visible = false
        '
        'DealerEast
        '
        Me.DealerEast.AutoSize = true
        Me.DealerEast.BackColor = System.Drawing.Color.GreenYellow
        Me.DealerEast.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DealerEast.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold)
        Me.DealerEast.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DealerEast.Location = New System.Drawing.Point(435, 118)
        Me.DealerEast.Name = "DealerEast"
        Me.DealerEast.Size = New System.Drawing.Size(54, 19)
        Me.DealerEast.TabIndex = 269
        Me.DealerEast.Text = "Dealer"
        Me.DealerEast.Visible = false
        '
        'DealerNorth
        '
        Me.DealerNorth.AutoSize = true
        Me.DealerNorth.BackColor = System.Drawing.Color.Gold
        Me.DealerNorth.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DealerNorth.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold)
        Me.DealerNorth.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DealerNorth.Location = New System.Drawing.Point(369, 23)
        Me.DealerNorth.Name = "DealerNorth"
        Me.DealerNorth.Size = New System.Drawing.Size(54, 19)
        Me.DealerNorth.TabIndex = 270
        Me.DealerNorth.Text = "Dealer"
        Me.DealerNorth.Visible = false
        '
        'DealerSouth
        '
        Me.DealerSouth.AutoSize = true
        Me.DealerSouth.BackColor = System.Drawing.Color.Gold
        Me.DealerSouth.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DealerSouth.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold)
        Me.DealerSouth.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DealerSouth.Location = New System.Drawing.Point(2, 473)
        Me.DealerSouth.Name = "DealerSouth"
        Me.DealerSouth.Size = New System.Drawing.Size(54, 19)
        Me.DealerSouth.TabIndex = 271
        Me.DealerSouth.Text = "Dealer"
        Me.DealerSouth.Visible = false
        '
        'LblInfo
        '
        Me.LblInfo.AutoSize = true
        Me.LblInfo.BackColor = System.Drawing.Color.DarkBlue
        Me.LblInfo.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LblInfo.ForeColor = System.Drawing.Color.Aquamarine
        Me.LblInfo.Location = New System.Drawing.Point(0, 590)
        Me.LblInfo.Name = "LblInfo"
        Me.LblInfo.Size = New System.Drawing.Size(63, 18)
        Me.LblInfo.TabIndex = 272
        Me.LblInfo.Text = "Label1"
        '
        'Table
        '
        Me.AcceptButton = Me.CmdNextTrick
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(734, 611)
        Me.Controls.Add(Me.LblInfo)
        Me.Controls.Add(Me.DealerSouth)
        Me.Controls.Add(Me.DealerNorth)
        Me.Controls.Add(Me.DealerEast)
        Me.Controls.Add(Me.DealerWest)
        Me.Controls.Add(Me.NorthPlayed)
        Me.Controls.Add(Me.WestPlayed)
        Me.Controls.Add(Me.SouthPlayed)
        Me.Controls.Add(Me.EastPlayed)
        Me.Controls.Add(Me.LblDummy)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusArea)
        Me.Controls.Add(Me.LbNName)
        Me.Controls.Add(Me.LblSname)
        Me.Controls.Add(Me.LblEName)
        Me.Controls.Add(Me.lblWname)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.CmdNextTrick)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.Name = "Table"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Minnesota Whist - Unregistered Version"
        Me.MenuStrip1.ResumeLayout(false)
        Me.MenuStrip1.PerformLayout
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
End Class
