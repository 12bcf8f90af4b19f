<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Help1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The guard skips the container when it is Nothing, as it is after this
            ' InitializeComponent.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base Dispose sits in Finally so it runs even if disposing the container fails.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TxtHelp = New System.Windows.Forms.TextBox()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout
        '
        'TxtHelp
        '
        Me.TxtHelp.BackColor = System.Drawing.Color.Tan
        Me.TxtHelp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.TxtHelp.Location = New System.Drawing.Point(12, 12)
        Me.TxtHelp.Multiline = true
        Me.TxtHelp.Name = "TxtHelp"
        Me.TxtHelp.ReadOnly = true
        Me.TxtHelp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtHelp.Size = New System.Drawing.Size(456, 330)
        Me.TxtHelp.TabIndex = 0
        Me.TxtHelp.Text = "How to play Minnesota Whist" & vbCrLf & vbCrLf & _
            "You sit South and play with your partner North against West and East. Press F2 (Play > New Game) to deal; " & _
            "each player gets 13 cards." & vbCrLf & vbCrLf & _
            "Bidding: each player shows a card. A black card (clubs or spades) bids high, a red card (diamonds or hearts) bids low. " & _
            "When it is your turn, click a black or a red card of your hand. The first player to bid high has Granded; " & _
            "the player to the right of the Granded player leads the first trick. When everybody bids low, the player to the left of the dealer leads." & vbCrLf & vbCrLf & _
            "Playing: there are no trumps. You must follow the suit led when you can; the highest card of the suit led wins the trick. " & _
            "Click a card of your hand when it is your turn, then press Carry On (or Enter) to take the trick away. The winner of a trick leads the next one." & vbCrLf & vbCrLf & _
            "Scoring: playing high, the team with more tricks scores one point for each trick over six, doubled when that team did not Grand. " & _
            "Playing low, the team with more tricks loses one point for each trick over six. The first team to reach 13 points wins the game." & vbCrLf & vbCrLf & _
            "Menus: Play starts a new game or exits; Change Names sets the players' names; Game Statistics shows or deletes the games won and lost; " & _
            "Options sets the speed and the sound."
        '
        'CmdClose
        '
        Me.CmdClose.BackColor = System.Drawing.Color.Orange
        Me.CmdClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.CmdClose.Location = New System.Drawing.Point(190, 350)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(101, 27)
        Me.CmdClose.TabIndex = 1
        Me.CmdClose.Text = "&Close"
        Me.CmdClose.UseVisualStyleBackColor = false
        '
        'Help1
        '
        Me.AcceptButton = Me.CmdClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.BurlyWood
        Me.CancelButton = Me.CmdClose
        Me.ClientSize = New System.Drawing.Size(480, 390)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.TxtHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "Help1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Minnesota Whist Help"
        Me.ResumeLayout(false)
        Me.PerformLayout

    End Sub
    Friend WithEvents TxtHelp As System.Windows.Forms.TextBox
    ''' <summary>
    ''' CmdClose returns DialogResult OK and serves as both AcceptButton and CancelButton, so a
    ''' click, Enter or Escape closes the help without any click handler.
    ''' </summary>
    Friend WithEvents CmdClose As System.Windows.Forms.Button
End Class
