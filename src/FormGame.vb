Public Class FormGame
    Private CanvasBitmap As Bitmap
    Private Canvas As Graphics

    Private Sub FormGame_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        'resize the progress bar
        ResizeProgressBar()

        'Add 6 rows
        For count As Integer = 1 To 6
            DataGridViewGame.Rows.Add()
        Next count

        ' This must follow the row adds, since it styles the existing cells.
        ClearGridColours()

        'Start the game
        StartUp()
    End Sub

    Private Sub FormGame_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        End 'Ensure everything is closed
    End Sub

    Private Sub DataGridViewGame_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewGame.CellDoubleClick
        ChoseSquare = True
    End Sub
   
    Private Sub DrawPoint(X As Double, Y As Double, ChosenColor As Color)
        'a single point on the bitmap is drawn
        CanvasBitmap.SetPixel(X, Y, ChosenColor)
    End Sub

    Private Sub DrawBackground()

        Dim Grey As Integer
        Dim RandX As Integer
        Dim RandY As Integer
        Dim SpecksCount As Integer

        Dim Speck As Integer

        'Create the drawing tools
        CanvasBitmap = New Bitmap(PictureBoxBackground.Width, PictureBoxBackground.Height)
        Canvas = Graphics.FromImage(CanvasBitmap)

        ' Seeding makes the starfield differ on each run.
        Randomize()

        'Calculate the screen area and set the number of specks accordingly
        SpecksCount = PictureBoxBackground.Width * PictureBoxBackground.Height / 1500

        'Plot the points
        For Speck = 1 To SpecksCount
            ' Int of Rnd times Width gives 0 to Width - 1, always inside the bitmap.
            RandX = Int(Rnd() * PictureBoxBackground.Width)
            RandY = Int(Rnd() * PictureBoxBackground.Height)
            ' Rnd is in [0, 1), so Grey is a grey level from 1 to 255, within the FromArgb range.
            Grey = Rnd() * 254 + 1

            DrawPoint(RandX, RandY, Color.FromArgb(Grey, Grey, Grey))

            ' This keeps the window responsive while the specks are plotted.
            Application.DoEvents()
        Next Speck

        'Set background to bitmap, and dispose the bitmap it replaces. A resize during DoEvents
        'above runs this again and shows its own bitmap, which is then CanvasBitmap and stays.
        Dim OldImage As Image = PictureBoxBackground.Image
        PictureBoxBackground.Image = CanvasBitmap
        If OldImage IsNot Nothing AndAlso OldImage IsNot CanvasBitmap Then OldImage.Dispose()
        ' Only the Graphics is disposed; the new bitmap stays in use as the image.
        Canvas.Dispose()
    End Sub

    Private Sub PictureBoxBackground_SizeChanged(sender As Object, e As EventArgs) Handles PictureBoxBackground.SizeChanged
        DrawBackground()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click

        Me.Close()

    End Sub
    Private Sub NewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewToolStripMenuItem.Click
        'Restart the game
        GameOver = True
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click

        MsgBox(My.Application.Info.AssemblyName & " " & Application.ProductVersion & " © 1994-2014 " & Application.CompanyName, MsgBoxStyle.Information, Application.ProductName)

    End Sub
    Public Sub ClearGridColours()
        Dim Box As DataGridViewCell
        Dim Row As DataGridViewRow
        For Each Row In Me.DataGridViewGame.Rows
            For Each Box In Row.Cells
                'Background colour 
                Box.Style.SelectionBackColor = Color.DarkCyan
                Box.Style.BackColor = Color.FromArgb(0, 0, 150)
            Next Box
        Next Row
    End Sub
    Public Sub SetMenus(players As Integer, skill As Integer)
        If players = 1 Then
            ' PerformClick goes through ToolStripMenuItem_Clicked, so clicking an already checked
            ' item unchecks it and sets NumHumans to 0. Any players value other than 1 or 2 leaves
            ' this menu as it is.
            PlayersToolStripMenuItem.DropDownItems(0).PerformClick()
        ElseIf players = 2 Then
            PlayersToolStripMenuItem.DropDownItems(1).PerformClick()
        End If
        ' Tags run 1 to 5 and items are indexed 0 to 4, so skill must be 1 to 5 or this index is
        ' out of range.
        DifficultyToolStripMenuItem.DropDownItems(skill - 1).PerformClick()
    End Sub

    Private Sub ToolStripMenuItem_Clicked(sender As Object, e As EventArgs) Handles PlayersToolStripMenuItem1.Click, PlayersToolStripMenuItem2.Click, BeginnerToolStripMenuItem.Click, EasyToolStripMenuItem.Click, NormalToolStripMenuItem.Click, HardToolStripMenuItem.Click, ExtremeToolStripMenuItem.Click
        Dim Clicked As ToolStripMenuItem
        Dim ParentItem As ToolStripMenuItem
        Dim Item As ToolStripMenuItem

        Clicked = DirectCast(sender, ToolStripMenuItem)
        ParentItem = DirectCast(Clicked.OwnerItem(), ToolStripMenuItem)
        For Each Item In ParentItem.DropDownItems
            ' Uncheck all of the parent's drop down items.
            If Item IsNot Clicked Then
                Item.Checked = False
            Else
                '  If this is the parent's Players menu item, handle it.
                Select Case ParentItem.Name
                    ' These strings must match the designer Name values, or clicks fall through
                    ' silently.
                    Case "PlayersToolStripMenuItem"
                        ' If the item is not already checked, check it.
                        If Item.Checked = False Then
                            ' Check this item. CInt(Item.Tag) gives the number of human players.
                            NumHumans = CInt(Item.Tag)
                            Item.Checked = True
                            PassToolStripMenuItem.Enabled = True
                        Else 'Uncheck
                            NumHumans = 0
                            Item.Checked = False
                            PassToolStripMenuItem.Enabled = False
                        End If

                    Case "DifficultyToolStripMenuItem"
                        'Set non-human player skill
                        SkillSetting = CInt(Item.Tag)
                        ' A difficulty change also overwrites PlayerOneSkill.
                        PlayerOneSkill = SkillSetting
                        Item.Checked = True
                End Select
            End If
        Next Item
    End Sub

    Private Sub StatusStripGame_Resize(sender As Object, e As EventArgs) Handles StatusStripGame.Resize
        ResizeProgressBar()
    End Sub

    Public Sub ResizeProgressBar()
        ProgressBar.Width = Me.StatusStripGame.Width - Me.StatusLabelPlayer.Width - 30
    End Sub

    Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
        ' Under Mono, Application.DoEvents, which runs the game loop, hands key messages on without
        ' the menus' shortcut keys (F1, Alt+F4), so they are processed here on their way to the grid.
        If (m.Msg = &H100 OrElse m.Msg = &H104) AndAlso ProcessCmdKey(m, CType(m.WParam.ToInt32(), Keys) Or ModifierKeys) Then Return True
        Return MyBase.ProcessKeyPreview(m)
    End Function

    Private Sub DataGridViewGame_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridViewGame.KeyDown
        If e.KeyCode = Keys.Space Then ChoseSquare = True
    End Sub

    Private Sub ForceMoveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ForceMoveToolStripMenuItem.Click
        Forced = True
    End Sub

    Private Sub PassToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PassToolStripMenuItem.Click
        PassedFirst = True
    End Sub

    Private Sub ViewHelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewHelpToolStripMenuItem.Click
        Help.ShowHelp(Me, "supernova.chm")
    End Sub
End Class
