''' <summary>
''' The jobs of the table, each played through the window as a user plays it.
''' </summary>
Public Class TableTests

    <Fact>
    Public Sub StartShowsTheTableBehindTheWelcomeScreen()
        ' OnUiThread runs the body on an STA thread of its own and rethrows any failure on the
        ' test's thread, so each Assert below fails the test.
        User.OnUiThread(
            Sub()
                ' The names are saved before AtTheTable shows the table, so the four seat labels
                ' checked two lines down are expected to read them.
                My.Settings.PlayerName = "Ann"
                My.Settings.WestName = "Wes"
                My.Settings.PartnerName = "Nora"
                My.Settings.EastName = "Ed"
                ' AtTheTable turns sound off, sets speed 1, clears GameStarted, PlayersTurn and
                ' PlayerIsBidding, then shows the table while a timer answers dialogs, so the
                ' welcome screen ends up in Seen.
                Dim Player As User = User.AtTheTable()
                ' Single() also checks that showing the table opened exactly one dialog.
                Assert.StartsWith("Minnesota Whist - Unregistered Version", Player.Seen.Single())
                Assert.Equal({"Ann", "Wes", "Nora", "Ed"}, {Player.Table.LblSname.Text, Player.Table.lblWname.Text, Player.Table.LbNName.Text, Player.Table.LblEName.Text})
                ' Distinct names across indexes 1 to 52 show that no two cards share a name.
                Assert.Equal(52, Enumerable.Range(1, 52).Select(Function(i) Cards(i).DisplayName).Distinct().Count())
                ' Index 37 falls in the hearts range 27-39 given by User.Index.
                Assert.Equal("Queen of Hearts", Cards(37).DisplayName)
                Assert.All(Enumerable.Range(1, 52), Sub(i) Assert.True(Cards(i).Position = Players.TheDeck And TheCards(i).Visible))
                Assert.Contains("Ann welcome", Player.Table.LblInfo.Text)
                ' The table is disposed before the next start so that only one Table stays among
                ' the open forms.
                Player.Table.Dispose()
                Dim Dealers As New HashSet(Of Players)
                ' If each start picked a seat evenly, forty starts would miss a seat with a chance
                ' of about 4 in 100,000, so the count of four is meant to hold.
                For Start As Integer = 1 To 40
                    Player = User.AtTheTable()
                    Dealers.Add(Dealer)
                    Player.Table.Dispose()
                Next
                Assert.Equal(4, Dealers.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub NewGameDealsThirteenToEachSeatAndAsksFirstDuringAGame()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                ' With North set as dealer, New Game moves the deal on to East, as asserted below,
                ' so South bids first.
                Dealer = Players.North
                ' NextStep tests StopWhen only when no dialog is open, and then ends the run by
                ' throwing Done, which Does catches.
                Player.StopWhen = Function() PlayerIsBidding
                Player.NewGame()
                Assert.Equal(Players.East, Dealer)
                Assert.True(Player.Table.DealerEast.Visible)
                Dim Hands = {Players.South, Players.West, Players.North, Players.East}.Select(Function(Seat) User.Hand(Seat)).ToList()
                Assert.All(Hands, Sub(Held) Assert.Equal(13, Held.Count))
                ' A second New Game during play raises a "middle of a game" dialog. With no queued
                ' answer, User presses No where there is one, and South's unchanged hand shows
                ' that no new deal happened.
                Player.NewGame()
                Assert.Contains("middle of a game", Player.Seen.Last())
                Assert.Equal(Hands(0), User.Hand(Players.South))
                ' From a full deck, each of the 52 cards is drawn as often as another.
                For i As Integer = 1 To 52
                    ' Every card goes back to the deck so each draw below can pick from all 52.
                    Cards(i).Position = Players.TheDeck
                Next
                ' Drawn(52) has indexes 0 to 52, and the unused slot 0 is skipped in the check.
                Dim Drawn(52) As Integer
                ' 10,400 draws give 200 per card on average with a spread of about 14. The range
                ' 140-260 is about 4.3 spreads either side.
                For Draw As Integer = 1 To 10400
                    ' Calls reaches the table's own routine by reflection, and its result is used
                    ' as the card index.
                    Drawn(Player.Calls("GetSingleCard")) += 1
                Next
                Assert.All(Drawn.Skip(1), Sub(Count) Assert.InRange(Count, 140, 260))
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub SouthBidsHighWithABlackCard()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                Dealer = Players.North
                ' With BidHigh set, NextStep bids with South's first club or spade.
                Player.BidHigh = True
                Player.StopWhen = Function() Player.AskedToPlay()
                Player.NewGame()
                Assert.Contains("has bid to play High", Player.Seen.Last())
                Assert.True(TeamGranded(1) And PlayingHigh)
                Assert.Equal("Granded", Player.Table.DealerNorth.Text)
                Assert.Equal(Players.East, PlayerLeading)
                ' FirstCard stays -1 while no card is led, so a positive value shows that East had
                ' already led when South was asked.
                Assert.True(FirstCard > 0)
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub OnceSouthHasBidAClickOnSouthsCardsPlaysNothing()
        User.OnUiThread(
            Sub()
                Dim Player As User = AllBidLow()
                Dim Asked As Boolean
                Player.StopWhen =
                    Function()
                        ' Asked latches once bidding has started, so the run stops just after
                        ' South's bid is taken, not before the deal when PlayerIsBidding is also
                        ' False.
                        Asked = Asked Or PlayerIsBidding
                        Return Asked And Not PlayerIsBidding
                    End Function
                Player.NewGame()
                Dim Other As Integer = User.LegalCard()
                ' Click raises the card's Click event through Control.OnClick even though South is
                ' not being asked to play.
                User.Click(TheCards(Other))
                Assert.Equal(13, User.Hand(Players.South).Count)
                ' An empty status area shows that no play was listed.
                Assert.Equal("", Player.Table.StatusArea.Text)
                Player.Table.Dispose()
            End Sub)
    End Sub

    ''' <summary>
    ''' Everybody bids low on hands of 104 points, so South, left of the dealer East, leads.
    ''' </summary>
    Private Shared Function AllBidLow() As User
        Dim Player As User = User.AtTheTable()
        ' The name is set so that the trick list in SouthLeadsATrickAndEachCardIsListed can expect
        ' "Ann".
        My.Settings.PlayerName = "Ann"
        Dealer = Players.North
        ' Nobody is not among the four seats and Holds is always False, so DealOut hands card i to
        ' South, West, North and East in turn, 13 each. Rig runs just before South's first bid.
        Player.Rig = Sub() User.DealOut(Players.Nobody, Function(i) False)
        Return Player
    End Function

    <Fact>
    Public Sub SouthLeadsATrickAndEachCardIsListed()
        User.OnUiThread(
            Sub()
                Dim Player As User = AllBidLow()
                ' Carry On appears once the first trick is complete, which stops the run with all
                ' four cards on the table.
                Player.StopWhen = Function() Player.Table.CmdNextTrick.Visible
                Player.NewGame()
                Assert.Contains("Everybody bid low", Player.Seen.Last())
                Assert.Equal(Players.South, PlayingFirst)
                Dim Played = {FirstCard, SecondCard, ThirdCard, FourthCard}
                Assert.All(Played, Sub(i) Assert.True(Cards(i).CardPlayed))
                Dim Listed As String() = Player.Table.StatusArea.Lines
                Assert.Equal("Ann:" & Cards(FirstCard).DisplayName, Listed(0))
                Assert.Equal(My.Settings.EastName & ":" & Cards(FourthCard).DisplayName, Listed(3))
                Assert.EndsWith(" won trick.", Listed(4))
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub CarryOnMovesTheTrickToItsWinnerWhoLeadsNext()
        User.OnUiThread(
            Sub()
                Dim Player As User = AllBidLow()
                Dim Played As Integer() = Nothing
                Dim Winner As Players
                Player.StopWhen =
                    Function()
                        ' The trick and its winner are kept while Carry On shows, because after
                        ' User presses it the next trick may replace them.
                        If Player.Table.CmdNextTrick.Visible Then
                            Played = {FirstCard, SecondCard, ThirdCard, FourthCard}
                            Winner = PlayerLeading
                        End If
                        ' Played being set and Carry On being hidden together mean the first trick
                        ' was recorded and then carried on.
                        Return Played IsNot Nothing AndAlso Not Player.Table.CmdNextTrick.Visible AndAlso
                            (User.Hand(Players.TheDeck).Count = 5 Or (FirstCard = -1 And Player.AskedToPlay()))
                    End Function
                Player.NewGame()
                Assert.False(Player.Table.SouthPlayed.Visible)
                Assert.Equal(Winner, PlayingFirst)
                Dim Ours As Boolean = Winner = Players.South Or Winner = Players.North
                ' South and North are the team counted as "Your Tricks", East and West as "Their
                ' Tricks".
                Assert.Equal(If(Ours, "Your Tricks: 1", "Their Tricks: 1"), If(Ours, Player.Table.LblYourTricks.Text, Player.Table.LblTheirTricks.Text))
                Assert.All(Played, Sub(i) Assert.Equal(Players.TheDeck, Cards(i).Position))
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub AWholeHandIsPlayedAndScored()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                Dim Tricks As Integer() = Nothing
                Player.StopWhen =
                    Function()
                        ' The trick counts are kept as soon as the thirteenth trick is in, before
                        ' the closing "Total" dialog, after which the run stops.
                        If NumTricksPlayed = 13 Then Tricks = {TeamTricks(1), TeamTricks(2)}
                        Return Player.Seen.Any(Function(s) s.Contains("Total"))
                    End Function
                Player.NewGame()
                Assert.Equal(13, Tricks.Sum())
                ' The point labels are trimmed before being compared with TeamPoints.
                Assert.Equal({"Your Points: " & TeamPoints(1), "Their Points: " & TeamPoints(2)},
                             {Player.Table.LblSUnits.Text.Trim(), Player.Table.LblWUnits.Text.Trim()})
                Assert.NotEqual({0, 0}, {TeamPoints(1), TeamPoints(2)})
                Assert.StartsWith("Dealer is", Player.Table.LblInfo.Text)
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub ChangeNamesAsksSavesAndShowsEachName()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                Dim Items = {Player.Table.EnterYourNameToolStripMenuItem, Player.Table.EnterWestNameToolStripMenuItem,
                             Player.Table.EnterNorthNameToolStripMenuItem, Player.Table.EnterEastNameToolStripMenuItem}
                Dim Labels = {Player.Table.LblSname, Player.Table.lblWname, Player.Table.LbNName, Player.Table.LblEName}
                Dim Names = {"Sam", "Walt", "Nell", "Eve"}
                For Seat As Integer = 0 To 3
                    ' NextStep writes Typed into every editable text box of the next dialog, so
                    ' each InputBox receives its seat's name.
                    Player.Typed = Names(Seat)
                    Dim Item As ToolStripMenuItem = Items(Seat)
                    Player.Does(Sub() Item.PerformClick())
                    Assert.Equal(Names(Seat), Labels(Seat).Text)
                Next
                ' Reload rereads the saved settings, so the check proves the names were saved and
                ' not just held in memory.
                My.Settings.Reload()
                Assert.Equal(Names, {My.Settings.PlayerName, My.Settings.WestName, My.Settings.PartnerName, My.Settings.EastName})
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub AboutOpensTheAboutBoxWhichOKCloses()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                ' No answering timer runs here, so the About box must open without blocking for
                ' the click to return and the box to be found among the open forms.
                Player.Table.AboutToolStripMenuItem1.PerformClick()
                Dim About As AboutBox1 = Application.OpenForms.OfType(Of AboutBox1)().Single()
                Assert.Equal("Minnesota Whist", About.LabelProductName.Text)
                Assert.Contains("1.0.0", About.LabelVersion.Text)
                About.OKButton.PerformClick()
                Assert.True(About.IsDisposed)
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub TheHelpFileOpensTheHelpWindow()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                Player.Does(Sub() Player.Table.TheHelpFileToolStripMenuItem.PerformClick())
                Assert.StartsWith("Minnesota Whist Help", Player.Seen.Last())
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub StatisticsShowAndDeleteTheSavedCounts()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                My.Settings.NGWUS = 3
                My.Settings.NGWThem = 2
                Player.Does(Sub() Player.Table.NumberWonLostToolStripMenuItem.PerformClick())
                Assert.Contains("won games 3 against their team with 2", Player.Seen.Last())
                ' With no queued answer, User presses No, so this first delete must leave the
                ' counts as they were.
                Player.Does(Sub() Player.Table.DeleteStatisticsToolStripMenuItem.PerformClick())
                Assert.Equal({3, 2}, {My.Settings.NGWUS, My.Settings.NGWThem})
                Player.Answers.Enqueue("Yes")
                ' This time the queued "Yes" is pressed.
                Player.Does(Sub() Player.Table.DeleteStatisticsToolStripMenuItem.PerformClick())
                ' Reload proves the zeroed counts were saved.
                My.Settings.Reload()
                Assert.Equal({0, 0}, {My.Settings.NGWUS, My.Settings.NGWThem})
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub ExitAndClosingAnsweredNoKeepTheGame()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                ' Both leave prompts get No by default, because only an "another game" prompt gets
                ' Yes; ending the program would end the test run too.
                Player.Does(Sub() Player.Table.ExitToolStripMenuItem1.PerformClick())
                Player.Does(Sub() Player.Table.Close())
                Assert.Equal(2, Player.Seen.Where(Function(s) s.Contains("sure you want to leave")).Count())
                Assert.True(Player.Table.Visible)
                Player.Table.Dispose()
            End Sub)
    End Sub
End Class
