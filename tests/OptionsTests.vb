''' <summary>
''' Options > Change Speed and the sound items, clicked as a user clicks them, and still in force
''' once the saved settings are read again.
''' </summary>
Public Class OptionsTests

    ''' <summary>
    ''' Each speed item is clicked in turn and the pause it leaves in DelayMS is compared. The fast
    ''' pause must be shorter than the slow one, and the medium pause must fall strictly between
    ''' them, since InRange is inclusive of Fast + 1 and Slow - 1.
    ''' </summary>
    <Fact>
    Public Sub SpeedItemsSetTheSavedPause()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                Player.Table.SlowToolStripMenuItem.PerformClick()
                Dim Slow As Integer = DelayMS
                Player.Table.FastToolStripMenuItem.PerformClick()
                Dim Fast As Integer = DelayMS
                Assert.True(Fast < Slow)
                ' Reloading rereads the stored settings, so this passes only if the click saved
                ' Speed rather than just changing it in memory.
                My.Settings.Reload()
                Assert.Equal(Fast, My.Settings.Speed)
                Player.Table.MediumToolStripMenuItem.PerformClick()
                Assert.InRange(DelayMS, Fast + 1, Slow - 1)
                My.Settings.Reload()
                Assert.Equal(DelayMS, My.Settings.Speed)
                Player.Table.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub SoundItemsTurnTheCardSoundsOffAndOn()
        User.OnUiThread(
            Sub()
                Dim Player As User = User.AtTheTable()
                ' Each click is followed by a reload, so it is the saved Sound value that gets
                ' checked.
                Player.Table.NoSoundToolStripMenuItem.PerformClick()
                My.Settings.Reload()
                Assert.False(My.Settings.Sound)
                Player.Table.FullSoundToolStripMenuItem.PerformClick()
                My.Settings.Reload()
                Assert.True(My.Settings.Sound)
                Player.Table.Dispose()
            End Sub)
    End Sub
End Class
