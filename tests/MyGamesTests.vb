''' <summary>
''' Tests the My Games page: adding, removing and locating games, and the automatic boost that
''' follows a listed game's process. Games are saved as game= lines in the settings file. Each test
''' opens the window through OpenMyGames with its settings written first, so the list comes from
''' them. Boosting by game relies on the detection timer, which OpenMyGames sets to 100 ms.
''' </summary>
Public Class MyGamesTests
    Inherits ProgramTest

    Private Shared Function ListedGames(Window As Form1) As String()
        Return Window.My_Games_ListView.Items.Cast(Of ListViewItem)().Select(Function(Item) Item.Text).ToArray()
    End Function

    ''' <summary>
    ''' Opens the My Games page, where its buttons can be clicked, checking for games every 100 ms.
    ''' </summary>
    Private Function OpenMyGames(ParamArray Settings As String()) As Form1
        WriteSettings(Settings)
        Dim Window As Form1 = OpenForm()
        Window.My_Games_Button.PerformClick()
        Window.Game_Detection_Timer.Interval = 100
        Return Window
    End Function

    <Fact>
    Public Sub AddedGamesAreListedCountedAndSaved()
        Dim Window As Form1 = OpenMyGames()
        ' The empty-list panel is the page's only Panel and holds one button, which adds a game
        ' just as + ADD GAME does.
        Dim EmptyPanel As Panel = Window.My_Games_TabPage.Controls.OfType(Of Panel)().Single()
        Assert.True(EmptyPanel.Visible)

        ChooseFile(Window.Add_Game_OpenFileDialog, GamePath("Game1"), AddressOf EmptyPanel.Controls.OfType(Of Button)().Single().PerformClick)
        ' Game1 is chosen a second time but is listed only once.
        ChooseFile(Window.Add_Game_OpenFileDialog, GamePath("Game1"), AddressOf Window.Add_Game_Button.PerformClick)
        ChooseFile(Window.Add_Game_OpenFileDialog, GamePath("Game2"), AddressOf Window.Add_Game_Button.PerformClick)

        Assert.False(EmptyPanel.Visible)
        Assert.Equal({"Game1", "Game2"}, ListedGames(Window))
        ' The second column holds the full path.
        Assert.Equal(GamePath("Game2"), Window.My_Games_ListView.Items(1).SubItems(1).Text)
        Assert.Equal("2 game(s) added", Window.My_Games_Info_Label.Text)
        Assert.Equal("2 game(s) added", Window.Auto_Boost_Games_Label.Text)
        ' Both lines are saved, in the order the games were added.
        Assert.Equal({"game=" & GamePath("Game1"), "game=" & GamePath("Game2")}, SavedSettings().Where(Function(Line) Line.StartsWith("game=")))
    End Sub

    <Fact>
    Public Sub RemoveTakesTheSelectedGameOutOfTheListAndSettings()
        Dim Window As Form1 = OpenMyGames("game=" & GamePath("Game1"), "game=" & GamePath("Game2"))

        Assert.Equal("Please select a game first.", MessageShownBy(AddressOf Window.Remove_Game_Button.PerformClick))
        Window.My_Games_ListView.Items(0).Selected = True
        Window.Remove_Game_Button.PerformClick()

        Assert.Equal({"Game2"}, ListedGames(Window))
        Assert.Equal("1 game(s) added", Window.My_Games_Info_Label.Text)
        Assert.DoesNotContain("game=" & GamePath("Game1"), SavedSettings())
    End Sub

    <Fact>
    Public Sub OpenLocationAsksTheShellToSelectTheGame()
        Dim Window As Form1 = OpenMyGames("game=" & GamePath("Game1"))

        Assert.Equal("Please select a game first.", MessageShownBy(AddressOf Window.Open_Game_Location_Button.PerformClick))
        Window.My_Games_ListView.Items(0).Selected = True
        Window.Open_Game_Location_Button.PerformClick()

        Assert.True(PumpUntil(Function() File.Exists(ExplorerLog)))
        ' The shell is asked with Explorer's /select, argument, which opens the folder with the
        ' file selected.
        Assert.Equal("/select," & GamePath("Game1"), File.ReadAllText(ExplorerLog).Trim())
    End Sub

    <Fact>
    Public Sub AListedGameThatStartsIsBoostedAndRestoredOnceItCloses()
        Dim Window As Form1 = OpenMyGames("auto-boost-games=True", "game=" & GamePath("Game1"))
        Dim Game As Process = StartProcess(GamePath("Game1"))

        Assert.True(PumpUntil(Function() Window.Boost_Status_Label.Text = "Game Boost is currently ON"))
        Assert.Equal("Game1 started, so Game Boost was turned on.", Window.NotifyIcon1.BalloonTipText)

        Game.Kill()
        Assert.True(PumpUntil(Function() Window.Boost_Status_Label.Text = "System ready"))
        Assert.Equal("Game closed", Window.NotifyIcon1.BalloonTipTitle)
        ' Stopping when the game exits also removes the Game Mode value.
        Assert.Null(GameModeValue())
    End Sub

    <Fact>
    Public Sub AGameWhoseBoostTheUserStoppedIsBoostedAgainOnlyWhenItStartsAgain()
        Dim Window As Form1 = OpenMyGames("auto-boost-games=True", "game=" & GamePath("Game1"))
        Dim Game As Process = StartProcess(GamePath("Game1"))
        Assert.True(PumpUntil(Function() GlobalVariables.GameBoostIsOn))

        Window.Dashboard_Button.PerformClick()
        Window.Start_Game_Boost_Button.PerformClick()
        ' A False result means the boost stayed off for the whole second, although the game is
        ' still running.
        Assert.False(PumpUntil(Function() GlobalVariables.GameBoostIsOn, 1))

        Game.Kill()
        ' Waiting for the exit lets detection see the game gone before it starts again, and that
        ' restart is what boosts it once more.
        Game.WaitForExit()
        StartProcess(GamePath("Game1"))
        Assert.True(PumpUntil(Function() GlobalVariables.GameBoostIsOn))
    End Sub

    <Fact>
    Public Sub WithRestoreAndNotificationsOffTheBoostOutlivesTheGameQuietly()
        Dim Window As Form1 = OpenMyGames("auto-boost-games=True", "restore-when-game-closes=False", "show-notifications=False", "game=" & GamePath("Game1"))
        Dim Game As Process = StartProcess(GamePath("Game1"))
        Assert.True(PumpUntil(Function() GlobalVariables.GameBoostIsOn))

        Game.Kill()

        ' With restore off, the boost is still on after one and a half seconds. With notifications
        ' off, no balloon text was set.
        Assert.False(PumpUntil(Function() Not GlobalVariables.GameBoostIsOn, 1.5))
        Assert.Equal("", Window.NotifyIcon1.BalloonTipText)
    End Sub

    <Fact>
    Public Sub AFreeUserIsNotBoostedAutomatically()
        ' Without free features, the automatic boost is a Pro option and does not run.
        GlobalVariables.AllFeaturesFree = False
        OpenMyGames("auto-boost-games=True", "game=" & GamePath("Game1"))

        StartProcess(GamePath("Game1"))

        Assert.False(PumpUntil(Function() GlobalVariables.GameBoostIsOn, 1))
    End Sub

End Class
