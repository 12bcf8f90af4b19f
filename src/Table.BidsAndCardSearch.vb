' Runs the bidding round that decides whether a hand is played high or low, and supplies the card
' searches used when a seat chooses a card. Bids walks the seats starting left of the dealer. It
' asks GetPointsBotsBid about each bot and gives the human a turn, and the first bot scoring 110
' or more calls a PlayingHighAnnounce routine. The shown East and West versions mark East/West as
' Granded, re-sort all four hands and start trick 1 through PlayTrick. If nobody goes high, the
' seat left of the dealer leads. PlayCard moves a chosen card from a hand to that seat's played
' slot and logs it through UpdateStatus, while the search functions scan the shared Cards array
' over indexes 1 to 52, filter on Position, suit and value, and return a card index or 0 when
' nothing matches.
Partial Public Class Table
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' West's high bid shows the card picked by GetLowestCardColorSuits face up, marks the
    ''' East/West team as Granded, gives South the lead and starts trick 1 at once.
    ''' </summary>
    Public Sub PlayingHighAnnounceWest()
        Dim CardIndex As Int16 = 0

        ' The same index selects both the on-table control in TheCards and the card data in Cards,
        ' so the two arrays must stay index-aligned.
        CardIndex = GetLowestCardColorSuits(Players.West, False)
        'force graphic to show since it is underneath people hand of cards
        TheCards(CardIndex).Image = Cards(CardIndex).CardImage
        ' Shifted 25 pixels right so the revealed card stands apart from the rest of West's hand.
        TheCards(CardIndex).Left += 25
        TheCards(CardIndex).BringToFront()
        CardSndSlow()
        MessageBox.Show(My.Settings.WestName + " has bid to play high and you will now lead a card for first trick as player to right of Granded player.",
                        "Playing High",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information)
        ' Index 2 of TeamGranded stands for the East/West side, the same slot the East
        ' announcement sets.
        TeamGranded(2) = True

        ' The two East/West dealer labels are reused to mark the Granded team, so both are made
        ' visible even though only one seat dealt.
        DealerEast.Text = "Granded"
        DealerWest.Text = "Granded"
        DealerWest.Visible = True
        DealerEast.Visible = True

        ' All four hands are re-sorted before the first trick so each layout reflects the cards
        ' dealt.
        SortHandE()
        SortHandW()
        SortHandN()
        SortHandS()

        ' South leads because it is the seat to West's right in the order Bids uses (South, West,
        ' North, East).
        PlayerLeading = Players.South
        PlayingHigh = True

        LblLowHigh.Text = "Playing High"

        ' PlayTrick is given the same seat that was just stored in PlayerLeading.
        PlayTrick(Players.South)
    End Sub

    ''' <summary>
    ''' Unlike the high announcements, this only reveals North's card and sets the low state; no
    ''' message is shown and no trick starts, so Bids goes on to the next seat.
    ''' </summary>
    Public Sub PlayingLowAnnounceNorth()
        Dim CardIndex As Int16 = 0

        ' Passes True to GetLowestCardColorSuits where both high announcements pass False.
        CardIndex = GetLowestCardColorSuits(Players.North, True)
        'force graphic to show since it is underneath people hand of cards
        TheCards(CardIndex).Image = Cards(CardIndex).CardImage
        'You Play Low bob the card down
        TheCards(CardIndex).Top += 25
        TheCards(CardIndex).BringToFront()
        CardSndSlow()
        ' Each low bid resets the state to low, which stays in force until some seat bids high.
        PlayingHigh = False
        LblLowHigh.Text = "Playing Low."
    End Sub

    ''' <summary>
    ''' East bids high, and North, to East's right, leads trick 1. TeamGranded is set for the
    ''' East/West team, index 2, as in the West version.
    ''' </summary>
    Public Sub PlayingHighAnnounceEast()
        Dim CardIndex As Int16 = 0

        CardIndex = GetLowestCardColorSuits(Players.East, False)
        'force graphic to show since it is underneath people hand of cards
        TheCards(CardIndex).Image = Cards(CardIndex).CardImage
        ' Moved 75 pixels left, which is further than West's 25-pixel shift to the right.
        TheCards(CardIndex).Left -= 75
        TheCards(CardIndex).BringToFront()
        CardSndSlow()
        MessageBox.Show(My.Settings.EastName + " has bid to play high and " + My.Settings.PartnerName + " will now lead a card for first trick as player to right of player that Granded.",
                        "Playing High",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information)
        TeamGranded(2) = True

        DealerEast.Text = "Granded"
        DealerWest.Text = "Granded"
        DealerWest.Visible = True
        DealerEast.Visible = True

        SortHandE()
        SortHandW()
        SortHandN()
        SortHandS()

        ' North leads trick 1 as the seat to East's right.
        PlayerLeading = Players.North
        PlayingHigh = True

        LblLowHigh.Text = "Playing High"

        PlayTrick(Players.North)
    End Sub

    ''' <summary>
    ''' Asks each seat in turn, starting left of the dealer, whether it will play high; the first
    ''' bot at 110 points ends bidding, otherwise everyone is low and the dealer's left-hand seat
    ''' leads.
    ''' </summary>
    Private Sub Bids()
        ' Bidding runs 800 ms slower than the configured speed; the closing line of the all-low
        ' path restores the configured value.
        DelayMS = My.Settings.Speed + 800
        ' Each Case lists the seats in bidding order. Dealer West gives North, East, the human,
        ' West; Dealer East puts the human first; Dealer South puts the human last.
        Select Case Dealer
            Case Players.West

                'which ever bot is left of dealer goes first etc.
                If GetPointsBotsBid(Players.North) >= 110 Then
                    PlayingHighAnnounceNorth()
                    Exit Sub
                Else
                    PlayingLowAnnounceNorth()
                End If
                If GetPointsBotsBid(Players.East) >= 110 Then
                    PlayingHighAnnounceEast()
                    Exit Sub
                Else
                    PlayingLowAnnounceEast()
                    ' The human's bid is taken with PlayersTurn and PlayerIsBidding set.
                    ' ActionCompleted is cleared before DoEventAction and cleared again after it
                    ' returns, so later checks start from False.
                    LblInfo.Text = My.Settings.PlayerName + " your turn to Bid click red card for low or black card for high."
                    PlayersTurn = True
                    PlayerIsBidding = True
                    ActionCompleted = False
                    DoEventAction()
                    ActionCompleted = False
                    PauseIt()
                End If
                If GetPointsBotsBid(Players.West) >= 110 Then
                    PlayingHighAnnounceWest()
                    Exit Sub
                Else
                    PlayingLowAnnounceWest()
                    PauseIt()
                End If

            Case Players.North

                ' With North dealing, East is the first seat asked.
                If GetPointsBotsBid(Players.East) >= 110 Then
                    PlayingHighAnnounceEast()
                    Exit Sub
                Else
                    PlayingLowAnnounceEast()
                    PauseIt()

                    ' The human bids second here, after East's low announcement.
                    LblInfo.Text = My.Settings.PlayerName + " your turn to bid click on red card for low or black card for high."
                    PlayersTurn = True
                    PlayerIsBidding = True
                    DoEventAction()
                    ActionCompleted = False
                    PauseIt()
                End If
                If GetPointsBotsBid(Players.West) >= 110 Then
                    PlayingHighAnnounceWest()
                    Exit Sub
                Else
                    PlayingLowAnnounceWest()
                    PauseIt()
                End If
                If GetPointsBotsBid(Players.North) >= 110 Then
                    PlayingHighAnnounceNorth()
                    Exit Sub
                Else
                    PlayingLowAnnounceNorth()
                    PauseIt()
                End If

            Case Players.East

                ' With East dealing, the human sits left of the dealer and bids before any bot.
                LblInfo.Text = My.Settings.PlayerName + "  your turn to bid click on red card for low or black card for high."
                PlayersTurn = True
                PlayerIsBidding = True
                ActionCompleted = False
                DoEventAction()
                ActionCompleted = False
                PauseIt()
                ' West, North and East then bid in turn, with the dealer East last.
                If GetPointsBotsBid(Players.West) >= 110 Then
                    PlayingHighAnnounceWest()
                    Exit Sub
                Else
                    PlayingLowAnnounceWest()
                    PauseIt()
                End If
                If GetPointsBotsBid(Players.North) >= 110 Then
                    PlayingHighAnnounceNorth()
                    Exit Sub
                Else
                    PlayingLowAnnounceNorth()
                    PauseIt()
                End If
                If GetPointsBotsBid(Players.East) >= 110 Then
                    PlayingHighAnnounceEast()
                    Exit Sub
                Else
                    PlayingLowAnnounceEast()
                    PauseIt()
                End If

            Case Players.South

                ' With South dealing, all three bots bid before the human.
                If GetPointsBotsBid(Players.West) >= 110 Then
                    PlayingHighAnnounceWest()
                    Exit Sub
                Else
                    PlayingLowAnnounceWest()
                    PauseIt()
                End If
                If GetPointsBotsBid(Players.North) >= 110 Then
                    PlayingHighAnnounceNorth()
                    Exit Sub
                Else
                    PlayingLowAnnounceNorth()
                    PauseIt()
                End If
                If GetPointsBotsBid(Players.East) >= 110 Then
                    PlayingHighAnnounceEast()
                    Exit Sub
                Else
                    PlayingLowAnnounceEast()
                    PauseIt()
                End If
                ' The human bids last when South deals; whatever is chosen, the flow falls through
                ' to the all-low lead below.
                LblInfo.Text = My.Settings.PlayerName + " your turn to bid click on red card for low or black card for high."
                PlayersTurn = True
                PlayerIsBidding = True
                ActionCompleted = False
                DoEventAction()
                ActionCompleted = False
                PauseIt()

        End Select

        ' Reached only when no bot hit 110, since every high bid returns early.
        LblLowHigh.Text = "Playing Low."
        'now that point on playing low has been decided determine who will lead trick 1
        If Dealer = Players.South Then
            PlayerLeading = Players.West
            MessageBox.Show("Everybody bid low and leading will be " + My.Settings.WestName + " as left of dealer.",
                            "Playing Low.",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)

            ' Hands are sorted before PlayTrick, as in the high announcements.
            SortHandE()
            SortHandW()
            SortHandN()
            SortHandS()
            PlayTrick(Players.West)
        ElseIf Dealer = Players.West Then
            PlayerLeading = Players.North
            MessageBox.Show("Everybody bid low and leading will be " + My.Settings.PartnerName + " as left of dealer.",
                            "Playing Low.",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)

            SortHandE()
            SortHandW()
            SortHandN()
            SortHandS()
            PlayTrick(Players.North)
        ElseIf Dealer = Players.North Then
            PlayerLeading = Players.East
            MessageBox.Show("Everybody bid low and leading will be " + My.Settings.EastName + " as left of dealer.",
                            "Playing Low.",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)

            SortHandE()
            SortHandW()
            SortHandN()
            SortHandS()
            PlayTrick(Players.East)
        ElseIf Dealer = Players.East Then
            PlayerLeading = Players.South
            MessageBox.Show("Everybody bid low and leading will be you as left of dealer.",
                            "Playing Low.",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)


            SortHandE()
            SortHandW()
            SortHandN()
            SortHandS()

            PlayTrick(Players.South)
        End If
        ' Restores the normal delay after the extra 800 ms used while bidding.
        DelayMS = My.Settings.Speed
    End Sub

    ''' <summary>
    ''' Appends a line to the status log and adds WhiteSpace line breaks after it.
    ''' </summary>
    Public Sub UpdateStatus(ByVal s As String, Optional ByVal WhiteSpace As Integer = 1)

        StatusArea.AppendText(s) 'add what card was played to the trick in play
        ' A WhiteSpace of 0 or less appends no break. The default of 1 ends the entry with a
        ' single CRLF, and 2 leaves a blank line after it.
        If WhiteSpace > 0 Then
            For index = 1 To WhiteSpace
                StatusArea.AppendText(vbCrLf)
            Next
        End If


        ' Update repaints the text box straight away, so the new entry shows before the code moves
        ' on.
        StatusArea.Update()
    End Sub

    ''' <summary>
    ''' Moves the card at TheIndex out of WhichBot's hand onto that seat's played slot, logs it and
    ''' pauses, using a fixed 500 ms delay that is reset to the configured speed at the end.
    ''' </summary>
    Private Sub PlayCard(ByVal WhichBot As Players, ByVal TheIndex As Integer)
        DelayMS = 500
        If WhichBot = Players.West Then
            ' Setting Position to TheDeck removes the card from every search below, since they all
            ' filter on Position.
            TheCards(TheIndex).Visible = False
            Cards(TheIndex).Position = Players.TheDeck
            Cards(TheIndex).CardPlayed = True
            WestPlayed.Image = Cards(TheIndex).CardImage
            WestPlayed.Visible = True
            UpdateStatus(My.Settings.WestName + ":" + Cards(TheIndex).DisplayName)
            ' The hand is sorted after the Position change, so the sort no longer counts the
            ' played card.
            SortHandW()
            PlayCardDown()
            PauseIt()
        ElseIf WhichBot = Players.North Then
            TheCards(TheIndex).Visible = False
            Cards(TheIndex).Position = Players.TheDeck
            Cards(TheIndex).CardPlayed = True
            NorthPlayed.Image = Cards(TheIndex).CardImage
            NorthPlayed.Visible = True
            UpdateStatus(My.Settings.PartnerName + ":" + Cards(TheIndex).DisplayName)
            SortHandN()
            PlayCardDown()
            PauseIt()
        ElseIf WhichBot = Players.East Then
            TheCards(TheIndex).Visible = False
            Cards(TheIndex).Position = Players.TheDeck
            Cards(TheIndex).CardPlayed = True
            EastPlayed.Image = Cards(TheIndex).CardImage
            EastPlayed.Visible = True
            UpdateStatus(My.Settings.EastName + ":" + Cards(TheIndex).DisplayName)
            SortHandE()
            PlayCardDown()
            PauseIt()
        ElseIf WhichBot = Players.South Then
            ' Clearing PlayersTurn first makes SetPlayerCursorToHand return to the default cursor.
            PlayersTurn = False
            TheCards(TheIndex).Visible = False
            Cards(TheIndex).Position = Players.TheDeck
            Cards(TheIndex).CardPlayed = True
            SouthPlayed.Image = Cards(TheIndex).CardImage
            ' Update forces an immediate repaint of the played picture before it is made visible.
            SouthPlayed.Update()
            SouthPlayed.Visible = True
            UpdateStatus(My.Settings.PlayerName + ":" + Cards(TheIndex).DisplayName)
            SortHandS()
            PlayCardDown()
            PauseIt()
        End If

        ' This runs for any WhichBot value, including one that matches none of the four branches.
        Cards(TheIndex).Position = Players.TheDeck
        DelayMS = My.Settings.Speed
    End Sub


    ''' <summary>
    ''' The cursor follows PlayersTurn alone: a hand cursor during the human's turn, the default
    ''' otherwise.
    ''' </summary>
    Public Sub SetPlayerCursorToHand(ByVal SetHand As Boolean)

        If PlayersTurn = True Then
            Cursor = Cursors.Hand
        Else
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Returns the index of WhichBot's Ace in WhichSuit, or 0. Zero is the not-found value for
    ''' every search here, since each scan starts at index 1.
    ''' </summary>
    Private Function CheckForAce(ByVal WhichBot As Players, ByVal WhichSuit As Suits) As Integer
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Ace Then
                    If Cards(index).TheSuit = WhichSuit Then
                        Return index
                    End If
                End If
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' The King qualifies only when the card stored at the next index has CardPlayed set, so the
    ''' result depends on how the deck orders cards within a suit.
    ''' </summary>
    Private Function CanPlayKing(ByVal WhichBot As Players, ByVal WhichSuit As Suits) As Integer
        'if they have King in suit and they already played the ace. So can play King
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).TheSuit = WhichSuit Then
                    If Cards(index).Value = ValueForPlaying.King Then
                        If Cards(index + 1).CardPlayed = True Then
                            Return index
                        End If
                    End If
                End If
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' The Queen qualifies only when the cards at the next two indexes have both been played. VB's
    ''' And evaluates both sides even when the first is False.
    ''' </summary>
    Private Function CanPlayQueen(ByVal WhichBot As Players, ByVal WhichSuit As Suits) As Integer
        'who ever has the queen and has already played King Ace then queen cannot beat it there else return 0
        'so if the Last card is 0 and is their have King and Ace been played then play the Queen
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).TheSuit = WhichSuit Then
                    If Cards(index).Value = ValueForPlaying.Queen Then
                        If (Cards(index + 1).CardPlayed = True And Cards(index + 2).CardPlayed = True) Then
                            Return index
                        End If
                    End If
                End If
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' The Ten needs the cards at all four following indexes already played.
    ''' </summary>
    Private Function CanPlayTen(ByVal WhichBot As Players, ByVal WhichSuit As Suits) As Integer
        'can play ten if King,Queen,Jack,Ace been played all 4
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Ten Then
                    If Cards(index).TheSuit = WhichSuit Then
                        If (Cards(index + 1).CardPlayed = True And Cards(index + 2).CardPlayed = True _
                            And Cards(index + 3).CardPlayed = True And Cards(index + 4).CardPlayed = True) Then
                            Return index
                        End If
                    End If
                End If
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' The Jack needs the cards at the three following indexes already played, one fewer than the
    ''' Ten.
    ''' </summary>
    Private Function CanPlayJack(ByVal WhichBot As Players, ByVal WhichSuit As Suits) As Integer
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Jack Then
                    If Cards(index).TheSuit = WhichSuit Then
                        If (Cards(index + 1).CardPlayed = True And Cards(index + 2).CardPlayed = True _
                            And Cards(index + 3).CardPlayed = True) Then
                            Return index
                        End If
                    End If
                End If
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Makes one full pass per rank from Two up to Ace and returns on the first pass with a match.
    ''' The lowest rank wins whatever its suit, and ties go to the lowest index. Example: no Two to
    ''' Four and Fives at indexes 3 and 30 returns 3. An empty hand returns 0 after thirteen passes.
    ''' </summary>
    Private Function GetLowestCardHand(ByVal WhichBot As Players) As Integer

        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Two Then
                    Return index
                End If
            End If
        Next

        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Three Then
                    Return index
                End If
            End If
        Next

        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Four Then
                    Return index
                End If
            End If
        Next

        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Five Then
                    Return index
                End If
            End If
        Next

        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Six Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Seven Then
                    Return index
                End If
            End If
        Next

        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Eight Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Nine Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Ten Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Jack Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Queen Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.King Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Ace Then
                    Return index
                End If
            End If
        Next
        Return 0
    End Function
    ''' <summary>
    ''' True as soon as WhichBot holds any card of WhichSuit, and False when the seat is void in it.
    ''' </summary>
    Private Function CheckHasSuit(ByVal WhichBot As Players, ByVal WhichSuit As Suits) As Boolean
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).TheSuit = WhichSuit Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Takes the suit from the trick's FirstCard but compares value against CardPlayed. It returns
    ''' the first qualifying card in ascending index order, or 0 when none beats it.
    ''' </summary>
    Private Function GetCardLowestOverCardPlayed(ByVal WhichBot As Players, ByVal CardPlayed As Integer) As Integer
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).TheSuit = Cards(FirstCard).TheSuit Then
                    If Cards(index).Value > Cards(CardPlayed).Value Then
                        Return index
                    End If
                End If
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Returns WhichBot's first card of TheSuit in index order, or 0 when the seat is void in that
    ''' suit.
    ''' </summary>
    Private Function GetLowestCardSuit(ByVal WhichBot As Players, ByVal TheSuit As Suits) As Integer
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).TheSuit = TheSuit Then
                    Return index
                End If
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' The same search as GetCardLowestOverCardPlayed, except the suit comes from the caller
    ''' instead of FirstCard.
    ''' </summary>
    Private Function GetCardBeatPrevious(ByVal WhichBot As Players, ByVal WhichCard As Integer, ByVal WhichSuit As Suits) As Integer
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).TheSuit = WhichSuit Then
                    If Cards(index).Value > Cards(WhichCard).Value Then
                        Return index
                    End If
                End If
            End If
        Next
        Return 0
    End Function
    ''' <summary>
    ''' Returns the index of WhichBot's Two of WhichSuit, or 0.
    ''' </summary>
    Private Function CheckForTwo(ByVal WhichBot As Players, ByVal WhichSuit As Suits) As Integer
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Two Then
                    If Cards(index).TheSuit = WhichSuit Then
                        Return index
                    End If
                End If
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Returns the index of WhichBot's Three of WhichSuit, or 0.
    ''' </summary>
    Private Function CheckForThree(ByVal WhichBot As Players, ByVal WhichSuit As Suits) As Integer

        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Three Then
                    If Cards(index).TheSuit = WhichSuit Then
                        Return index
                    End If
                End If
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Returns the index of WhichBot's Four of WhichSuit, or 0.
    ''' </summary>
    Private Function CheckForFour(ByVal WhichBot As Players, ByVal WhichSuit As Suits) As Integer

        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Four Then
                    If Cards(index).TheSuit = WhichSuit Then
                        Return index
                    End If
                End If
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Scans downward from 52, so the first match is the highest-indexed card in CardPlayed's suit
    ''' whose value is below CardPlayed. It returns 0 when none is lower.
    ''' </summary>
    Private Function HighestCardUnderCardPlayed(ByVal WhichBot As Players, ByVal CardPlayed As Integer) As Integer
        For index = 52 To 1 Step -1
            If Cards(index).Position = WhichBot Then
                If Cards(index).TheSuit = Cards(CardPlayed).TheSuit Then
                    If Cards(index).Value < Cards(CardPlayed).Value Then
                        Return index
                    End If
                End If
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Mirrors GetLowestCardHand, making rank passes from Ace down to Two, so the highest rank held
    ''' wins and ties go to the lowest index.
    ''' </summary>
    Private Function GetHighestCardHand(ByVal WhichBot As Players) As Integer
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Ace Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.King Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Queen Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Jack Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Ten Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Nine Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Eight Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Seven Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Six Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Five Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Four Then
                    Return index
                End If
            End If
        Next
        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Three Then
                    Return index
                End If
            End If
        Next


        For index = 1 To 52
            If Cards(index).Position = WhichBot Then
                If Cards(index).Value = ValueForPlaying.Two Then
                    Return index
                End If
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' True only when the second card follows the lead suit with a lower value than the first.
    ''' Example: lead Queen and second Ten of that suit gives True, a second King gives False, and
    ''' an off-suit card gives False.
    ''' </summary>
    Private Function SecondBeatsFirstLose() As Boolean

        If Cards(FirstCard).TheSuit = Cards(SecondCard).TheSuit Then
            If Cards(SecondCard).Value < Cards(FirstCard).Value Then
                'lowest over card played to win trick then lost it to 3rd player that already played
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' The same test applied to the third card against the lead.
    ''' </summary>
    Private Function ThirdBeatsFirstLose() As Boolean
        If Cards(FirstCard).TheSuit = Cards(ThirdCard).TheSuit Then
            If Cards(ThirdCard).Value < Cards(FirstCard).Value Then
                'lowest over card played to win trick then lost it to 3rd player that already played
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

End Class
