''' <summary>One test for each thing the program does: its start, the moves, the menus and resizing.</summary>
Public Class JobTests
    ''' <summary>
    ''' Each test gets a new instance, so these 6 by 6 boards start at zero. They are indexed (Hor,
    ''' Ver), while Square reads row Ver, then cell Hor.
    ''' </summary>
    Private ReadOnly NumStars(5, 5) As Integer
    Private ReadOnly Status(5, 5) As Integer
    Private WhosTurn As Integer = 1
    Private Win As Integer = 0

    ''' <summary>
    ''' Runs before each test. The first time, StartGame shows the form and Leave throws Escape on
    ''' the first tick, so Run returns with the game up. The lines after it reset shared settings
    ''' that earlier tests may have changed.
    ''' </summary>
    Public Sub New()
        If Not GameForm.Visible Then Run(AddressOf StartGame, AddressOf Leave)
        NumHumans = 1
        GameForm.NormalToolStripMenuItem.PerformClick()
        GameOver = False
        Forced = False
    End Sub

    <Fact>
    Public Sub StartShowsTheEmptyBoardForPlayerOne()
        Run(AddressOf StartGame, Turn(1), AddressOf Leave)
        Assert.True(GameForm.Visible)
        Assert.Equal(GameForm.PictureBoxBackground.Size, GameForm.PictureBoxBackground.Image.Size)
        Assert.Equal(36, GameForm.DataGridViewGame.Rows.Cast(Of DataGridViewRow).Sum(Function(Row) Row.Cells.Cast(Of DataGridViewCell).Count(Function(Cell) Cell.Value = "")))
        Assert.Equal("Player 1", GameForm.StatusLabelPlayer.Text)
        Assert.True(GameForm.PlayersToolStripMenuItem1.Checked)
        Assert.False(GameForm.PlayersToolStripMenuItem2.Checked)
        Assert.True(GameForm.NormalToolStripMenuItem.Checked)
        Assert.True(GameForm.SoundEffectsToolStripMenuItem.Checked)
    End Sub

    <Fact>
    Public Sub HumanMovesByDoubleClickAndBySpaceKeepTheirStars()
        NumHumans = 2
        ' With two humans no computer move comes between the moves. Each Turn step waits for the
        ' label to name the next player before the next move is made.
        Run(AddressOf StartGame, Turn(1), DoubleClick(2, 3), Turn(2), PressSpace(4, 1), Turn(1), AddressOf Leave)
        Assert.Equal("®", Square(2, 3).Value)
        Assert.Equal(Color.Firebrick, Square(2, 3).Style.BackColor)
        Assert.Equal("ª", Square(4, 1).Value)
        Assert.Equal(Color.FromArgb(240, 190, 20), Square(4, 1).Style.BackColor)
    End Sub

    <Fact>
    Public Sub MoveOnTheOtherPlayersSquareIsRefused()
        ' Square (0,0) holds one star of player 2 while player 1 is to move.
        Place(NumStars, Status, 0, 0, 1, 2)
        ' Game waits on a message box. CloseMessage is retried on each tick until the box is open,
        ' then keeps its text and closes it, which lets Game return.
        Run(Sub() Game(NumStars, Status, WhosTurn, Win, 0, 0), AddressOf CloseMessage)
        Assert.Equal("You cannot move here. This square does not belong to you.", Message)
        Assert.Equal(1, WhosTurn)
        Assert.Equal(1, NumStars(0, 0))
        Assert.Equal(2, Status(0, 0))
    End Sub

    <Fact>
    Public Sub ComputerThinksAndPlaysPlayerTwo()
        Dim Title As String = Nothing
        ' With one human, as set by the constructor, the computer moves for player 2.
        Place(NumStars, Status, 2, 2, 1, 1)
        WhosTurn = 2
        ' The only step runs on the first tick, while the computer searches. Run returns when
        ' PlayGame does.
        Run(Sub() PlayGame(NumStars, Status, WhosTurn, Win), Function()
                                                                  Title = GameForm.Text
                                                                  Return True
                                                              End Function)
        Assert.EndsWith(" [thinking]", Title)
        Assert.Equal(1, WhosTurn)
        ' With one square of player 2 and two stars in all, the computer has placed one star on a
        ' square of its own.
        Assert.Equal(1, Status.Cast(Of Integer).Count(Function(Owner) Owner = 2))
        Assert.Equal(2, NumStars.Cast(Of Integer).Sum())
        Assert.False(GameForm.ForceMoveToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub ExplosionChainsOnAndCapturesWithSound()
        ' The corner (0,0) holds one star of its 2, and (1,0) holds two of player 2's of its 3, so
        ' a move at (0,0) starts a chain.
        Place(NumStars, Status, 0, 0, 1, 1)
        Place(NumStars, Status, 1, 0, 2, 2)
        Place(NumStars, Status, 2, 0, 1, 2)
        Dim LookStars = CType(NumStars.Clone(), Integer(,)), LookStatus = CType(Status.Clone(), Integer(,))
        Assert.True(GameForm.SoundEffectsToolStripMenuItem.Checked)
        ' Mono plays a sound that is not found without an error, so the sound is looked up here.
        Assert.NotNull(Global.SuperNova.My.Resources.SuperNova)
        Game(NumStars, Status, WhosTurn, Win, 0, 0)
        ' The corner gives (1,0) its third star, and (1,0) bursts in turn.
        Assert.Equal({1, 0, 2, 1, 1}, {NumStars(0, 0), NumStars(1, 0), NumStars(2, 0), NumStars(0, 1), NumStars(1, 1)})
        ' Each square touched ends with player 1, even (1,0), which keeps its owner with no stars
        ' left.
        Assert.Equal({1, 1, 1, 1, 1}, {Status(0, 0), Status(1, 0), Status(2, 0), Status(0, 1), Status(1, 1)})
        Assert.Equal("®®", Square(2, 0).Value)
        Assert.Equal(2, WhosTurn)
        ' The computer's look-ahead follows the same rules.
        GameLook(LookStars, LookStatus, 1, 0, 0)
        Assert.Equal(NumStars, LookStars)
        Assert.Equal(Status, LookStatus)
    End Sub

    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    Public Sub OwningAll36SquaresWins(Player As Integer)
        ' Index \ 6 and Index Mod 6 cover the whole board; for example, Index 7 gives (1,1).
        For Index = 0 To 35
            Place(NumStars, Status, Index \ 6, Index Mod 6, 1, Player)
        Next
        ' 3 - Player is the other player. The move at (0,0) bursts the corner, and (1,0) reaches 2
        ' of its 3 stars and is captured, so Player owns all 36 squares.
        Status(1, 0) = 3 - Player
        WhosTurn = Player
        Game(NumStars, Status, WhosTurn, Win, 0, 0)
        Assert.Equal(-1, Win)
        Assert.Equal("Player " & Player & " wins", GameForm.StatusLabelPlayer.Text)
        Assert.NotNull(If(Player = 1, Global.SuperNova.My.Resources.SNWin1, Global.SuperNova.My.Resources.SNWin2))
    End Sub

    <Fact>
    Public Sub NewGameAbandonsTheComputersSearchAndClearsTheBoard()
        ' Player 1 moves, then New is clicked once the computer's search shows in the title, and
        ' the test waits for player 1's turn on the cleared board.
        Run(AddressOf StartGame, Turn(1), DoubleClick(1, 4), Function() GameForm.Text.Contains("[thinking]"),
            Function()
                GameForm.NewToolStripMenuItem.PerformClick()
                Return True
            End Function, Turn(1), AddressOf Leave)
        For Each Row As DataGridViewRow In GameForm.DataGridViewGame.Rows
            For Each Cell As DataGridViewCell In Row.Cells
                Assert.Equal("", Cell.Value)
                Assert.Equal(Color.FromArgb(0, 0, 150), Cell.Style.BackColor)
            Next
        Next
    End Sub

    <Fact>
    Public Sub ForceMovePlaysWhatTheSearchHasFound()
        Dim Searched As Integer
        ' The computer searches at the Hard setting while the step below watches its progress.
        GameForm.HardToolStripMenuItem.PerformClick()
        WhosTurn = 2
        ' The step returns False, and so is retried on the next tick, until the progress bar has
        ' moved. It then forces the move mid-search.
        Run(Sub() PlayGame(NumStars, Status, WhosTurn, Win), Function()
                                                                  Searched = GameForm.ProgressBar.Value
                                                                  If Searched = 0 Then Return False
                                                                  GameForm.ForceMoveToolStripMenuItem.PerformClick()
                                                                  Return True
                                                              End Function)
        ' The empty board is searched in its first quarter only, corner (0,0) first, whose score
        ' stands for all four corners.
        Assert.InRange(Searched, 1, 99)
        Assert.Equal(1, WhosTurn)
        Assert.Equal(1, NumStars.Cast(Of Integer).Sum())
        Assert.Equal(1, NumStars(0, 0) + NumStars(5, 0) + NumStars(0, 5) + NumStars(5, 5))
    End Sub

    <Fact>
    Public Sub PassHandsTheTurnOver()
        NumHumans = 2
        ' Pass is clicked while PlayGame waits for player 1. With two humans no move follows
        ' before Run returns.
        Run(Sub() PlayGame(NumStars, Status, WhosTurn, Win), Function()
                                                                  GameForm.PassToolStripMenuItem.PerformClick()
                                                                  Return True
                                                              End Function)
        Assert.Equal(2, WhosTurn)
        Assert.Equal(0, NumStars.Cast(Of Integer).Sum())
    End Sub

    <Fact>
    Public Sub PlayersTwoThenNoneLetsTheComputerPlayPlayerOne()
        ' The Players 2 item toggles. The first click gives two humans, the second gives none,
        ' which also turns Pass off.
        GameForm.PlayersToolStripMenuItem2.PerformClick()
        Assert.Equal(2, NumHumans)
        Assert.False(GameForm.PlayersToolStripMenuItem1.Checked)
        GameForm.PlayersToolStripMenuItem2.PerformClick()
        Assert.Equal(0, NumHumans)
        Assert.False(GameForm.PlayersToolStripMenuItem2.Checked)
        Assert.False(GameForm.PassToolStripMenuItem.Enabled)
        GameForm.BeginnerToolStripMenuItem.PerformClick()
        ' With no humans, PlayGame makes one computer move for player 1 and returns.
        PlayGame(NumStars, Status, WhosTurn, Win)
        Assert.Equal(2, WhosTurn)
        Assert.Equal(1, Status.Cast(Of Integer).Count(Function(Owner) Owner = 1))
        GameForm.PlayersToolStripMenuItem1.PerformClick()
    End Sub

    <Fact>
    Public Sub DifficultySetsHowFarTheComputerLooks()
        ' The items come in menu order, so item Skill - 1 sets both SkillSetting and
        ' PlayerOneSkill to Skill.
        Dim Items = GameForm.DifficultyToolStripMenuItem.DropDownItems.Cast(Of ToolStripMenuItem).ToList()
        For Skill = 1 To 5
            Items(Skill - 1).PerformClick()
            Assert.Equal(Skill, SkillSetting)
            Assert.Equal(Skill, PlayerOneSkill)
            Assert.Single(Items.Where(Function(Item) Item.Checked))
        Next
        ' On an empty board a move scores 1 alone, and 0 once the reply is looked at.
        For Skill = 1 To 2
            Dim Children(5, 5) As Integer
            Items(Skill - 1).PerformClick()
            MinMaxPlay(Status, NumStars, Children, 2)
            ' Every square, whether searched or filled in by symmetry, gets that score.
            Assert.All(Children.Cast(Of Integer), Sub(Score) Assert.Equal(2 - Skill, Score))
        Next
    End Sub

    <Fact>
    Public Sub SoundEffectsOffStillExplodes()
        GameForm.SoundEffectsToolStripMenuItem.PerformClick()
        Assert.False(GameForm.SoundEffectsToolStripMenuItem.Checked)
        Place(NumStars, Status, 5, 5, 1, 1)
        ' The move gives corner (5,5) 2 stars, its capacity, so it bursts into (4,5) and (5,4).
        Game(NumStars, Status, WhosTurn, Win, 5, 5)
        ' Sound goes back on before any assertion can fail, so later tests keep it on.
        GameForm.SoundEffectsToolStripMenuItem.PerformClick()
        Assert.Equal({0, 1, 1}, {NumStars(5, 5), NumStars(4, 5), NumStars(5, 4)})
        Assert.True(GameForm.SoundEffectsToolStripMenuItem.Checked)
    End Sub

    <Fact>
    Public Sub AboutNamesTheProgramAndItsYears()
        ' About shows a message box, and CloseMessage keeps its text in Message.
        Run(Sub() GameForm.AboutToolStripMenuItem.PerformClick(), AddressOf CloseMessage)
        ' The test host, not the program, is the application here, so only the form is checked.
        Assert.Matches("^SuperNova [0-9.]+ © 1994-2014 \S+$", Message)
    End Sub

    <Fact>
    Public Sub ResizingRedrawsTheStarfieldAndFitsTheProgressBar()
        Dim Before = GameForm.ClientSize
        GameForm.ClientSize = New Size(700, 680)
        ' DoEvents lets the form handle the resize before the sizes are read.
        Application.DoEvents()
        Assert.Equal(GameForm.PictureBoxBackground.Size, GameForm.PictureBoxBackground.Image.Size)
        ' The bar takes the strip's width to the left of the player label, less 30.
        Assert.Equal(GameForm.StatusStripGame.Width - GameForm.StatusLabelPlayer.Width - 30, GameForm.ProgressBar.Width)
        GameForm.ClientSize = Before
        Application.DoEvents()
    End Sub
End Class
