<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGame
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormGame))
        Me.DataGridViewGame = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PictureBoxBackground = New System.Windows.Forms.PictureBox()
        Me.MenuStripMain = New System.Windows.Forms.MenuStrip()
        Me.GameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ForceMoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PassToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlayersToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlayersToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DifficultyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeginnerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EasyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NormalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtremeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SoundEffectsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStripGame = New System.Windows.Forms.StatusStrip()
        Me.StatusLabelPlayer = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        CType(Me.DataGridViewGame, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStripMain.SuspendLayout()
        Me.StatusStripGame.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewGame
        '
        Me.DataGridViewGame.AllowUserToAddRows = False
        Me.DataGridViewGame.AllowUserToDeleteRows = False
        Me.DataGridViewGame.AllowUserToResizeColumns = False
        Me.DataGridViewGame.AllowUserToResizeRows = False
        Me.DataGridViewGame.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DataGridViewGame.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewGame.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewGame.ColumnHeadersVisible = False
        Me.DataGridViewGame.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6})
        Me.DataGridViewGame.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridViewGame.GridColor = System.Drawing.Color.Gainsboro
        Me.DataGridViewGame.Location = New System.Drawing.Point(66, 85)
        Me.DataGridViewGame.MultiSelect = False
        Me.DataGridViewGame.Name = "DataGridViewGame"
        Me.DataGridViewGame.ReadOnly = True
        Me.DataGridViewGame.RowHeadersVisible = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Yellow
        Me.DataGridViewGame.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewGame.RowTemplate.Height = 75
        Me.DataGridViewGame.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewGame.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridViewGame.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridViewGame.ShowCellErrors = False
        Me.DataGridViewGame.ShowEditingIcon = False
        Me.DataGridViewGame.ShowRowErrors = False
        Me.DataGridViewGame.Size = New System.Drawing.Size(453, 453)
        Me.DataGridViewGame.TabIndex = 5
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        '
        'Column6
        '
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        '
        'PictureBoxBackground
        '
        Me.PictureBoxBackground.BackColor = System.Drawing.Color.Black
        Me.PictureBoxBackground.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBoxBackground.Location = New System.Drawing.Point(0, 0)
        Me.PictureBoxBackground.Name = "PictureBoxBackground"
        Me.PictureBoxBackground.Size = New System.Drawing.Size(584, 622)
        Me.PictureBoxBackground.TabIndex = 6
        Me.PictureBoxBackground.TabStop = False
        '
        'MenuStripMain
        '
        Me.MenuStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GameToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStripMain.Location = New System.Drawing.Point(0, 0)
        Me.MenuStripMain.Name = "MenuStripMain"
        Me.MenuStripMain.Size = New System.Drawing.Size(584, 24)
        Me.MenuStripMain.TabIndex = 7
        '
        'GameToolStripMenuItem
        '
        Me.GameToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.ForceMoveToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.GameToolStripMenuItem.Name = "GameToolStripMenuItem"
        Me.GameToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.GameToolStripMenuItem.Text = "Game"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.NewToolStripMenuItem.Text = "New Game"
        '
        'ForceMoveToolStripMenuItem
        '
        Me.ForceMoveToolStripMenuItem.Enabled = False
        Me.ForceMoveToolStripMenuItem.Name = "ForceMoveToolStripMenuItem"
        Me.ForceMoveToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.ForceMoveToolStripMenuItem.Text = "Force Move"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeyDisplayString = ""
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PassToolStripMenuItem, Me.PlayersToolStripMenuItem, Me.DifficultyToolStripMenuItem, Me.SoundEffectsToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'PassToolStripMenuItem
        '
        Me.PassToolStripMenuItem.Name = "PassToolStripMenuItem"
        Me.PassToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.PassToolStripMenuItem.Text = "Pass"
        '
        'PlayersToolStripMenuItem
        '
        Me.PlayersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlayersToolStripMenuItem1, Me.PlayersToolStripMenuItem2})
        Me.PlayersToolStripMenuItem.Name = "PlayersToolStripMenuItem"
        Me.PlayersToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.PlayersToolStripMenuItem.Text = "Players"
        '
        'PlayersToolStripMenuItem1
        '
        Me.PlayersToolStripMenuItem1.Name = "PlayersToolStripMenuItem1"
        Me.PlayersToolStripMenuItem1.Size = New System.Drawing.Size(97, 22)
        Me.PlayersToolStripMenuItem1.Tag = "1"
        Me.PlayersToolStripMenuItem1.Text = "One"
        '
        'PlayersToolStripMenuItem2
        '
        Me.PlayersToolStripMenuItem2.Name = "PlayersToolStripMenuItem2"
        Me.PlayersToolStripMenuItem2.Size = New System.Drawing.Size(97, 22)
        Me.PlayersToolStripMenuItem2.Tag = "2"
        Me.PlayersToolStripMenuItem2.Text = "Two"
        '
        'DifficultyToolStripMenuItem
        '
        Me.DifficultyToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeginnerToolStripMenuItem, Me.EasyToolStripMenuItem, Me.NormalToolStripMenuItem, Me.HardToolStripMenuItem, Me.ExtremeToolStripMenuItem})
        Me.DifficultyToolStripMenuItem.Name = "DifficultyToolStripMenuItem"
        Me.DifficultyToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DifficultyToolStripMenuItem.Text = "Difficulty"
        '
        'BeginnerToolStripMenuItem
        '
        Me.BeginnerToolStripMenuItem.Name = "BeginnerToolStripMenuItem"
        Me.BeginnerToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.BeginnerToolStripMenuItem.Tag = "1"
        Me.BeginnerToolStripMenuItem.Text = "Practice"
        '
        'EasyToolStripMenuItem
        '
        Me.EasyToolStripMenuItem.Name = "EasyToolStripMenuItem"
        Me.EasyToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.EasyToolStripMenuItem.Tag = "2"
        Me.EasyToolStripMenuItem.Text = "Easy"
        '
        'NormalToolStripMenuItem
        '
        Me.NormalToolStripMenuItem.Name = "NormalToolStripMenuItem"
        Me.NormalToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.NormalToolStripMenuItem.Tag = "3"
        Me.NormalToolStripMenuItem.Text = "Normal"
        '
        'HardToolStripMenuItem
        '
        Me.HardToolStripMenuItem.Name = "HardToolStripMenuItem"
        Me.HardToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.HardToolStripMenuItem.Tag = "4"
        Me.HardToolStripMenuItem.Text = "Hard"
        '
        'ExtremeToolStripMenuItem
        '
        Me.ExtremeToolStripMenuItem.Name = "ExtremeToolStripMenuItem"
        Me.ExtremeToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.ExtremeToolStripMenuItem.Tag = "5"
        Me.ExtremeToolStripMenuItem.Text = "Extreme"
        '
        'SoundEffectsToolStripMenuItem
        '
        Me.SoundEffectsToolStripMenuItem.Checked = True
        Me.SoundEffectsToolStripMenuItem.CheckOnClick = True
        Me.SoundEffectsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SoundEffectsToolStripMenuItem.Name = "SoundEffectsToolStripMenuItem"
        Me.SoundEffectsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SoundEffectsToolStripMenuItem.Text = "Sound Effects"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewHelpToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'ViewHelpToolStripMenuItem
        '
        Me.ViewHelpToolStripMenuItem.Name = "ViewHelpToolStripMenuItem"
        Me.ViewHelpToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.ViewHelpToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ViewHelpToolStripMenuItem.Text = "View Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.AboutToolStripMenuItem.Text = "About SuperNova!"
        '
        'StatusStripGame
        '
        Me.StatusStripGame.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabelPlayer, Me.ProgressBar})
        Me.StatusStripGame.Location = New System.Drawing.Point(0, 600)
        Me.StatusStripGame.Name = "StatusStripGame"
        Me.StatusStripGame.Size = New System.Drawing.Size(584, 22)
        Me.StatusStripGame.TabIndex = 8
        '
        'StatusLabelPlayer
        '
        Me.StatusLabelPlayer.AutoSize = False
        Me.StatusLabelPlayer.Name = "StatusLabelPlayer"
        Me.StatusLabelPlayer.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.StatusLabelPlayer.Size = New System.Drawing.Size(180, 17)
        '
        'ProgressBar
        '
        Me.ProgressBar.AutoSize = False
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ProgressBar.Size = New System.Drawing.Size(100, 16)
        Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'FormGame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoScrollMinSize = New System.Drawing.Size(450, 450)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(584, 622)
        Me.Controls.Add(Me.MenuStripMain)
        Me.Controls.Add(Me.StatusStripGame)
        Me.Controls.Add(Me.DataGridViewGame)
        Me.Controls.Add(Me.PictureBoxBackground)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStripMain
        Me.Name = "FormGame"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.DataGridViewGame, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxBackground, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStripMain.ResumeLayout(False)
        Me.MenuStripMain.PerformLayout()
        Me.StatusStripGame.ResumeLayout(False)
        Me.StatusStripGame.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridViewGame As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PictureBoxBackground As System.Windows.Forms.PictureBox
    Friend WithEvents MenuStripMain As System.Windows.Forms.MenuStrip
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlayersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlayersToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DifficultyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeginnerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EasyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NormalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SoundEffectsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStripGame As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabelPlayer As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ExtremeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents GameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlayersToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DifficultyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PracticeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EasyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NormalToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HardToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtremeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SoundEffectsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusLabelPlayer1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ForceMoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PassToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
