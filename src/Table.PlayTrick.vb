' Plays one trick of a four-seat card game on the table form, with the human at South and the
' other seats played by the computer. The leading seat fixes PlayingFirst to PlayingFourth, going
' South, West, North, East and wrapping round. Each computer seat plays through PlayCardWin or
' PlayCardLose, chosen by the shared PlayingHigh flag and given its position from 1 to 4. When
' play reaches South, the label prompts the player, the hand cursor is switched on and
' DoEventAction is called while PlayersTurn is true. After the fourth card, CheckWinnerOfTrick
' settles the trick from the shared SetItUp state.
Partial Public Class Table
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Who is not read in the body; the seat order comes only from SetItUp.PlayerLeading, and if
    ''' that matches none of the four seats nothing is played and no winner is checked.
    ''' </summary>
    Private Sub PlayTrick(ByVal Who As SetItUp.Players)
        'At start of play a trick, Clear value of placeholders cards played
        SetItUp.FirstCard = -1
        SetItUp.SecondCard = -1
        SetItUp.ThirdCard = -1
        SetItUp.FourthCard = -1

        'Determine which player will play and move cars of other players
        'into variable holders.

        If SetItUp.PlayerLeading = SetItUp.Players.South Then
            ' The leader's seat comes first, then the next seats round the table, wrapping from East
            ' back to South.
            SetItUp.PlayingFirst = SetItUp.Players.South
            SetItUp.PlayingSecond = SetItUp.Players.West
            SetItUp.PlayingThird = SetItUp.Players.North
            SetItUp.PlayingFourth = SetItUp.Players.East
            ' PlayersTurn, the hand cursor and the prompt are all set before DoEventAction and
            ' undone right after it, in the same way in every branch.
            SetItUp.PlayersTurn = True 'It's human players turn
            SetPlayerCursorToHand(True)

            LblInfo.Text = My.Settings.PlayerName + " please click the card you wish to play."
            ' ActionCompleted is cleared before the wait and again after it, so the next wait, in
            ' this trick or a later one, also starts from false.
            SetItUp.ActionCompleted = False 'Player has not yet played card
            SetItUp.DoEventAction() 'Turn control over to this user
            'At this point wait for Player to click on card then continue
            LblInfo.Text = ""
            SetItUp.ActionCompleted = False
            SetItUp.PlayersTurn = False
            SetPlayerCursorToHand(False)

            'Now play card for other players
            'Choose winning card for player or play lower card

            If SetItUp.PlayingHigh = True Then
                ' The number is the seat's place in this trick, not a fixed seat number: with
                ' South leading, West is 2, North 3 and East 4.
                PlayCardWin(SetItUp.Players.West, 2)
            Else
                PlayCardLose(SetItUp.Players.West, 2)
            End If

            If SetItUp.PlayingHigh = True Then
                PlayCardWin(SetItUp.Players.North, 3)
            Else
                PlayCardLose(SetItUp.Players.North, 3)
            End If

            If SetItUp.PlayingHigh = True Then
                PlayCardWin(SetItUp.Players.East, 4)
            Else
                PlayCardLose(SetItUp.Players.East, 4)
            End If

            ' Reached only once all four positions have been filled in this branch.
            CheckWinnerOfTrick()

            ' Exit Sub ensures only one branch runs per call, even if a call above has changed
            ' PlayerLeading.
            Exit Sub
        End If

        If SetItUp.PlayerLeading = SetItUp.Players.West Then

            SetItUp.PlayingFirst = SetItUp.Players.West
            SetItUp.PlayingSecond = SetItUp.Players.North
            SetItUp.PlayingThird = SetItUp.Players.East
            SetItUp.PlayingFourth = SetItUp.Players.South


            If SetItUp.PlayingHigh = True Then
                PlayCardWin(SetItUp.Players.West, 1)
            Else
                PlayCardLose(SetItUp.Players.West, 1)
            End If

            If SetItUp.PlayingHigh = True Then
                PlayCardWin(SetItUp.Players.North, 2)
            Else
                PlayCardLose(SetItUp.Players.North, 2)
            End If

            If SetItUp.PlayingHigh = True Then
                PlayCardWin(SetItUp.Players.East, 3)
            Else
                PlayCardLose(SetItUp.Players.East, 3)
            End If

            ' With West leading, the three computer seats fill positions 1 to 3 first, so the
            ' human plays fourth, after all of them.
            SetItUp.PlayersTurn = True
            SetPlayerCursorToHand(True)
            SetItUp.ActionCompleted = False
            LblInfo.Text = My.Settings.PlayerName & " please click card you wish to play."

            SetItUp.DoEventAction()

            LblInfo.Text = ""
            SetItUp.ActionCompleted = False
            SetItUp.PlayersTurn = False
            SetPlayerCursorToHand(False)

            CheckWinnerOfTrick()

            Exit Sub

        End If

        If SetItUp.PlayerLeading = SetItUp.Players.North Then

            SetItUp.PlayingFirst = SetItUp.Players.North
            SetItUp.PlayingSecond = SetItUp.Players.East
            SetItUp.PlayingThird = SetItUp.Players.South
            SetItUp.PlayingFourth = SetItUp.Players.West

            If SetItUp.PlayingHigh = True Then
                PlayCardWin(SetItUp.Players.North, 1)
            Else
                PlayCardLose(SetItUp.Players.North, 1)
            End If

            If SetItUp.PlayingHigh = True Then
                PlayCardWin(SetItUp.Players.East, 2)
            Else
                PlayCardLose(SetItUp.Players.East, 2)
            End If

            ' Example with North leading: North plays 1 and East 2, the human plays 3, then West
            ' plays 4 after the wait.
            SetItUp.PlayersTurn = True
            SetPlayerCursorToHand(True)
            SetItUp.ActionCompleted = False
            LblInfo.Text = My.Settings.PlayerName & " please click card you wish to play."

            SetItUp.DoEventAction()

            LblInfo.Text = ""
            SetItUp.ActionCompleted = False
            SetItUp.PlayersTurn = False
            SetPlayerCursorToHand(False)

            If SetItUp.PlayingHigh = True Then
                PlayCardWin(SetItUp.Players.West, 4)
            Else
                PlayCardLose(SetItUp.Players.West, 4)
            End If

            CheckWinnerOfTrick()

            Exit Sub
        End If

        'If computers last to play then play same manner as others, 
        'that is high or low, dependent,  then play your card


        If SetItUp.PlayerLeading = SetItUp.Players.East Then

            SetItUp.PlayingFirst = SetItUp.Players.East
            SetItUp.PlayingSecond = SetItUp.Players.South
            SetItUp.PlayingThird = SetItUp.Players.West
            SetItUp.PlayingFourth = SetItUp.Players.North

            If SetItUp.PlayingHigh = True Then
                PlayCardWin(SetItUp.Players.East, 1)
            Else
                PlayCardLose(SetItUp.Players.East, 1)
            End If

            ' With East leading, only East plays before the human; South is second, and West and
            ' North follow at 3 and 4.
            SetItUp.PlayersTurn = True
            SetPlayerCursorToHand(True)

            LblInfo.Text = My.Settings.PlayerName & " please click on card you wish to play."

            SetItUp.PlayersTurn = True
            SetItUp.ActionCompleted = False

            SetItUp.DoEventAction()

            LblInfo.Text = ""
            SetItUp.ActionCompleted = False
            SetItUp.PlayersTurn = False
            SetPlayerCursorToHand(False)


            If SetItUp.PlayingHigh = True Then
                PlayCardWin(SetItUp.Players.West, 3)
            Else
                PlayCardLose(SetItUp.Players.West, 3)
            End If

            If SetItUp.PlayingHigh = True Then
                PlayCardWin(SetItUp.Players.North, 4)
            Else
                PlayCardLose(SetItUp.Players.North, 4)
            End If

            CheckWinnerOfTrick()

            Exit Sub
        End If


    End Sub
End Class
