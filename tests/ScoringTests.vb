''' <summary>
''' How a hand is scored and a game restarted.
''' </summary>
Public Class ScoringTests

    <Theory>
    <InlineData(1)>
    <InlineData(3)>
    Public Sub EastWestGrandedScoreSinglePoints(ByVal Bidder As Integer)
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                ' Bidder 1 or 3 puts the high bid with West or East, so team 2 is granded and the
                ' West dealer label reads Granded.
                Player.BidsFirst(Sub() User.DealOut(Bidder))
                Assert.Equal({False, True}, {TeamGranded(1), TeamGranded(2)})
                Assert.Equal("Granded", Player.Table.DealerWest.Text)
                ' 8 tricks are 2 over six. Because team 2 is granded they count single, so it
                ' scores 2.
                TeamTricks(1) = 5
                TeamTricks(2) = 8
                ' Stopping after the third message keeps the next hand from being played.
                Player.StopWhen = Function() Player.Seen.Count > 2
                Player.Does(Sub() Player.Table.EndOfHand())
                Assert.Equal(2, TeamPoints(2))
                Assert.Contains("No double points as their team Granded", Player.Seen.Last())
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub NewGameConfirmedDuringAGameStartsFromNil()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                Dealer = Players.North
                ' The first NewGame runs until the bidding prompt, leaving a game under way for
                ' the second one to interrupt.
                Player.StopWhen = Function() Player.Table.LblInfo.Text.Contains("turn to bid")
                Player.NewGame()
                TeamPoints(1) = 5
                TeamPoints(2) = 7
                Dealer = Players.North
                ' The queued Yes answers the middle-of-game question, so both scores go back to 0.
                Player.Answers.Enqueue("Yes")
                Player.NewGame()
                Assert.Contains("middle of a game", Player.Seen.Last())
                Assert.Equal({0, 0}, {TeamPoints(1), TeamPoints(2)})
                Assert.Equal("Their Points: 0", Player.Table.LblWUnits.Text)
                Player.Table.Dispose()
            End Sub)
    End Sub
End Class
