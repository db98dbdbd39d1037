''' <summary>
''' A boost reaches every process the test host can see: run these inside
''' unshare --pid --fork --mount-proc, as the README's test command does.
''' </summary>
Public Class BoostTests
    Inherits ProgramTest

    ''' <summary>
    ''' Process keeps the priority class it first read, so Refresh drops that cache. Without it, a
    ''' check after a stop would see the value from the earlier check.
    ''' </summary>
    Private Shared Function PriorityOf(Target As Process) As ProcessPriorityClass
        Target.Refresh()
        Return Target.PriorityClass
    End Function

    ''' <summary>
    ''' The click comes in as an action, so one check serves both the window button and the tray
    ''' menu item. Since the boost starts through an asynchronous call, the result is the wait for
    ''' the button text to change to STOP GAME BOOST, not the click itself.
    ''' </summary>
    Private Shared Function StartBoost(Window As Form1, StartButton As Action) As Boolean
        StartButton()
        Return PumpUntil(Function() Window.Start_Game_Boost_Button.Text = "STOP GAME BOOST")
    End Function

    ''' <summary>
    ''' Starts a background process, then a boost from the button with all four options ticked.
    ''' </summary>
    Private Function StartFullBoost(ByRef Background As Process) As Form1
        ' The background process is started before the boost so that it exists when priorities are
        ' lowered. Only the fourth box needs ticking: the other three open ticked, which is why
        ' the no-option test has to untick them.
        Background = StartProcess("/bin/sleep")
        Dim Window As Form1 = OpenForm()
        Window.Boost_Lower_Background_Priority_CheckBox.Checked = True
        Assert.True(StartBoost(Window, AddressOf Window.Start_Game_Boost_Button.PerformClick))
        Return Window
    End Function

    <Fact>
    Public Sub StartGameBoostAppliesTheTickedOptionsAndShowsTheResult()
        Dim Background As Process = Nothing
        Dim Window As Form1 = StartFullBoost(Background)

        Assert.Equal("Game Boost is currently ON", Window.Boost_Status_Label.Text)
        ' Four actions are the three options that open ticked plus the lower-priority one ticked
        ' in StartFullBoost.
        Assert.Equal("4 boost actions applied", Window.Last_Actions_Label.Text)
        Assert.Equal("Power plan: High performance", Window.Current_Power_Plan_Label.Text)
        Assert.Equal("Stop Game Boost", Window.Notify_Boost_ToolStripMenuItem.Text)
        Assert.Equal(1, GameModeValue())
        Assert.Equal(ProcessPriorityClass.BelowNormal, PriorityOf(Background))
        ' The ticked lower-priority box is written to the settings file as a key=value line.
        Assert.Contains("lower-background-priorities=True", SavedSettings())
    End Sub

    <Fact>
    Public Sub StartGameBoostWithNoOptionTickedAsksForOne()
        Dim Window As Form1 = OpenForm()

        ' Only these three are unticked, so the refusal also shows that the lower-priority box,
        ' left as the window opened, does not count as a ticked option.
        For Each BoostOption As CheckBox In {Window.Boost_Clear_RAM_CheckBox, Window.Boost_High_Performance_CheckBox, Window.Boost_Game_Mode_CheckBox}
            BoostOption.Checked = False
        Next

        Assert.Equal("Select at least one Game Boost option.", MessageShownBy(AddressOf Window.Start_Game_Boost_Button.PerformClick))
        Assert.Equal("START GAME BOOST", Window.Start_Game_Boost_Button.Text)
        Assert.False(GlobalVariables.GameBoostIsOn)
    End Sub

    <Fact>
    Public Sub StopGameBoostRestoresPrioritiesPowerPlanAndGameMode()
        Dim Background As Process = Nothing
        Dim Window As Form1 = StartFullBoost(Background)

        ' The same button stops the boost when it is pressed again.
        Window.Start_Game_Boost_Button.PerformClick()

        Assert.Equal("System ready", Window.Boost_Status_Label.Text)
        Assert.Equal("START GAME BOOST", Window.Start_Game_Boost_Button.Text)
        Assert.Equal("Power plan: Balanced", Window.Current_Power_Plan_Label.Text)
        ' After stopping, the Game Mode value is gone rather than set to 0.
        Assert.Null(GameModeValue())
        Assert.Equal(ProcessPriorityClass.Normal, PriorityOf(Background))
    End Sub

    <Fact>
    Public Sub TrayMenuStartsAndStopsABoostShowsTheWindowAndExits()
        Dim Window As Form1 = OpenForm()

        Assert.True(StartBoost(Window, AddressOf Window.Notify_Boost_ToolStripMenuItem.PerformClick))
        Assert.Equal("Stop Game Boost", Window.Notify_Boost_ToolStripMenuItem.Text)
        Window.Notify_Boost_ToolStripMenuItem.PerformClick()
        Assert.Equal("System ready", Window.Boost_Status_Label.Text)
        Assert.Equal("Start Game Boost", Window.Notify_Boost_ToolStripMenuItem.Text)

        ' The double-click only shows the window: were it to press + ADD GAME too, the dialog would
        ' add this game.
        Window.My_Games_Button.PerformClick()
        ' The window is hidden first, so Visible turning True can only come from the double-click.
        Window.Hide()
        ChooseFile(Window.Add_Game_OpenFileDialog, GamePath("Game1"), Sub() Raise(Window.NotifyIcon1, "OnDoubleClick", EventArgs.Empty))
        Assert.True(Window.Visible)
        Assert.Empty(Window.My_Games_ListView.Items)

        Window.Notify_Exit_ToolStripMenuItem.PerformClick()
        Assert.True(PumpUntil(Function() Window.IsDisposed))
    End Sub

    ''' <summary>
    ''' Runs the action without powercfg.exe on PATH, where the power plan cannot be switched.
    ''' </summary>
    Private Shared Sub WithoutPowerCfg(Action As Action)
        Dim FullPath As String = Environment.GetEnvironmentVariable("PATH")
        ' PATH is split on the Unix separator and every folder holding powercfg.exe is dropped.
        ' With "/usr/bin:/opt/tools" and powercfg.exe only in /opt/tools, PATH becomes "/usr/bin".
        Environment.SetEnvironmentVariable("PATH", String.Join(":", FullPath.Split(":"c).Where(Function(Folder) Not File.Exists(Path.Combine(Folder, "powercfg.exe")))))

        Try
            Action()
        Finally
            ' PATH is restored in Finally so that a failing action does not leave later tests
            ' without powercfg.exe.
            Environment.SetEnvironmentVariable("PATH", FullPath)
        End Try
    End Sub

    <Fact>
    Public Sub AnOptionThatFailsIsNotCounted()
        Dim Result As GameBoostResult = Nothing
        ' The three options left at their defaults plus lower priorities make four, with True as
        ' the second argument as in each Pro case here. The power plan switch fails without
        ' powercfg.exe, so three count and the boost still reports success.
        WithoutPowerCfg(Sub() Result = Finish(GameBoosterManager.StartGameBoostAsync(New BoosterSettings With {.LowerBackgroundPriorities = True}, True)))

        Assert.True(Result.Success)
        Assert.Equal(3, Result.ActionsApplied)
    End Sub

    <Fact>
    Public Sub APowerPlanThatFailedToRestoreIsRestoredWhenTheNextBoostStops()
        Dim OnlyPowerPlan As New BoosterSettings With {.ClearMemory = False, .EnableWindowsGameMode = False}

        Finish(GameBoosterManager.StartGameBoostAsync(OnlyPowerPlan, True))
        WithoutPowerCfg(Sub() GameBoosterManager.StopGameBoost())
        Finish(GameBoosterManager.StartGameBoostAsync(OnlyPowerPlan, True))
        GameBoosterManager.StopGameBoost()

        ' The result is Balanced, not the High performance plan that was active when the second
        ' boost began. The plan to restore is kept from the first boost until a stop succeeds.
        Assert.Equal("Balanced", PowerPlanManager.GetActivePowerPlanName())
    End Sub

    <Fact>
    Public Sub WithoutProTheBackgroundPriorityOptionIsLeftOut()
        Dim Background As Process = StartProcess("/bin/sleep")
        Dim OnlyPro As New BoosterSettings With {.ClearMemory = False, .UseHighPerformancePowerPlan = False, .EnableWindowsGameMode = False, .LowerBackgroundPriorities = True}

        ' With False as the second argument, the lower-priority option is dropped and no option is
        ' left, hence the refusal.
        Dim Refused As GameBoostResult = Finish(GameBoosterManager.StartGameBoostAsync(OnlyPro, False))
        OnlyPro.ClearMemory = True
        Dim Applied As GameBoostResult = Finish(GameBoosterManager.StartGameBoostAsync(OnlyPro, False))

        Assert.Equal("Select at least one Game Boost option.", Refused.Message)
        ' ClearMemory alone counts once, and the sleeping process keeps Normal priority.
        Assert.Equal(1, Applied.ActionsApplied)
        Assert.Equal(ProcessPriorityClass.Normal, PriorityOf(Background))
    End Sub

    <Fact>
    Public Sub ASecondStartIsRefusedUntilTheBoostStops()
        Dim Settings As New BoosterSettings With {.UseHighPerformancePowerPlan = False, .EnableWindowsGameMode = False}

        Assert.True(Finish(GameBoosterManager.StartGameBoostAsync(Settings, True)).Success)
        ' A start while a boost runs is refused, and a stop with no boost running says so rather
        ' than restoring again.
        Assert.Equal("Game Boost is already running.", Finish(GameBoosterManager.StartGameBoostAsync(Settings, True)).Message)
        Assert.Equal("Your original Windows settings were restored.", GameBoosterManager.StopGameBoost().Message)
        Assert.Equal("Game Boost is already turned off.", GameBoosterManager.StopGameBoost().Message)
    End Sub

End Class
