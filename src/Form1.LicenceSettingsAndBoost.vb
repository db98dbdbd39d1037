' Handles licence activation, settings storage, startup and the manual Game Boost for the main
' form. Form1_Load sets AppIsLoading, fills the check boxes from AppSettings and starts the
' monitor and detection timers. It then settles GlobalActivatePro, either from AllFeaturesFree or
' from the saved licence, and calls ApplyLicenceState before it clears AppIsLoading. Activation
' and boosting both disable their button while the awaited call runs, and a Finally block restores
' it. Settings flow one way on each call: ApplySettingsToControls copies AppSettings into the
' boxes, and SaveSettingsFromControls copies them back and saves.
Imports Microsoft.Win32
Partial Public Class Form1

    Private Async Sub Activate_Pro_Button_Click(sender As Object, e As EventArgs) Handles Activate_Pro_Button.Click


        Dim EnteredEmail As String = Activation_Email_TextBox.Text.Trim().ToLower()
        Dim EnteredProductKey As String = Activation_Product_Key_TextBox.Text.Trim().ToUpper()

        If EnteredEmail = "" Then
            MessageBox.Show("Please enter the email address used when purchasing Computer Game Booster Pro.",
                            StartupValueName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
            Activation_Email_TextBox.Focus()
            Exit Sub
        End If

        If Not EnteredEmail.Contains("@") OrElse Not EnteredEmail.Contains(".") Then
            MessageBox.Show("Please enter a valid email address.",
                            StartupValueName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
            Activation_Email_TextBox.Focus()
            Exit Sub
        End If

        ' A key of four characters or fewer after trimming is treated as missing, so "AB12" is
        ' refused here and "AB123" goes on to ActivateLicenceAsync.
        If EnteredProductKey.Length <= 4 Then
            MessageBox.Show("Please enter your product key.",
                            StartupValueName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
            Activation_Product_Key_TextBox.Focus()
            Exit Sub
        End If

        ' The button stays disabled through the await so a second click cannot start a parallel
        ' activation. The Finally block restores it on every exit path, including the Exit Sub
        ' taken on failure.
        Activate_Pro_Button.Enabled = False
        Activate_Pro_Button.Text = "Checking licence..."
        Activation_Result_Label.Text = "Contacting the licence server..."

        Try

            Dim Result As LicenceCheckResult = Await ActivateLicenceAsync(EnteredEmail, EnteredProductKey)

            ' The result message goes into the label whether activation succeeded or failed.
            Activation_Result_Label.Text = Result.Message

            If Result.Success = False Then
                MessageBox.Show(Result.Message,
                                StartupValueName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Set before ApplyLicenceState so the form shows Pro at once, even before the restart.
            GlobalActivatePro = True
            ApplyLicenceState()

            MessageBox.Show("Computer Game Booster Pro has been activated successfully." & vbCrLf & vbCrLf &
                            "The program will now restart to enable all Pro features.",
                            "Computer Game Booster Activated",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)

            ' Relaunches the program, so Form1_Load runs again in a new process and settles the
            ' licence state from the start.
            Application.Restart()

        Finally
            Activate_Pro_Button.Enabled = True
            Activate_Pro_Button.Text = "Activate Pro"
        End Try

    End Sub


    ''' <summary>
    ''' Shows GlobalActivatePro in every control that names Pro. The activation fields stay usable
    ''' either way.
    ''' </summary>
    Private Sub ApplyLicenceState()

        Licence_Status_Label.Text = If(GlobalActivatePro, "Pro Version", "Free Version")
        Licence_Status_Label.ForeColor = If(GlobalActivatePro, Color.FromArgb(255, 190, 60), Color.FromArgb(175, 188, 205))
        Licence_Status_Label.Visible = True

        ' Free users see the Pro-only options disabled, not hidden, and their Checked value stays
        ' as loaded. GameBoosterManager also ignores the priority option unless Pro is passed in.
        Boost_Lower_Background_Priority_CheckBox.Enabled = GlobalActivatePro
        My_Games_Auto_Boost_CheckBox.Enabled = GlobalActivatePro

        ' The Pro badges work the other way round and show only in the free version.
        Boost_Lower_Priority_Pro_Label.Visible = Not GlobalActivatePro
        Auto_Boost_Pro_Label.Visible = Not GlobalActivatePro
        My_Games_Pro_Label.Visible = Not GlobalActivatePro

        ' MemoryCleaner.TrimProcessMemory cleans only the larger half of the apps without Pro.
        Boost_Clear_RAM_Pro_Label.Text = "Free: the larger half of your apps"
        Boost_Clear_RAM_Pro_Label.Visible = Not GlobalActivatePro

        Activation_Result_Label.Text = If(GlobalActivatePro, "Computer Game Booster Pro is active.", "Pro is not active on this computer.")

        ' Refreshed here because the availability of the auto-boost option has just changed.
        UpdateAutoBoostSummary()

    End Sub

    ''' <summary>
    ''' Must run while AppIsLoading is True, because every assignment below raises CheckedChanged on
    ''' its box.
    ''' </summary>
    Private Sub ApplySettingsToControls()

        Boost_Clear_RAM_CheckBox.Checked = AppSettings.ClearMemory
        Boost_High_Performance_CheckBox.Checked = AppSettings.UseHighPerformancePowerPlan
        Boost_Game_Mode_CheckBox.Checked = AppSettings.EnableWindowsGameMode
        Boost_Lower_Background_Priority_CheckBox.Checked = AppSettings.LowerBackgroundPriorities
        My_Games_Auto_Boost_CheckBox.Checked = AppSettings.AutoBoostGames
        My_Games_Restore_CheckBox.Checked = AppSettings.RestoreWhenGameCloses
        Settings_Show_Notifications_CheckBox.Checked = AppSettings.ShowNotifications
        Settings_Minimise_To_Tray_CheckBox.Checked = AppSettings.MinimiseToTray
        Settings_Start_Minimised_CheckBox.Checked = AppSettings.StartMinimised

        ' Start with Windows is not a setting of its own: the box shows whether the Run value that
        ' SetStartWithWindows writes is there.
        Using RunKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
            ' A missing Run key and a missing value both leave the box unticked. Only the presence
            ' of the value is tested, not the path it holds.
            Settings_Start_With_Windows_CheckBox.Checked = RunKey IsNot Nothing AndAlso RunKey.GetValue(StartupValueName) IsNot Nothing
        End Using

    End Sub

    ''' <summary>
    ''' Reverses ApplySettingsToControls for the nine stored options. Start with Windows is not
    ''' among them, because SetStartWithWindows writes it separately.
    ''' </summary>
    Private Sub SaveSettingsFromControls()

        AppSettings.ClearMemory = Boost_Clear_RAM_CheckBox.Checked
        AppSettings.UseHighPerformancePowerPlan = Boost_High_Performance_CheckBox.Checked
        AppSettings.EnableWindowsGameMode = Boost_Game_Mode_CheckBox.Checked
        AppSettings.LowerBackgroundPriorities = Boost_Lower_Background_Priority_CheckBox.Checked
        AppSettings.AutoBoostGames = My_Games_Auto_Boost_CheckBox.Checked
        AppSettings.RestoreWhenGameCloses = My_Games_Restore_CheckBox.Checked
        AppSettings.ShowNotifications = Settings_Show_Notifications_CheckBox.Checked
        AppSettings.MinimiseToTray = Settings_Minimise_To_Tray_CheckBox.Checked
        AppSettings.StartMinimised = Settings_Start_Minimised_CheckBox.Checked
        AppSettings.Save()

    End Sub

    ''' <summary>
    ''' Nothing is written while Form1_Load puts the saved settings into the boxes.
    ''' </summary>
    Private Sub Settings_CheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles Settings_Start_With_Windows_CheckBox.CheckedChanged,
        Settings_Start_Minimised_CheckBox.CheckedChanged, Settings_Minimise_To_Tray_CheckBox.CheckedChanged,
        Settings_Show_Notifications_CheckBox.CheckedChanged, My_Games_Auto_Boost_CheckBox.CheckedChanged, My_Games_Restore_CheckBox.CheckedChanged

        If AppIsLoading Then Exit Sub

        ' Only the Start with Windows box touches the registry, but every watched box, that one
        ' included, triggers a full save.
        If sender Is Settings_Start_With_Windows_CheckBox Then
            SetStartWithWindows(Settings_Start_With_Windows_CheckBox.Checked)
        End If

        SaveSettingsFromControls()
        UpdateAutoBoostSummary()

    End Sub

    Private Async Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Mono raises Load again each time the window is recreated, as changing ShowInTaskbar does,
        ' so this runs once: a second run would list the saved games again and hide a shown window.
        RemoveHandler MyBase.Load, AddressOf Form1_Load

        ' Raised before any box is filled and cleared only after ApplyLicenceState has run.
        AppIsLoading = True

        SetupAppearance()

        Version_Label.Text = "Version " & My.Application.Info.Version.ToString()

        AppSettings.Load()
        ApplySettingsToControls()
        RefreshGamesList()

        MonitorManager.Initialise()

        NotifyIcon1.Icon = Icon
        NotifyIcon1.Text = StartupValueName
        NotifyIcon1.Visible = True

        ' System monitoring ticks every 1 s and game detection every 2 s, and both begin before
        ' the licence check finishes.
        System_Monitor_Timer.Interval = 1000
        System_Monitor_Timer.Start()

        Game_Detection_Timer.Interval = 2000
        Game_Detection_Timer.Start()

        ' With AllFeaturesFree set, the saved licence is never checked and Pro is granted
        ' outright. Otherwise the form stays responsive and the timers keep ticking while
        ' CheckSavedLicenceAsync is awaited.
        If AllFeaturesFree = True Then
            GlobalActivatePro = True
        Else
            Licence_Status_Label.Text = "Checking licence..."
            GlobalActivatePro = Await CheckSavedLicenceAsync()
        End If

        ApplyLicenceState()

        AppIsLoading = False

        Current_Power_Plan_Label.Text = "Power plan: " & GetActivePowerPlanName()

        ' The form hides to the tray only when both conditions hold; a manual launch always shows
        ' it. A form hidden during Load is shown again once Load returns, so the hide is posted to
        ' run after that.
        If StartedWithWindows() AndAlso AppSettings.StartMinimised = True Then
            BeginInvoke(New MethodInvoker(AddressOf HideToTray))
        End If

        CheckForUpdate()

    End Sub

    ''' <summary>
    ''' One button toggles the boost, and GameBoostIsOn decides whether this click stops it or
    ''' starts it.
    ''' </summary>
    Private Async Sub Start_Game_Boost_Button_Click(sender As Object, e As EventArgs) Handles Start_Game_Boost_Button.Click

        If GameBoostIsOn = True Then
            StopGameBoost(False)
        Else
            Await StartGameBoostAsync()
        End If

    End Sub

    ''' <summary>
    ''' The defaults describe a manual boost: an empty GameProcessName spares no process from
    ''' priority lowering, and a failure is shown in a message box.
    ''' </summary>
    Private Async Function StartGameBoostAsync(Optional GameProcessName As String = "", Optional StartedAutomatically As Boolean = False) As Task

        Dim Result As GameBoostResult

        ' Saves first because the Boost tab boxes have no CheckedChanged handler, and
        ' GameBoosterManager reads AppSettings rather than the boxes.
        SaveSettingsFromControls()

        Start_Game_Boost_Button.Enabled = False
        Start_Game_Boost_Button.Text = "BOOSTING..."
        Boost_Status_Label.Text = "Applying your selected optimisations..."

        Try
            Result = Await GameBoosterManager.StartGameBoostAsync(AppSettings, GlobalActivatePro, GameProcessName)

            If Result.Success = False Then
                Boost_Status_Label.Text = Result.Message
                ' An automatic start reports failure only in the status label, never in a message
                ' box.
                If StartedAutomatically = False Then
                    MessageBox.Show(Result.Message,
                                    StartupValueName,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Information)
                End If
                Exit Function
            End If

            GameBoostIsOn = True
            GameBoostStartedAutomatically = StartedAutomatically

            Boost_Status_Label.Text = "Game Boost is currently ON"
            Boost_Status_Label.ForeColor = Color.FromArgb(80, 235, 120)
            Start_Game_Boost_Button.Text = "STOP GAME BOOST"

            ' Written at the moment the boost starts, so it is always today: a boost at 21:05
            ' shows "Today, 21:05".
            Last_Boost_Time_Label.Text = "Today, " & DateTime.Now.ToString("HH:mm")
            Last_Memory_Freed_Label.Text = Result.MemoryReleasedText & " RAM freed"
            Last_Apps_Optimised_Label.Text = Result.ProcessesOptimised.ToString() & " apps memory optimised"
            Last_Actions_Label.Text = Result.ActionsApplied.ToString() & " boost actions applied"
            UpdateBoostGaugeActions(Result.ActionsApplied)

            Current_Power_Plan_Label.Text = "Power plan: " & GetActivePowerPlanName()
            Notify_Boost_ToolStripMenuItem.Text = "Stop Game Boost"

            If StartedAutomatically = True Then
                ShowNotification("Game detected", DetectedGameProcessName & " started, so Game Boost was turned on.")
            End If
        Finally
            Start_Game_Boost_Button.Enabled = True
            ' A successful start keeps the STOP text set above. Only a failed or thrown start
            ' brings back the START text, because GameBoostIsOn is still False then.
            If GameBoostIsOn = False Then Start_Game_Boost_Button.Text = "START GAME BOOST"
        End Try

    End Function


End Class
