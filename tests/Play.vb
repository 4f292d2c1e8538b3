Imports System.Reflection

' The forms of Mono do not survive tests that run side by side.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the game as the program does. StartUp never returns and MsgBox waits for a click, so a
''' timer does the user's steps while the game lets events through, and a step may leave the game
''' by throwing Escape.
''' </summary>
Module Play
    Public Class Escape
        Inherits Exception
    End Class

    Public Message As String

    Public Function GameForm() As FormGame
        Return Global.SuperNova.My.MyProject.Forms.FormGame
    End Function

    ''' <summary>
    ''' Runs the game code, doing the steps in turn each time it lets events through; a step that
    ''' returns False is tried again. A game that waits over a minute fails the test.
    ''' </summary>
    Public Sub Run(Game As Action, ParamArray Steps() As Func(Of Boolean))
        Dim Index As Integer = 0
        Dim Clock As Stopwatch = Stopwatch.StartNew()
        Using Ticker As New Timer With {.Interval = 20}
            AddHandler Ticker.Tick, Sub()
                                        If Clock.Elapsed.TotalSeconds > 60 Then Ticker.Stop() : Throw New TimeoutException("Step " & Index & " never came about.")
                                        If Index < Steps.Length AndAlso Steps(Index)() Then Index += 1
                                    End Sub
            Ticker.Start()
            Try
                Game()
            Catch ex As Escape
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The program's start, FormGame's Shown event, runs StartUp. StartUp is meant to run once: its
    ''' SetMenus clicks the Players item, so the checked one is unchecked first to start again.
    ''' </summary>
    Public Sub StartGame()
        If GameForm.Visible Then
            GameForm.PlayersToolStripMenuItem1.Checked = False
            GameForm.PlayersToolStripMenuItem2.Checked = False
            StartUp()
        Else
            GameForm.Show()
        End If
    End Sub

    Public Function Leave() As Boolean
        Throw New Escape()
    End Function

    ''' <summary>Waits until the game waits for player N's move (or thinks it over).</summary>
    Public Function Turn(N As Integer) As Func(Of Boolean)
        Return Function() GameForm.StatusLabelPlayer.Text = "Player " & N AndAlso Not GameForm.Text.Contains("[thinking]")
    End Function

    Public Function DoubleClick(Hor As Integer, Ver As Integer) As Func(Of Boolean)
        Return Function()
                   Dim Centre = GameForm.DataGridViewGame.GetCellDisplayRectangle(Hor, Ver, False)
                   Dim Press As New MouseEventArgs(MouseButtons.Left, 1, Centre.X + Centre.Width \ 2, Centre.Y + Centre.Height \ 2, 0)
                   For Click = 1 To 2
                       Raise(GameForm.DataGridViewGame, "OnMouseDown", Press)
                       Raise(GameForm.DataGridViewGame, "OnMouseUp", Press)
                   Next
                   Raise(GameForm.DataGridViewGame, "OnCellDoubleClick", New DataGridViewCellEventArgs(Hor, Ver))
                   Return True
               End Function
    End Function

    Public Function PressSpace(Hor As Integer, Ver As Integer) As Func(Of Boolean)
        Return Function()
                   GameForm.DataGridViewGame.CurrentCell = Square(Hor, Ver)
                   Raise(GameForm.DataGridViewGame, "OnKeyDown", New KeyEventArgs(Keys.Space))
                   Return True
               End Function
    End Function

    ''' <summary>Reads the open message box, keeps its text in Message and closes it.</summary>
    Public Function CloseMessage() As Boolean
        Dim Box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(Open) Open IsNot GameForm())
        If Box Is Nothing Then Return False
        Message = Box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Box)
        Box.Close()
        Return True
    End Function

    Public Sub Raise(Target As Object, Method As String, Args As EventArgs)
        Target.GetType().GetMethod(Method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Target, {Args})
    End Sub

    Public Function Square(Hor As Integer, Ver As Integer) As DataGridViewCell
        Return GameForm.DataGridViewGame.Rows(Ver).Cells(Hor)
    End Function

    Public Sub Place(NumStars(,) As Integer, Status(,) As Integer, Hor As Integer, Ver As Integer, Stars As Integer, Owner As Integer)
        NumStars(Hor, Ver) = Stars
        Status(Hor, Ver) = Owner
    End Sub
End Module
