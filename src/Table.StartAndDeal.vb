' Sets up the table, deals the cards and handles the human player's clicks for a four-seat whist
' game. Table_Load lays out the deck and picks a random dealer. PlayTheGame clears the last round,
' passes the deal one seat on and calls DealTheCards, which animates 52 cards out through the
' MoveCard routines and then calls Bids. Cards holds each card's seat and data and TheCards holds
' its on-screen picture, both indexed 1 to 52, and the SortHand routines redraw a seat from Cards.
' card_Click turns a click on a South card into a bid or a trick play, depending on
' PlayerIsBidding and PlayerLeading.
Imports System.Media
Imports Minnesota_Whist.SetItUp

Partial Public Class Table
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stacks every card still in the deck face down near the table centre, with each one offset
    ''' slightly from the one before it.
    ''' </summary>
    Private Sub SortDeck()
        Dim DeckY As Short = 220

        Dim DeckX As Short = 260
        'hey give it a nice neat layout
        For I As Integer = 1 To 52
            ' Hiding the deck cards first means none of them shows at an old spot while the second
            ' loop moves them.
            If Cards(I).Position = Players.TheDeck Then
                TheCards(I).Visible = False

            End If
        Next

        For I As Integer = 1 To 52
            If Cards(I).Position = Players.TheDeck Then
                TheCards(I).Image = My.Resources.CardBack
                TheCards(I).Width = 54
                TheCards(I).Height = 73
                TheCards(I).Update()
                TheCards(I).Location = New Point(DeckX, DeckY)
                ' BringToFront runs in index order, so the card with the highest index ends on top
                ' of the stack.
                TheCards(I).BringToFront()
                ' DeckX and DeckY are Short, so adding 0.75 rounds back to a whole number. For
                ' example, 260 + 0.75 gives 260.75, which is stored as 261, so each card sits one
                ' pixel right of and below the card before it.
                DeckX += 0.75
                DeckY += 0.75
                TheCards(I).Visible = True
            End If
        Next
        DelayMS = 150

    End Sub

    ''' <summary>
    ''' Answering Yes ends the whole application at once with End. Answering No cancels the close,
    ''' so the form stays open.
    ''' </summary>
    Private Sub Table_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim Response = MessageBox.Show(My.Settings.PlayerName & " are you sure you want to leave the game?", "Minnesota Whist", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        Select Case Response

            Case Windows.Forms.DialogResult.Yes
                End

            Case Windows.Forms.DialogResult.No
                e.Cancel = True
        End Select

    End Sub

    ''' <summary>
    ''' The order of steps matters here. The player names and card pictures are set before the deck
    ''' is laid out and shown, and the dealer is picked only after Randomize seeds Rnd.
    ''' </summary>
    Private Sub Table_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'show welcome screen
        If My.Settings.Registered = False Then
            Register.ShowDialog()
        End If
        'initialization
        LblSname.Text = My.Settings.PlayerName
        lblWname.Text = My.Settings.WestName
        LblEName.Text = My.Settings.EastName
        LbNName.Text = My.Settings.PartnerName

        GetThePicCard()
        NameCards()
        SortPlacePack()
        PlayShuffle()
        SortDeck()
        StatusArea.Clear()
        Randomize()
        ' Int(Rnd() * 4) gives a whole number from 0 to 3. PlayTheGame moves the deal one seat on
        ' from this value before the first deal.
        Dealer = Int(Rnd() * 4)
        'update speeds
        DelayMS = My.Settings.Speed
        LblInfo.Text = My.Settings.PlayerName & " welcome to Minnesota Whist. Press F2 for fast deal or use Menu for options."
    End Sub

    ''' <summary>
    ''' Plays the card already stored in the slot for the given trick position (1 to 4) for that
    ''' seat. DelayMS is set to 30 while it plays and is put back to the speed setting afterwards. A
    ''' WhichCard outside 1 to 4 plays nothing.
    ''' </summary>
    Private Sub PlayEm(WhichBot As Players, WhichCard As Integer)
        DelayMS = 30
        Select Case WhichCard
            Case 1

                PlayCard(WhichBot, FirstCard)
                PauseIt()
            Case 2
                PlayCard(WhichBot, SecondCard)
                PauseIt()
            Case 3
                PlayCard(WhichBot, ThirdCard)
                PauseIt()
            Case 4
                PlayCard(WhichBot, FourthCard)
                PauseIt()
        End Select
        DelayMS = My.Settings.Speed
    End Sub

    Private Sub card_Click(sender As System.Object, e As System.EventArgs)
        'let us make sure it is players turn
        If PlayersTurn = False Then 'not players turn so throw it away
            Exit Sub
        End If
        Dim aWhichCard As Integer

        ' The control's Tag holds the card's index into Cards and TheCards. This is read
        ' late-bound from sender.
        aWhichCard = sender.Tag

        ' Clicks on cards that are not in South's hand are ignored.
        If Cards(aWhichCard).Position <> Players.South Then Exit Sub
        'dind who it is and if it's human let them play it

        If PlayerIsBidding = True Then 'see if bid
            PlayersTurn = False 'the bid ends the players turn until the table asks for a card

            TheCards(aWhichCard).Top -= 40 'move it

            TheCards(aWhichCard).BringToFront()

            ' A high bid marks team 1 as granded, shows that on both of its seats, redraws all
            ' four hands and starts the first trick with East leading.
            If Cards(aWhichCard).TheSuit = Suits.Spades Or Cards(aWhichCard).TheSuit = Suits.Clubs Then 'that player has bid to play high
                PlayerLeading = Players.East
                TeamGranded(1) = True
                DealerSouth.Text = "Granded"
                DealerNorth.Text = "Granded"
                DealerSouth.Visible = True
                DealerNorth.Visible = True
                MessageBox.Show(My.Settings.PlayerName & " has bid to play High and " & My.Settings.EastName & " will now lead a card for first trick as player to right of Bid Winner.", "Playing High", MessageBoxButtons.OK, MessageBoxIcon.Information)
                'now sort the whole deck we're only granded for 1 round 
                SortHandE()
                SortHandW()
                SortHandN()
                SortHandS()
                ActionCompleted = True
                PlayerIsBidding = False
                PlayingHigh = True
                LblLowHigh.Text = "Playing High"
                PlayTrick(Players.East)
            Else 'we are playing low (default Settings True)
                ActionCompleted = True
                PlayerIsBidding = False
                PlayingHigh = False


            End If

        ElseIf PlayerLeading = Players.South Then   'is player leading trick

            FirstCard = aWhichCard
            TheCards(FirstCard).Visible = False
            SortHandS()
            PlayEm(Players.South, 1)
            ActionCompleted = True


        ElseIf PlayerLeading = Players.West Then 'is west leading
            ' South must follow the suit of the led card (FirstCard) if it holds that suit.
            ' Otherwise any card may be played. A card that breaks this rule leaves PlayersTurn
            ' unchanged, so the player can pick again.
            If CheckHasSuit(Players.South, Cards(FirstCard).TheSuit) = True Then 'does it have lead suit
                If Cards(aWhichCard).TheSuit <> Cards(FirstCard).TheSuit Then   'do not match so throw away
                    LblInfo.Text = My.Settings.PlayerName & " sorry, you must follow suit. Please try again."
                    Exit Sub 'throw it away
                End If
            End If
            'can play whatever you want
            FourthCard = aWhichCard
            TheCards(FourthCard).Visible = False
            SortHandS()
            LblInfo.Text = ""
            PlayEm(Players.South, 4)
            ActionCompleted = True

        ElseIf PlayerLeading = Players.North Then
            If CheckHasSuit(Players.South, Cards(FirstCard).TheSuit) = True Then 'does it have lead suit
                If Cards(aWhichCard).TheSuit <> Cards(FirstCard).TheSuit Then   'do not match so throw away
                    LblInfo.Text = My.Settings.PlayerName & " sorry, you must follow suit. Please try again."
                    Exit Sub 'throw it away
                End If
            End If
            ThirdCard = aWhichCard
            TheCards(ThirdCard).Visible = False
            SortHandS()
            LblInfo.Text = ""
            PlayEm(Players.South, 3)
            ActionCompleted = True

        Else 'or is is east leading
            If CheckHasSuit(Players.South, Cards(FirstCard).TheSuit) = True Then 'does it have lead suit
                If Cards(aWhichCard).TheSuit <> Cards(FirstCard).TheSuit Then   'do not match so throw away
                    LblInfo.Text = My.Settings.PlayerName & " sorry, you must follow suit. Please try again."
                    Exit Sub 'throw it away
                End If
            End If
            SecondCard = aWhichCard
            TheCards(SecondCard).Visible = False
            SortHandS()
            LblInfo.Text = ""
            PlayEm(Players.South, 2)
            ActionCompleted = True
        End If

    End Sub
    ''' <summary>
    ''' Resets the labels, trick counts, dealer markers, played-card slots and the high/low state
    ''' before a round. It also sends all 52 cards back to the deck, face down and hidden.
    ''' </summary>
    Private Sub ClearForNextRound()
        'set to play low high

        LbNName.Text = My.Settings.PartnerName
        LblLowHigh.Text = "Playing Low/High"
        LblLowHigh.Visible = True
        'put back names
        LblEName.Text = My.Settings.EastName
        LblSname.Text = My.Settings.PlayerName
        lblWname.Text = My.Settings.WestName


        ' Index 1 is used for the human side (South and North) and index 2 for the other side,
        ' matching the "Your" and "Their" labels.
        TeamGranded(1) = False
        TeamGranded(2) = False
        PlayerLeading = Players.Nobody
        'Game started true put back the bubbles/ tricks. Player points stay the same

        DealerEast.Visible = False
        DealerWest.Visible = False
        DealerNorth.Visible = False
        DealerSouth.Visible = False

        'get rid of next button
        CmdNextTrick.Visible = False
        'for next round
        TeamTricks(1) = 0
        TeamTricks(2) = 0
        LblTheirTricks.Text = "Their Tricks: " & TeamTricks(2)
        LblYourTricks.Text = "Your Tricks: " & TeamTricks(1)
        ' This clears each seat's trick count across the Players range from South to East.
        For TCount As Short = Players.South To Players.East
            PlayerTricks(TCount) = 0
        Next
        NumTricksPlayed = 0
        StatusArea.Clear()
        PlayingHigh = False

        EastPlayed.Visible = False
        WestPlayed.Visible = False
        NorthPlayed.Visible = False
        SouthPlayed.Visible = False
        FirstCard = 0
        SecondCard = 0

        ' Clicks are ignored until the game sets PlayersTurn again.
        PlayersTurn = False
        ' GameStarted is False only before the first deal of a game, so points are zeroed then and
        ' carry across its rounds.
        If GameStarted = False Then
            'make sure tricks set back to 0 and will end the game

            TeamPoints(1) = 0
            TeamPoints(2) = 0
            LblSUnits.Text = "Your Points: " & TeamPoints(1)
            LblWUnits.Text = "Their Points: " & TeamPoints(2)
        End If


        'put back deck to standard
        For I As Short = 1 To 52
            Cards(I).CardPlayed = False
            Cards(I).Position = Players.TheDeck
            Cards(I).CardImage = My.Resources.CardBack
            TheCards(I).Visible = False
        Next

    End Sub


    ''' <summary>
    ''' Starts a round. It clears the table and passes the deal one seat to the left: East to South,
    ''' South to West, West to North, and North to East. If Dealer matches none of these four, it
    ''' stays the same and no dealer label is shown.
    ''' </summary>
    Public Sub PlayTheGame()
        ClearForNextRound()

        If Dealer = Players.East Then 'decides who is the dealer
            Dealer = Players.South
            DealerSouth.Visible = True
            DealerSouth.Text = "Dealer"
            LblInfo.Text = "Dealer is " & My.Settings.PlayerName
        ElseIf Dealer = Players.South Then
            Dealer = Players.West
            DealerWest.Visible = True
            DealerWest.Text = "Dealer"
            LblInfo.Text = "Dealer is " & My.Settings.WestName
        ElseIf Dealer = Players.West Then
            Dealer = Players.North
            DealerNorth.Visible = True
            DealerNorth.Text = "Dealer"
            LblInfo.Text = "Dealer is " & My.Settings.PartnerName
        ElseIf Dealer = Players.North Then
            Dealer = Players.East
            DealerEast.Visible = True
            DealerEast.Text = "Dealer"
            LblInfo.Text = "Dealer is " & My.Settings.EastName
        End If

        ' GameStarted is set before dealing, so later rounds keep their team points when
        ' ClearForNextRound runs.
        GameStarted = True
        DealTheCards()

    End Sub
    ''' <summary>
    ''' Returns a whole number from MinNumber up to, but not including, MaxNumber, because
    ''' Random.Next excludes its upper bound. The two bounds are swapped if given in the wrong
    ''' order, so RandomNumber(1, 52) acts like RandomNumber(52, 1) and gives 1 to 51. A new
    ''' generator is seeded from the current millisecond on each call.
    ''' </summary>
    Private Function RandomNumber(ByVal MaxNumber As Integer, Optional ByVal MinNumber As Integer = 1) As Integer

        Dim Generator As New Random(DateTime.Now.Millisecond)

        If MinNumber > MaxNumber Then
            Dim iSwap As Integer = MinNumber
            'standard Swap
            MinNumber = MaxNumber
            MaxNumber = iSwap

        End If

        Return Generator.Next(MinNumber, MaxNumber)

    End Function

    ''' <summary>
    ''' Picks a random card index from 1 to 52 that is still in the deck. The loop's only exit is
    ''' finding such a card, so the caller must make sure at least one card remains in the deck.
    ''' </summary>
    Private Function GetSingleCard() As Short 'get a random number part 1 of 2

        Dim CardIndex As Integer

        Do 'Until card acquired
            RandomNumber(52, 1)
            'checck for zero problem: 0 to 52 alike, and zero tries again
            CardIndex = Int(Rnd() * 53)

            ' Int(Rnd() * 53) gives 0 to 52. Since there is no card 0, a draw of 0 is simply tried
            ' again.
            If CardIndex = 0 Then 'if zerro try again
                Continue Do
            End If
            'check if a good card
            If Cards(CardIndex).Position = Players.TheDeck Then
                Return CardIndex
            End If
        Loop

    End Function
    ''' <summary>
    ''' Lays North's cards face down in a row at y = 50, 20 pixels apart, starting at x = 133. A
    ''' full hand of 13 cards ends at x = 133 + 12 × 20 = 373.
    ''' </summary>
    Public Sub SortHandN()
        Dim LocationCard As Short = 133
        For I As Short = 1 To 52 'locationcard-It picks first of card in windows
            If Cards(I).Position = Players.North Then
                TheCards(I).Image = My.Resources.CardBackN
                TheCards(I).Location = New Point(LocationCard, 50)
                TheCards(I).Visible = True
                TheCards(I).BringToFront()
                LocationCard += 20
            End If

        Next

    End Sub

    ''' <summary>
    ''' Lays West's cards in a column at x = 60, 20 pixels apart, starting at y = 170, each showing
    ''' the West card back.
    ''' </summary>
    Public Sub SortHandW()
        Dim LocationCard As Short = 170 'locationcard-It picks first of card in windows
        For I As Short = 1 To 52
            If Cards(I).Position = Players.West Then
                TheCards(I).Location = New Point(60, LocationCard)
                TheCards(I).Image = My.Resources.CardBackWest
                TheCards(I).Visible = True
                TheCards(I).BringToFront()
                LocationCard += 20
            End If

        Next
    End Sub
    ''' <summary>
    ''' Lays East's cards the same way as West's, but at x = 450, each showing the East card back.
    ''' </summary>
    Public Sub SortHandE()
        Dim LocationCard As Short = 170
        For I As Short = 1 To 52
            If Cards(I).Position = Players.East Then
                TheCards(I).Location = New Point(450, LocationCard)
                TheCards(I).Image = My.Resources.CardBackEast
                TheCards(I).Visible = True
                TheCards(I).BringToFront()
                LocationCard += 20
            End If

        Next
    End Sub
    ''' <summary>
    ''' Shows South's hand face up in a row at y = 500, 35 pixels apart. Thirteen cards run from x =
    ''' 70 to x = 490. GetThePicCard runs first so that CardImage is set before it is copied to each
    ''' picture.
    ''' </summary>
    Public Sub SortHandS()
        GetThePicCard()
        Dim LocationCard As Short = 70
        For I As Short = 1 To 52
            If Cards(I).Position = Players.South Then
                TheCards(I).Location = New Point(LocationCard, 500)
                TheCards(I).Image = Cards(I).CardImage
                TheCards(I).Update()
                TheCards(I).Visible = True
                TheCards(I).BringToFront()
                LocationCard += 35
            End If

        Next
    End Sub
    ''' <summary>
    ''' Takes one random card from the deck, gives it to South and moves it in three steps from the
    ''' table centre towards South, pausing between steps. It then redraws South's whole hand.
    ''' DelayMS is kept short during the move and is put back to the speed setting afterwards.
    ''' </summary>
    Private Sub MoveCardSouth()
        Dim CardIndex As Short
        DelayMS = 20
        CardIndex = GetSingleCard()
        ' Position is set before the hand is redrawn, so SortHandS includes the new card.
        Cards(CardIndex).Position = Players.South
        TheCards(CardIndex).Image = My.Resources.CardBack
        TheCards(CardIndex).Location = New Point(269, 254) 'to Avoid error right
        TheCards(CardIndex).BringToFront()
        TheCards(CardIndex).Visible = True
        PauseIt()
        TheCards(CardIndex).Location = New Point(233, 397)
        TheCards(CardIndex).BringToFront()
        PauseIt()
        TheCards(CardIndex).Location = New Point(174, 460)
        TheCards(CardIndex).BringToFront()

        CardSndSlow()
        SortHandS()
        DelayMS = My.Settings.Speed

    End Sub

    ''' <summary>
    ''' Does the same as MoveCardSouth, but moves the card towards East using the East card back and
    ''' redraws East's hand.
    ''' </summary>
    Private Sub MoveCardEast()
        Dim CardIndex As Short
        DelayMS = 20
        CardIndex = GetSingleCard()
        Cards(CardIndex).Position = Players.East
        TheCards(CardIndex).Image = My.Resources.CardBackEast
        TheCards(CardIndex).Location = New Point(269, 254) 'to Avoid error right
        TheCards(CardIndex).BringToFront()
        TheCards(CardIndex).Visible = True
        PauseIt()
        TheCards(CardIndex).Location = New Point(346, 217)
        TheCards(CardIndex).BringToFront()
        PauseIt()
        TheCards(CardIndex).Location = New Point(399, 185)
        TheCards(CardIndex).BringToFront()

        CardSndSlow()
        SortHandE()
        DelayMS = My.Settings.Speed

    End Sub

    ''' <summary>
    ''' Does the same as MoveCardSouth, but moves the card up towards North using the North card
    ''' back and redraws North's hand.
    ''' </summary>
    Private Sub MoveCardNorth()
        Dim CardIndex As Short
        DelayMS = 20
        CardIndex = GetSingleCard()
        Cards(CardIndex).Position = Players.North
        TheCards(CardIndex).Image = My.Resources.CardBackN
        TheCards(CardIndex).Location = New Point(269, 254) 'to Avoid error right
        TheCards(CardIndex).BringToFront()
        TheCards(CardIndex).Visible = True
        PauseIt()
        TheCards(CardIndex).Location = New Point(233, 143)
        TheCards(CardIndex).BringToFront()
        PauseIt()
        TheCards(CardIndex).Location = New Point(191, 62)
        TheCards(CardIndex).BringToFront()

        CardSndSlow()
        SortHandN()
        DelayMS = My.Settings.Speed

    End Sub


    ''' <summary>
    ''' Does the same as MoveCardSouth, but moves the card left towards West using the West card
    ''' back and redraws West's hand.
    ''' </summary>
    Private Sub MoveCardWest()
        Dim CardIndex As Short
        DelayMS = 20
        CardIndex = GetSingleCard()
        Cards(CardIndex).Position = Players.West
        TheCards(CardIndex).Image = My.Resources.CardBackWest
        TheCards(CardIndex).Location = New Point(269, 254) 'to Avoid error right
        TheCards(CardIndex).BringToFront()
        TheCards(CardIndex).Visible = True
        PauseIt()
        TheCards(CardIndex).Location = New Point(191, 219)
        TheCards(CardIndex).BringToFront()
        PauseIt()
        TheCards(CardIndex).Location = New Point(75, 169)
        TheCards(CardIndex).BringToFront()


        CardSndSlow()
        SortHandW()
        DelayMS = My.Settings.Speed


    End Sub
    ''' <summary>
    ''' Deals 13 passes of one card per seat, 52 cards in all. Each pass starts with the seat after
    ''' the dealer, in the order South, West, North, East, and bidding begins once the deal is done.
    ''' A Dealer value matching none of the four seats deals no cards.
    ''' </summary>
    Private Sub DealTheCards()
        Dim counter As Byte
        Select Case Dealer
            Case Players.South
                ' This is the only dealer case that pauses between seats. The other cases rely on
                ' the pauses inside each MoveCard routine.
                For counter = 1 To 13 'deal one card at a time starting left of the dealer
                    MoveCardWest()
                    PauseIt()
                    MoveCardNorth()
                    PauseIt()
                    MoveCardEast()
                    PauseIt()
                    MoveCardSouth()
                    PauseIt()

                Next

            Case Players.West
                For counter = 1 To 13 'deal one card at a time starting left of the dealer
                    MoveCardNorth()

                    MoveCardEast()

                    MoveCardSouth()

                    MoveCardWest()

                Next

            Case Players.North

                For counter = 1 To 13 'deal one card at a time starting left of the dealer

                    MoveCardEast()

                    MoveCardSouth()

                    MoveCardWest()

                    MoveCardNorth()

                Next

            Case Players.East

                For counter = 1 To 13 'deal one card at a time starting left of the dealer

                    MoveCardSouth()

                    MoveCardWest()

                    MoveCardNorth()

                    MoveCardEast()

                Next

        End Select
        Bids()
        DelayMS = My.Settings.Speed
    End Sub
    ''' <summary>
    ''' Adds up the Value of every card held by West, North or East, which gives that seat's hand
    ''' strength for bidding. Any other seat returns 0.
    ''' </summary>
    Private Function GetPointsBotsBid(Who As Players) As Integer
        Dim CardNumber As Integer
        Dim Counter As Short = 0
        Select Case Who
            Case Players.West
                For CardNumber = 1 To 52
                    If Cards(CardNumber).Position = Players.West Then Counter += Cards(CardNumber).Value
                Next
            Case Players.North
                For CardNumber = 1 To 52
                    If Cards(CardNumber).Position = Players.North Then Counter += Cards(CardNumber).Value
                Next
            Case Players.East
                For CardNumber = 1 To 52
                    If Cards(CardNumber).Position = Players.East Then Counter += Cards(CardNumber).Value
                Next
        End Select
        Return Counter

    End Function



    ''' <summary>
    ''' Finds the first card in index order of each suit of one colour in the bot's hand: diamonds
    ''' then hearts for red, clubs then spades for black. It returns the one with the lower Value,
    ''' and on a tie the diamond or club wins. If only one of the two suits is held, that suit's
    ''' card is returned.
    ''' </summary>
    Private Function GetLowestCardColorSuits(WhichBot As Players, Red As Boolean) As Integer
        Dim FirstSuitIndex As Short = 0
        Dim FirstSuitCard As Short = 0
        Dim SecondSuitIndex As Short = 0

        If Red = True Then
            For FirstSuitIndex = 1 To 52
                If Cards(FirstSuitIndex).Position = WhichBot Then
                    If Cards(FirstSuitIndex).TheSuit = Suits.Diamonds Then
                        FirstSuitCard = FirstSuitIndex
                        Exit For
                    End If
                End If

            Next
            For SecondSuitIndex = 1 To 52
                If Cards(SecondSuitIndex).Position = WhichBot Then
                    If Cards(SecondSuitIndex).TheSuit = Suits.Hearts Then
                        ' The function name is used as a variable here, holding the second suit's
                        ' index. It stays 0 if that suit is not found.
                        GetLowestCardColorSuits = SecondSuitIndex
                        Exit For
                    End If
                End If
            Next

            If FirstSuitCard = 0 And GetLowestCardColorSuits > 0 Then
                Return GetLowestCardColorSuits
            ElseIf FirstSuitCard > 0 And GetLowestCardColorSuits = 0 Then
                Return FirstSuitCard
            ElseIf Cards(FirstSuitCard).Value <= Cards(GetLowestCardColorSuits).Value Then
                Return FirstSuitCard
            Else
                Return GetLowestCardColorSuits
            End If
        Else

            For FirstSuitIndex = 1 To 52
                If Cards(FirstSuitIndex).Position = WhichBot Then
                    If Cards(FirstSuitIndex).TheSuit = Suits.Clubs Then
                        FirstSuitCard = FirstSuitIndex
                        Exit For
                    End If
                End If

            Next
            For SecondSuitIndex = 1 To 52
                If Cards(SecondSuitIndex).Position = WhichBot Then
                    If Cards(SecondSuitIndex).TheSuit = Suits.Spades Then
                        GetLowestCardColorSuits = SecondSuitIndex
                        Exit For
                    End If
                End If
            Next
            If FirstSuitCard = 0 And GetLowestCardColorSuits > 0 Then
                Return GetLowestCardColorSuits
            ElseIf FirstSuitCard > 0 And GetLowestCardColorSuits = 0 Then
                Return FirstSuitCard
            ElseIf Cards(FirstSuitCard).Value <= Cards(GetLowestCardColorSuits).Value Then
                Return FirstSuitCard
            Else
                Return GetLowestCardColorSuits
            End If
        End If
    End Function
    ''' <summary>
    ''' Shows West's low bid by turning a red card face up and moving it 25 pixels right, towards
    ''' the table. It then sets the game to play low.
    ''' </summary>
    Public Sub PlayingLowAnnounceWest()
        Dim CardIndex As Short = 0
        'show a red card to announce playing low
        CardIndex = GetLowestCardColorSuits(Players.West, True)
        TheCards(CardIndex).Image = Cards(CardIndex).CardImage
        TheCards(CardIndex).Left += 25
        TheCards(CardIndex).BringToFront()
        CardSndSlow()
        PlayingHigh = False
        LblLowHigh.Text = "Playing Low."

    End Sub
    ''' <summary>
    ''' Shows East's low bid the same way as West's, but moves the card 25 pixels left, towards the
    ''' table.
    ''' </summary>
    Public Sub PlayingLowAnnounceEast()
        Dim CardIndex As Short = 0
        'show a red card to announce playing low
        CardIndex = GetLowestCardColorSuits(Players.East, True)
        TheCards(CardIndex).Image = Cards(CardIndex).CardImage
        TheCards(CardIndex).Left -= 25
        TheCards(CardIndex).BringToFront()
        CardSndSlow()
        PlayingHigh = False
        LblLowHigh.Text = "Playing Low."


    End Sub
    ''' <summary>
    ''' Shows North's high bid by turning a black card face up and moving it 25 pixels down. It
    ''' marks team 1 as granded and redraws all hands, then starts the first trick with West
    ''' leading, since West sits to North's right.
    ''' </summary>
    Public Sub PlayingHighAnnounceNorth()
        Dim CardIndex As Short = 0

        CardIndex = GetLowestCardColorSuits(Players.North, False)
        TheCards(CardIndex).Image = Cards(CardIndex).CardImage
        TheCards(CardIndex).Top += 25
        TheCards(CardIndex).BringToFront()
        CardSndSlow()

        MessageBox.Show(My.Settings.PartnerName & " has bid to play high and " & My.Settings.WestName & " will now lead a card for first trick as player to right of Bid Winner.", "Playing High", MessageBoxButtons.OK, MessageBoxIcon.Information)
        TeamGranded(1) = True
        DealerNorth.Text = "Granded"
        DealerSouth.Text = "Granded"
        DealerNorth.Visible = True
        DealerSouth.Visible = True
        'now sort the whole deck we're only granded for 1 round
        SortHandE()
        SortHandW()
        SortHandN()
        SortHandS()

        PlayerLeading = Players.West
        PlayingHigh = True
        LblLowHigh.Text = "Playing High."
        PlayTrick(Players.West)

    End Sub
End Class
