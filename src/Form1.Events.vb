' Handles the main window's events and helpers: an online update check, stopping a game boost and
' resetting the interface, showing live CPU and RAM readings, managing the saved games list, page
' navigation, tray behaviour, dragging the borderless window and the per-user startup entry.
' Shared state lives in GlobalVariables and AppSettings, plus form fields such as
' AutoDetectedProcessId, IgnoreDetectedGameUntilClosed, GameMissingChecks and FormDragStart. Every
' change to the games list follows the same order: edit AppSettings.Games, call
' SaveSettingsFromControls, then call RefreshGamesList, which also refreshes the auto boost
' summary. SetupSystemMonitorChart has to run before the monitor timer first ticks, because
' AddMonitorPoint looks up the "CPU" and "RAM" series by name.
Imports System.Net
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Win32

Partial Public Class Form1

    Private Sub CheckForUpdate()
        Try

            Dim NewUpdateClient As New WebClient
            ' The request identifies the updater and the running version.
            NewUpdateClient.Headers.Add("User-Agent", "ComputerGameBoosterUpdater/" & My.Application.Info.Version.ToString)

            Dim Download As String = NewUpdateClient.DownloadString("https://downloads.vendor.example/cgb-latestversion.txt")
            Dim Split As String() = Download.Split(Environment.NewLine)

            For Each Line As String In Split
                If Line.Contains("newversion=") Then
                    ' Removes the key and trims whitespace, so "newversion= 1.2.3" gives "1.2.3"
                    ' for Version.TryParse.
                    Dim ParsedLine As String = Line.Replace("newversion=", "").Trim()
                    Dim NewVersion As Version = Nothing
                    Dim CurrentVersion As Version = My.Application.Info.Version

                    If Version.TryParse(ParsedLine, NewVersion) Then
                        ' Version.CompareTo checks major, minor, build and revision in turn, so an
                        ' equal or older online version counts as no update.
                        If NewVersion.CompareTo(CurrentVersion) > 0 Then
                            New_Update_Label.Text = "New Update Available"
                            New_Update_Label.ForeColor = Color.FromArgb(80, 235, 120)
                            New_Update_Label.Visible = True
                        Else
                            New_Update_Label.Text = "No New Updates"
                            New_Update_Label.ForeColor = Color.White
                            New_Update_Label.Visible = True
                        End If
                    Else
                        New_Update_Label.Text = "Unable to check for updates"
                        New_Update_Label.ForeColor = Color.FromArgb(255, 185, 60)
                        New_Update_Label.Visible = True
                    End If

                    ' Any later "newversion=" lines are ignored.
                    Exit For
                End If
            Next

        Catch ex As Exception
            New_Update_Label.Text = "Unable to check for updates"
            New_Update_Label.ForeColor = Color.FromArgb(255, 185, 60)
            New_Update_Label.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' Restores settings through GameBoosterManager, clears the boost flags and puts the interface
    ''' back in its idle state. When AutomaticRestore is True, the tracked process id is cleared and
    ''' a "Game closed" notification may be shown.
    ''' </summary>
    Private Sub StopGameBoost(ByVal AutomaticRestore As Boolean)
        Dim GameBoostWasStartedAutomatically As Boolean = GlobalVariables.GameBoostStartedAutomatically

        GameBoosterManager.StopGameBoost()
        GlobalVariables.GameBoostIsOn = False
        UpdateBoostGaugeActions(0)
        GlobalVariables.GameBoostStartedAutomatically = False
        GameMissingChecks = 0

        ' Only a manual stop of a boost that began automatically sets
        ' IgnoreDetectedGameUntilClosed. An automatic restore clears AutoDetectedProcessId
        ' instead.
        If GameBoostWasStartedAutomatically AndAlso Not AutomaticRestore Then
            IgnoreDetectedGameUntilClosed = True
        End If

        If AutomaticRestore Then
            AutoDetectedProcessId = 0
        End If

        GlobalVariables.DetectedGameProcessName = ""

        Boost_Status_Label.Text = "System ready"
        Boost_Status_Label.ForeColor = Color.FromArgb(80, 235, 120)
        Start_Game_Boost_Button.Text = "START GAME BOOST"
        Notify_Boost_ToolStripMenuItem.Text = "Start Game Boost"
        ' The plan name is read after the restore, so the label shows the plan that is now active.
        Current_Power_Plan_Label.Text = "Power plan: " & PowerPlanManager.GetActivePowerPlanName()

        If AutomaticRestore Then
            ShowNotification("Game closed", "Your original Windows settings were restored automatically.")
        End If
    End Sub

    ''' <summary>
    ''' Takes one CPU reading and one memory reading per tick and feeds them to the labels, progress
    ''' bars, usage bars and chart, so all of them show the same sample.
    ''' </summary>
    Private Sub System_Monitor_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles System_Monitor_Timer.Tick
        Dim CPUUsage As Integer = MonitorManager.GetCpuUsage()
        Dim MemoryReading As SystemMemoryReading = MonitorManager.GetMemoryReading()

        CPU_Usage_Value_Label.Text = CPUUsage.ToString() & "%"
        CPU_Usage_ProgressBar.Value = CPUUsage

        ' Dividing bytes by 1073741824 (1024³) gives gigabytes to one decimal place; for example,
        ' 8589934592 bytes shows "8.0 GB".
        RAM_Usage_Value_Label.Text = (MemoryReading.UsedBytes / 1073741824).ToString("0.0") & " GB / " & (MemoryReading.TotalBytes / 1073741824).ToString("0.0") & " GB"
        RAM_Usage_ProgressBar.Value = MemoryReading.UsedPercentage

        Available_RAM_Value_Label.Text = (MemoryReading.AvailableBytes / 1073741824).ToString("0.0") & " GB"
        Available_RAM_ProgressBar.Value = MemoryReading.AvailablePercentage

        UpdateUsageBars(CPUUsage, MemoryReading.UsedPercentage, MemoryReading.AvailablePercentage)

        AddMonitorPoint("CPU", CPUUsage)
        AddMonitorPoint("RAM", MemoryReading.UsedPercentage)
    End Sub

    ''' <summary>
    ''' Appends the value to the named series and drops the oldest point once the series holds more
    ''' than 60, so the chart slides over the latest 60 ticks.
    ''' </summary>
    Private Sub AddMonitorPoint(ByVal SeriesName As String, ByVal Value As Integer)
        System_Monitor_Chart.Series(SeriesName).Points.AddY(Value)

        ' On the 61st point, Count is 61, so point 0 is removed and 60 points remain.
        If System_Monitor_Chart.Series(SeriesName).Points.Count > 60 Then
            System_Monitor_Chart.Series(SeriesName).Points.RemoveAt(0)
        End If
    End Sub

    Private Sub SetupSystemMonitorChart()
        ' The designer's Series1 goes: AddMonitorPoint looks the two series up by their names.
        System_Monitor_Chart.Series.Clear()
        System_Monitor_Chart.BackColor = Color.FromArgb(7, 13, 24)

        ' Both series are percentages, so the scale stays at 0 to 100 whatever the readings.
        Dim MonitorArea As ChartArea = System_Monitor_Chart.ChartAreas(0)
        MonitorArea.BackColor = Color.FromArgb(14, 24, 40)
        MonitorArea.AxisY.Minimum = 0
        MonitorArea.AxisY.Maximum = 100
        MonitorArea.AxisY.LabelStyle.ForeColor = Color.FromArgb(135, 155, 180)
        MonitorArea.AxisX.LabelStyle.Enabled = False
        MonitorArea.AxisX.LineColor = Color.FromArgb(45, 61, 82)
        MonitorArea.AxisY.LineColor = Color.FromArgb(45, 61, 82)
        MonitorArea.AxisX.MajorGrid.LineColor = Color.FromArgb(25, 43, 67)
        MonitorArea.AxisY.MajorGrid.LineColor = Color.FromArgb(25, 43, 67)

        System_Monitor_Chart.Legends(0).BackColor = Color.Transparent
        System_Monitor_Chart.Legends(0).ForeColor = Color.FromArgb(225, 232, 242)

        ' The same colours as the CPU and RAM usage bars.
        System_Monitor_Chart.Series.Add(New Series("CPU") With {.ChartType = SeriesChartType.Line, .BorderWidth = 2, .Color = Color.FromArgb(0, 130, 255)})
        System_Monitor_Chart.Series.Add(New Series("RAM") With {.ChartType = SeriesChartType.Line, .BorderWidth = 2, .Color = Color.FromArgb(155, 70, 255)})
    End Sub

    ''' <summary>
    ''' Rebuilds the list view and its image list together from AppSettings.Games, which keeps each
    ''' item's ImageIndex in step with its icon's position. Each item's Tag holds its SavedGame, and
    ''' GetSelectedGame reads that object back.
    ''' </summary>
    Private Sub RefreshGamesList()
        My_Games_ListView.Items.Clear()
        My_Games_ImageList.Images.Clear()

        For Each Game As SavedGame In AppSettings.Games
            Dim GameItem As New ListViewItem(Game.DisplayName)
            GameItem.SubItems.Add(Game.ExePath)
            GameItem.Tag = Game

            Try
                My_Games_ImageList.Images.Add(System.Drawing.Icon.ExtractAssociatedIcon(Game.ExePath))
                ' The icon just added is the last one, so its index is Count - 1. A game whose
                ' icon fails adds no image, so later indexes do not shift.
                GameItem.ImageIndex = My_Games_ImageList.Images.Count - 1
            Catch
                ' A game whose file has gone is listed without an icon.
            End Try

            My_Games_ListView.Items.Add(GameItem)
        Next

        My_Games_Info_Label.Text = AppSettings.Games.Count.ToString() & " game(s) added"
        ' The empty-state panel is shown only when no games are saved.
        My_Games_Empty_Panel.Visible = AppSettings.Games.Count = 0
        UpdateAutoBoostSummary()
    End Sub

    ''' <summary>
    ''' Lets the user pick an executable and adds it to the saved games unless that path is already
    ''' present, with case ignored.
    ''' </summary>
    Private Sub Add_Game_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Add_Game_Button.Click
        Add_Game_OpenFileDialog.Title = "Select a game"
        Add_Game_OpenFileDialog.Filter = "Games (*.exe)|*.exe"
        Add_Game_OpenFileDialog.FileName = ""

        ' Cancelling the dialog leaves both the list and the settings untouched.
        If Add_Game_OpenFileDialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        Dim ChosenPath As String = Add_Game_OpenFileDialog.FileName

        ' A game already in the list is not added twice.
        If Not AppSettings.Games.Exists(Function(Game) Game.ExePath.Equals(ChosenPath, StringComparison.OrdinalIgnoreCase)) Then
            ' Settings are saved only when a game was actually added; the list is refreshed either
            ' way.
            AppSettings.Games.Add(New SavedGame With {.ExePath = ChosenPath})
            SaveSettingsFromControls()
        End If

        RefreshGamesList()
    End Sub

    ''' <summary>
    ''' Removes the selected game from the settings, saves, and rebuilds the list.
    ''' </summary>
    Private Sub Remove_Game_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Remove_Game_Button.Click
        Dim SelectedGame As SavedGame = GetSelectedGame()
        If SelectedGame Is Nothing Then Exit Sub

        ' The Tag object was taken from AppSettings.Games by RefreshGamesList, so Remove finds
        ' that entry.
        AppSettings.Games.Remove(SelectedGame)
        SaveSettingsFromControls()
        RefreshGamesList()
    End Sub

    Private Sub Open_Game_Location_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Open_Game_Location_Button.Click
        Dim SelectedGame As SavedGame = GetSelectedGame()
        If SelectedGame Is Nothing Then Exit Sub

        ' The shell opens the game's folder with its file selected.
        Process.Start("explorer.exe", "/select,""" & SelectedGame.ExePath & """")
    End Sub

    ''' <summary>
    ''' With nothing selected the user is asked to select a game first, and Nothing comes back.
    ''' </summary>
    Private Function GetSelectedGame() As SavedGame
        If My_Games_ListView.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select a game first.",
                            StartupValueName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
            Return Nothing
        End If

        ' If several items are selected, only the first one is used.
        Return DirectCast(My_Games_ListView.SelectedItems(0).Tag, SavedGame)
    End Function

    ''' <summary>
    ''' The Pro check takes priority over the AutoBoostGames setting, and the game count is
    ''' refreshed in every case.
    ''' </summary>
    Private Sub UpdateAutoBoostSummary()
        If Not GlobalVariables.GlobalActivatePro Then
            Auto_Boost_Status_Label.Text = "Pro feature"
            Auto_Boost_Status_Label.ForeColor = Color.FromArgb(255, 185, 60)
        ElseIf AppSettings.AutoBoostGames Then
            Auto_Boost_Status_Label.Text = "Automatic boosting is ON"
            Auto_Boost_Status_Label.ForeColor = Color.FromArgb(80, 235, 120)
        Else
            Auto_Boost_Status_Label.Text = "Automatic boosting is OFF"
            Auto_Boost_Status_Label.ForeColor = Color.FromArgb(180, 190, 205)
        End If

        Auto_Boost_Games_Label.Text = AppSettings.Games.Count.ToString() & " game(s) added"
    End Sub

    ''' <summary>
    ''' Shows a tray balloon with a 3000 ms timeout, but only when the ShowNotifications setting is
    ''' on.
    ''' </summary>
    Private Sub ShowNotification(ByVal NotificationTitle As String, ByVal NotificationText As String)
        If AppSettings.ShowNotifications Then
            NotifyIcon1.BalloonTipTitle = NotificationTitle
            NotifyIcon1.BalloonTipText = NotificationText
            NotifyIcon1.ShowBalloonTip(3000)
        End If
    End Sub

    Private Sub Dashboard_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Dashboard_Button.Click
        Main_TabControl.SelectedTab = Dashboard_TabPage
        SelectNavigationButton(Dashboard_Button)
    End Sub

    ''' <summary>
    ''' Handles both the navigation button and Manage_Games_Button, but always highlights
    ''' My_Games_Button.
    ''' </summary>
    Private Sub My_Games_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles My_Games_Button.Click, Manage_Games_Button.Click
        Main_TabControl.SelectedTab = My_Games_TabPage
        SelectNavigationButton(My_Games_Button)
    End Sub

    Private Sub Settings_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Settings_Button.Click
        Main_TabControl.SelectedTab = Settings_TabPage
        SelectNavigationButton(Settings_Button)
    End Sub

    ''' <summary>
    ''' Either hides the window to the tray or minimises it normally, depending on the
    ''' MinimiseToTray setting.
    ''' </summary>
    Private Sub Minimize_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Minimize_Button.Click
        If AppSettings.MinimiseToTray Then
            HideToTray()
        Else
            Me.WindowState = FormWindowState.Minimized
        End If
    End Sub

    Private Sub HideToTray()
        ' ShowInTaskbar is changed first: changing it recreates the window, which shows a hidden
        ' one again.
        Me.ShowInTaskbar = False
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Show and ShowInTaskbar undo HideToTray. Setting WindowState to Normal also brings back a
    ''' window that was minimised to the taskbar.
    ''' </summary>
    Private Sub ShowMainWindow()
        Me.Show()
        Me.ShowInTaskbar = True
        Me.WindowState = FormWindowState.Normal
        Me.Activate()
    End Sub

    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles NotifyIcon1.DoubleClick
        ShowMainWindow()
    End Sub

    Private Sub Notify_Show_ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Notify_Show_ToolStripMenuItem.Click
        ShowMainWindow()
    End Sub

    Private Sub Notify_Exit_ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Notify_Exit_ToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub Close_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Close_Button.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Saves settings and ends any active boost before exit, then closes the monitor. The tray icon
    ''' is hidden and disposed so it does not linger in the notification area after the process
    ''' ends.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        SaveSettingsFromControls()

        If GlobalVariables.GameBoostIsOn Then
            GameBoosterManager.StopGameBoost()
        End If

        MonitorManager.Close()
        NotifyIcon1.Visible = False
        NotifyIcon1.Dispose()
    End Sub

    ''' <summary>
    ''' Returns True when any command-line argument is "-startup" in any casing. SetStartWithWindows
    ''' adds that argument to the Run entry.
    ''' </summary>
    Private Function StartedWithWindows() As Boolean
        For Each Argument As String In Environment.GetCommandLineArgs()
            If Argument.Equals("-startup", StringComparison.OrdinalIgnoreCase) Then
                Return True
            End If
        Next

        Return False
    End Function

    Private Sub Top_Bar_Panel_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Top_Bar_Panel.MouseDown, App_Title_Label.MouseDown
        ' e.Location is relative to the pressed control and is kept as the anchor point for
        ' dragging.
        FormDragStart = e.Location
    End Sub

    Private Sub Top_Bar_Panel_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Top_Bar_Panel.MouseMove, App_Title_Label.MouseMove
        If e.Button = MouseButtons.Left Then
            ' Moves the form by the cursor's offset from the press point. Because the control
            ' moves with the form, each event applies only the new offset; for example, pressing
            ' at (50,10) and moving to (60,15) shifts the form 10 right and 5 down.
            Me.Location = New Point(Me.Left + e.X - FormDragStart.X, Me.Top + e.Y - FormDragStart.Y)
        End If
    End Sub

    Private Sub New_Update_Label_Click(ByVal sender As Object, ByVal e As EventArgs) Handles New_Update_Label.Click
        ' Passing the address to explorer.exe opens it in the default browser.
        Process.Start("explorer.exe", "https://vendor.example/downloads/computer-game-booster/")
    End Sub

    Private Sub Website_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Website_Button.Click
        Process.Start("explorer.exe", "https://vendor.example/")
    End Sub

    Private Sub Buy_Pro_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Buy_Pro_Button.Click
        Process.Start("explorer.exe", "https://vendor.example/buy/computer-game-booster-pro/")
    End Sub

    ''' <summary>
    ''' Writes or removes the StartupValueName value under the current user's Run key. The path is
    ''' quoted so that spaces survive, and -startup marks the launch for StartedWithWindows.
    ''' DeleteValue with False does not throw when the value is absent, and any registry error is
    ''' caught and ignored.
    ''' </summary>
    Public Sub SetStartWithWindows(ByVal Enabled As Boolean)
        Try

            Using RunKey As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
                If Enabled Then
                    RunKey.SetValue(StartupValueName, """" & Application.ExecutablePath & """" & " -startup")
                Else
                    RunKey.DeleteValue(StartupValueName, False)
                End If
            End Using

        Catch

        End Try
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposes the designer's components when disposing, then always calls the base Dispose
        ' from Finally, even if components.Dispose throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
