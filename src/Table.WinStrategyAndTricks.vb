' Picks a card for each computer seat in a four-player trick game and settles each trick once all
' four cards are down. Card indexes 1 to 52 run through clubs, diamonds, hearts and spades in
' blocks of thirteen, and each suit's ace sits at the top of its block (13, 26, 39, 52). The
' shared SetItUp state holds the four played indexes, each card's holder and the seat order.
' PlayCardWin sends a seat to the strategy for its place in the trick, and each strategy stores
' its choice in the matching FirstCard to FourthCard field before calling PlayEm.
' CheckWinnerOfTrick then finds the winner, updates the tallies and labels, clears the table
' through JustMoveCardsOut, and either ends the hand after 13 tricks or starts the next trick with
' the winner leading.
Partial Public Class Table
    Inherits System.Windows.Forms.Form

#Region "Strategy"
    Private Function FirstBeatsSecondLose() As Boolean
        'see if second card played would lose to the first
        If SetItUp.Cards(SetItUp.FirstCard).TheSuit = SetItUp.Cards(SetItUp.SecondCard).TheSuit Then
            ' Same suit, so the face values decide: a 10 of clubs led and a 7 of clubs second
            ' gives True, and a queen second gives False.
            If SetItUp.Cards(SetItUp.FirstCard).Value > SetItUp.Cards(SetItUp.SecondCard).Value Then
                Return True
            Else : Return False
            End If

        Else
            ' Reached only when the suits differ, so the second card did not follow the led suit
            ' and cannot take the trick; the result is True.
            If SetItUp.Cards(SetItUp.FirstCard).TheSuit <> SetItUp.Cards(SetItUp.SecondCard).TheSuit Then
                Return True
            Else : Return False
            End If
        End If
    End Function

    Private Function ThirdBeatsSecondLose() As Boolean
        'see if third card played would lose to the second
        If SetItUp.Cards(SetItUp.SecondCard).TheSuit = SetItUp.Cards(SetItUp.ThirdCard).TheSuit Then
            ' Second and third cards share a suit, so True means the third card's value is below
            ' the second's; equal values give False.
            If SetItUp.Cards(SetItUp.ThirdCard).Value < SetItUp.Cards(SetItUp.SecondCard).Value Then
                Return True
            Else
                Return False
            End If
        Else
            ' The suits of the second and third cards differ, so the answer turns on the led suit:
            ' a third card off the first card's suit gives True.
            If SetItUp.Cards(SetItUp.ThirdCard).TheSuit <> SetItUp.Cards(SetItUp.FirstCard).TheSuit Then
                Return True
            Else : Return False
            End If
        End If
    End Function

    Private Function FirstBeatsThirdLose() As Boolean
        'see if first card played would lose to the third
        If SetItUp.Cards(SetItUp.FirstCard).TheSuit = SetItUp.Cards(SetItUp.ThirdCard).TheSuit Then
            ' Same suit, so True means the first card is strictly lower than the third.
            If SetItUp.Cards(SetItUp.FirstCard).Value < SetItUp.Cards(SetItUp.ThirdCard).Value Then
                Return True
            Else
                Return False
            End If
        Else
            If SetItUp.Cards(SetItUp.ThirdCard).TheSuit = SetItUp.Cards(SetItUp.FirstCard).TheSuit Then
                Return True
            Else : Return False
            End If
        End If
    End Function

    Private Function SecondBeatsThirdLose() As Boolean
        'see if second card played would lose to the third
        If SetItUp.Cards(SetItUp.SecondCard).TheSuit = SetItUp.Cards(SetItUp.ThirdCard).TheSuit Then
            ' Same suit, so True means the second card is strictly lower than the third.
            If SetItUp.Cards(SetItUp.SecondCard).Value < SetItUp.Cards(SetItUp.ThirdCard).Value Then
                Return True
            Else
                Return False
            End If
        Else
            If SetItUp.Cards(SetItUp.ThirdCard).TheSuit = SetItUp.Cards(SetItUp.FirstCard).TheSuit Then
                Return True
            Else : Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the index of the bot's best card in the given suit, or 0 when the bot holds none of
    ''' that suit.
    ''' </summary>
    Private Function GetHighestCardSuit(ByVal WhichBot As SetItUp.Players, ByVal WhichSuit As SetItUp.Suits) As Integer
        ' The first pass returns the ace at once if the bot holds it, whatever its index.
        For i As Integer = 1 To 52
            If SetItUp.Cards(i).Position = WhichBot Then
                If SetItUp.Cards(i).TheSuit = WhichSuit Then
                    If SetItUp.Cards(i).Value = SetItUp.ValueForPlaying.Ace Then Return i
                End If
            End If
        Next

        ' The second pass scans downward, so it returns the highest index the bot holds in the
        ' suit. Within a suit's block a higher index is a higher card, so holding 44 and 48 of
        ' spades returns 48.
        For i As Integer = 52 To 1 Step -1
            If SetItUp.Cards(i).Position = WhichBot Then
                If SetItUp.Cards(i).TheSuit = WhichSuit Then
                    Return i
                End If
            End If
        Next
        'should never get here
        Return 0
    End Function

    ''' <summary>
    ''' Leads by trying the highest rank first across all four suits: aces, then kings, queens,
    ''' jacks and tens. The first helper that returns an index above 0 sets FirstCard, and that card
    ''' is played as card 1 of the trick. If none of them finds a card, the lowest card in the hand
    ''' is led.
    ''' </summary>
    Private Sub StrategyFirstCardToWin(ByVal Who As SetItUp.Players)
        '    aces are easy get them out first
        'then kings
        ' then queens, then jacks
        'theres probably a better way to do this  i am just lazy and lol
        For i As Byte = SetItUp.Suits.Clubs To SetItUp.Suits.Spades
            SetItUp.FirstCard = CheckForAce(Who, i)
            If SetItUp.FirstCard > 0 Then
                ' FirstCard must be set before PlayEm runs, because the later seats read the led
                ' suit from it.
                PlayEm(Who, 1)
                Exit Sub
            End If
        Next

        For i As Byte = SetItUp.Suits.Clubs To SetItUp.Suits.Spades
            SetItUp.FirstCard = CanPlayKing(Who, i)
            If SetItUp.FirstCard > 0 Then
                PlayEm(Who, 1)
                Exit Sub
            End If
        Next

        For i As Byte = SetItUp.Suits.Clubs To SetItUp.Suits.Spades
            SetItUp.FirstCard = CanPlayQueen(Who, i)
            If SetItUp.FirstCard > 0 Then
                PlayEm(Who, 1)
                Exit Sub
            End If
        Next

        For i As Byte = SetItUp.Suits.Clubs To SetItUp.Suits.Spades
            SetItUp.FirstCard = CanPlayJack(Who, i)
            If SetItUp.FirstCard > 0 Then
                PlayEm(Who, 1)
                Exit Sub
            End If
        Next

        For i As Byte = SetItUp.Suits.Clubs To SetItUp.Suits.Spades
            SetItUp.FirstCard = CanPlayTen(Who, i)
            If SetItUp.FirstCard > 0 Then
                PlayEm(Who, 1)
                Exit Sub
            End If
        Next

        ' Fallback when no ten or higher is found. A result of 0 or less means the hand has no
        ' card left, which only shows a message box.
        SetItUp.FirstCard = GetLowestCardHand(Who)
        If SetItUp.FirstCard > 0 Then
            PlayEm(Who, 1)
        Else : MsgBox(" if you can read this then player playing first as defender did not find a card to play")
        End If
    End Sub

    ''' <summary>
    ''' Plays second. If the bot can follow suit it plays the cheapest card that still beats the led
    ''' card, or else its lowest card in that suit. A bot with no card in the led suit throws its
    ''' lowest card overall.
    ''' </summary>
    Private Sub StrategySecondCardToWin(ByVal Who As SetItUp.Players)
        If CheckHasSuit(Who, SetItUp.Cards(SetItUp.FirstCard).TheSuit) = True Then
            ' Tried first so the bot wins the trick as cheaply as it can. With the 9 of hearts led
            ' and the jack and king held, the jack is the expected choice.
            SetItUp.SecondCard = GetCardLowestOverCardPlayed(Who, SetItUp.FirstCard)
            If SetItUp.SecondCard > 0 Then
                PlayEm(Who, 2)
                Exit Sub
            End If
            ' No card in the suit beats the led card, so the smallest card in the suit is given
            ' up.
            SetItUp.SecondCard = GetLowestCardSuit(Who, SetItUp.Cards(SetItUp.FirstCard).TheSuit)
            If SetItUp.SecondCard > 0 Then
                PlayEm(Who, 2)
                Exit Sub
            End If
        End If
        ' Reached when the bot is void in the led suit, or when neither suit search returned an
        ' index.
        SetItUp.SecondCard = GetLowestCardHand(Who)
        If SetItUp.SecondCard > 0 Then
            PlayEm(Who, 2)
        Else : MsgBox(" if you can read this then " & CInt(Who) & " playing second as bidder did not find a card to play")
        End If
    End Sub

    ''' <summary>
    ''' Plays third. While following suit it tries to top the second card when that card is
    ''' outranking the lead, and otherwise plays its lowest card in the suit. Off suit it plays its
    ''' lowest card, and as a last resort it plays the first card it holds in index order.
    ''' </summary>
    Private Sub StrategyThirdCardToWin(ByVal WhichBot As SetItUp.Players)
        'see if can play higher than second card on current trick
        If CheckHasSuit(WhichBot, SetItUp.Cards(SetItUp.FirstCard).TheSuit) = True Then
            ' The loop runs upward through the indexes, so the first held card that beats the
            ' second card is the smallest one that does. With the second card at 35 and the bot
            ' holding 36 and 39, it plays 36.
            For i As Short = 1 To 52
                If SetItUp.Cards(i).Position = WhichBot Then
                    If SetItUp.Cards(i).TheSuit = SetItUp.Cards(SetItUp.FirstCard).TheSuit Then
                        ' This check does not depend on i. When the first card is still the higher
                        ' one, no card is chosen in this loop and the code falls through to the
                        ' lowest card in the suit.
                        If SetItUp.Cards(SetItUp.SecondCard).Value > SetItUp.Cards(SetItUp.FirstCard).Value Then 'can beat second card
                            If SetItUp.Cards(i).Value > SetItUp.Cards(SetItUp.SecondCard).Value Then
                                SetItUp.ThirdCard = i
                                PlayEm(WhichBot, 3)
                                Exit Sub
                            End If
                        End If
                    End If

                End If
            Next
            'basically if gets here unable to beat second card or have a card that is higher in the suit
            SetItUp.ThirdCard = GetLowestCardSuit(WhichBot, SetItUp.Cards(SetItUp.FirstCard).TheSuit)
            ' Index 0 or less means the suit search found nothing, so the code moves on to the
            ' whole-hand fallback.
            If SetItUp.ThirdCard > 0 Then
                PlayEm(WhichBot, 3)
                Exit Sub
            End If
        End If
        ' Reached when the bot is void in the led suit or the suit search found nothing.
        SetItUp.ThirdCard = GetLowestCardHand(WhichBot)
        If SetItUp.ThirdCard > 0 Then
            If SetItUp.ThirdCard > 0 Then
                PlayEm(WhichBot, 3)
                Exit Sub
            End If
        End If
        'just play first card found if gets here
        For i As Short = 1 To 52
            ' The final fallback plays the lowest-indexed card the bot holds, which is the first
            ' one met in the scan.
            If SetItUp.Cards(i).Position = WhichBot Then
                SetItUp.ThirdCard = i
                PlayEm(WhichBot, 3)
                Exit Sub
            End If
        Next
        ' Reached only when the bot holds no card at all. ThirdCard keeps whatever value the
        ' earlier searches left in it.
        If SetItUp.ThirdCard <= 0 Then
            MsgBox("error here card not found strategythirdcardwin")
        End If
    End Sub

    ''' <summary>
    ''' Plays fourth, last to act, so the whole trick is known. The second seat is treated as the
    ''' partner. The bot keeps low when an ace of the led suit is already down or the partner
    ''' already leads the trick, and otherwise plays the lowest card able to beat the current best
    ''' card.
    ''' </summary>
    Private Sub StrategyFourthCardToWin(ByVal Who As SetItUp.Players)
        'see if bot has a card in same suit as first card on current trick
        If CheckHasSuit(Who, SetItUp.Cards(SetItUp.FirstCard).TheSuit) = True Then
            'so  does have a card is there an ace of the led suit played. if so can never win so play lowest in suit
            If SetItUp.Cards(SetItUp.FirstCard).Value = SetItUp.ValueForPlaying.Ace Or (SetItUp.Cards(SetItUp.SecondCard).Value = SetItUp.ValueForPlaying.Ace And SetItUp.Cards(SetItUp.SecondCard).TheSuit = SetItUp.Cards(SetItUp.FirstCard).TheSuit) Or (SetItUp.Cards(SetItUp.ThirdCard).Value = SetItUp.ValueForPlaying.Ace And SetItUp.Cards(SetItUp.ThirdCard).TheSuit = SetItUp.Cards(SetItUp.FirstCard).TheSuit) Then
                ' can never win so play lowest in suit
                SetItUp.FourthCard = GetLowestCardSuit(Who, SetItUp.Cards(SetItUp.FirstCard).TheSuit)
                ' A value of 0 or less means no card was found, so the code drops into the suit
                ' checks below.
                If SetItUp.FourthCard > 0 Then
                    PlayEm(Who, 4)
                    Exit Sub
                End If
            End If
            'since no ace in suit yet see how high we can play ...see if the suit is all same top card in hand and high card wins or highest card in hand wins
            If SetItUp.Cards(SetItUp.FirstCard).TheSuit = SetItUp.Cards(SetItUp.SecondCard).TheSuit And SetItUp.Cards(SetItUp.ThirdCard).TheSuit = SetItUp.Cards(SetItUp.FirstCard).TheSuit Then
                ' do i have a bigger card
                If SetItUp.Cards(SetItUp.FirstCard).Value > SetItUp.Cards(SetItUp.SecondCard).Value And SetItUp.Cards(SetItUp.FirstCard).Value > SetItUp.Cards(SetItUp.ThirdCard).Value Then
                    'greatest card in this suit so do we have the next highest card
                    SetItUp.FourthCard = GetCardBeatPrevious(Who, SetItUp.FirstCard, SetItUp.Cards(SetItUp.FirstCard).TheSuit)
                    ' The first card leads the trick, so the bot tries to beat it. If it cannot,
                    ' control passes on to the checks that follow.
                    If SetItUp.FourthCard > 0 Then
                        PlayEm(Who, 4)
                        Exit Sub
                    End If
                End If
                '  is the second card the highest
                If SetItUp.Cards(SetItUp.SecondCard).Value > SetItUp.Cards(SetItUp.FirstCard).Value And SetItUp.Cards(SetItUp.SecondCard).Value > SetItUp.Cards(SetItUp.ThirdCard).Value Then
                    'yes then low playing second wins
                    SetItUp.FourthCard = GetLowestCardSuit(Who, SetItUp.Cards(SetItUp.FirstCard).TheSuit)
                    ' The partner holds the trick, so the lowest card in the suit is thrown away.
                    ' CheckHasSuit has already confirmed the bot holds at least one card in the
                    ' suit.
                    PlayEm(Who, 4)
                    Exit Sub
                End If
                'so is the third card the highest
                If SetItUp.Cards(SetItUp.ThirdCard).Value > SetItUp.Cards(SetItUp.FirstCard).Value And SetItUp.Cards(SetItUp.ThirdCard).Value > SetItUp.Cards(SetItUp.SecondCard).Value Then
                    'yes then get next higher
                    SetItUp.FourthCard = GetCardBeatPrevious(Who, SetItUp.ThirdCard, SetItUp.Cards(SetItUp.FirstCard).TheSuit)
                    ' The third card leads the trick, so the bot must top it with a card in the
                    ' led suit.
                    If SetItUp.FourthCard > 0 Then
                        PlayEm(Who, 4)
                        Exit Sub
                    End If
                End If
                'see if did not have any higher that currentwinner in the same suit
                SetItUp.FourthCard = GetLowestCardSuit(Who, SetItUp.Cards(SetItUp.FirstCard).TheSuit)
                ' Catches ties and failed attempts to beat the leader. It ends the all-same-suit
                ' case.
                PlayEm(Who, 4)
                Exit Sub
            Else
                ' When the third card was played off suit it cannot win, so only the first two cards
                ' are compared.
                If SetItUp.Cards(SetItUp.FirstCard).TheSuit = SetItUp.Cards(SetItUp.SecondCard).TheSuit And SetItUp.Cards(SetItUp.ThirdCard).TheSuit <> SetItUp.Cards(SetItUp.FirstCard).TheSuit Then
                    'first 2 cards are same suit and third is differetn
                    If SetItUp.Cards(SetItUp.FirstCard).Value > SetItUp.Cards(SetItUp.SecondCard).Value Then
                        'then can play highest first card to win
                        SetItUp.FourthCard = GetCardBeatPrevious(Who, SetItUp.FirstCard, SetItUp.Cards(SetItUp.FirstCard).TheSuit)
                        ' If no card in the suit beats the first card, control goes on to the
                        ' check for the second card and then to the general fallback below.
                        If SetItUp.FourthCard > 0 Then
                            PlayEm(Who, 4)
                            Exit Sub
                        End If
                    End If
                    ' The partner's card is higher, so the trick is already won and the cheapest
                    ' card in the suit is spent.
                    If SetItUp.Cards(SetItUp.SecondCard).Value > SetItUp.Cards(SetItUp.FirstCard).Value Then
                        'second card wins so play lowest in suit
                        SetItUp.FourthCard = GetLowestCardSuit(Who, SetItUp.Cards(SetItUp.FirstCard).TheSuit)
                        PlayEm(Who, 4)
                        Exit Sub
                    End If
                Else
                    ' The partner's second card was played off suit, so an opponent's card wins:
                    ' beat the third card if it followed suit higher than the first, else the first.
                    If SetItUp.Cards(SetItUp.ThirdCard).TheSuit = SetItUp.Cards(SetItUp.FirstCard).TheSuit And SetItUp.Cards(SetItUp.ThirdCard).Value > SetItUp.Cards(SetItUp.FirstCard).Value Then
                        ' An opponent's card is the one to beat. The third card is chosen only
                        ' when it followed the led suit and outranks the first card.
                        SetItUp.FourthCard = GetCardBeatPrevious(Who, SetItUp.ThirdCard, SetItUp.Cards(SetItUp.FirstCard).TheSuit)
                    Else
                        SetItUp.FourthCard = GetCardBeatPrevious(Who, SetItUp.FirstCard, SetItUp.Cards(SetItUp.FirstCard).TheSuit)
                    End If
                    ' If no card can beat the opponent's best, execution reaches the
                    ' lowest-in-suit fallback below.
                    If SetItUp.FourthCard > 0 Then
                        PlayEm(Who, 4)
                        Exit Sub
                    End If
                End If
            End If
            ' Shared fallback for every path above that found no card. The bot still follows suit
            ' with its smallest card.
            SetItUp.FourthCard = GetLowestCardSuit(Who, SetItUp.Cards(SetItUp.FirstCard).TheSuit)
            If SetItUp.FourthCard > 0 Then
                PlayEm(Who, 4)
                Exit Sub
            End If
        End If
        ' The bot is void in the led suit, so it throws its lowest card overall.
        SetItUp.FourthCard = GetLowestCardHand(Who)
        If SetItUp.FourthCard > 0 Then
            PlayEm(Who, 4)
        Else : MsgBox(" if you can read this then " & CInt(Who) & " playing fourth as bidder did not find a card")
        End If
    End Sub

    ''' <summary>
    ''' Sends the seat to the strategy for its place in the trick. The four checks are separate Ifs,
    ''' so the seat fields must name each player at most once, or one player could play twice.
    ''' </summary>
    Private Sub PlayCardWin(ByVal Who As SetItUp.Players, ByVal WhatOrder As Byte)
        If SetItUp.PlayerLeading = Who Then StrategyFirstCardToWin(Who)
        If Who = SetItUp.PlayingSecond Then StrategySecondCardToWin(Who)
        If Who = SetItUp.PlayingThird Then StrategyThirdCardToWin(Who)
        If Who = SetItUp.PlayingFourth Then StrategyFourthCardToWin(Who)
    End Sub
