' The Table form paints its background, builds the 52 face-down card picture boxes and answers the
' menu commands. Name, speed and sound choices are written to My.Settings and saved at once. Name
' and speed choices are also copied into the matching label or into DelayMS, so they apply without
' a restart. The statistics items read and reset the NGWUS and NGWThem counters, the next-trick
' button sets ActionCompleted, and New Game clears GameStarted before calling PlayTheGame.
Imports System.Drawing.Drawing2D
Partial Public Class Table
    Inherits Form

    ' Keeps the background's drawing on the table
    ' avoids having a picture of the background as background
    ' Makes it easy to change the appearance of the background
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' The gradient runs from the top-left corner to (Width, 150), and the brush's default
        ' tiling repeats it over the rest of the client area.
        Dim g As Graphics = e.Graphics
        ' Create color gradient. 
        Dim lgBackground As New LinearGradientBrush(New Point(0, 0),
            New Point(Width, 150), Color.BurlyWood, Color.Tan)
        g.FillRectangle(lgBackground, ClientRectangle)
        ' The brush is disposed because it holds a GDI+ resource, while Brushes.Green below is a
        ' shared stock brush and must not be disposed.
        lgBackground.Dispose()
        ' Draw the box in the centre of the table
        e.Graphics.FillRectangle(Brushes.Green, 170, 150, 248, 248)
        ' Brush names are color names: Red, Green, Blue, etc.
    End Sub
    ' Deals with the design of the cards back
    ' to make it easy to change
    Public Sub SortPlacePack()
        ' Cards and TheCards are indexed from 1 to 52 here, so index 0 is never set by this loop.
        For i As Integer = 1 To 52
            ' Card is a form-level field reused on every pass, so after the loop it refers to card
            ' 52, and each box is kept through TheCards(i).
            Card = New PictureBox()
            Cards(i).Position = Players.TheDeck
            Card.Image = My.Resources.CardBack
            Card.BorderStyle = BorderStyle.None
            ' The 2-pixel padding over a black BackColor shows as a thin black frame around the
            ' card back.
            Card.Padding = New Padding(2, 2, 2, 2)
            Card.BackColor = Color.Black
            Card.SizeMode = PictureBoxSizeMode.AutoSize
            Card.Size = New Size(54, 73)
            ' The tag holds the card's index so card_Click can tell which of the 52 boxes was
            ' clicked.
            Card.Tag = (i)
            ' Setting Parent adds the box to the form's controls, which makes it appear on the
            ' table.
            Card.Parent = Me
            AddHandler Card.Click, New EventHandler(AddressOf card_Click)
            TheCards(i) = Card
            ' Each card is brought in front of the ones before it, so card 52 ends up on top of
            ' the pack.
            TheCards(i).BringToFront()
        Next
    End Sub
    Private Sub EnterYourNameToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        EnterYourNameToolStripMenuItem.Click
        Dim Message As String = "Please enter your name."   ' Set prompt.
        ' InputBox returns an empty string on Cancel, which leaves the saved name as it is.
        Dim Name As String = InputBox(Message)
        If Name = "" Then Exit Sub
        ' Save writes the name to user settings so it returns on the next run, and the label is
        ' then filled from that saved value.
        My.Settings.PlayerName = Name
        My.Settings.Save()
        LblSname.Text = My.Settings.PlayerName
    End Sub
    ' Menu Name options
    Private Sub EnterWestNameToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        EnterWestNameToolStripMenuItem.Click
        Dim Message As String = "Please enter West's name."   ' Set prompt.
        Dim Name As String = InputBox(Message)
        ' As with the player's name, Cancel or an empty entry keeps the saved West name unchanged.
        If Name = "" Then Exit Sub
        My.Settings.WestName = Name
        My.Settings.Save()
        lblWname.Text = My.Settings.WestName
    End Sub

    Private Sub EnterNorthNameToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles EnterNorthNameToolStripMenuItem.Click
        ' Only the partner setting and the LbNName label change here, through the same prompt,
        ' save and label steps as the other names.
        Dim Name As String, Message As String = "Please enter partner's name."
        Name = InputBox(Message)
        If Name = "" Then Exit Sub
        My.Settings.PartnerName = Name
        My.Settings.Save()
        LbNName.Text = My.Settings.PartnerName
    End Sub

    Private Sub EnterEastNameToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        EnterEastNameToolStripMenuItem.Click
        Dim Name As String, Message As String = "Please enter East's name."
        Name = InputBox(Message)
        If Name = "" Then Exit Sub
        My.Settings.EastName = Name
        My.Settings.Save()
        LblEName.Text = My.Settings.EastName
    End Sub

    ' Menu Speed options: the pause between moves in milliseconds, smaller is faster
    Private Sub FastToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        FastToolStripMenuItem.Click
        My.Settings.Speed = 100
        My.Settings.Save()
        ' DelayMS is updated at once so the next pause uses the new value: Fast gives 100 ms, an
        ' eighth of Slow's 800.
        DelayMS = My.Settings.Speed
    End Sub

    Private Sub MediumToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        MediumToolStripMenuItem.Click
        My.Settings.Speed = 300
        My.Settings.Save()
        DelayMS = My.Settings.Speed
    End Sub

    Private Sub SlowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        SlowToolStripMenuItem.Click
        My.Settings.Speed = 800
        My.Settings.Save()
        DelayMS = My.Settings.Speed
    End Sub

    ' Menu Sound options: the card sounds obey the saved setting
    Private Sub NoSoundToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        NoSoundToolStripMenuItem.Click
        My.Settings.Sound = False
        My.Settings.Save()
    End Sub

    Private Sub FullSoundToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        FullSoundToolStripMenuItem.Click
        My.Settings.Sound = True
        My.Settings.Save()
    End Sub

    Private Sub AboutToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        AboutToolStripMenuItem1.Click
        ' Setting Visible shows the About box without blocking the table, unlike the modal help
        ' dialog.
        AboutBox1.Visible = True
    End Sub

    Private Sub NumberWonLostToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        NumberWonLostToolStripMenuItem.Click
        ' The counters are concatenated as text, so 3 and 5 give "Your team has won games 3
        ' against their team with 5".
        MessageBox.Show("Your team has won games " & My.Settings.NGWUS & " against their team with " & _
                My.Settings.NGWThem, "Game Statistics", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub DeleteStatisticsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        DeleteStatisticsToolStripMenuItem.Click
        ' Clear the games statistics
        Dim answer As DialogResult
        answer = MessageBox.Show(My.Settings.PlayerName & " are you sure you wish to put all the games " & _
                "statistics back to zero?", "Minnesota Whist", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Only Yes clears both counters, and the No case leaves the statistics as they are.
        Select Case answer
            Case Windows.Forms.DialogResult.Yes
                My.Settings.NGWUS = 0
                My.Settings.NGWThem = 0
                My.Settings.Save()
            Case Windows.Forms.DialogResult.No
                Exit Sub
        End Select
    End Sub

    Private Sub CmdNextTrick_Click(sender As Object, e As EventArgs) _
        Handles CmdNextTrick.Click
        ' ActionCompleted is set, and the button is hidden so it cannot be pressed twice for the
        ' same trick.
        ActionCompleted = True
        CmdNextTrick.Visible = False
    End Sub

    Private Sub TheHelpFileToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles TheHelpFileToolStripMenuItem.Click
        ' ShowDialog is modal, so the table cannot be used until the help window closes.
        Help1.ShowDialog()
    End Sub

    Private Sub NewGameToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        NewGameToolStripMenuItem1.Click
        Dim answer As DialogResult
        ' Confirmation is asked only during a game, and any answer other than Yes, Cancel
        ' included, keeps the current game.
        If GameStarted = True Then
            answer = MessageBox.Show(My.Settings.PlayerName & " you are in the middle of a game, are you sure " & _
                    "you wish to start a new one?", "Confirm you wish to start a new game.", _
                    MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If answer <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If
        ' Restart the game from nil points
        GameStarted = False
        ' GameStarted is cleared before PlayTheGame is called, so the new game begins from nil
        ' points.
        PlayTheGame()
    End Sub

    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        ExitToolStripMenuItem1.Click
        Dim answer As DialogResult
        answer = MessageBox.Show(My.Settings.PlayerName & " are you sure you want to leave the game?", _
                "Minnesota Whist", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        Select Case answer
            Case Windows.Forms.DialogResult.Yes
                ' Close lets the form shut down, and End then stops the whole program at once.
                Me.Close()
                End
            Case Windows.Forms.DialogResult.No
                Exit Sub
        End Select
    End Sub
End Class
