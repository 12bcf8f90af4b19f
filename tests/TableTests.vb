''' <summary>
''' The jobs of the table, each played through the window as a user plays it.
''' </summary>
Public Class TableTests

    <Fact>
    Public Sub StartShowsTheTableBehindTheWelcomeScreen()
        User.OnUiThread(
            Sub()
                My.Settings.PlayerName = "Ann"
                My.Settings.WestName = "Wes"
                My.Settings.PartnerName = "Nora"
                My.Settings.EastName = "Ed"
                Dim Player As User = User.AtTheTable()
                Assert.StartsWith("Minnesota Whist - Unregistered Version", Player.Seen.Single())
                Assert.Equal({"Ann", "Wes", "Nora", "Ed"}, {Player.Table.LblSname.Text, Player.Table.lblWname.Text, Player.Table.LbNName.Text, Player.Table.LblEName.Text})
                Assert.Equal(52, Enumerable.Range(1, 52).Select(Function(i) Cards(i).DisplayName).Distinct().Count())
                Assert.Equal("Queen of Hearts", Cards(37).DisplayName)
                Assert.All(Enumerable.Range(1, 52), Sub(i) Assert.Equal(Players.TheDeck, Cards(i).Position))
                Assert.Contains("Ann welcome", Player.Table.LblInfo.Text)
                Player.Table.Dispose()
            End Sub)
    End Sub
End Class
