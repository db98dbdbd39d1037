' Gives the form a fixed-size, borderless dark window. SetupAppearance turns on double buffering
' for the main controls, locks the window at 1100 by 1100... no, at 1100 by 700, sets colours,
' normalises text rendering across the whole control tree, hides the tab headers, and then runs
' the styling and setup helpers in order inside one suspended layout pass. The plain fields hold
' the usage-bar panels, the empty-games panel, the boost gauge animation values and the
' game-detection state for the form's other members.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These bar panels are plain Private fields rather than WithEvents, so no Handles clause can
    ''' bind to them; each metric pairs a background panel with a fill panel.
    ''' </summary>
    Private CPU_Bar_Background As Panel
    Private CPU_Bar_Fill As Panel

    Private RAM_Bar_Background As Panel
    Private RAM_Bar_Fill As Panel

    Private Available_RAM_Bar_Background As Panel
    Private Available_RAM_Bar_Fill As Panel

    ''' <summary>
    ''' The empty-state label, description and add button are declared without WithEvents, so any
    ''' click handling has to be attached with AddHandler.
    ''' </summary>
    Private My_Games_Empty_Panel As Panel
    Private My_Games_Empty_Title_Label As Label
    Private My_Games_Empty_Description_Label As Label
    Private My_Games_Empty_Add_Button As Button

    ''' <summary>
    ''' All gauge numbers start at zero, so the gauge begins empty until a target is assigned.
    ''' </summary>
    Private Boost_Gauge_Timer As Timer
    Private Boost_Gauge_Value As Single = 0
    Private Boost_Gauge_Target As Single = 0
    Private Boost_Gauge_Active_Target As Single = 0
    Private Boost_Gauge_Active_Options As Integer = 0
    Private Boost_Gauge_Actions_Applied As Integer = 0

    ''' <summary>
    ''' Detection state starts idle: not busy, a process id of zero, no missed checks and no ignore
    ''' flag set.
    ''' </summary>
    Private GameDetectionBusy As Boolean = False
    Private AutoDetectedProcessId As Integer = 0
    Private GameMissingChecks As Integer = 0
    Private IgnoreDetectedGameUntilClosed As Boolean = False
    ''' <summary>
    ''' These ReadOnly instances are created by field initialisers, which run before the constructor
    ''' body and InitializeComponent, and the references cannot be replaced afterwards.
    ''' </summary>
    Private ReadOnly AppSettings As New BoosterSettings()
    Private ReadOnly MonitorManager As New SystemMonitorManager()

    Private FormDragStart As Point

    ''' <summary>
    ''' Besides its name, this constant is also the text shown in the title label by
    ''' SetupAppearance.
    ''' </summary>
    Private Const StartupValueName As String = "Computer Game Booster"

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Add_Game_Button As Button
    Friend WithEvents My_Games_Info_Label As Label
    Friend WithEvents My_Games_Pro_Label As Label
    Friend WithEvents My_Games_Description_Label As Label
    Friend WithEvents My_Games_Title_Label As Label
    Friend WithEvents Open_Game_Location_Button As Button
    Friend WithEvents My_Games_ImageList As ImageList
    Friend WithEvents Add_Game_OpenFileDialog As OpenFileDialog
    Friend WithEvents General_Settings_Panel As Panel
    Friend WithEvents Settings_General_Title_Label As Label
    Friend WithEvents Settings_Minimise_To_Tray_CheckBox As CheckBox
    Friend WithEvents Settings_Start_With_Windows_CheckBox As CheckBox
    Friend WithEvents Settings_Start_Minimised_CheckBox As CheckBox
    Friend WithEvents Settings_Show_Notifications_CheckBox As CheckBox
    Friend WithEvents Activation_Panel As Panel
    Friend WithEvents Activation_Email_Label As Label
    Friend WithEvents Activation_Description_Label As Label
    Friend WithEvents Activation_Title_Label As Label
    Friend WithEvents Activation_Email_TextBox As TextBox
    Friend WithEvents About_Panel As Panel
    Friend WithEvents Website_Button As Button
    Friend WithEvents Version_Label As Label
    Friend WithEvents About_Title_Label As Label
    Friend WithEvents Activation_Result_Label As Label
    Friend WithEvents Buy_Pro_Button As Button
    Friend WithEvents Activate_Pro_Button As Button
    Friend WithEvents Activation_Product_Key_TextBox As TextBox
    Friend WithEvents Activation_Product_Key_Label As Label
    Friend WithEvents System_Monitor_Timer As Timer
    Friend WithEvents Game_Detection_Timer As Timer
    Friend WithEvents NotifyIcon1 As NotifyIcon
    Friend WithEvents Notify_ContextMenuStrip As ContextMenuStrip
    Friend WithEvents Notify_Show_ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Notify_Boost_ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Notify_Exit_ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents New_Update_Label As Label

    ''' <summary>
    ''' The constructor only builds the designer controls; SetupAppearance is not called here.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' DoubleBuffered is protected on Control, so it can only be set on another control through
    ''' reflection with NonPublic binding. Any failure is swallowed and leaves the control
    ''' unbuffered.
    ''' </summary>
    Private Sub EnableDoubleBuffering(TargetControl As Control)
        Try
            ' Looking the property up on Control instead of on the target's own type finds the
            ' base member for every derived control type.
            Dim Property_Info As Reflection.PropertyInfo = GetType(Control).GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

            If Property_Info IsNot Nothing Then
                Property_Info.SetValue(TargetControl, True, Nothing)
            End If
        Catch

        End Try
    End Sub

    Private Sub SetupAppearance()
        EnableDoubleBuffering(Main_TabControl)
        EnableDoubleBuffering(Dashboard_TabPage)
        EnableDoubleBuffering(My_Games_TabPage)
        EnableDoubleBuffering(Settings_TabPage)

        EnableDoubleBuffering(Top_Bar_Panel)
        EnableDoubleBuffering(Hero_Panel)
        EnableDoubleBuffering(CPU_Panel)
        EnableDoubleBuffering(RAM_Panel)
        EnableDoubleBuffering(Available_RAM_Panel)
        EnableDoubleBuffering(Boost_Options_Panel)
        EnableDoubleBuffering(Last_Boost_Panel)
        EnableDoubleBuffering(Auto_Boost_Panel)
        EnableDoubleBuffering(Hero_Image_PictureBox)
        EnableDoubleBuffering(System_Monitor_Chart)
        EnableDoubleBuffering(My_Games_ListView)

        ' This is paired with ResumeLayout(True) at the end, so all the size and style changes are
        ' laid out in one pass.
        Me.SuspendLayout()

        ' With scaling turned off and the minimum size equal to the maximum, the client area stays
        ' exactly 1100 by 700 pixels at any DPI and cannot be resized.
        Me.AutoScaleMode = AutoScaleMode.None
        Me.ClientSize = New Size(1100, 700)

        Me.MinimumSize = New System.Drawing.Size(1100, 700)
        Me.MaximumSize = New System.Drawing.Size(1100, 700)
        Me.BackColor = Color.FromArgb(7, 13, 24)
        Me.ForeColor = Color.White
        Me.Font = New Font("Segoe UI", 9.0!, FontStyle.Regular, GraphicsUnit.Point)
        ' With no border, the window has no system title bar, so the styled Minimize and Close
        ' buttons stand in for it.
        Me.FormBorderStyle = FormBorderStyle.None
        Me.DoubleBuffered = True

        ' This runs before the specific styling, so later assignments such as the title label's 13
        ' point font replace the 9 point default it applies.
        PrepareTextControls(Me)

        Me.Top_Bar_Panel.BackColor = Color.FromArgb(7, 14, 25)

        ' Flat buttons with a fixed item size of 0 by 1 shrink the tab headers to a single pixel,
        ' so pages can only be switched from code.
        Me.Main_TabControl.Appearance = TabAppearance.FlatButtons
        Me.Main_TabControl.ItemSize = New Size(0, 1)
        Me.Main_TabControl.SizeMode = TabSizeMode.Fixed

        ' The clip region is built from the tab control's size at this moment and is not rebuilt
        ' if the control is resized later.
        RemoveTabControlBorder()

        Dashboard_TabPage.BackColor = Color.FromArgb(7, 13, 24)
        My_Games_TabPage.BackColor = Color.FromArgb(7, 13, 24)
        Settings_TabPage.BackColor = Color.FromArgb(7, 13, 24)

        ' Bringing the top bar forward keeps it drawn above the clipped tab control wherever the
        ' two overlap.
        Me.Top_Bar_Panel.BringToFront()

        Me.App_Title_Label.Text = StartupValueName
        Me.App_Title_Label.Font = New Font("Segoe UI Semibold", 13.0!, FontStyle.Bold)
        Me.App_Title_Label.ForeColor = Color.White
        Me.App_Title_Label.AutoSize = False
        Me.App_Title_Label.Size = New Size(300, 35)
        Me.App_Title_Label.TextAlign = ContentAlignment.MiddleLeft

        Me.App_Icon_PictureBox.SizeMode = PictureBoxSizeMode.Zoom

        Me.Hero_Image_PictureBox.SizeMode = PictureBoxSizeMode.Zoom
        Me.Hero_Image_PictureBox.BackColor = Color.Transparent

        SetupBoostGauge()
        StyleNavigationButton(Dashboard_Button)
        StyleNavigationButton(My_Games_Button)
        StyleNavigationButton(Settings_Button)

        StyleMainButton(Start_Game_Boost_Button)
        StyleMainButton(Add_Game_Button)
        StyleMainButton(Activate_Pro_Button)

        StyleDarkButton(Remove_Game_Button)
        StyleDarkButton(Open_Game_Location_Button)
        StyleDarkButton(Buy_Pro_Button)
        StyleDarkButton(Website_Button)
        StyleDarkButton(Manage_Games_Button)

        StyleWindowButton(Minimize_Button)
        StyleWindowButton(Close_Button)

        StylePanel(Hero_Panel)
        StylePanel(CPU_Panel)
        StylePanel(RAM_Panel)
        StylePanel(Available_RAM_Panel)
        StylePanel(Boost_Options_Panel)
        StylePanel(Last_Boost_Panel)
        StylePanel(Auto_Boost_Panel)
        StylePanel(General_Settings_Panel)
        StylePanel(Activation_Panel)
        StylePanel(About_Panel)

        SetupDashboardText()
        SetupCheckBoxAppearance()
        SetupUsageBars()
        SetupSystemMonitorChart()
        SetupGamesList()
        SetupGamesEmptyState()
        SetupSettingsPage()

        ' The dashboard button starts highlighted, which matches the tab page that is first shown.
        SelectNavigationButton(Dashboard_Button)

        Me.ResumeLayout(True)
    End Sub

    Private Sub RemoveTabControlBorder()
        ' For an 800 by 600 tab control the visible rectangle is (4, 4, 792, 592), so 4 pixels are
        ' cut from every edge, where the border is drawn.
        Dim Inset As Integer = 4
        Dim Clean_Rectangle As New Rectangle(Inset, Inset, Main_TabControl.Width - Inset * 2, Main_TabControl.Height - Inset * 2)

        ' The previous Region is kept so it can be disposed once the new one is assigned, because
        ' Region holds unmanaged resources.
        Dim Old_Region As Region = Main_TabControl.Region
        Main_TabControl.Region = New Region(Clean_Rectangle)

        If Old_Region IsNot Nothing Then
            Old_Region.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' This walks the whole control tree depth-first. Every Label gets the same font, left-centred
    ''' text and a height of at least 20, while Buttons and CheckBoxes only switch to GDI text
    ''' rendering.
    ''' </summary>
    Private Sub PrepareTextControls(ParentControl As Control)
        For Each Item As Control In ParentControl.Controls
            If TypeOf Item Is Label Then
                Dim Text_Label As Label = DirectCast(Item, Label)

                Text_Label.Font = New Font("Segoe UI", 9.0!, FontStyle.Regular)
                Text_Label.UseCompatibleTextRendering = False

                ' Only labels shorter than 20 pixels are raised, so a 15 pixel label becomes 20
                ' and a 30 pixel label stays as it is.
                If Text_Label.Height < 20 Then
                    Text_Label.Height = 20
                End If

                Text_Label.TextAlign = ContentAlignment.MiddleLeft
            ElseIf TypeOf Item Is Button Then
                DirectCast(Item, Button).UseCompatibleTextRendering = False
            ElseIf TypeOf Item Is CheckBox Then
                DirectCast(Item, CheckBox).UseCompatibleTextRendering = False
            ElseIf TypeOf Item Is TextBox Then
                ' TextBoxes have no compatible-rendering setting here; only their font is
                ' replaced.
                Item.Font = New Font("Segoe UI", 9.0!, FontStyle.Regular)
            End If

            ' Recursing into containers reaches controls nested in panels and tab pages, not just
            ' the form's direct children.
            If Item.HasChildren Then
                PrepareTextControls(Item)
            End If
        Next
    End Sub

End Class
