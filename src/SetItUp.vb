''' <summary>
''' The cards, the seats and the state of the trick and the game, shared by every part of Table.
''' </summary>
Module SetItUp

    ' The seat numbers are the ones PlayTrick gives PlayingFirst to PlayingFourth and the indexes
    ' of PlayerTricks.
    Public Enum Players
        South = 0
        West = 1
        North = 2
        East = 3
        TheDeck
        Nobody
    End Enum

    Public Enum Suits
        Clubs = 0
        Diamonds = 1
        Hearts = 2
        Spades = 3
    End Enum

    ' A hand's values add up to 104 on average, so only a strong hand reaches the bid line of 110.
    Public Enum ValueForPlaying
        Two = 2
        Three
        Four
        Five
        Six
        Seven
        Eight
        Nine
        Ten
        Jack
        Queen
        King
        Ace
    End Enum

    Public Structure PlayingCard
        Public Position As Players
        Public TheSuit As Suits
        Public Value As ValueForPlaying
        Public CardPlayed As Boolean
        Public CardImage As Image
        Public DisplayName As String
    End Structure

    ' Cards and their picture boxes are numbered 1 to 52; index 0 is not used.
    Public Cards(52) As PlayingCard
    Public TheCards(52) As PictureBox
    Public Card As PictureBox

    ' The indexes of the cards played to the current trick, -1 before they are played.
    Public FirstCard, SecondCard, ThirdCard, FourthCard As Integer
    ' The seats playing first to fourth in the current trick.
    Public PlayingFirst, PlayingSecond, PlayingThird, PlayingFourth As Players
    Public PlayerLeading As Players
    Public Dealer As Players
    Public PlayersTurn As Boolean
    Public PlayerIsBidding As Boolean
    Public ActionCompleted As Boolean
    Public PlayingHigh As Boolean
    Public GameStarted As Boolean
    Public DelayMS As Integer
    ' Index 1 is your team (South and North), 2 theirs (West and East).
    Public TeamGranded(2) As Boolean
    Public TeamTricks(2) As Integer
    Public TeamPoints(2) As Integer
    Public PlayerTricks(3) As Integer
    Public NumTricksPlayed As Integer

    ''' <summary>
    ''' Gives each card its suit, value and name: clubs 1-13, diamonds 14-26, hearts 27-39 and
    ''' spades 40-52, each from the two up to the ace.
    ''' </summary>
    Public Sub NameCards()
        For i As Integer = 1 To 52
            Cards(i).TheSuit = (i - 1) \ 13
            Cards(i).Value = (i - 1) Mod 13 + 2
            Cards(i).DisplayName = Cards(i).Value.ToString() & " of " & Cards(i).TheSuit.ToString()
        Next
    End Sub

    ''' <summary>
    ''' Loads each card's face from the resources, named by value and suit, such as QueenHearts.
    ''' </summary>
    Public Sub GetThePicCard()
        For i As Integer = 1 To 52
            Cards(i).CardImage = My.Resources.ResourceManager.GetObject(
                CType((i - 1) Mod 13 + 2, ValueForPlaying).ToString() & CType((i - 1) \ 13, Suits).ToString())
        Next
    End Sub

    ''' <summary>
    ''' Waits DelayMS milliseconds while the window keeps painting and answering.
    ''' </summary>
    Public Sub PauseIt()
        Dim Watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Do While Watch.ElapsedMilliseconds < DelayMS
            Application.DoEvents()
            Threading.Thread.Sleep(1)
        Loop
    End Sub

    ''' <summary>
    ''' Hands control to the user until a click or Carry On sets ActionCompleted.
    ''' </summary>
    Public Sub DoEventAction()
        Do Until ActionCompleted = True
            Application.DoEvents()
            Threading.Thread.Sleep(1)
        Loop
    End Sub

    ''' <summary>
    ''' Plays a sound unless No Sound has turned the sounds off.
    ''' </summary>
    Private Sub PlayIt(ByVal Sound As IO.Stream)
        If My.Settings.Sound = True Then
            Dim Player As New Media.SoundPlayer(Sound)
            Player.Play()
        End If
    End Sub

    Public Sub PlayShuffle()
        PlayIt(My.Resources.Shuffle)
    End Sub

    Public Sub CardSndSlow()
        PlayIt(My.Resources.CardSlow)
    End Sub

    Public Sub PlayCardDown()
        PlayIt(My.Resources.CardDown)
    End Sub
End Module
