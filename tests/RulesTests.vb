''' <summary>
''' The rules the jobs rest on: who wins a trick, following suit, the bids, the computer seats'
''' choice of card and the scoring of a hand.
''' </summary>
Public Class RulesTests

    ''' <summary>
    ''' Puts all 52 cards, indexed 1 to 52, back in the deck as unplayed and marks every trick slot
    ''' empty with -1, so a test starts with no hand held and nothing on the table.
    ''' </summary>
    Private Shared Sub ClearTheTable()
        For i As Integer = 1 To 52
            Cards(i).Position = Players.TheDeck
            Cards(i).CardPlayed = False
        Next
        FirstCard = -1
        SecondCard = -1
        ThirdCard = -1
        FourthCard = -1
    End Sub

    ''' <summary>
    ''' Only sets Position for the listed cards. It neither takes other cards from the seat nor
    ''' resets CardPlayed, so cards given earlier stay in the hand unless ClearTheTable ran first.
    ''' </summary>
    Private Shared Sub Holds(ByVal Seat As Players, ParamArray Held() As Integer)
        For Each i As Integer In Held
            Cards(i).Position = Seat
        Next
    End Sub

    ''' <summary>
    ''' Fixes the play order of a trick, first to fourth, and makes the first seat the leader.
    ''' </summary>
    Private Shared Sub Seats(ByVal First As Players, ByVal Second As Players, ByVal Third As Players, ByVal Fourth As Players)
        PlayerLeading = First
        PlayingFirst = First
        PlayingSecond = Second
        PlayingThird = Third
        PlayingFourth = Fourth
    End Sub

    <Fact>
    Public Sub TheHighestCardOfTheLedSuitWinsTheTrick()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                Seats(Players.West, Players.North, Players.East, Players.South)
                For Each Led As Suits In {Suits.Clubs, Suits.Diamonds, Suits.Hearts, Suits.Spades}
                    ' Other is the next suit value, wrapping modulo 4, so it is never the led
                    ' suit.
                    Dim Other As Suits = (Led + 1) Mod 4
                    FirstCard = User.Index(Led, ValueForPlaying.Five)
                    SecondCard = User.Index(Other, ValueForPlaying.Ace)
                    ThirdCard = User.Index(Led, ValueForPlaying.Jack)
                    FourthCard = User.Index(Led, ValueForPlaying.Three)
                    ' With a five led, an off-suit ace, a jack and a three, the jack is the
                    ' highest card of the led suit, so East wins.
                    Assert.Equal(Players.East, Player.Calls("GetWinner"))
                    FourthCard = User.Index(Led, ValueForPlaying.Ace)
                    ' South's ace of the led suit now beats the jack.
                    Assert.Equal(Players.South, Player.Calls("GetWinner"))
                    SecondCard = User.Index(Other, ValueForPlaying.King)
                    ThirdCard = User.Index(Other, ValueForPlaying.Queen)
                    FourthCard = User.Index(Other, ValueForPlaying.Jack)
                    ' North, East and South are all off suit, so the led five is the only card
                    ' that counts and West wins even against a king.
                    Assert.Equal(Players.West, Player.Calls("GetWinner"))
                Next
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub SouthMustFollowTheLedSuitWhileHoldingIt()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                Dim Spade As Integer = User.Index(Suits.Spades, ValueForPlaying.Ace)
                Dim Heart As Integer = User.Index(Suits.Hearts, ValueForPlaying.Two)
                ClearTheTable()
                Holds(Players.South, Spade, Heart)
                FirstCard = User.Index(Suits.Hearts, ValueForPlaying.Five)
                ' These flags make a click count as South playing a card rather than bidding.
                ' ActionCompleted must stay False while a card is refused.
                PlayerIsBidding = False
                PlayersTurn = True
                ActionCompleted = False
                ' The refusal must hold whichever other seat led. The message is cleared first so
                ' Contains sees only what this click wrote.
                For Each Leader As Players In {Players.West, Players.North, Players.East}
                    PlayerLeading = Leader
                    Player.Table.LblInfo.Text = ""
                    User.Click(TheCards(Spade))
                    Assert.Contains("you must follow suit", Player.Table.LblInfo.Text)
                    Assert.Equal(Players.South, Cards(Spade).Position)
                    Assert.False(ActionCompleted)
                Next
                ' The loop leaves East as leader, so South plays second and the accepted heart
                ' lands in SecondCard.
                User.Click(TheCards(Heart))
                Assert.Equal(Heart, SecondCard)
                Assert.True(ActionCompleted)
                ' PlayersTurn is set again so the next click is taken as a play.
                PlayersTurn = True
                ' With clubs led South holds no club, so the spade it was refused before may now
                ' be played.
                FirstCard = User.Index(Suits.Clubs, ValueForPlaying.Nine)
                User.Click(TheCards(Spade))
                Assert.Equal(Spade, SecondCard)
                Player.Table.Dispose()
            End Sub)
    End Sub

    ''' <summary>
    ''' Each row is bidder, leader and granded team. The dealer labels in TheDealPassesToTheLeft put
    ''' seats 0 to 3 as South, West, North, East, and team 1 is South and North, as EndsHand's split
    ''' shows. For example, bidder 1 (West) makes seat 0 (South) lead, with team 2 granded.
    ''' </summary>
    <Theory>
    <InlineData(1, 0, 2)>
    <InlineData(2, 1, 1)>
    <InlineData(3, 2, 2)>
    Public Sub TheSeatRightOfTheHighBidderLeads(ByVal Bidder As Integer, ByVal Leader As Integer, ByVal Team As Integer)
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                Player.BidsFirst(Sub() User.DealOut(Bidder))
                Assert.Contains("has bid to play high", Player.Seen.Last())
                Assert.Equal(Leader, CInt(PlayerLeading))
                Assert.Equal(Leader, CInt(PlayingFirst))
                ' 3 - Team is the other team, so exactly one team is granded.
                Assert.True(TeamGranded(Team))
                Assert.False(TeamGranded(3 - Team))
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub AHandBidsHighFrom110Points()
        User.OnUiThread(
            Sub()
                ' West holds the aces, the kings but spades, the twos and two threes or a three and a four.
                Dim Base As Func(Of Integer, Boolean) = Function(i) Cards(i).Value = ValueForPlaying.Ace Or Cards(i).Value = ValueForPlaying.Two Or
                    (Cards(i).Value = ValueForPlaying.King And Cards(i).TheSuit <> Suits.Spades) Or i = User.Index(Suits.Clubs, ValueForPlaying.Three)
                ' Base covers twelve cards; only the thirteenth differs between the two deals.
                Dim Player As User = User.AtTheTable()
                ' With the club four West holds a three and a four, and makes the bid itself.
                Player.BidsFirst(Sub() User.DealOut(Players.West, Function(i) Base(i) Or i = User.Index(Suits.Clubs, ValueForPlaying.Four)))
                Assert.StartsWith("Playing High: " & My.Settings.WestName & " has bid", Player.Seen.Last())
                Player.Table.Dispose()
                Player = User.AtTheTable()
                ' The diamond three instead gives West two threes, and the bid is made by East.
                ' The table is rebuilt so nothing carries over from the first deal.
                Player.BidsFirst(Sub() User.DealOut(Players.West, Function(i) Base(i) Or i = User.Index(Suits.Diamonds, ValueForPlaying.Three)))
                Assert.StartsWith("Playing High: " & My.Settings.EastName & " has bid", Player.Seen.Last())
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub TheDealPassesToTheLeft()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                Dim Labels = {Player.Table.DealerSouth, Player.Table.DealerWest, Player.Table.DealerNorth, Player.Table.DealerEast}
                ' Stopping at the first check returns from NewGame once the deal has moved and the
                ' dealer label is shown, before play goes further.
                Player.StopWhen = Function() True
                For Each Before As Players In {Players.East, Players.South, Players.West, Players.North}
                    Dealer = Before
                    ' Clearing GameStarted lets NewGame start without the middle-of-game question
                    ' that ScoringTests answers.
                    GameStarted = False
                    Player.NewGame()
                    ' East is 3, so (3 + 1) Mod 4 gives 0, South. The labels are listed in seat
                    ' order, so only the label at the new dealer's index may be visible.
                    Dim After As Integer = (Before + 1) Mod 4
                    Assert.Equal(After, CInt(Dealer))
                    Assert.Equal({After}, Enumerable.Range(0, 4).Where(Function(Seat) Labels(Seat).Visible))
                Next
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub TheComputerPlaysToWinInEachPlace()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                ClearTheTable()
                Seats(Players.West, Players.North, Players.East, Players.South)
                ' Leading, an ace goes first.
                Holds(Players.West, User.Index(Suits.Clubs, ValueForPlaying.Seven), User.Index(Suits.Diamonds, ValueForPlaying.Ace), User.Index(Suits.Spades, ValueForPlaying.Three))
                ' The last argument is the seat's place in the trick, 1 for the lead. The chosen
                ' card is written to the matching slot, here FirstCard.
                Player.Calls("PlayCardWin", Players.West, CByte(1))
                Assert.Equal(User.Index(Suits.Diamonds, ValueForPlaying.Ace), FirstCard)
                ' Second, the lowest card over the lead; void, the lowest card held.
                FirstCard = User.Index(Suits.Hearts, ValueForPlaying.Nine)
                Holds(Players.North, User.Index(Suits.Hearts, ValueForPlaying.Five), User.Index(Suits.Hearts, ValueForPlaying.Jack), User.Index(Suits.Hearts, ValueForPlaying.King))
                Player.Calls("PlayCardWin", Players.North, CByte(2))
                ' Over the heart nine North holds the five, jack and king. The jack is the lowest
                ' card that wins, so the king is kept.
                Assert.Equal(User.Index(Suits.Hearts, ValueForPlaying.Jack), SecondCard)
                ClearTheTable()
                ' ClearTheTable also reset FirstCard to -1, so the lead is set again.
                FirstCard = User.Index(Suits.Hearts, ValueForPlaying.Nine)
                Holds(Players.North, User.Index(Suits.Clubs, ValueForPlaying.Five), User.Index(Suits.Spades, ValueForPlaying.King))
                Player.Calls("PlayCardWin", Players.North, CByte(2))
                ' Holding no heart, North gives up the club five rather than the spade king.
                Assert.Equal(User.Index(Suits.Clubs, ValueForPlaying.Five), SecondCard)
                ' Third, over the second card when it beats the lead.
                FirstCard = User.Index(Suits.Spades, ValueForPlaying.Five)
                SecondCard = User.Index(Suits.Spades, ValueForPlaying.Nine)
                Holds(Players.East, User.Index(Suits.Spades, ValueForPlaying.Three), User.Index(Suits.Spades, ValueForPlaying.Ten), User.Index(Suits.Spades, ValueForPlaying.Ace))
                Player.Calls("PlayCardWin", Players.East, CByte(3))
                ' The nine beats the five, so East must top the nine. Of the three, ten and ace,
                ' the ten is the lowest that does.
                Assert.Equal(User.Index(Suits.Spades, ValueForPlaying.Ten), ThirdCard)
                ' Fourth, over an opponent's highest card.
                ClearTheTable()
                ' North now leads, so West plays fourth with East as partner and North and South
                ' as opponents. South's queen is their high card, and the king, not the ace, is
                ' the lowest diamond over it.
                Seats(Players.North, Players.East, Players.South, Players.West)
                FirstCard = User.Index(Suits.Diamonds, ValueForPlaying.Four)
                SecondCard = User.Index(Suits.Diamonds, ValueForPlaying.Six)
                ThirdCard = User.Index(Suits.Diamonds, ValueForPlaying.Queen)
                Holds(Players.West, User.Index(Suits.Diamonds, ValueForPlaying.Two), User.Index(Suits.Diamonds, ValueForPlaying.King), User.Index(Suits.Diamonds, ValueForPlaying.Ace))
                Player.Calls("PlayCardWin", Players.West, CByte(4))
                Assert.Equal(User.Index(Suits.Diamonds, ValueForPlaying.King), FourthCard)
                ' Fourth, over an opponent's highest card when the partner played off suit.
                Holds(Players.West, User.Index(Suits.Diamonds, ValueForPlaying.King))
                SecondCard = User.Index(Suits.Clubs, ValueForPlaying.Six)
                Player.Calls("PlayCardWin", Players.West, CByte(4))
                Assert.Equal(User.Index(Suits.Diamonds, ValueForPlaying.King), FourthCard)
                Holds(Players.West, User.Index(Suits.Diamonds, ValueForPlaying.King))
                ' North now leads the queen and South is off suit, so the queen alone must be
                ' beaten.
                FirstCard = User.Index(Suits.Diamonds, ValueForPlaying.Queen)
                ThirdCard = User.Index(Suits.Spades, ValueForPlaying.Three)
                Player.Calls("PlayCardWin", Players.West, CByte(4))
                Assert.Equal(User.Index(Suits.Diamonds, ValueForPlaying.King), FourthCard)
                ' An ace played off suit does not take the trick.
                Holds(Players.West, User.Index(Suits.Diamonds, ValueForPlaying.Two), User.Index(Suits.Diamonds, ValueForPlaying.King))
                SecondCard = User.Index(Suits.Diamonds, ValueForPlaying.Six)
                ' The lead is still North's diamond queen, so the king over it is enough.
                ThirdCard = User.Index(Suits.Spades, ValueForPlaying.Ace)
                Player.Calls("PlayCardWin", Players.West, CByte(4))
                Assert.Equal(User.Index(Suits.Diamonds, ValueForPlaying.King), FourthCard)
                Holds(Players.West, User.Index(Suits.Diamonds, ValueForPlaying.Two), User.Index(Suits.Diamonds, ValueForPlaying.King))
                SecondCard = User.Index(Suits.Clubs, ValueForPlaying.Ace)
                ' Partner East is off suit with the club ace while South follows low, so the queen
                ' remains the card to beat.
                ThirdCard = User.Index(Suits.Diamonds, ValueForPlaying.Four)
                Player.Calls("PlayCardWin", Players.West, CByte(4))
                Assert.Equal(User.Index(Suits.Diamonds, ValueForPlaying.King), FourthCard)
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub TheComputerPlaysToLoseInEachPlace()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                ClearTheTable()
                Seats(Players.West, Players.North, Players.East, Players.South)
                ' Leading, a two goes first.
                Holds(Players.West, User.Index(Suits.Clubs, ValueForPlaying.Nine), User.Index(Suits.Diamonds, ValueForPlaying.Three), User.Index(Suits.Hearts, ValueForPlaying.Two))
                ' West holds the club nine, diamond three and heart two. The lowest of them is
                ' led.
                Player.Calls("PlayCardLose", Players.West, CByte(1))
                Assert.Equal(User.Index(Suits.Hearts, ValueForPlaying.Two), FirstCard)
                ' Second, the highest card under the lead; void, the highest card held.
                FirstCard = User.Index(Suits.Clubs, ValueForPlaying.Jack)
                Holds(Players.North, User.Index(Suits.Clubs, ValueForPlaying.Three), User.Index(Suits.Clubs, ValueForPlaying.Nine), User.Index(Suits.Clubs, ValueForPlaying.Queen))
                Player.Calls("PlayCardLose", Players.North, CByte(2))
                ' Under the club jack North holds the three, nine and queen. The nine is the
                ' highest that still loses, while the queen would win.
                Assert.Equal(User.Index(Suits.Clubs, ValueForPlaying.Nine), SecondCard)
                ClearTheTable()
                FirstCard = User.Index(Suits.Hearts, ValueForPlaying.Nine)
                Holds(Players.North, User.Index(Suits.Clubs, ValueForPlaying.Five), User.Index(Suits.Spades, ValueForPlaying.King))
                Player.Calls("PlayCardLose", Players.North, CByte(2))
                ' Void in hearts, North throws its highest card, the spade king, and keeps the
                ' club five.
                Assert.Equal(User.Index(Suits.Spades, ValueForPlaying.King), SecondCard)
                ' Third, under the second card when it is below the lead.
                FirstCard = User.Index(Suits.Clubs, ValueForPlaying.Jack)
                SecondCard = User.Index(Suits.Clubs, ValueForPlaying.Eight)
                Holds(Players.East, User.Index(Suits.Clubs, ValueForPlaying.Two), User.Index(Suits.Clubs, ValueForPlaying.Seven), User.Index(Suits.Clubs, ValueForPlaying.King))
                Player.Calls("PlayCardLose", Players.East, CByte(3))
                ' The eight already loses to the jack. Of the two, seven and king, the seven is
                ' the highest card still under the eight.
                Assert.Equal(User.Index(Suits.Clubs, ValueForPlaying.Seven), ThirdCard)
                ' Fourth, under the lead when no one else followed.
                ClearTheTable()
                Seats(Players.North, Players.East, Players.South, Players.West)
                FirstCard = User.Index(Suits.Hearts, ValueForPlaying.Nine)
                SecondCard = User.Index(Suits.Spades, ValueForPlaying.Five)
                ThirdCard = User.Index(Suits.Diamonds, ValueForPlaying.Three)
                Holds(Players.West, User.Index(Suits.Hearts, ValueForPlaying.Four), User.Index(Suits.Hearts, ValueForPlaying.Eight), User.Index(Suits.Hearts, ValueForPlaying.Queen))
                Player.Calls("PlayCardLose", Players.West, CByte(4))
                ' Only the led nine counts, as East and South played off suit. Of West's four,
                ' eight and queen, the eight is the highest under it.
                Assert.Equal(User.Index(Suits.Hearts, ValueForPlaying.Eight), FourthCard)
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub OnlyACardOfTheLedSuitBeatsAnother()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                ' Hearts are led; the second card follows suit and the third, a club, does not.
                FirstCard = User.Index(Suits.Hearts, ValueForPlaying.Five)
                SecondCard = User.Index(Suits.Hearts, ValueForPlaying.Nine)
                ThirdCard = User.Index(Suits.Clubs, ValueForPlaying.King)
                ' Loses is a function, so each call reruns the four methods by name against
                ' whatever cards are in the slots at that moment. The expected arrays follow the
                ' order of the names.
                Dim Loses = Function() {"FirstBeatsSecondLose", "ThirdBeatsSecondLose", "FirstBeatsThirdLose", "SecondBeatsThirdLose"}.Select(Function(Name) CBool(Player.Calls(Name)))
                Assert.Equal({False, True, False, False}, Loses())
                ' The off-suit card moves from third to second place, so the same four comparisons
                ' are asked again with the roles swapped.
                SecondCard = User.Index(Suits.Spades, ValueForPlaying.Ace)
                ThirdCard = User.Index(Suits.Hearts, ValueForPlaying.Jack)
                Assert.Equal({True, False, True, True}, Loses())
                Player.Table.Dispose()
            End Sub)
    End Sub

    ''' <summary>
    ''' Scores a hand of OurTricks to South and North, then stops as the next hand is dealt.
    ''' </summary>
    Private Shared Sub EndsHand(ByVal Player As User, ByVal High As Boolean, ByVal OurTricks As Integer, Optional ByVal Granded As Integer = 0)
        PlayingHigh = High
        TeamTricks(1) = OurTricks
        ' The two teams' tricks always add up to 13.
        TeamTricks(2) = 13 - OurTricks
        ' Granded = 1 is a comparison, so Granded 0 leaves both teams ungranded, and 1 or 2 flags
        ' just that team.
        TeamGranded(1) = Granded = 1
        TeamGranded(2) = Granded = 2
        Player.StopWhen = Function() True
        Player.Does(Sub() Player.Table.EndOfHand())
    End Sub

    <Fact>
    Public Sub PlayingHighTheTricksOverSixScoreDoubledUnlessGranded()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                TeamPoints(1) = 0
                TeamPoints(2) = 0
                ' South and North take 9 tricks, 3 over six, against a granded West and East, and
                ' score them doubled: 6.
                EndsHand(Player, True, 9, Granded:=2)
                Assert.Equal({6, 0}, {TeamPoints(1), TeamPoints(2)})
                ' Taking 8 tricks while granded themselves gives 2 over six at single value: 6 + 2
                ' = 8.
                EndsHand(Player, True, 8, Granded:=1)
                Assert.Equal({8, 0}, {TeamPoints(1), TeamPoints(2)})
                ' West and East now take 9 against a granded South and North, and 3 doubled makes
                ' their 6.
                EndsHand(Player, True, 4, Granded:=1)
                Assert.Equal({8, 6}, {TeamPoints(1), TeamPoints(2)})
                ' Their 7 tricks while granded score 1 single point, and the label shows the new
                ' total.
                EndsHand(Player, True, 6, Granded:=2)
                Assert.Equal({8, 7}, {TeamPoints(1), TeamPoints(2)})
                Assert.Equal("Their Points: 7", Player.Table.LblWUnits.Text.Trim())
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub PlayingLowTheTeamWithMoreTricksLosesThoseOverSix()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                TeamPoints(1) = 5
                TeamPoints(2) = 5
                ' Playing low, 8 tricks are 2 over six, and those come off South and North's 5,
                ' leaving 3.
                EndsHand(Player, False, 8)
                Assert.Equal({3, 5}, {TeamPoints(1), TeamPoints(2)})
                ' West and East now take 9, so 3 come off their 5, leaving 2.
                EndsHand(Player, False, 4)
                Assert.Equal({3, 2}, {TeamPoints(1), TeamPoints(2)})
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub ThirteenPointsWinTheGameAndTheCountIsSaved()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                ' The saved win counts are read first, so the check looks for a rise of one each
                ' rather than exact values.
                Dim Won As Integer = My.Settings.NGWUS
                Dim Lost As Integer = My.Settings.NGWThem
                TeamPoints(1) = 12
                TeamPoints(2) = 0
                ' 12 plus one single point for 7 tricks while granded reaches 13, ends the game
                ' and resets both scores to 0.
                EndsHand(Player, True, 7, Granded:=1)
                ' All messages are joined because the win message need not be the last one shown.
                Assert.Contains("your team won that game with 13 points", String.Join(" ", Player.Seen))
                Assert.Equal({0, 0}, {TeamPoints(1), TeamPoints(2)})
                TeamPoints(2) = 12
                ' Their 7 tricks while granded likewise take West and East from 12 to 13.
                EndsHand(Player, True, 6, Granded:=2)
                Assert.Contains("their team won with 13 points", String.Join(" ", Player.Seen))
                ' Reloading confirms both counters were saved, not just changed in memory.
                My.Settings.Reload()
                Assert.Equal({Won + 1, Lost + 1}, {My.Settings.NGWUS, My.Settings.NGWThem})
                Player.Table.Dispose()
            End Sub)
    End Sub
End Class
