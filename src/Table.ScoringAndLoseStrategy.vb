' Scores each finished hand of Minnesota Whist and picks cards for a computer player trying to
' lose tricks. EndOfHand turns TeamTricks into TeamPoints under high or low scoring, updates the
' score labels, saves a game win to My.Settings and then either starts a new game or continues
' through PlayTheGame. PlayCardLose sends a player to one of four strategy methods by seat. Each
' strategy writes its pick, an index into the shared Cards array, into FirstCard, SecondCard,
' ThirdCard or FourthCard and passes it to PlayEm. Later seats read the earlier picks, so the lead
' must be chosen before the other three.
Partial Public Class Table
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index 1 of TeamTricks and TeamPoints is the player's team and index 2 the opponents,
    ''' matching the "Your Points" label (LblSUnits) and the "Their Points" label (LblWUnits).
    ''' Scoring happens first, then the three game-over checks, then the call that continues play.
    ''' </summary>
    Sub EndOfHand()
        Dim Result As DialogResult
        If PlayingHigh = True Then
            ' In high play only the team with more tricks scores, earning tricks over six, doubled
            ' when that team was not Granded. For example 9 tricks gives (9 - 6) * 2 = 6 points,
            ' or 3 if Granded.
            If TeamTricks(1) > TeamTricks(2) And TeamGranded(1) = False Then
                TeamPoints(1) += (TeamTricks(1) - 6) * 2
                LblSUnits.Text = " Your Points: " & TeamPoints(1)
                MessageBox.Show(My.Settings.PlayerName & " well done, you won that hand and gained " & (TeamTricks(1) - 6) * 2 & " points. Double points as your team was not Granded.", "Your Total Points Now " & TeamPoints(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' These four Ifs are independent, but each pairs a strict trick comparison with one
            ' Granded state, so at most one of them matches.
            If TeamTricks(1) > TeamTricks(2) And TeamGranded(1) = True Then
                TeamPoints(1) += TeamTricks(1) - 6
                LblSUnits.Text = " Your Points: " & TeamPoints(1)
                MessageBox.Show(My.Settings.PlayerName & " well done, you won that hand and gained " & TeamTricks(1) - 6 & " points. No double points as your team Granded.", "Your Total Points Now " & TeamPoints(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            If TeamTricks(2) > TeamTricks(1) And TeamGranded(2) = False Then
                TeamPoints(2) += (TeamTricks(2) - 6) * 2
                LblWUnits.Text = " Their Points: " & TeamPoints(2)
                MessageBox.Show(My.Settings.PlayerName & " unfortunately, you lost that hand and opposing team gained " & (TeamTricks(2) - 6) * 2 & " points. Double points as their team was not Granded.", "Their Total Points Now " & TeamPoints(2), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            If TeamTricks(2) > TeamTricks(1) And TeamGranded(2) = True Then
                TeamPoints(2) += TeamTricks(2) - 6
                LblWUnits.Text = " Their Points: " & TeamPoints(2)
                MessageBox.Show(My.Settings.PlayerName & " sorry, you lost that hand and opposing team gained " & TeamTricks(2) - 6 & " points. No double points as their team Granded.", "Their Total Points Now " & TeamPoints(2), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            ' In low play the team that took more tricks loses tricks over six instead, so totals
            ' can go below zero. For example 8 tricks costs 2 points. Equal counts fall to the
            ' Else and are charged to team 2.
            If TeamTricks(1) > TeamTricks(2) Then
                TeamPoints(1) -= (TeamTricks(1) - 6)
                LblSUnits.Text = " Your Points: " & TeamPoints(1)
                MessageBox.Show(My.Settings.PlayerName & " unfortunately, you gained too many tricks this hand and lost " & TeamTricks(1) - 6 & " points.", "Your Total Points Now " & TeamPoints(1) & "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Else
                TeamPoints(2) -= (TeamTricks(2) - 6)
                LblWUnits.Text = "Their Points: " & TeamPoints(2)
                MessageBox.Show(My.Settings.PlayerName & " the opposing team made too many tricks and lost " & TeamTricks(2) - 6 & " points.", "Their Total points now " & TeamPoints(2) & "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        End If

        ' A team wins once it has 13 or more and strictly more than the other team, so a tie is
        ' kept out of both win checks.
        If TeamPoints(1) >= 13 And TeamPoints(1) > TeamPoints(2) Then
            ' The NGWUS counter is raised and written with My.Settings.Save at once, so the tally
            ' persists between runs.
            My.Settings.NGWUS += 1
            My.Settings.Save()
            MessageBox.Show(My.Settings.PlayerName & " well done - your team won that game with " & TeamPoints(1) & " points. A Record of this has been made to the Statistics", "Congratulations", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Result = MessageBox.Show(My.Settings.PlayerName & " would you like to play another game or exit?", "Minnesota Whist", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Yes starts a fresh game. GameStarted is cleared before PlayTheGame, and Exit Sub
            ' stops the later checks and the final continue call from running against the finished
            ' scores.
            If Result = vbYes Then
                GameStarted = False
                PlayTheGame()
                Exit Sub
            Else
                ' Me.Close asks the closing question, whose Yes ends the process. End stops it here
                ' too, so execution does not carry on through the rest of this method.
                Me.Close()
                End
            End If
        End If

        If TeamPoints(2) >= 13 And TeamPoints(2) > TeamPoints(1) Then
            ' The same as the win branch above, but it raises NGWThem for an opponents' win.
            My.Settings.NGWThem += 1
            My.Settings.Save()
            MessageBox.Show(My.Settings.PlayerName & " sadly - you lost that game which their team won with " & TeamPoints(2) & " points. A Record of this has been made to the Statistics", "Keep Trying", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Result = MessageBox.Show(My.Settings.PlayerName & " would you like to play another game or exit?", "Minnesota Whist", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Result = vbYes Then
                GameStarted = False
                PlayTheGame()
                Exit Sub
            Else
                Me.Close()
                End
            End If
        End If

        ' Only a tie at exactly 13 counts as a draw. A tie at any other total matches none of the
        ' three checks, so play continues with another hand.
        If TeamPoints(2) = 13 And TeamPoints(1) = 13 Then
            MessageBox.Show(My.Settings.PlayerName & " that game was a draw so no statistics will be added.", "A Draw", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Result = MessageBox.Show(My.Settings.PlayerName & " would you like to play another game or exit?", "Minnesota Whist", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Result = vbYes Then
                GameStarted = False
                PlayTheGame()
                Exit Sub
            Else
                Me.Close()
                End
            End If
        End If

        ' GameStarted set to True tells PlayTheGame to deal another hand of the same game, while
        ' the game-over branches set it to False first.
        GameStarted = True
        PlayTheGame()

    End Sub

    ''' <summary>
    ''' Chooses the lead for a player aiming to lose. It tries CheckForTwo on every suit index from
    ''' 0 through Suits.Spades, then CheckForThree on every suit, then CheckForFour. The first
    ''' positive card index found becomes FirstCard. If all of these return 0, it leads
    ''' GetLowestCardHand instead.
    ''' </summary>
    Private Sub StrategyFirstCardLose(Who As Players)
        Dim IntSuit As Byte
        IntSuit = 0
        Do
            FirstCard = CheckForTwo(Who, IntSuit)
            If FirstCard > 0 Then
                PlayEm(Who, 1)
                Exit Sub
            Else
                IntSuit += 1
            End If
        Loop Until IntSuit > Suits.Spades
        ' IntSuit is reset before each pass so every checker sees every suit, including Spades,
        ' because the loop exits only after IntSuit passes Suits.Spades.
        IntSuit = 0
        Do
            FirstCard = CheckForThree(Who, IntSuit)
            If FirstCard > 0 Then
                PlayEm(Who, 1)
                Exit Sub
            Else
                IntSuit += 1
            End If
        Loop Until IntSuit > Suits.Spades
        IntSuit = 0
        Do
            FirstCard = CheckForFour(Who, IntSuit)
            If FirstCard > 0 Then
                PlayEm(Who, 1)
                Exit Sub
            Else
                IntSuit += 1
            End If
        Loop Until IntSuit > Suits.Spades

        FirstCard = GetLowestCardHand(Who)
        If FirstCard > 0 Then
            PlayEm(Who, 1) : Exit Sub
        End If

        ' Reached only when GetLowestCardHand also returns no positive index, leaving FirstCard
        ' unplayed.
        MsgBox(" if you can read this then player playing first as bidder and loser did not find a card to play")

    End Sub

    ''' <summary>
    ''' Compares against the lead held in FirstCard, which must already be set. When following suit,
    ''' it takes the card HighestCardUnderCardPlayed picks against the lead, falling back to the
    ''' lowest card of the led suit. When void, it discards GetHighestCardHand.
    ''' </summary>
    Private Sub StrategySecondCardLose(WhichBot As Players)
        Dim IntCard As Byte

        If CheckHasSuit(WhichBot, Cards(FirstCard).TheSuit) Then
            SecondCard = HighestCardUnderCardPlayed(WhichBot, FirstCard)
            If SecondCard > 0 Then PlayEm(WhichBot, 2) : Exit Sub
            SecondCard = GetLowestCardSuit(WhichBot, Cards(FirstCard).TheSuit)
            PlayEm(WhichBot, 2)
            Exit Sub
        Else
            SecondCard = GetHighestCardHand(WhichBot)
            If SecondCard > 0 Then PlayEm(WhichBot, 2) : Exit Sub
            ' Last resort: the lowest index from 1 to 52 whose Position is this bot, whatever its
            ' suit.
            For IntCard = 1 To 52
                If Cards(IntCard).Position = WhichBot Then
                    SecondCard = IntCard
                    PlayEm(WhichBot, 2)
                    Exit Sub
                End If
            Next
            If SecondCard <= 0 Then
                MsgBox("error here card not found strategysecondcard lose")
            End If
        End If

    End Sub

    ''' <summary>
    ''' The third seat uses both FirstCard and SecondCard. When following suit, it scans from index
    ''' 52 down and plays the first led-suit card valued below SecondCard. This happens only if
    ''' SecondCard's Value is below the lead's, a test that ignores SecondCard's suit. For example,
    ''' with a lead of 10 and a second card of 7, holding 5 and 9 of the led suit plays the 5.
    ''' </summary>
    Private Sub StrategyThirdCardLose(WhichBot As Players)

        Dim IntCard As Short
        If CheckHasSuit(WhichBot, Cards(FirstCard).TheSuit) Then
            For IntCard = 52 To 1 Step -1
                If Cards(IntCard).Position = WhichBot Then
                    If Cards(IntCard).TheSuit = Cards(FirstCard).TheSuit Then
                        If Cards(SecondCard).Value < Cards(FirstCard).Value Then
                            If Cards(IntCard).Value < Cards(SecondCard).Value Then
                                ThirdCard = IntCard
                                PlayEm(WhichBot, 3)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            Next
            ' Otherwise it plays its lowest card in the led suit, and falls through only if that
            ' returns no positive index.
            ThirdCard = GetLowestCardSuit(WhichBot, Cards(FirstCard).TheSuit)
            If ThirdCard > 0 Then
                PlayEm(WhichBot, 3)
                Exit Sub
            End If
        End If

        ' Reached when void in the led suit. It discards the highest card in hand, then any held
        ' card scanning down from 52.
        ThirdCard = GetHighestCardHand(WhichBot)
        If ThirdCard > 0 Then
            If ThirdCard > 0 Then
                PlayEm(WhichBot, 3) : Exit Sub
            End If
        End If
        For IntCard = 52 To 1 Step -1
            If Cards(IntCard).Position = WhichBot Then
                ThirdCard = IntCard
                PlayEm(WhichBot, 3)
                Exit Sub
            End If
        Next
        If ThirdCard <= 0 Then MsgBox("error here card not found strategythirdcardlose")

    End Sub

    ''' <summary>
    ''' The fourth seat plays last, so all three earlier cards are known. The blocks run in a fixed
    ''' order and the first that finds a card plays it, so reordering them changes the bot's
    ''' preference.
    ''' </summary>
    Private Sub StrategyFourthCardLose(WhichBot As Players)
        Dim IntCard As Integer
        Dim IntPointer As Short
        If CheckHasSuit(WhichBot, Cards(FirstCard).TheSuit) Then
            ' When neither the second nor the third card followed suit, only the lead matters. The
            ' bot plays its highest-indexed led-suit card below the lead. The suit test does not
            ' depend on IntCard, so it gives the same answer on every pass.
            For IntCard = 52 To 1 Step -1
                If Cards(SecondCard).TheSuit <> Cards(FirstCard).TheSuit And Cards(ThirdCard).TheSuit <> Cards(FirstCard).TheSuit Then
                    If Cards(IntCard).Position = WhichBot And Cards(IntCard).TheSuit = Cards(FirstCard).TheSuit And Cards(IntCard).Value < Cards(FirstCard).Value Then
                        FourthCard = IntCard
                        PlayEm(WhichBot, 4)
                        Exit Sub
                    End If
                End If
            Next
            ' When all three cards followed suit, a card below any one of them qualifies. For
            ' example, with 10, 8 and 12 played, a held 11 passes because 11 < 12.
            For IntCard = 52 To 1 Step -1
                If Cards(IntCard).Position = WhichBot Then
                    If Cards(IntCard).TheSuit = Cards(FirstCard).TheSuit And Cards(SecondCard).TheSuit = Cards(FirstCard).TheSuit And Cards(ThirdCard).TheSuit = Cards(FirstCard).TheSuit Then
                        If Cards(IntCard).Value < Cards(FirstCard).Value Or Cards(IntCard).Value < Cards(SecondCard).Value Or Cards(IntCard).Value < Cards(ThirdCard).Value Then
                            FourthCard = IntCard
                            PlayEm(WhichBot, 4)
                            Exit Sub
                        End If
                    End If
                End If
            Next
            ' Otherwise the lowest led-suit card is played. Every later block in this branch runs
            ' only when GetLowestCardSuit gives no positive index.
            FourthCard = GetLowestCardSuit(WhichBot, Cards(FirstCard).TheSuit)
            If FourthCard > 0 Then PlayEm(WhichBot, 4) : Exit Sub

            ' The Beats helpers compare the three played cards. Depending on their results, the
            ' bot looks for a led-suit card under the lead, under the second card or under the
            ' third card, or takes the highest-indexed led-suit card.
            If SecondBeatsFirstLose() = False Or ThirdBeatsFirstLose() = False Then
                For IntPointer = 1 To 52
                    If Cards(IntPointer).Position = WhichBot Then
                        If Cards(IntPointer).TheSuit = Cards(FirstCard).TheSuit Then
                            If Cards(IntPointer).Value < Cards(FirstCard).Value Then
                                FourthCard = IntPointer
                                PlayEm(WhichBot, 4)
                                Exit Sub
                            End If
                        End If
                    End If
                Next
            End If

            For IntPointer = 52 To 1 Step -1
                If Cards(IntPointer).Position = WhichBot Then
                    If Cards(IntPointer).TheSuit = Cards(FirstCard).TheSuit Then
                        FourthCard = IntPointer
                        PlayEm(WhichBot, 4)
                        Exit Sub
                    End If
                End If
            Next
            If SecondBeatsFirstLose() = True And ThirdBeatsFirstLose() = True Then
                For IntPointer = 1 To 52
                    If Cards(IntPointer).Position = WhichBot Then
                        If Cards(IntPointer).TheSuit = Cards(FirstCard).TheSuit Then
                            FourthCard = IntPointer
                            PlayEm(WhichBot, 4)
                            Exit Sub
                        End If
                    End If
                Next
            End If
            If FirstBeatsSecondLose() = True And ThirdBeatsSecondLose() = True Then
                For IntPointer = 1 To 52
                    If Cards(IntPointer).Position = WhichBot Then
                        If Cards(IntPointer).TheSuit = Cards(FirstCard).TheSuit Then
                            If Cards(IntPointer).Value < Cards(SecondCard).Value Then
                                FourthCard = IntPointer
                                PlayEm(WhichBot, 4)
                                Exit Sub
                            End If
                        End If
                    End If
                Next
                For IntPointer = 52 To 1 Step -1
                    If Cards(IntPointer).Position = WhichBot Then
                        If Cards(IntPointer).TheSuit = Cards(FirstCard).TheSuit Then
                            FourthCard = IntPointer
                            PlayEm(WhichBot, 4)
                            Exit Sub
                        End If
                    End If
                Next
            End If
            If FirstBeatsSecondLose() = False And ThirdBeatsSecondLose() = False Then
                For IntPointer = 52 To 1 Step -1
                    If Cards(IntPointer).Position = WhichBot Then
                        If Cards(IntPointer).TheSuit = Cards(FirstCard).TheSuit Then
                            FourthCard = IntPointer
                            PlayEm(WhichBot, 4)
                            Exit Sub
                        End If
                    End If
                Next
            End If
            For IntCard = 1 To 52
                If Cards(IntCard).Position = WhichBot And Cards(IntCard).TheSuit = Cards(FirstCard).TheSuit Then
                    If Cards(IntCard).Value < Cards(ThirdCard).Value Then
                        FourthCard = IntCard
                        PlayEm(WhichBot, 4)
                        Exit Sub
                    End If
                End If
            Next
            For IntCard = 52 To 1 Step -1
                If Cards(IntCard).Position = WhichBot Then
                    If Cards(IntCard).TheSuit = Cards(FirstCard).TheSuit Then
                        FourthCard = IntCard
                        PlayEm(WhichBot, 4)
                        Exit Sub
                    End If
                End If
            Next
            If FirstBeatsThirdLose() = False And SecondBeatsThirdLose() = False Then
                For IntCard = 52 To 1 Step -1
                    If Cards(IntCard).Position = WhichBot Then
                        If Cards(IntCard).TheSuit = Cards(FirstCard).TheSuit Then
                            FourthCard = IntCard
                            PlayEm(WhichBot, 4)
                            Exit Sub
                        End If
                    End If
                Next
            End If
            ' The final in-suit choice is the highest card of the led suit.
            FourthCard = GetHighestCardSuit(WhichBot, Cards(FirstCard).TheSuit)
            If FourthCard > 0 Then PlayEm(WhichBot, 4) : Exit Sub
        End If

        ' Void in the led suit: discard the highest card in hand, then any held card scanning down
        ' from 52.
        FourthCard = GetHighestCardHand(WhichBot)
        If FourthCard > 0 Then
            PlayEm(WhichBot, 4) : Exit Sub
        End If

        For IntCard = 52 To 1 Step -1
            If Cards(IntCard).Position = WhichBot Then
                FourthCard = IntCard

                PlayEm(WhichBot, 4)
                Exit Sub
            End If
        Next
        If FourthCard <= 0 Then MsgBox("error here card not found strategy fourth card lost")

    End Sub

    ''' <summary>
    ''' Routes the player to the strategy for its seat by comparing Who with PlayerLeading,
    ''' PlayingSecond, PlayingThird and PlayingFourth, which the caller must set for the current
    ''' trick. The seat checks are separate Ifs rather than an ElseIf chain.
    ''' </summary>
    Private Sub PlayCardLose(Who As Players, ByVal TurntoPlay As Byte)

        If PlayerLeading = Who Then
            StrategyFirstCardLose(Who)
        End If

        If Who = PlayingSecond Then StrategySecondCardLose(Who)

        If Who = PlayingThird Then StrategyThirdCardLose(Who)

        If Who = PlayingFourth Then StrategyFourthCardLose(Who)

    End Sub

End Class
