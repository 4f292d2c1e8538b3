''' <summary>The rules that the jobs rest on, and the program as a user starts it.</summary>
Public Class RuleTests
    ''' <summary>
    ''' Each test gets a new instance, so both boards start at zero.
    ''' </summary>
    Private ReadOnly NumStars(5, 5) As Integer
    Private ReadOnly Status(5, 5) As Integer

    <Fact>
    Public Sub CapacityIsTheNumberOfNeighbours()
        Assert.Equal({2, 2, 2, 2}, {GetMaxStars(0, 0), GetMaxStars(5, 0), GetMaxStars(0, 5), GetMaxStars(5, 5)})
        ' (2,0) and (4,5) lie on the top and bottom edges, and (0,3) and (5,1) on the left and
        ' right.
        Assert.Equal({3, 3, 3, 3}, {GetMaxStars(2, 0), GetMaxStars(0, 3), GetMaxStars(5, 1), GetMaxStars(4, 5)})
        Assert.Equal({4, 4}, {GetMaxStars(1, 1), GetMaxStars(4, 3)})
    End Sub

    <Fact>
    Public Sub SymmetryChecksAndTheScoresTheyCopy()
        ' The checks give -1 for True and 0 for False.
        Assert.Equal({-1, -1}, {Check2FoldSymmetry(NumStars, Status), Check4FoldSymmetry(NumStars, Status)})
        ' (1,0) and (4,5) map onto each other under a half turn, (h,v) to (5-h,5-v), so only
        ' 2-fold symmetry holds.
        Place(NumStars, Status, 1, 0, 1, 1)
        Place(NumStars, Status, 4, 5, 1, 1)
        Assert.Equal(-1, Check2FoldSymmetry(NumStars, Status))
        Assert.Equal(0, Check4FoldSymmetry(NumStars, Status))
        ' Quarter turns take (1,0) to (5,1), (4,5) and (0,4), so these four stars complete 4-fold
        ' symmetry.
        Place(NumStars, Status, 5, 1, 1, 1)
        Place(NumStars, Status, 0, 4, 1, 1)
        Assert.Equal(-1, Check4FoldSymmetry(NumStars, Status))
        ' A quarter of the board is searched; every legal square gets its rotated image's score.
        Dim Children(5, 5) As Integer
        For Index = 0 To 35
            ' -37 marks unscored squares. Player 1's four squares keep it, since player 2 cannot
            ' move there.
            Children(Index \ 6, Index Mod 6) = -37
        Next
        SkillSetting = 1
        GameOver = False
        Forced = False
        MinMaxPlay(Status, NumStars, Children, 2)
        SkillSetting = 3
        For Hor = 0 To 5
            For Ver = 0 To 5
                Assert.Equal(If(Status(Hor, Ver) = 1, -37, -3), Children(Hor, Ver))
            Next
        Next
        ' Changing the owner of (0,4) breaks its pairing with (5,1).
        Status(0, 4) = 2
        Assert.Equal(0, Check2FoldSymmetry(NumStars, Status))
    End Sub

    <Fact>
    Public Sub ComputerTakesTheLegalSquareThatCapturesMost()
        ' Player 2's corner (5,0) holds one star of 2. One more makes it burst into (4,0) and
        ' (5,1), capturing both of player 1's squares there.
        Place(NumStars, Status, 5, 0, 1, 2)
        Place(NumStars, Status, 4, 0, 1, 1)
        Place(NumStars, Status, 5, 1, 1, 1)
        Place(NumStars, Status, 0, 5, 1, 1)
        Dim Hor, Ver As Integer
        SkillSetting = 1
        GameOver = False
        GetCpuMove(NumStars, Status, 2, Hor, Ver)
        SkillSetting = 3
        Assert.Equal((5, 0), (Hor, Ver))
    End Sub

    <Fact>
    Public Sub ProgramShowsItsWindowOpensHelpOnF1AndEndsOnAltF4()
        ' The tests' own FormGame may be on screen too, with the same title.
        Dim Others = XDoTool("search --onlyvisible --name ^SuperNova$")
        Dim Start As New ProcessStartInfo("mono", "SuperNova.exe") With {.UseShellExecute = False}
        Start.EnvironmentVariables("MONO_HELP_VIEWER") = "xchm"
        Using Program = Process.Start(Start)
            Dim Window As String = Nothing
            ' Polls every 200 ms, for up to 30 seconds, until the window appears.
            For Attempt = 1 To 150
                Threading.Thread.Sleep(200)
                Window = XDoTool("search --onlyvisible --name ^SuperNova$").Except(Others).FirstOrDefault()
                If Window IsNot Nothing Then Exit For
            Next
            Assert.NotNull(Window)
            ' F1 opens the help in the viewer named by MONO_HELP_VIEWER. The --sync search waits
            ' for its window, which is then closed.
            XDoTool("windowfocus --sync " & Window & " key F1")
            XDoTool("windowkill " & XDoTool("search --sync --onlyvisible --name ""SuperNova Help""").Single())
            XDoTool("windowfocus --sync " & Window & " key alt+F4")
            Assert.True(Program.WaitForExit(20000))
        End Using
    End Sub

    Private Function XDoTool(Arguments As String) As String()
        ' Each call is wrapped in timeout, so a hung xdotool ends after 30 seconds. The output
        ' holds one window id per line, and no match gives an empty array.
        Using Tool = Process.Start(New ProcessStartInfo("timeout", "30 xdotool " & Arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim Output = Tool.StandardOutput.ReadToEnd()
            Tool.WaitForExit()
            Return Output.Split({ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function
End Class
