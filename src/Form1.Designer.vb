Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Top_Bar_Panel = New System.Windows.Forms.Panel()
        Me.Close_Button = New System.Windows.Forms.Button()
        Me.Minimize_Button = New System.Windows.Forms.Button()
        Me.Licence_Status_Label = New System.Windows.Forms.Label()
        Me.Settings_Button = New System.Windows.Forms.Button()
        Me.My_Games_Button = New System.Windows.Forms.Button()
        Me.Dashboard_Button = New System.Windows.Forms.Button()
        Me.App_Title_Label = New System.Windows.Forms.Label()
        Me.App_Icon_PictureBox = New System.Windows.Forms.PictureBox()
        Me.Main_TabControl = New System.Windows.Forms.TabControl()
        Me.Dashboard_TabPage = New System.Windows.Forms.TabPage()
        Me.System_Monitor_Chart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Auto_Boost_Panel = New System.Windows.Forms.Panel()
        Me.Manage_Games_Button = New System.Windows.Forms.Button()
        Me.Auto_Boost_Games_Label = New System.Windows.Forms.Label()
        Me.Auto_Boost_Status_Label = New System.Windows.Forms.Label()
        Me.Auto_Boost_Pro_Label = New System.Windows.Forms.Label()
        Me.Auto_Boost_Title_Label = New System.Windows.Forms.Label()
        Me.Last_Boost_Panel = New System.Windows.Forms.Panel()
        Me.Last_Actions_Label = New System.Windows.Forms.Label()
        Me.Last_Apps_Optimised_Label = New System.Windows.Forms.Label()
        Me.Last_Memory_Freed_Label = New System.Windows.Forms.Label()
        Me.Last_Boost_Time_Label = New System.Windows.Forms.Label()
        Me.Last_Boost_Title_Label = New System.Windows.Forms.Label()
        Me.Boost_Options_Panel = New System.Windows.Forms.Panel()
        Me.Boost_Lower_Priority_Pro_Label = New System.Windows.Forms.Label()
        Me.Boost_Lower_Background_Priority_CheckBox = New System.Windows.Forms.CheckBox()
        Me.Boost_Game_Mode_CheckBox = New System.Windows.Forms.CheckBox()
        Me.Boost_High_Performance_CheckBox = New System.Windows.Forms.CheckBox()
        Me.Boost_Clear_RAM_Pro_Label = New System.Windows.Forms.Label()
        Me.Boost_Clear_RAM_CheckBox = New System.Windows.Forms.CheckBox()
        Me.Boost_Options_Title_Label = New System.Windows.Forms.Label()
        Me.Available_RAM_Panel = New System.Windows.Forms.Panel()
        Me.Available_RAM_ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.Available_RAM_Value_Label = New System.Windows.Forms.Label()
        Me.Available_RAM_Title_Label = New System.Windows.Forms.Label()
        Me.RAM_Panel = New System.Windows.Forms.Panel()
        Me.RAM_Usage_ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.RAM_Usage_Value_Label = New System.Windows.Forms.Label()
        Me.RAM_Title_Label = New System.Windows.Forms.Label()
        Me.CPU_Panel = New System.Windows.Forms.Panel()
        Me.CPU_Usage_ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.CPU_Usage_Value_Label = New System.Windows.Forms.Label()
        Me.CPU_Title_Label = New System.Windows.Forms.Label()
        Me.Hero_Panel = New System.Windows.Forms.Panel()
        Me.Start_Game_Boost_Button = New System.Windows.Forms.Button()
        Me.Hero_Image_PictureBox = New System.Windows.Forms.PictureBox()
        Me.Current_Power_Plan_Label = New System.Windows.Forms.Label()
        Me.Boost_Status_Label = New System.Windows.Forms.Label()
        Me.Hero_Description_Label = New System.Windows.Forms.Label()
        Me.Hero_Title_Label = New System.Windows.Forms.Label()
        Me.My_Games_TabPage = New System.Windows.Forms.TabPage()
        Me.Open_Game_Location_Button = New System.Windows.Forms.Button()
        Me.My_Games_Restore_CheckBox = New System.Windows.Forms.CheckBox()
        Me.My_Games_Auto_Boost_CheckBox = New System.Windows.Forms.CheckBox()
        Me.My_Games_ListView = New System.Windows.Forms.ListView()
        Me.Remove_Game_Button = New System.Windows.Forms.Button()
        Me.Add_Game_Button = New System.Windows.Forms.Button()
        Me.My_Games_Info_Label = New System.Windows.Forms.Label()
        Me.My_Games_Pro_Label = New System.Windows.Forms.Label()
        Me.My_Games_Description_Label = New System.Windows.Forms.Label()
        Me.My_Games_Title_Label = New System.Windows.Forms.Label()
        Me.Settings_TabPage = New System.Windows.Forms.TabPage()
        Me.About_Panel = New System.Windows.Forms.Panel()
        Me.New_Update_Label = New System.Windows.Forms.Label()
        Me.Website_Button = New System.Windows.Forms.Button()
        Me.Version_Label = New System.Windows.Forms.Label()
        Me.About_Title_Label = New System.Windows.Forms.Label()
        Me.Activation_Panel = New System.Windows.Forms.Panel()
        Me.Activation_Result_Label = New System.Windows.Forms.Label()
        Me.Buy_Pro_Button = New System.Windows.Forms.Button()
        Me.Activate_Pro_Button = New System.Windows.Forms.Button()
        Me.Activation_Product_Key_TextBox = New System.Windows.Forms.TextBox()
        Me.Activation_Product_Key_Label = New System.Windows.Forms.Label()
        Me.Activation_Email_TextBox = New System.Windows.Forms.TextBox()
        Me.Activation_Email_Label = New System.Windows.Forms.Label()
        Me.Activation_Description_Label = New System.Windows.Forms.Label()
        Me.Activation_Title_Label = New System.Windows.Forms.Label()
        Me.General_Settings_Panel = New System.Windows.Forms.Panel()
        Me.Settings_Show_Notifications_CheckBox = New System.Windows.Forms.CheckBox()
        Me.Settings_General_Title_Label = New System.Windows.Forms.Label()
        Me.Settings_Minimise_To_Tray_CheckBox = New System.Windows.Forms.CheckBox()
        Me.Settings_Start_With_Windows_CheckBox = New System.Windows.Forms.CheckBox()
        Me.Settings_Start_Minimised_CheckBox = New System.Windows.Forms.CheckBox()
        Me.My_Games_ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Add_Game_OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.System_Monitor_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Game_Detection_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Notify_ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Notify_Show_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Notify_Boost_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Notify_Exit_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Top_Bar_Panel.SuspendLayout()
        CType(Me.App_Icon_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Main_TabControl.SuspendLayout()
        Me.Dashboard_TabPage.SuspendLayout()
        CType(Me.System_Monitor_Chart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Auto_Boost_Panel.SuspendLayout()
        Me.Last_Boost_Panel.SuspendLayout()
        Me.Boost_Options_Panel.SuspendLayout()
        Me.Available_RAM_Panel.SuspendLayout()
        Me.RAM_Panel.SuspendLayout()
        Me.CPU_Panel.SuspendLayout()
        Me.Hero_Panel.SuspendLayout()
        CType(Me.Hero_Image_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.My_Games_TabPage.SuspendLayout()
        Me.Settings_TabPage.SuspendLayout()
        Me.About_Panel.SuspendLayout()
        Me.Activation_Panel.SuspendLayout()
        Me.General_Settings_Panel.SuspendLayout()
        Me.Notify_ContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'Top_Bar_Panel
        '
        Me.Top_Bar_Panel.Controls.Add(Me.Close_Button)
        Me.Top_Bar_Panel.Controls.Add(Me.Minimize_Button)
        Me.Top_Bar_Panel.Controls.Add(Me.Licence_Status_Label)
        Me.Top_Bar_Panel.Controls.Add(Me.Settings_Button)
        Me.Top_Bar_Panel.Controls.Add(Me.My_Games_Button)
        Me.Top_Bar_Panel.Controls.Add(Me.Dashboard_Button)
        Me.Top_Bar_Panel.Controls.Add(Me.App_Title_Label)
        Me.Top_Bar_Panel.Controls.Add(Me.App_Icon_PictureBox)
        Me.Top_Bar_Panel.Location = New System.Drawing.Point(0, 0)
        Me.Top_Bar_Panel.Name = "Top_Bar_Panel"
        Me.Top_Bar_Panel.Size = New System.Drawing.Size(1100, 64)
        Me.Top_Bar_Panel.TabIndex = 0
        '
        'Close_Button
        '
        Me.Close_Button.Location = New System.Drawing.Point(1044, 12)
        Me.Close_Button.Name = "Close_Button"
        Me.Close_Button.Size = New System.Drawing.Size(38, 38)
        Me.Close_Button.TabIndex = 7
        Me.Close_Button.Text = "X"
        Me.Close_Button.UseVisualStyleBackColor = True
        '
        'Minimize_Button
        '
        Me.Minimize_Button.Location = New System.Drawing.Point(1000, 12)
        Me.Minimize_Button.Name = "Minimize_Button"
        Me.Minimize_Button.Size = New System.Drawing.Size(38, 38)
        Me.Minimize_Button.TabIndex = 6
        Me.Minimize_Button.Text = "—"
        Me.Minimize_Button.UseVisualStyleBackColor = True
        '
        'Licence_Status_Label
        '
        Me.Licence_Status_Label.AutoSize = True
        Me.Licence_Status_Label.Location = New System.Drawing.Point(770, 21)
        Me.Licence_Status_Label.Name = "Licence_Status_Label"
        Me.Licence_Status_Label.Size = New System.Drawing.Size(66, 13)
        Me.Licence_Status_Label.TabIndex = 5
        Me.Licence_Status_Label.Text = "Free Version"
        Me.Licence_Status_Label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Licence_Status_Label.Visible = False
        '
        'Settings_Button
        '
        Me.Settings_Button.Location = New System.Drawing.Point(616, 12)
        Me.Settings_Button.Name = "Settings_Button"
        Me.Settings_Button.Size = New System.Drawing.Size(120, 40)
        Me.Settings_Button.TabIndex = 4
        Me.Settings_Button.Text = "Settings"
        Me.Settings_Button.UseVisualStyleBackColor = True
        '
        'My_Games_Button
        '
        Me.My_Games_Button.Location = New System.Drawing.Point(488, 12)
        Me.My_Games_Button.Name = "My_Games_Button"
        Me.My_Games_Button.Size = New System.Drawing.Size(120, 40)
        Me.My_Games_Button.TabIndex = 3
        Me.My_Games_Button.Text = "My Games"
        Me.My_Games_Button.UseVisualStyleBackColor = True
        '
        'Dashboard_Button
        '
        Me.Dashboard_Button.Location = New System.Drawing.Point(360, 12)
        Me.Dashboard_Button.Name = "Dashboard_Button"
        Me.Dashboard_Button.Size = New System.Drawing.Size(120, 40)
        Me.Dashboard_Button.TabIndex = 2
        Me.Dashboard_Button.Text = "Dashboard"
        Me.Dashboard_Button.UseVisualStyleBackColor = True
        '
        'App_Title_Label
        '
        Me.App_Title_Label.AutoSize = True
        Me.App_Title_Label.Location = New System.Drawing.Point(68, 17)
        Me.App_Title_Label.Name = "App_Title_Label"
        Me.App_Title_Label.Size = New System.Drawing.Size(122, 13)
        Me.App_Title_Label.TabIndex = 1
        Me.App_Title_Label.Text = StartupValueName
        '
        'App_Icon_PictureBox
        '
        Me.App_Icon_PictureBox.Image = My.Resources.Resources.computer_game_booster_logo
        Me.App_Icon_PictureBox.Location = New System.Drawing.Point(18, 12)
        Me.App_Icon_PictureBox.Name = "App_Icon_PictureBox"
        Me.App_Icon_PictureBox.Size = New System.Drawing.Size(40, 40)
        Me.App_Icon_PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.App_Icon_PictureBox.TabIndex = 0
        Me.App_Icon_PictureBox.TabStop = False
        '
        'Main_TabControl
        '
        Me.Main_TabControl.Controls.Add(Me.Dashboard_TabPage)
        Me.Main_TabControl.Controls.Add(Me.My_Games_TabPage)
        Me.Main_TabControl.Controls.Add(Me.Settings_TabPage)
        Me.Main_TabControl.Location = New System.Drawing.Point(0, 64)
        Me.Main_TabControl.Name = "Main_TabControl"
        Me.Main_TabControl.SelectedIndex = 0
        Me.Main_TabControl.Size = New System.Drawing.Size(1100, 636)
        Me.Main_TabControl.TabIndex = 1
        '
        'Dashboard_TabPage
        '
        Me.Dashboard_TabPage.Controls.Add(Me.System_Monitor_Chart)
        Me.Dashboard_TabPage.Controls.Add(Me.Auto_Boost_Panel)
        Me.Dashboard_TabPage.Controls.Add(Me.Last_Boost_Panel)
        Me.Dashboard_TabPage.Controls.Add(Me.Boost_Options_Panel)
        Me.Dashboard_TabPage.Controls.Add(Me.Available_RAM_Panel)
        Me.Dashboard_TabPage.Controls.Add(Me.RAM_Panel)
        Me.Dashboard_TabPage.Controls.Add(Me.CPU_Panel)
        Me.Dashboard_TabPage.Controls.Add(Me.Hero_Panel)
        Me.Dashboard_TabPage.Location = New System.Drawing.Point(4, 22)
        Me.Dashboard_TabPage.Name = "Dashboard_TabPage"
        Me.Dashboard_TabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.Dashboard_TabPage.Size = New System.Drawing.Size(1092, 610)
        Me.Dashboard_TabPage.TabIndex = 0
        Me.Dashboard_TabPage.Text = "Dashboard_TabPage"
        Me.Dashboard_TabPage.UseVisualStyleBackColor = True
        '
        'System_Monitor_Chart
        '
        ChartArea1.Name = "ChartArea1"
        Me.System_Monitor_Chart.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Legend1"
        Me.System_Monitor_Chart.Legends.Add(Legend1)
        Me.System_Monitor_Chart.Location = New System.Drawing.Point(18, 480)
        Me.System_Monitor_Chart.Name = "System_Monitor_Chart"
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.System_Monitor_Chart.Series.Add(Series1)
        Me.System_Monitor_Chart.Size = New System.Drawing.Size(1056, 135)
        Me.System_Monitor_Chart.TabIndex = 7
        Me.System_Monitor_Chart.Text = "Chart1"
        '
        'Auto_Boost_Panel
        '
        Me.Auto_Boost_Panel.Controls.Add(Me.Manage_Games_Button)
        Me.Auto_Boost_Panel.Controls.Add(Me.Auto_Boost_Games_Label)
        Me.Auto_Boost_Panel.Controls.Add(Me.Auto_Boost_Status_Label)
        Me.Auto_Boost_Panel.Controls.Add(Me.Auto_Boost_Pro_Label)
        Me.Auto_Boost_Panel.Controls.Add(Me.Auto_Boost_Title_Label)
        Me.Auto_Boost_Panel.Location = New System.Drawing.Point(734, 220)
        Me.Auto_Boost_Panel.Name = "Auto_Boost_Panel"
        Me.Auto_Boost_Panel.Size = New System.Drawing.Size(340, 245)
        Me.Auto_Boost_Panel.TabIndex = 6
        '
        'Manage_Games_Button
        '
        Me.Manage_Games_Button.Location = New System.Drawing.Point(18, 158)
        Me.Manage_Games_Button.Name = "Manage_Games_Button"
        Me.Manage_Games_Button.Size = New System.Drawing.Size(190, 40)
        Me.Manage_Games_Button.TabIndex = 4
        Me.Manage_Games_Button.Text = "MANAGE MY GAMES"
        Me.Manage_Games_Button.UseVisualStyleBackColor = True
        '
        'Auto_Boost_Games_Label
        '
        Me.Auto_Boost_Games_Label.AutoSize = True
        Me.Auto_Boost_Games_Label.Location = New System.Drawing.Point(18, 108)
        Me.Auto_Boost_Games_Label.Name = "Auto_Boost_Games_Label"
        Me.Auto_Boost_Games_Label.Size = New System.Drawing.Size(86, 13)
        Me.Auto_Boost_Games_Label.TabIndex = 3
        Me.Auto_Boost_Games_Label.Text = "0 game(s) added"
        '
        'Auto_Boost_Status_Label
        '
        Me.Auto_Boost_Status_Label.AutoSize = True
        Me.Auto_Boost_Status_Label.Location = New System.Drawing.Point(18, 67)
        Me.Auto_Boost_Status_Label.Name = "Auto_Boost_Status_Label"
        Me.Auto_Boost_Status_Label.Size = New System.Drawing.Size(59, 13)
        Me.Auto_Boost_Status_Label.TabIndex = 2
        Me.Auto_Boost_Status_Label.Text = "Pro feature"
        '
        'Auto_Boost_Pro_Label
        '
        Me.Auto_Boost_Pro_Label.AutoSize = True
        Me.Auto_Boost_Pro_Label.Location = New System.Drawing.Point(275, 20)
        Me.Auto_Boost_Pro_Label.Name = "Auto_Boost_Pro_Label"
        Me.Auto_Boost_Pro_Label.Size = New System.Drawing.Size(30, 13)
        Me.Auto_Boost_Pro_Label.TabIndex = 1
        Me.Auto_Boost_Pro_Label.Text = "PRO"
        Me.Auto_Boost_Pro_Label.Visible = False
        '
        'Auto_Boost_Title_Label
        '
        Me.Auto_Boost_Title_Label.AutoSize = True
        Me.Auto_Boost_Title_Label.Location = New System.Drawing.Point(18, 16)
        Me.Auto_Boost_Title_Label.Name = "Auto_Boost_Title_Label"
        Me.Auto_Boost_Title_Label.Size = New System.Drawing.Size(59, 13)
        Me.Auto_Boost_Title_Label.TabIndex = 0
        Me.Auto_Boost_Title_Label.Text = "Auto Boost"
        '
        'Last_Boost_Panel
        '
        Me.Last_Boost_Panel.Controls.Add(Me.Last_Actions_Label)
        Me.Last_Boost_Panel.Controls.Add(Me.Last_Apps_Optimised_Label)
        Me.Last_Boost_Panel.Controls.Add(Me.Last_Memory_Freed_Label)
        Me.Last_Boost_Panel.Controls.Add(Me.Last_Boost_Time_Label)
        Me.Last_Boost_Panel.Controls.Add(Me.Last_Boost_Title_Label)
        Me.Last_Boost_Panel.Location = New System.Drawing.Point(420, 220)
        Me.Last_Boost_Panel.Name = "Last_Boost_Panel"
        Me.Last_Boost_Panel.Size = New System.Drawing.Size(302, 245)
        Me.Last_Boost_Panel.TabIndex = 5
        '
        'Last_Actions_Label
        '
        Me.Last_Actions_Label.AutoSize = True
        Me.Last_Actions_Label.Location = New System.Drawing.Point(18, 174)
        Me.Last_Actions_Label.Name = "Last_Actions_Label"
        Me.Last_Actions_Label.Size = New System.Drawing.Size(116, 13)
        Me.Last_Actions_Label.TabIndex = 4
        Me.Last_Actions_Label.Text = "0 boost actions applied"
        '
        'Last_Apps_Optimised_Label
        '
        Me.Last_Apps_Optimised_Label.AutoSize = True
        Me.Last_Apps_Optimised_Label.Location = New System.Drawing.Point(18, 132)
        Me.Last_Apps_Optimised_Label.Name = "Last_Apps_Optimised_Label"
        Me.Last_Apps_Optimised_Label.Size = New System.Drawing.Size(125, 13)
        Me.Last_Apps_Optimised_Label.TabIndex = 3
        Me.Last_Apps_Optimised_Label.Text = "0 apps memory optimised"
        '
        'Last_Memory_Freed_Label
        '
        Me.Last_Memory_Freed_Label.AutoSize = True
        Me.Last_Memory_Freed_Label.Location = New System.Drawing.Point(18, 90)
        Me.Last_Memory_Freed_Label.Name = "Last_Memory_Freed_Label"
        Me.Last_Memory_Freed_Label.Size = New System.Drawing.Size(86, 13)
        Me.Last_Memory_Freed_Label.TabIndex = 2
        Me.Last_Memory_Freed_Label.Text = "0 MB RAM freed"
        '
        'Last_Boost_Time_Label
        '
        Me.Last_Boost_Time_Label.AutoSize = True
        Me.Last_Boost_Time_Label.Location = New System.Drawing.Point(18, 46)
        Me.Last_Boost_Time_Label.Name = "Last_Boost_Time_Label"
        Me.Last_Boost_Time_Label.Size = New System.Drawing.Size(59, 13)
        Me.Last_Boost_Time_Label.TabIndex = 1
        Me.Last_Boost_Time_Label.Text = "Not run yet"
        '
        'Last_Boost_Title_Label
        '
        Me.Last_Boost_Title_Label.AutoSize = True
        Me.Last_Boost_Title_Label.Location = New System.Drawing.Point(18, 16)
        Me.Last_Boost_Title_Label.Name = "Last_Boost_Title_Label"
        Me.Last_Boost_Title_Label.Size = New System.Drawing.Size(57, 13)
        Me.Last_Boost_Title_Label.TabIndex = 0
        Me.Last_Boost_Title_Label.Text = "Last Boost"
        '
        'Boost_Options_Panel
        '
        Me.Boost_Options_Panel.Controls.Add(Me.Boost_Lower_Priority_Pro_Label)
        Me.Boost_Options_Panel.Controls.Add(Me.Boost_Lower_Background_Priority_CheckBox)
        Me.Boost_Options_Panel.Controls.Add(Me.Boost_Game_Mode_CheckBox)
        Me.Boost_Options_Panel.Controls.Add(Me.Boost_High_Performance_CheckBox)
        Me.Boost_Options_Panel.Controls.Add(Me.Boost_Clear_RAM_Pro_Label)
        Me.Boost_Options_Panel.Controls.Add(Me.Boost_Clear_RAM_CheckBox)
        Me.Boost_Options_Panel.Controls.Add(Me.Boost_Options_Title_Label)
        Me.Boost_Options_Panel.Location = New System.Drawing.Point(18, 220)
        Me.Boost_Options_Panel.Name = "Boost_Options_Panel"
        Me.Boost_Options_Panel.Size = New System.Drawing.Size(390, 245)
        Me.Boost_Options_Panel.TabIndex = 4
        '
        'Boost_Lower_Priority_Pro_Label
        '
        Me.Boost_Lower_Priority_Pro_Label.AutoSize = True
        Me.Boost_Lower_Priority_Pro_Label.Location = New System.Drawing.Point(320, 192)
        Me.Boost_Lower_Priority_Pro_Label.Name = "Boost_Lower_Priority_Pro_Label"
        Me.Boost_Lower_Priority_Pro_Label.Size = New System.Drawing.Size(30, 13)
        Me.Boost_Lower_Priority_Pro_Label.TabIndex = 6
        Me.Boost_Lower_Priority_Pro_Label.Text = "PRO"
        Me.Boost_Lower_Priority_Pro_Label.Visible = False
        '
        'Boost_Lower_Background_Priority_CheckBox
        '
        Me.Boost_Lower_Background_Priority_CheckBox.AutoSize = True
        Me.Boost_Lower_Background_Priority_CheckBox.Location = New System.Drawing.Point(20, 188)
        Me.Boost_Lower_Background_Priority_CheckBox.Name = "Boost_Lower_Background_Priority_CheckBox"
        Me.Boost_Lower_Background_Priority_CheckBox.Size = New System.Drawing.Size(169, 17)
        Me.Boost_Lower_Background_Priority_CheckBox.TabIndex = 5
        Me.Boost_Lower_Background_Priority_CheckBox.Text = "Lower background app priority"
        Me.Boost_Lower_Background_Priority_CheckBox.UseVisualStyleBackColor = True
        '
        'Boost_Game_Mode_CheckBox
        '
        Me.Boost_Game_Mode_CheckBox.AutoSize = True
        Me.Boost_Game_Mode_CheckBox.Location = New System.Drawing.Point(20, 150)
        Me.Boost_Game_Mode_CheckBox.Name = "Boost_Game_Mode_CheckBox"
        Me.Boost_Game_Mode_CheckBox.Size = New System.Drawing.Size(167, 17)
        Me.Boost_Game_Mode_CheckBox.TabIndex = 4
        Me.Boost_Game_Mode_CheckBox.Text = "Enable Windows Game Mode"
        Me.Boost_Game_Mode_CheckBox.UseVisualStyleBackColor = True
        '
        'Boost_High_Performance_CheckBox
        '
        Me.Boost_High_Performance_CheckBox.AutoSize = True
        Me.Boost_High_Performance_CheckBox.Location = New System.Drawing.Point(20, 112)
        Me.Boost_High_Performance_CheckBox.Name = "Boost_High_Performance_CheckBox"
        Me.Boost_High_Performance_CheckBox.Size = New System.Drawing.Size(188, 17)
        Me.Boost_High_Performance_CheckBox.TabIndex = 3
        Me.Boost_High_Performance_CheckBox.Text = "Use High Performance power plan"
        Me.Boost_High_Performance_CheckBox.UseVisualStyleBackColor = True
        '
        'Boost_Clear_RAM_Pro_Label
        '
        Me.Boost_Clear_RAM_Pro_Label.AutoSize = True
        Me.Boost_Clear_RAM_Pro_Label.Location = New System.Drawing.Point(42, 83)
        Me.Boost_Clear_RAM_Pro_Label.Name = "Boost_Clear_RAM_Pro_Label"
        Me.Boost_Clear_RAM_Pro_Label.Size = New System.Drawing.Size(17, 13)
        Me.Boost_Clear_RAM_Pro_Label.TabIndex = 2
        Me.Boost_Clear_RAM_Pro_Label.Text = "xx"
        Me.Boost_Clear_RAM_Pro_Label.Visible = False
        '
        'Boost_Clear_RAM_CheckBox
        '
        Me.Boost_Clear_RAM_CheckBox.AutoSize = True
        Me.Boost_Clear_RAM_CheckBox.Location = New System.Drawing.Point(20, 58)
        Me.Boost_Clear_RAM_CheckBox.Name = "Boost_Clear_RAM_CheckBox"
        Me.Boost_Clear_RAM_CheckBox.Size = New System.Drawing.Size(77, 17)
        Me.Boost_Clear_RAM_CheckBox.TabIndex = 1
        Me.Boost_Clear_RAM_CheckBox.Text = "Clear RAM"
        Me.Boost_Clear_RAM_CheckBox.UseVisualStyleBackColor = True
        '
        'Boost_Options_Title_Label
        '
        Me.Boost_Options_Title_Label.AutoSize = True
        Me.Boost_Options_Title_Label.Location = New System.Drawing.Point(18, 16)
        Me.Boost_Options_Title_Label.Name = "Boost_Options_Title_Label"
        Me.Boost_Options_Title_Label.Size = New System.Drawing.Size(73, 13)
        Me.Boost_Options_Title_Label.TabIndex = 0
        Me.Boost_Options_Title_Label.Text = "Boost Options"
        '
        'Available_RAM_Panel
        '
        Me.Available_RAM_Panel.Controls.Add(Me.Available_RAM_ProgressBar)
        Me.Available_RAM_Panel.Controls.Add(Me.Available_RAM_Value_Label)
        Me.Available_RAM_Panel.Controls.Add(Me.Available_RAM_Title_Label)
        Me.Available_RAM_Panel.Location = New System.Drawing.Point(894, 16)
        Me.Available_RAM_Panel.Name = "Available_RAM_Panel"
        Me.Available_RAM_Panel.Size = New System.Drawing.Size(180, 190)
        Me.Available_RAM_Panel.TabIndex = 3
        '
        'Available_RAM_ProgressBar
        '
        Me.Available_RAM_ProgressBar.Location = New System.Drawing.Point(16, 126)
        Me.Available_RAM_ProgressBar.Name = "Available_RAM_ProgressBar"
        Me.Available_RAM_ProgressBar.Size = New System.Drawing.Size(148, 12)
        Me.Available_RAM_ProgressBar.TabIndex = 2
        '
        'Available_RAM_Value_Label
        '
        Me.Available_RAM_Value_Label.AutoSize = True
        Me.Available_RAM_Value_Label.Location = New System.Drawing.Point(16, 55)
        Me.Available_RAM_Value_Label.Name = "Available_RAM_Value_Label"
        Me.Available_RAM_Value_Label.Size = New System.Drawing.Size(31, 13)
        Me.Available_RAM_Value_Label.TabIndex = 1
        Me.Available_RAM_Value_Label.Text = "0 GB"
        '
        'Available_RAM_Title_Label
        '
        Me.Available_RAM_Title_Label.AutoSize = True
        Me.Available_RAM_Title_Label.Location = New System.Drawing.Point(16, 18)
        Me.Available_RAM_Title_Label.Name = "Available_RAM_Title_Label"
        Me.Available_RAM_Title_Label.Size = New System.Drawing.Size(77, 13)
        Me.Available_RAM_Title_Label.TabIndex = 0
        Me.Available_RAM_Title_Label.Text = "Available RAM"
        '
        'RAM_Panel
        '
        Me.RAM_Panel.Controls.Add(Me.RAM_Usage_ProgressBar)
        Me.RAM_Panel.Controls.Add(Me.RAM_Usage_Value_Label)
        Me.RAM_Panel.Controls.Add(Me.RAM_Title_Label)
        Me.RAM_Panel.Location = New System.Drawing.Point(702, 16)
        Me.RAM_Panel.Name = "RAM_Panel"
        Me.RAM_Panel.Size = New System.Drawing.Size(180, 190)
        Me.RAM_Panel.TabIndex = 3
        '
        'RAM_Usage_ProgressBar
        '
        Me.RAM_Usage_ProgressBar.Location = New System.Drawing.Point(16, 126)
        Me.RAM_Usage_ProgressBar.Name = "RAM_Usage_ProgressBar"
        Me.RAM_Usage_ProgressBar.Size = New System.Drawing.Size(148, 12)
        Me.RAM_Usage_ProgressBar.TabIndex = 2
        '
        'RAM_Usage_Value_Label
        '
        Me.RAM_Usage_Value_Label.AutoSize = True
        Me.RAM_Usage_Value_Label.Location = New System.Drawing.Point(16, 55)
        Me.RAM_Usage_Value_Label.Name = "RAM_Usage_Value_Label"
        Me.RAM_Usage_Value_Label.Size = New System.Drawing.Size(66, 13)
        Me.RAM_Usage_Value_Label.TabIndex = 1
        Me.RAM_Usage_Value_Label.Text = "0 GB / 0 GB"
        '
        'RAM_Title_Label
        '
        Me.RAM_Title_Label.AutoSize = True
        Me.RAM_Title_Label.Location = New System.Drawing.Point(16, 18)
        Me.RAM_Title_Label.Name = "RAM_Title_Label"
        Me.RAM_Title_Label.Size = New System.Drawing.Size(65, 13)
        Me.RAM_Title_Label.TabIndex = 0
        Me.RAM_Title_Label.Text = "RAM Usage"
        '
        'CPU_Panel
        '
        Me.CPU_Panel.Controls.Add(Me.CPU_Usage_ProgressBar)
        Me.CPU_Panel.Controls.Add(Me.CPU_Usage_Value_Label)
        Me.CPU_Panel.Controls.Add(Me.CPU_Title_Label)
        Me.CPU_Panel.Location = New System.Drawing.Point(510, 16)
        Me.CPU_Panel.Name = "CPU_Panel"
        Me.CPU_Panel.Size = New System.Drawing.Size(180, 190)
        Me.CPU_Panel.TabIndex = 1
        '
        'CPU_Usage_ProgressBar
        '
        Me.CPU_Usage_ProgressBar.Location = New System.Drawing.Point(16, 126)
        Me.CPU_Usage_ProgressBar.Name = "CPU_Usage_ProgressBar"
        Me.CPU_Usage_ProgressBar.Size = New System.Drawing.Size(148, 12)
        Me.CPU_Usage_ProgressBar.TabIndex = 2
        '
        'CPU_Usage_Value_Label
        '
        Me.CPU_Usage_Value_Label.AutoSize = True
        Me.CPU_Usage_Value_Label.Location = New System.Drawing.Point(16, 55)
        Me.CPU_Usage_Value_Label.Name = "CPU_Usage_Value_Label"
        Me.CPU_Usage_Value_Label.Size = New System.Drawing.Size(21, 13)
        Me.CPU_Usage_Value_Label.TabIndex = 1
        Me.CPU_Usage_Value_Label.Text = "0%"
        '
        'CPU_Title_Label
        '
        Me.CPU_Title_Label.AutoSize = True
        Me.CPU_Title_Label.Location = New System.Drawing.Point(16, 18)
        Me.CPU_Title_Label.Name = "CPU_Title_Label"
        Me.CPU_Title_Label.Size = New System.Drawing.Size(63, 13)
        Me.CPU_Title_Label.TabIndex = 0
        Me.CPU_Title_Label.Text = "CPU Usage"
        '
        'Hero_Panel
        '
        Me.Hero_Panel.Controls.Add(Me.Start_Game_Boost_Button)
        Me.Hero_Panel.Controls.Add(Me.Hero_Image_PictureBox)
        Me.Hero_Panel.Controls.Add(Me.Current_Power_Plan_Label)
        Me.Hero_Panel.Controls.Add(Me.Boost_Status_Label)
        Me.Hero_Panel.Controls.Add(Me.Hero_Description_Label)
        Me.Hero_Panel.Controls.Add(Me.Hero_Title_Label)
        Me.Hero_Panel.Location = New System.Drawing.Point(18, 16)
        Me.Hero_Panel.Name = "Hero_Panel"
        Me.Hero_Panel.Size = New System.Drawing.Size(480, 190)
        Me.Hero_Panel.TabIndex = 0
        '
        'Start_Game_Boost_Button
        '
        Me.Start_Game_Boost_Button.Location = New System.Drawing.Point(24, 137)
        Me.Start_Game_Boost_Button.Name = "Start_Game_Boost_Button"
        Me.Start_Game_Boost_Button.Size = New System.Drawing.Size(210, 40)
        Me.Start_Game_Boost_Button.TabIndex = 5
        Me.Start_Game_Boost_Button.Text = "START GAME BOOST"
        Me.Start_Game_Boost_Button.UseVisualStyleBackColor = True
        '
        'Hero_Image_PictureBox
        '
        Me.Hero_Image_PictureBox.Location = New System.Drawing.Point(310, 18)
        Me.Hero_Image_PictureBox.Name = "Hero_Image_PictureBox"
        Me.Hero_Image_PictureBox.Size = New System.Drawing.Size(150, 150)
        Me.Hero_Image_PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Hero_Image_PictureBox.TabIndex = 4
        Me.Hero_Image_PictureBox.TabStop = False
        '
        'Current_Power_Plan_Label
        '
        Me.Current_Power_Plan_Label.AutoSize = True
        Me.Current_Power_Plan_Label.Location = New System.Drawing.Point(24, 115)
        Me.Current_Power_Plan_Label.Name = "Current_Power_Plan_Label"
        Me.Current_Power_Plan_Label.Size = New System.Drawing.Size(145, 13)
        Me.Current_Power_Plan_Label.TabIndex = 3
        Me.Current_Power_Plan_Label.Text = "Power plan: Windows default"
        '
        'Boost_Status_Label
        '
        Me.Boost_Status_Label.AutoSize = True
        Me.Boost_Status_Label.Location = New System.Drawing.Point(246, 146)
        Me.Boost_Status_Label.Name = "Boost_Status_Label"
        Me.Boost_Status_Label.Size = New System.Drawing.Size(70, 13)
        Me.Boost_Status_Label.TabIndex = 2
        Me.Boost_Status_Label.Text = "System ready"
        '
        'Hero_Description_Label
        '
        Me.Hero_Description_Label.AutoSize = True
        Me.Hero_Description_Label.Location = New System.Drawing.Point(24, 88)
        Me.Hero_Description_Label.Name = "Hero_Description_Label"
        Me.Hero_Description_Label.Size = New System.Drawing.Size(335, 13)
        Me.Hero_Description_Label.TabIndex = 1
        Me.Hero_Description_Label.Text = "Free up resources and apply safe gaming optimisations with one click."
        '
        'Hero_Title_Label
        '
        Me.Hero_Title_Label.AutoSize = True
        Me.Hero_Title_Label.Location = New System.Drawing.Point(24, 22)
        Me.Hero_Title_Label.Name = "Hero_Title_Label"
        Me.Hero_Title_Label.Size = New System.Drawing.Size(126, 13)
        Me.Hero_Title_Label.TabIndex = 0
        Me.Hero_Title_Label.Text = "Boost your PC for gaming"
        '
        'My_Games_TabPage
        '
        Me.My_Games_TabPage.Controls.Add(Me.Open_Game_Location_Button)
        Me.My_Games_TabPage.Controls.Add(Me.My_Games_Restore_CheckBox)
        Me.My_Games_TabPage.Controls.Add(Me.My_Games_Auto_Boost_CheckBox)
        Me.My_Games_TabPage.Controls.Add(Me.My_Games_ListView)
        Me.My_Games_TabPage.Controls.Add(Me.Remove_Game_Button)
        Me.My_Games_TabPage.Controls.Add(Me.Add_Game_Button)
        Me.My_Games_TabPage.Controls.Add(Me.My_Games_Info_Label)
        Me.My_Games_TabPage.Controls.Add(Me.My_Games_Pro_Label)
        Me.My_Games_TabPage.Controls.Add(Me.My_Games_Description_Label)
        Me.My_Games_TabPage.Controls.Add(Me.My_Games_Title_Label)
        Me.My_Games_TabPage.Location = New System.Drawing.Point(4, 22)
        Me.My_Games_TabPage.Name = "My_Games_TabPage"
        Me.My_Games_TabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.My_Games_TabPage.Size = New System.Drawing.Size(1092, 610)
        Me.My_Games_TabPage.TabIndex = 1
        Me.My_Games_TabPage.Text = "My_Games_TabPage"
        Me.My_Games_TabPage.UseVisualStyleBackColor = True
        '
        'Open_Game_Location_Button
        '
        Me.Open_Game_Location_Button.Location = New System.Drawing.Point(760, 500)
        Me.Open_Game_Location_Button.Name = "Open_Game_Location_Button"
        Me.Open_Game_Location_Button.Size = New System.Drawing.Size(145, 40)
        Me.Open_Game_Location_Button.TabIndex = 9
        Me.Open_Game_Location_Button.Text = "OPEN LOCATION"
        Me.Open_Game_Location_Button.UseVisualStyleBackColor = True
        '
        'My_Games_Restore_CheckBox
        '
        Me.My_Games_Restore_CheckBox.AutoSize = True
        Me.My_Games_Restore_CheckBox.Location = New System.Drawing.Point(30, 540)
        Me.My_Games_Restore_CheckBox.Name = "My_Games_Restore_CheckBox"
        Me.My_Games_Restore_CheckBox.Size = New System.Drawing.Size(256, 17)
        Me.My_Games_Restore_CheckBox.TabIndex = 8
        Me.My_Games_Restore_CheckBox.Text = "Restore settings when the detected game closes"
        Me.My_Games_Restore_CheckBox.UseVisualStyleBackColor = True
        '
        'My_Games_Auto_Boost_CheckBox
        '
        Me.My_Games_Auto_Boost_CheckBox.AutoSize = True
        Me.My_Games_Auto_Boost_CheckBox.Location = New System.Drawing.Point(30, 500)
        Me.My_Games_Auto_Boost_CheckBox.Name = "My_Games_Auto_Boost_CheckBox"
        Me.My_Games_Auto_Boost_CheckBox.Size = New System.Drawing.Size(251, 17)
        Me.My_Games_Auto_Boost_CheckBox.TabIndex = 7
        Me.My_Games_Auto_Boost_CheckBox.Text = "Automatically boost when an added game starts"
        Me.My_Games_Auto_Boost_CheckBox.UseVisualStyleBackColor = True
        '
        'My_Games_ListView
        '
        Me.My_Games_ListView.HideSelection = False
        Me.My_Games_ListView.Location = New System.Drawing.Point(28, 112)
        Me.My_Games_ListView.Name = "My_Games_ListView"
        Me.My_Games_ListView.Size = New System.Drawing.Size(1032, 360)
        Me.My_Games_ListView.TabIndex = 6
        Me.My_Games_ListView.UseCompatibleStateImageBehavior = False
        '
        'Remove_Game_Button
        '
        Me.Remove_Game_Button.Location = New System.Drawing.Point(940, 24)
        Me.Remove_Game_Button.Name = "Remove_Game_Button"
        Me.Remove_Game_Button.Size = New System.Drawing.Size(120, 40)
        Me.Remove_Game_Button.TabIndex = 5
        Me.Remove_Game_Button.Text = "REMOVE"
        Me.Remove_Game_Button.UseVisualStyleBackColor = True
        '
        'Add_Game_Button
        '
        Me.Add_Game_Button.Location = New System.Drawing.Point(805, 24)
        Me.Add_Game_Button.Name = "Add_Game_Button"
        Me.Add_Game_Button.Size = New System.Drawing.Size(125, 40)
        Me.Add_Game_Button.TabIndex = 4
        Me.Add_Game_Button.Text = "+ ADD GAME"
        Me.Add_Game_Button.UseVisualStyleBackColor = True
        '
        'My_Games_Info_Label
        '
        Me.My_Games_Info_Label.AutoSize = True
        Me.My_Games_Info_Label.Location = New System.Drawing.Point(920, 510)
        Me.My_Games_Info_Label.Name = "My_Games_Info_Label"
        Me.My_Games_Info_Label.Size = New System.Drawing.Size(86, 13)
        Me.My_Games_Info_Label.TabIndex = 3
        Me.My_Games_Info_Label.Text = "0 game(s) added"
        '
        'My_Games_Pro_Label
        '
        Me.My_Games_Pro_Label.AutoSize = True
        Me.My_Games_Pro_Label.Location = New System.Drawing.Point(425, 506)
        Me.My_Games_Pro_Label.Name = "My_Games_Pro_Label"
        Me.My_Games_Pro_Label.Size = New System.Drawing.Size(71, 13)
        Me.My_Games_Pro_Label.TabIndex = 2
        Me.My_Games_Pro_Label.Text = "PRO features"
        '
        'My_Games_Description_Label
        '
        Me.My_Games_Description_Label.AutoSize = True
        Me.My_Games_Description_Label.Location = New System.Drawing.Point(28, 64)
        Me.My_Games_Description_Label.Name = "My_Games_Description_Label"
        Me.My_Games_Description_Label.Size = New System.Drawing.Size(370, 13)
        Me.My_Games_Description_Label.TabIndex = 1
        Me.My_Games_Description_Label.Text = "Add game .exe files and Computer Game Booster can detect when they start."
        '
        'My_Games_Title_Label
        '
        Me.My_Games_Title_Label.AutoSize = True
        Me.My_Games_Title_Label.Location = New System.Drawing.Point(28, 24)
        Me.My_Games_Title_Label.Name = "My_Games_Title_Label"
        Me.My_Games_Title_Label.Size = New System.Drawing.Size(57, 13)
        Me.My_Games_Title_Label.TabIndex = 0
        Me.My_Games_Title_Label.Text = "My Games"
        '
        'Settings_TabPage
        '
        Me.Settings_TabPage.Controls.Add(Me.About_Panel)
        Me.Settings_TabPage.Controls.Add(Me.Activation_Panel)
        Me.Settings_TabPage.Controls.Add(Me.General_Settings_Panel)
        Me.Settings_TabPage.Location = New System.Drawing.Point(4, 22)
        Me.Settings_TabPage.Name = "Settings_TabPage"
        Me.Settings_TabPage.Size = New System.Drawing.Size(1092, 610)
        Me.Settings_TabPage.TabIndex = 2
        Me.Settings_TabPage.Text = "Settings_TabPage"
        Me.Settings_TabPage.UseVisualStyleBackColor = True
        '
        'About_Panel
        '
        Me.About_Panel.Controls.Add(Me.New_Update_Label)
        Me.About_Panel.Controls.Add(Me.Website_Button)
        Me.About_Panel.Controls.Add(Me.Version_Label)
        Me.About_Panel.Controls.Add(Me.About_Title_Label)
        Me.About_Panel.Location = New System.Drawing.Point(28, 318)
        Me.About_Panel.Name = "About_Panel"
        Me.About_Panel.Size = New System.Drawing.Size(480, 220)
        Me.About_Panel.TabIndex = 6
        '
        'New_Update_Label
        '
        Me.New_Update_Label.AutoSize = True
        Me.New_Update_Label.Location = New System.Drawing.Point(17, 182)
        Me.New_Update_Label.Name = "New_Update_Label"
        Me.New_Update_Label.Size = New System.Drawing.Size(67, 13)
        Me.New_Update_Label.TabIndex = 3
        Me.New_Update_Label.Text = "New Update"
        Me.New_Update_Label.Visible = False
        '
        'Website_Button
        '
        Me.Website_Button.Location = New System.Drawing.Point(20, 118)
        Me.Website_Button.Name = "Website_Button"
        Me.Website_Button.Size = New System.Drawing.Size(250, 42)
        Me.Website_Button.TabIndex = 2
        Me.Website_Button.Text = "VALDANIX WEBSITE"
        Me.Website_Button.UseVisualStyleBackColor = True
        '
        'Version_Label
        '
        Me.Version_Label.AutoSize = True
        Me.Version_Label.Location = New System.Drawing.Point(20, 68)
        Me.Version_Label.Name = "Version_Label"
        Me.Version_Label.Size = New System.Drawing.Size(78, 13)
        Me.Version_Label.TabIndex = 1
        Me.Version_Label.Text = "Version 1.0.0.0"
        '
        'About_Title_Label
        '
        Me.About_Title_Label.AutoSize = True
        Me.About_Title_Label.Location = New System.Drawing.Point(20, 18)
        Me.About_Title_Label.Name = "About_Title_Label"
        Me.About_Title_Label.Size = New System.Drawing.Size(35, 13)
        Me.About_Title_Label.TabIndex = 0
        Me.About_Title_Label.Text = "About"
        '
        'Activation_Panel
        '
        Me.Activation_Panel.Controls.Add(Me.Activation_Result_Label)
        Me.Activation_Panel.Controls.Add(Me.Buy_Pro_Button)
        Me.Activation_Panel.Controls.Add(Me.Activate_Pro_Button)
        Me.Activation_Panel.Controls.Add(Me.Activation_Product_Key_TextBox)
        Me.Activation_Panel.Controls.Add(Me.Activation_Product_Key_Label)
        Me.Activation_Panel.Controls.Add(Me.Activation_Email_TextBox)
        Me.Activation_Panel.Controls.Add(Me.Activation_Email_Label)
        Me.Activation_Panel.Controls.Add(Me.Activation_Description_Label)
        Me.Activation_Panel.Controls.Add(Me.Activation_Title_Label)
        Me.Activation_Panel.Location = New System.Drawing.Point(524, 28)
        Me.Activation_Panel.Name = "Activation_Panel"
        Me.Activation_Panel.Size = New System.Drawing.Size(536, 350)
        Me.Activation_Panel.TabIndex = 5
        '
        'Activation_Result_Label
        '
        Me.Activation_Result_Label.AutoSize = True
        Me.Activation_Result_Label.Location = New System.Drawing.Point(22, 278)
        Me.Activation_Result_Label.Name = "Activation_Result_Label"
        Me.Activation_Result_Label.Size = New System.Drawing.Size(39, 13)
        Me.Activation_Result_Label.TabIndex = 11
        Me.Activation_Result_Label.Text = "Label1"
        '
        'Buy_Pro_Button
        '
        Me.Buy_Pro_Button.Location = New System.Drawing.Point(307, 210)
        Me.Buy_Pro_Button.Name = "Buy_Pro_Button"
        Me.Buy_Pro_Button.Size = New System.Drawing.Size(195, 42)
        Me.Buy_Pro_Button.TabIndex = 10
        Me.Buy_Pro_Button.Text = "BUY PRO £4.99"
        Me.Buy_Pro_Button.UseVisualStyleBackColor = True
        '
        'Activate_Pro_Button
        '
        Me.Activate_Pro_Button.Location = New System.Drawing.Point(112, 210)
        Me.Activate_Pro_Button.Name = "Activate_Pro_Button"
        Me.Activate_Pro_Button.Size = New System.Drawing.Size(185, 42)
        Me.Activate_Pro_Button.TabIndex = 9
        Me.Activate_Pro_Button.Text = "ACTIVATE PRO"
        Me.Activate_Pro_Button.UseVisualStyleBackColor = True
        '
        'Activation_Product_Key_TextBox
        '
        Me.Activation_Product_Key_TextBox.Location = New System.Drawing.Point(112, 158)
        Me.Activation_Product_Key_TextBox.Name = "Activation_Product_Key_TextBox"
        Me.Activation_Product_Key_TextBox.Size = New System.Drawing.Size(390, 20)
        Me.Activation_Product_Key_TextBox.TabIndex = 8
        '
        'Activation_Product_Key_Label
        '
        Me.Activation_Product_Key_Label.AutoSize = True
        Me.Activation_Product_Key_Label.Location = New System.Drawing.Point(22, 162)
        Me.Activation_Product_Key_Label.Name = "Activation_Product_Key_Label"
        Me.Activation_Product_Key_Label.Size = New System.Drawing.Size(67, 13)
        Me.Activation_Product_Key_Label.TabIndex = 7
        Me.Activation_Product_Key_Label.Text = "Product key:"
        '
        'Activation_Email_TextBox
        '
        Me.Activation_Email_TextBox.Location = New System.Drawing.Point(112, 114)
        Me.Activation_Email_TextBox.Name = "Activation_Email_TextBox"
        Me.Activation_Email_TextBox.Size = New System.Drawing.Size(390, 20)
        Me.Activation_Email_TextBox.TabIndex = 6
        '
        'Activation_Email_Label
        '
        Me.Activation_Email_Label.AutoSize = True
        Me.Activation_Email_Label.Location = New System.Drawing.Point(22, 118)
        Me.Activation_Email_Label.Name = "Activation_Email_Label"
        Me.Activation_Email_Label.Size = New System.Drawing.Size(35, 13)
        Me.Activation_Email_Label.TabIndex = 2
        Me.Activation_Email_Label.Text = "Email:"
        '
        'Activation_Description_Label
        '
        Me.Activation_Description_Label.AutoSize = True
        Me.Activation_Description_Label.Location = New System.Drawing.Point(22, 58)
        Me.Activation_Description_Label.Name = "Activation_Description_Label"
        Me.Activation_Description_Label.Size = New System.Drawing.Size(280, 13)
        Me.Activation_Description_Label.TabIndex = 1
        Me.Activation_Description_Label.Text = "Enter the email and product key from your purchase email."
        '
        'Activation_Title_Label
        '
        Me.Activation_Title_Label.AutoSize = True
        Me.Activation_Title_Label.Location = New System.Drawing.Point(22, 18)
        Me.Activation_Title_Label.Name = "Activation_Title_Label"
        Me.Activation_Title_Label.Size = New System.Drawing.Size(190, 13)
        Me.Activation_Title_Label.TabIndex = 0
        Me.Activation_Title_Label.Text = "Activate Computer Game Booster PRO"
        '
        'General_Settings_Panel
        '
        Me.General_Settings_Panel.Controls.Add(Me.Settings_Show_Notifications_CheckBox)
        Me.General_Settings_Panel.Controls.Add(Me.Settings_General_Title_Label)
        Me.General_Settings_Panel.Controls.Add(Me.Settings_Minimise_To_Tray_CheckBox)
        Me.General_Settings_Panel.Controls.Add(Me.Settings_Start_With_Windows_CheckBox)
        Me.General_Settings_Panel.Controls.Add(Me.Settings_Start_Minimised_CheckBox)
        Me.General_Settings_Panel.Location = New System.Drawing.Point(28, 28)
        Me.General_Settings_Panel.Name = "General_Settings_Panel"
        Me.General_Settings_Panel.Size = New System.Drawing.Size(480, 270)
        Me.General_Settings_Panel.TabIndex = 4
        '
        'Settings_Show_Notifications_CheckBox
        '
        Me.Settings_Show_Notifications_CheckBox.AutoSize = True
        Me.Settings_Show_Notifications_CheckBox.Location = New System.Drawing.Point(22, 196)
        Me.Settings_Show_Notifications_CheckBox.Name = "Settings_Show_Notifications_CheckBox"
        Me.Settings_Show_Notifications_CheckBox.Size = New System.Drawing.Size(173, 17)
        Me.Settings_Show_Notifications_CheckBox.TabIndex = 4
        Me.Settings_Show_Notifications_CheckBox.Text = "Show Game Boost notifications"
        Me.Settings_Show_Notifications_CheckBox.UseVisualStyleBackColor = True
        '
        'Settings_General_Title_Label
        '
        Me.Settings_General_Title_Label.AutoSize = True
        Me.Settings_General_Title_Label.Location = New System.Drawing.Point(20, 18)
        Me.Settings_General_Title_Label.Name = "Settings_General_Title_Label"
        Me.Settings_General_Title_Label.Size = New System.Drawing.Size(85, 13)
        Me.Settings_General_Title_Label.TabIndex = 0
        Me.Settings_General_Title_Label.Text = "General Settings"
        '
        'Settings_Minimise_To_Tray_CheckBox
        '
        Me.Settings_Minimise_To_Tray_CheckBox.AutoSize = True
        Me.Settings_Minimise_To_Tray_CheckBox.Location = New System.Drawing.Point(22, 154)
        Me.Settings_Minimise_To_Tray_CheckBox.Name = "Settings_Minimise_To_Tray_CheckBox"
        Me.Settings_Minimise_To_Tray_CheckBox.Size = New System.Drawing.Size(151, 17)
        Me.Settings_Minimise_To_Tray_CheckBox.TabIndex = 3
        Me.Settings_Minimise_To_Tray_CheckBox.Text = "Minimise to the system tray"
        Me.Settings_Minimise_To_Tray_CheckBox.UseVisualStyleBackColor = True
        '
        'Settings_Start_With_Windows_CheckBox
        '
        Me.Settings_Start_With_Windows_CheckBox.AutoSize = True
        Me.Settings_Start_With_Windows_CheckBox.Location = New System.Drawing.Point(22, 70)
        Me.Settings_Start_With_Windows_CheckBox.Name = "Settings_Start_With_Windows_CheckBox"
        Me.Settings_Start_With_Windows_CheckBox.Size = New System.Drawing.Size(235, 17)
        Me.Settings_Start_With_Windows_CheckBox.TabIndex = 1
        Me.Settings_Start_With_Windows_CheckBox.Text = "Start Computer Game Booster with Windows"
        Me.Settings_Start_With_Windows_CheckBox.UseVisualStyleBackColor = True
        '
        'Settings_Start_Minimised_CheckBox
        '
        Me.Settings_Start_Minimised_CheckBox.AutoSize = True
        Me.Settings_Start_Minimised_CheckBox.Location = New System.Drawing.Point(22, 112)
        Me.Settings_Start_Minimised_CheckBox.Name = "Settings_Start_Minimised_CheckBox"
        Me.Settings_Start_Minimised_CheckBox.Size = New System.Drawing.Size(181, 17)
        Me.Settings_Start_Minimised_CheckBox.TabIndex = 2
        Me.Settings_Start_Minimised_CheckBox.Text = "Start minimised to the system tray"
        Me.Settings_Start_Minimised_CheckBox.UseVisualStyleBackColor = True
        '
        'My_Games_ImageList
        '
        Me.My_Games_ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.My_Games_ImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.My_Games_ImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'Add_Game_OpenFileDialog
        '
        Me.Add_Game_OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'System_Monitor_Timer
        '
        '
        'Game_Detection_Timer
        '
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.Notify_ContextMenuStrip
        Me.NotifyIcon1.Text = StartupValueName
        Me.NotifyIcon1.Visible = True
        '
        'Notify_ContextMenuStrip
        '
        Me.Notify_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Notify_Show_ToolStripMenuItem, Me.Notify_Boost_ToolStripMenuItem, Me.Notify_Exit_ToolStripMenuItem})
        Me.Notify_ContextMenuStrip.Name = "Notify_ContextMenuStrip"
        Me.Notify_ContextMenuStrip.Size = New System.Drawing.Size(238, 70)
        '
        'Notify_Show_ToolStripMenuItem
        '
        Me.Notify_Show_ToolStripMenuItem.Name = "Notify_Show_ToolStripMenuItem"
        Me.Notify_Show_ToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.Notify_Show_ToolStripMenuItem.Text = "Show Computer Game Booster"
        '
        'Notify_Boost_ToolStripMenuItem
        '
        Me.Notify_Boost_ToolStripMenuItem.Name = "Notify_Boost_ToolStripMenuItem"
        Me.Notify_Boost_ToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.Notify_Boost_ToolStripMenuItem.Text = "Start Game Boost"
        '
        'Notify_Exit_ToolStripMenuItem
        '
        Me.Notify_Exit_ToolStripMenuItem.Name = "Notify_Exit_ToolStripMenuItem"
        Me.Notify_Exit_ToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.Notify_Exit_ToolStripMenuItem.Text = "Exit"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1100, 700)
        Me.Controls.Add(Me.Main_TabControl)
        Me.Controls.Add(Me.Top_Bar_Panel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(1100, 700)
        Me.MinimumSize = New System.Drawing.Size(1100, 700)
        Me.Name = "Form1"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StartupValueName
        Me.Top_Bar_Panel.ResumeLayout(False)
        Me.Top_Bar_Panel.PerformLayout()
        CType(Me.App_Icon_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Main_TabControl.ResumeLayout(False)
        Me.Dashboard_TabPage.ResumeLayout(False)
        CType(Me.System_Monitor_Chart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Auto_Boost_Panel.ResumeLayout(False)
        Me.Auto_Boost_Panel.PerformLayout()
        Me.Last_Boost_Panel.ResumeLayout(False)
        Me.Last_Boost_Panel.PerformLayout()
        Me.Boost_Options_Panel.ResumeLayout(False)
        Me.Boost_Options_Panel.PerformLayout()
        Me.Available_RAM_Panel.ResumeLayout(False)
        Me.Available_RAM_Panel.PerformLayout()
        Me.RAM_Panel.ResumeLayout(False)
        Me.RAM_Panel.PerformLayout()
        Me.CPU_Panel.ResumeLayout(False)
        Me.CPU_Panel.PerformLayout()
        Me.Hero_Panel.ResumeLayout(False)
        Me.Hero_Panel.PerformLayout()
        CType(Me.Hero_Image_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.My_Games_TabPage.ResumeLayout(False)
        Me.My_Games_TabPage.PerformLayout()
        Me.Settings_TabPage.ResumeLayout(False)
        Me.About_Panel.ResumeLayout(False)
        Me.About_Panel.PerformLayout()
        Me.Activation_Panel.ResumeLayout(False)
        Me.Activation_Panel.PerformLayout()
        Me.General_Settings_Panel.ResumeLayout(False)
        Me.General_Settings_Panel.PerformLayout()
        Me.Notify_ContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
