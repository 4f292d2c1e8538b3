''' <summary>
''' Runs a two-player chain-reaction game on a 6 by 6 grid. A player adds a star to an open square
''' or one they own, and any square holding as many stars as it has neighbours bursts, giving each
''' neighbour one star and the mover's ownership until the board settles. StartUp loops over games
''' and calls PlayGame once per turn; PlayGame takes a square from the grid or from GetCpuMove, and
''' Game applies it, drawing through FillStars. The computer's search runs MinMaxPlay at the first
''' ply and CpuPlay deeper, replaying moves on copied boards through GameLook. Boards are pairs of
''' arrays indexed (column, row): star counts, and owners as 0 for open or 1 and 2 for the players.
''' </summary>
Module GameLogic
    ''' <summary>
    ''' PlayGame clears this before a human turn and pumps events until it becomes True; the chosen
    ''' square is then read from the grid's current cell.
    ''' </summary>
    Public ChoseSquare As Boolean
    ''' <summary>
    ''' When True during a human turn's wait, PlayGame passes the turn without a move and clears it;
    ''' StartUp also clears it at the start of each game.
    ''' </summary>
    Public PassedFirst As Boolean
    ''' <summary>
    ''' Checked by the search, by Game's cascade and by the waits to abandon their work; StartUp
    ''' begins the next game only once it is True.
    ''' </summary>
    Public GameOver As Boolean
    ''' <summary>
    ''' Cleared by GetCpuMove; when True, MinMaxPlay and CpuPlay stop searching, so the best square
    ''' scored so far is played.
    ''' </summary>
    Public Forced As Boolean
    ''' <summary>
    ''' 0 makes the computer play both sides, 1 makes player 2 the computer, and any other value
    ''' leaves both turns to humans.
    ''' </summary>
    Public NumHumans = 1
    ''' <summary>
    ''' Search depth in plies for player 2; MinMaxPlay also uses it for either player to decide
    ''' whether to look past the first ply.
    ''' </summary>
    Public SkillSetting = 3
    ''' <summary>
    ''' Depth that CpuPlay uses when the searching player is 1; it copies SkillSetting once, when
    ''' the module's fields are initialised, and does not follow later changes.
    ''' </summary>
    Public PlayerOneSkill = SkillSetting


    ''' <summary>
    ''' Never returns: each pass of the outer loop plays one game until a win or until GameOver is
    ''' set, then waits for GameOver before starting again with fresh arrays.
    ''' </summary>
    Public Sub StartUp()
        FormGame.Show()
        FormGame.SetMenus(NumHumans, SkillSetting)
        ''Set up game
        Do
            ' Declared inside the loop so every game starts with all squares open and empty.
            Dim Status(5, 5) As Integer
            Dim NumStars(5, 5) As Integer
            For Hor = 5 To 0 Step -1
                For Ver = 5 To 0 Step -1
                    ' Status, still all zero, is passed in as the star counts, so every cell's
                    ' text is blanked; colours left by the last game were reset by
                    ' ClearGridColours at its end.
                    FillStars(Hor, Ver, Status, 1)
                Next Ver
            Next Hor
            Dim WhosTurn As Integer = 1
            Dim win As Integer = 0
            ' The arrays reach PlayGame swapped by name: this Status becomes its star counts and
            ' this NumStars its owners. The turn loop below runs while win is 0: Not 0 is -1
            ' (True), and once Game sets win to -1, Not -1 is 0.
            PassedFirst = False
            ''Play game
            Do: PlayGame(Status, NumStars, WhosTurn, win) : Loop While (Not win And GameOver = False)
            ' After a win the final board stays on screen until GameOver is set.
            Do : Application.DoEvents() : Loop Until GameOver = True
            ' Needed because FillStars leaves the colours of cells drawn with zero stars
            ' unchanged.
            FormGame.ClearGridColours()
        Loop
    End Sub

    ''' <summary>
    ''' Scores the position for the searching player WhosTurn, with Turn to move at depth
    ''' CurrentLevel, and writes the result into MinMax, which the caller passes as its own Children
    ''' entry. Turn equal to WhosTurn takes the maximum over its moves and the opponent takes the
    ''' minimum. Leaves are scored as WhosTurn's squares minus the opponent's, so every score lies
    ''' in -36 to 36.
    ''' </summary>
    Public Sub CpuPlay(ByRef FutureStatus(,) As Integer, ByRef Turn As Integer, ByRef CurrentLevel As Integer, ByRef FutureStars(,) As Integer, ByRef MinMax As Integer, ByVal WhosTurn As Integer)
        Dim Consequent(5, 5) As Integer
        Dim Children(5, 5) As Integer
        Dim FutureStatus2(5, 5) As Integer
        Dim HorPosition, VerPosition As Integer
        Dim a, b As Integer
        Application.DoEvents()
        ' Leaves MinMax as the caller set it; MinMaxPlay checks the same flags after this returns
        ' and replaces its score with -37.
        If GameOver Or Forced Then Exit Sub
        ' Start from the worst case for the side to move, which is also the result when every
        ' square belongs to the other side and no move can be made.
        If Turn = 3 - WhosTurn Then
            MinMax = 36
        Else : MinMax = -36
        End If
        For a = 0 To 5
            For b = 0 To 5
                ' Only an open square or one of Turn's own can be played; a square owned by the
                ' other side gets -37 when Turn maximises or 37 when it minimises, values outside
                ' -36 to 36 that the comparisons below never pick.
                If FutureStatus(a, b) <> 3 - Turn Then
                    ' selected square is either open or owned by turn so set up new game
                    For HorPosition = 0 To 5
                        For VerPosition = 0 To 5
                            FutureStatus2(HorPosition, VerPosition) = FutureStatus(HorPosition, VerPosition)
                            Consequent(HorPosition, VerPosition) = FutureStars(HorPosition, VerPosition)
                        Next VerPosition
                    Next HorPosition
                    ' GameLook changes only the copies, so this level's boards stay intact for the
                    ' next square.
                    GameLook(Consequent, FutureStatus2, Turn, a, b)
                    ' game set up. now follow next move if desired.
                    If (WhosTurn = 2 And CurrentLevel < SkillSetting) Or (WhosTurn = 1 And CurrentLevel < PlayerOneSkill) Then
                        ' MinMaxPlay's first move counts as level 1: with a skill of 3, levels 2
                        ' and 3 are searched and level 3 scores its leaves, three plies in all.
                        CpuPlay(FutureStatus2, 3 - Turn, CurrentLevel + 1, Consequent, Children(a, b), WhosTurn)
                    Else
                        ' Children(a, b) starts at 0 from its Dim, gains one per WhosTurn square
                        ' and loses one per opponent square; for example, 20 own and 10 opposing
                        ' squares score 10.
                        For HorPosition = 0 To 5
                            For VerPosition = 0 To 5
                                If FutureStatus2(HorPosition, VerPosition) = 3 - WhosTurn Then
                                    Children(a, b) = Children(a, b) - 1
                                ElseIf FutureStatus2(HorPosition, VerPosition) = WhosTurn Then
                                    Children(a, b) = Children(a, b) + 1
                                End If
                            Next VerPosition
                        Next HorPosition
                    End If
                Else
                    ' selected square is owned by other so don't set up game
                    If Turn = WhosTurn Then Children(a, b) = -37 Else Children(a, b) = 37
                End If

                ' now check to see if this move should be made
                If Turn = WhosTurn And Children(a, b) > MinMax Then
                    ' Strict comparisons keep the first square found in scan order when scores
                    ' tie.
                    MinMax = Children(a, b)
                ElseIf Turn = 3 - WhosTurn And Children(a, b) < MinMax Then
                    MinMax = Children(a, b)
                End If
            Next b
        Next a
    End Sub

    ''' <summary>
    ''' Draws the cell at column A, row B with NumStars(A, B) copies of the mover's symbol in the
    ''' mover's colours, or R once the count reaches the square's capacity.
    ''' </summary>
    Public Sub FillStars(ByVal A As Integer, ByVal B As Integer, ByVal NumStars(,) As Integer, ByVal WhosTurn As Integer)
        ''Fills stars into corresponding squares
        Dim MaxStars As Integer = GetMaxStars(A, B)
        ' Moving the current cell is a side effect, so the grid's selection ends on the last cell
        ' drawn.
        FormGame.DataGridViewGame.CurrentCell = FormGame.DataGridViewGame.Rows(B).Cells(A)
        If NumStars(A, B) < MaxStars Then
            If WhosTurn = 1 Then
                FormGame.DataGridViewGame.Rows(B).Cells(A).Value = StrDup(NumStars(A, B), "®")
                ' A count of 0 blanks the text but keeps the cell's previous colours.
                If NumStars(A, B) > 0 Then
                    FormGame.DataGridViewGame.Rows(B).Cells(A).Style.ForeColor = Color.FromArgb(240, 190, 20)
                    FormGame.DataGridViewGame.Rows(B).Cells(A).Style.BackColor = Color.Firebrick
                    FormGame.DataGridViewGame.Rows(B).Cells(A).Style.SelectionBackColor = Color.FromArgb(255, 136, 110)
                    FormGame.DataGridViewGame.Rows(B).Cells(A).Style.SelectionForeColor = Color.Gold
                End If
            Else
                FormGame.DataGridViewGame.Rows(B).Cells(A).Value = StrDup(NumStars(A, B), "ª")
                If NumStars(A, B) > 0 Then
                    FormGame.DataGridViewGame.Rows(B).Cells(A).Style.ForeColor = Color.Firebrick
                    FormGame.DataGridViewGame.Rows(B).Cells(A).Style.BackColor = Color.FromArgb(240, 190, 20)
                    FormGame.DataGridViewGame.Rows(B).Cells(A).Style.SelectionBackColor = Color.FromArgb(237, 225, 149)
                    FormGame.DataGridViewGame.Rows(B).Cells(A).Style.SelectionForeColor = Color.Firebrick
                End If
            End If
        Else
            FormGame.DataGridViewGame.Rows(B).Cells(A).Value = "R"
        End If
        FormGame.DataGridViewGame.Rows(B).SetValues()
    End Sub

    ''' <summary>
    ''' Applies a real move at column Hor, row Ver for WhosTurn and draws every change. A rejected
    ''' move returns without passing the turn, so StartUp's loop asks the same player again. After a
    ''' burst it rescans the whole board until a scan finds nothing to burst, and sets win to -1
    ''' when the mover owns all 36 squares.
    ''' </summary>
    Public Sub Game(ByRef NumStars(,) As Integer, ByRef Status(,) As Integer, ByRef WhosTurn As Integer, ByRef win As Integer, ByRef Hor As Integer, ByRef Ver As Integer)
        Dim HorPosition As Integer
        Dim VerPosition As Integer
        Dim a As Integer
        Dim b As Integer
        ' Only an open square (0) or one of the mover's own may be played.
        If Status(Hor, Ver) <> WhosTurn And Status(Hor, Ver) <> 0 Then
            Beep()
            MsgBox("You cannot move here. This square does not belong to you.", MsgBoxStyle.Information, Application.ProductName)
            Exit Sub
        End If
            NumStars(Hor, Ver) = NumStars(Hor, Ver) + 1
            Status(Hor, Ver) = WhosTurn
        If NumStars(Hor, Ver) < GetMaxStars(Hor, Ver) Then
            'Fills star into square when max star capacity is not reached
            FillStars(Hor, Ver, NumStars, WhosTurn)
            WhosTurn = 3 - WhosTurn
        Else
            FormGame.DataGridViewGame.CurrentCell = FormGame.DataGridViewGame.Rows(Ver).Cells(Hor)
            FormGame.DataGridViewGame.CurrentCell.Value = "R"
            ' A square bursts in the scan that finds it, so stars passed to squares later in scan
            ' order can burst them in the same scan, while squares earlier in the order wait for
            ' the next scan.
            Do
                a = 0
                For HorPosition = 0 To 5
                    For VerPosition = 0 To 5
                        Application.DoEvents()
                        ' Exiting here abandons the cascade partway through and leaves the turn
                        ' with the same player.
                        If GameOver = True Then Exit Sub
                        If NumStars(HorPosition, VerPosition) >= GetMaxStars(HorPosition, VerPosition) Then
                            ''Stars explode and fill neighbouring squares
                            If Not win Then
                                ' The sound and the 50 ms pause pace each burst until a win is
                                ' reached; later bursts run without them.
                                If FormGame.SoundEffectsToolStripMenuItem.Checked = True Then My.Computer.Audio.Play(My.Resources.SuperNova, AudioPlayMode.Background)
                                Threading.Thread.Sleep(50)
                            End If
                            a = -1
                            ' Each existing neighbour takes one star and the mover's ownership,
                            ' and the source gives up one star per neighbour while keeping its
                            ' owner even at 0 stars. For example, corner (0, 0) holding 2 stars
                            ' gives one to (1, 0) and one to (0, 1) and drops to 0.
                            If HorPosition > 0 Then
                                Status(HorPosition - 1, VerPosition) = WhosTurn ' change status of operator
                                NumStars(HorPosition - 1, VerPosition) += 1 ' add superstar to left square
                                NumStars(HorPosition, VerPosition) -= 1
                                FillStars(HorPosition, VerPosition, NumStars, WhosTurn)
                                FillStars(HorPosition - 1, VerPosition, NumStars, WhosTurn)
                            End If
                            If HorPosition < 5 Then
                                Status(HorPosition + 1, VerPosition) = WhosTurn ' change status of operator
                                NumStars(HorPosition + 1, VerPosition) += 1 ' add superstar to right square
                                NumStars(HorPosition, VerPosition) -= 1
                                FillStars(HorPosition, VerPosition, NumStars, WhosTurn)
                                FillStars(HorPosition + 1, VerPosition, NumStars, WhosTurn)
                            End If
                            If VerPosition > 0 Then
                                Status(HorPosition, VerPosition - 1) = WhosTurn ' change status of operator
                                NumStars(HorPosition, VerPosition - 1) += 1 ' add superstar to top square
                                NumStars(HorPosition, VerPosition) -= 1
                                FillStars(HorPosition, VerPosition, NumStars, WhosTurn)
                                FillStars(HorPosition, VerPosition - 1, NumStars, WhosTurn)
                            End If
                            If VerPosition < 5 Then
                                Status(HorPosition, VerPosition + 1) = WhosTurn ' change status of operator
                                NumStars(HorPosition, VerPosition + 1) += 1 ' add superstar to bottom square
                                NumStars(HorPosition, VerPosition) -= 1
                                FillStars(HorPosition, VerPosition, NumStars, WhosTurn)
                                FillStars(HorPosition, VerPosition + 1, NumStars, WhosTurn)
                            End If
                        End If
                    Next VerPosition
                Next HorPosition
                'verify win
                b = 0
                For HorPosition = 0 To 5
                    For VerPosition = 0 To 5
                        If Status(HorPosition, VerPosition) = WhosTurn Then b = b + 1
                    Next VerPosition
                Next HorPosition

                ' Not win limits the win sound and message to the first scan that finds all 36
                ' squares owned; scanning still continues until no square bursts.
                If b = 36 And Not win Then
                    win = -1
                    Select Case WhosTurn
                        Case 1
                            If FormGame.SoundEffectsToolStripMenuItem.Checked = True Then My.Computer.Audio.Play(My.Resources.SNWin1, AudioPlayMode.Background)
                        Case 2
                            If FormGame.SoundEffectsToolStripMenuItem.Checked = True Then My.Computer.Audio.Play(My.Resources.SNWin2, AudioPlayMode.Background)
                    End Select
                    FormGame.StatusLabelPlayer.Text = "Player " & WhosTurn & " wins"
                End If
            Loop Until a = 0
            ' The turn passes only after the board has settled.
            WhosTurn = 3 - WhosTurn
        End If
    End Sub

    ''' <summary>
    ''' Replays a move on search boards using Game's burst rules, with no drawing, sound or GameOver
    ''' checks; the caller must already know the square is open or belongs to WhosTurn.
    ''' </summary>
    Public Sub GameLook(ByRef NumStars(,) As Integer, ByRef Status(,) As Integer, ByRef WhosTurn As Integer, ByRef Hor As Integer, ByRef Ver As Integer)
        Dim HorPosition As Integer
        Dim VerPosition As Integer
        Dim a As Integer
        Dim b As Integer
        NumStars(Hor, Ver) = NumStars(Hor, Ver) + 1
        Status(Hor, Ver) = WhosTurn
        ' A move that leaves its square below capacity needs no scan.
        If NumStars(Hor, Ver) < GetMaxStars(Hor, Ver) Then Exit Sub
        Do
            a = 0
            For HorPosition = 0 To 5
                For VerPosition = 0 To 5
                    If NumStars(HorPosition, VerPosition) >= GetMaxStars(HorPosition, VerPosition) Then
                        a = -1
                        If HorPosition > 0 Then
                            Status(HorPosition - 1, VerPosition) = WhosTurn ' change status of operator
                            NumStars(HorPosition - 1, VerPosition) += 1 ' add superstar to left square
                            NumStars(HorPosition, VerPosition) -= 1
                        End If
                        If HorPosition < 5 Then
                            Status(HorPosition + 1, VerPosition) = WhosTurn ' change status of operator
                            NumStars(HorPosition + 1, VerPosition) = NumStars(HorPosition + 1, VerPosition) + 1 ' add superstar to right square
                            NumStars(HorPosition, VerPosition) = NumStars(HorPosition, VerPosition) - 1
                        End If
                        If VerPosition > 0 Then
                            Status(HorPosition, VerPosition - 1) = WhosTurn ' change status of operator
                            NumStars(HorPosition, VerPosition - 1) = NumStars(HorPosition, VerPosition - 1) + 1 ' add superstar to top square
                            NumStars(HorPosition, VerPosition) = NumStars(HorPosition, VerPosition) - 1
                        End If
                        If VerPosition < 5 Then
                            Status(HorPosition, VerPosition + 1) = WhosTurn ' change status of operator
                            NumStars(HorPosition, VerPosition + 1) = NumStars(HorPosition, VerPosition + 1) + 1 ' add superstar to bottom square
                            NumStars(HorPosition, VerPosition) = NumStars(HorPosition, VerPosition) - 1
                        End If
                    End If
                Next VerPosition
            Next HorPosition
            'verify win
            b = 0
            For HorPosition = 0 To 5
                For VerPosition = 0 To 5
                    If Status(HorPosition, VerPosition) = WhosTurn Then b = b + 1
                Next VerPosition
            Next HorPosition
            ' Unlike Game, a win ends the replay at once and leaves any over-capacity counts in
            ' place.
            If b = 36 Then
                Exit Do
            End If
        Loop Until a = 0
    End Sub

    ''' <summary>
    ''' Every square starts at -37 so that squares MinMaxPlay skips or abandons rank below any legal
    ''' score, and the other player's squares at -38, so that a move forced before any square is
    ''' scored is still made on a legal one.
    ''' </summary>
    Public Sub GetCpuMove(ByRef FutureNum(,) As Integer, ByRef FutureStatus(,) As Integer, ByRef WhosTurn As Integer, ByRef Hor As Integer, ByRef Ver As Integer)
        Dim HorPosition As Integer
        Dim VerPosition As Integer
        Dim Children(5, 5) As Integer
        Dim TieIndex As Integer
        Dim BestHor As Integer = 0, BestVer As Integer = 0
        Dim TieCount As Integer
        Dim TiedHor() As Integer
        Dim TiedVer() As Integer
        ' Scores every square with MinMaxPlay, then returns in Hor and Ver a square picked at
        ' random from those tied for the top score.
        FormGame.ProgressBar.Value = 0
        ' Cleared first so that a Forced left over from an earlier move cannot cut this search
        ' short.
        Forced = False

        For HorPosition = 0 To 5
            For VerPosition = 0 To 5
                If FutureStatus(HorPosition, VerPosition) = 3 - WhosTurn Then Children(HorPosition, VerPosition) = -38 Else Children(HorPosition, VerPosition) = -37
            Next VerPosition
        Next HorPosition
        MinMaxPlay(FutureStatus, FutureNum, Children, WhosTurn)
        ' With GameOver set, Hor and Ver stay as passed and PlayGame skips the move.
        If GameOver Then FormGame.ProgressBar.Value = 0 : Exit Sub 'don't let cpu play dead game

        For HorPosition = 0 To 5
            For VerPosition = 0 To 5
                ' Starting from (0, 0) works even when that square is the opponent's, because its
                ' -38 is below every other value.
                If Children(HorPosition, VerPosition) > Children(BestHor, BestVer) Then BestHor = HorPosition : BestVer = VerPosition
            Next VerPosition
        Next HorPosition

        For HorPosition = 0 To 5
            For VerPosition = 0 To 5
                ' TieCount is at least 1, since the best square matches itself; for example, three
                ' squares scoring 5 give TieCount 3 and indexes 0 to 2.
                If Children(HorPosition, VerPosition) = Children(BestHor, BestVer) Then TieCount = TieCount + 1
            Next VerPosition
        Next HorPosition

        ReDim TiedHor(TieCount - 1)
        ReDim TiedVer(TieCount - 1)
        TieIndex = 0

        For HorPosition = 0 To 5
            For VerPosition = 0 To 5
                If Children(HorPosition, VerPosition) = Children(BestHor, BestVer) Then
                    ''create list of equal values
                    TiedHor(TieIndex) = HorPosition
                    TiedVer(TieIndex) = VerPosition
                    TieIndex = TieIndex + 1
                End If
            Next VerPosition
        Next HorPosition

        ''move randomly
        Hor = TiedHor(CInt(Int(Rnd(1) * TieCount)))
        ' Rnd(0) repeats the number Rnd(1) just drew, so Hor and Ver come from the same tie index.
        ' Rnd is below 1, so the index stays in 0 to TieCount - 1.
        Ver = TiedVer(CInt(Int(Rnd(0) * TieCount)))

        FormGame.ProgressBar.Value = 0
    End Sub

    ''' <summary>
    ''' Returns the square's capacity, which equals its number of orthogonal neighbours: 2 at a
    ''' corner, 3 on an edge and 4 inside.
    ''' </summary>
    Public Function GetMaxStars(ByVal Hor As Integer, ByVal Ver As Integer) As Integer
        If (Hor = 5 Or Hor = 0) And (Ver = 5 Or Ver = 0) Then ' check for corner square
            GetMaxStars = 2
        ElseIf Hor = 5 Xor Hor = 0 Xor Ver = 5 Xor Ver = 0 Then ' check for edge square
            GetMaxStars = 3
        Else ' middle square
            GetMaxStars = 4
        End If
    End Function

    ''' <summary>
    ''' Fills Children with a score for each first move of Turn, leaving GetCpuMove's placeholders
    ''' on squares it skips. On a board that matches itself under half or quarter turns, it searches
    ''' only half or a quarter of the squares and copies each score to the rotated squares. It
    ''' advances the progress bar per square and stops early on a sure win or when GameOver or
    ''' Forced is set.
    ''' </summary>
    Public Sub MinMaxPlay(ByRef FutureStatus(,) As Integer, ByRef FutureStars(,) As Integer, ByRef Children(,) As Integer, ByVal Turn As Integer)
        'Future Stars and Future Status define current board
        Dim Consequent(5, 5) As Integer
        Dim Forecast(5, 5) As Integer
        Dim LastHor As Integer
        Dim LastVer As Integer
        Dim Increm As Single
        Dim Hor As Integer
        Dim Ver As Integer
        Dim HorPosition As Integer
        Dim VerPosition As Integer
        ' The half search covers columns 0 to 5 of rows 0 to 2, and the quarter search covers
        ' columns and rows 0 to 2.
        If Check2FoldSymmetry(FutureStars, FutureStatus) Then
            If Check4FoldSymmetry(FutureStars, FutureStatus) Then
                LastVer = 2
                LastHor = 2
            Else
                LastHor = 5
                LastVer = 2
            End If
        Else
            LastHor = 5
            LastVer = 5
        End If
        For Hor = 0 To LastHor
            For Ver = 0 To LastVer
                If FutureStatus(Hor, Ver) = 0 Or FutureStatus(Hor, Ver) = Turn Then
                    ' Zeroed first because the one-ply count below adds to it.
                    Children(Hor, Ver) = 0
                    For HorPosition = 0 To 5 ''copy current board onto new future board
                        For VerPosition = 0 To 5
                            Forecast(HorPosition, VerPosition) = FutureStatus(HorPosition, VerPosition)
                            Consequent(HorPosition, VerPosition) = FutureStars(HorPosition, VerPosition)
                        Next VerPosition
                    Next HorPosition
                    GameLook(Consequent, Forecast, Turn, Hor, Ver)
                    If SkillSetting > 1 Then 'continue looking ahead if cpu is more than skill level 1
                        ' Level 2 is the opponent's reply; CpuPlay writes the minimax score
                        ' straight into Children(Hor, Ver).
                        CpuPlay(Forecast, 3 - Turn, 2, Consequent, Children(Hor, Ver), Turn)
                    Else
                        'find number of turn's modifiable squares
                        For HorPosition = 0 To 5
                            For VerPosition = 0 To 5
                                If Forecast(HorPosition, VerPosition) = Turn Then
                                    Children(Hor, Ver) = Children(Hor, Ver) + 1
                                ElseIf Forecast(HorPosition, VerPosition) = 3 - Turn Then
                                    Children(Hor, Ver) = Children(Hor, Ver) - 1
                                End If
                            Next VerPosition
                        Next HorPosition
                        Application.DoEvents()
                    End If
                    ' Scores the interrupted square -37 so it loses to any square already scored,
                    ' and leaves the remaining squares unsearched.
                    If GameOver Or Forced Then Children(Hor, Ver) = -37 : Exit Sub
                    ' A score of 36 means Turn owns every square at the end of the line searched.
                    ' Nothing can beat it, and squares not yet reached still hold -37 or -38, so
                    ' GetCpuMove picks this one.
                    If Children(Hor, Ver) = 36 Then
                        FormGame.ProgressBar.Increment(100 - FormGame.ProgressBar.Value) : Exit Sub
                    End If
                End If
                ' The sum is 4 only for the quarter search and 7 only for the half search. (5 -
                ' Ver, Hor), (5 - Hor, 5 - Ver) and (Ver, 5 - Hor) are the three rotated images.
                ' Opponent squares copy their -38 because symmetry gives their images the same
                ' owner.
                Select Case LastHor + LastVer
                    Case 4
                        Children(5 - Ver, Hor) = Children(Hor, Ver)
                        Children(5 - Hor, 5 - Ver) = Children(Hor, Ver)
                        Children(Ver, 5 - Hor) = Children(Hor, Ver)
                    Case 7
                        Children(5 - Hor, 5 - Ver) = Children(Hor, Ver)
                End Select

                If FormGame.ProgressBar.Value < 100 Then
                    ' Spreads 100 over the squares searched, for example about 11.1 each for a
                    ' quarter search; Increment takes an Integer, so the step is rounded, and the
                    ' check above stops the total from passing 100.
                    Increm = 100 / ((LastHor + 1) * (LastVer + 1))
                    If FormGame.ProgressBar.Value + Increm > 100 Then
                        FormGame.ProgressBar.Increment(100 - FormGame.ProgressBar.Value)
                    Else : FormGame.ProgressBar.Increment(Increm)
                    End If
                End If
            Next Ver
        Next Hor
    End Sub

    ''' <summary>
    ''' Runs one turn: takes a square from GetCpuMove on a computer turn, or from the grid once a
    ''' human picks one, then hands it to Game. When it returns without a move, after GameOver or a
    ''' pass, StartUp's loop decides whether to call it again.
    ''' </summary>
    Public Sub PlayGame(ByRef NumStars(,) As Integer, ByRef Status(,) As Integer, ByRef WhosTurn As Integer, ByRef win As Integer)
        Dim HorPosition As Integer
        Dim VerPosition As Integer
        ShowPlayer(WhosTurn)
        If (NumHumans = 1 And WhosTurn = 2) Or NumHumans = 0 Then
            'get cpu move
            GameOver = False
            FormGame.DataGridViewGame.UseWaitCursor = True

            FormGame.Text = Application.ProductName & " [thinking]"
            FormGame.ForceMoveToolStripMenuItem.Enabled = True
            GetCpuMove(NumStars, Status, WhosTurn, HorPosition, VerPosition)

            FormGame.Text = Application.ProductName
            FormGame.ForceMoveToolStripMenuItem.Enabled = False
            FormGame.DataGridViewGame.UseWaitCursor = False

        Else
            ''play human turn
            FormGame.Text = Application.ProductName
            ChoseSquare = False
            Do
                ' Reset on every pass, so only a GameOver set during the DoEvents call just below
                ' ends the wait.
                GameOver = False
                Application.DoEvents()
                If GameOver Then Exit Sub
                ' A pass flips WhosTurn here because Game, which normally flips it, is skipped.
                If PassedFirst = True Then WhosTurn = 3 - WhosTurn : PassedFirst = False : Exit Sub
            Loop Until ChoseSquare = True
            ' Grid columns are Hor and rows are Ver, matching how FillStars addresses cells.
            HorPosition = FormGame.DataGridViewGame.CurrentCell.ColumnIndex
            VerPosition = FormGame.DataGridViewGame.CurrentRow.Index
        End If
        If GameOver Then Exit Sub
        Game(NumStars, Status, WhosTurn, win, HorPosition, VerPosition)

    End Sub

    Public Sub ShowPlayer(ByVal WhosTurn As Integer)
        FormGame.StatusLabelPlayer.Text = "Player " & WhosTurn
    End Sub

    ''' <summary>
    ''' Returns True (-1) when each square (h, v) matches (5 - h, 5 - v) in both star count and
    ''' owner, which is a half-turn symmetry, and returns 0 at the first mismatch.
    ''' </summary>
    Public Function Check2FoldSymmetry(ByRef NumStars(,) As Integer, ByRef Status(,) As Integer) As Integer
        For Hor1 = 0 To 5
            For Ver1 = 0 To 2
                Dim Hor2 As Integer = 5 - Hor1
                Dim Ver2 As Integer = 5 - Ver1
                If NumStars(Hor1, Ver1) <> NumStars(Hor2, Ver2) Or Status(Hor1, Ver1) <> Status(Hor2, Ver2) Then Exit Function
            Next Ver1
        Next Hor1
        For Hor1 = 3 To 5
            For Ver1 = 0 To 2
                Dim Hor2 As Integer = 5 - Hor1
                Dim Ver2 As Integer = 5 - Ver1
                If NumStars(Hor1, Ver1) <> NumStars(Hor2, Ver2) Or Status(Hor1, Ver1) <> Status(Hor2, Ver2) Then Exit Function
            Next Ver1
        Next Hor1
        Check2FoldSymmetry = True
    End Function

    ''' <summary>
    ''' Returns True (-1) when the quarter at columns and rows 0 to 2 matches its quarter-turn,
    ''' half-turn and three-quarter-turn images in both counts and owners, and returns 0 at the
    ''' first mismatch. These are the same three maps MinMaxPlay uses to copy scores.
    ''' </summary>
    Public Function Check4FoldSymmetry(ByRef NumStars(,) As Integer, ByRef Status(,) As Integer) As Integer
        For Hor1 = 0 To 2
            For Ver1 = 0 To 2
                ' For example, square (0, 1) is compared with (4, 0).
                Dim Hor2 As Integer = 5 - Ver1
                Dim Ver2 As Integer = Hor1
                If NumStars(Hor1, Ver1) <> NumStars(Hor2, Ver2) Or Status(Hor1, Ver1) <> Status(Hor2, Ver2) Then Exit Function
            Next Ver1
        Next Hor1
        For Hor1 = 0 To 2
            For Ver1 = 0 To 2
                Dim Hor2 As Integer = 5 - Hor1
                Dim Ver2 As Integer = 5 - Ver1
                If NumStars(Hor1, Ver1) <> NumStars(Hor2, Ver2) Or Status(Hor1, Ver1) <> Status(Hor2, Ver2) Then Exit Function
            Next Ver1
        Next Hor1
        For Hor1 = 0 To 2
            For Ver1 = 0 To 2
                Dim Hor2 As Integer = Ver1
                Dim Ver2 As Integer = 5 - Hor1
                If NumStars(Hor1, Ver1) <> NumStars(Hor2, Ver2) Or Status(Hor1, Ver1) <> Status(Hor2, Ver2) Then Exit Function
            Next Ver1
        Next Hor1
        Check4FoldSymmetry = True
    End Function

End Module
