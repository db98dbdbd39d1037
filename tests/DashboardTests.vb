''' <summary>
''' Tests the dashboard side of the main window. They check what a freshly opened window shows from
''' the settings file and licence state, how the navigation buttons switch tab pages and move the
''' highlight, and how each monitor reading reaches the labels, bars and chart. Readings are taken
''' by raising the monitor timer's tick directly, so each call is exactly one reading and no test
''' waits on the real interval.
''' </summary>
Public Class DashboardTests
    Inherits ProgramTest

    <Fact>
    Public Sub StartOpensTheDashboardWithSettingsTrayLicencePowerPlanAndUpdateAnswer()
        ' Only clear-memory is written, so Game Mode keeps its default tick and the list shows
        ' Game1 for the saved path.
        WriteSettings("clear-memory=False", "game=" & GamePath("Game1"))

        Dim Window As Form1 = OpenForm()

        Assert.Same(Window.Dashboard_TabPage, Window.Main_TabControl.SelectedTab)
        Assert.False(Window.Boost_Clear_RAM_CheckBox.Checked)
        Assert.True(Window.Boost_Game_Mode_CheckBox.Checked)
        Assert.Equal("Game1", Window.My_Games_ListView.Items(0).Text)
        Assert.True(Window.NotifyIcon1.Visible)
        Assert.Equal("Pro Version", Window.Licence_Status_Label.Text)
        Assert.True(Window.Licence_Status_Label.Visible)
        Assert.Equal("Power plan: Balanced", Window.Current_Power_Plan_Label.Text)
        Assert.Equal("Unable to check for updates", Window.New_Update_Label.Text)

        Raise(Window.System_Monitor_Timer, "OnTick", EventArgs.Empty)

        Assert.Matches("^\d+%$", Window.CPU_Usage_Value_Label.Text)
        Assert.Matches("^\d+\.\d GB / \d+\.\d GB$", Window.RAM_Usage_Value_Label.Text)
        Assert.Equal(1, Window.System_Monitor_Chart.Series("CPU").Points.Count)
        Assert.Equal(1, Window.System_Monitor_Chart.Series("RAM").Points.Count)
    End Sub

    <Fact>
    Public Sub NavigationButtonsSwitchThePageAndHighlightTheirButton()
        Dim Window As Form1 = OpenForm()
        Dim Highlight As Color = Color.FromArgb(16, 73, 139)

        ' The last row is Manage Games: it opens the My Games page and highlights the My Games
        ' button, not itself.
        For Each Move As Tuple(Of Button, TabPage, Button) In {
            Tuple.Create(Window.My_Games_Button, Window.My_Games_TabPage, Window.My_Games_Button),
            Tuple.Create(Window.Settings_Button, Window.Settings_TabPage, Window.Settings_Button),
            Tuple.Create(Window.Dashboard_Button, Window.Dashboard_TabPage, Window.Dashboard_Button),
            Tuple.Create(Window.Manage_Games_Button, Window.My_Games_TabPage, Window.My_Games_Button)}
            Move.Item1.PerformClick()

            Assert.Same(Move.Item2, Window.Main_TabControl.SelectedTab)
            For Each NavigationButton As Button In {Window.Dashboard_Button, Window.My_Games_Button, Window.Settings_Button}
                ' After each move, exactly one of the three navigation buttons carries the
                ' highlight colour.
                Assert.Equal(NavigationButton Is Move.Item3, NavigationButton.BackColor = Highlight)
            Next
        Next
    End Sub

    <Fact>
    Public Sub MonitorShowsEachReadingAndKeepsTheLatestSixtyPoints()
        Dim Window As Form1 = OpenForm()

        For Reading As Integer = 1 To 61
            Raise(Window.System_Monitor_Timer, "OnTick", EventArgs.Empty)
        Next

        Assert.Matches("^\d+\.\d GB$", Window.Available_RAM_Value_Label.Text)
        Assert.True(Window.Available_RAM_ProgressBar.Value > 0)
        ' Sixty-one readings leave sixty points, so the oldest is dropped. Points(59), the last,
        ' is the newest RAM reading and equals the RAM bar's value.
        Assert.Equal(60, Window.System_Monitor_Chart.Series("CPU").Points.Count)
        Assert.Equal(60, Window.System_Monitor_Chart.Series("RAM").Points.Count)
        Assert.Equal(CDbl(Window.RAM_Usage_ProgressBar.Value), Window.System_Monitor_Chart.Series("RAM").Points(59))
    End Sub

End Class
