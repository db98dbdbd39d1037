''' <summary>
''' Checks the settings that last across runs, using the ProgramTest base to reset the folder, the
''' registry and the globals before each test and to drive Form1 by pumping its messages. The tests
''' cover four things: every persisted check box surviving a close and reopen, the Run registry
''' value following the start-with-Windows box, how Load treats a missing or malformed settings
''' file, and the tray, drag, close and web-link behaviour of the window.
''' </summary>
Public Class SettingsTests
    Inherits ProgramTest

    ''' <summary>
    ''' Returns Nothing when either the key or the value is absent, which the first test's final
    ''' check relies on.
    ''' </summary>
    Private Shared Function RunValue() As Object
        Return RegistryValue("Software\Microsoft\Windows\CurrentVersion\Run", "Computer Game Booster")
    End Function

    ''' <summary>
    ''' Builds a new array on each call in a fixed order, so values read before and after a restart
    ''' line up box by box.
    ''' </summary>
    Private Shared Function Boxes(Window As Form1) As CheckBox()
        Return {Window.Boost_Clear_RAM_CheckBox, Window.Boost_High_Performance_CheckBox, Window.Boost_Game_Mode_CheckBox,
                Window.Boost_Lower_Background_Priority_CheckBox, Window.My_Games_Auto_Boost_CheckBox, Window.My_Games_Restore_CheckBox,
                Window.Settings_Start_With_Windows_CheckBox, Window.Settings_Start_Minimised_CheckBox,
                Window.Settings_Minimise_To_Tray_CheckBox, Window.Settings_Show_Notifications_CheckBox}
    End Function

    <Fact>
    Public Sub EveryBoxComesBackAfterARestartAndStartWithWindowsKeepsTheRunValue()
        Dim Window As Form1 = OpenForm()
        For Each Box As CheckBox In Boxes(Window)
            ' Flipping every box makes each one differ from its default, so any box that is not
            ' saved comes back wrong after the restart.
            Box.Checked = Not Box.Checked
        Next
        Dim Ticked As Boolean() = Boxes(Window).Select(Function(Box) Box.Checked).ToArray()

        ' The Run value must already exist before any close or save: the quoted executable path
        ' followed by -startup.
        Assert.Equal("""" & Application.ExecutablePath & """ -startup", RunValue())
        Window.Close()
        ' Defaults leave StartMinimised False, as the Load test asserts, so after the flip the
        ' saved file must read True.
        Assert.Contains("start-minimised=True", SavedSettings())

        Dim Restarted As Form1 = OpenForm()
        Assert.Equal(Ticked, Boxes(Restarted).Select(Function(Box) Box.Checked))

        Restarted.Settings_Start_With_Windows_CheckBox.Checked = False
        Assert.Null(RunValue())
    End Sub

    <Fact>
    Public Sub LoadGivesTheDefaultsForAMissingFileAndPassesOverGarbledLines()
        Dim Missing As New BoosterSettings()
        Missing.Load()

        ' The first three lines show malformed input leaving defaults: clear-memory stays True and
        ' no blank key is set. The fourth shows keys are matched despite other case and spaces
        ' around '=', because MinimiseToTray is then True. An empty game path is dropped, leaving
        ' one game.
        WriteSettings("clear-memory=maybe", "no separator", "=True", "Minimise-To-Tray = True", "game=", "game=C:\Games\Game1.exe")
        Dim Garbled As New BoosterSettings()
        Garbled.Load()

        For Each Loaded As BoosterSettings In {Missing, Garbled}
            Assert.True(Loaded.ClearMemory AndAlso Loaded.UseHighPerformancePowerPlan AndAlso Loaded.EnableWindowsGameMode)
            Assert.True(Loaded.ShowNotifications AndAlso Loaded.RestoreWhenGameCloses)
            Assert.False(Loaded.LowerBackgroundPriorities OrElse Loaded.AutoBoostGames OrElse Loaded.StartMinimised)
        Next
        Assert.False(Missing.MinimiseToTray)
        Assert.Empty(Missing.Games)
        Assert.True(Garbled.MinimiseToTray)
        Assert.Equal({"C:\Games\Game1.exe"}, Garbled.Games.Select(Function(Game) Game.ExePath))
    End Sub

    <Fact>
    Public Sub MinimiseHidesToTheTrayWhenSetDragMovesAndCloseUndoesTheBoost()
        WriteSettings("game=" & GamePath("Game1"))
        Dim Window As Form1 = OpenForm()

        ' Without a window manager under Xvfb a minimised window still reads Normal, so this only
        ' shows that minimising without the tray setting does not hide the window.
        Window.Minimize_Button.PerformClick()
        Assert.True(Window.Visible)

        Window.Settings_Minimise_To_Tray_CheckBox.Checked = True
        Window.Minimize_Button.PerformClick()
        Assert.False(Window.Visible)
        Window.Notify_Show_ToolStripMenuItem.PerformClick()
        Assert.True(Window.Visible)
        ' Hiding and showing recreate the window, and Mono raises Load again for each new one.
        Assert.Single(Window.My_Games_ListView.Items)

        Dim StartLocation As Point = Window.Location
        ' A press at (10,10) and a move to (60,30) give an offset of (50,20), which the window
        ' must follow.
        Raise(Window.Top_Bar_Panel, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
        Raise(Window.Top_Bar_Panel, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 60, 30, 0))
        Assert.Equal(New Point(StartLocation.X + 50, StartLocation.Y + 20), Window.Location)

        Window.Start_Game_Boost_Button.PerformClick()
        Assert.True(PumpUntil(Function() Window.Start_Game_Boost_Button.Text = "STOP GAME BOOST"))
        Window.Close_Button.PerformClick()

        ' Closing stops the boost, which removes the Game Mode value. The repeated Loads from
        ' showing the window must not have duplicated the game when the file is saved.
        Assert.True(PumpUntil(Function() Window.IsDisposed))
        Assert.Null(GameModeValue())
        Assert.Contains("minimise-to-tray=True", SavedSettings())
        Assert.Single(SavedSettings(), Function(Line) Line.StartsWith("game="))
    End Sub

    <Fact>
    Public Sub WebButtonsOpenTheirPagesThroughTheShell()
        Dim Window As Form1 = OpenForm()
        Window.Settings_Button.PerformClick()

        Window.Website_Button.PerformClick()
        Window.Buy_Pro_Button.PerformClick()
        Raise(Window.New_Update_Label, "OnClick", EventArgs.Empty)

        ' The logging explorer.exe first on PATH appends one line per page. The launches can
        ' finish in any order, so the lines are sorted before they are compared.
        Assert.True(PumpUntil(Function() File.Exists(ExplorerLog) AndAlso File.ReadAllLines(ExplorerLog).Length = 3))
        Assert.Equal({"https://vendor.example/", "https://vendor.example/buy/computer-game-booster-pro/", "https://vendor.example/downloads/computer-game-booster/"},
                     File.ReadAllLines(ExplorerLog).OrderBy(Function(Line) Line))
    End Sub

End Class