#End Region

#Region "Finish Play"
    ''' <summary>
    ''' Only the led suit is considered, and trump plays no part. A card outside the led suit's
    ''' block never wins.
    ''' </summary>
    Private Function GetWinner() As SetItUp.Players
        'given the 4 card played, figure out who won the trick
        Select Case SetItUp.Cards(SetItUp.FirstCard).TheSuit
            Case SetItUp.Suits.Clubs
                ' Index 13 is the ace of clubs, so whoever played it wins at once without any
                ' scan.
                If SetItUp.FirstCard = 13 Then Return SetItUp.PlayingFirst
                If SetItUp.SecondCard = 13 Then Return SetItUp.PlayingSecond
                If SetItUp.ThirdCard = 13 Then Return SetItUp.PlayingThird
                If SetItUp.FourthCard = 13 Then Return SetItUp.PlayingFourth
                ' This range test only decides whether the downward scan is needed. Since the led
                ' card itself is in this range, it is met whenever clubs are led.
                If (SetItUp.FirstCard >= 1 And SetItUp.FirstCard <= 12) Or (SetItUp.SecondCard >= 1 And SetItUp.SecondCard <= 12) _
                    Or (SetItUp.ThirdCard >= 1 And SetItUp.ThirdCard <= 12) Or (SetItUp.FourthCard >= 1 And SetItUp.FourthCard <= 12) Then
                    ' Counting down from the top of the block means the first index matched is the
                    ' highest club played.
                    For i As Integer = 12 To 1 Step -1
                        If SetItUp.FirstCard = i Then Return SetItUp.PlayingFirst
                        If SetItUp.SecondCard = i Then Return SetItUp.PlayingSecond
                        If SetItUp.ThirdCard = i Then Return SetItUp.PlayingThird
                        If SetItUp.FourthCard = i Then Return SetItUp.PlayingFourth
                    Next
                End If
            Case SetItUp.Suits.Diamonds
                ' Index 26 is the ace of diamonds. The same pattern as clubs repeats with the
                ' block 14 to 25.
                If SetItUp.FirstCard = 26 Then Return SetItUp.PlayingFirst
                If SetItUp.SecondCard = 26 Then Return SetItUp.PlayingSecond
                If SetItUp.ThirdCard = 26 Then Return SetItUp.PlayingThird
                If SetItUp.FourthCard = 26 Then Return SetItUp.PlayingFourth
                If (SetItUp.FirstCard >= 14 And SetItUp.FirstCard <= 25) Or (SetItUp.SecondCard >= 14 And SetItUp.SecondCard <= 25) _
                   Or (SetItUp.ThirdCard >= 14 And SetItUp.ThirdCard <= 25) Or (SetItUp.FourthCard >= 14 And SetItUp.FourthCard <= 25) Then
                    For i As Integer = 25 To 14 Step -1
                        If SetItUp.FirstCard = i Then Return SetItUp.PlayingFirst
                        If SetItUp.SecondCard = i Then Return SetItUp.PlayingSecond
                        If SetItUp.ThirdCard = i Then Return SetItUp.PlayingThird
                        If SetItUp.FourthCard = i Then Return SetItUp.PlayingFourth
                    Next
                End If

            Case SetItUp.Suits.Hearts
                ' Index 39 is the ace of hearts. The scan below covers the block 27 to 38.
                If SetItUp.FirstCard = 39 Then Return SetItUp.PlayingFirst
                If SetItUp.SecondCard = 39 Then Return SetItUp.PlayingSecond
                If SetItUp.ThirdCard = 39 Then Return SetItUp.PlayingThird
                If SetItUp.FourthCard = 39 Then Return SetItUp.PlayingFourth
                If (SetItUp.FirstCard >= 27 And SetItUp.FirstCard <= 38) Or (SetItUp.SecondCard >= 27 And SetItUp.SecondCard <= 38) _
                   Or (SetItUp.ThirdCard >= 27 And SetItUp.ThirdCard <= 38) Or (SetItUp.FourthCard >= 27 And SetItUp.FourthCard <= 38) Then
                    For i As Integer = 38 To 27 Step -1
                        If SetItUp.FirstCard = i Then Return SetItUp.PlayingFirst
                        If SetItUp.SecondCard = i Then Return SetItUp.PlayingSecond
                        If SetItUp.ThirdCard = i Then Return SetItUp.PlayingThird
                        If SetItUp.FourthCard = i Then Return SetItUp.PlayingFourth
                    Next
                End If

            Case SetItUp.Suits.Spades
                ' Index 52 is the ace of spades. The scan below covers the block 40 to 51.
                If SetItUp.FirstCard = 52 Then Return SetItUp.PlayingFirst
                If SetItUp.SecondCard = 52 Then Return SetItUp.PlayingSecond
                If SetItUp.ThirdCard = 52 Then Return SetItUp.PlayingThird
                If SetItUp.FourthCard = 52 Then Return SetItUp.PlayingFourth
                If (SetItUp.FirstCard >= 40 And SetItUp.FirstCard <= 51) Or (SetItUp.SecondCard >= 40 And SetItUp.SecondCard <= 51) _
                   Or (SetItUp.ThirdCard >= 40 And SetItUp.ThirdCard <= 51) Or (SetItUp.FourthCard >= 40 And SetItUp.FourthCard <= 51) Then
                    For i As Integer = 51 To 40 Step -1
                        If SetItUp.FirstCard = i Then Return SetItUp.PlayingFirst
                        If SetItUp.SecondCard = i Then Return SetItUp.PlayingSecond
                        If SetItUp.ThirdCard = i Then Return SetItUp.PlayingThird
                        If SetItUp.FourthCard = i Then Return SetItUp.PlayingFourth
                    Next
                End If
        End Select
        'should never get here but have to keep vb happy
        Return SetItUp.Players.Nobody
    End Function

    ''' <summary>
    ''' Animates the trick pile toward the winner in two steps. The label is moved closer and then
    ''' off toward that player's side, and then it is hidden.
    ''' </summary>
    Private Sub MoveCardsOut(ByVal Who As SetItUp.Players)
        ' Shortens the pause for this animation only. The speed from the user's settings is put
        ' back at the end, so any other pause made during the two moves would also run at 300 ms.
        SetItUp.DelayMS = 300
        ' Each seat has its own pair of form coordinates, so moving a seat's label on the form
        ' means changing its points here.
        Select Case Who
            Case SetItUp.Players.North
                LblDummy.Location = New Point(224, 121)
                LblDummy.BringToFront()
                SetItUp.PauseIt()
                LblDummy.Location = New Point(220, 74)
                LblDummy.BringToFront()
                SetItUp.PauseIt()
                LblDummy.Visible = False
            Case SetItUp.Players.East
                LblDummy.Location = New Point(371, 198)
                LblDummy.BringToFront()
                SetItUp.PauseIt()
                LblDummy.Location = New Point(452, 171)
                LblDummy.BringToFront()
                SetItUp.PauseIt()
                LblDummy.Visible = False
            Case SetItUp.Players.South
                LblDummy.Location = New Point(210, 404)
                LblDummy.BringToFront()
                SetItUp.PauseIt()
                LblDummy.Location = New Point(170, 475)
                LblDummy.BringToFront()
                SetItUp.PauseIt()
                LblDummy.Visible = False
            Case SetItUp.Players.West

                LblDummy.Location = New Point(144, 190)
                LblDummy.BringToFront()
                SetItUp.PauseIt()
                LblDummy.Location = New Point(70, 164)
                LblDummy.BringToFront()
                SetItUp.PauseIt()
                LblDummy.Visible = False
        End Select
        ' Restoring the setting here keeps the shortened delay from reaching the later play
        ' pauses.
        SetItUp.DelayMS = My.Settings.Speed
    End Sub

    ''' <summary>
    ''' Waits for the player to ask for the next trick, clears the four played cards from the table,
    ''' and returns them to the deck. It then empties the trick slots and re-sorts every hand.
    ''' </summary>
    Private Sub JustMoveCardsOut(ByVal WinnerOfTrick As SetItUp.Players)
        CmdNextTrick.Visible = True
        CmdNextTrick.Focus()
        ' The flag is cleared before the wait, so an earlier completion left over cannot skip the
        ' pause.
        SetItUp.ActionCompleted = False
        ' Pumps Windows messages until some event handler sets ActionCompleted. The form stays
        ' responsive, but this method does not return until then.
        Do
            Application.DoEvents()
        Loop Until SetItUp.ActionCompleted = True
        ' Cleared again so the next wait anywhere in the game starts from False.
        SetItUp.ActionCompleted = False

        NorthPlayed.Visible = False
        SetItUp.PauseIt()
        EastPlayed.Visible = False
        SetItUp.PauseIt()
        SouthPlayed.Visible = False
        SetItUp.PauseIt()
        WestPlayed.Visible = False
        SetItUp.PauseIt()
        ' The dummy label stands in for the gathered trick in the middle of the table before
        ' MoveCardsOut slides it to the winner.
        LblDummy.Location = New Point(265, 267)
        LblDummy.Visible = True
        SetItUp.PauseIt()

        MoveCardsOut(WinnerOfTrick)
        ' This must run before the indexes are reset to -1 below, because each of these lines uses
        ' the current trick slots.
        SetItUp.Cards(SetItUp.FirstCard).Position = SetItUp.Players.TheDeck
        SetItUp.Cards(SetItUp.SecondCard).Position = SetItUp.Players.TheDeck
        SetItUp.Cards(SetItUp.ThirdCard).Position = SetItUp.Players.TheDeck
        SetItUp.Cards(SetItUp.FourthCard).Position = SetItUp.Players.TheDeck

        ' Shows the card back on each played card's image.
        SetItUp.TheCards(SetItUp.FirstCard).Image = My.Resources.CardBack
        SetItUp.TheCards(SetItUp.SecondCard).Image = My.Resources.CardBack
        SetItUp.TheCards(SetItUp.ThirdCard).Image = My.Resources.CardBack
        SetItUp.TheCards(SetItUp.FourthCard).Image = My.Resources.CardBack
        ' CardPlayed marks each card as used for the rest of the hand.
        SetItUp.Cards(SetItUp.FirstCard).CardPlayed = True
        SetItUp.Cards(SetItUp.SecondCard).CardPlayed = True
        SetItUp.Cards(SetItUp.ThirdCard).CardPlayed = True
        SetItUp.Cards(SetItUp.FourthCard).CardPlayed = True

        ' The value -1 marks an empty slot until the next trick fills it.
        SetItUp.SecondCard = -1
        SetItUp.FirstCard = -1
        SetItUp.ThirdCard = -1
        SetItUp.FourthCard = -1

        ' Re-sorts every hand after the played cards leave it.
        SortHandW()
        SortHandN()
        SortHandS()
        SortHandE()
    End Sub

    ''' <summary>
    ''' Settles the finished trick. It finds the winner, credits the team and the player, animates
    ''' the cards away, and then either scores the hand or lets the winner lead again.
    ''' </summary>
    Private Sub CheckWinnerOfTrick()
        Dim TheWinner As SetItUp.Players
        ' The winner must be read before JustMoveCardsOut, because that method resets the four
        ' trick indexes to -1.
        TheWinner = GetWinner()
        SetItUp.PlayerLeading = TheWinner ' when switching teamplay might swithc who thinks is winning. should be whoever wins
        ' The count drives the end-of-hand test below, since a hand is 13 tricks.
        SetItUp.NumTricksPlayed += 1 'inc number of tricks played
        'update team tricks and player tricks and print to screen
        If TheWinner = SetItUp.Players.North Then
            ' TeamTricks(1) counts North/South ("Your") and TeamTricks(2) counts East/West
            ' ("Their").
            SetItUp.TeamTricks(1) += 1
            ' PlayerTricks is indexed by the Players enum, so each seat keeps its own count apart
            ' from the team total.
            SetItUp.PlayerTricks(SetItUp.Players.North) += 1
            UpdateStatus(My.Settings.PartnerName & " won trick.", 1)
            UpdateStatus("=================", 1)
            LblYourTricks.Text = "Your Tricks: " & SetItUp.TeamTricks(1)
        ElseIf TheWinner = SetItUp.Players.East Then
            ' TeamTricks(2) is the East/West side, shown as "Their Tricks".
            SetItUp.TeamTricks(2) += 1
            SetItUp.PlayerTricks(SetItUp.Players.East) += 1
            UpdateStatus(My.Settings.EastName & " won trick.", 1)
            UpdateStatus("=================", 1)
            LblTheirTricks.Text = "Their Tricks: " & SetItUp.TeamTricks(2)

        ElseIf TheWinner = SetItUp.Players.South Then
            ' South and North share TeamTricks(1), so either winning raises "Your Tricks".
            SetItUp.TeamTricks(1) += 1
            SetItUp.PlayerTricks(SetItUp.Players.South) += 1
            UpdateStatus(My.Settings.PlayerName & " won trick.", 1)
            UpdateStatus("=================", 1)
            LblYourTricks.Text = "Your Tricks: " & SetItUp.TeamTricks(1)
        ElseIf TheWinner = SetItUp.Players.West Then
            SetItUp.TeamTricks(2) += 1
            SetItUp.PlayerTricks(SetItUp.Players.West) += 1
            UpdateStatus(My.Settings.WestName & " won trick.", 1)
            UpdateStatus("=================", 1)
            LblTheirTricks.Text = "Their Tricks: " & SetItUp.TeamTricks(2)
        End If 'winner set the tricks

        ' This blocks until the player clicks to go on, so the status lines above appear before
        ' the pause.
        JustMoveCardsOut(TheWinner)
        ' After the thirteenth trick no cards remain, so scoring takes over instead of another
        ' trick.
        If SetItUp.NumTricksPlayed = 13 Then
            EndOfHand() 'named poorly  keep track of scores and determine who deals next
        Else
            'game not over yet so give winning player opportunity to lead
            'but first reset playing high becauase that dad be switched from false to true.
            SetItUp.PlayerLeading = TheWinner
            ' Both branches start the next trick with the winner leading, and the else branch
            ' leaves PlayingHigh False. PlayTrick is called from within this method, so each trick
            ' in the hand starts inside the previous one's call.
            If SetItUp.PlayingHigh = True Then
                SetItUp.PlayerLeading = TheWinner ' when switching teamplay might swithc who thinks is winning. should be whoever wins
                PlayTrick(TheWinner)
            Else
                SetItUp.PlayingHigh = False

                PlayTrick(TheWinner)
            End If
        End If
    End Sub

#End Region

End Class
