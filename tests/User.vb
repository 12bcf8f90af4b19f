Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Test helper: the person at the table. On a timer it answers the dialogs the program opens,
''' bids and plays South's cards when the program waits for them and presses Carry On, and it
''' ends the run with Done once StopWhen holds.
''' </summary>
Friend Class User
    Public Class Done
        Inherits Exception
    End Class

    ' Buttons to press in the next dialogs, in order; with none left it presses No where it can,
    ' else OK.
    Public ReadOnly Answers As New Queue(Of String)
    ' What the next InputBox is given.
    Public Typed As String
    ' Caption and text of each dialog answered, in order.
    Public ReadOnly Seen As New List(Of String)
    ' South's bid when asked: True shows a black card (high), False a red one (low).
    Public BidHigh As Boolean
    Public PlayCards As Boolean = True
    Public CarryOn As Boolean = True
    Public StopWhen As Func(Of Boolean) = Function() False
    ' Run once when South is first asked to bid, before the bid, to lay out the hands.
    Public Rig As Action
    Public Table As Table

    ''' <summary>
    ''' Runs the test's body on a thread of its own, as the program runs its window.
    ''' </summary>
    Public Shared Sub OnUiThread(ByVal Body As Action)
        Dim Failure As ExceptionDispatchInfo = Nothing
        Dim Ui As New Thread(
            Sub()
                Dim Rethrow As ThreadExceptionEventHandler = Sub(s, e) ExceptionDispatchInfo.Capture(e.Exception).Throw()
                AddHandler Application.ThreadException, Rethrow
                Try
                    Body()
                Catch ex As Exception
                    Failure = ExceptionDispatchInfo.Capture(ex)
                Finally
                    RemoveHandler Application.ThreadException, Rethrow
                End Try
            End Sub)
        Ui.SetApartmentState(ApartmentState.STA)
        Ui.Start()
        Ui.Join()
        If Failure IsNot Nothing Then Failure.Throw()
    End Sub

    ''' <summary>
    ''' Starts the program's window the way the start does, answering the welcome screen.
    ''' </summary>
    Public Shared Function AtTheTable() As User
        ' The tests play without sound and with the shortest pauses.
        My.Settings.Sound = False
        My.Settings.Speed = 1
        GameStarted = False
        PlayersTurn = False
        PlayerIsBidding = False
        Dim Player As New User With {.Table = New Table()}
        Player.Does(Sub() Player.Table.Show())
        Return Player
    End Function

    ''' <summary>
    ''' Does what the user does and goes on answering until it returns or StopWhen holds.
    ''' </summary>
    Public Sub Does(ByVal Action As Action)
        Dim Clock As New Windows.Forms.Timer With {.Interval = 20}
        AddHandler Clock.Tick, AddressOf Tick
        Clock.Start()
        Try
            Action()
        Catch ex As Done
        Finally
            Clock.Dispose()
        End Try
    End Sub

    Public Shared Sub Click(ByVal Target As Control)
        Invoke(GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance), Target, {EventArgs.Empty})
    End Sub

    Private Shared Function Invoke(ByVal Method As MethodInfo, ByVal Target As Object, ByVal Args() As Object) As Object
        Try
            Return Method.Invoke(Target, Args)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function

    Public Function Dialogs() As List(Of Form)
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible).ToList()
    End Function

    ''' <summary>
    ''' New Game with East dealing, so South bids first, low, once Rig has laid out the hands;
    ''' stops when a seat has bid high.
    ''' </summary>
    Public Sub BidsFirst(ByVal Rig As Action)
        Dealer = Players.North
        Me.Rig = Rig
        StopWhen = Function() PlayingHigh
        NewGame()
    End Sub

    ''' <summary>
    ''' Play > New Game (F2), answered and played on until StopWhen holds.
    ''' </summary>
    Public Sub NewGame()
        Does(Sub() Table.NewGameToolStripMenuItem1.PerformClick())
    End Sub

    ''' <summary>
    ''' One step of the user's. A step that lasts, such as a click that plays on, runs while a
    ''' timer of its own keeps answering.
    ''' </summary>
    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim Move As Action = NextStep()
        If Move Is Nothing Then Exit Sub
        Dim Clock As Windows.Forms.Timer = sender
        Clock.Stop()
        Dim Inner As New Windows.Forms.Timer With {.Interval = Clock.Interval}
        AddHandler Inner.Tick, AddressOf Tick
        Inner.Start()
        Try
            Move()
        Finally
            Inner.Dispose()
            Clock.Start()
        End Try
    End Sub

    Private Function NextStep() As Action
        Dim Open As List(Of Form) = Dialogs()
        If Open.Count > 0 Then
            Dim Dialog As Form = Open.Last()
            Dim Buttons As List(Of Button) = Dialog.Controls.OfType(Of Button)().ToList()
            If Buttons.Count = 0 Then Return Nothing
            Dim Message As FieldInfo = Dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Seen.Add(Dialog.Text & ": " & If(Message Is Nothing, String.Join(" ", Dialog.Controls.OfType(Of Label)().Select(Function(l) l.Text)), Message.GetValue(Dialog)))
            For Each Box In Dialog.Controls.OfType(Of TextBox)().Where(Function(t) Not t.ReadOnly)
                Box.Text = Typed
            Next
            ' No to leaving the game, Yes to another game: the program's End would end the tests too.
            Dim Wanted As String = If(Answers.Count > 0, Answers.Dequeue(),
                If(Seen.Last().Contains("another game"), "Yes", If(Buttons.Any(Function(b) b.Text = "No"), "No", "OK")))
            Dim Pressed As Button = If(Buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = Wanted), Buttons.First())
            Return Sub() Pressed.PerformClick()
        End If
        If StopWhen() Then Throw New Done()
        If PlayCards AndAlso PlayerIsBidding AndAlso Table.LblInfo.Text.Contains("turn to") Then
            If Rig IsNot Nothing Then Rig() : Rig = Nothing
            Dim Bid As Integer = Enumerable.Range(1, 52).First(Function(i) Cards(i).Position = Players.South AndAlso
                ((Cards(i).TheSuit = Suits.Clubs Or Cards(i).TheSuit = Suits.Spades) = BidHigh))
            Return Sub() Click(TheCards(Bid))
        End If
        If PlayCards AndAlso AskedToPlay() Then
            Dim Chosen As Integer = LegalCard()
            Return Sub() Click(TheCards(Chosen))
        End If
        If CarryOn AndAlso Table.CmdNextTrick.Visible Then Return Sub() Table.CmdNextTrick.PerformClick()
        Return Nothing
    End Function

    Public Function AskedToPlay() As Boolean
        Return PlayersTurn AndAlso (Table.LblInfo.Text.Contains("wish to play") Or Table.LblInfo.Text.Contains("try again"))
    End Function

    ''' <summary>
    ''' Calls one of Table's own routines, as the table calls it.
    ''' </summary>
    Public Function Calls(ByVal Name As String, ParamArray Args() As Object) As Object
        Return Invoke(GetType(Table).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance), Table, Args)
    End Function

    ''' <summary>
    ''' The index of a card: clubs 1-13, diamonds 14-26, hearts 27-39, spades 40-52.
    ''' </summary>
    Public Shared Function Index(ByVal Suit As Suits, ByVal Value As ValueForPlaying) As Integer
        Return Suit * 13 + Value - 1
    End Function

    Public Shared Function Hand(ByVal Seat As Players) As List(Of Integer)
        Return Enumerable.Range(1, 52).Where(Function(i) Cards(i).Position = Seat).ToList()
    End Function

    ''' <summary>
    ''' Lays out the hands: Strong holds every queen, king and ace and the jack of clubs (167
    ''' points, a high bid), or the cards that Holds picks; the other seats take the rest in turn.
    ''' </summary>
    Public Shared Sub DealOut(ByVal Strong As Players, Optional ByVal Holds As Func(Of Integer, Boolean) = Nothing)
        If Holds Is Nothing Then Holds = Function(i) Cards(i).Value >= ValueForPlaying.Queen Or i = 10
        Dim Others As Players() = {Players.South, Players.West, Players.North, Players.East}.Where(Function(p) p <> Strong).ToArray()
        Dim Turn As Integer = 0
        For i As Integer = 1 To 52
            If Holds(i) Then
                Cards(i).Position = Strong
            Else
                Cards(i).Position = Others(Turn Mod Others.Length)
                Turn += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' South's card: the first one held of the led suit, else the first one held.
    ''' </summary>
    Public Shared Function LegalCard() As Integer
        Dim Held As List(Of Integer) = Hand(Players.South)
        If PlayerLeading <> Players.South Then
            Dim Following = Held.Where(Function(i) Cards(i).TheSuit = Cards(FirstCard).TheSuit)
            If Following.Any() Then Return Following.First()
        End If
        Return Held.First()
    End Function
End Class
